''' <summary>
''' Round-trips files through GzipCompression. Compress packs the given paths into one .skin file
''' and returns a text report, and Decompress writes the files back out into a folder. Each test
''' works in fresh temporary folders.
''' </summary>
Public Class GzipTests

    Friend Shared Function NewFolder() As String
        ' A new GUID names the folder, so each call gets its own empty folder.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    <Fact()> _
    Public Sub PackedFilesUnpackIntoNewFolder()
        Dim folder As String = NewFolder()
        Dim first As String = Path.Combine(folder, "a.txt")
        Dim second As String = Path.Combine(folder, "b.bin")
        IO.File.WriteAllText(first, "スキンの画像")
        IO.File.WriteAllBytes(second, New Byte() {0, 1, 2, 255, 0, 0, 7})

        Dim gzip As New GzipCompression
        ' The target is given without an extension, and the decompress below reads pack.skin, so
        ' Compress adds .skin itself.
        Dim report As String = gzip.Compress(Path.Combine(folder, "pack"), New String() {first, second})
        ' The report numbers the files from zero in input order, and each block lists the bare
        ' file name and the original size before the compressed size.
        Assert.Contains("Count:0" & vbNewLine & "FileName:a.txt" & vbNewLine & "OriginalSize:" & New FileInfo(first).Length & vbNewLine & "CompressionSize:", report)
        Assert.Contains("Count:1" & vbNewLine & "FileName:b.bin" & vbNewLine & "OriginalSize:7" & vbNewLine & "CompressionSize:", report)

        ' The out folder does not exist yet; Decompress creates it.
        Dim output As String = Path.Combine(folder, "out")
        gzip.Decompress(Path.Combine(folder, "pack.skin"), output)
        Assert.Equal(IO.File.ReadAllBytes(first), IO.File.ReadAllBytes(Path.Combine(output, "a.txt")))
        Assert.Equal(IO.File.ReadAllBytes(second), IO.File.ReadAllBytes(Path.Combine(output, "b.bin")))
    End Sub

    <Fact()> _
    Public Sub SameNameFromTwoFoldersUnpacksToLaterOne()
        Dim folder As String = NewFolder()
        Dim first As String = Path.Combine(NewFolder(), "x.txt")
        Dim second As String = Path.Combine(NewFolder(), "x.txt")
        IO.File.WriteAllText(first, "first")
        IO.File.WriteAllText(second, "second")

        Dim gzip As New GzipCompression
        gzip.Compress(Path.Combine(folder, "same.skin"), New String() {first, second})
        Dim output As String = Path.Combine(folder, "out")
        gzip.Decompress(Path.Combine(folder, "same.skin"), output)
        ' Only bare names are stored, so two x.txt files from different folders unpack as one file
        ' holding the later file's text.
        Assert.Equal(New String() {Path.Combine(output, "x.txt")}, Directory.GetFiles(output))
        Assert.Equal("second", IO.File.ReadAllText(Path.Combine(output, "x.txt")))
    End Sub

End Class
