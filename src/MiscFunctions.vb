' Static helpers for a WinForms tool: starting external programs, quoting and splitting text,
' writing an empty archive header, building a read-only text window, wrapping the standard file
' and folder dialogs, mapping enum names to values, and reading and writing INI keys. The
' array-taking RunProcess overloads quote each piece with QuoteString and join them into one
' argument string for their string-taking counterparts. The methods share no state, so they can be
' called in any order.
Imports System.ComponentModel
Imports System.IO
Imports System.Text

Public Class MiscFunctions

    ''' <summary>
    ''' Starts the program in a visible window with no redirection and returns the running Process;
    ''' the caller owns it and decides whether to wait on or dispose it.
    ''' </summary>
    Public Shared Function RunProcess(sFileName As String, sArguments As String, sWorkingDirectory As String, nWindowStyle As ProcessWindowStyle) As Process

        Dim hProcess As New Process()
        hProcess.StartInfo.FileName = sFileName
        hProcess.StartInfo.Arguments = sArguments
        hProcess.StartInfo.WorkingDirectory = sWorkingDirectory
        hProcess.StartInfo.WindowStyle = nWindowStyle
        hProcess.StartInfo.CreateNoWindow = False
        hProcess.StartInfo.RedirectStandardError = False
        hProcess.StartInfo.RedirectStandardInput = False
        hProcess.StartInfo.RedirectStandardOutput = False
        hProcess.StartInfo.UseShellExecute = False
        hProcess.Start()

        Return hProcess

    End Function

    ''' <summary>
    ''' Builds one command line from an array, then delegates to the window-style overload. For
    ''' example, {"a b", Nothing, "c"} becomes `"a b" c ` (the trailing space is harmless).
    ''' </summary>
    Public Shared Function RunProcess(sFileName As String, aArguments As String(), sWorkingDirectory As String, nWindowStyle As ProcessWindowStyle) As Process

        Dim sAppend As String
        Dim sQuotedFileName As String = QuoteString(sFileName)
        ' A copy, so the caller's elements are left as they were.
        Dim sQuotedArguments As String() = aArguments.Clone()
        Dim I As Integer

        For I = 0 To sQuotedArguments.Count - 1

            If sQuotedArguments(I) IsNot Nothing Then sQuotedArguments(I) = QuoteString(sQuotedArguments(I))

        Next

        sAppend = ""

        For I = 0 To sQuotedArguments.Count - 1

            ' Comparing a String with Nothing by = is also true for "", so both null and empty
            ' entries are skipped. An empty argument therefore can't be passed.
            If sQuotedArguments(I) = Nothing Then

                Continue For

            End If

            sAppend &= sQuotedArguments(I) & " "

        Next

        Return RunProcess(sQuotedFileName, sAppend, sWorkingDirectory, nWindowStyle)

    End Function

    ''' <summary>
    ''' Runs the program hidden and returns everything it wrote to standard output, each line ended
    ''' with Environment.NewLine. If nothing is written, the result is "".
    ''' </summary>
    Public Shared Function RunProcess(sFileName As String, sArguments As String, sWorkingDirectory As String) As String

        Dim sOutput As String = ""

        Using hProcess As New Process()
            hProcess.StartInfo.FileName = sFileName
            ' Where '/' separates paths (Mono on Unix), the arguments are split by shell rules and a
            ' '\' escapes the next character, so each '\' is doubled to reach the program as it is.
            hProcess.StartInfo.Arguments = If(Path.DirectorySeparatorChar = "/"c, sArguments.Replace("\", "\\"), sArguments)
            hProcess.StartInfo.WorkingDirectory = sWorkingDirectory
            hProcess.StartInfo.CreateNoWindow = True
            hProcess.StartInfo.RedirectStandardError = True
            hProcess.StartInfo.RedirectStandardInput = True
            hProcess.StartInfo.RedirectStandardOutput = True
            hProcess.StartInfo.UseShellExecute = False
            hProcess.Start()
            ' Standard error is read off and dropped, so the program never stalls on a full pipe.
            hProcess.BeginErrorReadLine()

            Dim sData As String

            sData = hProcess.StandardOutput.ReadLine()

            ' Reading stops at end of stream only; blank lines are kept.
            Do Until sData Is Nothing

                sOutput &= sData & Environment.NewLine

                sData = hProcess.StandardOutput.ReadLine()

            Loop

            ' By this point standard output has reached end of stream. The wait lets the process
            ' finish before Using disposes it.
            hProcess.WaitForExit()
        End Using

        Return sOutput

    End Function

    ''' <summary>
    ''' Same joining as the window-style array overload. IsNullOrEmpty here drops the same entries
    ''' that = Nothing drops there.
    ''' </summary>
    Public Shared Function RunProcess(sFileName As String, aArguments As String(), sWorkingDirectory As String) As String

        Dim sAppend As String
        Dim sQuotedFileName As String = QuoteString(sFileName)
        Dim sQuotedArguments As String() = aArguments.Clone()
        Dim I As Integer

        For I = 0 To sQuotedArguments.Count - 1

            If sQuotedArguments(I) IsNot Nothing Then sQuotedArguments(I) = QuoteString(sQuotedArguments(I))

        Next

        sAppend = ""

        For I = 0 To sQuotedArguments.Count - 1

            If String.IsNullOrEmpty(sQuotedArguments(I)) Then

                Continue For

            End If

            sAppend &= sQuotedArguments(I) & " "

        Next

        Return RunProcess(sQuotedFileName, sAppend, sWorkingDirectory)

    End Function

    ''' <summary>
    ''' Replaces any existing file with a 2048-byte block of zeros, then writes a header over its
    ''' start. The header is a 4-byte tag ("ARC" and a NUL), then six 32-bit little-endian integers,
    ''' 28 bytes in all.
    ''' </summary>
    Public Shared Sub CreateNewArchive(sArchivePath As String)

        Using hStream As New FileStream(sArchivePath, FileMode.Create, FileAccess.Write)
            Dim hBinaryWriter As New BinaryWriter(hStream)

            hBinaryWriter.BaseStream.Position = 0
            ' Zero-filling first sets the stream length to 2048, so the last header field written
            ' below records 2048 rather than the 24 bytes written before it.
            hBinaryWriter.Write(New Byte(2047) {}, 0, 2048)
            hBinaryWriter.BaseStream.Position = 0
            ' These four ASCII characters each encode to one byte with the writer's default UTF-8
            ' encoding, so the tag takes exactly 4 bytes.
            hBinaryWriter.Write(CType("ARC" & vbNullChar, Char()), 0, 4)
            hBinaryWriter.Write(CUInt(3))
            hBinaryWriter.Write(CUInt(0))
            hBinaryWriter.Write(CUInt(0))
            hBinaryWriter.Write(CUInt(0))
            hBinaryWriter.Write(CUInt(0))
            hBinaryWriter.Write(CUInt(hBinaryWriter.BaseStream.Length))
        End Using

    End Sub

    ''' <summary>
    ''' Every double quote is removed first, so the result never has quotes inside it. The text is
    ''' wrapped in quotes only if it has a space. For example, `my "big" file.txt` becomes `"my big
    ''' file.txt"`, and `a\b` comes back unchanged.
    ''' </summary>
    Public Shared Function QuoteString(sInputString As String) As String

        Dim sOutputString As String = sInputString.Replace(ControlChars.Quote, "")

        If sOutputString.Contains(" ") Then

            sOutputString = ControlChars.Quote & sOutputString & ControlChars.Quote

        End If

        Return sOutputString

    End Function

    ''' <summary>
    ''' Splits text into non-blank lines. ReadLine breaks on CR, LF or CRLF, and NUL characters are
    ''' stripped. For example, "b" &amp; vbCrLf &amp; vbCrLf &amp; "a" &amp; vbNullChar gives {"b",
    ''' "a"}, or {"a", "b"} when sorted.
    ''' </summary>
    Public Shared Function StringToList(sInputString As String, Optional bSortList As Boolean = False) As List(Of String)

        Dim aList As New List(Of String)

        ' UTF-8, which the StreamReader reads back, keeps every character.
        Using hStream As New MemoryStream(Encoding.UTF8.GetBytes(sInputString))

            Dim hStreamReader As New StreamReader(hStream)

            Do Until hStreamReader.EndOfStream

                Dim sData As String

                sData = hStreamReader.ReadLine()
                sData = sData.Replace(ControlChars.Cr, "")
                sData = sData.Replace(ControlChars.Lf, "")
                sData = sData.Replace(ControlChars.NullChar, "")

                If Not String.IsNullOrEmpty(sData) Then
                    aList.Add(sData)
                End If

            Loop

        End Using

        ' Sort uses the default string comparer, so the order follows the current culture.
        If bSortList Then aList.Sort()

        Return aList

    End Function

    ''' <summary>
    ''' Returns a fixed-size tool window with a docked, read-only, word-wrapped text box. The form
    ''' is not shown here. The owner only lends its font and is not set as the form's Owner, so the
    ''' caller shows the form (ShowDialog with an owner to centre it) and disposes it.
    ''' </summary>
    Public Shared Function CreateFormWithTextBox(hFormOwner As Form, sFormTitle As String, sTextContents As String, Optional iFormWidth As Integer = 400, Optional iFormHeight As Integer = 400) As Form

        Dim xForm As New Form()
        xForm.Font = hFormOwner.Font
        xForm.FormBorderStyle = FormBorderStyle.FixedToolWindow
        xForm.Name = "xForm"
        xForm.ShowInTaskbar = False
        xForm.Size = New Size(iFormWidth, iFormHeight)
        xForm.StartPosition = FormStartPosition.CenterParent
        xForm.Text = sFormTitle

        Dim xTextBox As New TextBox

        xTextBox.Dock = DockStyle.Fill
        xTextBox.Font = hFormOwner.Font
        xTextBox.Multiline = True
        xTextBox.Name = "xTextBox"
        xTextBox.ReadOnly = True
        xTextBox.ScrollBars = ScrollBars.Vertical
        xTextBox.Text = sTextContents
        xTextBox.WordWrap = True

        xForm.Controls.Add(xTextBox)

        Return xForm

    End Function

    ''' <summary>
    ''' Returns the chosen path, or Nothing if the dialog is cancelled. The dialog is disposed
    ''' before returning.
    ''' </summary>
    Public Shared Function GetOpenFileName(Optional sTitle As String = Nothing, Optional sFileName As String = Nothing, Optional sFilter As String = Nothing, Optional sInitialDirectory As String = Nothing) As String

        Dim sOpenFileName As String = Nothing

        Using hOpenfileDialog As New OpenFileDialog()
            hOpenfileDialog.FileName = sFileName
            hOpenfileDialog.Filter = sFilter
            hOpenfileDialog.InitialDirectory = sInitialDirectory
            hOpenfileDialog.Title = sTitle
            If hOpenfileDialog.ShowDialog = DialogResult.OK Then
                sOpenFileName = hOpenfileDialog.FileName
            End If
        End Using

        Return sOpenFileName

    End Function

    ''' <summary>
    ''' Like GetOpenFileName, but with a save dialog: returns the path, or Nothing if cancelled.
    ''' </summary>
    Public Shared Function GetSaveFileName(Optional sTitle As String = Nothing, Optional sFileName As String = Nothing, Optional sFilter As String = Nothing, Optional sInitialDirectory As String = Nothing) As String

        Dim sSaveFileName As String = Nothing

        Using hSavefileDialog As New SaveFileDialog()
            hSavefileDialog.FileName = sFileName
            hSavefileDialog.Filter = sFilter
            hSavefileDialog.InitialDirectory = sInitialDirectory
            hSavefileDialog.Title = sTitle
            If hSavefileDialog.ShowDialog = DialogResult.OK Then
                sSaveFileName = hSavefileDialog.FileName
            End If
        End Using

        Return sSaveFileName

    End Function

    ''' <summary>
    ''' Returns the chosen folder, or Nothing if cancelled. sSelectedPath sets the folder first
    ''' highlighted.
    ''' </summary>
    Public Shared Function GetFolderSelectedPath(Optional sDescription As String = Nothing, Optional sSelectedPath As String = Nothing, Optional bShowNewFolderButton As Boolean = True) As String

        Dim sFolderSelectedPath As String = Nothing

        Using hFolderBrowserDialog As New FolderBrowserDialog()
            hFolderBrowserDialog.Description = sDescription
            hFolderBrowserDialog.SelectedPath = sSelectedPath
            hFolderBrowserDialog.ShowNewFolderButton = bShowNewFolderButton
            If hFolderBrowserDialog.ShowDialog = DialogResult.OK Then
                sFolderSelectedPath = hFolderBrowserDialog.SelectedPath
            End If
        End Using

        Return sFolderSelectedPath

    End Function

    Public Shared Function GetEnumObject(tEnumType As Type, oValue As Object, bReturnName As Boolean) As Object

        Dim aNameByIndex As String() = [Enum].GetNames(tEnumType)
        Dim aValueByIndex As Array = [Enum].GetValues(tEnumType)

        If bReturnName Then

            For I As Integer = 0 To aValueByIndex.Length - 1

                ' = on two Objects is resolved late, at run time, from the operand types.
                If aValueByIndex(I) = oValue Then

                    Return aNameByIndex(I)

                End If

            Next

        Else

            For I As Integer = 0 To aNameByIndex.Length - 1

                If aNameByIndex(I) = oValue Then

                    Return aValueByIndex(I)

                End If

            Next

        End If

        Return Nothing

    End Function

    Public Shared Sub IniWrite(sFilePath As String, sSection As String, sKey As String, sValue As String)

        ' Writes sValue under [sSection] sKey in the file at sFilePath, through the native
        ' profile-string call.
        WindowsAPI.NativeMethods.WritePrivateProfileString(sSection, sKey, sValue, sFilePath)

    End Sub

    Public Shared Function IniRead(sFilePath As String, sSection As String, sKey As String) As String

        ' The builder and the size passed to the call are both 255, and "" is the default, so a
        ' missing key reads back as an empty string.
        Dim hBuilder As New System.Text.StringBuilder(255)
        WindowsAPI.NativeMethods.GetPrivateProfileString(sSection, sKey, "", hBuilder, 255, sFilePath)

        Return hBuilder.ToString()

    End Function

End Class
