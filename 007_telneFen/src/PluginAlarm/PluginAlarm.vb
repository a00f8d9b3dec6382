' Implements an alarm plugin for a host that calls Clock on every clock tick. Clock reloads the
' alarm slots from the settings file when the minute changes. It checks slots 1 to 10 against the
' current time. When one is due, it plays a sound in a loop and asks the host to show a message.
' Two flags link the ticks: flgAlarmAlert blocks further alarms while one is active, and
' flgAlarmAlertStop arms an automatic stop of the sound. Sounds come either from embedded
' resources through My.Computer.Audio or from files through the winmm MCI interface, and
' strLastPlaySound tells StopSound which of the two to stop.
Imports System
Imports System.Runtime.InteropServices


Namespace PluginAlarm
''' <summary>
''' プラグイン部品
''' </summary>
''' <remarks>
''' 
''' </remarks>
Public Class PluginAlarm
    Implements SolmeTix.Plugin.IPlugin_1

    ''' <summary>
    ''' フォーム
    ''' </summary>
    ''' <remarks></remarks>
    Private _mainForm As Form

#Region "プロパティ"

    ''' <summary>
    ''' モジュールの共通機能の入り口
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Private _host As SolmeTix.Plugin.IPluginHost_1

    ''' <summary>
    ''' Set when a slot fires; while True no slot can fire. Clock clears it when the current time is
    ''' 10 to 15 seconds past the time of any slot it checks.
    ''' </summary>
    Public flgAlarmAlert As Boolean = False


    ''' <summary>
    ''' Arms the automatic stop: Clock clears it and stops the sound 10 to 15 seconds after the
    ''' alarm time, and ResultMessage clears it on any reply.
    ''' </summary>
    Public flgAlarmAlertStop As Boolean = False

#End Region

    ''' <summary>
    ''' プラグイン
    ''' </summary>
    ''' <remarks></remarks>
    Private settingPlugin As Settings

    ''' <summary>
    ''' メニュー
    ''' </summary>
    ''' <remarks></remarks>
    Private mnuMenu As New ToolStripMenuItem

    Public strSoundInput As String = "SoundInput"
    Public strSoundInputSubmit As String = "SoundInputSubmit"
    Public strSoundWindowClose As String = "SoundWindowClose"
    Public strSoundAlarm As String = "SoundAlarm"
    Public strSoundTimeSignal As String = "SoundTimeSignal"

    ''' <summary>
    ''' ANSI entry of the MCI command interface; every call here passes no return buffer and no
    ''' callback, so results are discarded.
    ''' </summary>
    Private Declare Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" ( _
      ByVal lpstrCommand As String, _
      ByVal lpstrReturnString As String, _
      ByVal uReturnLength As Integer, _
      ByVal hwndCallback As Integer) As Integer
    ''' <summary>
    ''' MCI alias of the file currently open; empty means any sound came from My.Computer.Audio,
    ''' which decides the branch StopSound takes.
    ''' </summary>
    Private strLastPlaySound As String = ""

#Region "機能"

    Public ReadOnly Property Name() As String Implements SolmeTix.Plugin.IPlugin_1.Name
        '-----------------------------------------------------------------------
        ' モジュール名
        '-----------------------------------------------------------------------
        Get
            Return "アラーム"
        End Get
    End Property

    Public ReadOnly Property Version() As String Implements SolmeTix.Plugin.IPlugin_1.Version
        '-----------------------------------------------------------------------
        ' バージョン
        '-----------------------------------------------------------------------
        Get
            Return System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements SolmeTix.Plugin.IPlugin_1.Description
        '-----------------------------------------------------------------------
        ' モジュール説明文
        '-----------------------------------------------------------------------
        Get
            Return "指定時刻にアラームを鳴らします"
        End Get
    End Property

    ''' <summary>
    ''' Minute seen on the previous Clock call; a change forces a settings reload, and setting it to
    ''' -1 forces one on the next tick.
    ''' </summary>
    Private intLastMinute As Integer
    Public Sub Clock(ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intWeek As Integer, ByVal intDay As Integer, ByVal intHour As Integer, ByVal intMinute As Integer, ByVal intSecond As Integer) Implements SolmeTix.Plugin.IPlugin_1.Clock
        '------------------------------------
        '時計が進んだこを知らせます
        '------------------------------------
        Dim strAlarm As String
        Dim i As Integer

        Dim flgAlarm As Boolean
        Dim flgEveryday As Boolean

        Dim SoundAlarm As String

        ' Reload at most once per minute, or on the first call when nothing is cached yet, so
        ' edits to the settings file take effect within about a minute.
        If intLastMinute <> intMinute OrElse settingPlugin Is Nothing Then
            settingPlugin = New Settings().SettingRead()
        End If
        intLastMinute = intMinute

        ' Slots start at 1 because index 0 of a default Settings array is Nothing.
        For i = 1 To 10
            strAlarm = settingPlugin.AlarmSettings(i).strAlarm
            flgAlarm = settingPlugin.AlarmSettings(i).flgAlarm
            flgEveryday = settingPlugin.AlarmSettings(i).flgEveryday

            SoundAlarm = settingPlugin.AlarmSettings(i).SoundAlarm

            ' Only an enabled slot can fire, and only when no alarm is active, which also stops
            ' the same slot firing again on later ticks inside its window.
            If flgAlarm = True And flgAlarmAlert = False Then
                ' strAlarm must hold three numeric parts split by colons; otherwise indexing or
                ' CInt throws out of Clock.
                Dim arrAlarm As String() = strAlarm.Split(":")
                Dim alarmHour As Integer = CInt(arrAlarm(0))
                Dim alarmMinute As Integer = CInt(arrAlarm(1))
                Dim alarmSecond As Integer = CInt(arrAlarm(2))


                ' Times are compared as HHMMSS integers: two-digit strings are concatenated, then
                ' converted, e.g. 07:30:03 gives "073003", which becomes 73003.
                Dim intCheckTime As Integer = Format(intHour, "00") & Format(intMinute, "00") & Format(intSecond, "00")

                '表示アラーム
                Dim intAlarmTime As Integer = Format(alarmHour, "00") & Format(alarmMinute, "00") & Format(alarmSecond, "00")

                Dim breakHour As Integer = intHour
                Dim breakMinute As Integer = intMinute
                ' Lower edge of the window is now minus 5 seconds, borrowing from minutes and
                ' hours, e.g. 07:30:03 gives 07:29:58.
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

                Dim intBreakTime As Integer = Format(breakHour, "00") & Format(breakMinute, "00") & Format(breakSecond, "00")

                ' The slot fires when its time lies in the last 5 seconds, inclusive: at 07:30:03
                ' an alarm of 07:30:00 passes, since 73003 >= 73000 >= 72958.
                If intCheckTime >= intAlarmTime And intAlarmTime >= intBreakTime Then
                    flgAlarmAlert = True


                    ' Everyday slots stay enabled. A one-time slot is switched off in a freshly
                    ' read copy, which is written back; later iterations of this loop read that
                    ' copy, and the -1 forces another reload on the next tick.
                    If flgEveryday = True Then
                    Else
                        '設定の読み込み
                        settingPlugin = New Settings().SettingRead()
                        settingPlugin.AlarmSettings(i).flgAlarm = False
                        settingPlugin.SettingWrite()
                        intLastMinute = -1
                    End If

                    ' BackgroundLoop affects only resource playback; the file branch of PlaySound
                    ' ignores PlayMode.
                    PlaySound(SoundAlarm, AudioPlayMode.BackgroundLoop)
                    ' The host's reply to this message arrives through ResultMessage, which stops
                    ' the sound.
                    _host.ShowMessage(Me, "Alarm", "時間になりました", -1, "Alarm")

                    flgAlarmAlertStop = True
                End If
            ElseIf flgAlarmAlert = True Then
                Dim checkHour As Integer = intHour
                Dim checkMinute As Integer = intMinute
                Dim checkSecond As Integer = intSecond - 10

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


                Dim arrAlarm As String() = strAlarm.Split(":")
                Dim alarmHour As Integer = CInt(arrAlarm(0))
                Dim alarmMinute As Integer = CInt(arrAlarm(1))
                Dim alarmSecond As Integer = CInt(arrAlarm(2))


                Dim intCheckTime As Integer = Format(checkHour, "00") & Format(checkMinute, "00") & Format(checkSecond, "00")
                Dim intAlarmTime As Integer = Format(alarmHour, "00") & Format(alarmMinute, "00") & Format(alarmSecond, "00")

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

                Dim intBreakTime As Integer = Format(breakHour, "00") & Format(breakMinute, "00") & Format(breakSecond, "00")

                If intCheckTime >= intAlarmTime And intAlarmTime >= intBreakTime Then
                    ' Releases the single-alarm lock, so slots can fire again; a one-time slot
                    ' that switched itself off releases it too.
                    flgAlarmAlert = False
                End If
            End If

            ' Uses the same 10 to 15 second window, but only for slots enabled at this tick; it
            ' runs after the branch above, so both can act on the same tick.
            If flgAlarm = True And flgAlarmAlertStop = True Then
                Dim checkHour As Integer = intHour
                Dim checkMinute As Integer = intMinute
                Dim checkSecond As Integer = intSecond - 10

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


                Dim arrAlarm As String() = strAlarm.Split(":")
                Dim alarmHour As Integer = CInt(arrAlarm(0))
                Dim alarmMinute As Integer = CInt(arrAlarm(1))
                Dim alarmSecond As Integer = CInt(arrAlarm(2))


                Dim intCheckTime As Integer = Format(checkHour, "00") & Format(checkMinute, "00") & Format(checkSecond, "00")
                Dim intAlarmTime As Integer = Format(alarmHour, "00") & Format(alarmMinute, "00") & Format(alarmSecond, "00")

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

                Dim intBreakTime As Integer = Format(breakHour, "00") & Format(breakMinute, "00") & Format(breakSecond, "00")

                If intCheckTime >= intAlarmTime And intAlarmTime >= intBreakTime Then
                    flgAlarmAlertStop = False

                    StopSound()
                End If
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Must be set before Clock fires an alarm or the menu opens the window, since both use _host.
    ''' </summary>
    Public Property Host() As SolmeTix.Plugin.IPluginHost_1 Implements SolmeTix.Plugin.IPlugin_1.Host
        '-----------------------------------------------------------------------
        ' ホスト
        '-----------------------------------------------------------------------
        Set(ByVal value As SolmeTix.Plugin.IPluginHost_1)
            _host = value
        End Set
        Get
            Return _host
        End Get
    End Property

    ''' <summary>
    ''' Click gets two handlers, run in the order added: the first stops any sound, the second opens
    ''' or activates the alarm window.
    ''' </summary>
    Public Function Init() As ToolStripMenuItem Implements SolmeTix.Plugin.IPlugin_1.Init
        '-----------------------------------------------------------------------
        ' 初期化
        ' - メニュー項目の定義
        '-----------------------------------------------------------------------
        AddHandler mnuMenu.Click, AddressOf TimerAlarmStop

        mnuMenu.Text = Name
        mnuMenu.ToolTipText = Description
        AddHandler mnuMenu.Click, AddressOf ChangeTime
        Return (mnuMenu)
    End Function

    Public Sub Initialize() Implements SolmeTix.Plugin.IPlugin_1.Initialize
        '-----------------------------------------------------------------------
        ' スキン読み込みや設定ファイル読み込み
        '-----------------------------------------------------------------------
    End Sub

    Public Sub SkinInit(ByVal strSkinName As String) Implements SolmeTix.Plugin.IPlugin_1.SkinInit
        '-----------------------------------------------------------------------
        ' 初期化でスキンを読み込む時に呼ばれる関数
        '-----------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Does nothing unless the language file exists. The local settingPlugin shadows the field, so
    ''' Clock sees the new Lang only after its next reload.
    ''' </summary>
    Public Sub ChangeLanguage(ByVal strLangName As String) Implements SolmeTix.Plugin.IPlugin_1.ChangeLanguage
        '-----------------------------------------------------------------------
        ' 言語変更時に呼ばれる関数
        '-----------------------------------------------------------------------
        If System.IO.File.Exists("Plugin/PluginAlarm" & strLangName & ".xml") = False Then
            Exit Sub
        End If

        '設定の読み込み
        Dim settingPlugin As Settings = New Settings().SettingRead()
        settingPlugin.Lang = strLangName
        settingPlugin.SettingWrite()


        '表示を変更
        Dim objLanguage As Language
        objLanguage = New Language
        objLanguage = objLanguage.SettingRead("Plugin/PluginAlarm" & strLangName & ".xml")

        mnuMenu.Text = objLanguage.PluginName
        mnuMenu.ToolTipText = objLanguage.PluginNameToolTip
    End Sub

    Public Sub SkinLoad(ByVal strSkinName As String) Implements SolmeTix.Plugin.IPlugin_1.SkinLoad
    End Sub

    ''' <summary>
    ''' Any reply stops the sound and cancels the automatic stop. flgAlarmAlert is cleared by Clock
    ''' 10 to 15 seconds after the alarm time, for a one-time slot as well.
    ''' </summary>
    Public Sub ResultMessage(ByVal strMessageid As String) Implements SolmeTix.Plugin.IPlugin_1.ResultMessage
        '-----------------------------------------------------------------------
        ' ShowMessageに対する返事
        '-----------------------------------------------------------------------
        flgAlarmAlertStop = False
        StopSound()
    End Sub

#End Region

#Region "内部処理"

    ''' <summary>
    ''' Unload イベントに呼ばれます
    ''' </summary>
    ''' <remarks>プラグインDLL解放前に行う処理をする</remarks>
    Public Sub Unload() Implements SolmeTix.Plugin.IPlugin_1.Unload
    End Sub



#End Region

#Region "音楽再生"

    ''' <summary>
    ''' Two literal names select embedded resources; any other string naming an existing file is
    ''' played through MCI; everything else, including an empty string, falls back to the SoundAlarm
    ''' resource.
    ''' </summary>
    Public Sub PlaySound(ByVal strFile As String, ByVal PlayMode As Microsoft.VisualBasic.AudioPlayMode)
        '-----------------------------------------------------------------------
        ' 音楽を再生する
        '-----------------------------------------------------------------------
        Dim flgFile As Boolean = False
        ' The initial resource is replaced in every branch except the file branch, which does not
        ' use the stream.
        Dim myStream As System.IO.UnmanagedMemoryStream = My.Resources.SoundInput

        Select Case strFile
            Case "SoundInput"
                myStream = My.Resources.SoundInput
            Case "SoundInputSubmit"
                myStream = My.Resources.SoundInputSubmit
            Case Else
                If System.IO.File.Exists(strFile) = True Then
                    flgFile = True
                Else
                    myStream = My.Resources.SoundAlarm
                End If
        End Select

        ' Stopping first means only one sound plays, and strLastPlaySound always describes the
        ' current sound.
        StopSound()

        Try
            If flgFile Then
                ' Alias is the path with backslashes doubled and spaces replaced by underscores,
                ' keeping it one token: C:\a b.wav becomes C:\\a_b.wav.
                Dim strAliasName As String = strFile.Replace("\", "\\").Replace(" ", "_")

                'ファイルを開く
                mciSendString("Open """ & strFile.Replace("\", "\\") & _
                """ Alias " & strAliasName & " ", "", 0, 0)

                'ループ再生
                mciSendString("Play " & strAliasName & " ", "", 0, 0)

                ' Recorded only when both MCI commands were sent; if they throw, the catch below
                ' swallows the error and the alias stays empty.
                strLastPlaySound = strAliasName
            Else
                'ループ再生
                My.Computer.Audio.Play(myStream, PlayMode)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Plays once in the background when the source is a resource.
    ''' </summary>
    Public Sub PlaySound(ByVal strFile As String)
        PlaySound(strFile, AudioPlayMode.Background)
    End Sub

    ''' <summary>
    ''' An empty alias means the sound came from My.Computer.Audio; otherwise the MCI device is
    ''' stopped and closed. The alias is cleared in both cases.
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
#End Region


    ''' <summary>
    ''' Keeps a single alarm window: it activates the existing one, or creates a new one owned by
    ''' the host's main form when none exists or the old one was disposed.
    ''' </summary>
    Private Sub ChangeTime(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _mainForm Is Nothing Then
            If Not _mainForm.IsDisposed Then
                _mainForm.Activate()
            Else
                _mainForm = New frmAlarm
                _mainForm.Owner = _host.MainForm
                _mainForm.Show()
            End If
        Else
            _mainForm = New frmAlarm
            _mainForm.Owner = _host.MainForm
            _mainForm.Show()
        End If
    End Sub
    ''' <summary>
    ''' Stops the sound but leaves flgAlarmAlertStop set, so Clock may still call StopSound later.
    ''' </summary>
    Private Sub TimerAlarmStop(ByVal sender As Object, ByVal e As System.EventArgs)
        StopSound()

    End Sub
End Class
End Namespace
