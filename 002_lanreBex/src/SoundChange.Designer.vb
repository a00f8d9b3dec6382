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
        Me.btnTimerAlarmStartStopPlay = New System.Windows.Forms.Button
        Me.btnTimerAlarmStartStopReset = New System.Windows.Forms.Button
        Me.btnTimerAlarmStartStopChange = New System.Windows.Forms.Button
        Me.lblTimerAlarmAlarm = New System.Windows.Forms.Label
        Me.lblTimerAlarmAlarmDisp = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ofdSound
        '
        Me.ofdSound.FileName = "OpenFileDialog1"
        '
        'btnTimerAlarmStartStopPlay
        '
        Me.btnTimerAlarmStartStopPlay.Location = New System.Drawing.Point(186, 3)
        Me.btnTimerAlarmStartStopPlay.Name = "btnTimerAlarmStartStopPlay"
        Me.btnTimerAlarmStartStopPlay.Size = New System.Drawing.Size(49, 20)
        Me.btnTimerAlarmStartStopPlay.TabIndex = 26
        Me.btnTimerAlarmStartStopPlay.Text = "再生"
        Me.btnTimerAlarmStartStopPlay.UseVisualStyleBackColor = True
        '
        'btnTimerAlarmStartStopReset
        '
        Me.btnTimerAlarmStartStopReset.Location = New System.Drawing.Point(241, 3)
        Me.btnTimerAlarmStartStopReset.Name = "btnTimerAlarmStartStopReset"
        Me.btnTimerAlarmStartStopReset.Size = New System.Drawing.Size(49, 20)
        Me.btnTimerAlarmStartStopReset.TabIndex = 25
        Me.btnTimerAlarmStartStopReset.Text = "リセット"
        Me.btnTimerAlarmStartStopReset.UseVisualStyleBackColor = True
        '
        'btnTimerAlarmStartStopChange
        '
        Me.btnTimerAlarmStartStopChange.Location = New System.Drawing.Point(296, 3)
        Me.btnTimerAlarmStartStopChange.Name = "btnTimerAlarmStartStopChange"
        Me.btnTimerAlarmStartStopChange.Size = New System.Drawing.Size(49, 20)
        Me.btnTimerAlarmStartStopChange.TabIndex = 24
        Me.btnTimerAlarmStartStopChange.Text = "変更"
        Me.btnTimerAlarmStartStopChange.UseVisualStyleBackColor = True
        '
        'lblTimerAlarmAlarm
        '
        Me.lblTimerAlarmAlarm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTimerAlarmAlarm.Location = New System.Drawing.Point(45, 26)
        Me.lblTimerAlarmAlarm.Name = "lblTimerAlarmAlarm"
        Me.lblTimerAlarmAlarm.Size = New System.Drawing.Size(300, 15)
        Me.lblTimerAlarmAlarm.TabIndex = 23
        Me.lblTimerAlarmAlarm.Text = "アラーム"
        '
        'lblTimerAlarmAlarmDisp
        '
        Me.lblTimerAlarmAlarmDisp.Location = New System.Drawing.Point(12, 9)
        Me.lblTimerAlarmAlarmDisp.Name = "lblTimerAlarmAlarmDisp"
        Me.lblTimerAlarmAlarmDisp.Size = New System.Drawing.Size(97, 12)
        Me.lblTimerAlarmAlarmDisp.TabIndex = 22
        Me.lblTimerAlarmAlarmDisp.Text = "アラーム"
        '
        'SoundChange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(357, 53)
        Me.Controls.Add(Me.btnTimerAlarmStartStopPlay)
        Me.Controls.Add(Me.btnTimerAlarmStartStopReset)
        Me.Controls.Add(Me.btnTimerAlarmStartStopChange)
        Me.Controls.Add(Me.lblTimerAlarmAlarm)
        Me.Controls.Add(Me.lblTimerAlarmAlarmDisp)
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
    Friend WithEvents btnTimerAlarmStartStopPlay As System.Windows.Forms.Button
    Friend WithEvents btnTimerAlarmStartStopReset As System.Windows.Forms.Button
    Friend WithEvents btnTimerAlarmStartStopChange As System.Windows.Forms.Button
    Friend WithEvents lblTimerAlarmAlarm As System.Windows.Forms.Label
    Friend WithEvents lblTimerAlarmAlarmDisp As System.Windows.Forms.Label
End Class
