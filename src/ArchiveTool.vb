''' <summary>
''' Wraps command-line operations on an archive as shared functions. Each one builds an argument
''' array and passes it to MiscFunctions.RunProcess together with the executable path and an empty
''' third argument, then returns that call's string result unchanged. The class holds no state, so
''' calls are independent and their order is up to the caller. Except in Help, the archive path is
''' the first argument and a dash-prefixed switch the second, followed by paths specific to the
''' operation.
''' </summary>
Public Class ArchiveTool

    ''' <summary>
    ''' Names ten levels whose underlying values run 0 to 9 by default numbering; the functions
    ''' below take compression as a string instead.
    ''' </summary>
    Enum CompressionLevel
        Level0
        Level1
        Level2
        Level3
        Level4
        Level5
        Level6
        Level7
        Level8
        Level9
    End Enum

    ''' <summary>
    ''' After the switch the order is directory, base, then compression; when the level is omitted,
    ''' "9" is sent.
    ''' </summary>
    Shared Function Add(ByVal sExePath As String, ByVal sArchivePath As String, ByVal sDirectory As String, sBase As String, Optional ByVal sCompression As String = "9") As String
        Return MiscFunctions.RunProcess(sExePath, New String() {sArchivePath, "-add", sDirectory, sBase, sCompression}, "")
    End Function

    Shared Function Replace(ByVal sExePath As String, ByVal sArchivePath As String, ByVal sDirectory As String, sBase As String, Optional ByVal sCompression As String = "9") As String
        Return MiscFunctions.RunProcess(sExePath, New String() {sArchivePath, "-replace", sDirectory, sBase, sCompression}, "")
    End Function

    Shared Function Update(ByVal sExePath As String, ByVal sArchivePath As String, ByVal sDirectory As String, sBase As String, Optional ByVal sCompression As String = "9") As String
        Return MiscFunctions.RunProcess(sExePath, New String() {sArchivePath, "-update", sDirectory, sBase, sCompression}, "")
    End Function

    Shared Function Remove(ByVal sExePath As String, ByVal sArchivePath As String, ByVal sFile As String) As String
        Return MiscFunctions.RunProcess(sExePath, New String() {sArchivePath, "-remove", sFile}, "")
    End Function

    ''' <summary>
    ''' When sFile is omitted, an empty string is still passed as a fourth argument rather than
    ''' being dropped from the array.
    ''' </summary>
    Shared Function Extract(ByVal sExePath As String, ByVal sArchivePath As String, ByVal sLocation As String, Optional ByVal sFile As String = "") As String
        Return MiscFunctions.RunProcess(sExePath, New String() {sArchivePath, "-extract", sLocation, sFile}, "")
    End Function

    Shared Function Database(ByVal sExePath As String, ByVal sArchivePath As String, ByVal sLocation As String, Optional ByVal sFile As String = "") As String
        Return MiscFunctions.RunProcess(sExePath, New String() {sArchivePath, "-database", sLocation, sFile}, "")
    End Function

    ''' <summary>
    ''' Unlike Add, this sends no compression value, and the file comes before the base.
    ''' </summary>
    Shared Function RemoveMissing(ByVal sExePath As String, ByVal sArchivePath As String, ByVal sFile As String, sBase As String) As String
        Return MiscFunctions.RunProcess(sExePath, New String() {sArchivePath, "-removeMissing", sFile, sBase}, "")
    End Function

    Shared Function Compact(ByVal sExePath As String, ByVal sArchivePath As String) As String
        Return MiscFunctions.RunProcess(sExePath, New String() {sArchivePath, "-compact"}, "")
    End Function

    Shared Function List(ByVal sExePath As String, ByVal sArchivePath As String) As String
        Return MiscFunctions.RunProcess(sExePath, New String() {sArchivePath, "-list"}, "")
    End Function

    Shared Function Stats(ByVal sExePath As String, ByVal sArchivePath As String) As String
        Return MiscFunctions.RunProcess(sExePath, New String() {sArchivePath, "-stats"}, "")
    End Function

    ''' <summary>
    ''' No archive path is sent, so the switch becomes the first and only argument.
    ''' </summary>
    Shared Function Help(ByVal sExePath As String) As String
        Return MiscFunctions.RunProcess(sExePath, New String() {"-help"}, "")
    End Function

End Class
