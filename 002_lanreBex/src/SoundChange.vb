''' <summary>
''' Lets the user choose, clear and preview the sound stored in the settings' SoundNoodle entry.
''' Each button handler reads the settings fresh with SettingRead, changes SoundNoodle, writes them
''' back with SettingWrite, and then calls DisplayReset so the label matches the stored path. Load
''' sets the button and label captions and the title from a language XML named by the settings, and
''' leaves the existing captions when that read returns Nothing. The shared player is stopped when
''' the form is disposed.
''' </summary>
Public Class SoundChange
    ''' <summary>
    ''' One player instance serves preview playback and the Disposed handler, which stops it so a
    ''' preview does not keep playing after the form is gone.
    ''' </summary>
    Private Sound As New PluginNoodle.PluginNoodle


    Private Sub SoundChange_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        Sound.StopSound()
    End Sub

    Private Sub SoundChange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'メディアダイアログ初期化
        ofdSound.Title = "音声の選択"
        ofdSound.Filter = "再生できるファイル(*.wav;*.mp3)|*.wav;*.mp3"
        ' The language file is read from a relative "lang/" path, so the dialog must not leave the
        ' working directory changed.
        ofdSound.RestoreDirectory = True

        '画面初期化
        DisplayReset()

        '設定
        Dim StngO As New Settings
        Dim Stng As Settings = StngO.SettingRead
        Dim Lang As New Language
        Lang = Lang.SettingRead("lang/" & Stng.Lang & ".xml")
        If Not (IsNothing(Lang)) Then
            '表示用メッセージ
            btnTimerAlarmStartStopPlay.Text = Lang.SoundEffectPlay
            btnTimerAlarmStartStopReset.Text = Lang.SoundEffectReset
            btnTimerAlarmStartStopChange.Text = Lang.SoundEffectChange
            lblTimerAlarmAlarmDisp.Text = Lang.SoundEffectInputAlarm
            Me.Text = Lang.SoundEffectTitle
        End If

    End Sub

    Private Sub DisplayReset()
        Dim StngO As New Settings
        Dim Stng As Settings = StngO.SettingRead

        ' A stored path that no longer exists, or the empty path left by a reset, shows as
        ' "Default" instead of a file name.
        lblTimerAlarmAlarm.Text = IIf(System.IO.File.Exists(Stng.SoundNoodle), Me.getFilename(Stng.SoundNoodle), "Default")

    End Sub

    ''' <summary>
    ''' 変更されたファイル名表示
    ''' </summary>
    Private Function getFilename(ByVal strBaseFilename As String) As String
        Dim FileViewWork As String = ""

        ' A 60-character path becomes its first 10 characters, then "...", then its last 30, for
        ' 43 characters in all. A path of 50 characters or fewer is shown whole.
        If 50 < strBaseFilename.Length Then
            FileViewWork &= strBaseFilename.Substring(0, 10) & "..."
            FileViewWork &= strBaseFilename.Substring(strBaseFilename.Length - 30, 30)
        Else
            FileViewWork = strBaseFilename
        End If
        Return FileViewWork
    End Function

    Private Sub btnTimerAlarmStartStopReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimerAlarmStartStopReset.Click
        Dim StngO As New Settings
        Dim Stng As Settings = StngO.SettingRead
        ' An empty path makes DisplayReset show "Default".
        Stng.SoundNoodle = ""
        Stng.SettingWrite()

        DisplayReset()
    End Sub

    Private Sub btnTimerAlarmStartStopChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimerAlarmStartStopChange.Click
        ' Clearing FileName stops the previous choice from being preselected. On cancel nothing is
        ' written, but the label is still refreshed.
        ofdSound.FileName = ""
        If DialogResult.OK = ofdSound.ShowDialog Then
            Dim StngO As New Settings
            Dim Stng As Settings = StngO.SettingRead
            Stng.SoundNoodle = ofdSound.FileName
            Stng.SettingWrite()
        End If
        DisplayReset()
    End Sub

    Private Sub btnTimerAlarmStartStopPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimerAlarmStartStopPlay.Click
        Sound.PlaySound("SoundNoodle")
    End Sub

End Class
