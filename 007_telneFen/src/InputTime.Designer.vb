<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputTime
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
        Me.components = New System.ComponentModel.Container()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.tmrDisp = New System.Windows.Forms.Timer(Me.components)
        Me.ButtonSubmit = New System.Windows.Forms.PictureBox()
        Me.ButtonClear = New System.Windows.Forms.PictureBox()
        Me.ButtonMinute = New System.Windows.Forms.PictureBox()
        Me.ButtonHour = New System.Windows.Forms.PictureBox()
        Me.ButtonPower = New System.Windows.Forms.PictureBox()
        Me.Button9 = New System.Windows.Forms.PictureBox()
        Me.Button8 = New System.Windows.Forms.PictureBox()
        Me.Button6 = New System.Windows.Forms.PictureBox()
        Me.Button7 = New System.Windows.Forms.PictureBox()
        Me.Button5 = New System.Windows.Forms.PictureBox()
        Me.Button3 = New System.Windows.Forms.PictureBox()
        Me.Button4 = New System.Windows.Forms.PictureBox()
        Me.Button2 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.PictureBox()
        Me.Button0 = New System.Windows.Forms.PictureBox()
        Me.InputToolTip = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.ButtonSubmit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonClear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonMinute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonPower, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Button0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblResult
        '
        Me.lblResult.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.lblResult.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResult.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblResult.Location = New System.Drawing.Point(66, 37)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblResult.Size = New System.Drawing.Size(129, 16)
        Me.lblResult.TabIndex = 39
        Me.lblResult.Text = "0"
        Me.lblResult.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tmrDisp
        '
        Me.tmrDisp.Interval = 500
        '
        'ButtonSubmit
        '
        Me.ButtonSubmit.BackColor = System.Drawing.Color.Transparent
        Me.ButtonSubmit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonSubmit.Location = New System.Drawing.Point(120, 178)
        Me.ButtonSubmit.Name = "ButtonSubmit"
        Me.ButtonSubmit.Size = New System.Drawing.Size(87, 26)
        Me.ButtonSubmit.TabIndex = 43
        Me.ButtonSubmit.TabStop = False
        Me.InputToolTip.SetToolTip(Me.ButtonSubmit, "このボタンを押さないと、時間が決定されませんよ。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Enterキーで入力することも出来ます。")
        '
        'ButtonClear
        '
        Me.ButtonClear.BackColor = System.Drawing.Color.Transparent
        Me.ButtonClear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonClear.Location = New System.Drawing.Point(120, 146)
        Me.ButtonClear.Name = "ButtonClear"
        Me.ButtonClear.Size = New System.Drawing.Size(87, 26)
        Me.ButtonClear.TabIndex = 42
        Me.ButtonClear.TabStop = False
        Me.InputToolTip.SetToolTip(Me.ButtonClear, "表示部をクリアします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Deleteキーでもおっけ。")
        '
        'ButtonMinute
        '
        Me.ButtonMinute.BackColor = System.Drawing.Color.Transparent
        Me.ButtonMinute.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonMinute.Location = New System.Drawing.Point(120, 114)
        Me.ButtonMinute.Name = "ButtonMinute"
        Me.ButtonMinute.Size = New System.Drawing.Size(86, 26)
        Me.ButtonMinute.TabIndex = 41
        Me.ButtonMinute.TabStop = False
        Me.InputToolTip.SetToolTip(Me.ButtonMinute, "ディスプレイの時間の入力フォーカスを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "切り替えます。")
        '
        'ButtonHour
        '
        Me.ButtonHour.BackColor = System.Drawing.Color.Transparent
        Me.ButtonHour.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonHour.Location = New System.Drawing.Point(121, 84)
        Me.ButtonHour.Name = "ButtonHour"
        Me.ButtonHour.Size = New System.Drawing.Size(86, 26)
        Me.ButtonHour.TabIndex = 40
        Me.ButtonHour.TabStop = False
        Me.InputToolTip.SetToolTip(Me.ButtonHour, "ディスプレイ時間の入力フォーカスを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "切り替えます。")
        '
        'ButtonPower
        '
        Me.ButtonPower.BackColor = System.Drawing.Color.Transparent
        Me.ButtonPower.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonPower.Location = New System.Drawing.Point(196, 5)
        Me.ButtonPower.Name = "ButtonPower"
        Me.ButtonPower.Size = New System.Drawing.Size(17, 19)
        Me.ButtonPower.TabIndex = 38
        Me.ButtonPower.TabStop = False
        Me.InputToolTip.SetToolTip(Me.ButtonPower, "入力ウィンドウを閉じます。Escキーでもおっけ。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ただし、時間入力して決定を押してないと、時間は" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "セットされません。")
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.Transparent
        Me.Button9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button9.Location = New System.Drawing.Point(80, 84)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(26, 26)
        Me.Button9.TabIndex = 37
        Me.Button9.TabStop = False
        Me.InputToolTip.SetToolTip(Me.Button9, "キーボードのテンキーからでも入力出来ます。")
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.Transparent
        Me.Button8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button8.Location = New System.Drawing.Point(44, 84)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(26, 26)
        Me.Button8.TabIndex = 36
        Me.Button8.TabStop = False
        Me.InputToolTip.SetToolTip(Me.Button8, "キーボードのテンキーからでも入力出来ます。")
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Transparent
        Me.Button6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button6.Location = New System.Drawing.Point(80, 116)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(26, 26)
        Me.Button6.TabIndex = 34
        Me.Button6.TabStop = False
        Me.InputToolTip.SetToolTip(Me.Button6, "キーボードのテンキーからでも入力出来ます。")
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.Transparent
        Me.Button7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button7.Location = New System.Drawing.Point(8, 84)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(26, 26)
        Me.Button7.TabIndex = 35
        Me.Button7.TabStop = False
        Me.InputToolTip.SetToolTip(Me.Button7, "キーボードのテンキーからでも入力出来ます。")
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Transparent
        Me.Button5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button5.Location = New System.Drawing.Point(44, 116)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(26, 26)
        Me.Button5.TabIndex = 33
        Me.Button5.TabStop = False
        Me.InputToolTip.SetToolTip(Me.Button5, "キーボードのテンキーからでも入力出来ます。")
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.Transparent
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.Location = New System.Drawing.Point(80, 146)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(26, 26)
        Me.Button3.TabIndex = 31
        Me.Button3.TabStop = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4.Location = New System.Drawing.Point(8, 116)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(26, 26)
        Me.Button4.TabIndex = 32
        Me.Button4.TabStop = False
        Me.InputToolTip.SetToolTip(Me.Button4, "キーボードのテンキーからでも入力出来ます。")
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.Transparent
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.Location = New System.Drawing.Point(44, 146)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(26, 26)
        Me.Button2.TabIndex = 30
        Me.Button2.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Location = New System.Drawing.Point(8, 146)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(26, 26)
        Me.Button1.TabIndex = 29
        Me.Button1.TabStop = False
        '
        'Button0
        '
        Me.Button0.BackColor = System.Drawing.Color.Transparent
        Me.Button0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button0.Location = New System.Drawing.Point(8, 177)
        Me.Button0.Name = "Button0"
        Me.Button0.Size = New System.Drawing.Size(98, 26)
        Me.Button0.TabIndex = 21
        Me.Button0.TabStop = False
        '
        'InputTime
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(219, 293)
        Me.Controls.Add(Me.ButtonSubmit)
        Me.Controls.Add(Me.ButtonClear)
        Me.Controls.Add(Me.ButtonMinute)
        Me.Controls.Add(Me.ButtonHour)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.ButtonPower)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "InputTime"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Alarm input"
        Me.InputToolTip.SetToolTip(Me, "時間を入力するためのウィンドウです。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "一部キーは、キーボードからも入力で" & _
                "きます。")
        Me.TopMost = True
        CType(Me.ButtonSubmit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonClear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonMinute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonPower, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Button0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents ButtonPower As System.Windows.Forms.PictureBox
    Friend WithEvents Button9 As System.Windows.Forms.PictureBox
    Friend WithEvents Button8 As System.Windows.Forms.PictureBox
    Friend WithEvents Button6 As System.Windows.Forms.PictureBox
    Friend WithEvents Button7 As System.Windows.Forms.PictureBox
    Friend WithEvents Button5 As System.Windows.Forms.PictureBox
    Friend WithEvents Button3 As System.Windows.Forms.PictureBox
    Friend WithEvents Button4 As System.Windows.Forms.PictureBox
    Friend WithEvents Button2 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button0 As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonHour As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonMinute As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonClear As System.Windows.Forms.PictureBox
    Friend WithEvents tmrDisp As System.Windows.Forms.Timer
    Friend WithEvents ButtonSubmit As System.Windows.Forms.PictureBox
    Friend WithEvents InputToolTip As System.Windows.Forms.ToolTip
End Class
