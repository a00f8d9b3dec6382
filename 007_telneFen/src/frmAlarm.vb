''' <summary>
''' Lets the user edit ten alarm slots and saves them with the other stored settings. On load it
''' collects the designer's per-slot controls into arrays indexed 1 to 10, applies localized texts
''' from a language XML chosen by the saved language setting, and copies the saved alarm flags into
''' the checkboxes and type combos. Each button handler works out its slot number from the clicked
''' button's name, edits the matching entry of objAlarmSettings, then calls DisplayReload to refresh
''' the time and sound labels. Edits stay in memory until OK copies the control states back and
''' writes the settings.
''' </summary>
Public Class frmAlarm

    ''' <summary>
    ''' Plays sounds for the play buttons; StopSound is called on it when the form is disposed.
    ''' </summary>
    Dim Sound As New PluginAlarm.PluginAlarm

#Region "変数"
    ''' <summary>
    ''' Each array declared with upper bound 10 has elements 0 to 10. Only 1 to 10 are filled, so an
    ''' index matches the two-digit suffix of the control names, and element 0 stays Nothing.
    ''' </summary>
    Dim objAlarmPlay(10) As Button
    Dim objAlarmReset(10) As Button
    Dim objAlarmChange(10) As Button
    Dim objTimeInput(10) As Button
    Dim objTime(10) As Label
    Dim objSoundPath(10) As Label
    Dim objAlarmType(10) As ComboBox
    Dim objTabPage(10) As TabPage
    Dim objAlarmCheck(10) As CheckBox
    ''' <summary>
    ''' Working copy of the alarm slots, expected to hold 11 entries with index 0 unused, matching
    ''' the control arrays. Button handlers change it directly, and only btnOK_Click writes it back
    ''' to storage.
    ''' </summary>
    Dim objAlarmSettings() As AlarmSetting
#End Region

    Private Sub frmAlarm_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Stops any sound started from a play button.
        Sound.StopSound()
    End Sub

#Region "起動処理"
    Private Sub frmAlarm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ver As String() = Sound.Version.Split("."c)
        lblVer.Text = "Alarm Plugin Ver." & ver(0) & "." & ver(1)

#Region "アクセスしやすいようオブジェクトを配列に格納する"
        'アラームのプレイボタン
        objAlarmPlay(1) = btnAlarmPlay01
        objAlarmPlay(2) = btnAlarmPlay02
        objAlarmPlay(3) = btnAlarmPlay03
        objAlarmPlay(4) = btnAlarmPlay04
        objAlarmPlay(5) = btnAlarmPlay05
        objAlarmPlay(6) = btnAlarmPlay06
        objAlarmPlay(7) = btnAlarmPlay07
        objAlarmPlay(8) = btnAlarmPlay08
        objAlarmPlay(9) = btnAlarmPlay09
        objAlarmPlay(10) = btnAlarmPlay10
        'アラームのリセットボタン
        objAlarmReset(1) = btnAlarmReset01
        objAlarmReset(2) = btnAlarmReset02
        objAlarmReset(3) = btnAlarmReset03
        objAlarmReset(4) = btnAlarmReset04
        objAlarmReset(5) = btnAlarmReset05
        objAlarmReset(6) = btnAlarmReset06
        objAlarmReset(7) = btnAlarmReset07
        objAlarmReset(8) = btnAlarmReset08
        objAlarmReset(9) = btnAlarmReset09
        objAlarmReset(10) = btnAlarmReset10
        'アラームの変更ボタン
        objAlarmChange(1) = btnAlarmChange01
        objAlarmChange(2) = btnAlarmChange02
        objAlarmChange(3) = btnAlarmChange03
        objAlarmChange(4) = btnAlarmChange04
        objAlarmChange(5) = btnAlarmChange05
        objAlarmChange(6) = btnAlarmChange06
        objAlarmChange(7) = btnAlarmChange07
        objAlarmChange(8) = btnAlarmChange08
        objAlarmChange(9) = btnAlarmChange09
        objAlarmChange(10) = btnAlarmChange10
        'アラームの時間入力ボタン
        objTimeInput(1) = btnTimeInput01
        objTimeInput(2) = btnTimeInput02
        objTimeInput(3) = btnTimeInput03
        objTimeInput(4) = btnTimeInput04
        objTimeInput(5) = btnTimeInput05
        objTimeInput(6) = btnTimeInput06
        objTimeInput(7) = btnTimeInput07
        objTimeInput(8) = btnTimeInput08
        objTimeInput(9) = btnTimeInput09
        objTimeInput(10) = btnTimeInput10
        'アラームの設定している時間のラベル
        objTime(1) = lblTime01
        objTime(2) = lblTime02
        objTime(3) = lblTime03
        objTime(4) = lblTime04
        objTime(5) = lblTime05
        objTime(6) = lblTime06
        objTime(7) = lblTime07
        objTime(8) = lblTime08
        objTime(9) = lblTime09
        objTime(10) = lblTime10
        'アラームのサウンドパスのラベル
        objSoundPath(1) = lblSoundPath01
        objSoundPath(2) = lblSoundPath02
        objSoundPath(3) = lblSoundPath03
        objSoundPath(4) = lblSoundPath04
        objSoundPath(5) = lblSoundPath05
        objSoundPath(6) = lblSoundPath06
        objSoundPath(7) = lblSoundPath07
        objSoundPath(8) = lblSoundPath08
        objSoundPath(9) = lblSoundPath09
        objSoundPath(10) = lblSoundPath10
        'アラームのタイプを指定するコンボボックス
        objAlarmType(1) = cboAlarmType01
        objAlarmType(2) = cboAlarmType02
        objAlarmType(3) = cboAlarmType03
        objAlarmType(4) = cboAlarmType04
        objAlarmType(5) = cboAlarmType05
        objAlarmType(6) = cboAlarmType06
        objAlarmType(7) = cboAlarmType07
        objAlarmType(8) = cboAlarmType08
        objAlarmType(9) = cboAlarmType09
        objAlarmType(10) = cboAlarmType10
        objTabPage(1) = TabPage01
        objTabPage(2) = TabPage02
        objTabPage(3) = TabPage03
        objTabPage(4) = TabPage04
        objTabPage(5) = TabPage05
        objTabPage(6) = TabPage06
        objTabPage(7) = TabPage07
        objTabPage(8) = TabPage08
        objTabPage(9) = TabPage09
        objTabPage(10) = TabPage10
        objAlarmCheck(1) = chkAlarmCheck01
        objAlarmCheck(2) = chkAlarmCheck02
        objAlarmCheck(3) = chkAlarmCheck03
        objAlarmCheck(4) = chkAlarmCheck04
        objAlarmCheck(5) = chkAlarmCheck05
        objAlarmCheck(6) = chkAlarmCheck06
        objAlarmCheck(7) = chkAlarmCheck07
        objAlarmCheck(8) = chkAlarmCheck08
        objAlarmCheck(9) = chkAlarmCheck09
        objAlarmCheck(10) = chkAlarmCheck10
#End Region

        '設定を読み込む
        Dim objSettings As New Settings
        Dim setSettings As Settings = objSettings.SettingRead

        '言語設定
        Dim objLanguage As New Language

        ' The file name is built by appending the language setting, so Lang "en" gives
        ' "Plugin/PluginAlarmen.xml". When SettingRead returns Nothing, the block below is skipped
        ' and the designer texts remain.
        objLanguage = objLanguage.SettingRead("Plugin/PluginAlarm" & setSettings.Lang & ".xml")

        If Not IsNothing(objLanguage) Then
            For i = 1 To 10
                objAlarmPlay(i).Text = objLanguage.SoundPlay
                AlarmToolTip.SetToolTip(objAlarmPlay(i), objLanguage.SoundPlayToolTip)
                objAlarmReset(i).Text = objLanguage.SoundReset
                AlarmToolTip.SetToolTip(objAlarmReset(i), objLanguage.SoundResetToolTip)
                objAlarmChange(i).Text = objLanguage.SoundChange
                AlarmToolTip.SetToolTip(objAlarmChange(i), objLanguage.SoundChangeToolTip)
                objTimeInput(i).Text = objLanguage.InputTime
                AlarmToolTip.SetToolTip(objTimeInput(i), objLanguage.InputTimeToolTip)
                AlarmToolTip.SetToolTip(objAlarmType(i), objLanguage.AlarmTypeToolTip)
                ' Slot 10 gets no space before its number and slots 1 to 9 get one, so a header
                ' "Alarm" gives "Alarm 1" through "Alarm 9" and then "Alarm10".
                If i = 10 Then
                    objTabPage(i).Text = objLanguage.TabPageHeader & CStr(i)
                    objAlarmCheck(i).Text = objLanguage.CheckBoxHeader & CStr(i)
                Else
                    objTabPage(i).Text = objLanguage.TabPageHeader & " " & CStr(i)
                    objAlarmCheck(i).Text = objLanguage.CheckBoxHeader & " " & CStr(i)
                End If

                'コンボボックスの下
                With objAlarmType(i).Items
                    ' Items are replaced in place, so each combo must already hold at least two
                    ' designer items. Index 0 means every day and index 1 means once, the same
                    ' mapping used on load and in btnOK_Click.
                    .Item(0) = objLanguage.EveryDay
                    .Item(1) = objLanguage.Once
                End With
            Next

            grpAlarmInput.Text = objLanguage.AlarmTitle
            grpAlarmSet.Text = objLanguage.AlarmSet
            AlarmToolTip.SetToolTip(grpAlarmSet, objLanguage.AlarmSetToolTip)
            AlarmToolTip.SetToolTip(TabControl1, objLanguage.TabToolTip)
            btnOK.Text = objLanguage.btnOK
            AlarmToolTip.SetToolTip(btnOK, objLanguage.btnOKToolTip)
            Me.Text = objLanguage.AlarmTitle

        End If

        '読み込んだ設定を利用
        objAlarmSettings = setSettings.AlarmSettings

        '設定の数が足りない場合生成
        If objAlarmSettings.Length <> 11 Then
            ' When the stored array does not have exactly 11 entries, every stored slot is dropped
            ' and ten fresh AlarmSetting objects are used instead, with slot 0 left Nothing to
            ' keep the 1-based indexing.
            objAlarmSettings = {Nothing, New AlarmSetting, New AlarmSetting, New AlarmSetting, New AlarmSetting, New AlarmSetting, New AlarmSetting, _
            New AlarmSetting, New AlarmSetting, New AlarmSetting, New AlarmSetting}
        End If

        '読込み
        For i = 1 To 10
            ' Copies stored flags into the controls: flgEveryday True selects combo index 0,
            ' anything else selects index 1.
            objAlarmCheck(i).Checked = objAlarmSettings(i).flgAlarm
            If objAlarmSettings(i).flgEveryday = True Then
                objAlarmType(i).SelectedIndex = 0
            Else
                objAlarmType(i).SelectedIndex = 1
            End If
        Next

        'アラーム、日付、サウンドファイル名表示
        DisplayReload()


    End Sub
#End Region

#Region "再生処理"
    Private Sub btnAlarmPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlarmPlay01.Click, _
                                                btnAlarmPlay02.Click, btnAlarmPlay03.Click, btnAlarmPlay04.Click, btnAlarmPlay05.Click, _
                                                btnAlarmPlay06.Click, btnAlarmPlay07.Click, btnAlarmPlay08.Click, btnAlarmPlay09.Click, _
                                                btnAlarmPlay10.Click
        Dim objButton As Button = CType(sender, Button)
        Dim idx As Integer

        'ボタンから配列を出す
        idx = CInt(objButton.Name.Substring(12))

        'アラームの再生
        Sound.PlaySound(objAlarmSettings(idx).SoundAlarm)
    End Sub
#End Region

#Region "リセット処理"
    Private Sub btnAlarmReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlarmReset01.Click, _
                                                btnAlarmReset02.Click, btnAlarmReset03.Click, btnAlarmReset04.Click, btnAlarmReset05.Click, _
                                                btnAlarmReset06.Click, btnAlarmReset07.Click, btnAlarmReset08.Click, btnAlarmReset09.Click, _
                                                btnAlarmReset10.Click
        Dim objButton As Button = CType(sender, Button)
        Dim idx As Integer

        'ボタンから配列を出す
        idx = CInt(objButton.Name.Substring(13))

        ' Only the in-memory path is cleared, and DisplayReload then empties the slot's sound
        ' label; storage is unchanged until OK.
        objAlarmSettings(idx).SoundAlarm = ""

        '画面反映
        DisplayReload()
    End Sub
#End Region

#Region "変更ボタン"
    Private Sub btnAlarmChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlarmChange01.Click, _
                                                btnAlarmChange02.Click, btnAlarmChange03.Click, btnAlarmChange04.Click, btnAlarmChange05.Click, _
                                                btnAlarmChange06.Click, btnAlarmChange07.Click, btnAlarmChange08.Click, btnAlarmChange09.Click, _
                                                btnAlarmChange10.Click
        Dim objButton As Button = CType(sender, Button)
        Dim idx As Integer

        'ボタンから配列を出す
        idx = CInt(objButton.Name.Substring(14))

        Dim objOpenFileDialog As New OpenFileDialog
        objOpenFileDialog.Title = "アラーム音の選択"
        objOpenFileDialog.Filter = "再生できるファイル(*.wav;*.mp3)|*.wav;*.mp3"
        objOpenFileDialog.RestoreDirectory = True
        ' Opens with the slot's current file preselected. Cancelling leaves the stored path
        ' unchanged, and DisplayReload redraws the same values.
        objOpenFileDialog.FileName = objAlarmSettings(idx).SoundAlarm
        If objOpenFileDialog.ShowDialog() = DialogResult.OK Then
            objAlarmSettings(idx).SoundAlarm = objOpenFileDialog.FileName
        End If
        objOpenFileDialog.Dispose()

        DisplayReload()
    End Sub
#End Region

#Region "時間入力ボタン"
    Private Sub btnTimeInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTimeInput01.Click, _
                                        btnTimeInput02.Click, btnTimeInput03.Click, btnTimeInput04.Click, btnTimeInput05.Click, _
                                                btnTimeInput06.Click, btnTimeInput07.Click, btnTimeInput08.Click, btnTimeInput09.Click, _
                                                btnTimeInput10.Click
        Dim objButton As Button = CType(sender, Button)
        Dim idx As Integer

        'ボタンから配列を出す
        idx = CInt(objButton.Name.Substring(12))

        Dim frm As New InputTime
        frm.strAlarm = objAlarmSettings(idx).strAlarm
        frm.ShowDialog()
        ' The value is copied back however the dialog was closed, so InputTime alone decides
        ' whether a cancel leaves strAlarm as it was.
        objAlarmSettings(idx).strAlarm = frm.strAlarm
        ' A form shown with ShowDialog is not disposed when it closes.
        frm.Dispose()

        DisplayReload()

    End Sub
#End Region

#Region "画面反映"
    ''' <summary>
    ''' Refreshes the sound-name and time labels from objAlarmSettings. With the usual 11-entry
    ''' array it loops over slots 1 to 10 and skips the unused slot 0.
    ''' </summary>
    Private Sub DisplayReload()
        '配列分だけループ
        For i = 1 To objAlarmSettings.Length - 1
            'サウンドファイル名表示
            objSoundPath(i).Text = getFilename(objAlarmSettings(i).SoundAlarm)
            'アラーム
            objTime(i).Text = objAlarmSettings(i).strAlarm
        Next
    End Sub
#End Region

#Region "フルパスで表示は長い"
    ''' <summary>
    ''' Shortens long paths for display only; the full path stays in the settings.
    ''' </summary>
    Private Function getFilename(ByVal strBaseFilename As String) As String
        Dim retString As String = ""
        ' Paths over 40 characters become the first 10 characters, "...", and the last 20, which
        ' is 33 characters in total. A 50-character path keeps characters 0 to 9 and 30 to 49,
        ' while a path of exactly 40 is shown whole.
        If strBaseFilename.Length > 40 Then
            retString = retString & strBaseFilename.Substring(0, 10) & "..."
            retString = retString & strBaseFilename.Substring(strBaseFilename.Length - 20, 20)
        Else
            retString = strBaseFilename
        End If
        Return retString
    End Function
#End Region

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim objSettings As Settings
        'チェックボックスの状態を適用
        For i = 1 To 10
            ' Copies the enable checkbox into the slot's settings.
            objAlarmSettings(i).flgAlarm = objAlarmCheck(i).Checked
            ' Any index other than 0, including -1 when nothing is selected, is saved as a
            ' once-only alarm.
            If objAlarmType(i).SelectedIndex = 0 Then
                objAlarmSettings(i).flgEveryday = True
            Else
                objAlarmSettings(i).flgEveryday = False
            End If
        Next
        '書込み
        Dim objNewSettings As New Settings
        ' Settings are read again from storage and only AlarmSettings is replaced, so the other
        ' stored values are written back as they were read.
        objSettings = objNewSettings.SettingRead
        objSettings.AlarmSettings = objAlarmSettings
        objSettings.SettingWrite()
        ' Closing the form any other way skips this handler and drops every edit made in the
        ' dialog.
        Me.Close()
    End Sub

End Class
