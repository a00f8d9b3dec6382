''' <summary>
''' Options dialog that fills its controls from the stored Settings and the main form, shows the
''' installed skins as an HTML table, and writes the controls back to Settings. Some controls
''' (transparency, smooth, window size) push their value straight to frmMain while they move, but
''' Settings are written only by savesetting, which the OK and apply buttons call. After
''' savesetting, frmMain.loadsetting reloads from storage. The shortcut text fields must be set
''' before the startup-shortcut buttons are used, because nothing in this form assigns them.
''' </summary>
Public Class frmDisplayOptionMain
    Public strShortcutDescription As String = ""
    Public strShortcutInstallMessage As String = ""
    Public strShortcutUninstallMessage As String = ""

    ''' <summary>
    ''' The close sound is tied to disposal rather than to a button, so it plays whichever way the
    ''' form is disposed.
    ''' </summary>
    Private Sub frmDisplayOptionMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmMain.PlayCloseSound()
    End Sub

    ''' <summary>
    ''' The order matters here: the skin table is built first, then the controls are set from
    ''' Settings, then the splash list is filled, and last the dependent-control handlers are called
    ''' so enabled states match the loaded values.
    ''' </summary>
    Private Sub frmDisplaySetting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim stHpLink As String = ""
        Dim stCss As String = ""
        Dim stHtml As String = ""

        '*** webSkinList の設定 ***
        '■共通項目
        stCss += "<meta http-equiv='content-type' content='text/html;charset=UTF-8'>" & vbCrLf
        stCss += "<meta http-equiv='content-style-type' content='text/css'>" & vbCrLf
        stCss += "<meta http-equiv='content-script-type' content='text/javascript'>" & vbCrLf
        stCss += "<meta http-equiv='Pragma' content='no-cache' />" & vbCrLf
        stCss += "<meta http-equiv='Cache-Control' content='no-cache,no-store' />" & vbCrLf
        stCss += "<meta http-equiv='Expires' content='0' />" & vbCrLf
        '■スタイルシートの定義
        stHpLink += "<style>" & vbCrLf
        stHpLink += ".sellcolor1 {  background-color: #FFCCFF; font-size: 12px; font-family: 'ＭＳ Pゴシック';  color: #000000}" & vbCrLf
        stHpLink += ".sellcolor2 {  background-color: #FFFFFF; font-size: 12px; font-family: 'ＭＳ Pゴシック'; font-weight: normal; color: #000000; border: 0px none;}" & vbCrLf
        stHpLink += ".koumoku1   {  background-color: #FFEDC1; font-size: 12px; font-family: 'ＭＳ Pゴシック'; font-weight: normal; color: #333333; border: 1px dashed #E73718;}" & vbCrLf
        stHpLink += ".koumoku2   {  background-color: #FFFFC1; font-size: 12px; font-family: 'ＭＳ Pゴシック'; font-weight: normal; color: #333333; border: 1px dashed #E73718;}" & vbCrLf
        stHpLink += "table       {  border: 0px none; }" & vbCrLf
        stHpLink += ".item       {   font-family: 'ＭＳ Pゴシック'; font-size: 12px; font-weight: bold; color: #E73718; background-color: #FFD860; border: 1px solid #E73718;}" & vbCrLf
        stHpLink += ".explain    {   font-family: 'ＭＳ Pゴシック'; font-size: 12px; color: #333333; background-color: #FFF3CE; border: 1px dashed #E73718;}" & vbCrLf
        stHpLink += "</style>" & vbCrLf
        '■Top定義
        stHtml = ""
        stHtml = "<!DOCTYPE HTML PUBLIC '-//W3C//DTD HTML 4.01 Transitional//EN'>" & vbCrLf
        stHtml += "<html>" & vbCrLf
        stHtml += "<head>" & vbCrLf
        stHtml += "<title>SealClock Database</title>" & vbCrLf
        ' The style block goes into the head ahead of the meta tags. The head element is never
        ' closed explicitly, and the body tag follows directly.
        stHtml += stHpLink & stCss
        stHtml += "<body topmargin='0' leftmargin='0' bottommargin='0' rightmargin='0'>" & vbCrLf
        stHtml += "<table width='100%'>"
        stHtml += "  <tr>"
        stHtml += "    <td class='koumoku1' nowrap>スキン名</td>"
        stHtml += "    <td class='koumoku1' nowrap>作者名</td>"
        stHtml += "    <td class='koumoku1' nowrap>HP</td>"
        stHtml += "  </tr>"

        Dim intMaxSkinList As Integer
        Dim arySkinList As ArrayList

        ' Each entry is cast to Skin with DirectCast, so any other item type throws
        ' InvalidCastException. An empty list gives intMaxSkinList = -1, so the loop is skipped
        ' and only the header row is shown.
        arySkinList = frmMain.getxmlSkins

        intMaxSkinList = arySkinList.Count - 1

        Dim i As Integer
        For i = 0 To intMaxSkinList
            Dim objCurSkin As Skin = DirectCast(arySkinList.Item(i), Skin)

            stHtml += "  <tr>"
            ' Names are HTML-encoded so that characters such as < or & appear as text instead of
            ' breaking the table markup.
            stHtml += "    <td class='sellcolor1' nowrap>" & System.Net.WebUtility.HtmlEncode(objCurSkin.Base.SkinName) & "</td>"
            stHtml += "    <td class='sellcolor1' nowrap>" & System.Net.WebUtility.HtmlEncode(objCurSkin.Base.SkinCreator) & "</td>"
            ' VB string comparison treats Nothing as equal to "", so a missing URL also takes the
            ' Else branch. The blank cell keeps three cells in every row.
            If objCurSkin.Base.HomePageURL <> "" Then
                stHtml += "    <td class='sellcolor1' nowrap><a href='" & System.Net.WebUtility.HtmlEncode(objCurSkin.Base.HomePageURL) & "' target='_blank'>HP</a></td>"
            Else
                stHtml += "    <td class='sellcolor1' nowrap>&nbsp;</td>"
            End If

            stHtml += "  </tr>"
        Next

        stHtml += "</table>"
        stHtml += "</body>" & vbCrLf
        stHtml += "</html>"

        Me.webSkinList.DocumentText = stHtml

        Dim objSet As New Settings
        Dim objSettings As Settings = objSet.SettingRead
        'スムーズ
        Me.chkDateDisplay.Checked = objSettings.DateDisplay
        Me.chkWeekDisplay.Checked = objSettings.WeekDisplay
        Me.chkTimeDisplay.Checked = objSettings.TimeDisplay
        Me.chkSmooth.Checked = objSettings.Smooth
        ' Assigning Checked raises chkSmooth_CheckedChanged only when the value actually changes,
        ' so the enabled state is also set here directly.
        Me.trcSmooth.Enabled = Me.chkSmooth.Checked

        ' SmoothSpeed is stored as ten times the slider value, so 150 gives 15. CInt rounds half
        ' to even: 125 gives 12.5, then 12, and savesetting writes that back as 120.
        Me.trcSmooth.Value = CInt(objSettings.SmoothSpeed / 10)
        '表示
        Me.chkMikire.Checked = objSettings.Mikire
        Me.chkKotei.Checked = objSettings.DesktopPinning
        Me.chkOverTop.Checked = objSettings.TopMost
        Me.chkMousehide.Checked = objSettings.MouseHide
        '透明度設定
        Me.trcTransparency.Value = CInt(objSettings.sukesuke * 100)
        lblTransparency.Text = trcTransparency.Value & "%"
        'クリックスルー
        Me.chkClickThrough.Checked = frmMain.getClickThrough
        'その他
        Me.chkNoAnimation.Checked = objSettings.NoAnimation
        Me.chkNoStartUpGimmick.Checked = objSettings.NoStartUpGimmick
        Me.chkNoAntialiasing.Checked = objSettings.NoAntialiasing
        Me.cboSplashPosition.SelectedIndex = objSettings.SplashPosition
        Me.chkTooltipOff.Checked = objSettings.ToolTipDisable
        Me.chkStopSecondHand.Checked = objSettings.StopSecondHand
        Me.chkDisableSecondHand.Checked = objSettings.DisableSecondHand

        Try
            ' If the stored index is outside the combo's range, the SelectedIndex setter throws,
            ' and the first entry is chosen instead.
            Me.cboSkinRandomList.SelectedIndex = objSettings.RandomSkin

        Catch ex As Exception
            Me.cboSkinRandomList.SelectedIndex = 0
        End Try


        Dim splashList As ArrayList
        splashList = getSplashList()

        ' Mono runs this Load again when the frame sets ShowInTaskbar, so the list is emptied first.
        lstSplashList.Items.Clear()
        For Each Curfile As String In splashList
            lstSplashList.Items.Add(Curfile)

            ' Only an exact match with the stored name is selected. Selecting an item raises
            ' lstSplashList_SelectedIndexChanged, which loads the preview.
            If objSettings.SplashImage = Curfile Then
                lstSplashList.SelectedItem = Curfile
            End If
        Next

        ' When nothing matched, the first file is selected and random mode is turned on. This
        ' includes the "" that savesetting stores for random or no selection, so "" round-trips
        ' back to random.
        If lstSplashList.Items.Count <> 0 And lstSplashList.SelectedIndex = -1 Then
            lstSplashList.SelectedIndex = 0
            chkSplashRandom.Checked = True
        End If

        ' The combo is placed 25 px to the right of its label, based on the label's actual width,
        ' so the label text can vary in length.
        Me.cboSplashPosition.Left = Me.lblSplashPosition.Left + Me.lblSplashPosition.Width + 25

        Me.chkSplashOff.Checked = objSettings.SplashScreen

        'ウィンドウのサイズ
        Me.trcWindowSize.Value = frmMain.getWindowSize
        ' The handler is called directly so the label text and frmMain's size match the value just
        ' read.
        Me.trcWindowSize_Scroll(New Object, New EventArgs)

        ' Calling these handlers directly enforces the dependent enabled states even when the
        ' Checked values did not change and so raised no event.
        Me.chkKotei_CheckedChanged(New Object, New EventArgs)
        Me.chkStopSecondHand_CheckedChanged(New Object, New EventArgs)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Settings are saved first, then frmMain reloads them. The owner form is closed before
        ' this dialog closes.
        savesetting()
        frmMain.loadsetting()
        Me.DialogResult = DialogResult.OK
        Owner.Close()
        Me.Close()

    End Sub


    ''' <summary>
    ''' No settings are written here. Values already pushed to frmMain by the scroll and check
    ''' handlers are not reverted by this method.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Owner.Close()
        Close()

    End Sub

    Private Sub trcTransparency_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trcTransparency.Scroll
        lblTransparency.Text = trcTransparency.Value & "%"
        ' Value / 100 is a Double, so 70 gives 0.7, the same scale that savesetting stores.
        frmMain.setSukesuke(trcTransparency.Value / 100)
    End Sub

    ''' <summary>
    ''' Saves and reloads the settings like OK does, but leaves both forms open.
    ''' </summary>
    Private Sub btnOnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOnSetting.Click
        savesetting()
        frmMain.loadsetting()
    End Sub

    ''' <summary>
    ''' The stored settings are read first so that any fields this form does not set keep their
    ''' stored values when SettingWrite saves the object.
    ''' </summary>
    Private Sub savesetting()
        Dim objSet As New Settings
        Dim objSettings As Settings = objSet.SettingRead

        'スムーズ
        objSettings.DateDisplay = chkDateDisplay.Checked
        objSettings.WeekDisplay = chkWeekDisplay.Checked
        objSettings.TimeDisplay = chkTimeDisplay.Checked
        objSettings.Smooth = chkSmooth.Checked
        objSettings.SmoothSpeed = trcSmooth.Value * 10
        '表示
        objSettings.Mikire = chkMikire.Checked
        objSettings.DesktopPinning = chkKotei.Checked
        objSettings.TopMost = chkOverTop.Checked
        objSettings.MouseHide = chkMousehide.Checked
        '透明度設定
        objSettings.sukesuke = trcTransparency.Value / 100
        'その他
        objSettings.ToolTipDisable = chkTooltipOff.Checked
        objSettings.SplashScreen = chkSplashOff.Checked
        objSettings.NoAnimation = chkNoAnimation.Checked
        objSettings.NoStartUpGimmick = chkNoStartUpGimmick.Checked
        objSettings.NoAntialiasing = chkNoAntialiasing.Checked
        objSettings.SplashPosition = cboSplashPosition.SelectedIndex

        ' An empty SplashImage stands for both random mode and no selection. Load turns it back
        ' into random mode.
        If Not chkSplashRandom.Checked Then
            If lstSplashList.SelectedIndex <> -1 Then
                objSettings.SplashImage = lstSplashList.SelectedItem
            Else
                objSettings.SplashImage = ""
            End If
        Else
            objSettings.SplashImage = ""
        End If

        objSettings.ClickThrough = chkClickThrough.Checked
        objSettings.StopSecondHand = chkStopSecondHand.Checked
        objSettings.DisableSecondHand = chkDisableSecondHand.Checked
        objSettings.PlaySound = chkPlaySound.Checked

        objSettings.RandomSkin = Me.cboSkinRandomList.SelectedIndex

        objSettings.SettingWrite()
        ' Hiding the main window is applied directly here and is not written to Settings.
        frmMain.Visible = Not chkDisplayOut.Checked
    End Sub

    Private Sub trcSmooth_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trcSmooth.Scroll
        ' The value is scaled by ten, the same factor savesetting uses for SmoothSpeed.
        frmMain.setSmoothInt(trcSmooth.Value * 10)
    End Sub

    Private Sub chkSmooth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSmooth.CheckedChanged
        frmMain.setSmoothFlag(Me.chkSmooth.Checked)
        trcSmooth.Enabled = Me.chkSmooth.Checked

    End Sub

    Private Sub chkTooltipOff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTooltipOff.CheckedChanged
        If Not chkTooltipOff.Checked Then
            tip.Active = True
        Else
            tip.Active = False
        End If
    End Sub

    Private Sub lstSplashList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSplashList.SelectedIndexChanged
        ' The 200×1 blank bitmap is the fallback image. If the file is missing, this blank passes
        ' the width check and clears the preview.
        Dim clsBitmap As New System.Drawing.Bitmap(200, 1)

        ' The "img/" path is relative, so it resolves against the current working directory.
        If IO.File.Exists("img/" & CStr(lstSplashList.SelectedItem)) Then
            clsBitmap.Dispose()
            clsBitmap = New System.Drawing.Bitmap("img/" & CStr(lstSplashList.SelectedItem))
        End If

        ' Each bitmap that is not shown is disposed, so its image file is not kept open.
        If clsBitmap.Width < 200 Then
            clsBitmap.Dispose()
            clsBitmap = New System.Drawing.Bitmap(200, 1)
        Else

            picSplashImage.SizeMode = PictureBoxSizeMode.Zoom
            ' The old image is disposed before it is replaced, which releases its file.
            If picSplashImage.Image IsNot Nothing Then picSplashImage.Image.Dispose()
            picSplashImage.Image = clsBitmap
        End If

    End Sub

    Private Sub btnStartUpInstall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStartUpInstall.Click
        ' If any step throws, the exception is discarded and the success message is skipped.
        Try

            ' The shortcut goes into the current user's Startup folder under a fixed name. The
            ' uninstall button deletes the same path.
            Dim StartupPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Startup)
            Dim shortcutFilePath As String = StartupPath & "\zalvozo.lnk"

            Dim sl As New ShellLink()
            ' The shortcut targets the running assembly's file and uses that file's folder as the
            ' working directory.
            sl.TargetPath = System.Reflection.Assembly.GetExecutingAssembly().Location

            sl.Description = strShortcutDescription
            sl.DisplayMode = ShellLink.ShellLinkDisplayMode.Normal
            sl.WorkingDirectory = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
            sl.Save(shortcutFilePath)

            MsgBox(strShortcutInstallMessage, MsgBoxStyle.Information)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnStartUpUninstall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStartUpUninstall.Click
        Dim StartupPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Startup)
        Dim shortcutFilePath As String = StartupPath & "\zalvozo.lnk"

        ' File.Delete does not throw when the file is absent, so the message is shown even if no
        ' shortcut existed.
        System.IO.File.Delete(shortcutFilePath)

        MsgBox(strShortcutUninstallMessage, MsgBoxStyle.Information)
    End Sub

    Private Sub trcWindowSize_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trcWindowSize.Scroll
        frmMain.setWindowSize(Me.trcWindowSize.Value)
        ' For example, a value of 128 shows as "128Pixel".
        lblWindowSize.Text = Me.trcWindowSize.Value.ToString & "Pixel"

    End Sub

    ''' <summary>
    ''' Click-through is only allowed while the window is pinned to the desktop. Unpinning clears
    ''' click-through and disables its checkbox.
    ''' </summary>
    Private Sub chkKotei_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKotei.CheckedChanged
        If chkKotei.Checked Then
            chkClickThrough.Enabled = True
        Else
            chkClickThrough.Checked = False
            chkClickThrough.Enabled = False
        End If
    End Sub

    Private Sub chkStopSecondHand_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStopSecondHand.CheckedChanged
        ' Disabling the second hand is only offered while stopping it is checked. Otherwise it is
        ' cleared and disabled.
        If chkStopSecondHand.Checked Then
            chkDisableSecondHand.Enabled = True
        Else
            chkDisableSecondHand.Checked = False
            chkDisableSecondHand.Enabled = False
        End If
    End Sub

End Class
