' Implements the main window of a Windows Forms front end that drives an external archive
' command-line tool: it creates, opens, copies and edits .arc archives, extracts .arz database
' records, and shows the open archive's entries in ListView1. The tool's path is read from an ini
' file beside the executable, and the archive being worked on is kept in a field. Each command
' passes both paths to the ArchiveTool or MiscFunctions helpers. After any change it calls
' InitializeControls(True), which resets the controls and refills the list from the tool's
' listing. Extraction first deletes any existing local copy, and GetPathInsideFolder keeps that
' delete inside the target folder. Dragging list items out starts a drag and DropTimer, which
' polls the mouse button and, on release, extracts the dragged items into the folder reported for
' the active window.
Imports System.IO

''' <summary>
''' Holds no archive data beyond the fields below. The list view is the only in-memory copy of the
''' listing, and it is rebuilt from the tool's output after every change instead of being edited
''' item by item.
''' </summary>
Public Class MainForm

#Region " Fields "

    ''' <summary>
    ''' Full path of the external tool. InitializeControls reads it from the ini file, and the
    ''' Settings handler reads it again after its dialog closes. The File menu, database extract and
    ''' drop handlers test it with File.Exists, so a Nothing or stale path leads to the Settings
    ''' prompt instead of a tool call.
    ''' </summary>
    Private xArchiveToolExePath As String = Nothing
    ''' <summary>
    ''' Path of the archive on show. New, Open, Save As and dropping an .arc file set it, and the
    ''' list, add, extract, remove and compact calls read it. It starts as Nothing, so the load-time
    ''' InitializeControls call lists nothing.
    ''' </summary>
    Private xSelectedArchivePath As String = Nothing
    ''' <summary>
    ''' Button that started an item drag. ListView1_ItemDrag writes it and DropTimer_Tick polls it;
    ''' it is reset to None once the release is seen, so one drag is handled only once.
    ''' </summary>
    Private xMouseButtonPressed As MouseButtons = MouseButtons.None
    ''' <summary>
    ''' Position in the tip rotation of TipsTimer_Tick. It is reset to 0 by every InitializeControls
    ''' call, so a freshly listed archive starts again from the first tip.
    ''' </summary>
    Private xTipsIndex As Integer = 0
    ''' <summary>
    ''' Archive item names captured when a drag begins, with "/" turned into "\". DropTimer_Tick
    ''' extracts exactly these after the release, so it works from the drag's items rather than from
    ''' whatever is selected by then.
    ''' </summary>
    Private xFileDropData As String() = Nothing

#End Region

#Region " Form Events "

    '------------------------------------------------------------------------------------------------------------
    ' Main form load
    '------------------------------------------------------------------------------------------------------------
    Private Sub ArchiveToolGUI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Called without an argument, so only the settings are read and the controls reset. No
        ' listing is loaded until an archive is chosen.
        InitializeControls()
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Main form closing
    '------------------------------------------------------------------------------------------------------------
    Private Sub ArchiveToolGUI_FormClosing(sender As Object, e As EventArgs) Handles Me.FormClosing

    End Sub

#End Region

#Region " File Menu Events "

    '------------------------------------------------------------------------------------------------------------
    ' Create a new archive
    '------------------------------------------------------------------------------------------------------------
    Private Sub NewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.Click

        ' Check if archivetool is configured
        If File.Exists(xArchiveToolExePath) Then
            Try
                ' The confirmation comes first; answering No leaves the current archive and list
                ' untouched.
                Dim x As MsgBoxResult = MsgBox("Create new archive?", MsgBoxStyle.YesNo, "New")
                If x = MsgBoxResult.Yes Then
                    ' The dialog starts in the application folder with "archive.arc" proposed as
                    ' the name.
                    Dim selfn As String = MiscFunctions.GetSaveFileName("New ARC archive...", _
                                          "archive.arc", "ARC Archives (*.arc)|*.arc|All Files (*.*)|*.*", _
                                          System.Windows.Forms.Application.StartupPath)
                    ' Guards against a cancelled dialog. Path.GetDirectoryName of Nothing is
                    ' Nothing, and Directory.Exists(Nothing) is False, so nothing changes unless
                    ' an existing folder was chosen.
                    If Directory.Exists(Path.GetDirectoryName(selfn)) Then
                        ' The new path becomes the active archive before the file is created, so
                        ' the InitializeControls call below lists the new file.
                        xSelectedArchivePath = selfn
                        MiscFunctions.CreateNewArchive(xSelectedArchivePath)
                        ' Reinitialize controls
                        InitializeControls(True)
                        MsgBox("New archive created.", MsgBoxStyle.Information, "New")
                    End If
                End If
            Catch ex As Exception
                ' Exceptions from the dialogs, CreateNewArchive or the relisting end up here.
                ' Because the path is assigned before creation, a failed creation still leaves the
                ' new path as the active archive.
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        Else

            ' Advice to go to Settings
            Dim x As MsgBoxResult = MsgBox("ArchiveTool.exe is not configured. Go to Settings now?", _
                                           MsgBoxStyle.YesNo, "Settings")
            If x = MsgBoxResult.Yes Then
                ' PerformClick runs the Settings handler, which also rereads the tool path.
                ' Repeating this command afterwards therefore sees the updated value.
                SettingsToolStripMenuItem.PerformClick()
            End If
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Open an existing archive
    '------------------------------------------------------------------------------------------------------------
    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click

        ' Check if archivetool is configured
        If File.Exists(xArchiveToolExePath) Then
            Try
                ' Same dialog arguments as New, but an existing file is expected.
                Dim selfn As String = MiscFunctions.GetOpenFileName("Open ARC archive...", "archive.arc", _
                                      "ARC Archives (*.arc)|*.arc|All Files (*.*)|*.*", System.Windows.Forms.Application.StartupPath)
                ' File.Exists is False for Nothing or an empty string, so cancelling the dialog
                ' keeps the current archive open.
                If File.Exists(selfn) Then

                    ' Set active archive
                    xSelectedArchivePath = selfn

                    ' Reinitialize controls
                    InitializeControls(True)
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        Else

            ' Advice to go to Settings
            Dim x As MsgBoxResult = MsgBox("ArchiveTool.exe is not configured. Go to Settings now?", _
                                           MsgBoxStyle.YesNo, "Settings")
            If x = MsgBoxResult.Yes Then
                SettingsToolStripMenuItem.PerformClick()
            End If
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Save archive as
    '------------------------------------------------------------------------------------------------------------
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click

        ' Check if archivetool is configured
        If File.Exists(xArchiveToolExePath) Then

            ' Check if archive is selected
            If File.Exists(xSelectedArchivePath) Then
                Try
                    ' Save As copies the archive file; the external tool is not involved.
                    Dim selfn As String = MiscFunctions.GetSaveFileName("Save ARC archive...", "archive.arc", _
                                          "ARC Archives (*.arc)|*.arc|All Files (*.*)|*.*", System.Windows.Forms.Application.StartupPath)

                    ' Choosing the current file again is skipped, so File.Copy is never asked to
                    ' copy a file onto itself. In Visual Basic a Nothing string compares equal to
                    ' "", so an empty result is skipped as well.
                    If selfn <> xSelectedArchivePath AndAlso selfn <> Nothing Then

                        ' Copy file
                        File.Copy(xSelectedArchivePath, selfn, True)

                        ' Set active archive
                        xSelectedArchivePath = selfn

                        ' Reinitialize controls
                        InitializeControls(True)
                        MsgBox("Save complete.", MsgBoxStyle.Information, "Save")
                    End If
                Catch ex As Exception
                    ' If File.Copy fails, the old archive stays active, because the path is
                    ' switched only after the copy succeeds.
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                End Try
            End If
        Else

            ' Advice to go to Settings
            Dim x As MsgBoxResult = MsgBox("ArchiveTool.exe is not configured. Go to Settings now?", _
                                           MsgBoxStyle.YesNo, "Settings")
            If x = MsgBoxResult.Yes Then
                SettingsToolStripMenuItem.PerformClick()
            End If
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Exit the application
    '------------------------------------------------------------------------------------------------------------
    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click

        ' Check if archive is open
        If xSelectedArchivePath <> Nothing Then
            ' The prompt appears only when an archive path has been set. With the Nothing start
            ' value, or an empty string, the form closes straight away.
            Dim x As MsgBoxResult = MsgBox("Exit the application?", MsgBoxStyle.YesNo, "Exit")
            If x = MsgBoxResult.Yes Then
                Me.Close()
            End If
        Else
            Me.Close()
        End If

    End Sub

#End Region

#Region " Tools Menu Events "

    '------------------------------------------------------------------------------------------------------------
    ' Open settings form
    '------------------------------------------------------------------------------------------------------------
    Private Sub SettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsToolStripMenuItem.Click

        ' Using disposes the dialog after it closes, so each Settings call builds a fresh form.
        Using SettingsForm As New SettingsForm
            SettingsForm.StartPosition = FormStartPosition.CenterParent
            ' ShowDialog with Me as owner blocks here until the settings window closes. The ini
            ' file is therefore reread only after any edit, e.g. "C:\Tools\ArchiveToolGUI.exe"
            ' reads "C:\Tools\ArchiveToolGUI.ini".
            SettingsForm.ShowDialog(Me)
        End Using

        ' ArchiveToolExePath value may have been modified inside settings, get it again
        xArchiveToolExePath = MiscFunctions.IniRead(System.Windows.Forms.Application.StartupPath & "\" _
                                      & Path.GetFileNameWithoutExtension(System.Windows.Forms.Application.ExecutablePath) & ".ini", "Settings", _
                                      "ArchiveToolExePath")
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Extract database records from ARZ archive
    '------------------------------------------------------------------------------------------------------------
    Private Sub ExtractDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExtractDatabaseToolStripMenuItem.Click

        ' Check if archivetool is configured
        If File.Exists(xArchiveToolExePath) Then
            Try
                ' The database source is a separate .arz file chosen here, independent of the open
                ' .arc archive.
                Dim selfn As String = MiscFunctions.GetOpenFileName("Open ARZ archive...", "database.arz", _
                                      "ARZ files (*.arz)|*.arz|All Files (*.*)|*.*", System.Windows.Forms.Application.StartupPath)
                ' A cancelled file dialog or folder dialog fails its existence check and ends the
                ' command without running the tool.
                If File.Exists(selfn) Then

                    ' Select destination directory
                    Dim dir As String = MiscFunctions.GetFolderSelectedPath("Select destination folder...", System.Windows.Forms.Application.StartupPath, True)

                    ' Check dir
                    If Directory.Exists(dir) Then
                        ' This box is modal, so the tool starts only after the user dismisses it.
                        MsgBox("Extracting database records, please wait...", MsgBoxStyle.OkOnly, "Extract")

                        ' Start process and get its handle
                        Dim hProcess As Process = MiscFunctions.RunProcess(xArchiveToolExePath, MiscFunctions.QuoteString(selfn) & " -database " _
                                            & MiscFunctions.QuoteString(dir), "", ProcessWindowStyle.Normal)

                        ' Wait for exit
                        hProcess.WaitForExit()
                        ' WaitForExit blocks the UI thread until the tool finishes, and Close then
                        ' releases the Process object. The completion message follows directly.
                        hProcess.Close()

                        MsgBox("Extract complete.", MsgBoxStyle.Information, "Extract")
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        Else

            ' Advice to go to Settings
            Dim x As MsgBoxResult = MsgBox("ArchiveTool.exe is not configured. Go to Settings now?", _
                                           MsgBoxStyle.YesNo, "Settings")
            If x = MsgBoxResult.Yes Then
                SettingsToolStripMenuItem.PerformClick()
            End If
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Find items in the list
    '------------------------------------------------------------------------------------------------------------
    Private Sub FindToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FindToolStripMenuItem.Click

        ' Check if list has items
        If ListView1.Items.Count > 0 Then
            Try
                ' My.Forms.SearchForm is the project's default instance, so repeated Find commands
                ' reuse one window rather than opening several.
                If My.Forms.SearchForm.Visible = False Then
                    ' Show(Me) makes the main form the owner but keeps the search window modeless,
                    ' so the list stays usable during a search.
                    My.Forms.SearchForm.Show(Me)
                End If
                ' A minimised search window is restored before it is moved and focused.
                My.Forms.SearchForm.WindowState = FormWindowState.Normal
                ' Places the search window at the list's top-left corner, converted to screen
                ' coordinates through the form.
                My.Forms.SearchForm.Location = Me.PointToScreen(ListView1.Location)
                My.Forms.SearchForm.Focus()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Sort list items (ascending)
    '------------------------------------------------------------------------------------------------------------
    Private Sub SortAscendingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SortAscendingToolStripMenuItem.Click

        ' Check if list has items
        If ListView1.Items.Count > 0 Then
            ' Sorting compares item text, i.e. the entry names as listed. Sort applies the new
            ' order immediately.
            ListView1.Sorting = SortOrder.Ascending
            ListView1.Sort()
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Sort list items (descending)
    '------------------------------------------------------------------------------------------------------------
    Private Sub SortDescendingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SortDescendingToolStripMenuItem.Click

        ' Check if list has items
        If ListView1.Items.Count > 0 Then
            ' Same as the ascending sort, with the order reversed.
            ListView1.Sorting = SortOrder.Descending
            ListView1.Sort()
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Sort list items (reset)
    '------------------------------------------------------------------------------------------------------------
    Private Sub SortResetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SortResetToolStripMenuItem.Click

        ' Check if list has items
        If ListView1.Items.Count > 0 Then

            ' Reinitialize
            InitializeControls(True)
        End If
    End Sub

#End Region

#Region " Help Menu Events "

    '------------------------------------------------------------------------------------------------------------
    ' Show about form
    '------------------------------------------------------------------------------------------------------------
    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click

        ' Using disposes the About dialog once ShowDialog returns.
        Using AboutForm As New AboutForm
            AboutForm.StartPosition = FormStartPosition.CenterParent
            AboutForm.ShowDialog(Me)
        End Using

    End Sub

#End Region

#Region " ContextMenu Events "

    '------------------------------------------------------------------------------------------------------------
    ' Add a file to archive
    '------------------------------------------------------------------------------------------------------------
    Private Sub AddFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddFileToolStripMenuItem.Click

        ' Check if archive is selected
        If File.Exists(xSelectedArchivePath) Then
            Try
                ' An empty default name and an all-files filter allow any file type to be added.
                Dim selfn As String = MiscFunctions.GetOpenFileName("Select file to add...", "", "All Files (*.*)|*.*", _
                                      System.Windows.Forms.Application.StartupPath)
                ' FullName makes the path absolute, so GetDirectoryName in the Add call yields the
                ' file's parent folder, e.g. "C:\Data\a.txt" gives "C:\Data".
                Dim fileName As String = New FileInfo(selfn).FullName
                ' Check file
                If File.Exists(fileName) Then

                    ' Compress file, stored under its own name
                    ArchiveTool.Add(xArchiveToolExePath, xSelectedArchivePath, fileName, Path.GetDirectoryName(fileName), "9")

                    ' Reinitialize controls
                    InitializeControls(True)
                    MsgBox("Add complete.", MsgBoxStyle.Information, "Add")
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Add a folder to archive
    '------------------------------------------------------------------------------------------------------------
    Private Sub AddFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddFolderToolStripMenuItem.Click

        ' Check if archive is selected
        If File.Exists(xSelectedArchivePath) Then
            Try
                ' Only an existing folder leads to the Add call, the relisting and the message.
                Dim dir As String = MiscFunctions.GetFolderSelectedPath("Select folder to add...", System.Windows.Forms.Application.StartupPath, True)
                ' As with files, the folder's parent is passed as the second path, e.g.
                ' "C:\Data\Maps" gives "C:\Data".
                Dim folder As String = New DirectoryInfo(dir).FullName
                ' Check folder
                If Directory.Exists(folder) Then

                    ' Compress folder, stored under its own name
                    ArchiveTool.Add(xArchiveToolExePath, xSelectedArchivePath, folder, Path.GetDirectoryName(folder), "9")

                    ' Reinitialize controls
                    InitializeControls(True)
                    MsgBox("Add complete.", MsgBoxStyle.Information, "Add")
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Extract a file from archive
    '------------------------------------------------------------------------------------------------------------
    Private Sub ExtractFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExtractFileToolStripMenuItem.Click

        ' Check if list has selected items
        If ListView1.SelectedItems.Count > 0 Then
            ' Only the first selected entry is extracted here, even when several are selected;
            ' Extract Selected handles multiple entries.
            Try

                ' Select destination directory
                Dim dir As String = MiscFunctions.GetFolderSelectedPath("Select destination folder...", System.Windows.Forms.Application.StartupPath, True)

                ' Check dir
                If Directory.Exists(dir) Then

                    ' Get selected item
                    Dim item As String = ListView1.SelectedItems(0).Text.Replace("/", "\")

                    ' Delete previous local file if it exists
                    Dim localFile As String = GetPathInsideFolder(dir, item)
                    ' GetPathInsideFolder returns Nothing for a name that would resolve outside
                    ' the chosen folder, and the delete is skipped for it. Otherwise an existing
                    ' copy is removed before the tool writes the new one.
                    If localFile IsNot Nothing AndAlso File.Exists(localFile) Then
                        File.Delete(localFile)
                    End If

                    ' Extract file
                    ArchiveTool.Extract(xArchiveToolExePath, xSelectedArchivePath, dir, item)

                    MsgBox("Extract complete.", MsgBoxStyle.Information, "Extract")
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Extract selected items from archive
    '------------------------------------------------------------------------------------------------------------
    Private Sub ExtractSelectedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExtractSelectedToolStripMenuItem.Click

        ' Check if list has selected items
        If ListView1.SelectedItems.Count > 0 Then
            ' Same steps as the single-item extract, repeated for each selected entry in selection
            ' order.
            Try

                ' Select destination directory
                Dim dir As String = MiscFunctions.GetFolderSelectedPath("Select destination folder...", System.Windows.Forms.Application.StartupPath, True)

                ' Check dir
                If Directory.Exists(dir) Then
                    ' Counts tool calls for the closing message. When the loop runs to the end,
                    ' this equals the number of selected entries.
                    Dim i As Integer = 0

                    ' Extract all the selected items
                    For index As Integer = 0 To ListView1.SelectedItems.Count - 1
                        ' Listed names may contain "/". They are converted to "\" before being
                        ' combined with the folder and passed to the tool, e.g. "maps/a.txt"
                        ' becomes "maps\a.txt".
                        Dim item As String = ListView1.SelectedItems(index).Text.Replace("/", "\")

                        ' Delete previous local file if it exists
                        Dim localFile As String = GetPathInsideFolder(dir, item)
                        If localFile IsNot Nothing AndAlso File.Exists(localFile) Then
                            File.Delete(localFile)
                        End If

                        ' Extract file
                        ArchiveTool.Extract(xArchiveToolExePath, xSelectedArchivePath, dir, item)
                        i = i + 1
                        ' DoEvents lets the window repaint between tool runs, since the loop
                        ' otherwise holds the UI thread until every item is done.
                        Application.DoEvents()
                    Next
                    MsgBox("Extract complete. " & i & " item(s) extracted.", MsgBoxStyle.Information, "Extract")
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Extract all the items from archive
    '------------------------------------------------------------------------------------------------------------
    Private Sub ExtractAllToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles ExtractAllToolStripMenuItem.Click

        ' Check if list has items
        If ListView1.Items.Count > 0 Then
            Try

                ' Select destination directory
                Dim dir As String = MiscFunctions.GetFolderSelectedPath("Select destination folder...", System.Windows.Forms.Application.StartupPath, True)

                ' Check dir
                If Directory.Exists(dir) Then
                    ' Same loop as Extract Selected but over every list entry, so the current
                    ' selection does not matter.
                    Dim i As Integer = 0

                    ' Extract all the items
                    For index As Integer = 0 To ListView1.Items.Count - 1
                        Dim item As String = ListView1.Items(index).Text.Replace("/", "\")

                        ' Delete previous local file if it exists
                        Dim localFile As String = GetPathInsideFolder(dir, item)
                        If localFile IsNot Nothing AndAlso File.Exists(localFile) Then
                            File.Delete(localFile)
                        End If

                        ' Extract file
                        ArchiveTool.Extract(xArchiveToolExePath, xSelectedArchivePath, dir, item)
                        i = i + 1
                        Application.DoEvents()
                    Next
                    MsgBox("Extract complete. " & i & " item(s) extracted.", MsgBoxStyle.Information, "Extract")
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Remove a file from archive
    '------------------------------------------------------------------------------------------------------------
    Private Sub RemoveFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveFileToolStripMenuItem.Click

        ' Check if list has selected items
        If ListView1.SelectedItems.Count > 0 Then

            ' Ask confirm
            Dim x As MsgBoxResult = MsgBox("Remove from archive?", MsgBoxStyle.YesNo, "Remove")
            ' Only a Yes answer removes anything.
            If x = MsgBoxResult.Yes Then
                ' Only SelectedItems(0) is removed. Its name is passed as listed, without the "/"
                ' to "\" conversion used for extraction.
                Try

                    ' Get selected item
                    Dim item As String = ListView1.SelectedItems(0).Text

                    ' Remove file
                    ArchiveTool.Remove(xArchiveToolExePath, xSelectedArchivePath, item)

                    ' Compact archive after removing
                    ArchiveTool.Compact(xArchiveToolExePath, xSelectedArchivePath)

                    ' Reinitialize controls
                    InitializeControls(True)
                    MsgBox("Remove complete.", MsgBoxStyle.Information, "Remove")
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                End Try
            End If
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Remove selected items from archive
    '------------------------------------------------------------------------------------------------------------
    Private Sub RemoveSelectedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveSelectedToolStripMenuItem.Click

        ' Check if list has selected items
        If ListView1.SelectedItems.Count > 0 Then

            ' Ask confirm
            Dim x As MsgBoxResult = MsgBox("Remove selected from archive?", MsgBoxStyle.YesNo, "Remove")
            If x = MsgBoxResult.Yes Then
                Try
                    ' The list is rebuilt only after the loop, so SelectedItems keeps the same
                    ' entries while they are removed one by one.
                    Dim i As Integer = 0

                    ' Remove all the selected items
                    For index As Integer = 0 To ListView1.SelectedItems.Count - 1
                        Dim item As String = ListView1.SelectedItems(index).Text
                        ' One tool call per entry, followed by a single Compact for all of them
                        ' after the loop.
                        ArchiveTool.Remove(xArchiveToolExePath, xSelectedArchivePath, item)
                        i = i + 1
                        Application.DoEvents()
                    Next

                    ' Compact archive after removing
                    ArchiveTool.Compact(xArchiveToolExePath, xSelectedArchivePath)

                    ' Reinitialize controls
                    InitializeControls(True)
                    MsgBox("Remove complete. " & i & " item(s) removed.", MsgBoxStyle.Information, "Remove")
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                End Try
            End If
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Replace a file in archive
    '------------------------------------------------------------------------------------------------------------
    Private Sub ReplaceFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReplaceFileToolStripMenuItem.Click

        ' Check if list has selected items
        If ListView1.SelectedItems.Count > 0 Then
            ' The first selected entry's name is passed as the archive item for Replace.
            Try
                Dim selfn As String = MiscFunctions.GetOpenFileName("Select file to replace...", "", "All Files (*.*)|*.*", _
                                      System.Windows.Forms.Application.StartupPath)
                Dim fileName As String = New FileInfo(selfn).Name
                ' Check file
                If File.Exists(fileName) Then

                    ' Replace file
                    ArchiveTool.Replace(xArchiveToolExePath, xSelectedArchivePath, fileName, _
                                        ListView1.SelectedItems(0).Text, "9")

                    ' Reinitialize controls
                    InitializeControls(True)
                    MsgBox("Replace complete.", MsgBoxStyle.Information, "Replace")
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Replace a folder in archive
    '------------------------------------------------------------------------------------------------------------
    Private Sub ReplaceFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReplaceFolderToolStripMenuItem.Click

        ' Check if list has selected items
        If ListView1.SelectedItems.Count > 0 Then
            Try
                ' The chosen folder and its parent are passed to Replace, as in Add Folder; e.g.
                ' "C:\Data\Maps" and "C:\Data".
                Dim dir As String = MiscFunctions.GetFolderSelectedPath("Select folder to replace...", System.Windows.Forms.Application.StartupPath, True)
                Dim folder As String = New DirectoryInfo(dir).FullName
                ' Check folder
                If Directory.Exists(folder) Then

                    ' Replace folder
                    ArchiveTool.Replace(xArchiveToolExePath, xSelectedArchivePath, folder, _
                                        Path.GetDirectoryName(folder), "9")

                    ' Reinitialize controls
                    InitializeControls(True)
                    MsgBox("Replace complete.", MsgBoxStyle.Information, "Replace")
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Update a file in archive
    '------------------------------------------------------------------------------------------------------------
    Private Sub UpdateFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateFileToolStripMenuItem.Click

        ' Check if list has selected items
        If ListView1.SelectedItems.Count > 0 Then
            ' The first selected entry's name is passed as the archive item for Update.
            Try
                Dim selfn As String = MiscFunctions.GetOpenFileName("Select file to update...", "", "All Files (*.*)|*.*", _
                                      System.Windows.Forms.Application.StartupPath)
                Dim fileName As String = New FileInfo(selfn).Name
                ' Check file
                If File.Exists(fileName) Then

                    ' Update file
                    ArchiveTool.Update(xArchiveToolExePath, xSelectedArchivePath, fileName, _
                                        ListView1.SelectedItems(0).Text, "9")

                    ' Reinitialize controls
                    InitializeControls(True)
                    MsgBox("Update complete.", MsgBoxStyle.Information, "Update")
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Update a folder in archive
    '------------------------------------------------------------------------------------------------------------
    Private Sub UpdateFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateFolderToolStripMenuItem.Click

        ' Check if list has selected items
        If ListView1.SelectedItems.Count > 0 Then
            Try
                ' The chosen folder and its parent are passed to Update, in the same form as Add
                ' Folder and Replace Folder.
                Dim dir As String = MiscFunctions.GetFolderSelectedPath("Select folder to update...", System.Windows.Forms.Application.StartupPath, True)
                Dim folder As String = New DirectoryInfo(dir).FullName
                ' Check folder
                If Directory.Exists(folder) Then

                    ' Update folder
                    ArchiveTool.Update(xArchiveToolExePath, xSelectedArchivePath, folder, _
                                        Path.GetDirectoryName(folder), "9")

                    ' Reinitialize controls
                    InitializeControls(True)
                    MsgBox("Update complete.", MsgBoxStyle.Information, "Update")
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Compact archive removing unused files
    '------------------------------------------------------------------------------------------------------------
    Private Sub CompactToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CompactToolStripMenuItem.Click

        ' Check if archive is selected
        If File.Exists(xSelectedArchivePath) Then
            ' Compact rewrites the whole archive, and the relisting afterwards shows the entries
            ' that remain.
            Try

                ' Compact archive
                ArchiveTool.Compact(xArchiveToolExePath, xSelectedArchivePath)

                ' Reinitialize controls
                InitializeControls(True)
                MsgBox("Compact complete.", MsgBoxStyle.Information, "Compact")
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Display archive statistics
    '------------------------------------------------------------------------------------------------------------
    Private Sub StatisticsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatisticsToolStripMenuItem.Click

        ' Check if archive is selected
        If File.Exists(xSelectedArchivePath) Then
            ' The statistics text comes from the tool's output and is shown in a generated dialog.
            Try

                ' Stats archive
                Dim inf As String = ArchiveTool.Stats(xArchiveToolExePath, xSelectedArchivePath)

                ' CreateFormWithTextBox builds a 300 by 300 window around the text, owned by this
                ' form; Using disposes it after it closes.
                Using StatsForm As Form = MiscFunctions.CreateFormWithTextBox(Me, "Statistics", inf, 300, 300)
                    StatsForm.StartPosition = FormStartPosition.CenterParent
                    StatsForm.ShowDialog(Me)
                End Using

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If

    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Select all items
    '------------------------------------------------------------------------------------------------------------
    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectAllToolStripMenuItem.Click

        ' Check if list has items
        If ListView1.Items.Count > 0 Then
            Try

                ' Select all
                For index As Integer = 0 To ListView1.Items.Count - 1
                    ' Each change of Selected raises SelectedIndexChanged, so the selection-count
                    ' label follows the loop.
                    ListView1.Items(index).Selected = True
                Next
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        End If
    End Sub

#End Region

#Region " Mouse Events "

    '------------------------------------------------------------------------------------------------------------
    ' Drag 'n Drop files/folders to list view
    '------------------------------------------------------------------------------------------------------------
    Private Sub ListView1_DragEnter(sender As Object, e As DragEventArgs) Handles ListView1.DragEnter

        ' Only drops that carry file-system paths get the copy cursor; any other data shows the
        ' no-drop cursor.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' A drop either opens an archive or adds files and folders to the open one, depending on the
    ''' first dropped path.
    ''' </summary>
    Private Sub ListView1_DragDrop(sender As Object, e As DragEventArgs) Handles ListView1.DragDrop

        ' Recursive add not supported

        ' Check if archivetool is configured
        If File.Exists(xArchiveToolExePath) Then
            Try
                If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                    ' FileDrop data is an array of paths, one per dropped file or folder.
                    Dim dropdata As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())

                    ' Check if the dropped file is an ARC archive
                    If Path.GetExtension(dropdata(0)).ToLower = ".arc" Then
                        ' Only the first path is examined. When its extension is .arc in any case,
                        ' thanks to ToLower, it becomes the open archive and every other dropped
                        ' path is ignored.
                        xSelectedArchivePath = dropdata(0)
                        InitializeControls(True)

                        ' No ARC archive found, so get the dropped files/folders
                    Else
                        ' Check if a valid archive is selected
                        If File.Exists(xSelectedArchivePath) Then
                            ' Non-archive drops are added only when an archive is already open;
                            ' otherwise the drop does nothing.
                            Dim fileName As String = ""
                            Dim i As Integer = 0

                            ' Compress all the dropped files/folders
                            For index As Integer = 0 To dropdata.Count - 1
                                ' Directories are tested first, so a folder is added as a whole. A
                                ' path that is neither a directory nor a file is skipped by
                                ' Continue For and not counted. For example, dropping
                                ' "C:\Data\a.txt", "C:\Data\Maps" and a vanished path gives two
                                ' Add calls and reports 2.
                                If Directory.Exists(New DirectoryInfo(dropdata(index)).FullName) Then
                                    fileName = New DirectoryInfo(dropdata(index)).FullName
                                ElseIf File.Exists(New FileInfo(dropdata(index)).FullName) Then
                                    fileName = New FileInfo(dropdata(index)).FullName
                                Else
                                    Continue For
                                End If

                                ' Compress, stored under its own name
                                ArchiveTool.Add(xArchiveToolExePath, xSelectedArchivePath, fileName, Path.GetDirectoryName(fileName), "9")

                                i = i + 1
                                ' DoEvents keeps the window responsive between tool runs.
                                Application.DoEvents()
                            Next

                            ' Reinitialize controls
                            InitializeControls(True)
                            MsgBox("Add complete. " & i & " item(s) added.", MsgBoxStyle.Information, "Add")
                        End If
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try
        Else

            ' Advice to go to Settings
            Dim x As MsgBoxResult = MsgBox("ArchiveTool.exe is not configured. Go to Settings now?", _
                                           MsgBoxStyle.YesNo, "Settings")
            If x = MsgBoxResult.Yes Then
                SettingsToolStripMenuItem.PerformClick()
            End If
        End If
    End Sub

    '------------------------------------------------------------------------------------------------------------
    ' Select items (multiselect) and drag them to Explorer window to extract files/folders
    ' Works only if Explorer window uses View > Details
    ' The start menu folder CAN'T be an extract target at all, adapt the code if you want to extract files there
    '------------------------------------------------------------------------------------------------------------
    Private Sub ListView1_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles ListView1.ItemDrag

        ' Recursive extraction not supported

        ' Check if list has selected items
        If ListView1.SelectedItems.Count > 0 Then
            ' Dropping onto the list is turned off while its own drag runs, so releasing over the
            ' list cannot feed archive names back into ListView1_DragDrop.
            ListView1.AllowDrop = False

            Try
                ' Check if mouse button is left or right
                If WindowsAPI.IsKeyPressed(WindowsAPI.VirtualKeyStates.VK_LBUTTON) Then
                    ' The left button is tested first, so with both buttons down the drag counts
                    ' as a left drag.
                    xMouseButtonPressed = MouseButtons.Left
                ElseIf WindowsAPI.IsKeyPressed(WindowsAPI.VirtualKeyStates.VK_RBUTTON) Then
                    xMouseButtonPressed = MouseButtons.Right
                Else
                    xMouseButtonPressed = MouseButtons.None
                End If

                ' Only a drag held with the left or right button starts the timer and DoDragDrop;
                ' with None the handler just restores AllowDrop.
                If xMouseButtonPressed = Windows.Forms.MouseButtons.Left OrElse _
                    xMouseButtonPressed = Windows.Forms.MouseButtons.Right Then

                    ' Start timer: this will track the button state while
                    ' the drop-operation is ongoing
                    DropTimer.Enabled = True

                    ' Fill array with selected files/folders
                    ReDim xFileDropData(ListView1.SelectedItems.Count - 1)
                    ' ReDim above gives one slot per selected entry, e.g. three selected entries
                    ' fill indices 0 to 2. The names are archive entries as listed and serve both
                    ' as drag data and as the list the timer extracts.
                    For index As Integer = 0 To ListView1.SelectedItems.Count - 1
                        xFileDropData(index) = ListView1.SelectedItems(index).Text.Replace("/", "\")
                    Next

                    ' Create the data container...
                    Dim dataObj As New DataObject(DataFormats.FileDrop, xFileDropData)

                    ' ...and fire the DragDrop event
                    ' DoDragDrop blocks further GUI-actions until the
                    ' last button is released or the operation is canceled
                    Me.DoDragDrop(dataObj, DragDropEffects.Copy)
                End If

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            End Try

            ' Dropping onto the list is enabled again once DoDragDrop returns, whether the drag
            ' completed, was cancelled or raised an exception.
            ListView1.AllowDrop = True
        End If

    End Sub

    ''' <summary>
    ''' Because the drop lands in another program's window, the form learns that the drag has ended
    ''' only by polling here. The extraction into the target folder therefore also happens here.
    ''' </summary>
    Private Sub DropTimer_Tick(sender As Object, e As EventArgs) Handles DropTimer.Tick

        Try
            Dim buttonReleased As Boolean = False

            ' Has drop-operation completed? (depends on which mousebutton was
            ' pressed to initiate the operation)
            If xMouseButtonPressed = MouseButtons.Left AndAlso _
                Not WindowsAPI.IsKeyPressed(WindowsAPI.VirtualKeyStates.VK_LBUTTON) Then
                ' The release is judged only for the button that began the drag; releasing the
                ' other button does not count.
                buttonReleased = True

            ElseIf xMouseButtonPressed = MouseButtons.Right AndAlso _
                Not WindowsAPI.IsKeyPressed(WindowsAPI.VirtualKeyStates.VK_RBUTTON) Then
                buttonReleased = True
            End If

            If buttonReleased Then
                ' if the mouse button has been left or right released,
                ' the drag-n-drop operation has completed now

                DropTimer.Enabled = False
                ' The timer is stopped and the button cleared before any extraction, so a slow or
                ' failing extraction is never started a second time by a later tick.
                xMouseButtonPressed = MouseButtons.None

                ' If the mouse is over a control of the form,
                ' the GUI has the focus so don't do anything more (skip)
                Dim ctrl As Control = Me.GetChildAtPoint(Me.PointToClient(Control.MousePosition))
                ' GetChildAtPoint finds a direct child under the cursor. If one is found, the drag
                ' ended over this form and nothing is extracted.
                If ctrl IsNot Nothing AndAlso Me.Controls.Contains(ctrl) Then
                    Return
                End If

                ' If the active window is different than the ListView1.D-N-D
                ' window, lets see if it can be the target file manager
                Dim hwnd As IntPtr = WindowsAPI.GetActiveWindowHandle()
                ' For an IntPtr, Nothing means IntPtr.Zero, so a missing active window is skipped;
                ' ToInt32 > 0 additionally requires a positive handle value.
                If hwnd <> Nothing AndAlso hwnd.ToInt32 > 0 Then

                    ' Get the path from the target explorer window now.
                    Dim explorerDir As String = WindowsAPI.GetExplorerPathFromWindow(hwnd)

                    ' We can only extract onto a disk drive (skip start menu folder)
                    If Directory.Exists(explorerDir) Then
                        ' Same delete-then-extract sequence as the menu commands, but into the
                        ' folder of the window that was active at release.
                        Dim i As Integer = 0

                        ' Extract all the selected items
                        For index As Integer = 0 To xFileDropData.Count - 1
                            ' The names already had "/" replaced in ListView1_ItemDrag, so this
                            ' replacement leaves them unchanged.
                            Dim item As String = xFileDropData(index).Replace("/", "\")

                            ' Delete previous local file if it exists
                            Dim localFile As String = GetPathInsideFolder(explorerDir, item)
                            If localFile IsNot Nothing AndAlso File.Exists(localFile) Then
                                File.Delete(localFile)
                            End If

                            ' Extract file
                            ArchiveTool.Extract(xArchiveToolExePath, xSelectedArchivePath, explorerDir, item)
                            i = i + 1
                            Application.DoEvents()
                        Next
                        MsgBox("Extract complete. " & i & " item(s) extracted.", MsgBoxStyle.Information, "Extract")
                    End If
                End If
            End If

        Catch ex As Exception
            ' By the time an error reaches this point the timer is already stopped, so the failure
            ' is not repeated on the next tick.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the selection label in step with the list. When the list is empty, the label keeps
    ''' whatever InitializeControls set.
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

        ' Check if list has items
        If ListView1.Items.Count > 0 Then

            ' Update selected items count
            If ListView1.SelectedItems.Count > 0 Then
                ' For example, three selected entries show "Selected: 3", with a right border
                ' separating it from the next label.
                ToolStripStatusLabel2.Text = "Selected: " & ListView1.SelectedItems.Count
                ToolStripStatusLabel2.BorderSides = ToolStripStatusLabelBorderSides.Right
            Else
                ' With nothing selected the label is emptied and its border removed, matching its
                ' state after InitializeControls.
                ToolStripStatusLabel2.Text = ""
                ToolStripStatusLabel2.BorderSides = ToolStripStatusLabelBorderSides.None
            End If
        End If
    End Sub

#End Region

#Region " Timers "

    ''' <summary>
    ''' Runs only after a listing has been loaded, since InitializeControls enables TipsTimer only
    ''' on that path.
    ''' </summary>
    Private Sub TipsTimer_Tick(sender As Object, e As EventArgs) Handles TipsTimer.Tick

        ' Show some tips on the status strip
        Dim Tips As String() = New String() {
            "Right-Click list for context menu",
            "Ctrl-Click items to select",
            "Ctrl-N to create a new archive",
            "Ctrl-O to open an archive",
            "Ctrl-S to save as archive",
            "Ctrl-F to find items",
            "Ctrl-A to select all items",
            "Drag'n'Drop archive onto list to open",
            "Drag'n'Drop folders/files onto list to add",
            "Drag'n'Drop items from list to extract",
            "Click Add and select the folder/file to add",
            "Click Replace and select the folder/file to replace",
            "Click Update and select the folder/file to update",
            "Click Extract and select the destination directory"
            }
        ' There are fourteen tips, and the wrap check runs before use. After index 13 is shown the
        ' index becomes 14, so the next tick resets it to 0 and shows the first tip again.
        If xTipsIndex >= Tips.Count Then xTipsIndex = 0
        ToolStripStatusLabel3.Text = Tips(xTipsIndex)
        xTipsIndex = xTipsIndex + 1

    End Sub

#End Region

#Region " Private Functions "

    '------------------------------------------------------------------------------------------------------------
    ' Resolve an archive item below a folder, Nothing if it resolves outside of it
    '------------------------------------------------------------------------------------------------------------
    Private Function GetPathInsideFolder(baseDir As String, item As String) As String
        ' Any exception from GetFullPath, such as a name with invalid characters, is swallowed,
        ' and the item is treated as outside the folder, giving Nothing.
        Try
            ' Trailing separators are trimmed and exactly one is appended, so "C:\Out" and
            ' "C:\Out\" both give "C:\Out\". The separator keeps a sibling such as "C:\Outside"
            ' from passing the prefix test.
            Dim baseFull As String = Path.GetFullPath(baseDir).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) _
                                     & Path.DirectorySeparatorChar
            ' GetFullPath resolves ".." segments, e.g. "C:\Out\" plus "..\x.txt" becomes
            ' "C:\x.txt".
            Dim target As String = Path.GetFullPath(baseFull & item)
            ' The comparison ignores case. "C:\Out\data\a.txt" starts with "C:\Out\" and is
            ' returned, while "C:\x.txt" does not and falls through to Nothing.
            If target.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase) Then
                Return target
            End If
        Catch ex As Exception
        End Try
        ' For Nothing, the callers only skip their delete of an existing local file.
        Return Nothing
    End Function

    '------------------------------------------------------------------------------------------------------------
    ' Initialize controls
    '------------------------------------------------------------------------------------------------------------
    Private Sub InitializeControls(Optional bSetControls As Boolean = False)
        ' A failure anywhere in the reset or listing is reported once, and the controls stay as
        ' far as they got.
        Try

            ' Initialize fields
            xArchiveToolExePath = MiscFunctions.IniRead(System.Windows.Forms.Application.StartupPath & "\" & _
                                                        Path.GetFileNameWithoutExtension(System.Windows.Forms.Application.ExecutablePath) & ".ini", _
                                                        "Settings", "ArchiveToolExePath")

            ' Initialize timers
            DropTimer.Enabled = False
            ' Both timers stop on every call. Only a successful listing below restarts TipsTimer,
            ' and only a new item drag restarts DropTimer.
            TipsTimer.Enabled = False

            ' Initialize fields
            xTipsIndex = 0
            xMouseButtonPressed = Windows.Forms.MouseButtons.None

            ' Initialize form
            Me.Text = "ArchiveToolGUI"

            ' Initialize ListView1
            ListView1.Clear()
            ' ListView.Clear above removes the columns as well as the items, so the header check
            ' further down adds a fresh column on each call.
            ToolStripStatusLabel1.Text = ""
            ToolStripStatusLabel1.BorderSides = ToolStripStatusLabelBorderSides.None
            ToolStripStatusLabel2.Text = ""
            ToolStripStatusLabel2.BorderSides = ToolStripStatusLabelBorderSides.None
            ToolStripStatusLabel3.Text = ""
            ToolStripStatusLabel3.BorderSides = ToolStripStatusLabelBorderSides.None

            ListView1.BorderStyle = Windows.Forms.BorderStyle.None
            ListView1.Dock = Windows.Forms.DockStyle.Fill
            ListView1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular)
            ListView1.FullRowSelect = True
            ListView1.GridLines = True
            ListView1.HeaderStyle = Windows.Forms.ColumnHeaderStyle.Nonclickable
            ListView1.LabelWrap = False
            ' MultiSelect is what the multi-item extract, remove, select-all and drag commands
            ' rely on.
            ListView1.MultiSelect = True
            ListView1.Scrollable = True
            ListView1.ShowGroups = False
            ListView1.ShowItemToolTips = False
            ' Sorting None keeps the tool's listing order, which is how Sort Reset restores that
            ' order by relisting.
            ListView1.Sorting = Windows.Forms.SortOrder.None
            ' Details view is needed for the single column header, which shows the archive name,
            ' to appear.
            ListView1.View = Windows.Forms.View.Details

            ' Add a column header
            If ListView1.Columns.Count <= 0 Then
                Dim clh As New ColumnHeader
                clh.ImageKey = ""
                clh.Name = "ListView1_ColumnHeader1"
                clh.Text = ""
                clh.TextAlign = HorizontalAlignment.Left
                ' The column is 50 pixels narrower than the list's current width, e.g. a 600-pixel
                ' list gives a 550-pixel column.
                clh.Width = ListView1.Width - 50
                ListView1.Columns.AddRange(New ColumnHeader() {clh})
            End If

            ' Check if archivetool is configured
            If bSetControls = True AndAlso File.Exists(xArchiveToolExePath) Then

                ' Get archive listing
                Dim list As String = ArchiveTool.List(xArchiveToolExePath, xSelectedArchivePath)
                ' The raw listing text is turned into entries by StringToList, and each entry
                ' becomes one row in that order. This block runs only when an archive listing was
                ' requested and the tool exists.
                Dim entries As List(Of String) = MiscFunctions.StringToList(list, False)

                ' Set column header text
                ListView1.Columns(0).Text = Path.GetFileName(xSelectedArchivePath)

                'Set list
                For index As Integer = 0 To entries.Count - 1
                    Dim lvi As New ListViewItem
                    ' Item names run from ListView1_ListViewItem1 upward, one per entry.
                    lvi.Name = "ListView1_ListViewItem" & (index + 1)
                    lvi.Text = entries(index)
                    ListView1.Items.Add(lvi)
                Next

                ' Update items count
                ToolStripStatusLabel1.Text = "Count: " & ListView1.Items.Count
                ' The count reflects the rows just added, e.g. 120 entries give "Count: 120", with
                ' a right border before the selection label.
                ToolStripStatusLabel1.BorderSides = ToolStripStatusLabelBorderSides.Right

                ' Start tips timer
                TipsTimer.Enabled = True
            End If
        Catch ex As Exception
            ' The same message box is used for failures in the ini read, the reset and the tool
            ' listing alike.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

#End Region

End Class
