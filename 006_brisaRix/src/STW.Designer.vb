<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class STW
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(STW))
        Me.tmrStopwatch = New System.Windows.Forms.Timer(Me.components)
        Me.CMenuSTW = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.STWMenuTopmost = New System.Windows.Forms.ToolStripMenuItem
        Me.SWMenuEnd = New System.Windows.Forms.ToolStripMenuItem
        Me.tip = New System.Windows.Forms.ToolTip(Me.components)
        Me.CMenuSTW.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrStopwatch
        '
        Me.tmrStopwatch.Interval = 125
        '
        'CMenuSTW
        '
        Me.CMenuSTW.AllowMerge = False
        Me.CMenuSTW.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CMenuSTW.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.STWMenuTopmost, Me.SWMenuEnd})
        Me.CMenuSTW.Name = "CMenuSTW"
        Me.CMenuSTW.ShowItemToolTips = False
        Me.CMenuSTW.Size = New System.Drawing.Size(128, 48)
        Me.CMenuSTW.Text = "Menu"
        '
        'STWMenuTopmost
        '
        Me.STWMenuTopmost.Name = "STWMenuTopmost"
        Me.STWMenuTopmost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.STWMenuTopmost.Size = New System.Drawing.Size(127, 22)
        Me.STWMenuTopmost.Text = "常に最前面"
        '
        'SWMenuEnd
        '
        Me.SWMenuEnd.Name = "SWMenuEnd"
        Me.SWMenuEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SWMenuEnd.Size = New System.Drawing.Size(127, 22)
        Me.SWMenuEnd.Text = "終了"
        '
        'tip
        '
        Me.tip.IsBalloon = True
        '
        'STW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(250, 125)
        Me.ContextMenuStrip = Me.CMenuSTW
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "STW"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "StopWatch"
        Me.CMenuSTW.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrStopwatch As System.Windows.Forms.Timer
    Friend WithEvents CMenuSTW As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SWMenuEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents STWMenuTopmost As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tip As System.Windows.Forms.ToolTip
End Class
