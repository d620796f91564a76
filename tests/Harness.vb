Imports System.Reflection

''' <summary>
''' What the tests share: the program's folder (the tests run from a folder that holds the program
''' and the stand-ins, as the program's own folder does), a fresh working folder, calls of the
''' forms' private members, and answers to the message boxes that the handlers show.
''' </summary>
Friend Module Harness

    Friend ReadOnly ProgramFolder As String = AppDomain.CurrentDomain.BaseDirectory
    Friend ReadOnly ToolPath As String = Path.Combine(ProgramFolder, "ArchiveTool.exe")
    ''' <summary>The settings file, named as the program names it.</summary>
    Friend ReadOnly IniPath As String = Application.StartupPath & "\" & Path.GetFileNameWithoutExtension(Application.ExecutablePath) & ".ini"

    ''' <summary>A new empty folder made the working directory, the archive root.</summary>
    Function NewWorkFolder() As String
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "atg-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sFolder)
        Environment.CurrentDirectory = sFolder
        Return sFolder
    End Function

    ''' <summary>Writes the files, each path relative to the working folder, with its text.</summary>
    Sub MakeFiles(ParamArray aFiles As String())
        For Each sFile As String In aFiles
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(sFile)))
            File.WriteAllText(sFile, "data of " & sFile)
        Next
    End Sub

    Function Invoke(hTarget As Object, sMethod As String, ParamArray aArgs As Object()) As Object
        Return hTarget.GetType().GetMethod(sMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(hTarget, aArgs)
    End Function

    Sub SetField(hTarget As Object, sField As String, oValue As Object)
        hTarget.GetType().GetField(sField, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(hTarget, oValue)
    End Sub

    ''' <summary>
    ''' A new working folder with the files (paths relative to it, each holding "data of" its path)
    ''' and an archive "test.arc" that holds them, added by the tool as the Add menu adds them.
    ''' </summary>
    Function ArchiveOf(ParamArray aFiles As String()) As String
        NewWorkFolder()
        MakeFiles(aFiles)
        MiscFunctions.CreateNewArchive("test.arc")
        For Each sFile As String In aFiles
            ArchiveTool.Add(ToolPath, "test.arc", sFile, "", "9")
        Next
        Return Path.GetFullPath("test.arc")
    End Function

    ''' <summary>The main form (a new one when none is given), shown, with the stand-in set as the tool.</summary>
    Function Configured(Optional hForm As MainForm = Nothing) As MainForm
        MiscFunctions.IniWrite(IniPath, "Settings", "ArchiveToolExePath", ToolPath)
        hForm = If(hForm, New MainForm())
        hForm.Show()
        Return hForm
    End Function

    ''' <summary>
    ''' The configured main form as the program has it after File > Open: the archive listed.
    ''' </summary>
    Function OpenArchive(sArchive As String, Optional hForm As MainForm = Nothing) As MainForm
        hForm = Configured(hForm)
        SetField(hForm, "xSelectedArchivePath", sArchive)
        Invoke(hForm, "InitializeControls", True)
        Return hForm
    End Function

    Function Items(hForm As MainForm) As String()
        Return hForm.ListView1.Items.Cast(Of ListViewItem)().Select(Function(x) x.Text).ToArray()
    End Function

    ''' <summary>
    ''' Runs the action; each modal box that opens meanwhile is answered once: a file dialog gets
    ''' sFileName, a folder dialog (behind its tree) gets it as SelectedPath, then the first of its
    ''' buttons sButton, OK, Save, Open is clicked; a box still open after its answer, or with none
    ''' of those buttons, is closed. Returns each box as "caption: message" (a window's message is
    ''' the text of its text boxes).
    ''' </summary>
    Function Answering(sButton As String, hAction As Action, Optional sFileName As String = Nothing) As List(Of String)
        Dim aBoxes As New List(Of String)
        Dim aAnswered As New HashSet(Of Form)
        Using hTimer As New Timer With {.Interval = 50}
            AddHandler hTimer.Tick,
                Sub()
                    For Each hBox As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToArray()
                        If Not aAnswered.Add(hBox) Then
                            hBox.Close()
                            Continue For
                        End If
                        Dim hText As FieldInfo = hBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                        aBoxes.Add(hBox.Text & ": " & If(hText IsNot Nothing, CStr(hText.GetValue(hBox)),
                                   String.Join(vbLf, hBox.Controls.OfType(Of TextBox)().Select(Function(x) x.Text))))
                        Dim hName As ComboBox = hBox.Controls.OfType(Of ComboBox)().FirstOrDefault(
                            Function(x) x.GetType() Is GetType(ComboBox) AndAlso x.DropDownStyle = ComboBoxStyle.DropDown)
                        If hName IsNot Nothing Then hName.Text = sFileName
                        Dim hTree As TreeView = hBox.Controls.OfType(Of TreeView)().FirstOrDefault()
                        If hTree IsNot Nothing AndAlso sFileName IsNot Nothing Then
                            CType(hTree.GetType().GetField("parentDialog", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(hTree), FolderBrowserDialog).SelectedPath = sFileName
                        End If
                        Dim aButtons As Button() = hBox.Controls.OfType(Of Button)().ToArray()
                        Dim hButton As Button = {sButton, "OK", "Save", "Open"}.Select(
                            Function(t) aButtons.FirstOrDefault(Function(x) x.Text.Replace("&", "") = t)).FirstOrDefault(Function(x) x IsNot Nothing)
                        ' Clicked after this tick, so that a box the click opens is answered too.
                        If hButton IsNot Nothing Then hBox.BeginInvoke(New Action(AddressOf hButton.PerformClick)) Else hBox.Close()
                    Next
                End Sub
            hTimer.Start()
            hAction()
        End Using
        Return aBoxes
    End Function

End Module
