''' <summary>Start, Settings, the archive menus before Settings, About and Exit.</summary>
Public Class WindowTests

    <Fact>
    Sub StartShowsTheEmptyMainWindowWithoutAnErrorBox()
        NewWorkFolder()
        Using hForm As New MainForm()
            ' Answering returns one string for each box or window that appeared while the action
            ' ran, in order, and answers each one with the given button.
            Dim aBoxes As List(Of String) = Answering("OK", Sub() Invoke(hForm, "ArchiveToolGUI_Load", hForm, EventArgs.Empty))
            Assert.Empty(aBoxes)
            Assert.Equal("ArchiveToolGUI", hForm.Text)
            Assert.Equal({"&File", "&Tools", "&Help"}, hForm.MenuStrip1.Items.Cast(Of ToolStripItem)().Select(Function(x) x.Text).ToArray())
            ' A fresh start has three top menus and an empty list.
            Assert.Empty(Items(hForm))
        End Using
    End Sub

    <Fact>
    Sub SettingsSaveAnExistingToolPathThatTheMainWindowThenUses()
        NewWorkFolder()
        ' The tool path is cleared first, so the rejected save below can be seen to leave it
        ' empty.
        MiscFunctions.IniWrite(IniPath, "Settings", "ArchiveToolExePath", "")
        Using hSettings As New SettingsForm()
            hSettings.TextBox1.Text = Path.Combine(ProgramFolder, "missing.exe")
            Assert.Equal({"Save: The file does not exist."}, Answering("OK", Sub() Invoke(hSettings, "SaveButton_Click", Nothing, EventArgs.Empty)))
            ' A path to a file that doesn't exist is refused and not written.
            Assert.Equal("", MiscFunctions.IniRead(IniPath, "Settings", "ArchiveToolExePath"))
            hSettings.TextBox1.Text = ToolPath
            Assert.Equal({"Save: Settings saved."}, Answering("OK", Sub() Invoke(hSettings, "SaveButton_Click", Nothing, EventArgs.Empty)))
        End Using
        ' The save left xunit.console.ini in ProgramFolder.
        Assert.True(File.Exists(Path.Combine(ProgramFolder, "xunit.console.ini")))
        Using hForm As New MainForm()
            ' Reopened, Settings shows the saved path; saved again, the main window takes it.
            Dim aBoxes As List(Of String) = Answering("OK", Sub() hForm.SettingsToolStripMenuItem.PerformClick())
            Assert.Equal({"Settings: " & ToolPath, "Save: Settings saved."}, aBoxes)
            MiscFunctions.CreateNewArchive("new.arc")
            SetField(hForm, "xSelectedArchivePath", "new.arc")
            ' Listing a new, empty archive through InitializeControls gives Count: 0 only if the
            ' main window uses the saved tool path.
            Invoke(hForm, "InitializeControls", True)
            Assert.Equal("Count: 0", hForm.ToolStripStatusLabel1.Text)
        End Using
    End Sub

    <Fact>
    Sub ArchiveMenusBeforeSettingsOfferToGoToSettings()
        Dim sArchive As String = ArchiveOf("a.txt")
        ' The path is cleared so that every archive action finds the tool unconfigured.
        MiscFunctions.IniWrite(IniPath, "Settings", "ArchiveToolExePath", "")
        Using hForm As New MainForm()
            Invoke(hForm, "ArchiveToolGUI_Load", hForm, EventArgs.Empty)
            ' A drop carrying the archive file starts an open through the drag-and-drop route.
            Dim hDrop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {sArchive}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
            For Each hAction As Action In {Sub() hForm.NewToolStripMenuItem.PerformClick(), Sub() hForm.OpenToolStripMenuItem.PerformClick(),
                                           Sub() hForm.SaveToolStripMenuItem.PerformClick(), Sub() hForm.ExtractDatabaseToolStripMenuItem.PerformClick(),
                                           Sub() Invoke(hForm, "ListView1_DragDrop", hForm.ListView1, hDrop)}
                ' New, Open, Save, Extract and a drop each show only the prompt for Settings, and
                ' No leaves without doing anything more.
                Assert.Equal({"Settings: ArchiveTool.exe is not configured. Go to Settings now?"}, Answering("No", hAction))
            Next
            ' Yes opens Settings, which still shows no path.
            Dim aBoxes As List(Of String) = Answering("Yes", Sub() hForm.OpenToolStripMenuItem.PerformClick())
            Assert.Equal("Settings: ", aBoxes(1))
            ' Because Settings saved no path, nothing is listed after the open.
            Assert.Empty(Items(hForm))
        End Using
    End Sub

    <Fact>
    Sub AboutShowsTheProductName()
        NewWorkFolder()
        Using hForm As New MainForm()
            Assert.Equal({"About : ArchiveToolGUI: "}, Answering("OK", Sub() hForm.AboutToolStripMenuItem.PerformClick()))
        End Using
    End Sub

    <Fact>
    Sub ExitAsksOnlyWhenAnArchiveIsOpen()
        Dim hForm As MainForm = OpenArchive(ArchiveOf("a.txt"))
        ' With an archive open, Exit asks first, and No keeps the window shown.
        Assert.Equal({"Exit: Exit the application?"}, Answering("No", Sub() hForm.ExitToolStripMenuItem.PerformClick()))
        Assert.True(hForm.Visible)
        Answering("Yes", Sub() hForm.ExitToolStripMenuItem.PerformClick())
        Assert.True(hForm.IsDisposed)
        Dim hEmpty As New MainForm()
        hEmpty.Show()
        ' With no archive open, Exit closes at once without any box.
        Assert.Empty(Answering("Yes", Sub() hEmpty.ExitToolStripMenuItem.PerformClick()))
        Assert.True(hEmpty.IsDisposed)
    End Sub

End Class
