' Packs one or more files into a single archive, gzip-compressing each file on its own, and
' unpacks such an archive again. Compress writes a header (an identifying integer, a version and
' the member count). Then, from a fixed byte offset, it writes one record per file: name, original
' size, compressed size and the compressed bytes. Decompress reads those fields in the same order
' and seeks to the same offset, so the private constants are the format both methods depend on.
' IsInsideFolder checks each unpacked name against the chosen output folder.
Imports System.IO
Imports System.IO.Compression

Class GzipCompression

    ''' <summary>
    ''' Compress writes this first. Decompress compares it and rejects a file whose first four bytes
    ''' differ before extracting anything.
    ''' </summary>
    Private _KEYWORD_ As Integer = 1852402547
    Private _VERSION_ As Integer = 256
    ''' <summary>
    ''' Start of the first record. The three Int32 header values end at byte 12, so the seek skips
    ''' bytes 12 through 31.
    ''' </summary>
    Private _OFFSET_ As Integer = 32
    Private _EXTENSION_ As String = ".skin"

    Public Sub Compress(ByVal fileName As String, ByVal filePath As String)
        ' Single-file overload. The report string from the array overload is discarded.
        Compress(fileName, New String() {filePath})

    End Sub

    ''' <summary>
    ''' Returns a text report for each file, or Nothing when a source file is not read in full.
    ''' Example with two inputs: the header count is 2, two records follow, and the report holds one
    ''' Count/FileName/OriginalSize/CompressionSize block for each.
    ''' </summary>
    Public Function Compress(ByVal fileName As String, ByVal filePaths() As String) As String
        Dim fileNames(filePaths.Length) As String
        Dim i As Integer
        Dim gfs As IO.FileStream
        Dim cms As MemoryStream
        Dim lenData As Integer
        Dim newfs As FileStream
        Dim result As String = ""

        For i = 0 To filePaths.Length - 1 'ファイル名を格納
            fileNames(i) = Path.GetFileName(filePaths(i))
        Next

        ' Path.GetExtension gives an empty string for a name without an extension, and VB's =
        ' treats that as equal to Nothing. So "pack" becomes "pack.skin" while "pack.dat" is kept
        ' as is.
        If Path.GetExtension(fileName) = Nothing Then
            fileName = fileName & _EXTENSION_
        End If
        newfs = New FileStream(fileName, FileMode.Create)
        Dim bw As New BinaryWriter(newfs)

        Try
            bw.Write(_KEYWORD_)
            bw.Write(_VERSION_)
            bw.Write(filePaths.Length)
            ' Jumps to the record offset. Decompress seeks to the same position after reading the
            ' header.
            bw.Seek(_OFFSET_, SeekOrigin.Begin)

            For i = 0 To filePaths.Length - 1
                result += "Count:" & i.ToString & vbNewLine
                result += "FileName:" & fileNames(i) & vbNewLine
                gfs = New FileStream(filePaths(i), FileMode.Open)
                lenData = CInt(gfs.Length)
                Dim data(lenData) As Byte
                Dim readLen As Integer
                readLen = gfs.Read(data, 0, lenData)
                gfs.Close()
                ' A single Read can return fewer bytes than asked for. In that case the partly
                ' written archive is closed, a message is shown and Nothing is returned.
                If readLen <> lenData Then
                    bw.Close()
                    newfs.Close()
                    MsgBox("読み込みに失敗しました")
                    Return Nothing
                End If
                cms = New MemoryStream(lenData)
                ' leaveOpen is True, so closing the GZipStream, which flushes the gzip trailer,
                ' leaves cms readable. cms.Length is the full compressed size only after that
                ' Close.
                Dim stream As New GZipStream(cms, CompressionMode.Compress, True)
                stream.Write(data, 0, lenData)
                stream.Close()

                ' BinaryWriter prefixes the name with its encoded length, which is the form
                ' BinaryReader.ReadString reads back.
                bw.Write(fileNames(i))  'ファイル名
                bw.Write(lenData)       '元ファイルのサイズ
                ' Decompress uses this size to know how many bytes belong to this record before
                ' the next name starts.
                bw.Write(CInt(cms.Length))    '圧縮ファイルのサイズ
                bw.Write(cms.ToArray)
                result += "OriginalSize:" & lenData.ToString & vbNewLine
                result += "CompressionSize:" & cms.Length.ToString & vbNewLine
                cms.Close()
            Next
        Finally
            bw.Close()
            newfs.Close()
        End Try
        Return result
    End Function

    Public Sub Decompress(ByVal gzipsFileName As String)
        ' Extracts into the process's current working directory.
        Dim path As String = IO.Directory.GetCurrentDirectory
        Decompress(gzipsFileName, path)
    End Sub

    Public Sub Decompress(ByVal gzipsFileName As String, ByVal path As String)
        Dim readLen As Integer
        Dim lenData As Integer, lenGeneratedData As Integer
        Dim fileName As String
        Dim count As Integer
        Dim keyword As Integer, version As Integer
        Dim pathString As String

        If Not File.Exists(gzipsFileName) Then
            MsgBox("指定の " & _EXTENSION_ & " ファイルは存在しません")
            Exit Sub
        End If

        '書き込み先のディレクトリ存在性チェック
        If path.EndsWith("\") Then
            pathString = path.Substring(0, path.Length - 1)
        Else
            pathString = path
        End If
        ' One trailing backslash was dropped above, so "D:\" becomes "D:". A missing folder is
        ' created only when the trimmed path is longer than three characters: "D:\" is refused
        ' with a message, while "D:\out" is created.
        If Not Directory.Exists(pathString) Then
            If pathString.Length > 3 Then
                Directory.CreateDirectory(pathString)
            Else
                MsgBox("指定のディレクトリを作成できません")
                Exit Sub
            End If
        End If

        Dim newfs As New FileStream(gzipsFileName, FileMode.Open)
        Dim br As New BinaryReader(newfs)
        Try
            keyword = br.ReadInt32
            If keyword <> _KEYWORD_ Then
                br.Close()
                newfs.Close()
                MsgBox("指定のファイルは " & _EXTENSION_ & " ファイルではありません")
                Exit Sub
            End If
            ' The version is read to move past it; its value is not compared.
            version = br.ReadInt32
            count = br.ReadInt32
            br.BaseStream.Seek(_OFFSET_, SeekOrigin.Begin)

            For loopCount = 0 To count - 1
                ' Each stored name is joined to the output folder and checked before anything is
                ' written. At the first name that resolves outside the folder, extraction stops,
                ' and files already written for earlier records stay on disk.
                fileName = pathString & "\" & br.ReadString()
                If Not IsInsideFolder(pathString & "\", fileName) Then
                    br.Close()
                    newfs.Close()
                    MsgBox("格納されているファイル名が不正です")
                    Exit Sub
                End If
                ' The stored original size. Only the compressed size that follows is used to cut
                ' out the record's bytes.
                lenGeneratedData = br.ReadInt32
                lenData = br.ReadInt32 '圧縮データサイズ
                Dim cdata() As Byte = br.ReadBytes(lenData)
                Dim cms As New MemoryStream(cdata)
                Using newfs2 As New FileStream(fileName, FileMode.Create), stream As New GZipStream(cms, CompressionMode.Decompress)
                    ' Copies one byte at a time until ReadByte returns -1 at the end of the gzip
                    ' data.
                    Do
                        readLen = stream.ReadByte
                        If readLen = -1 Then Exit Do
                        newfs2.WriteByte(CByte(readLen))
                    Loop
                End Using
            Next
        Finally
            br.Close()
            newfs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' True only when target, after full-path resolution, lies strictly below baseDir. The
    ''' separator appended to baseFull stops "C:\out" from matching "C:\output2\a", and the length
    ''' test excludes the folder itself. Example: base "C:\out\" with target "C:\out\..\x.txt"
    ''' resolves to "C:\x.txt" and returns False.
    ''' </summary>
    Private Function IsInsideFolder(ByVal baseDir As String, ByVal target As String) As Boolean
        Dim baseFull As String = System.IO.Path.GetFullPath(baseDir).TrimEnd(System.IO.Path.DirectorySeparatorChar, System.IO.Path.AltDirectorySeparatorChar) & System.IO.Path.DirectorySeparatorChar
        Dim targetFull As String = System.IO.Path.GetFullPath(target)
        Return targetFull.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase) AndAlso targetFull.Length > baseFull.Length
    End Function
End Class
