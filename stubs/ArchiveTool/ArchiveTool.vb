' Stand-in for ArchiveTool.exe, the outside archive command-line tool that ArchiveToolGUI runs once
' per action. Written from ArchiveToolGUI's callers: "<archive> <switch> operands...", or "-help".
' Archive file: the 2048-byte block that MiscFunctions.CreateNewArchive writes ("ARC" & NUL,
' UInt32 3, the entry count at offset 8, zeros, and at offset 24 where the entry table starts),
' entry data from offset 2048 on, then the entry table. Level 0 stores; 1 to 9 deflate.
Imports System.IO
Imports System.IO.Compression

Module Program

    Const DataStart As Integer = 2048

    Class Entry
        Public Name As String
        Public Offset As Long
        Public StoredSize As Long
        Public Size As Long
        Public ModifiedUtc As Long
        Public Level As Byte
    End Class

    Private sArchivePath As String
    Private aEntries As New List(Of Entry)
    Private nTableOffset As Long

    Function Main(aArgs As String()) As Integer
        Try
            If aArgs.Length = 1 AndAlso aArgs(0) = "-help" Then
                ShowHelp()
                Return 0
            End If
            If aArgs.Length < 2 Then
                ShowHelp()
                Return 1
            End If
            sArchivePath = aArgs(0)
            Dim aOperands As String() = aArgs.Skip(2).ToArray()
            ReadArchive()
            Select Case aArgs(1)
                Case "-add", "-replace", "-update"
                    Store(aArgs(1), aOperands)
                Case "-remove"
                    Dim hEntry As Entry = FindEntry(aOperands(0))
                    If hEntry Is Nothing Then Throw New ArgumentException("No entry " & aOperands(0) & ".")
                    aEntries.Remove(hEntry)
                    WriteTable()
                    Console.WriteLine("Removed " & hEntry.Name)
                Case "-extract", "-database"
                    Extract(aOperands(0), If(aOperands.Length > 1, aOperands(1), Nothing))
                Case "-removeMissing"
                    Dim sPrefix As String = EntryName(aOperands(0))
                    Dim sBase As String = If(aOperands.Length > 1, aOperands(1), "")
                    For Each hEntry As Entry In aEntries.ToArray()
                        If (hEntry.Name = sPrefix OrElse hEntry.Name.StartsWith(sPrefix & "/")) AndAlso
                            Not File.Exists(Path.Combine(sBase, hEntry.Name)) Then
                            aEntries.Remove(hEntry)
                            Console.WriteLine("Removed " & hEntry.Name)
                        End If
                    Next
                    WriteTable()
                Case "-compact"
                    Compact()
                Case "-list"
                    For Each hEntry As Entry In aEntries
                        Console.WriteLine(hEntry.Name)
                    Next
                Case "-stats"
                    Dim nStored As Long = aEntries.Sum(Function(x) x.StoredSize)
                    Console.WriteLine("Entries: " & aEntries.Count)
                    Console.WriteLine("Stored bytes: " & nStored)
                    Console.WriteLine("Original bytes: " & aEntries.Sum(Function(x) x.Size))
                    Console.WriteLine("Unused bytes: " & (nTableOffset - DataStart - nStored))
                Case Else
                    Throw New ArgumentException("Unknown switch " & aArgs(1) & ".")
            End Select
            Return 0
        Catch ex As Exception
            Console.WriteLine("Error: " & ex.Message)
            Return 2
        End Try
    End Function

    Sub ShowHelp()
        Console.WriteLine("ArchiveTool <archive> -add <path> [<base>] [<level 0-9>]")
        Console.WriteLine("ArchiveTool <archive> -replace <path> [<base>] [<level 0-9>]")
        Console.WriteLine("ArchiveTool <archive> -update <path> [<base>] [<level 0-9>]")
        Console.WriteLine("ArchiveTool <archive> -remove <name>")
        Console.WriteLine("ArchiveTool <archive> -extract <folder> [<name>]")
        Console.WriteLine("ArchiveTool <database> -database <folder> [<record>]")
        Console.WriteLine("ArchiveTool <archive> -removeMissing <path> <base>")
        Console.WriteLine("ArchiveTool <archive> -compact")
        Console.WriteLine("ArchiveTool <archive> -list")
        Console.WriteLine("ArchiveTool <archive> -stats")
        Console.WriteLine("ArchiveTool -help")
    End Sub

    Function EntryName(sPath As String) As String
        Return sPath.Replace("\", "/")
    End Function

    Function FindEntry(sName As String) As Entry
        Return aEntries.Find(Function(x) x.Name = EntryName(sName))
    End Function

    Sub ReadArchive()
        Using hStream As New FileStream(sArchivePath, FileMode.Open, FileAccess.Read), hReader As New BinaryReader(hStream)
            If hStream.Length < DataStart OrElse New String(hReader.ReadChars(4)) <> "ARC" & ChrW(0) Then
                Throw New InvalidDataException(sArchivePath & " is not an archive.")
            End If
            hStream.Position = 8
            Dim nCount As UInteger = hReader.ReadUInt32()
            hStream.Position = 24
            nTableOffset = hReader.ReadUInt32()
            hStream.Position = nTableOffset
            For I As Integer = 1 To CInt(nCount)
                aEntries.Add(New Entry With {.Name = hReader.ReadString(), .Offset = hReader.ReadInt64(),
                    .StoredSize = hReader.ReadInt64(), .Size = hReader.ReadInt64(),
                    .ModifiedUtc = hReader.ReadInt64(), .Level = hReader.ReadByte()})
            Next
        End Using
    End Sub

    ' Writes the table at nTableOffset, the count and the table offset into the header, and drops
    ' whatever followed the table.
    Sub WriteTable(Optional hStream As FileStream = Nothing)
        Dim hFile As FileStream = If(hStream, New FileStream(sArchivePath, FileMode.Open, FileAccess.Write))
        Try
            Dim hWriter As New BinaryWriter(hFile)
            hFile.Position = nTableOffset
            For Each hEntry As Entry In aEntries
                hWriter.Write(hEntry.Name)
                hWriter.Write(hEntry.Offset)
                hWriter.Write(hEntry.StoredSize)
                hWriter.Write(hEntry.Size)
                hWriter.Write(hEntry.ModifiedUtc)
                hWriter.Write(hEntry.Level)
            Next
            hFile.SetLength(hFile.Position)
            hFile.Position = 8
            hWriter.Write(CUInt(aEntries.Count))
            hFile.Position = 24
            hWriter.Write(CUInt(nTableOffset))
            hWriter.Flush()
        Finally
            If hStream Is Nothing Then hFile.Dispose()
        End Try
    End Sub

    ' -add keeps names already stored, -replace stores every file, -update only newer files.
    Sub Store(sSwitch As String, aOperands As String())
        Dim nLevel As Integer = 9
        Dim aRest As New List(Of String)(aOperands.Skip(1))
        If aRest.Count > 0 AndAlso aRest(aRest.Count - 1) Like "#" Then
            nLevel = CInt(aRest(aRest.Count - 1))
            aRest.RemoveAt(aRest.Count - 1)
        End If
        Dim sBase As String = If(aRest.Count > 0, Path.GetFullPath(aRest(0)).TrimEnd("/"c, "\"c) & "/", Nothing)
        Dim sPath As String = aOperands(0).Replace("\", "/")
        Dim aFiles As IEnumerable(Of String) = {sPath}
        If Directory.Exists(sPath) Then
            aFiles = Directory.GetFiles(sPath, "*", SearchOption.AllDirectories).OrderBy(Function(x) x, StringComparer.Ordinal)
        ElseIf Not File.Exists(sPath) Then
            Throw New FileNotFoundException("No file or folder " & sPath & ".")
        End If
        Using hStream As New FileStream(sArchivePath, FileMode.Open, FileAccess.ReadWrite)
            For Each sFile As String In aFiles
                Dim sFull As String = Path.GetFullPath(sFile)
                Dim sName As String = EntryName(If(sBase IsNot Nothing AndAlso sFull.StartsWith(sBase), sFull.Substring(sBase.Length), sFile))
                Dim hOld As Entry = FindEntry(sName)
                Dim nModified As Long = File.GetLastWriteTimeUtc(sFile).Ticks
                If hOld IsNot Nothing AndAlso (sSwitch = "-add" OrElse (sSwitch = "-update" AndAlso nModified <= hOld.ModifiedUtc)) Then
                    Continue For
                End If
                Dim aData As Byte() = File.ReadAllBytes(sFile)
                Dim aStored As Byte() = aData
                If nLevel > 0 Then
                    Using hBuffer As New MemoryStream()
                        Using hDeflate As New DeflateStream(hBuffer, If(nLevel < 5, CompressionLevel.Fastest, CompressionLevel.Optimal))
                            hDeflate.Write(aData, 0, aData.Length)
                        End Using
                        aStored = hBuffer.ToArray()
                    End Using
                End If
                hStream.Position = nTableOffset
                hStream.Write(aStored, 0, aStored.Length)
                If hOld IsNot Nothing Then aEntries.Remove(hOld)
                aEntries.Add(New Entry With {.Name = sName, .Offset = nTableOffset, .StoredSize = aStored.Length,
                    .Size = aData.Length, .ModifiedUtc = nModified, .Level = CByte(nLevel)})
                nTableOffset += aStored.Length
                Console.WriteLine(If(hOld Is Nothing, "Added ", "Replaced ") & sName)
            Next
            WriteTable(hStream)
        End Using
    End Sub

    Function ReadData(hStream As FileStream, hEntry As Entry) As Byte()
        Dim aStored(CInt(hEntry.StoredSize) - 1) As Byte
        hStream.Position = hEntry.Offset
        hStream.Read(aStored, 0, aStored.Length)
        If hEntry.Level = 0 Then Return aStored
        Dim aData(CInt(hEntry.Size) - 1) As Byte
        Using hDeflate As New DeflateStream(New MemoryStream(aStored), CompressionMode.Decompress)
            Dim nRead As Integer = 0
            Do While nRead < aData.Length
                Dim n As Integer = hDeflate.Read(aData, nRead, aData.Length - nRead)
                If n = 0 Then Exit Do
                nRead += n
            Loop
        End Using
        Return aData
    End Function

    Sub Extract(sFolder As String, sName As String)
        Dim aSelected As List(Of Entry) = aEntries
        If sName IsNot Nothing Then
            aSelected = aEntries.FindAll(Function(x) x.Name = EntryName(sName))
            If aSelected.Count = 0 Then Throw New ArgumentException("No entry " & sName & ".")
        End If
        Using hStream As New FileStream(sArchivePath, FileMode.Open, FileAccess.Read)
            For Each hEntry As Entry In aSelected
                Dim sTarget As String = Path.Combine(sFolder, hEntry.Name)
                Directory.CreateDirectory(Path.GetDirectoryName(sTarget))
                File.WriteAllBytes(sTarget, ReadData(hStream, hEntry))
                File.SetLastWriteTimeUtc(sTarget, New DateTime(hEntry.ModifiedUtc, DateTimeKind.Utc))
                Console.WriteLine("Extracted " & hEntry.Name)
            Next
        End Using
    End Sub

    ' Moves every entry's data down to close the gaps, then writes the table after the last one.
    Sub Compact()
        Using hStream As New FileStream(sArchivePath, FileMode.Open, FileAccess.ReadWrite)
            Dim nNext As Long = DataStart
            For Each hEntry As Entry In aEntries.OrderBy(Function(x) x.Offset).ToList()
                Dim aStored(CInt(hEntry.StoredSize) - 1) As Byte
                hStream.Position = hEntry.Offset
                hStream.Read(aStored, 0, aStored.Length)
                hStream.Position = nNext
                hStream.Write(aStored, 0, aStored.Length)
                hEntry.Offset = nNext
                nNext += aStored.Length
            Next
            Console.WriteLine("Compacted: " & (nTableOffset - nNext) & " unused bytes dropped")
            nTableOffset = nNext
            WriteTable(hStream)
        End Using
    End Sub

End Module
