Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.Text


''' <summary>
''' Instances are serialized by BinaryFormatter, which requires the Serializable attribute. Obj
''' carries whatever payload the caller attaches, and Pass is serialized along with the other
''' fields. Every save and load method encrypts or decrypts with the Pass of the instance it is
''' called on.
''' </summary>
<Serializable()> Public Class AllObject

    Private _Obj As Object
    Public Property Obj() As Object
        Get
            Return _Obj
        End Get
        Set(ByVal Value As Object)
            _Obj = Value
        End Set
    End Property

    Private _Top As Integer
    Public Property Top() As Integer
        Get
            Return _Top
        End Get
        Set(ByVal Value As Integer)
            _Top = Value
        End Set
    End Property

    Private _Left As Integer
    Public Property Left() As Integer
        Get
            Return _Left
        End Get
        Set(ByVal Value As Integer)
            _Left = Value
        End Set
    End Property

    Private _Name As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property

    Private _AliasName As String
    Public Property AliasName() As String
        Get
            Return _AliasName
        End Get
        Set(ByVal Value As String)
            _AliasName = Value
        End Set
    End Property

    Private _Id As String
    Public Property Id() As String
        Get
            Return _Id
        End Get
        Set(ByVal Value As String)
            _Id = Value
        End Set
    End Property

    ''' <summary>
    ''' SaveToBinaryFile and LoadFromBinaryFile pass this value as the key to EncryptFile and
    ''' DecryptFile. A file can only be read back by an instance whose Pass equals the one used when
    ''' the file was written.
    ''' </summary>
    Private strPass As String
    Public Property Pass() As String
        Get
            Return strPass
        End Get
        Set(ByVal Value As String)
            strPass = Value
        End Set
    End Property

    Sub New()
        ' Every new instance gets this default key. If it changes, .dat files written with the
        ' previous key can no longer be decrypted.
        strPass = "6sd8n2ovume0uer5ldme50la6ioiap2vsmkutin"
        _Obj = Nothing
        _Top = 0
        _Left = 0
        _Name = ""
        _AliasName = ""
        _Id = ""
    End Sub

    '指定ディレクトリへ保存
    '=========================================================
    Function AllObjectSave(ByVal strPath As String, ByVal hasObj As Hashtable, ByVal flgDirDel As Boolean, ByVal flgBundle As Boolean) As String
        ' Saves each AllObject held in hasObj and returns one "key TAB alias TAB name CRLF" line
        ' per entry. strPath is joined to the alias by plain concatenation, so it needs a trailing
        ' separator for the files to land inside the directory.
        Dim strTemp As String = "", strKey As String
        Dim objKey As Object

        'フォルダ中のファイル全消し
        Try
            ' The File.Delete covers bundle mode, where strPath names a file, and Directory.Delete
            ' below covers per-object mode. The error from whichever one does not apply is
            ' swallowed.
            If flgDirDel = True Then
                File.Delete(strPath)
            End If
        Catch ex As Exception
        End Try
        'フォルダごと全消し
        Try
            If flgDirDel = True Then
                Directory.Delete(strPath, True)
            End If
        Catch ex As Exception
        End Try
        ' In bundle mode strPath is the output file itself, so no directory is created.
        If flgBundle = False Then
            'ディレクト作成
            Directory.CreateDirectory(strPath)
        End If

        '個々のオブジェクトの保存
        For Each strKey In hasObj.Keys
            ' The Hashtable values are late-bound and must expose AliasName and Name. An empty
            ' alias falls back to the key and is written back into the object before it is
            ' serialized. For example, key "A1" with an empty alias is saved as strPath+"A1",
            ' which encryption turns into strPath+"A1.dat".
            objKey = hasObj(strKey).AliasName
            If objKey = "" Then
                objKey = strKey
                hasObj(strKey).AliasName = objKey
            End If
            '一つ一つ
            If flgBundle = False Then
                SaveToBinaryFile(hasObj(strKey), (strPath + objKey))
            End If
            strTemp &= strKey + vbTab
            strTemp += objKey + vbTab
            strTemp += hasObj(strKey).Name + vbCrLf
        Next

        ' The whole table is serialized once to strPath, and only strPath & ".dat" remains
        ' afterwards. HashtableLoad reads this form back.
        If flgBundle = True Then
            '一気に
            SaveToBinaryFile(hasObj, (strPath))
        End If

        Return strTemp

    End Function
    ''' <summary>
    ''' Uses per-object files and leaves any existing directory in place.
    ''' </summary>
    Function AllObjectSave(ByVal strPath As String, ByVal hasObj As Hashtable) As String
        Return AllObjectSave(strPath, hasObj, False, False)
    End Function

    '指定ディレクトリへ単独保存
    '=========================================================
    Function AllObjectSave(ByVal strPath As String, ByVal AllObj As AllObject, ByVal flgDirDel As Boolean) As String
        ' Single-object save, which always creates the directory. Here an empty alias falls back
        ' to the object's Id rather than a table key.
        Dim strTemp As String = "", objTemp As Object

        'フォルダごと全消し
        Try
            If flgDirDel = True Then
                Directory.Delete(strPath, True)
            End If
        Catch ex As Exception
        End Try

        'ディレクト作成
        Directory.CreateDirectory(strPath)

        objTemp = AllObj.AliasName
        If objTemp = "" Then
            objTemp = AllObj.Id
            AllObj.AliasName = objTemp
        End If
        SaveToBinaryFile(AllObj, (strPath + objTemp))
        strTemp += AllObj.Id + vbTab
        strTemp += objTemp + vbTab
        strTemp += AllObj.Name + vbCrLf

        Return strTemp

    End Function
    Function AllObjectSave(ByVal strPath As String, ByVal AllObj As AllObject) As String
        Return AllObjectSave(strPath, AllObj, False)
    End Function

    'ディレクトリーから読み込み
    '=========================================================
    Function AllObjectLoad(ByVal strPath As String, ByVal hasObj As Hashtable) As String
        ' Decrypts and deserializes every .dat file in strPath into hasObj, keyed by Id. If the
        ' directory cannot be listed, the function returns "" and hasObj is unchanged.
        Dim strTemp As String = ""
        Dim aryFi() As String
        Dim strFile As String
        Dim AllObj As AllObject
        'フォルダーからファイル取得
        Try
            aryFi = Directory.GetFiles(strPath, "*.dat")

            For Each strFile In aryFi

                ' A file that fails to load, or repeats an Id, is left out; the files after it
                ' still load.
                Try
                    AllObj = LoadFromBinaryFile(strFile)
                    ' Hashtable.Add throws on a duplicate key, so the first file for a given Id,
                    ' in GetFiles order, is kept. A bundled Hashtable file in the same directory
                    ' fails the cast to AllObject and is skipped as well.
                    hasObj.Add(AllObj.Id, AllObj)

                    strTemp += AllObj.Id + vbTab
                    strTemp += AllObj.AliasName + vbTab
                    strTemp += AllObj.Name + vbCrLf
                Catch ex As Exception
                End Try
            Next

        Catch ex As Exception

        End Try


        Return strTemp
    End Function

    'ファイルから読み込み
    '=========================================================
    Function AllObjectLoad(ByVal strFilePath As String) As AllObject
        ' On any failure the caller gets a fresh default instance with an empty Id instead of
        ' Nothing.
        Dim AllObj As New AllObject
        Try
            AllObj = LoadFromBinaryFile(strFilePath)
        Catch ex As Exception

        End Try
        Return AllObj
    End Function

    'Hashtableファイルから読み込み
    '=========================================================
    Function HashtableLoad(ByVal strFilePath As String) As Hashtable
        ' On failure this returns an empty Hashtable instead of Nothing.
        Dim hasTemp As New Hashtable
        Try
            hasTemp = LoadFromBinaryFile(strFilePath)
        Catch ex As Exception

        End Try
        Return hasTemp
    End Function

    'オブジェクトファイル保存=====================================
    Private Sub SaveToBinaryFile(ByVal obj As Object, ByVal path As String)
        ' The plain serialized bytes are first written to path. EncryptFile then writes path &
        ' ".dat", and the plain file is deleted, so only the encrypted copy stays on disk.
        Dim fs As FileStream

        'ファイル作成
        fs = New FileStream(path, FileMode.Create, FileAccess.Write)
        Dim bf As New BinaryFormatter()
        'シリアル化して書き込む
        bf.Serialize(fs, obj)
        fs.Close()
        EncryptFile(path, strPass)
        File.Delete(path)

    End Sub

    '保存したオブジェクトファイル読み込み=========================
    Private Function LoadFromBinaryFile(ByVal path As String) As Object
        Dim fs As FileStream

        ' Here path is the .dat file. DecryptFile writes the plaintext beside it with ".dat"
        ' removed, and the next two lines rebuild that name by stripping the extension. For
        ' example, "C:\d\A1.dat" becomes "C:\d\A1".
        DecryptFile(path, strPass)

        Dim fi As New FileInfo(path)
        path = fi.FullName.Substring(0, fi.FullName.Length - fi.Extension.Length)
        fs = New FileStream(path, FileMode.Open, FileAccess.Read)
        Dim bf As New BinaryFormatter()
        'デシリアル化して読み込む
        bf.Binder = New VersionConverter
        Dim obj As Object
        ' The decrypted copy is closed and deleted even when it cannot be read.
        Try
            obj = bf.Deserialize(fs)
        Finally
            fs.Close()
            File.Delete(path)
        End Try

        ' The result is returned as Object, and callers cast it to AllObject or Hashtable.
        Return obj

    End Function


    'ファイルの暗号化
    Private Shared Sub EncryptFile(ByVal fileName As String, ByVal key As String)
        '暗号化するファイルを開く
        Dim fsIn As New System.IO.FileStream( _
            fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        'read byfilesize
        Dim readObj(CInt(fsIn.Length - 1)) As Byte
        ' The whole plaintext file is read into memory at once, with the array sized from the
        ' stream length.
        fsIn.Read(readObj, 0, readObj.Length)
        fsIn.Close()

        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()
        'キーを设定する
        Dim keyByte() As Byte = System.Text.Encoding.UTF8.GetBytes(key)
        ' Key and IV are both built from the same UTF-8 key bytes and resized to DES's 8-byte
        ' lengths, so the IV equals the Key. DecryptFile must derive them in exactly the same way
        ' or decryption fails.
        des.Key = ResizeBytesArray(keyByte, des.Key.Length)
        'IVを设定する
        des.IV = ResizeBytesArray(keyByte, des.IV.Length)

        '暗号化したデータを書き込むファイルを開く
        Dim fsOut As New System.IO.FileStream( _
            fileName & ".dat", System.IO.FileMode.Create, System.IO.FileAccess.Write)

        '暗号化して書き込む
        Dim desdencrypt As System.Security.Cryptography.ICryptoTransform = _
            des.CreateEncryptor()
        ' The output name is always fileName & ".dat", which is the name LoadFromBinaryFile later
        ' expects to strip.
        Dim encStream As New System.Security.Cryptography.CryptoStream( _
            fsOut, desdencrypt, _
            System.Security.Cryptography.CryptoStreamMode.Write)
        ' Closing encStream flushes the final padded block and also closes fsOut. It therefore has
        ' to happen before the file is considered complete.
        encStream.Write(readObj, 0, readObj.Length)

        'close all
        encStream.Close()
        fsOut.Close()
    End Sub

    'ファイルの復号化
    Public Shared Sub DecryptFile(ByVal fileName As String, ByVal key As String)

        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()

        'キーを设定する
        Dim keyByte() As Byte = System.Text.Encoding.UTF8.GetBytes(key)
        des.Key = ResizeBytesArray(keyByte, des.Key.Length)
        'IVを设定する
        des.IV = ResizeBytesArray(keyByte, des.IV.Length)

        '暗号化されたファイル
        Dim fsIn As New System.IO.FileStream( _
            fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)

        'デコードして、other格納
        Dim desdencrypt As System.Security.Cryptography.ICryptoTransform = _
            des.CreateDecryptor()
        Dim cs As New System.Security.Cryptography.CryptoStream( _
            fsIn, desdencrypt, _
            System.Security.Cryptography.CryptoStreamMode.Read)

        '書き込み
        Dim fsOut As System.IO.FileStream
        If fileName.ToLower().EndsWith(".dat") Then
            fsOut = New System.IO.FileStream( _
                fileName.Substring(0, fileName.Length - 4), System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Else
            fsOut = New System.IO.FileStream( _
                fileName & ".dat", System.IO.FileMode.Create, System.IO.FileAccess.Write)
        End If

        ' Copies the decrypted bytes in 256-byte chunks until Read returns 0. The decryptor
        ' removes the padding itself, and a wrong key normally surfaces as an exception during
        ' these reads.
        Dim readBuffer(255) As Byte
        Dim readByteNum As Integer
        Do
            '読み込み
            readByteNum = cs.Read(readBuffer, 0, readBuffer.Length)
            If readByteNum > 0 Then
                '書き込み
                fsOut.Write(readBuffer, 0, readByteNum)
            End If

            '終了条件
        Loop While readByteNum > 0

        'close all
        cs.Close()
        fsIn.Close()
        fsOut.Close()
    End Sub

    'byteチェンジ
    Private Shared Function ResizeBytesArray(ByVal bytes() As Byte, ByVal newSize As Integer) As Byte()
        ' The output always has exactly newSize bytes. A shorter input is copied and the rest
        ' padded with zeros. A longer input is folded in cyclically with XOR. For example, bytes 1
        ' to 10 into a size of 8 give 8, 8, 3, 4, 5, 6, 7, 8, because 1 Xor 9 = 8 and 2 Xor 10 =
        ' 8.
        Dim newBytes(newSize - 1) As Byte
        Dim i As Integer

        If bytes.Length <= newSize Then
            'newSizeのほうが大きい時
            '余った部分は 0 で埋められる
            For i = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next
        Else
            '新しい配列よりも多く格納されている時
            Dim mod_i As Integer = 0

            'XORを使いながら配列をコピー
            For i = 0 To bytes.Length - 1
                ' newBytes starts as all zeros, so the first pass through the array copies the
                ' bytes. Later passes mix the extra bytes into positions that are already filled.
                newBytes(mod_i) = CType( _
                    CInt(newBytes(mod_i)) Xor CInt(bytes(i)), Byte)
                mod_i += 1
                If mod_i >= newBytes.Length Then mod_i = 0
            Next
        End If

        Return newBytes
    End Function

End Class
