' Implements a host plugin that plays an hourly chime and shows a message when the hour turns. The
' host calls Init once to obtain the menu, then calls Clock on each clock update. Clock rereads
' Settings when the minute changes, starts a chime in the first seconds of each hour, and uses
' flgTimeSignal to keep that to one chime until a reset window later in the minute. PlaySound and
' StopSound share strLastPlaySound to know whether the current sound runs through MCI or through
' My.Computer.Audio. Menu clicks either toggle and persist the enabled setting or open the
' sound-change form.
Option Explicit On 
Imports SolmeTix.Plugin
Imports System.Runtime.InteropServices
Imports System.IO
Namespace PluginTimeSignal
Public Class PluginTimeSignal
    Implements IPlugin_1
    '**********************************************
    '変数の設定
    '**********************************************
    Private _mainForm As Form
    Private _host As IPluginHost_1
    Private mnuMenu As New ToolStripMenuItem()
    Private mnuChangeSound As New ToolStripMenuItem()
    ''' <summary>
    ''' True from the moment a chime starts until the reset window (hh:00:10 to hh:00:15) clears it,
    ''' so repeated Clock calls inside one start window play only one chime.
    ''' </summary>
    Public flgTimeSignal As Boolean = False '時報実行中フラグ
    ''' <summary>
    ''' Cached copy of the saved settings, refreshed by Clock once per new minute and by
    ''' TimerSignal.
    ''' </summary>
    Dim settingPlugin As Settings
    ''' <summary>
    ''' Starts at -1, a value no minute has, so the first Clock call reads the settings; TimerSignal
    ''' resets it to force a reread.
    ''' </summary>
    Dim intLastMinute As Integer = -1 '最後に設定読み込んだとき時刻（分）
    ''' <summary>
    ''' Key passed to PlaySound; it selects the configured file and also serves as the MCI alias.
    ''' </summary>
    Public strSoundTimeSignal As String = "SoundTimeSignal"
    ''' <summary>
    ''' Alias of the sound opened through MCI, or empty when the last sound went through
    ''' My.Computer.Audio or was stopped.
    ''' </summary>
    Dim strLastPlaySound As String = "" '最後に再生した音楽

    '**********************************************
    'mcisendstringのAPI宣言
    '**********************************************
    Private Declare Ansi Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" _
    (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, _
    ByVal uReturnLength As Integer, ByVal hwndCallback As Integer) As Integer

#Region "IPlugin_1 メンバ"
    '**********************************************
    'プラグイン名の取得
    '**********************************************
    Public ReadOnly Property Name() As String Implements IPlugin_1.Name
        Get
            Return "時報"
        End Get
    End Property
    '**********************************************
    'バージョンの取得
    '**********************************************
    Public ReadOnly Property Version() As String Implements IPlugin_1.Version
        Get
            Return System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
        End Get
    End Property
    '**********************************************
    'プラグインの説明を取得
    '**********************************************
    Public ReadOnly Property Description() As String Implements IPlugin_1.Description
        Get
            Return "毎正時を音を鳴らしてお知らせします"
        End Get
    End Property
    '**********************************************
    'ホスト
    '**********************************************
    Public Property Host() As IPluginHost_1 Implements IPlugin_1.Host
        Set(ByVal value As IPluginHost_1)
            _host = value
        End Set
        Get
            Return _host
        End Get
    End Property
    '*********************************************
    'プラグイン初期化処理
    '*********************************************
    Public Function Init() As System.Windows.Forms.ToolStripMenuItem Implements IPlugin_1.Init
        ' Clicking the top item toggles the chime on or off; the single drop-down item opens the
        ' sound form.
        AddHandler mnuMenu.Click, AddressOf TimerSignal
        mnuMenu.Text = Me.Name
        mnuMenu.ToolTipText = Me.Description
        ' The check mark shows the saved setting.
        mnuMenu.Checked = New Settings().SettingRead().flgTimeSignal

        mnuChangeSound.Text = "アラーム音変更"
        mnuMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuChangeSound})
        AddHandler mnuChangeSound.Click, AddressOf ChangeSound
        Return mnuMenu
    End Function
    '*********************************************************
    '時計更新のたびにコール(起動時以外に１分毎に呼ばれる)
    '*********************************************************
    Public Sub Clock(ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intWeek As Integer, ByVal intDay As Integer, ByVal intHour As Integer, ByVal intMinute As Integer, ByVal intSecond As Integer) Implements IPlugin_1.Clock
        ' The XML is reread only when the minute differs from the previous call, not on every
        ' call.
        If intLastMinute <> intMinute Then
            settingPlugin = New Settings().SettingRead() '設定読み込み
        End If
        intLastMinute = intMinute
        ' When the saved setting is off, neither branch runs, so flgTimeSignal keeps whatever
        ' value it last had.
        If settingPlugin.flgTimeSignal = True And flgTimeSignal = False Then
            Dim intStartTime As Integer '開始時刻
            Dim intEndTime As Integer '終了時刻
            Dim intBreakTime As Integer '中止時刻
            '現在時刻の5秒後～のとき
            Dim breakHour As Integer = intHour
            Dim breakMinute As Integer = intMinute
            ' The break time is the current time minus 5 seconds, borrowing from minutes and
            ' hours; at 00:00:02 it becomes 23:59:57.
            Dim breakSecond As Integer = intSecond - 5
            If breakSecond < 0 Then
                breakMinute -= 1
                breakSecond += 60
            End If
            If breakMinute < 0 Then
                breakHour -= 1
                breakMinute += 60
            End If
            If breakHour < 0 Then
                breakHour += 24
            End If
            '開始時刻と中止時刻を設定
            intStartTime = CInt(Format(intHour, "00") & Format(intMinute, "00") & _
            Format(intSecond, "00"))
            intEndTime = CInt(Format(intHour, "00") & Format(0, "00") & _
            Format(0, "00"))
            intBreakTime = CInt(Format(breakHour, "00") & Format(breakMinute, "00") & _
            Format(breakSecond, "00"))
            '開始時刻から中止時刻以内である場合はアラーム実行
            ' A break time above the start time lies in the day before, as at 00:00:02.
            If intStartTime >= intEndTime And (intEndTime >= intBreakTime Or intBreakTime > intStartTime) And flgTimeSignal = False Then
                flgTimeSignal = True
                PlaySound(strSoundTimeSignal)
                ' ResultMessage stops the sound whatever id it receives; the flag stays set until
                ' the reset window, so a reply inside the start window does not chime again.
                _host.ShowMessage(Me, "時報", intHour.ToString & "時になりました", 3, "TimeSignal")
            End If
        ElseIf settingPlugin.flgTimeSignal = True And flgTimeSignal = True Then
            'アラームエンドフラグがオンのとき
            '現在時刻の10秒後よりも後のとき
            Dim datNow As Date = Date.Now
            Dim intStartTime As Integer
            Dim intEndTime As Integer
            Dim intBreakTime As Integer
            Dim checkHour As Integer = datNow.Hour
            Dim checkMinute As Integer = datNow.Minute
            Dim checkSecond As Integer = datNow.Second - 10
            If checkSecond < 0 Then
                checkMinute -= 1
                checkSecond += 60
            End If
            If checkMinute < 0 Then
                checkHour -= 1
                checkMinute += 60
            End If
            If checkHour < 0 Then
                checkHour += 24
            End If
            Dim breakHour As Integer = checkHour
            Dim breakMinute As Integer = checkMinute
            Dim breakSecond As Integer = checkSecond - 5
            If breakSecond < 0 Then
                breakMinute -= 1
                breakSecond += 60
            End If
            If breakMinute < 0 Then
                breakHour -= 1
                breakMinute += 60
            End If
            If breakHour < 0 Then
                breakHour += 24
            End If
            intStartTime = CInt(Format(checkHour, "00") & Format(checkMinute, "00") & _
            Format(checkSecond, "00"))
            intEndTime = CInt(Format(checkHour, "00") & Format(0, "00") & _
            Format(0, "00"))
            intBreakTime = CInt(Format(breakHour, "00") & Format(breakMinute, "00") & _
            Format(breakSecond, "00"))
            ' Same test applied to now minus 10 seconds, so the flag clears only between hh:00:10
            ' and hh:00:15. At 14:00:12, Start is 140002, End is 140000 and Break is 135957, so
            ' the flag clears; at 00:00:12 Break is 235957, in the day before, and it clears too.
            If intStartTime >= intEndTime And (intEndTime >= intBreakTime Or intBreakTime > intStartTime) Then
                flgTimeSignal = False
            End If
        End If
    End Sub
    '***************************************
    'プラグイン初期化は使わない
    '***************************************
    Public Sub Initialize() Implements IPlugin_1.Initialize
    End Sub
    '***************************************
    'スキンのデータを初期化
    '***************************************
    Public Sub SkinInit(ByVal strSkinName As String) Implements IPlugin_1.SkinInit
    End Sub
    '***************************************
    'スキンの読み込みが終わったときに発行
    '***************************************
    Public Sub SkinLoad(ByVal strSkinName As String) Implements IPlugin_1.SkinLoad

    End Sub
    '***************************************
    '言語変更
    '***************************************
    Public Sub ChangeLanguage(ByVal strLangName As String) Implements IPlugin_1.ChangeLanguage
        ' Without a language file for the requested name, nothing changes, not even the saved
        ' Lang.
        If File.Exists("Plugin/PluginTimeSignal" & strLangName & ".xml") = False Then
            Exit Sub
        End If
        Dim objLanguage As Language
        ' The chosen language is saved before its strings are loaded.
        Dim setting As Settings = New Settings().SettingRead()
        setting.Lang = strLangName
        setting.SettingWrite()
        objLanguage = New Language
        ' A file that fails to parse yields the built-in default strings instead of an exception.
        objLanguage = objLanguage.SettingRead("Plugin/PluginTimeSignal" & strLangName & ".xml")
        mnuMenu.Text = objLanguage.PluginName
        mnuMenu.ToolTipText = objLanguage.PluginNameToolTip
        mnuChangeSound.Text = objLanguage.SoundEffect
        mnuChangeSound.ToolTipText = objLanguage.SoundEffectToolTip
    End Sub
    '***************************************
    'メッセージから結果を受け取る(フックのパス名、結果)
    '***************************************
    Public Sub ResultMessage(ByVal Messageid As String) Implements IPlugin_1.ResultMessage
        ' Any message result stops the current chime; Messageid is not checked.
        StopSound()
    End Sub
    '***************************************
    'プラグイン開放処理
    '***************************************
    Public Sub Unload() Implements IPlugin_1.Unload
    End Sub

#End Region
    '***************************************
    'サウンド再生
    '***************************************
    Public Sub PlaySound(ByVal strFile As String, ByVal PlayMode As AudioPlayMode)
        Dim flgFile As Boolean = False
        Dim Stream As System.IO.UnmanagedMemoryStream
        Dim strFileSound As String = strFile
        ' The embedded resource is the fallback whenever no existing custom file is configured for
        ' the key.
        Stream = My.Resources.SoundTimeSignal
        Dim setting As Settings = New Settings().SettingRead()
        '再生ファイル設定がある場合
        Select Case strFile
            Case "SoundTimeSignal"
                If File.Exists(setting.SoundTimeSignal) = True Then
                    flgFile = True
                    strFile = setting.SoundTimeSignal
                Else
                    Stream = My.Resources.SoundTimeSignal
                End If
        End Select
        Try
            If flgFile Then
                ' The previous sound is stopped and its MCI alias closed first, so the same alias
                ' can be opened again for the new file.
                StopSound()
                ' The path is quoted so spaces survive, and it is opened under the original key as
                ' alias; Play then addresses it by that alias.
                mciSendString("Open " & """" & strFile.Replace("\", "\\") & """" & " Alias " & strFileSound & " ", "", 0, 0)
                mciSendString("Play " & strFileSound & " ", "", 0, 0)
                ' Recording the alias tells StopSound to stop and close through MCI next time.
                strLastPlaySound = strFileSound
            Else
                StopSound()
                ' Clock uses the one-argument overload, so this runs in Background mode and
                ' returns at once while the sound plays.
                My.Computer.Audio.Play(Stream, PlayMode)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Sub PlaySound(ByVal strFile As String)
        PlaySound(strFile, AudioPlayMode.Background)
    End Sub
    ''' <summary>
    ''' Stops whichever player the last PlaySound used, chosen by whether an MCI alias is recorded.
    ''' It then clears the record, so a second call falls back to My.Computer.Audio.Stop.
    ''' </summary>
    Public Sub StopSound()
        If strLastPlaySound = "" Then
            My.Computer.Audio.Stop()
        Else
            mciSendString("Stop " & strLastPlaySound & " ", "", 0, 0)
            mciSendString("Close " & strLastPlaySound & " ", "", 0, 0)
        End If
        strLastPlaySound = ""
    End Sub
    ''' <summary>
    ''' Toggles the check mark and saves it as the enabled setting, rereading the file first so the
    ''' other saved values are kept.
    ''' </summary>
    Private Sub TimerSignal(ByVal sender As Object, ByVal e As EventArgs)
        mnuMenu.Checked = (mnuMenu.Checked = False)
        settingPlugin = New Settings().SettingRead() '設定読み込み
        settingPlugin.flgTimeSignal = mnuMenu.Checked
        settingPlugin.SettingWrite()
        ' Forces the next Clock call to reload the settings from the file.
        intLastMinute = -1
    End Sub
    '*****************************
    '効果音変更
    '*****************************
    Private Sub ChangeSound(ByVal sender As Object, ByVal e As EventArgs)
        '------------------------------------------------------------
        '現在フォームを所有しているかどうか判定
        If _mainForm IsNot Nothing Then
            '所有している場合

            '閉じられているかどうか判定
            If _mainForm.IsDisposed = False Then
                'すでに開かれている場合は最前面に移動して終了
                _mainForm.Activate()
                Exit Sub
            End If

        End If

        '------------------------------------------------------------
        'フォームを生成
        _mainForm = New SoundChange()
        ' The host's main form becomes the owner, so the sound form stays above it and minimizes
        ' with it. A form closed earlier is disposed and is replaced here by a new one.
        _mainForm.Owner = _host.MainForm
        _mainForm.Show()
    End Sub
End Class
End Namespace
