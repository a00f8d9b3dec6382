<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SoundChange
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SoundChange))
        Me.ofdSound = New System.Windows.Forms.OpenFileDialog
        Me.btnTimerTimeSignalPlay = New System.Windows.Forms.Button
        Me.btnTimerTimeSignalReset = New System.Windows.Forms.Button
        Me.btnTimerTimeSignalChange = New System.Windows.Forms.Button
        Me.lblTimerTimeSignal = New System.Windows.Forms.Label
        Me.lblTimerTimeSignalDisp = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ofdSound
        '
        Me.ofdSound.FileName = "OpenFileDialog1"
        '
        'btnTimerTimeSignalPlay
        '
        Me.btnTimerTimeSignalPlay.Location = New System.Drawing.Point(171, 5)
        Me.btnTimerTimeSignalPlay.Name = "btnTimerTimeSignalPlay"
        Me.btnTimerTimeSignalPlay.Size = New System.Drawing.Size(49, 20)
        Me.btnTimerTimeSignalPlay.TabIndex = 22
        Me.btnTimerTimeSignalPlay.Text = "再生"
        Me.btnTimerTimeSignalPlay.UseVisualStyleBackColor = True
        '
        'btnTimerTimeSignalReset
        '
        Me.btnTimerTimeSignalReset.Location = New System.Drawing.Point(226, 5)
        Me.btnTimerTimeSignalReset.Name = "btnTimerTimeSignalReset"
        Me.btnTimerTimeSignalReset.Size = New System.Drawing.Size(49, 20)
        Me.btnTimerTimeSignalReset.TabIndex = 20
        Me.btnTimerTimeSignalReset.Text = "リセット"
        Me.btnTimerTimeSignalReset.UseVisualStyleBackColor = True
        '
        'btnTimerTimeSignalChange
        '
        Me.btnTimerTimeSignalChange.Location = New System.Drawing.Point(281, 5)
        Me.btnTimerTimeSignalChange.Name = "btnTimerTimeSignalChange"
        Me.btnTimerTimeSignalChange.Size = New System.Drawing.Size(49, 20)
        Me.btnTimerTimeSignalChange.TabIndex = 19
        Me.btnTimerTimeSignalChange.Text = "変更"
        Me.btnTimerTimeSignalChange.UseVisualStyleBackColor = True
        '
        'lblTimerTimeSignal
        '
        Me.lblTimerTimeSignal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTimerTimeSignal.Location = New System.Drawing.Point(30, 28)
        Me.lblTimerTimeSignal.Name = "lblTimerTimeSignal"
        Me.lblTimerTimeSignal.Size = New System.Drawing.Size(300, 15)
        Me.lblTimerTimeSignal.TabIndex = 15
        Me.lblTimerTimeSignal.Text = "時報"
        '
        'lblTimerTimeSignalDisp
        '
        Me.lblTimerTimeSignalDisp.Location = New System.Drawing.Point(0, 9)
        Me.lblTimerTimeSignalDisp.Name = "lblTimerTimeSignalDisp"
        Me.lblTimerTimeSignalDisp.Size = New System.Drawing.Size(97, 14)
        Me.lblTimerTimeSignalDisp.TabIndex = 13
        Me.lblTimerTimeSignalDisp.Text = "時報"
        '
        'SoundChange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(342, 53)
        Me.Controls.Add(Me.btnTimerTimeSignalPlay)
        Me.Controls.Add(Me.lblTimerTimeSignalDisp)
        Me.Controls.Add(Me.btnTimerTimeSignalReset)
        Me.Controls.Add(Me.lblTimerTimeSignal)
        Me.Controls.Add(Me.btnTimerTimeSignalChange)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SoundChange"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "効果音変更"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ofdSound As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnTimerTimeSignalPlay As System.Windows.Forms.Button
    Friend WithEvents btnTimerTimeSignalReset As System.Windows.Forms.Button
    Friend WithEvents btnTimerTimeSignalChange As System.Windows.Forms.Button
    Friend WithEvents lblTimerTimeSignal As System.Windows.Forms.Label
    Friend WithEvents lblTimerTimeSignalDisp As System.Windows.Forms.Label
End Class
