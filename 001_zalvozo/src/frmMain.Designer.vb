<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.tmrMain = New System.Windows.Forms.Timer(Me.components)
        Me.mnuPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSkinChange = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuFindSkin = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRestart = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPlugins = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLang = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDispOption = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEnd = New System.Windows.Forms.ToolStripMenuItem
        Me.icoTaskTray = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrAnimation = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAnimationLoop = New System.Windows.Forms.Timer(Me.components)
        Me.tmrImageDraw = New System.Windows.Forms.Timer(Me.components)
        Me.mnuPopup.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuPopup
        '
        Me.mnuPopup.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mnuPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout, Me.ToolStripSeparator1, Me.mnuSkinChange, Me.mnuPlugins, Me.mnuLang, Me.mnuDispOption, Me.mnuSave, Me.mnuHelp, Me.mnuEnd})
        Me.mnuPopup.Name = "ContextMenuStrip1"
        Me.mnuPopup.Size = New System.Drawing.Size(195, 186)
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(194, 22)
        Me.mnuAbout.Text = "About"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(191, 6)
        '
        'mnuSkinChange
        '
        Me.mnuSkinChange.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFindSkin, Me.mnuRestart, Me.ToolStripSeparator2})
        Me.mnuSkinChange.Name = "mnuSkinChange"
        Me.mnuSkinChange.Size = New System.Drawing.Size(194, 22)
        Me.mnuSkinChange.Text = "Skin変更"
        '
        'mnuFindSkin
        '
        Me.mnuFindSkin.Name = "mnuFindSkin"
        Me.mnuFindSkin.Size = New System.Drawing.Size(166, 22)
        Me.mnuFindSkin.Text = "新しいスキンをさがす"
        '
        'mnuRestart
        '
        Me.mnuRestart.Name = "mnuRestart"
        Me.mnuRestart.Size = New System.Drawing.Size(166, 22)
        Me.mnuRestart.Text = "再起動"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(163, 6)
        '
        'mnuPlugins
        '
        Me.mnuPlugins.Name = "mnuPlugins"
        Me.mnuPlugins.Size = New System.Drawing.Size(194, 22)
        Me.mnuPlugins.Text = "プラグイン"
        '
        'mnuLang
        '
        Me.mnuLang.Name = "mnuLang"
        Me.mnuLang.Size = New System.Drawing.Size(194, 22)
        Me.mnuLang.Text = "メニューの言語"
        '
        'mnuDispOption
        '
        Me.mnuDispOption.Name = "mnuDispOption"
        Me.mnuDispOption.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuDispOption.Size = New System.Drawing.Size(194, 22)
        Me.mnuDispOption.Text = "表示オプション"
        '
        'mnuSave
        '
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuSave.Size = New System.Drawing.Size(194, 22)
        Me.mnuSave.Text = "今すぐ設定を保存"
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mnuHelp.Size = New System.Drawing.Size(194, 22)
        Me.mnuHelp.Text = "HELP表示"
        '
        'mnuEnd
        '
        Me.mnuEnd.Name = "mnuEnd"
        Me.mnuEnd.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.mnuEnd.Size = New System.Drawing.Size(194, 22)
        Me.mnuEnd.Text = "終了"
        '
        'icoTaskTray
        '
        Me.icoTaskTray.ContextMenuStrip = Me.mnuPopup
        Me.icoTaskTray.Icon = CType(resources.GetObject("icoTaskTray.Icon"), System.Drawing.Icon)
        Me.icoTaskTray.Text = "すっきんやねん！"
        Me.icoTaskTray.Visible = True
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'tmrAnimation
        '
        '
        'tmrAnimationLoop
        '
        '
        'tmrImageDraw
        '
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(251, 108)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.ShowInTaskbar = False
        Me.Text = "すっきんやねん！"
        Me.mnuPopup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrMain As System.Windows.Forms.Timer
    Friend WithEvents mnuPopup As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents icoTaskTray As System.Windows.Forms.NotifyIcon
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tmrAnimation As System.Windows.Forms.Timer
    Friend WithEvents mnuSkinChange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFindSkin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmrAnimationLoop As System.Windows.Forms.Timer
    Friend WithEvents mnuPlugins As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrImageDraw As System.Windows.Forms.Timer
    Friend WithEvents mnuDispOption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRestart As ToolStripMenuItem
End Class
