' Holds the NTP plugin's persisted options and stores them as XML in Plugin/PluginNTP.xml through
' XmlSerializer, with the path relative to the current directory. SettingRead returns a new object
' filled from the file, and SettingWrite overwrites the file with the current instance.
Imports System.IO
Imports System.Xml.Serialization
Public Class Settings
    Private _strNtpUrl As String = ""
    Private _Lang As String

    Public Property StartUpSynchronize() As Boolean
        Get
            Return Me._StartUpSynchronize
        End Get
        Set(ByVal value As Boolean)
            Me._StartUpSynchronize = value
        End Set
    End Property
    ''' <summary>
    ''' Because it is public, this field is serialized as well as the property, so the file carries
    ''' the flag twice with the same value.
    ''' </summary>
    Public _StartUpSynchronize As Boolean
    Public Property AutoSynchronize() As Boolean
        Get
            Return Me._AutoSynchronize
        End Get
        Set(ByVal value As Boolean)
            Me._AutoSynchronize = value
        End Set
    End Property
    Public _AutoSynchronize As Boolean

    Public Property strNtpUrl() As String
        Get
            Return _strNtpUrl
        End Get
        Set(ByVal Value As String)
            _strNtpUrl = Value
        End Set
    End Property

    Public Property Lang() As String
        Get
            Return _Lang
        End Get
        Set(ByVal Value As String)
            _Lang = Value
        End Set
    End Property

    REM デフォルトコンストラクタ（デフォルト設定）
    Public Sub New()
        REM 初期設定
        strNtpUrl = "ntp.ring.gr.jp"
    End Sub

    REM 設定を書き込む
    Public Sub SettingWrite()
        ' FileMode.Create replaces any existing file, so the whole object is written each time.
        Dim clsSerializer As New XmlSerializer(GetType(Settings))
        Dim fs As New FileStream("Plugin/PluginNTP.xml", FileMode.Create)
        clsSerializer.Serialize(fs, Me)
        fs.Close()
    End Sub
    REM 設定を読み込む
    Public Function SettingRead() As Settings
        Dim clsSerializer As New XmlSerializer(GetType(Settings))
        ' The constructor defaults stand if the file is missing or unreadable, because every error
        ' is swallowed.
        Dim clsSettings As New Settings
        Try
            Using fs As New FileStream("Plugin/PluginNTP.xml", FileMode.Open)
                clsSettings = CType(clsSerializer.Deserialize(fs), Settings)
            End Using
        Catch
        End Try
        Return clsSettings
    End Function
End Class
