''' <summary>The rules that the jobs rest on: settings file, quoting, listing, the new archive.</summary>
Public Class MiscFunctionsTests

    <Fact>
    Sub IniKeepsEachKeyOnceUnderItsSection()
        Dim sIni As String = NewWorkFolder() & "\settings.ini"
        ' Reading from a settings file that doesn't exist yet returns an empty string.
        Assert.Equal("", MiscFunctions.IniRead(sIni, "Settings", "ArchiveToolExePath"))
        MiscFunctions.IniWrite(sIni, "Settings", "ArchiveToolExePath", "first")
        ' The same key under a second section is a separate value.
        MiscFunctions.IniWrite(sIni, "Other", "ArchiveToolExePath", "other")
        ' Writing the key again under Settings replaces its value; it doesn't add a second line.
        MiscFunctions.IniWrite(sIni, "Settings", "ArchiveToolExePath", "C:\Tools\ArchiveTool.exe")
        Assert.Equal("C:\Tools\ArchiveTool.exe", MiscFunctions.IniRead(sIni, "Settings", "ArchiveToolExePath"))
        Assert.Equal("other", MiscFunctions.IniRead(sIni, "Other", "ArchiveToolExePath"))
        Assert.Equal("", MiscFunctions.IniRead(sIni, "Settings", "Missing"))
        ' Only two ArchiveToolExePath lines exist, one for each section.
        Assert.Equal(2, File.ReadAllLines("settings.ini").Count(Function(x) x.StartsWith("ArchiveToolExePath=")))
        ' The read buffer holds 255 characters with the terminating null.
        MiscFunctions.IniWrite(sIni, "Settings", "Long", New String("x"c, 300))
        Assert.Equal(254, MiscFunctions.IniRead(sIni, "Settings", "Long").Length)
    End Sub

    <Fact>
    Sub QuoteStringDropsQuotesAndQuotesOnlyForSpaces()
        ' The embedded quote is dropped, giving ab c, and the space makes the result quoted.
        Assert.Equal("""ab c""", MiscFunctions.QuoteString("a""b c"))
        ' A tab is not a space, so this value stays unquoted; an empty value also stays empty.
        Assert.Equal("a" & vbTab & "b", MiscFunctions.QuoteString("a" & vbTab & "b"))
        Assert.Equal("", MiscFunctions.QuoteString(""))
    End Sub

    <Fact>
    Sub StringToListDropsBlankLinesAndSortsOnRequest()
        ' The text mixes CRLF and bare LF breaks, includes an empty line, and ends with a null
        ' character and a final break.
        Dim sText As String = "b/2.txt" & vbCrLf & vbCrLf & "a/1.txt" & vbLf & "é" & vbNullChar & vbCrLf
        ' Blank lines and the trailing null are dropped, and the entries keep their input order.
        Assert.Equal({"b/2.txt", "a/1.txt", "é"}, MiscFunctions.StringToList(sText).ToArray())
        Assert.Equal({"a/1.txt", "b/2.txt", "é"}, MiscFunctions.StringToList(sText, True).ToArray())
    End Sub

    <Fact>
    Sub RunProcessReturnsAllOutputPastBlankLinesAndAFullErrorPipe()
        ' The shell writes 200000 bytes to standard error before any output, more than a pipe
        ' buffer usually holds, so RunProcess has to drain the error stream while it reads
        ' standard output.
        Dim hRun As Task(Of String) = Task.Run(Function() MiscFunctions.RunProcess("sh", "-c ""head -c 200000 /dev/zero >&2; echo a; echo; echo b""", ""))
        ' The 20-second wait makes a stalled process fail the test instead of hanging it.
        Assert.True(hRun.Wait(20000))
        ' The empty line between a and b is kept, and every output line ends with
        ' Environment.NewLine.
        Assert.Equal("a" & Environment.NewLine & Environment.NewLine & "b" & Environment.NewLine, hRun.Result)
    End Sub

    <Fact>
    Sub RunProcessQuotesOperandsWithSpacesAndDropsEmptyOnes()
        NewWorkFolder()
        MakeFiles("my file.txt")
        MiscFunctions.CreateNewArchive("test.arc")
        ' The file operand contains quotes and a space, and one operand is empty.
        Dim aArguments As String() = {"test.arc", "-add", "my ""file"".txt", "", "9"}
        MiscFunctions.RunProcess(ToolPath, aArguments, "")
        ' The caller's array is left unchanged; quoting works on the command line built from it.
        Assert.Equal("my ""file"".txt", aArguments(2))
        ' The archive holds exactly "my file.txt", so the quotes were dropped and the empty
        ' operand added nothing.
        Assert.Equal({"my file.txt"}, MiscFunctions.StringToList(ArchiveTool.List(ToolPath, "test.arc")).ToArray())
    End Sub

    <Fact>
    Sub CreateNewArchiveWritesTheEmptyArchiveHeader()
        NewWorkFolder()
        ' The old 5000-byte content must not survive creating the archive.
        File.WriteAllText("new.arc", New String("x"c, 5000))
        MiscFunctions.CreateNewArchive("new.arc")
        Dim aBytes As Byte() = File.ReadAllBytes("new.arc")
        ' The new archive is exactly 2048 bytes, whatever the file held before.
        Assert.Equal(2048, aBytes.Length)
        ' Bytes 0 to 7 are fixed, bytes 8 to 23 are zero, the UInt32 at offset 24 equals the file
        ' length 2048, and the rest is zero.
        Assert.Equal(New Byte() {65, 82, 67, 0, 3, 0, 0, 0}, aBytes.Take(8).ToArray())
        Assert.All(aBytes.Skip(8).Take(16), Sub(x) Assert.Equal(0, x))
        Assert.Equal(2048UI, BitConverter.ToUInt32(aBytes, 24))
        Assert.All(aBytes.Skip(28), Sub(x) Assert.Equal(0, x))
    End Sub

    <Fact>
    Sub GetEnumObjectMapsNamesAndValuesBothWays()
        ' With True, a value maps to its member name; with False, a name maps to its value.
        Assert.Equal("Level9", MiscFunctions.GetEnumObject(GetType(ArchiveTool.CompressionLevel), 9, True))
        Assert.Equal(ArchiveTool.CompressionLevel.Level3, MiscFunctions.GetEnumObject(GetType(ArchiveTool.CompressionLevel), "Level3", False))
        ' A value with no member, and a name with the wrong letter case, both give Nothing.
        Assert.Null(MiscFunctions.GetEnumObject(GetType(ArchiveTool.CompressionLevel), 10, True))
        Assert.Null(MiscFunctions.GetEnumObject(GetType(ArchiveTool.CompressionLevel), "level3", False))
    End Sub

    <Fact>
    Sub GetPathInsideFolderRefusesANameThatLeavesTheFolder()
        Dim sFolder As String = NewWorkFolder()
        Using hForm As New MainForm()
            ' A trailing slash on the folder is accepted, and the entry's forward slashes become a
            ' combined path.
            Assert.Equal(Path.Combine(sFolder, "docs", "a.txt"), Invoke(hForm, "GetPathInsideFolder", sFolder & "/", "docs/a.txt"))
            Assert.Null(Invoke(hForm, "GetPathInsideFolder", sFolder, "../a.txt"))
            ' A sibling folder whose name starts with the work folder's name is refused too, so
            ' the check goes beyond a plain prefix of the folder path.
            Assert.Null(Invoke(hForm, "GetPathInsideFolder", sFolder, "../" & Path.GetFileName(sFolder) & "2/a.txt"))
        End Using
    End Sub

End Class
