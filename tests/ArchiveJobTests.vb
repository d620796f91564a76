''' <summary>Each archive job, from the main form's menus or through the ArchiveTool wrappers.</summary>
Public Class ArchiveJobTests

    ''' <summary>
    ''' Runs the tool's -stats switch and turns its output into a list of lines, so a test can check
    ''' for one whole line such as "Unused bytes: 0".
    ''' </summary>
    Private Shared Function Stats(sArchive As String) As List(Of String)
        Return MiscFunctions.StringToList(ArchiveTool.Stats(ToolPath, sArchive))
    End Function

    <Fact>
    Sub NewCreatesAnEmptyArchiveAndListsIt()
        Dim sFolder As String = NewWorkFolder()
        Using hForm As MainForm = Configured()
            ' "Yes" answers the confirmation, and the save dialog that follows gets the full path
            ' in the new working folder; the three captions must appear in exactly this order.
            Dim aBoxes As List(Of String) = Answering("Yes", Sub() hForm.NewToolStripMenuItem.PerformClick(), Path.Combine(sFolder, "new.arc"))
            Assert.Equal({"New: Create new archive?", "New ARC archive...: ", "New: New archive created."}, aBoxes)
            ' 2048 bytes is the header block alone, since an empty archive has no entry data and
            ' an empty table. The relative name resolves because NewWorkFolder made sFolder the
            ' working directory.
            Assert.Equal(2048, New FileInfo("new.arc").Length)
            Assert.Empty(Items(hForm))
            ' The column header shows only the archive's file name, not its folder.
            Assert.Equal("new.arc", hForm.ListView1.Columns(0).Text)
            Assert.Equal("Count: 0", hForm.ToolStripStatusLabel1.Text)
        End Using
    End Sub

    <Fact>
    Sub OpenListsEveryEntry()
        Dim sArchive As String = ArchiveOf("a.txt", "docs/b.txt", "docs/sub/c.txt")
        Using hForm As MainForm = Configured()
            ' Open shows a single dialog and no completion box, and the entries are listed in the
            ' order ArchiveOf added them.
            Assert.Equal({"Open ARC archive...: "}, Answering("OK", Sub() hForm.OpenToolStripMenuItem.PerformClick(), sArchive))
            Assert.Equal({"a.txt", "docs/b.txt", "docs/sub/c.txt"}, Items(hForm))
            Assert.Equal("test.arc", hForm.ListView1.Columns(0).Text)
            Assert.Equal("Count: 3", hForm.ToolStripStatusLabel1.Text)
        End Using
    End Sub

    <Fact>
    Sub SaveAsCopiesTheArchiveAndListsTheCopy()
        Using hForm As MainForm = OpenArchive(ArchiveOf("a.txt", "docs/b.txt"))
            Dim sCopy As String = Path.GetFullPath("copy.arc")
            Assert.Equal({"Save ARC archive...: ", "Save: Save complete."}, Answering("OK", Sub() hForm.SaveToolStripMenuItem.PerformClick(), sCopy))
            ' The copy must match the original byte for byte, and the header then names the copy,
            ' so the form goes on working with it.
            Assert.Equal(File.ReadAllBytes("test.arc"), File.ReadAllBytes(sCopy))
            Assert.Equal("copy.arc", hForm.ListView1.Columns(0).Text)
            Assert.Equal({"a.txt", "docs/b.txt"}, Items(hForm))
        End Using
    End Sub

    <Fact>
    Sub AddStoresAFileOrAFolderUnderItsOwnName()
        Using hForm As MainForm = OpenArchive(ArchiveOf())
            MakeFiles("a.txt", "docs/b.txt", "docs/sub/c.txt")
            Dim sFile As String = Path.GetFullPath("a.txt")
            Dim sDocs As String = Path.GetFullPath("docs")
            ' Both lie outside the working directory.
            NewWorkFolder()
            Dim aBoxes As List(Of String) = Answering("OK", Sub() hForm.AddFileToolStripMenuItem.PerformClick(), sFile)
            Assert.Equal({"Select file to add...: ", "Add: Add complete."}, aBoxes)
            Assert.Equal({"a.txt"}, Items(hForm))
            aBoxes = Answering("OK", Sub() hForm.AddFolderToolStripMenuItem.PerformClick(), sDocs)
            Assert.Equal({"Browse For Folder: ", "Add: Add complete."}, aBoxes)
            Assert.Equal({"a.txt", "docs/b.txt", "docs/sub/c.txt"}, Items(hForm))
        End Using
    End Sub

    <Fact>
    Sub ExtractWritesEntriesUnderTheFolderKeepingSubfolders()
        Dim sArchive As String = ArchiveOf("a.txt", "docs/b.txt", "docs/sub/c.txt")
        ' The menus pass entry names with '\' for '/'.
        ArchiveTool.Extract(ToolPath, sArchive, "one", "docs\sub\c.txt")
        ' Only one file comes out, so the name written with backslashes picks exactly the entry
        ' docs/sub/c.txt; with no name, as below, all three entries are written.
        Assert.Equal({Path.Combine("one", "docs", "sub", "c.txt")}, Directory.GetFiles("one", "*", SearchOption.AllDirectories))
        Assert.Equal("data of docs/sub/c.txt", File.ReadAllText("one/docs/sub/c.txt"))
        ArchiveTool.Extract(ToolPath, sArchive, "all")
        Assert.Equal(3, Directory.GetFiles("all", "*", SearchOption.AllDirectories).Length)
        Assert.Equal("data of docs/b.txt", File.ReadAllText("all/docs/b.txt"))
    End Sub

    <Fact>
    Sub RemoveDropsTheSelectedEntriesAndCompacts()
        Using hForm As MainForm = OpenArchive(ArchiveOf("a.txt", "docs/b.txt", "docs/sub/c.txt"))
            Dim nBefore As Long = New FileInfo("test.arc").Length
            ' Items 0 and 2 are a.txt and docs/sub/c.txt, so only docs/b.txt should be left.
            hForm.ListView1.Items(0).Selected = True
            hForm.ListView1.Items(2).Selected = True
            Dim aBoxes As List(Of String) = Answering("Yes", Sub() hForm.RemoveSelectedToolStripMenuItem.PerformClick())
            Assert.Equal({"Remove: Remove selected from archive?", "Remove: Remove complete. 2 item(s) removed."}, aBoxes)
            Assert.Equal({"docs/b.txt"}, Items(hForm))
            Assert.True(New FileInfo("test.arc").Length < nBefore)
            ' Unused bytes is the table offset minus 2048 minus the stored sizes, so 0 here shows
            ' that the removal also compacted the archive and did not only rewrite the table.
            Assert.Contains("Unused bytes: 0", Stats("test.arc"))
            hForm.ListView1.Items(0).Selected = True
            ' When one item is removed through this menu, the completion box carries no count.
            Assert.Equal({"Remove: Remove from archive?", "Remove: Remove complete."}, Answering("Yes", Sub() hForm.RemoveFileToolStripMenuItem.PerformClick()))
            Assert.Empty(Items(hForm))
        End Using
    End Sub

    <Fact>
    Sub ReplaceStoresTheLocalFileAgain()
        Dim sArchive As String = ArchiveOf("a.txt", "docs/b.txt")
        Using hForm As MainForm = OpenArchive(sArchive)
            File.WriteAllText("a.txt", "new data")
            hForm.ListView1.Items(0).Selected = True
            Dim aBoxes As List(Of String) = Answering("OK", Sub() hForm.ReplaceFileToolStripMenuItem.PerformClick(), Path.GetFullPath("a.txt"))
            Assert.Equal({"Select file to replace...: ", "Replace: Replace complete."}, aBoxes)
            ' The replaced entry moves to the end of the list because it is taken out of the table
            ' and added again after the others.
            Assert.Equal({"docs/b.txt", "a.txt"}, Items(hForm))
            ' The relative name works here because the working directory is still the archive's
            ' folder until NewWorkFolder below; for that reason the later extraction uses the full
            ' path sArchive.
            ArchiveTool.Extract(ToolPath, "test.arc", "out", "a.txt")
            Assert.Equal("new data", File.ReadAllText("out/a.txt"))
            ' A folder that lies outside the working directory.
            File.WriteAllText("docs/b.txt", "new b")
            Dim sDocs As String = Path.GetFullPath("docs")
            NewWorkFolder()
            ' Item 0 is now docs/b.txt, after the reorder above.
            hForm.ListView1.Items(0).Selected = True
            aBoxes = Answering("OK", Sub() hForm.ReplaceFolderToolStripMenuItem.PerformClick(), sDocs)
            Assert.Equal({"Browse For Folder: ", "Replace: Replace complete."}, aBoxes)
            ArchiveTool.Extract(ToolPath, sArchive, "out", "docs/b.txt")
            Assert.Equal("new b", File.ReadAllText("out/docs/b.txt"))
        End Using
    End Sub

    <Fact>
    Sub UpdateStoresOnlyNewerFiles()
        Dim sArchive As String = ArchiveOf("docs/b.txt", "docs/sub/c.txt")
        File.WriteAllText("docs/b.txt", "newer")
        ' Setting the time one minute ahead makes b.txt newer than the time stored for it, so
        ' -update stores it again; c.txt, set a day back, is older and is skipped, which the
        ' extraction below shows by its original text.
        File.SetLastWriteTimeUtc("docs/b.txt", DateTime.UtcNow.AddMinutes(1))
        File.WriteAllText("docs/sub/c.txt", "older")
        File.SetLastWriteTimeUtc("docs/sub/c.txt", DateTime.UtcNow.AddDays(-1))
        Dim sDocs As String = Path.GetFullPath("docs")
        ' The folder lies outside the working directory.
        NewWorkFolder()
        Using hForm As MainForm = OpenArchive(sArchive)
            hForm.ListView1.Items(0).Selected = True
            Dim aBoxes As List(Of String) = Answering("OK", Sub() hForm.UpdateFolderToolStripMenuItem.PerformClick(), sDocs)
            Assert.Equal({"Browse For Folder: ", "Update: Update complete."}, aBoxes)
        End Using
        ' The form is already disposed here, and "out" lies in the working folder made before the
        ' form was opened.
        ArchiveTool.Extract(ToolPath, sArchive, "out")
        Assert.Equal("newer", File.ReadAllText("out/docs/b.txt"))
        Assert.Equal("data of docs/sub/c.txt", File.ReadAllText("out/docs/sub/c.txt"))
    End Sub

    <Fact>
    Sub CompactDropsUnusedSpace()
        Using hForm As MainForm = OpenArchive(ArchiveOf("a.txt", "docs/b.txt"))
            ' -remove only rewrites the table, so the stored bytes of a.txt stay behind as a gap
            ' and Unused bytes is no longer 0.
            ArchiveTool.Remove(ToolPath, "test.arc", "a.txt")
            Dim nBefore As Long = New FileInfo("test.arc").Length
            Assert.DoesNotContain("Unused bytes: 0", Stats("test.arc"))
            ' Compact moves the remaining data down to offset 2048 and writes the table after it,
            ' so the file shrinks and Unused bytes returns to 0.
            Assert.Equal({"Compact: Compact complete."}, Answering("OK", Sub() hForm.CompactToolStripMenuItem.PerformClick()))
            Assert.True(New FileInfo("test.arc").Length < nBefore)
            Assert.Contains("Unused bytes: 0", Stats("test.arc"))
            Assert.Equal({"docs/b.txt"}, Items(hForm))
        End Using
    End Sub

    <Fact>
    Sub StatisticsShowsTheToolsFigures()
        Using hForm As MainForm = OpenArchive(ArchiveOf("a.txt", "docs/b.txt"))
            Dim aBoxes As List(Of String) = Answering("OK", Sub() hForm.StatisticsToolStripMenuItem.PerformClick())
            ' The box's message is the tool's -stats output unchanged.
            Assert.Equal({"Statistics: " & ArchiveTool.Stats(ToolPath, "test.arc")}, aBoxes)
            ' Carriage returns are removed so the check holds whether the output's lines end in CR
            ' LF or in LF.
            Assert.StartsWith("Statistics: Entries: 2" & vbLf, aBoxes(0).Replace(vbCr, ""))
        End Using
    End Sub

    <Fact>
    Sub ExtractDatabaseWritesItsRecords()
        ArchiveOf("records/a.dbr", "records/b.dbr")
        ' The same archive is given a database name; -database extracts its entries as -extract
        ' does.
        File.Move("test.arc", "database.arz")
        ArchiveTool.Database(ToolPath, "database.arz", "all")
        Assert.Equal("data of records/b.dbr", File.ReadAllText("all/records/b.dbr"))
        ' As with Extract, a backslash in the record name picks the single matching entry.
        ArchiveTool.Database(ToolPath, "database.arz", "one", "records\a.dbr")
        Assert.Equal({Path.Combine("one", "records", "a.dbr")}, Directory.GetFiles("one", "*", SearchOption.AllDirectories))
    End Sub

    <Fact>
    Sub HelpAndRemoveMissingRunTheTool()
        Dim aHelp As List(Of String) = MiscFunctions.StringToList(ArchiveTool.Help(ToolPath))
        For Each sSwitch As String In {"-add", "-replace", "-update", "-remove", "-extract", "-database", "-removeMissing", "-compact", "-list", "-stats", "-help"}
            ' A switch must be followed by a space or end the line, so -remove is not counted as
            ' found inside -removeMissing.
            Assert.Contains(aHelp, Function(x) x.Contains(sSwitch & " ") OrElse x.EndsWith(sSwitch))
        Next
        Dim sArchive As String = ArchiveOf("a.txt", "docs/b.txt", "docs/sub/c.txt")
        File.Delete("docs/b.txt")
        File.Delete("a.txt")
        ' Only entries named docs or lying under docs/ whose file is gone are removed, and base ""
        ' means the working folder. So docs/b.txt goes, docs/sub/c.txt stays because its file
        ' exists, and a.txt stays although it was deleted, because it lies outside the prefix.
        ArchiveTool.RemoveMissing(ToolPath, sArchive, "docs", "")
        Assert.Equal({"a.txt", "docs/sub/c.txt"}, MiscFunctions.StringToList(ArchiveTool.List(ToolPath, sArchive)).ToArray())
    End Sub

End Class
