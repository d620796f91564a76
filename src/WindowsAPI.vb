' Wraps a few user32 and kernel32 calls and exposes three shared helpers: a virtual-key press
' test, a lookup of the foreground window handle that only succeeds for a titled window, and a
' Shell.Application search for the folder shown in a given Explorer window. The helpers share no
' state, but the handle from GetActiveWindowHandle can be passed straight to
' GetExplorerPathFromWindow. Each helper replaces any failure with a new exception carrying only a
' fixed message.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Public Class WindowsAPI

    'Specifies platform invoke functions.
    Public Class NativeMethods

        Friend Declare Unicode Function FindWindow Lib "user32.dll" _
            Alias "FindWindowW" ( _
                        ByVal lpClassName As String, _
                        ByVal lpWindowName As String) As IntPtr

        Friend Declare Function GetDesktopWindow Lib "user32.dll" _
            Alias "GetDesktopWindow" () As IntPtr

        Friend Declare Function GetForegroundWindow Lib "user32.dll" _
            Alias "GetForegroundWindow" () As IntPtr

        Friend Declare Function GetKeyState Lib "user32.dll" _
            Alias "GetKeyState" (ByVal nVirtKey As WindowsAPI.VirtualKeyStates) As Short

        ''' <summary>
        ''' The caller must preallocate lpString to at least nMaxCount characters; the result is the
        ''' number of characters copied, 0 for an untitled window or a bad handle.
        ''' </summary>
        Friend Declare Unicode Function GetWindowText Lib "user32.dll" _
            Alias "GetWindowTextW" ( _
                        ByVal hWindow As IntPtr, _
                        <Out()> ByVal lpString As String, _
                        ByVal nMaxCount As Integer) As Integer

        Friend Declare Function SetWindowPos Lib "user32.dll" _
           Alias "SetWindowPos" ( _
                ByVal hWnd As IntPtr, _
                ByVal hWindInsertAfter As IntPtr, _
                ByVal nPosX As Integer, _
                ByVal nPosY As Integer, _
                ByVal nWidth As Integer, _
                ByVal nHeight As Integer, _
                ByVal nFlags As UInteger) As Boolean

        Friend Declare Function MoveWindow Lib "user32.dll" Alias "MoveWindow" (ByVal hWnd As IntPtr, ByVal nPosX As Integer, ByVal nPosY As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Boolean) As Boolean


        ' http://msdn.microsoft.com/en-us/library/windows/desktop/ms724591(v=vs.85).aspx
        Friend Declare Unicode Function WritePrivateProfileString Lib "kernel32" _
                Alias "WritePrivateProfileStringW" ( _
                            ByVal sSection As String, _
                            ByVal sKey As String, _
                            ByVal sValue As String, _
                            ByVal sFilePath As String) As Integer

        ' http://msdn.microsoft.com/en-us/library/windows/desktop/ms724585(v=vs.85).aspx
        Friend Declare Unicode Function GetPrivateProfileString Lib "kernel32" _
         Alias "GetPrivateProfileStringW" ( _
         ByVal sSection As String, _
         ByVal sKey As String, _
         ByVal sDefault As String, _
         ByVal oRetVal As StringBuilder, _
         ByVal nSize As Integer, _
         ByVal sFilePath As String) As Integer

    End Class

    ''' <summary>
    ''' Values are the Win32 virtual-key codes for the left and right mouse buttons.
    ''' </summary>
    Enum VirtualKeyStates As Integer

        VK_LBUTTON = 1
        VK_RBUTTON = 2

    End Enum

    'checks if a key is pressed
    'nTestKey is the number of the key to test
    '      ie vbKeyLButton for left mouse button
    'Returns True if pressed, false if not
    Public Shared Function IsKeyPressed(ByVal nTestKey _
                As VirtualKeyStates) As Boolean
        Try
            Dim nKeyState As Short
            Dim bKeyPressed As Boolean = False

            'check the keystate
            nKeyState = NativeMethods.GetKeyState(nTestKey)

            ' isKeyPressed
            Select Case nKeyState
                Case 0
                    bKeyPressed = False          'key is untoggled and not pressed
                Case 1
                    bKeyPressed = False          'key untoggled, was pressed
                Case Else
                    bKeyPressed = True           'key is pressed
            End Select

            Return bKeyPressed
        Catch e As Exception
            ' The original exception is dropped, and the message names 'IsPressed'.
            Throw New Exception("The function 'IsPressed' caused an error.")
        End Try
    End Function

    'gets the handle of the current active window
    'Returns the active window handle
    Public Shared Function GetActiveWindowHandle() As IntPtr
        Try
            Dim hWindow As IntPtr = IntPtr.Zero
            Dim nMaxCount As Integer = 256
            ' A VB array bound is the upper index, so Char(255) holds 256 characters, matching
            ' nMaxCount.
            Dim szCaption As String = New String(New Char(nMaxCount - 1) {})
            Dim nTitleLength As Integer

            'get the current window handle
            hWindow = NativeMethods.GetForegroundWindow()

            'get the active window title
            nTitleLength = NativeMethods.GetWindowText(hWindow, szCaption, nMaxCount)

            ' When the title is empty, the function reaches its end without a Return and yields
            ' IntPtr.Zero, so callers get Zero for untitled windows such as the desktop.
            If nTitleLength > 0 Then
                Return hWindow
            End If
        Catch e As Exception
            Throw New Exception("The function 'GetActiveWindowHandle' caused an error.")
        End Try

    End Function

    'gets the path of the directory
    'which shows in the explorer window with the given handle.
    Public Shared Function GetExplorerPathFromWindow(ByVal hWindow As IntPtr) As String
        Dim shell As Object = Nothing
        Try
            ' The shell objects are late-bound, so their members are resolved at run time.
            shell = CreateObject("Shell.Application")
            Dim shellWindows As Object = shell.Windows()
            Dim item As Object = Nothing

            ' With no open shell windows the loop never runs and the function returns Nothing,
            ' which is also the result when no window matches.
            For index As Integer = 0 To shellWindows.Count - 1
                item = shellWindows(index)

                ' FullName is the hosting executable's path, so only windows hosted by
                ' explorer.exe pass the filter; ToLower makes the test case-insensitive.
                Dim itemName As String = Path.GetFileNameWithoutExtension(item.FullName).ToLower()
                If itemName.Equals("explorer") AndAlso _
                    CLng(item.HWND) = CLng(hWindow) Then

                    Dim strURL As String = item.LocationURL()

                    If Uri.IsWellFormedUriString(strURL, UriKind.RelativeOrAbsolute) = True Then
                        strURL = New Uri(strURL).LocalPath
                    End If

                    Return strURL
                End If
            Next

        Catch e As Exception
            Throw New Exception("The function 'GetExplorerPathFromWindow' caused an error.")
        Finally
            ' Releases the Shell.Application instance whether the search matched, missed or threw;
            ' only a COM object can be released.
            If shell IsNot Nothing AndAlso Marshal.IsComObject(shell) Then Marshal.FinalReleaseComObject(shell)
        End Try

    End Function

End Class
