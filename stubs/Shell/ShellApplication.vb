' Stand-in for the Windows shell's Shell.Application object, which WindowsAPI.GetExplorerPathFromWindow
' makes with CreateObject. Its Windows() lists the top-level X windows whose title is an existing
' folder; these stand for Explorer windows. It reads X through libX11.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("Shell.Application")>
Public Class ShellApplication

    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal sName As IntPtr) As IntPtr
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (ByVal hDisplay As IntPtr) As Integer
    Private Declare Function XDefaultRootWindow Lib "libX11.so.6" (ByVal hDisplay As IntPtr) As IntPtr
    Private Declare Function XQueryTree Lib "libX11.so.6" (ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr, ByRef hRoot As IntPtr,
                                                          ByRef hParent As IntPtr, ByRef pChildren As IntPtr, ByRef nChildren As Integer) As Integer
    Private Declare Function XFetchName Lib "libX11.so.6" (ByVal hDisplay As IntPtr, ByVal hWindow As IntPtr, ByRef pName As IntPtr) As Integer
    Private Declare Function XFree Lib "libX11.so.6" (ByVal pData As IntPtr) As Integer

    Public Function Windows() As ShellWindows
        Dim hList As New ShellWindows
        Dim hDisplay As IntPtr = XOpenDisplay(IntPtr.Zero)
        If hDisplay = IntPtr.Zero Then Return hList
        Try
            Dim hRoot, hParent, pChildren As IntPtr
            Dim nChildren As Integer
            If XQueryTree(hDisplay, XDefaultRootWindow(hDisplay), hRoot, hParent, pChildren, nChildren) = 0 Then Return hList
            For I As Integer = 0 To nChildren - 1
                Dim hWindow As IntPtr = Marshal.ReadIntPtr(pChildren, I * IntPtr.Size)
                Dim pName As IntPtr
                If XFetchName(hDisplay, hWindow, pName) <> 0 AndAlso pName <> IntPtr.Zero Then
                    Dim sTitle As String = Marshal.PtrToStringAnsi(pName)
                    XFree(pName)
                    If Path.IsPathRooted(sTitle) AndAlso Directory.Exists(sTitle) Then
                        hList.Add(New ShellWindow With {.HWND = hWindow.ToInt64(), .LocationURL = New Uri(sTitle).AbsoluteUri})
                    End If
                End If
            Next
            If pChildren <> IntPtr.Zero Then XFree(pChildren)
        Finally
            XCloseDisplay(hDisplay)
        End Try
        Return hList
    End Function

End Class

Public Class ShellWindows
    Inherits List(Of ShellWindow)
End Class

Public Class ShellWindow
    Public Property HWND As Long
    ''' <summary>
    ''' FullName is fixed at "explorer" in this stub, whereas in the Windows shell it gives the full
    ''' path of the program that hosts the window.
    ''' </summary>
    Public ReadOnly Property FullName As String = "explorer"
    Public Property LocationURL As String
End Class
