''' <summary>Drop onto the list, and drag out of it onto a folder window (an X window titled with a folder).</summary>
Public Class DragDropTests

    Private Shared Function Drop(hForm As MainForm, hData As DataObject) As DragEventArgs
        Dim hArgs As New DragEventArgs(hData, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
        Invoke(hForm, "ListView1_DragEnter", hForm.ListView1, hArgs)
        If hArgs.Effect <> DragDropEffects.None Then Invoke(hForm, "ListView1_DragDrop", hForm.ListView1, hArgs)
        Return hArgs
    End Function

    <Fact>
    Sub DroppingAnArchiveOpensItAndDroppingFilesAndFoldersAddsThem()
        Dim sArchive As String = ArchiveOf("a.txt")
        MakeFiles("b.txt", "docs/c.txt")
        Using hForm As MainForm = Configured()
            Assert.Equal(DragDropEffects.None, Drop(hForm, New DataObject(DataFormats.Text, sArchive)).Effect)
            Assert.Empty(Items(hForm))
            Assert.Empty(Answering("OK", Sub() Drop(hForm, New DataObject(DataFormats.FileDrop, {sArchive}))))
            Assert.Equal({"a.txt"}, Items(hForm))
            ' Files and folders are added from outside the working directory; a missing one is skipped.
            Dim aDropped As String() = {Path.GetFullPath("b.txt"), Path.GetFullPath("docs"), "/nowhere/x.txt"}
            NewWorkFolder()
            Dim aBoxes As List(Of String) = Answering("OK", Sub() Drop(hForm, New DataObject(DataFormats.FileDrop, aDropped)))
            Assert.Equal({"Add: Add complete. 2 item(s) added."}, aBoxes)
            Assert.Equal({"a.txt", "b.txt", "docs/c.txt"}, Items(hForm))
        End Using
    End Sub

    <Fact>
    Sub DraggingEntriesOutOntoAFolderWindowExtractsThemThere()
        Using hForm As MainForm = OpenArchive(ArchiveOf("a.txt", "docs/b.txt", "c.txt"))
            Dim sTarget As String = Path.GetFullPath("target")
            Directory.CreateDirectory(sTarget)
            ' The window lies clear of the main form, at the screen's top left corner.
            Using hWindow As Process = Process.Start("xmessage", "-geometry +0+0 -title " & sTarget & " folder")
                Try
                    Process.Start("xdotool", "search --sync --name ^" & sTarget & "$ windowfocus --sync mousemove --window %1 5 5").WaitForExit()
                    ' As ItemDrag leaves them when the left button that began the drag is released.
                    SetField(hForm, "xFileDropData", New String() {"a.txt", "docs\b.txt"})
                    SetField(hForm, "xMouseButtonPressed", MouseButtons.Left)
                    hForm.DropTimer.Enabled = True
                    Dim aBoxes As List(Of String) = Answering("OK", Sub() Invoke(hForm, "DropTimer_Tick", Nothing, EventArgs.Empty))
                    Assert.Equal({"Extract: Extract complete. 2 item(s) extracted."}, aBoxes)
                    Assert.False(hForm.DropTimer.Enabled)
                    Assert.Equal("data of a.txt", File.ReadAllText(Path.Combine(sTarget, "a.txt")))
                    Assert.Equal("data of docs/b.txt", File.ReadAllText(Path.Combine(sTarget, "docs", "b.txt")))
                    Assert.Equal(2, Directory.GetFiles(sTarget, "*", SearchOption.AllDirectories).Length)
                Finally
                    hWindow.Kill()
                End Try
            End Using
        End Using
    End Sub

End Class
