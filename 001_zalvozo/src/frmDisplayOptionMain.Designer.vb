<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDisplayOptionMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDisplayOptionMain))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabSkin = New System.Windows.Forms.TabPage
        Me.cboSkinRandomList = New System.Windows.Forms.ComboBox
        Me.chkPlaySound = New System.Windows.Forms.CheckBox
        Me.lblSkinListTitle = New System.Windows.Forms.Label
        Me.webSkinList = New System.Windows.Forms.WebBrowser
        Me.chkWeekDisplay = New System.Windows.Forms.CheckBox
        Me.chkTimeDisplay = New System.Windows.Forms.CheckBox
        Me.chkDateDisplay = New System.Windows.Forms.CheckBox
        Me.tabSmooth = New System.Windows.Forms.TabPage
        Me.LblSmooth = New System.Windows.Forms.Label
        Me.chkSmooth = New System.Windows.Forms.CheckBox
        Me.trcSmooth = New System.Windows.Forms.TrackBar
        Me.tabDisplay = New System.Windows.Forms.TabPage
        Me.chkClickThrough = New System.Windows.Forms.CheckBox
        Me.lblWindowSize = New System.Windows.Forms.Label
        Me.lblWindowSizeTitle = New System.Windows.Forms.Label
        Me.trcWindowSize = New System.Windows.Forms.TrackBar
        Me.lblTransparency = New System.Windows.Forms.Label
        Me.chkMousehide = New System.Windows.Forms.CheckBox
        Me.chkKotei = New System.Windows.Forms.CheckBox
        Me.chkMikire = New System.Windows.Forms.CheckBox
        Me.chkOverTop = New System.Windows.Forms.CheckBox
        Me.chkDisplayOut = New System.Windows.Forms.CheckBox
        Me.lblToumeiTitle = New System.Windows.Forms.Label
        Me.trcTransparency = New System.Windows.Forms.TrackBar
        Me.tabEtc = New System.Windows.Forms.TabPage
        Me.chkDisableSecondHand = New System.Windows.Forms.CheckBox
        Me.chkStopSecondHand = New System.Windows.Forms.CheckBox
        Me.btnStartUpUninstall = New System.Windows.Forms.Button
        Me.btnStartUpInstall = New System.Windows.Forms.Button
        Me.chkNoAntialiasing = New System.Windows.Forms.CheckBox
        Me.chkNoStartUpGimmick = New System.Windows.Forms.CheckBox
        Me.chkNoAnimation = New System.Windows.Forms.CheckBox
        Me.chkTooltipOff = New System.Windows.Forms.CheckBox
        Me.tabSplash = New System.Windows.Forms.TabPage
        Me.chkSplashRandom = New System.Windows.Forms.CheckBox
        Me.lblSplashPosition = New System.Windows.Forms.Label
        Me.cboSplashPosition = New System.Windows.Forms.ComboBox
        Me.lstSplashList = New System.Windows.Forms.ListBox
        Me.lblSplashImage = New System.Windows.Forms.Label
        Me.picSplashImage = New System.Windows.Forms.PictureBox
        Me.chkSplashOff = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.tip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOnSetting = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.tabSkin.SuspendLayout()
        Me.tabSmooth.SuspendLayout()
        CType(Me.trcSmooth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDisplay.SuspendLayout()
        CType(Me.trcWindowSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trcTransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabEtc.SuspendLayout()
        Me.tabSplash.SuspendLayout()
        CType(Me.picSplashImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabSkin)
        Me.TabControl1.Controls.Add(Me.tabSmooth)
        Me.TabControl1.Controls.Add(Me.tabDisplay)
        Me.TabControl1.Controls.Add(Me.tabEtc)
        Me.TabControl1.Controls.Add(Me.tabSplash)
        Me.TabControl1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(418, 220)
        Me.TabControl1.TabIndex = 0
        '
        'tabSkin
        '
        Me.tabSkin.BackColor = System.Drawing.SystemColors.Control
        Me.tabSkin.Controls.Add(Me.cboSkinRandomList)
        Me.tabSkin.Controls.Add(Me.chkPlaySound)
        Me.tabSkin.Controls.Add(Me.lblSkinListTitle)
        Me.tabSkin.Controls.Add(Me.webSkinList)
        Me.tabSkin.Controls.Add(Me.chkWeekDisplay)
        Me.tabSkin.Controls.Add(Me.chkTimeDisplay)
        Me.tabSkin.Controls.Add(Me.chkDateDisplay)
        Me.tabSkin.Location = New System.Drawing.Point(4, 21)
        Me.tabSkin.Name = "tabSkin"
        Me.tabSkin.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSkin.Size = New System.Drawing.Size(410, 195)
        Me.tabSkin.TabIndex = 0
        Me.tabSkin.Text = "スキン"
        '
        'cboSkinRandomList
        '
        Me.cboSkinRandomList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSkinRandomList.FormattingEnabled = True
        Me.cboSkinRandomList.Location = New System.Drawing.Point(179, 50)
        Me.cboSkinRandomList.Name = "cboSkinRandomList"
        Me.cboSkinRandomList.Size = New System.Drawing.Size(217, 20)
        Me.cboSkinRandomList.TabIndex = 17
        '
        'chkPlaySound
        '
        Me.chkPlaySound.AutoSize = True
        Me.chkPlaySound.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkPlaySound.Location = New System.Drawing.Point(179, 28)
        Me.chkPlaySound.Name = "chkPlaySound"
        Me.chkPlaySound.Size = New System.Drawing.Size(100, 16)
        Me.chkPlaySound.TabIndex = 16
        Me.chkPlaySound.Text = "音声を再生する"
        Me.chkPlaySound.UseVisualStyleBackColor = False
        '
        'lblSkinListTitle
        '
        Me.lblSkinListTitle.AutoSize = True
        Me.lblSkinListTitle.Location = New System.Drawing.Point(6, 58)
        Me.lblSkinListTitle.Name = "lblSkinListTitle"
        Me.lblSkinListTitle.Size = New System.Drawing.Size(46, 12)
        Me.lblSkinListTitle.TabIndex = 15
        Me.lblSkinListTitle.Text = "SkinList"
        '
        'webSkinList
        '
        Me.webSkinList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.webSkinList.Location = New System.Drawing.Point(6, 76)
        Me.webSkinList.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webSkinList.Name = "webSkinList"
        Me.webSkinList.Size = New System.Drawing.Size(398, 113)
        Me.webSkinList.TabIndex = 14
        '
        'chkWeekDisplay
        '
        Me.chkWeekDisplay.AutoSize = True
        Me.chkWeekDisplay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkWeekDisplay.Location = New System.Drawing.Point(8, 28)
        Me.chkWeekDisplay.Name = "chkWeekDisplay"
        Me.chkWeekDisplay.Size = New System.Drawing.Size(118, 16)
        Me.chkWeekDisplay.TabIndex = 13
        Me.chkWeekDisplay.Text = "曜日表示 (Ctrl+W)"
        Me.chkWeekDisplay.UseVisualStyleBackColor = False
        '
        'chkTimeDisplay
        '
        Me.chkTimeDisplay.AutoSize = True
        Me.chkTimeDisplay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkTimeDisplay.Location = New System.Drawing.Point(8, 6)
        Me.chkTimeDisplay.Name = "chkTimeDisplay"
        Me.chkTimeDisplay.Size = New System.Drawing.Size(117, 16)
        Me.chkTimeDisplay.TabIndex = 12
        Me.chkTimeDisplay.Text = "時刻表示 (Ctrl+N)"
        Me.chkTimeDisplay.UseVisualStyleBackColor = True
        '
        'chkDateDisplay
        '
        Me.chkDateDisplay.AutoSize = True
        Me.chkDateDisplay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDateDisplay.Location = New System.Drawing.Point(179, 6)
        Me.chkDateDisplay.Name = "chkDateDisplay"
        Me.chkDateDisplay.Size = New System.Drawing.Size(117, 16)
        Me.chkDateDisplay.TabIndex = 11
        Me.chkDateDisplay.Text = "日付表示 (Ctrl+D)"
        Me.chkDateDisplay.UseVisualStyleBackColor = True
        '
        'tabSmooth
        '
        Me.tabSmooth.Controls.Add(Me.LblSmooth)
        Me.tabSmooth.Controls.Add(Me.chkSmooth)
        Me.tabSmooth.Controls.Add(Me.trcSmooth)
        Me.tabSmooth.Location = New System.Drawing.Point(4, 21)
        Me.tabSmooth.Name = "tabSmooth"
        Me.tabSmooth.Padding = New System.Windows.Forms.Padding(3)
        Me.tabSmooth.Size = New System.Drawing.Size(410, 195)
        Me.tabSmooth.TabIndex = 1
        Me.tabSmooth.Text = "スムーズ秒針"
        Me.tabSmooth.UseVisualStyleBackColor = True
        '
        'LblSmooth
        '
        Me.LblSmooth.AutoSize = True
        Me.LblSmooth.Location = New System.Drawing.Point(43, 96)
        Me.LblSmooth.Name = "LblSmooth"
        Me.LblSmooth.Size = New System.Drawing.Size(220, 72)
        Me.LblSmooth.TabIndex = 8
        Me.LblSmooth.Text = "秒針をスムーズにさせると、一部環境では" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "パフォーマンスの低下に繋がることがあります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "パフォーマンスの低下が感じられた時、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "また任意の滑らかさで秒針を描画したい時は、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "スライドバーで速度を調整してください。"
        '
        'chkSmooth
        '
        Me.chkSmooth.AutoSize = True
        Me.chkSmooth.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkSmooth.Location = New System.Drawing.Point(16, 18)
        Me.chkSmooth.Name = "chkSmooth"
        Me.chkSmooth.Size = New System.Drawing.Size(177, 16)
        Me.chkSmooth.TabIndex = 7
        Me.chkSmooth.Text = "秒針をスムーズにさせる (Ctrl+A)"
        Me.chkSmooth.UseVisualStyleBackColor = False
        '
        'trcSmooth
        '
        Me.trcSmooth.AutoSize = False
        Me.trcSmooth.Cursor = System.Windows.Forms.Cursors.Hand
        Me.trcSmooth.Location = New System.Drawing.Point(36, 59)
        Me.trcSmooth.Margin = New System.Windows.Forms.Padding(0)
        Me.trcSmooth.Maximum = 100
        Me.trcSmooth.Minimum = 1
        Me.trcSmooth.Name = "trcSmooth"
        Me.trcSmooth.Size = New System.Drawing.Size(268, 20)
        Me.trcSmooth.TabIndex = 6
        Me.trcSmooth.TabStop = False
        Me.trcSmooth.TickFrequency = 15
        Me.trcSmooth.Value = 1
        '
        'tabDisplay
        '
        Me.tabDisplay.Controls.Add(Me.chkClickThrough)
        Me.tabDisplay.Controls.Add(Me.lblWindowSize)
        Me.tabDisplay.Controls.Add(Me.lblWindowSizeTitle)
        Me.tabDisplay.Controls.Add(Me.trcWindowSize)
        Me.tabDisplay.Controls.Add(Me.lblTransparency)
        Me.tabDisplay.Controls.Add(Me.chkMousehide)
        Me.tabDisplay.Controls.Add(Me.chkKotei)
        Me.tabDisplay.Controls.Add(Me.chkMikire)
        Me.tabDisplay.Controls.Add(Me.chkOverTop)
        Me.tabDisplay.Controls.Add(Me.chkDisplayOut)
        Me.tabDisplay.Controls.Add(Me.lblToumeiTitle)
        Me.tabDisplay.Controls.Add(Me.trcTransparency)
        Me.tabDisplay.Location = New System.Drawing.Point(4, 21)
        Me.tabDisplay.Name = "tabDisplay"
        Me.tabDisplay.Size = New System.Drawing.Size(410, 195)
        Me.tabDisplay.TabIndex = 2
        Me.tabDisplay.Text = "時計の表示"
        Me.tabDisplay.UseVisualStyleBackColor = True
        '
        'chkClickThrough
        '
        Me.chkClickThrough.AutoSize = True
        Me.chkClickThrough.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkClickThrough.Location = New System.Drawing.Point(7, 72)
        Me.chkClickThrough.Name = "chkClickThrough"
        Me.chkClickThrough.Size = New System.Drawing.Size(78, 16)
        Me.chkClickThrough.TabIndex = 20
        Me.chkClickThrough.Text = "透過クリック"
        Me.chkClickThrough.UseVisualStyleBackColor = False
        '
        'lblWindowSize
        '
        Me.lblWindowSize.BackColor = System.Drawing.Color.Transparent
        Me.lblWindowSize.Location = New System.Drawing.Point(357, 159)
        Me.lblWindowSize.Name = "lblWindowSize"
        Me.lblWindowSize.Size = New System.Drawing.Size(50, 12)
        Me.lblWindowSize.TabIndex = 19
        Me.lblWindowSize.Text = "100%"
        '
        'lblWindowSizeTitle
        '
        Me.lblWindowSizeTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblWindowSizeTitle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.lblWindowSizeTitle.Location = New System.Drawing.Point(5, 159)
        Me.lblWindowSizeTitle.Name = "lblWindowSizeTitle"
        Me.lblWindowSizeTitle.Size = New System.Drawing.Size(78, 12)
        Me.lblWindowSizeTitle.TabIndex = 18
        Me.lblWindowSizeTitle.Text = "大きさ"
        Me.lblWindowSizeTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'trcWindowSize
        '
        Me.trcWindowSize.AutoSize = False
        Me.trcWindowSize.Cursor = System.Windows.Forms.Cursors.Hand
        Me.trcWindowSize.LargeChange = 50
        Me.trcWindowSize.Location = New System.Drawing.Point(86, 151)
        Me.trcWindowSize.Margin = New System.Windows.Forms.Padding(0)
        Me.trcWindowSize.Maximum = 500
        Me.trcWindowSize.Minimum = 50
        Me.trcWindowSize.Name = "trcWindowSize"
        Me.trcWindowSize.Size = New System.Drawing.Size(268, 20)
        Me.trcWindowSize.TabIndex = 17
        Me.trcWindowSize.TabStop = False
        Me.trcWindowSize.TickFrequency = 50
        Me.trcWindowSize.Value = 50
        '
        'lblTransparency
        '
        Me.lblTransparency.Location = New System.Drawing.Point(357, 119)
        Me.lblTransparency.Name = "lblTransparency"
        Me.lblTransparency.Size = New System.Drawing.Size(50, 12)
        Me.lblTransparency.TabIndex = 16
        Me.lblTransparency.Text = "100%"
        '
        'chkMousehide
        '
        Me.chkMousehide.AutoSize = True
        Me.chkMousehide.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkMousehide.Location = New System.Drawing.Point(177, 72)
        Me.chkMousehide.Name = "chkMousehide"
        Me.chkMousehide.Size = New System.Drawing.Size(105, 16)
        Me.chkMousehide.TabIndex = 10
        Me.chkMousehide.Text = "一時的に非表示"
        Me.chkMousehide.UseVisualStyleBackColor = False
        '
        'chkKotei
        '
        Me.chkKotei.AutoSize = True
        Me.chkKotei.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkKotei.Location = New System.Drawing.Point(7, 39)
        Me.chkKotei.Name = "chkKotei"
        Me.chkKotei.Size = New System.Drawing.Size(72, 16)
        Me.chkKotei.TabIndex = 10
        Me.chkKotei.Text = "位置固定"
        Me.chkKotei.UseVisualStyleBackColor = False
        '
        'chkMikire
        '
        Me.chkMikire.AutoSize = True
        Me.chkMikire.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkMikire.Location = New System.Drawing.Point(177, 39)
        Me.chkMikire.Name = "chkMikire"
        Me.chkMikire.Size = New System.Drawing.Size(90, 16)
        Me.chkMikire.TabIndex = 10
        Me.chkMikire.Text = "見切れチェック"
        Me.chkMikire.UseVisualStyleBackColor = False
        '
        'chkOverTop
        '
        Me.chkOverTop.AutoSize = True
        Me.chkOverTop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkOverTop.Location = New System.Drawing.Point(177, 6)
        Me.chkOverTop.Name = "chkOverTop"
        Me.chkOverTop.Size = New System.Drawing.Size(102, 16)
        Me.chkOverTop.TabIndex = 10
        Me.chkOverTop.Text = "常に手前に表示"
        Me.chkOverTop.UseVisualStyleBackColor = False
        '
        'chkDisplayOut
        '
        Me.chkDisplayOut.AutoSize = True
        Me.chkDisplayOut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkDisplayOut.Location = New System.Drawing.Point(7, 6)
        Me.chkDisplayOut.Name = "chkDisplayOut"
        Me.chkDisplayOut.Size = New System.Drawing.Size(60, 16)
        Me.chkDisplayOut.TabIndex = 10
        Me.chkDisplayOut.Text = "非表示"
        Me.chkDisplayOut.UseVisualStyleBackColor = False
        '
        'lblToumeiTitle
        '
        Me.lblToumeiTitle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.lblToumeiTitle.Location = New System.Drawing.Point(5, 119)
        Me.lblToumeiTitle.Name = "lblToumeiTitle"
        Me.lblToumeiTitle.Size = New System.Drawing.Size(78, 12)
        Me.lblToumeiTitle.TabIndex = 9
        Me.lblToumeiTitle.Text = "透明度設定"
        Me.lblToumeiTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'trcTransparency
        '
        Me.trcTransparency.AutoSize = False
        Me.trcTransparency.Cursor = System.Windows.Forms.Cursors.Hand
        Me.trcTransparency.Location = New System.Drawing.Point(86, 111)
        Me.trcTransparency.Margin = New System.Windows.Forms.Padding(0)
        Me.trcTransparency.Maximum = 100
        Me.trcTransparency.Minimum = 1
        Me.trcTransparency.Name = "trcTransparency"
        Me.trcTransparency.Size = New System.Drawing.Size(268, 20)
        Me.trcTransparency.TabIndex = 7
        Me.trcTransparency.TabStop = False
        Me.trcTransparency.TickFrequency = 10
        Me.trcTransparency.Value = 1
        '
        'tabEtc
        '
        Me.tabEtc.Controls.Add(Me.chkDisableSecondHand)
        Me.tabEtc.Controls.Add(Me.chkStopSecondHand)
        Me.tabEtc.Controls.Add(Me.btnStartUpUninstall)
        Me.tabEtc.Controls.Add(Me.btnStartUpInstall)
        Me.tabEtc.Controls.Add(Me.chkNoAntialiasing)
        Me.tabEtc.Controls.Add(Me.chkNoStartUpGimmick)
        Me.tabEtc.Controls.Add(Me.chkNoAnimation)
        Me.tabEtc.Controls.Add(Me.chkTooltipOff)
        Me.tabEtc.Location = New System.Drawing.Point(4, 21)
        Me.tabEtc.Name = "tabEtc"
        Me.tabEtc.Size = New System.Drawing.Size(410, 195)
        Me.tabEtc.TabIndex = 4
        Me.tabEtc.Text = "その他"
        Me.tabEtc.UseVisualStyleBackColor = True
        '
        'chkDisableSecondHand
        '
        Me.chkDisableSecondHand.AutoSize = True
        Me.chkDisableSecondHand.Location = New System.Drawing.Point(177, 72)
        Me.chkDisableSecondHand.Name = "chkDisableSecondHand"
        Me.chkDisableSecondHand.Size = New System.Drawing.Size(110, 16)
        Me.chkDisableSecondHand.TabIndex = 16
        Me.chkDisableSecondHand.Text = "秒針を表示しない"
        Me.chkDisableSecondHand.UseVisualStyleBackColor = True
        '
        'chkStopSecondHand
        '
        Me.chkStopSecondHand.AutoSize = True
        Me.chkStopSecondHand.Location = New System.Drawing.Point(7, 72)
        Me.chkStopSecondHand.Name = "chkStopSecondHand"
        Me.chkStopSecondHand.Size = New System.Drawing.Size(113, 16)
        Me.chkStopSecondHand.TabIndex = 15
        Me.chkStopSecondHand.Text = "毎秒再描画しない"
        Me.chkStopSecondHand.UseVisualStyleBackColor = True
        '
        'btnStartUpUninstall
        '
        Me.btnStartUpUninstall.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStartUpUninstall.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStartUpUninstall.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnStartUpUninstall.Location = New System.Drawing.Point(7, 157)
        Me.btnStartUpUninstall.Name = "btnStartUpUninstall"
        Me.btnStartUpUninstall.Size = New System.Drawing.Size(250, 25)
        Me.btnStartUpUninstall.TabIndex = 4
        Me.btnStartUpUninstall.Text = "スタートアップにショートカットを登録"
        Me.btnStartUpUninstall.UseVisualStyleBackColor = True
        '
        'btnStartUpInstall
        '
        Me.btnStartUpInstall.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStartUpInstall.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnStartUpInstall.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnStartUpInstall.Location = New System.Drawing.Point(7, 126)
        Me.btnStartUpInstall.Name = "btnStartUpInstall"
        Me.btnStartUpInstall.Size = New System.Drawing.Size(250, 25)
        Me.btnStartUpInstall.TabIndex = 4
        Me.btnStartUpInstall.Text = "スタートアップにショートカットを登録"
        Me.btnStartUpInstall.UseVisualStyleBackColor = True
        '
        'chkNoAntialiasing
        '
        Me.chkNoAntialiasing.AutoSize = True
        Me.chkNoAntialiasing.Location = New System.Drawing.Point(177, 39)
        Me.chkNoAntialiasing.Name = "chkNoAntialiasing"
        Me.chkNoAntialiasing.Size = New System.Drawing.Size(118, 16)
        Me.chkNoAntialiasing.TabIndex = 14
        Me.chkNoAntialiasing.Text = "アンチエイリアス処理"
        Me.chkNoAntialiasing.UseVisualStyleBackColor = True
        '
        'chkNoStartUpGimmick
        '
        Me.chkNoStartUpGimmick.AutoSize = True
        Me.chkNoStartUpGimmick.Location = New System.Drawing.Point(7, 39)
        Me.chkNoStartUpGimmick.Name = "chkNoStartUpGimmick"
        Me.chkNoStartUpGimmick.Size = New System.Drawing.Size(101, 16)
        Me.chkNoStartUpGimmick.TabIndex = 13
        Me.chkNoStartUpGimmick.Text = "起動ギミック無し"
        Me.chkNoStartUpGimmick.UseVisualStyleBackColor = True
        '
        'chkNoAnimation
        '
        Me.chkNoAnimation.AutoSize = True
        Me.chkNoAnimation.Location = New System.Drawing.Point(177, 6)
        Me.chkNoAnimation.Name = "chkNoAnimation"
        Me.chkNoAnimation.Size = New System.Drawing.Size(106, 16)
        Me.chkNoAnimation.TabIndex = 12
        Me.chkNoAnimation.Text = "アニメーション無し"
        Me.chkNoAnimation.UseVisualStyleBackColor = True
        '
        'chkTooltipOff
        '
        Me.chkTooltipOff.AutoSize = True
        Me.chkTooltipOff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkTooltipOff.Location = New System.Drawing.Point(7, 6)
        Me.chkTooltipOff.Name = "chkTooltipOff"
        Me.chkTooltipOff.Size = New System.Drawing.Size(95, 16)
        Me.chkTooltipOff.TabIndex = 11
        Me.chkTooltipOff.Text = "ツールチップオフ"
        Me.chkTooltipOff.UseVisualStyleBackColor = True
        '
        'tabSplash
        '
        Me.tabSplash.Controls.Add(Me.chkSplashRandom)
        Me.tabSplash.Controls.Add(Me.lblSplashPosition)
        Me.tabSplash.Controls.Add(Me.cboSplashPosition)
        Me.tabSplash.Controls.Add(Me.lstSplashList)
        Me.tabSplash.Controls.Add(Me.lblSplashImage)
        Me.tabSplash.Controls.Add(Me.picSplashImage)
        Me.tabSplash.Controls.Add(Me.chkSplashOff)
        Me.tabSplash.Location = New System.Drawing.Point(4, 21)
        Me.tabSplash.Name = "tabSplash"
        Me.tabSplash.Size = New System.Drawing.Size(410, 195)
        Me.tabSplash.TabIndex = 3
        Me.tabSplash.Text = "スプラッシュ"
        Me.tabSplash.UseVisualStyleBackColor = True
        '
        'chkSplashRandom
        '
        Me.chkSplashRandom.AutoSize = True
        Me.chkSplashRandom.Location = New System.Drawing.Point(124, 50)
        Me.chkSplashRandom.Name = "chkSplashRandom"
        Me.chkSplashRandom.Size = New System.Drawing.Size(93, 16)
        Me.chkSplashRandom.TabIndex = 17
        Me.chkSplashRandom.Text = "ランダムに選択"
        Me.chkSplashRandom.UseVisualStyleBackColor = False
        '
        'lblSplashPosition
        '
        Me.lblSplashPosition.AutoSize = True
        Me.lblSplashPosition.Location = New System.Drawing.Point(4, 31)
        Me.lblSplashPosition.Name = "lblSplashPosition"
        Me.lblSplashPosition.Size = New System.Drawing.Size(53, 12)
        Me.lblSplashPosition.TabIndex = 16
        Me.lblSplashPosition.Text = "表示位置"
        '
        'cboSplashPosition
        '
        Me.cboSplashPosition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSplashPosition.FormattingEnabled = True
        Me.cboSplashPosition.Location = New System.Drawing.Point(63, 28)
        Me.cboSplashPosition.Name = "cboSplashPosition"
        Me.cboSplashPosition.Size = New System.Drawing.Size(152, 20)
        Me.cboSplashPosition.TabIndex = 15
        '
        'lstSplashList
        '
        Me.lstSplashList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstSplashList.FormattingEnabled = True
        Me.lstSplashList.ItemHeight = 12
        Me.lstSplashList.Location = New System.Drawing.Point(3, 72)
        Me.lstSplashList.Name = "lstSplashList"
        Me.lstSplashList.Size = New System.Drawing.Size(118, 124)
        Me.lstSplashList.TabIndex = 14
        '
        'lblSplashImage
        '
        Me.lblSplashImage.AutoSize = True
        Me.lblSplashImage.Location = New System.Drawing.Point(4, 51)
        Me.lblSplashImage.Name = "lblSplashImage"
        Me.lblSplashImage.Size = New System.Drawing.Size(114, 12)
        Me.lblSplashImage.TabIndex = 13
        Me.lblSplashImage.Text = "現在のスプラッシュ画像"
        '
        'picSplashImage
        '
        Me.picSplashImage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picSplashImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSplashImage.Location = New System.Drawing.Point(127, 72)
        Me.picSplashImage.Name = "picSplashImage"
        Me.picSplashImage.Size = New System.Drawing.Size(283, 123)
        Me.picSplashImage.TabIndex = 12
        Me.picSplashImage.TabStop = False
        '
        'chkSplashOff
        '
        Me.chkSplashOff.AutoSize = True
        Me.chkSplashOff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkSplashOff.Location = New System.Drawing.Point(6, 6)
        Me.chkSplashOff.Name = "chkSplashOff"
        Me.chkSplashOff.Size = New System.Drawing.Size(149, 16)
        Me.chkSplashOff.TabIndex = 11
        Me.chkSplashOff.Text = "スプラッシュスクリーンを消す"
        Me.chkSplashOff.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.Location = New System.Drawing.Point(193, 238)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(274, 238)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'tip
        '
        Me.tip.AutoPopDelay = 8000
        Me.tip.InitialDelay = 300
        Me.tip.IsBalloon = True
        Me.tip.ReshowDelay = 100
        '
        'btnOnSetting
        '
        Me.btnOnSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOnSetting.BackColor = System.Drawing.SystemColors.Control
        Me.btnOnSetting.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOnSetting.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOnSetting.Location = New System.Drawing.Point(355, 238)
        Me.btnOnSetting.Name = "btnOnSetting"
        Me.btnOnSetting.Size = New System.Drawing.Size(75, 25)
        Me.btnOnSetting.TabIndex = 3
        Me.btnOnSetting.Text = "適用"
        Me.btnOnSetting.UseVisualStyleBackColor = False
        '
        'frmDisplayOptionMain
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Crimson
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(442, 269)
        Me.Controls.Add(Me.btnOnSetting)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDisplayOptionMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "すっきんやねん！表示オプション"
        Me.TransparencyKey = System.Drawing.Color.Crimson
        Me.TabControl1.ResumeLayout(False)
        Me.tabSkin.ResumeLayout(False)
        Me.tabSkin.PerformLayout()
        Me.tabSmooth.ResumeLayout(False)
        Me.tabSmooth.PerformLayout()
        CType(Me.trcSmooth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDisplay.ResumeLayout(False)
        Me.tabDisplay.PerformLayout()
        CType(Me.trcWindowSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trcTransparency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabEtc.ResumeLayout(False)
        Me.tabEtc.PerformLayout()
        Me.tabSplash.ResumeLayout(False)
        Me.tabSplash.PerformLayout()
        CType(Me.picSplashImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabSkin As System.Windows.Forms.TabPage
    Friend WithEvents tabSmooth As System.Windows.Forms.TabPage
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents tabDisplay As System.Windows.Forms.TabPage
    Friend WithEvents tabSplash As System.Windows.Forms.TabPage
    Friend WithEvents LblSmooth As System.Windows.Forms.Label
    Friend WithEvents chkSmooth As System.Windows.Forms.CheckBox
    Friend WithEvents trcSmooth As System.Windows.Forms.TrackBar
    Friend WithEvents lblToumeiTitle As System.Windows.Forms.Label
    Friend WithEvents trcTransparency As System.Windows.Forms.TrackBar
    Friend WithEvents chkMikire As System.Windows.Forms.CheckBox
    Friend WithEvents chkOverTop As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisplayOut As System.Windows.Forms.CheckBox
    Friend WithEvents chkKotei As System.Windows.Forms.CheckBox
    Friend WithEvents chkMousehide As System.Windows.Forms.CheckBox
    Friend WithEvents chkWeekDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents chkTimeDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents chkDateDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents chkSplashOff As System.Windows.Forms.CheckBox
    Friend WithEvents webSkinList As System.Windows.Forms.WebBrowser
    Friend WithEvents picSplashImage As System.Windows.Forms.PictureBox
    Friend WithEvents lblSplashImage As System.Windows.Forms.Label
    Friend WithEvents lblSkinListTitle As System.Windows.Forms.Label
    Friend WithEvents tip As System.Windows.Forms.ToolTip
    Friend WithEvents lblTransparency As System.Windows.Forms.Label
    Friend WithEvents btnOnSetting As System.Windows.Forms.Button
    Friend WithEvents tabEtc As System.Windows.Forms.TabPage
    Friend WithEvents chkTooltipOff As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoAntialiasing As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoStartUpGimmick As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoAnimation As System.Windows.Forms.CheckBox
    Friend WithEvents lstSplashList As System.Windows.Forms.ListBox
    Friend WithEvents cboSplashPosition As System.Windows.Forms.ComboBox
    Friend WithEvents lblSplashPosition As System.Windows.Forms.Label
    Friend WithEvents btnStartUpInstall As System.Windows.Forms.Button
    Friend WithEvents btnStartUpUninstall As System.Windows.Forms.Button
    Friend WithEvents chkSplashRandom As System.Windows.Forms.CheckBox
    Friend WithEvents lblWindowSize As System.Windows.Forms.Label
    Friend WithEvents lblWindowSizeTitle As System.Windows.Forms.Label
    Friend WithEvents trcWindowSize As System.Windows.Forms.TrackBar
    Friend WithEvents chkClickThrough As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisableSecondHand As System.Windows.Forms.CheckBox
    Friend WithEvents chkStopSecondHand As System.Windows.Forms.CheckBox
    Friend WithEvents chkPlaySound As System.Windows.Forms.CheckBox
    Friend WithEvents cboSkinRandomList As System.Windows.Forms.ComboBox
End Class
