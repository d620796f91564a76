' Lets the user pick an executable path, checks that the file exists and stores it as
' ArchiveToolExePath under the Settings section of an INI file. The INI file sits in the startup
' folder and takes the executable's name with an .ini extension. When the form loads, the stored
' value is read back into the text box.
Imports System.IO

Public NotInheritable Class SettingsForm
    Private Sub OptionsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeControls()
    End Sub

    Private Sub BrowseButton1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim fileName As String = GetOpenFileName("Select ArchiveTool.exe", "ArchiveTool.exe", "EXE Files (*.exe)|*.exe|All Files (*.*)|*.*", Application.StartupPath)
        ' A returned path that names no existing file leaves the text box unchanged.
        If File.Exists(fileName) Then
            TextBox1.Text = fileName
        End If
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Try
            ' Nothing is written unless the path in the text box names an existing file.
            If File.Exists(TextBox1.Text) = False Then
                MsgBox("The file does not exist.", MsgBoxStyle.Exclamation, "Save")
                Exit Sub
            End If
            IniWrite(Application.StartupPath & "\" & Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini", "Settings", "ArchiveToolExePath", TextBox1.Text)
            MsgBox("Settings saved.", MsgBoxStyle.Information, "Save")
        Catch ex As Exception
            ' Any exception raised while checking or writing is reported in a message box instead
            ' of propagating.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    Private Sub InitializeControls()
        Try
            ' If reading fails, the error is shown and the text box keeps its designer value.
            TextBox1.Text = IniRead(Application.StartupPath & "\" & Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini", "Settings", "ArchiveToolExePath")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub
End Class
