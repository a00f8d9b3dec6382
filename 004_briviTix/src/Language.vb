Imports System.Xml.Serialization

''' <summary>
''' Menu and message texts of the NTP plugin, read from Plugin/PluginNTP&lt;lang&gt;.xml. An entry
''' missing from a file keeps the Japanese default set here.
''' </summary>
Public Class Language
    Public PluginName As String = "時間合わせ"
    Public PluginNameToolTip As String = "NTPサーバーに時刻を問い合わせて、時間合わせをします"
    Public ChangeNTPServer As String = "NTPサーバー変更"
    Public ChangeNTPServerToolTip As String = "NTPサーバー変更"
    Public TimeSynchronization As String = "今すぐ時間を合わせる"
    Public TimeSynchronizationToolTip As String = "NTPサーバーに時間を問い合わせます"
    Public StartUpSynchronize As String = "起動時に時間を合わせる"
    Public StartUpSynchronizeToolTip As String = "起動時同期"
    Public AutoSynchronize As String = "毎日自動的に時間を合わせる"
    Public AutoSynchronizeToolTip As String = "自動同期"
    Public MessageSucceed As String = "時間を合わせました"

    ''' <summary>
    ''' Returns a new instance; a missing or malformed file gives the defaults.
    ''' </summary>
    Public Function SettingRead(ByVal strFileName As String) As Language
        Dim SettingSerializer As New XmlSerializer(GetType(Language))
        SettingRead = New Language()
        Try
            Using fs As New System.IO.FileStream(strFileName, System.IO.FileMode.Open)
                SettingRead = DirectCast(SettingSerializer.Deserialize(fs), Language)
            End Using
        Catch
        End Try
    End Function
End Class
