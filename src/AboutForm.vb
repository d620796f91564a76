''' <summary>
''' Shows an about dialog: on load it sets the window caption from the product name, builds a
''' complete HTML page in memory and hands it to the embedded WebBrowser for display. The page
''' describes the program, its requirements, usage directions, features and notes. The only other
''' handler closes the dialog when OK is clicked. The form keeps no state of its own, so every load
''' rebuilds the page from scratch.
''' </summary>
Public NotInheritable Class AboutForm

    Private Sub AboutBox1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The caption uses the form's own ProductName property, while the page body reads
        ' My.Application.Info; both come from the assembly's metadata rather than from this code.
        Me.Text = String.Format("About : {0}", Me.ProductName)

        ' Description 
        Dim sb = New System.Text.StringBuilder
        ' Fragments are appended with no separators, so the page is one long line; the order
        ' matters because the tags must nest correctly.
        sb.Append("<!DOCTYPE html>")
        sb.Append("<html>")
        sb.Append("<head>")
        sb.Append("<title>About</title>")
        sb.Append("<style type='text/css'>")
        ' Zeroed padding and margins on headings and lists keep each section packed tightly
        ' between the horizontal rules.
        sb.Append("h4, h5, li {font-family: 'Segoe UI'; font-size: normal;}")
        sb.Append("h4 {padding: 0; margin: 0;}")
        sb.Append("h5 {padding: 0; margin: 0;}")
        sb.Append("ul {padding: 0; margin-top: 0; margin-bottom: 0; list-style-type: disc;}")
        sb.Append("</style>")
        sb.Append("</head>")
        sb.Append("<body>")
        ' These four headings are the only content that is not fixed text; everything after the
        ' first rule is literal.
        sb.Append("<h4>" & My.Application.Info.ProductName & "</h4>")
        sb.Append("<h5>Version: " & My.Application.Info.Version.ToString & "</h5>")
        sb.Append("<h5>" & My.Application.Info.Copyright & "</h5>")
        sb.Append("<h5>" & My.Application.Info.CompanyName & "</h5>")
        sb.Append("<hr />")
        sb.Append("<h5><u>Description:</u></h5>")
        sb.Append("<ul>")
        sb.Append("<li>This program is an interface for Grim Dawn's ArchiveTool.</li>")
        sb.Append("</ul>")
        sb.Append("<hr />")
        sb.Append("<h5><u>Requirements:</u></h5>")
        sb.Append("<ul>")
        sb.Append("<li>Windows x86/x64</li>")
        sb.Append("<li>.NET Framework 4</li>")
        sb.Append("</ul>")
        sb.Append("<hr />")
        sb.Append("<h5><u>Directions:</u></h5>")
        sb.Append("<ul>")
        sb.Append("<li>Go to Tools->Settings and set the filepath to where ArchiveTool.exe is located. The setting will be saved for later use.</li>")
        sb.Append("<li>Click File->New to create a new ARC archive, or File->Open to open an existing ARC archive.</li>")
        sb.Append("<li>Right-Click on the list for archive options including Add, Extract, Remove, Replace, Update, and Compact.</li>")
        sb.Append("</ul>")
        sb.Append("<hr />")
        sb.Append("<h5><u>Features:</u></h5>")
        sb.Append("<ul>")
        sb.Append("<li>DragDrop ARC archive to the list to open the archive.</li>")
        sb.Append("<li>DragDrop folders/files to the list to add to the archive.</li>")
        sb.Append("<li>DragDrop from the list to extract from the archive.</li>")
        sb.Append("<li>The list includes a search for finding items, click Tools->Find or use the hotkey Ctrl-F.</li>")
        sb.Append("<li>To extract database records from ARZ archive, go to Tools->ExtractDatabase and select the destination folder.</li>")
        sb.Append("</ul>")
        sb.Append("<hr />")
        sb.Append("<h5><u>Notes:</u></h5>")
        sb.Append("<ul>")
        sb.Append("<li>This program's settings (the filepath to ArchiveTool.exe, etc) will be saved to 'ArchiveToolGUI.ini'.</li>")
        sb.Append("<li>This program's directory is the root of the archive, so Add/Replace/Update requires all folders/files to be located in this program's directory.</li>")
        sb.Append("<li>Using DragDrop to Extract requires the drop location to be an open Explorer window. Dropping on the Desktop does not work.</li>")
        sb.Append("</ul>")
        sb.Append("<hr />")
        sb.Append("</body>")
        sb.Append("</html>")
        ' Setting DocumentText makes the control load the generated string as a page; loading is
        ' asynchronous, so the text may render just after the form appears.
        Me.WebBrowser1.DocumentText = sb.ToString
    End Sub

    ''' <summary>
    ''' Close ends the dialog; if it was opened with ShowDialog, the caller's call returns at this
    ''' point.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
