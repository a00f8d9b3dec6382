Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Packs one or more files into a single archive made of a fixed header and gzip-compressed
''' entries, and unpacks such an archive into a folder. The four fields fix the format and are
''' shared by both directions, so any change must be made on both sides.
''' </summary>
Friend Class GzipCompression
    Private _KEYWORD_	As Integer
    Private _VERSION_	As Integer
    Private _OFFSET_	As Integer
    Private _EXTENSION_ As String
    '*****************************************************************
    ' コンストラクタ
    '*****************************************************************
    Public Sub New()
        ' Header layout: the identifier as an Int32 at byte 0, the version at byte 4 and the entry
        ' count at byte 8. Entries start at _OFFSET_, byte 32, so bytes 12 to 31 are skipped.
        _KEYWORD_ = &H6E696B73
        _VERSION_ = &H100
        _OFFSET_ = &H20
        _EXTENSION_ = ".skin"
    End Sub
    '*****************************************************************
    ' ファイルの圧縮
    '*****************************************************************
    Public Sub Compress(ByVal fileName As String, ByVal filePath As String)
        ' Wraps the single path in a one-element array so both overloads share the same
        ' archive-writing code.
        Dim strFile(0) As String
        strFile(0) = filePath
        Compress(fileName, strFile)
    End Sub
    '*****************************************************************
    ' ファイルの圧縮
    '*****************************************************************
    Public Sub Compress(ByVal fileName As String, ByVal filePaths() As String)
        Dim fileCount As Integer = filePaths.Length
        Dim fileShortPath() As String
        ReDim fileShortPath(fileCount)
        For i As Integer = 0 To (fileCount - 1) Step 1
            ' Directory parts are dropped, so "C:\img\a.png" is stored as "a.png".
            fileShortPath(i) = Path.GetFileName(filePaths(i))
        Next i
        ' ファイルの拡張子なし
        If Path.GetExtension(fileName) = "" Then
            ' 既定の拡張子を付ける
            fileName += _EXTENSION_
        End If
        '出力先
        Dim fs As New FileStream(fileName, FileMode.Create)
        ' FileMode.Create on the line above replaces any existing archive of the same name.
        Dim bw As New BinaryWriter(fs)
        '識別子, バージョン, ファイル数の書き込み
        bw.Write(_KEYWORD_)
        bw.Write(_VERSION_)
        ' The three Int32 values go out in the order Decompress reads them back: identifier,
        ' version, then the number of paths passed in.
        bw.Write(fileCount)
        'オフセットの移動 + 現在
        bw.Seek(_OFFSET_, SeekOrigin.Begin)
        ' Each entry is written as a length-prefixed name from BinaryWriter.Write(String), the
        ' original size, the compressed size and the compressed bytes. Nothing separates entries,
        ' so Decompress depends on exactly this order.
        For i As Integer = 0 To (fileCount - 1) Step 1
            'バイトデータの入力
            Dim fsOrg As New FileStream(filePaths(i), FileMode.Open)               ' 入力ファイルストリーム
            ' CInt throws OverflowException for a file longer than Integer.MaxValue bytes, so each
            ' input is limited to that size.
            Dim orgSize As Integer = CInt(fsOrg.Length)                            ' 入力ファイルサイズ
            Dim orgData(orgSize) As Byte
            ' One Read call may return fewer bytes than requested, and the size check below treats
            ' that as a failure.
            Dim retSizeOrg As Integer = fsOrg.Read(orgData, 0, orgSize)            ' 読み込んだサイズ
            fsOrg.Close()
            ' ファイルサイズの確認
            If retSizeOrg = (orgSize) Then
                Dim msGzip As New MemoryStream(orgSize)                            ' 合成ファイルストリーム
                ' leaveOpen True keeps msGzip usable after gzipStream.Close. Close must come first
                ' so the gzip trailer is flushed before Length and ToArray are read.
                Dim gzipStream As New GZipStream(msGzip, CompressionMode.Compress, True)
                gzipStream.Write(orgData, 0, orgSize)
                gzipStream.Close()
                bw.Write(fileShortPath(i))  ' ファイル名の書き込み
                bw.Write(orgSize)           ' 非圧縮サイズの書き込み
                ' The stored compressed size tells the reader how many bytes belong to this entry
                ' before the next name begins.
                bw.Write(CInt(msGzip.Length))        ' 圧縮後サイズの書き込み
                bw.Write(msGzip.ToArray())  ' Gzip圧縮データの書き込み
                msGzip.Close()
            Else
                ' A short read closes the archive and stops writing after a message, keeping the
                ' entries already written.
                bw.Close()
                fs.Close()
                MsgBox("読み込みに失敗しました")
                Exit Sub
            End If
        Next
        bw.Close()
        fs.Close()
    End Sub
    '*****************************************************************
    ' ファイルの解凍（解凍先フォルダが指定ない場合は実行中の位置へ）
    '*****************************************************************
    Public Sub Decompress(ByVal gzipsFileName As String)
        ' With no target folder, entries go to the process's current working directory, which need
        ' not be the executable's folder.
        Dim gzipsPath As String = System.IO.Directory.GetCurrentDirectory()
        Decompress(gzipsFileName, gzipsPath)
    End Sub
    '*****************************************************************
    ' ファイルの解凍（フォルダ名 + アーカイブ内ファイル名）
    '*****************************************************************
    Public Sub Decompress(ByVal gzipsFileName As String, ByVal path As String)
        If Not File.Exists(gzipsFileName) Then
            ' ファイルが存在しない場合
            MsgBox("指定の " + _EXTENSION_ + " ファイルは存在しません")
            Exit Sub
        End If
        Dim dstPath As String
        ' A trailing "/" is dropped because entries are joined with "/" below, so "out/" and "out"
        ' both give "out/a.png".
        If path.EndsWith("/") Then
            dstPath = path.Substring(0, path.Length - 1)
        Else
            dstPath = path
        End If
        If Not System.IO.Directory.Exists(dstPath) Then
            ' 解凍先ディレクトリが存在しない場合
            If dstPath.Length > 3 Then
                Directory.CreateDirectory(dstPath)
            Else
                ' ディレクトリの作成に失敗する場合
                MsgBox("指定のディレクトリを作成できません")
                Exit Sub
            End If
        End If
        Dim fs As New FileStream(gzipsFileName, FileMode.Open)
        Dim br As New BinaryReader(fs)
        '識別子の確認
        Dim Keyword As Integer = br.ReadInt32
        ' A different identifier closes the file and stops before anything is extracted.
        If Not Keyword = _KEYWORD_ Then
            br.Close()
            fs.Close()
            MsgBox("指定のファイルは " + _EXTENSION_ + " ファイルではありません")
            Exit Sub
        End If
        'バージョン, ファイル数の読み込み
        Dim Version As Integer = br.ReadInt32
        Dim fileCount As Integer = br.ReadInt32
        'オフセットの移動 + 現在
        br.BaseStream.Seek(_OFFSET_, SeekOrigin.Begin)
        Dim filePath As String
        Dim readData As Integer
        Dim orgSize As Integer
        Dim gzipSize As Integer
        For i As Integer = 0 To (fileCount - 1)
            ' Only the entry's file name is kept, as Compress stores it, so no entry is written
            ' outside dstPath.
            filePath = dstPath + "/" + System.IO.Path.GetFileName(br.ReadString)    ' ファイル名の読み込み
            orgSize = br.ReadInt32                      ' 元サイズの読み込み（圧縮前）
            gzipSize = br.ReadInt32                     ' 圧縮サイズの読み込み（圧縮後）
            Dim gzipData(gzipSize) As Byte
            gzipData = br.ReadBytes(gzipSize)           ' バイトデータの読み込み
            Dim msGzip As New MemoryStream(gzipData)    ' 合成ファイルストリーム
            ' FileMode.Create overwrites any file of the same name already in dstPath.
            Dim fsDest As New FileStream(filePath, FileMode.Create)
            'GZipStreamオブジェクトを作成する
            Dim gzipStream As New GZipStream(msGzip, CompressionMode.Decompress)
            '読み込み処理
            Do
                ' Copies one byte at a time until ReadByte returns -1, so the output length comes
                ' from the gzip data rather than from the stored original size.
                readData = gzipStream.ReadByte()
                If readData = -1 Then
                    Exit Do
                Else
                    fsDest.WriteByte(CByte(readData))
                End If

            Loop
            gzipStream.Close()
            fsDest.Close()
        Next i
        br.Close()
        fs.Close()

    End Sub
End Class
