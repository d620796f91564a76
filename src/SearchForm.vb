''' <summary>
''' Searches the item text of MainForm's ListView1 and selects the matches, either one at a time or
''' all at once, and lets the user fade this form's opacity. On load it copies every list item's
''' text into the search box's drop-down and resets the options. The form keeps no copy of the list
''' and reads MainForm.ListView1 directly on each search. Both find handlers use the same matching
''' rule: they optionally lowercase both sides, then test for whole-text equality or substring
''' containment.
''' </summary>
Public NotInheritable Class SearchForm
    Private Sub SearchForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The form closes itself when the main window is hidden or minimized, but
        ' InitializeControls below still runs within this same Load call.
        If MainForm.Visible = False OrElse MainForm.WindowState = FormWindowState.Minimized Then
            Me.Close()
        End If

        InitializeControls()
    End Sub

    Private Sub FindNextButton_Click(sender As Object, e As EventArgs) Handles FindNextButton.Click
        ' An empty query does nothing, so no search runs until text is typed or picked.
        If FindWhatComboBox.Text <> "" Then
            Dim matchFound As Boolean
            Dim searchQuery As String
            Dim matchCase As Boolean
            Dim matchWord As Boolean
            Dim startIndex As Integer
            Dim i As Integer

            searchQuery = FindWhatComboBox.Text
            startIndex = 0

            ' Searching resumes after the last selected item. With 5 items and index 2 selected it
            ' starts at 3; with index 4 selected the start would be 5, which exceeds 4, so it
            ' wraps to 0. Items before the start index are not checked in this pass.
            If MainForm.ListView1.SelectedItems.Count > 0 Then
                Dim selectedCount As Integer = MainForm.ListView1.SelectedItems.Count
                startIndex = MainForm.ListView1.Items.IndexOf(MainForm.ListView1.SelectedItems(selectedCount - 1)) + 1
                If startIndex > MainForm.ListView1.Items.Count - 1 Then
                    startIndex = 0
                End If
            End If

            matchCase = MatchCaseCheckBox.Checked
            matchWord = MatchWordCheckBox.Checked
            matchFound = False

            For i = startIndex To MainForm.ListView1.Items.Count - 1
                matchFound = False
                Dim itemText As String = MainForm.ListView1.Items(i).Text

                ' Case-insensitive matching lowercases both the item text and the query.
                If matchCase = False Then
                    itemText = itemText.ToLower
                    searchQuery = searchQuery.ToLower
                End If

                ' Match whole word compares the entire item text for equality instead of looking
                ' for a word inside it; otherwise any substring counts.
                If matchWord Then
                    If itemText.Equals(searchQuery) Then matchFound = True
                Else
                    If itemText.Contains(searchQuery) Then matchFound = True
                End If

                ' Only the first match from the start index is selected and scrolled into view,
                ' and earlier selections are not cleared here.
                If matchFound Then
                    MainForm.ListView1.Items(i).Selected = True
                    MainForm.ListView1.EnsureVisible(i)
                    MainForm.Focus()
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub FindAllButton_Click(sender As Object, e As EventArgs) Handles FindAllButton.Click
        If FindWhatComboBox.Text <> "" Then
            Dim searchQuery As String
            Dim matchCase As Boolean
            Dim matchWord As Boolean
            Dim matchFound As Boolean
            Dim i As Integer

            searchQuery = FindWhatComboBox.Text
            matchCase = MatchCaseCheckBox.Checked
            matchWord = MatchWordCheckBox.Checked
            matchFound = False

            ' Every item is checked from index 0. Each match is added to the selection and
            ' scrolled into view, so the list ends scrolled to the last match.
            For i = 0 To MainForm.ListView1.Items.Count - 1
                matchFound = False
                Dim itemText As String = MainForm.ListView1.Items(i).Text

                If matchCase = False Then
                    itemText = itemText.ToLower
                    searchQuery = searchQuery.ToLower
                End If

                If matchWord Then
                    If itemText.Equals(searchQuery) Then matchFound = True
                Else
                    If itemText.Contains(searchQuery) Then matchFound = True
                End If

                If matchFound Then
                    MainForm.ListView1.Items(i).Selected = True
                    MainForm.ListView1.EnsureVisible(i)
                    MainForm.Focus()
                End If
            Next
        End If
    End Sub

    Private Sub TrackBar1_Scroll(sender As Object, e As EventArgs) Handles TransparencyTrackBar.Scroll
        Me.AllowTransparency = True
        ' The bar runs from 50 to 100, so opacity ranges from 0.5 to 1.0; a value of 75 gives
        ' 0.75. The / operator yields a Double, so the fraction is not truncated.
        Me.Opacity = TransparencyTrackBar.Value / 100
        Me.Refresh()
    End Sub

    Private Sub InitializeControls()
        ' Fills the drop-down with each list item's text so an existing entry can be picked;
        ' duplicate item texts produce duplicate entries.
        For i = 0 To MainForm.ListView1.Items.Count - 1
            Dim currentItem As ListViewItem = MainForm.ListView1.Items(i)
            FindWhatComboBox.Items.Add(currentItem.Text)
        Next
        FindWhatComboBox.Text = ""
        MatchCaseCheckBox.Checked = False
        MatchWordCheckBox.Checked = False
        ' A minimum of 50 keeps the form at least half opaque.
        TransparencyTrackBar.Maximum = 100
        TransparencyTrackBar.Minimum = 50
        TransparencyTrackBar.TickFrequency = 10
        TransparencyTrackBar.Value = 100
    End Sub
End Class
