''' <summary>Find, Sort, Select All and the status strip, on the listed archive.</summary>
Public Class ListTests

    <Fact>
    Sub FindNextAndFindAllSelectMatchingEntries()
        ' OpenArchive lists an archive of three entries: one name in upper-case letters at the top
        ' level and two lower-case names under docs, so both case and path matter to the searches
        ' below.
        Dim hMain As MainForm = OpenArchive(ArchiveOf("Alpha.txt", "docs/alpha.txt", "docs/beta.txt"), Global.ArchiveToolGUI.My.MyProject.Forms.MainForm)
        Try
            hMain.FindToolStripMenuItem.PerformClick()
            Dim hFind As SearchForm = Global.ArchiveToolGUI.My.MyProject.Forms.SearchForm
            Assert.True(hFind.Visible)
            ' The Find What box offers as many items as the archive has entries, three here.
            Assert.Equal(3, hFind.FindWhatComboBox.Items.Count)
            Dim Selected = Function() hMain.ListView1.SelectedItems.Cast(Of ListViewItem)().Select(Function(x) x.Text).ToArray()
            hFind.FindWhatComboBox.Text = "ALPHA"
            ' Match Case is off, so "ALPHA" finds Alpha.txt first; the handler is called through
            ' Invoke by its name, as every handler in these tests is.
            Invoke(hFind, "FindNextButton_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"Alpha.txt"}, Selected())
            ' Find Next adds the next match to the selection and keeps the earlier ones selected,
            ' so the selection grows.
            Invoke(hFind, "FindNextButton_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"Alpha.txt", "docs/alpha.txt"}, Selected())
            ' Past the last match, Find Next starts again from the top.
            hMain.ListView1.Items(2).Selected = True
            ' With Alpha.txt deselected and the last entry selected, the search starts past index
            ' 2, finds nothing below it, wraps, and can only add Alpha.txt back at index 0.
            hMain.ListView1.Items(0).Selected = False
            Invoke(hFind, "FindNextButton_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"Alpha.txt", "docs/alpha.txt", "docs/beta.txt"}, Selected())

            hMain.ListView1.SelectedItems.Clear()
            hFind.FindWhatComboBox.Text = "alpha"
            hFind.MatchCaseCheckBox.Checked = True
            ' With Match Case on, "alpha" skips Alpha.txt, and Find All selects every remaining
            ' match at once.
            Invoke(hFind, "FindAllButton_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"docs/alpha.txt"}, Selected())

            hMain.ListView1.SelectedItems.Clear()
            hFind.MatchCaseCheckBox.Checked = False
            hFind.MatchWordCheckBox.Checked = True
            ' Match Word selects nothing here even though docs/alpha.txt contains "alpha" between
            ' separators, so a word match needs the whole entry name.
            Invoke(hFind, "FindAllButton_Click", Nothing, EventArgs.Empty)
            Assert.Empty(Selected())
            hFind.FindWhatComboBox.Text = "DOCS/BETA.TXT"
            ' The whole name in upper-case letters still matches, since Match Case was turned off
            ' again.
            Invoke(hFind, "FindAllButton_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"docs/beta.txt"}, Selected())

            hFind.TransparencyTrackBar.Value = 70
            Invoke(hFind, "TrackBar1_Scroll", Nothing, EventArgs.Empty)
            ' A track bar value of 70 becomes an Opacity of 0.7, compared to two decimal places.
            Assert.Equal(0.7, hFind.Opacity, 2)
        Finally
            ' Closing in Finally runs even when an assertion above fails.
            hMain.Close()
        End Try
    End Sub

    <Fact>
    Sub SortOrdersTheListAndResetRestoresTheToolsOrder()
        Using hForm As MainForm = OpenArchive(ArchiveOf("b.txt", "c.txt", "a.txt"))
            hForm.SortAscendingToolStripMenuItem.PerformClick()
            ' Sort Ascending and Sort Descending reorder the entries by name.
            Assert.Equal({"a.txt", "b.txt", "c.txt"}, Items(hForm))
            hForm.SortDescendingToolStripMenuItem.PerformClick()
            Assert.Equal({"c.txt", "b.txt", "a.txt"}, Items(hForm))
            hForm.SortResetToolStripMenuItem.PerformClick()
            ' Reset brings back b, c, a, the order in which the entries were added.
            Assert.Equal({"b.txt", "c.txt", "a.txt"}, Items(hForm))
        End Using
    End Sub

    <Fact>
    Sub SelectAllSelectsEveryEntryAndCountsThem()
        Using hForm As MainForm = OpenArchive(ArchiveOf("a.txt", "docs/b.txt"))
            hForm.SelectAllToolStripMenuItem.PerformClick()
            Assert.Equal(2, hForm.ListView1.SelectedItems.Count)
            ' The second status label counts the selected entries after Select All.
            Assert.Equal("Selected: 2", hForm.ToolStripStatusLabel2.Text)
        End Using
    End Sub

    <Fact>
    Sub StatusShowsTheCountAndATipThatChangesEachTick()
        Using hForm As MainForm = OpenArchive(ArchiveOf("a.txt", "docs/b.txt"))
            Assert.Equal("Count: 2", hForm.ToolStripStatusLabel1.Text)
            ' TipsTimer is already running once an archive is listed, with a 3000 ms interval.
            Assert.True(hForm.TipsTimer.Enabled)
            Assert.Equal(3000, hForm.TipsTimer.Interval)
            Dim aTips As New List(Of String)
            ' Fifteen ticks are one more than the number of tips, so the wrap to the first tip
            ' shows up in the list.
            For I As Integer = 1 To 15
                ' The tick handler is called directly, so the test doesn't wait for the timer.
                Invoke(hForm, "TipsTimer_Tick", Nothing, EventArgs.Empty)
                aTips.Add(hForm.ToolStripStatusLabel3.Text)
            Next
            Assert.Equal(14, aTips.Distinct().Count())
            ' After the last of the 14 tips the first comes again.
            Assert.Equal(aTips(0), aTips(14))
        End Using
    End Sub

End Class
