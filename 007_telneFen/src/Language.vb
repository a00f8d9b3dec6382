' Holds the plugin's user-interface strings, with Japanese defaults, and saves or loads them as an
' XML language file through XmlSerializer. SettingWrite serializes the current instance and
' replaces any existing file. SettingRead builds a new instance from a file and ignores the
' caller's own field values. It returns the built-in defaults whenever the file cannot be opened
' or parsed.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

''' <summary>
''' 言語用クラス
''' </summary>
''' <remarks></remarks>
Public Class Language
    ''' <summary>
    ''' Each public field becomes an XML element of the same name, so renaming a field breaks
    ''' existing language files. The trailing comments name the control each string is meant for.
    ''' </summary>
    Public PluginName As String = "アラーム"
    ''' <summary>
    ''' Tooltip strings default to empty.
    ''' </summary>
    Public PluginNameToolTip As String = ""                     'CheckBoxToopTips
    Public AlarmTitle As String = "アラーム設定"                     'Form
    Public AlarmSet As String = "アラームセット"                     'groupbox
    Public AlarmSetToolTip As String = ""                  'GroupBoxToolTip
    Public TabToolTip As String = ""                            'TabToolTip
    Public SoundPlay As String = "再生"                      'btnPlaySound
    Public SoundPlayToolTip As String = ""                          'btnPlaySoundToolTip
    Public SoundReset As String = "リセット"                      'btnSoundReset
    Public SoundResetToolTip As String = ""                     'btnSoundResetToolTip
    Public SoundChange As String = "変更"                       'btnSoundChange
    Public SoundChangeToolTip As String = ""                     'btnSoundChangeToolTip
    Public InputTime As String = "時間入力"         'InputTimeLable
    Public InputTimeToolTip As String = ""                     'InputTImeLableToolTip
    Public AlarmTypeToolTip As String = ""                      'AlarmOption
    Public btnOK As String = "決定"                    'btnOk
    Public btnOKToolTip As String = ""                      'btnOKToolTip
    Public CheckBoxHeader As String = "アラーム"                'txtHeader
    Public TabPageHeader As String = "アラーム"                  'TabPageHader
    Public EveryDay As String = "毎日お知らせ"   'rBtnEveryDay
    Public Once As String = "一回のみ"        'rBtnOnece
#Region "保存関数"
    ''' <summary>
    ''' 言語設定を出力します
    ''' </summary>
    ''' <param name="strFileName">言語ファイル</param>
    ''' <remarks></remarks>
    Public Sub SettingWrite(ByVal strFileName As String)
        'XmlSerializerオブジェクトの作成  
        Dim serializer As New _
            System.Xml.Serialization.XmlSerializer(GetType(Language))

        '書き込むファイルを開く(UTF-8 BOM無し)  
        Using fs As New System.IO.FileStream(strFileName, _
            System.IO.FileMode.Create)

            'シリアル化し、XMLファイルに保存する  
            serializer.Serialize(fs, Me)

            '閉じる  
        End Using
    End Sub
    ''' <summary>
    ''' 言語設定を取り出します
    ''' </summary>
    ''' <param name="strFileName">言語ファイル</param>
    ''' <returns>言語設定</returns>
    ''' <remarks></remarks>
    Public Function SettingRead(ByVal strFileName As String) As Language
        'XmlSerializerオブジェクトの作成  
        Dim serializer As New _
            System.Xml.Serialization.XmlSerializer(GetType(Language))

        ' Defaults are prepared first, so any failure below still returns a usable object.
        ' XmlSerializer also creates its result through this constructor, so elements missing from
        ' the file keep these initial values.
        Dim setting As New Language

        ' If the file is missing or locked, the outer Catch hides the error and the defaults are
        ' returned.
        Try
            '読み込むファイルを開く  
            Dim fs As New System.IO.FileStream(strFileName, _
                System.IO.FileMode.Open)

            ' If the XML is malformed, the inner Catch keeps the defaults and lets the stream
            ' still be closed below.
            Try
                '逆シリアル化し、オブジェクトに変換する  
                setting = CType(serializer.Deserialize(fs), _
                    Language)
            Catch ex As Exception

            End Try
            '閉じる  
            fs.Close()
        Catch

        End Try

        '言語設定を返す  
        Return setting
    End Function
#End Region
End Class
