Imports System
Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' アラーム設定
''' </summary>
''' <remarks></remarks>
Public Class AlarmSetting
    Public Property flgEveryday() As Boolean
    Public Property strAlarm() As String
    Public Property flgAlarm() As Boolean

    ''' <summary>
    ''' 音楽ファイル
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SoundAlarm() As String

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
        ' These defaults keep Clock's parse valid, because strAlarm holds three numbers, and a new
        ' slot starts disabled. A SoundAlarm naming no existing file makes PlaySound use the
        ' bundled alarm.
        SoundAlarm = ""
        strAlarm = "00:00:00"
        flgAlarm = False
        flgEveryday = False
    End Sub
End Class

Public Class Settings
    ''' <summary>
    ''' Upper bound 10 gives 11 elements. Index 0 is Nothing, and slots 1 to 10 match Clock's loop.
    ''' </summary>
    <XmlArrayItem(Type:=GetType(AlarmSetting))> _
    Dim _Alarm() As AlarmSetting = New AlarmSetting(10) {Nothing, New AlarmSetting, New AlarmSetting, New AlarmSetting, New AlarmSetting, New AlarmSetting, _
                                                       New AlarmSetting, New AlarmSetting, New AlarmSetting, New AlarmSetting, New AlarmSetting}
    ''' <summary>
    ''' 言語ファイル
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Lang() As String

    ''' <summary>
    ''' アラーム設定
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AlarmSettings() As AlarmSetting()
        Get
            Return _Alarm
        End Get
        Set(ByVal value As AlarmSetting())
            _Alarm = value
        End Set
    End Property

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
        '空
        Lang = ""
    End Sub


    ''' <summary>
    ''' 設定の書き込み
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SettingWrite()
        'Settings クラスの XmlSerializer を作成
        Dim xs As XmlSerializer = New XmlSerializer(GetType(Settings))
        'ファイルを開く
        Using fs As FileStream = New FileStream("Plugin/PluginAlarm.xml", FileMode.Create)
            'シリアル化し、XML ファイルに保存する
            xs.Serialize(fs, Me)
            '閉じる
        End Using

    End Sub

    ''' <summary>
    ''' 設定の読み込み
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SettingRead() As Settings
        'Settings クラスの XmlSerializer を作成
        Dim xs As XmlSerializer = New XmlSerializer(GetType(Settings))

        ' These defaults are returned when the file is missing or cannot be read or parsed; any
        ' such error is swallowed.
        Dim settings_ As New Settings()
        Try
            'ファイルを開く
            Using fs As New FileStream("Plugin/PluginAlarm.xml", FileMode.Open)
                '逆シリアル化して読み込む
                settings_ = CType(xs.Deserialize(fs), Settings)
                '閉じる
            End Using

        Catch

        End Try

        Return settings_
    End Function


End Class
