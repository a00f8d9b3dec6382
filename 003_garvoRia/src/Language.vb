' Holds the display strings for the time-signal plugin's menu and sound dialog, and saves or loads
' them as XML through XmlSerializer, which writes every public field here. SettingRead is called
' on a throwaway instance and returns either the deserialized object or, when the file is missing
' or unreadable, a fresh instance holding the built-in defaults.
Option Strict On
Option Explicit On 
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.IO
Public Class Language
    Public PluginName As String = "時報"
    Public PluginNameToolTip As String = ""
    Public SoundEffectTitle As String = "効果音変更"
    Public SoundEffectCommonTab As String = "共通"
    Public SoundEffectAlarmTab As String = "アラーム"
    Public SoundEffectPlay As String = "再生"
    Public SoundEffectReset As String = "リセット"
    Public SoundEffectChange As String = "変更"
    Public SoundEffectInputNumeric As String = "数字入力"
    Public SoundEffectInputSubmit As String = "決定"
    Public SoundEffectInputClose As String = "閉じる"
    Public SoundEffectInputSignal As String = "時報"
    Public SoundEffectInputAlarm As String = "アラーム"
    Public SoundEffect As String = "アラーム音変更"
    Public SoundEffectToolTip As String = ""
    Public Sub New()
    End Sub
    '***************************************
    '設定を書き込み
    '***************************************
    Public Sub SettingWrite(ByVal strFileName As String)
        Dim xs1 As New XmlSerializer(GetType(Language))
        ' FileMode.Create truncates an existing file, so the whole object replaces the previous
        ' contents.
        Dim fs1 As New FileStream(strFileName, FileMode.Create)
        xs1.Serialize(fs1, Me)
        fs1.Close()
    End Sub
    '***************************************
    '設定を読み込み
    '***************************************
    Public Function SettingRead(ByVal strFileName As String) As Language
        Dim xs1 As New XmlSerializer(GetType(Language))
        ' This is the result returned when opening or deserializing fails, since the bare Catch
        ' swallows every exception.
        SettingRead = New Language
        Try
            Using fs1 As New FileStream(strFileName, FileMode.Open)
                SettingRead = CType(xs1.Deserialize(fs1), Language)
            End Using
        Catch
        End Try
    End Function
End Class
