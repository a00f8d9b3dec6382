Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' The stopwatch's menu and tooltip texts, read from Plugin/PluginSTW&lt;lang&gt;.xml; an entry
''' missing from the file keeps the Japanese default.
''' </summary>
Public Class Language
    Public PluginName As String = "ストップウォッチ"
    Public PluginNameToolTip As String = "ストップウォッチを表示します"
    Public StartButtonToolTip As String = "スタート"
    Public StopButtonToolTip As String = "ストップ"
    Public ResetButtonToolTip As String = "リセット"
    Public CloseButtonToolTip As String = "閉じる"
    Public MinimumButtonToolTip As String = "最小化"

    Public Function SettingRead(ByVal strFileName As String) As Language
        Dim xs1 As New XmlSerializer(GetType(Language))
        SettingRead = New Language
        Try
            Using fs1 As New FileStream(strFileName, FileMode.Open)
                SettingRead = CType(xs1.Deserialize(fs1), Language)
            End Using
        Catch
        End Try
    End Function
End Class
