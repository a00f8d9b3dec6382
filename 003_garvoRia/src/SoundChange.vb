' Lets the user choose, clear and preview the time-signal sound kept in the saved settings. Each
' button handler reads the settings afresh, changes only SoundTimeSignal, writes them back and
' then calls DisplayReset, which rereads the settings to refresh the label. Loading sets up the
' file dialog and applies localized texts when the language file can be read. The shared player is
' stopped when the form is disposed.
Imports System.IO
Imports garvoRia.PluginTimeSignal

Public Class SoundChange

    ''' <summary>
    ''' One player serves both the Play button and the Disposed handler, so a preview still playing
    ''' is stopped when the form closes.
    ''' </summary>
    Private Sound As New PluginTimeSignal.PluginTimeSignal

    Private Sub SoundChange_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Sound.StopSound()
    End Sub

    Private Sub SoundChange_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ダイアログボックスのタイトル
        ofdSound.Title = "音声の選択"
        ' [ファイルの種類]に表示される選択肢を指定する
        'フィルタ
        ofdSound.Filter = "再生できるファイル(*.wav;*.mp3)|*.wav;*.mp3"
        'ダイアログを閉じる前に現在のディレクトリを復元するようにする
        ofdSound.RestoreDirectory = True


        'ラベル表示
        DisplayReset()

        Dim SettingData As New Settings
        Dim SetData As Settings
        SetData = SettingData.SettingRead()

        Dim LangData As New Language
        ' The language file is chosen by the saved language code; if reading returns Nothing, the
        ' designer texts stay.
        LangData = LangData.SettingRead("lang/" & SetData.Lang & ".xml")
        If IsNothing(LangData) = False Then
            btnTimerTimeSignalPlay.Text = LangData.SoundEffectPlay
            btnTimerTimeSignalReset.Text = LangData.SoundEffectReset
            btnTimerTimeSignalChange.Text = LangData.SoundEffectChange
            lblTimerTimeSignalDisp.Text = LangData.SoundEffectInputSignal
            Text = LangData.SoundEffectTitle
        End If
    End Sub

    Private Sub DisplayReset()
        Dim SettingData As New Settings
        Dim SetData As Settings
        ' IIf evaluates both branches, so getFilename also runs for an empty or missing path,
        ' which the label then shows as Default.
        SetData = SettingData.SettingRead()

        'ラベル表示
        lblTimerTimeSignal.Text = IIf(File.Exists(SetData.SoundTimeSignal), getFilename(SetData.SoundTimeSignal), "Default")
    End Sub

    'ラベル短縮表示整形
    Private Function getFilename(ByVal strBaseFilename As String) As String
        Dim strSplitFilename As String
        strSplitFilename = ""
        ' A path over 50 characters becomes its first 10, "..." and its last 30, so an
        ' 80-character path shows as 43 characters.
        If strBaseFilename.Length > 50 Then
            strSplitFilename = strSplitFilename & strBaseFilename.Substring(0, 10) & "..."
            strSplitFilename = strSplitFilename & strBaseFilename.Substring(strBaseFilename.Length - 30, 30)
        Else
            strSplitFilename = strBaseFilename
        End If
        Return strSplitFilename
    End Function

    Private Sub btnTimerTimeSignalReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimerTimeSignalReset.Click
        Dim SettingData As New Settings
        Dim SetData As Settings
        SetData = SettingData.SettingRead()
        ' An empty path fails File.Exists, so the label falls back to Default.
        SetData.SoundTimeSignal = "" 'なにもいれない
        SetData.SettingWrite()
        DisplayReset()
    End Sub

    Private Sub btnTimerTimeSignalChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimerTimeSignalChange.Click
        ofdSound.FileName = ""
        'ダイアログを表示する
        If ofdSound.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim SettingData As New Settings
            Dim SetData As Settings
            SetData = SettingData.SettingRead()
            SetData.SoundTimeSignal = ofdSound.FileName
            SetData.SettingWrite()
        End If
        ' Runs even when the dialog is cancelled; it only rereads the unchanged settings.
        DisplayReset()
    End Sub

    Private Sub btnTimerTimeSignalPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimerTimeSignalPlay.Click
        ' Passes the setting's name, not the file path shown in the label.
        Sound.PlaySound("SoundTimeSignal")
    End Sub
End Class
