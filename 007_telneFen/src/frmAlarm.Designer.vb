<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlarm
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
        Me.grpAlarmInput = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage01 = New System.Windows.Forms.TabPage
        Me.btnTimeInput01 = New System.Windows.Forms.Button
        Me.cboAlarmType01 = New System.Windows.Forms.ComboBox
        Me.lblSoundPath01 = New System.Windows.Forms.Label
        Me.btnAlarmPlay01 = New System.Windows.Forms.Button
        Me.lblTime01 = New System.Windows.Forms.Label
        Me.btnAlarmReset01 = New System.Windows.Forms.Button
        Me.btnAlarmChange01 = New System.Windows.Forms.Button
        Me.TabPage02 = New System.Windows.Forms.TabPage
        Me.btnTimeInput02 = New System.Windows.Forms.Button
        Me.cboAlarmType02 = New System.Windows.Forms.ComboBox
        Me.lblSoundPath02 = New System.Windows.Forms.Label
        Me.btnAlarmPlay02 = New System.Windows.Forms.Button
        Me.lblTime02 = New System.Windows.Forms.Label
        Me.btnAlarmReset02 = New System.Windows.Forms.Button
        Me.btnAlarmChange02 = New System.Windows.Forms.Button
        Me.TabPage03 = New System.Windows.Forms.TabPage
        Me.btnTimeInput03 = New System.Windows.Forms.Button
        Me.cboAlarmType03 = New System.Windows.Forms.ComboBox
        Me.lblSoundPath03 = New System.Windows.Forms.Label
        Me.btnAlarmPlay03 = New System.Windows.Forms.Button
        Me.lblTime03 = New System.Windows.Forms.Label
        Me.btnAlarmReset03 = New System.Windows.Forms.Button
        Me.btnAlarmChange03 = New System.Windows.Forms.Button
        Me.TabPage04 = New System.Windows.Forms.TabPage
        Me.btnTimeInput04 = New System.Windows.Forms.Button
        Me.cboAlarmType04 = New System.Windows.Forms.ComboBox
        Me.lblSoundPath04 = New System.Windows.Forms.Label
        Me.btnAlarmPlay04 = New System.Windows.Forms.Button
        Me.lblTime04 = New System.Windows.Forms.Label
        Me.btnAlarmReset04 = New System.Windows.Forms.Button
        Me.btnAlarmChange04 = New System.Windows.Forms.Button
        Me.TabPage05 = New System.Windows.Forms.TabPage
        Me.btnTimeInput05 = New System.Windows.Forms.Button
        Me.cboAlarmType05 = New System.Windows.Forms.ComboBox
        Me.lblSoundPath05 = New System.Windows.Forms.Label
        Me.btnAlarmPlay05 = New System.Windows.Forms.Button
        Me.lblTime05 = New System.Windows.Forms.Label
        Me.btnAlarmReset05 = New System.Windows.Forms.Button
        Me.btnAlarmChange05 = New System.Windows.Forms.Button
        Me.TabPage06 = New System.Windows.Forms.TabPage
        Me.btnTimeInput06 = New System.Windows.Forms.Button
        Me.cboAlarmType06 = New System.Windows.Forms.ComboBox
        Me.lblSoundPath06 = New System.Windows.Forms.Label
        Me.btnAlarmPlay06 = New System.Windows.Forms.Button
        Me.lblTime06 = New System.Windows.Forms.Label
        Me.btnAlarmReset06 = New System.Windows.Forms.Button
        Me.btnAlarmChange06 = New System.Windows.Forms.Button
        Me.TabPage07 = New System.Windows.Forms.TabPage
        Me.btnTimeInput07 = New System.Windows.Forms.Button
        Me.cboAlarmType07 = New System.Windows.Forms.ComboBox
        Me.lblSoundPath07 = New System.Windows.Forms.Label
        Me.btnAlarmPlay07 = New System.Windows.Forms.Button
        Me.lblTime07 = New System.Windows.Forms.Label
        Me.btnAlarmReset07 = New System.Windows.Forms.Button
        Me.btnAlarmChange07 = New System.Windows.Forms.Button
        Me.TabPage08 = New System.Windows.Forms.TabPage
        Me.btnTimeInput08 = New System.Windows.Forms.Button
        Me.cboAlarmType08 = New System.Windows.Forms.ComboBox
        Me.lblSoundPath08 = New System.Windows.Forms.Label
        Me.btnAlarmPlay08 = New System.Windows.Forms.Button
        Me.lblTime08 = New System.Windows.Forms.Label
        Me.btnAlarmReset08 = New System.Windows.Forms.Button
        Me.btnAlarmChange08 = New System.Windows.Forms.Button
        Me.TabPage09 = New System.Windows.Forms.TabPage
        Me.btnTimeInput09 = New System.Windows.Forms.Button
        Me.cboAlarmType09 = New System.Windows.Forms.ComboBox
        Me.lblSoundPath09 = New System.Windows.Forms.Label
        Me.btnAlarmPlay09 = New System.Windows.Forms.Button
        Me.lblTime09 = New System.Windows.Forms.Label
        Me.btnAlarmReset09 = New System.Windows.Forms.Button
        Me.btnAlarmChange09 = New System.Windows.Forms.Button
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.btnTimeInput10 = New System.Windows.Forms.Button
        Me.cboAlarmType10 = New System.Windows.Forms.ComboBox
        Me.lblSoundPath10 = New System.Windows.Forms.Label
        Me.btnAlarmPlay10 = New System.Windows.Forms.Button
        Me.lblTime10 = New System.Windows.Forms.Label
        Me.btnAlarmReset10 = New System.Windows.Forms.Button
        Me.btnAlarmChange10 = New System.Windows.Forms.Button
        Me.grpAlarmSet = New System.Windows.Forms.GroupBox
        Me.chkAlarmCheck01 = New System.Windows.Forms.CheckBox
        Me.chkAlarmCheck02 = New System.Windows.Forms.CheckBox
        Me.chkAlarmCheck03 = New System.Windows.Forms.CheckBox
        Me.chkAlarmCheck10 = New System.Windows.Forms.CheckBox
        Me.chkAlarmCheck04 = New System.Windows.Forms.CheckBox
        Me.chkAlarmCheck09 = New System.Windows.Forms.CheckBox
        Me.chkAlarmCheck05 = New System.Windows.Forms.CheckBox
        Me.chkAlarmCheck08 = New System.Windows.Forms.CheckBox
        Me.chkAlarmCheck06 = New System.Windows.Forms.CheckBox
        Me.chkAlarmCheck07 = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblVer = New System.Windows.Forms.Label
        Me.AlarmToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.grpAlarmInput.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage01.SuspendLayout()
        Me.TabPage02.SuspendLayout()
        Me.TabPage03.SuspendLayout()
        Me.TabPage04.SuspendLayout()
        Me.TabPage05.SuspendLayout()
        Me.TabPage06.SuspendLayout()
        Me.TabPage07.SuspendLayout()
        Me.TabPage08.SuspendLayout()
        Me.TabPage09.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.grpAlarmSet.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAlarmInput
        '
        Me.grpAlarmInput.Controls.Add(Me.TabControl1)
        Me.grpAlarmInput.Location = New System.Drawing.Point(218, 12)
        Me.grpAlarmInput.Name = "grpAlarmInput"
        Me.grpAlarmInput.Size = New System.Drawing.Size(356, 149)
        Me.grpAlarmInput.TabIndex = 66
        Me.grpAlarmInput.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage01)
        Me.TabControl1.Controls.Add(Me.TabPage02)
        Me.TabControl1.Controls.Add(Me.TabPage03)
        Me.TabControl1.Controls.Add(Me.TabPage04)
        Me.TabControl1.Controls.Add(Me.TabPage05)
        Me.TabControl1.Controls.Add(Me.TabPage06)
        Me.TabControl1.Controls.Add(Me.TabPage07)
        Me.TabControl1.Controls.Add(Me.TabPage08)
        Me.TabControl1.Controls.Add(Me.TabPage09)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabControl1.Location = New System.Drawing.Point(6, 18)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(342, 125)
        Me.TabControl1.TabIndex = 61
        '
        'TabPage01
        '
        Me.TabPage01.Controls.Add(Me.btnTimeInput01)
        Me.TabPage01.Controls.Add(Me.cboAlarmType01)
        Me.TabPage01.Controls.Add(Me.lblSoundPath01)
        Me.TabPage01.Controls.Add(Me.btnAlarmPlay01)
        Me.TabPage01.Controls.Add(Me.lblTime01)
        Me.TabPage01.Controls.Add(Me.btnAlarmReset01)
        Me.TabPage01.Controls.Add(Me.btnAlarmChange01)
        Me.TabPage01.Location = New System.Drawing.Point(4, 38)
        Me.TabPage01.Name = "TabPage01"
        Me.TabPage01.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage01.Size = New System.Drawing.Size(334, 83)
        Me.TabPage01.TabIndex = 0
        Me.TabPage01.Text = "アラーム 1"
        Me.TabPage01.UseVisualStyleBackColor = True
        '
        'btnTimeInput01
        '
        Me.btnTimeInput01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTimeInput01.Location = New System.Drawing.Point(108, 5)
        Me.btnTimeInput01.Name = "btnTimeInput01"
        Me.btnTimeInput01.Size = New System.Drawing.Size(73, 20)
        Me.btnTimeInput01.TabIndex = 43
        Me.btnTimeInput01.Text = "時間入力"
        Me.AlarmToolTip.SetToolTip(Me.btnTimeInput01, "にゃぐ")
        Me.btnTimeInput01.UseVisualStyleBackColor = True
        '
        'cboAlarmType01
        '
        Me.cboAlarmType01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboAlarmType01.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlarmType01.FormattingEnabled = True
        Me.cboAlarmType01.Items.AddRange(New Object() {"毎日お知らせ", "１回だけ"})
        Me.cboAlarmType01.Location = New System.Drawing.Point(7, 57)
        Me.cboAlarmType01.Name = "cboAlarmType01"
        Me.cboAlarmType01.Size = New System.Drawing.Size(94, 20)
        Me.cboAlarmType01.TabIndex = 42
        '
        'lblSoundPath01
        '
        Me.lblSoundPath01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSoundPath01.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSoundPath01.Location = New System.Drawing.Point(7, 38)
        Me.lblSoundPath01.Name = "lblSoundPath01"
        Me.lblSoundPath01.Size = New System.Drawing.Size(322, 15)
        Me.lblSoundPath01.TabIndex = 36
        '
        'btnAlarmPlay01
        '
        Me.btnAlarmPlay01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAlarmPlay01.Location = New System.Drawing.Point(168, 57)
        Me.btnAlarmPlay01.Name = "btnAlarmPlay01"
        Me.btnAlarmPlay01.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmPlay01.TabIndex = 37
        Me.btnAlarmPlay01.Text = "再生"
        Me.btnAlarmPlay01.UseVisualStyleBackColor = True
        '
        'lblTime01
        '
        Me.lblTime01.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTime01.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTime01.Location = New System.Drawing.Point(7, 7)
        Me.lblTime01.Name = "lblTime01"
        Me.lblTime01.Size = New System.Drawing.Size(95, 15)
        Me.lblTime01.TabIndex = 40
        '
        'btnAlarmReset01
        '
        Me.btnAlarmReset01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAlarmReset01.Location = New System.Drawing.Point(223, 57)
        Me.btnAlarmReset01.Name = "btnAlarmReset01"
        Me.btnAlarmReset01.Size = New System.Drawing.Size(51, 20)
        Me.btnAlarmReset01.TabIndex = 38
        Me.btnAlarmReset01.Text = "リセット"
        Me.btnAlarmReset01.UseVisualStyleBackColor = True
        '
        'btnAlarmChange01
        '
        Me.btnAlarmChange01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAlarmChange01.Location = New System.Drawing.Point(280, 57)
        Me.btnAlarmChange01.Name = "btnAlarmChange01"
        Me.btnAlarmChange01.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmChange01.TabIndex = 39
        Me.btnAlarmChange01.Text = "変更"
        Me.AlarmToolTip.SetToolTip(Me.btnAlarmChange01, "a")
        Me.btnAlarmChange01.UseVisualStyleBackColor = True
        '
        'TabPage02
        '
        Me.TabPage02.Controls.Add(Me.btnTimeInput02)
        Me.TabPage02.Controls.Add(Me.cboAlarmType02)
        Me.TabPage02.Controls.Add(Me.lblSoundPath02)
        Me.TabPage02.Controls.Add(Me.btnAlarmPlay02)
        Me.TabPage02.Controls.Add(Me.lblTime02)
        Me.TabPage02.Controls.Add(Me.btnAlarmReset02)
        Me.TabPage02.Controls.Add(Me.btnAlarmChange02)
        Me.TabPage02.Location = New System.Drawing.Point(4, 38)
        Me.TabPage02.Name = "TabPage02"
        Me.TabPage02.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage02.Size = New System.Drawing.Size(334, 83)
        Me.TabPage02.TabIndex = 1
        Me.TabPage02.Text = "アラーム 2"
        Me.TabPage02.UseVisualStyleBackColor = True
        '
        'btnTimeInput02
        '
        Me.btnTimeInput02.Location = New System.Drawing.Point(108, 5)
        Me.btnTimeInput02.Name = "btnTimeInput02"
        Me.btnTimeInput02.Size = New System.Drawing.Size(73, 20)
        Me.btnTimeInput02.TabIndex = 43
        Me.btnTimeInput02.UseVisualStyleBackColor = True
        '
        'cboAlarmType02
        '
        Me.cboAlarmType02.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboAlarmType02.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlarmType02.FormattingEnabled = True
        Me.cboAlarmType02.Items.AddRange(New Object() {"毎日お知らせ", "１回だけ"})
        Me.cboAlarmType02.Location = New System.Drawing.Point(7, 57)
        Me.cboAlarmType02.Name = "cboAlarmType02"
        Me.cboAlarmType02.Size = New System.Drawing.Size(94, 20)
        Me.cboAlarmType02.TabIndex = 42
        '
        'lblSoundPath02
        '
        Me.lblSoundPath02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSoundPath02.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSoundPath02.Location = New System.Drawing.Point(7, 38)
        Me.lblSoundPath02.Name = "lblSoundPath02"
        Me.lblSoundPath02.Size = New System.Drawing.Size(322, 15)
        Me.lblSoundPath02.TabIndex = 36
        '
        'btnAlarmPlay02
        '
        Me.btnAlarmPlay02.Location = New System.Drawing.Point(168, 56)
        Me.btnAlarmPlay02.Name = "btnAlarmPlay02"
        Me.btnAlarmPlay02.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmPlay02.TabIndex = 37
        Me.btnAlarmPlay02.UseVisualStyleBackColor = True
        '
        'lblTime02
        '
        Me.lblTime02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTime02.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTime02.Location = New System.Drawing.Point(7, 7)
        Me.lblTime02.Name = "lblTime02"
        Me.lblTime02.Size = New System.Drawing.Size(95, 15)
        Me.lblTime02.TabIndex = 40
        '
        'btnAlarmReset02
        '
        Me.btnAlarmReset02.Location = New System.Drawing.Point(223, 56)
        Me.btnAlarmReset02.Name = "btnAlarmReset02"
        Me.btnAlarmReset02.Size = New System.Drawing.Size(51, 20)
        Me.btnAlarmReset02.TabIndex = 38
        Me.btnAlarmReset02.UseVisualStyleBackColor = True
        '
        'btnAlarmChange02
        '
        Me.btnAlarmChange02.Location = New System.Drawing.Point(280, 56)
        Me.btnAlarmChange02.Name = "btnAlarmChange02"
        Me.btnAlarmChange02.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmChange02.TabIndex = 39
        Me.btnAlarmChange02.UseVisualStyleBackColor = True
        '
        'TabPage03
        '
        Me.TabPage03.Controls.Add(Me.btnTimeInput03)
        Me.TabPage03.Controls.Add(Me.cboAlarmType03)
        Me.TabPage03.Controls.Add(Me.lblSoundPath03)
        Me.TabPage03.Controls.Add(Me.btnAlarmPlay03)
        Me.TabPage03.Controls.Add(Me.lblTime03)
        Me.TabPage03.Controls.Add(Me.btnAlarmReset03)
        Me.TabPage03.Controls.Add(Me.btnAlarmChange03)
        Me.TabPage03.Location = New System.Drawing.Point(4, 38)
        Me.TabPage03.Name = "TabPage03"
        Me.TabPage03.Size = New System.Drawing.Size(334, 83)
        Me.TabPage03.TabIndex = 2
        Me.TabPage03.Text = "アラーム 3"
        Me.TabPage03.UseVisualStyleBackColor = True
        '
        'btnTimeInput03
        '
        Me.btnTimeInput03.Location = New System.Drawing.Point(108, 5)
        Me.btnTimeInput03.Name = "btnTimeInput03"
        Me.btnTimeInput03.Size = New System.Drawing.Size(73, 20)
        Me.btnTimeInput03.TabIndex = 43
        Me.btnTimeInput03.UseVisualStyleBackColor = True
        '
        'cboAlarmType03
        '
        Me.cboAlarmType03.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboAlarmType03.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlarmType03.FormattingEnabled = True
        Me.cboAlarmType03.Items.AddRange(New Object() {"毎日お知らせ", "１回だけ"})
        Me.cboAlarmType03.Location = New System.Drawing.Point(7, 57)
        Me.cboAlarmType03.Name = "cboAlarmType03"
        Me.cboAlarmType03.Size = New System.Drawing.Size(94, 20)
        Me.cboAlarmType03.TabIndex = 42
        '
        'lblSoundPath03
        '
        Me.lblSoundPath03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSoundPath03.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSoundPath03.Location = New System.Drawing.Point(7, 38)
        Me.lblSoundPath03.Name = "lblSoundPath03"
        Me.lblSoundPath03.Size = New System.Drawing.Size(322, 15)
        Me.lblSoundPath03.TabIndex = 36
        '
        'btnAlarmPlay03
        '
        Me.btnAlarmPlay03.Location = New System.Drawing.Point(168, 56)
        Me.btnAlarmPlay03.Name = "btnAlarmPlay03"
        Me.btnAlarmPlay03.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmPlay03.TabIndex = 37
        Me.btnAlarmPlay03.UseVisualStyleBackColor = True
        '
        'lblTime03
        '
        Me.lblTime03.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTime03.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTime03.Location = New System.Drawing.Point(7, 7)
        Me.lblTime03.Name = "lblTime03"
        Me.lblTime03.Size = New System.Drawing.Size(95, 15)
        Me.lblTime03.TabIndex = 40
        '
        'btnAlarmReset03
        '
        Me.btnAlarmReset03.Location = New System.Drawing.Point(223, 56)
        Me.btnAlarmReset03.Name = "btnAlarmReset03"
        Me.btnAlarmReset03.Size = New System.Drawing.Size(51, 20)
        Me.btnAlarmReset03.TabIndex = 38
        Me.btnAlarmReset03.UseVisualStyleBackColor = True
        '
        'btnAlarmChange03
        '
        Me.btnAlarmChange03.Location = New System.Drawing.Point(280, 56)
        Me.btnAlarmChange03.Name = "btnAlarmChange03"
        Me.btnAlarmChange03.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmChange03.TabIndex = 39
        Me.btnAlarmChange03.UseVisualStyleBackColor = True
        '
        'TabPage04
        '
        Me.TabPage04.Controls.Add(Me.btnTimeInput04)
        Me.TabPage04.Controls.Add(Me.cboAlarmType04)
        Me.TabPage04.Controls.Add(Me.lblSoundPath04)
        Me.TabPage04.Controls.Add(Me.btnAlarmPlay04)
        Me.TabPage04.Controls.Add(Me.lblTime04)
        Me.TabPage04.Controls.Add(Me.btnAlarmReset04)
        Me.TabPage04.Controls.Add(Me.btnAlarmChange04)
        Me.TabPage04.Location = New System.Drawing.Point(4, 38)
        Me.TabPage04.Name = "TabPage04"
        Me.TabPage04.Size = New System.Drawing.Size(334, 83)
        Me.TabPage04.TabIndex = 3
        Me.TabPage04.Text = "アラーム 4"
        Me.TabPage04.UseVisualStyleBackColor = True
        '
        'btnTimeInput04
        '
        Me.btnTimeInput04.Location = New System.Drawing.Point(108, 5)
        Me.btnTimeInput04.Name = "btnTimeInput04"
        Me.btnTimeInput04.Size = New System.Drawing.Size(73, 20)
        Me.btnTimeInput04.TabIndex = 43
        Me.btnTimeInput04.UseVisualStyleBackColor = True
        '
        'cboAlarmType04
        '
        Me.cboAlarmType04.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboAlarmType04.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlarmType04.FormattingEnabled = True
        Me.cboAlarmType04.Items.AddRange(New Object() {"毎日お知らせ", "１回だけ"})
        Me.cboAlarmType04.Location = New System.Drawing.Point(7, 57)
        Me.cboAlarmType04.Name = "cboAlarmType04"
        Me.cboAlarmType04.Size = New System.Drawing.Size(94, 20)
        Me.cboAlarmType04.TabIndex = 42
        '
        'lblSoundPath04
        '
        Me.lblSoundPath04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSoundPath04.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSoundPath04.Location = New System.Drawing.Point(7, 38)
        Me.lblSoundPath04.Name = "lblSoundPath04"
        Me.lblSoundPath04.Size = New System.Drawing.Size(322, 15)
        Me.lblSoundPath04.TabIndex = 36
        '
        'btnAlarmPlay04
        '
        Me.btnAlarmPlay04.Location = New System.Drawing.Point(168, 56)
        Me.btnAlarmPlay04.Name = "btnAlarmPlay04"
        Me.btnAlarmPlay04.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmPlay04.TabIndex = 37
        Me.btnAlarmPlay04.UseVisualStyleBackColor = True
        '
        'lblTime04
        '
        Me.lblTime04.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTime04.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTime04.Location = New System.Drawing.Point(7, 7)
        Me.lblTime04.Name = "lblTime04"
        Me.lblTime04.Size = New System.Drawing.Size(95, 15)
        Me.lblTime04.TabIndex = 40
        '
        'btnAlarmReset04
        '
        Me.btnAlarmReset04.Location = New System.Drawing.Point(223, 56)
        Me.btnAlarmReset04.Name = "btnAlarmReset04"
        Me.btnAlarmReset04.Size = New System.Drawing.Size(51, 20)
        Me.btnAlarmReset04.TabIndex = 38
        Me.btnAlarmReset04.UseVisualStyleBackColor = True
        '
        'btnAlarmChange04
        '
        Me.btnAlarmChange04.Location = New System.Drawing.Point(280, 56)
        Me.btnAlarmChange04.Name = "btnAlarmChange04"
        Me.btnAlarmChange04.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmChange04.TabIndex = 39
        Me.btnAlarmChange04.UseVisualStyleBackColor = True
        '
        'TabPage05
        '
        Me.TabPage05.Controls.Add(Me.btnTimeInput05)
        Me.TabPage05.Controls.Add(Me.cboAlarmType05)
        Me.TabPage05.Controls.Add(Me.lblSoundPath05)
        Me.TabPage05.Controls.Add(Me.btnAlarmPlay05)
        Me.TabPage05.Controls.Add(Me.lblTime05)
        Me.TabPage05.Controls.Add(Me.btnAlarmReset05)
        Me.TabPage05.Controls.Add(Me.btnAlarmChange05)
        Me.TabPage05.Location = New System.Drawing.Point(4, 38)
        Me.TabPage05.Name = "TabPage05"
        Me.TabPage05.Size = New System.Drawing.Size(334, 83)
        Me.TabPage05.TabIndex = 4
        Me.TabPage05.Text = "アラーム 5"
        Me.TabPage05.UseVisualStyleBackColor = True
        '
        'btnTimeInput05
        '
        Me.btnTimeInput05.Location = New System.Drawing.Point(108, 5)
        Me.btnTimeInput05.Name = "btnTimeInput05"
        Me.btnTimeInput05.Size = New System.Drawing.Size(73, 20)
        Me.btnTimeInput05.TabIndex = 45
        Me.btnTimeInput05.Text = "時間入力"
        Me.btnTimeInput05.UseVisualStyleBackColor = True
        '
        'cboAlarmType05
        '
        Me.cboAlarmType05.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboAlarmType05.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlarmType05.FormattingEnabled = True
        Me.cboAlarmType05.Items.AddRange(New Object() {"毎日お知らせ", "１回だけ"})
        Me.cboAlarmType05.Location = New System.Drawing.Point(7, 57)
        Me.cboAlarmType05.Name = "cboAlarmType05"
        Me.cboAlarmType05.Size = New System.Drawing.Size(94, 20)
        Me.cboAlarmType05.TabIndex = 44
        '
        'lblSoundPath05
        '
        Me.lblSoundPath05.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSoundPath05.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSoundPath05.Location = New System.Drawing.Point(7, 38)
        Me.lblSoundPath05.Name = "lblSoundPath05"
        Me.lblSoundPath05.Size = New System.Drawing.Size(322, 15)
        Me.lblSoundPath05.TabIndex = 36
        '
        'btnAlarmPlay05
        '
        Me.btnAlarmPlay05.Location = New System.Drawing.Point(168, 56)
        Me.btnAlarmPlay05.Name = "btnAlarmPlay05"
        Me.btnAlarmPlay05.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmPlay05.TabIndex = 37
        Me.btnAlarmPlay05.Text = "再生"
        Me.btnAlarmPlay05.UseVisualStyleBackColor = True
        '
        'lblTime05
        '
        Me.lblTime05.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTime05.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTime05.Location = New System.Drawing.Point(7, 7)
        Me.lblTime05.Name = "lblTime05"
        Me.lblTime05.Size = New System.Drawing.Size(95, 15)
        Me.lblTime05.TabIndex = 40
        '
        'btnAlarmReset05
        '
        Me.btnAlarmReset05.Location = New System.Drawing.Point(223, 56)
        Me.btnAlarmReset05.Name = "btnAlarmReset05"
        Me.btnAlarmReset05.Size = New System.Drawing.Size(51, 20)
        Me.btnAlarmReset05.TabIndex = 38
        Me.btnAlarmReset05.Text = "リセット"
        Me.btnAlarmReset05.UseVisualStyleBackColor = True
        '
        'btnAlarmChange05
        '
        Me.btnAlarmChange05.Location = New System.Drawing.Point(280, 56)
        Me.btnAlarmChange05.Name = "btnAlarmChange05"
        Me.btnAlarmChange05.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmChange05.TabIndex = 39
        Me.btnAlarmChange05.Text = "変更"
        Me.btnAlarmChange05.UseVisualStyleBackColor = True
        '
        'TabPage06
        '
        Me.TabPage06.Controls.Add(Me.btnTimeInput06)
        Me.TabPage06.Controls.Add(Me.cboAlarmType06)
        Me.TabPage06.Controls.Add(Me.lblSoundPath06)
        Me.TabPage06.Controls.Add(Me.btnAlarmPlay06)
        Me.TabPage06.Controls.Add(Me.lblTime06)
        Me.TabPage06.Controls.Add(Me.btnAlarmReset06)
        Me.TabPage06.Controls.Add(Me.btnAlarmChange06)
        Me.TabPage06.Location = New System.Drawing.Point(4, 38)
        Me.TabPage06.Name = "TabPage06"
        Me.TabPage06.Size = New System.Drawing.Size(334, 83)
        Me.TabPage06.TabIndex = 5
        Me.TabPage06.Text = "アラーム 6"
        Me.TabPage06.UseVisualStyleBackColor = True
        '
        'btnTimeInput06
        '
        Me.btnTimeInput06.Location = New System.Drawing.Point(108, 5)
        Me.btnTimeInput06.Name = "btnTimeInput06"
        Me.btnTimeInput06.Size = New System.Drawing.Size(73, 20)
        Me.btnTimeInput06.TabIndex = 45
        Me.btnTimeInput06.UseVisualStyleBackColor = True
        '
        'cboAlarmType06
        '
        Me.cboAlarmType06.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboAlarmType06.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlarmType06.FormattingEnabled = True
        Me.cboAlarmType06.Items.AddRange(New Object() {"毎日お知らせ", "１回だけ"})
        Me.cboAlarmType06.Location = New System.Drawing.Point(7, 57)
        Me.cboAlarmType06.Name = "cboAlarmType06"
        Me.cboAlarmType06.Size = New System.Drawing.Size(94, 20)
        Me.cboAlarmType06.TabIndex = 44
        '
        'lblSoundPath06
        '
        Me.lblSoundPath06.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSoundPath06.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSoundPath06.Location = New System.Drawing.Point(7, 38)
        Me.lblSoundPath06.Name = "lblSoundPath06"
        Me.lblSoundPath06.Size = New System.Drawing.Size(322, 15)
        Me.lblSoundPath06.TabIndex = 36
        '
        'btnAlarmPlay06
        '
        Me.btnAlarmPlay06.Location = New System.Drawing.Point(168, 56)
        Me.btnAlarmPlay06.Name = "btnAlarmPlay06"
        Me.btnAlarmPlay06.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmPlay06.TabIndex = 37
        Me.btnAlarmPlay06.UseVisualStyleBackColor = True
        '
        'lblTime06
        '
        Me.lblTime06.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTime06.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTime06.Location = New System.Drawing.Point(7, 7)
        Me.lblTime06.Name = "lblTime06"
        Me.lblTime06.Size = New System.Drawing.Size(95, 15)
        Me.lblTime06.TabIndex = 40
        '
        'btnAlarmReset06
        '
        Me.btnAlarmReset06.Location = New System.Drawing.Point(223, 56)
        Me.btnAlarmReset06.Name = "btnAlarmReset06"
        Me.btnAlarmReset06.Size = New System.Drawing.Size(51, 20)
        Me.btnAlarmReset06.TabIndex = 38
        Me.btnAlarmReset06.UseVisualStyleBackColor = True
        '
        'btnAlarmChange06
        '
        Me.btnAlarmChange06.Location = New System.Drawing.Point(280, 56)
        Me.btnAlarmChange06.Name = "btnAlarmChange06"
        Me.btnAlarmChange06.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmChange06.TabIndex = 39
        Me.btnAlarmChange06.UseVisualStyleBackColor = True
        '
        'TabPage07
        '
        Me.TabPage07.Controls.Add(Me.btnTimeInput07)
        Me.TabPage07.Controls.Add(Me.cboAlarmType07)
        Me.TabPage07.Controls.Add(Me.lblSoundPath07)
        Me.TabPage07.Controls.Add(Me.btnAlarmPlay07)
        Me.TabPage07.Controls.Add(Me.lblTime07)
        Me.TabPage07.Controls.Add(Me.btnAlarmReset07)
        Me.TabPage07.Controls.Add(Me.btnAlarmChange07)
        Me.TabPage07.Location = New System.Drawing.Point(4, 38)
        Me.TabPage07.Name = "TabPage07"
        Me.TabPage07.Size = New System.Drawing.Size(334, 83)
        Me.TabPage07.TabIndex = 6
        Me.TabPage07.Text = "アラーム 7"
        Me.TabPage07.UseVisualStyleBackColor = True
        '
        'btnTimeInput07
        '
        Me.btnTimeInput07.Location = New System.Drawing.Point(108, 5)
        Me.btnTimeInput07.Name = "btnTimeInput07"
        Me.btnTimeInput07.Size = New System.Drawing.Size(73, 20)
        Me.btnTimeInput07.TabIndex = 45
        Me.btnTimeInput07.UseVisualStyleBackColor = True
        '
        'cboAlarmType07
        '
        Me.cboAlarmType07.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboAlarmType07.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlarmType07.FormattingEnabled = True
        Me.cboAlarmType07.Items.AddRange(New Object() {"毎日お知らせ", "１回だけ"})
        Me.cboAlarmType07.Location = New System.Drawing.Point(7, 57)
        Me.cboAlarmType07.Name = "cboAlarmType07"
        Me.cboAlarmType07.Size = New System.Drawing.Size(94, 20)
        Me.cboAlarmType07.TabIndex = 44
        '
        'lblSoundPath07
        '
        Me.lblSoundPath07.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSoundPath07.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSoundPath07.Location = New System.Drawing.Point(7, 38)
        Me.lblSoundPath07.Name = "lblSoundPath07"
        Me.lblSoundPath07.Size = New System.Drawing.Size(322, 15)
        Me.lblSoundPath07.TabIndex = 36
        '
        'btnAlarmPlay07
        '
        Me.btnAlarmPlay07.Location = New System.Drawing.Point(168, 56)
        Me.btnAlarmPlay07.Name = "btnAlarmPlay07"
        Me.btnAlarmPlay07.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmPlay07.TabIndex = 37
        Me.btnAlarmPlay07.UseVisualStyleBackColor = True
        '
        'lblTime07
        '
        Me.lblTime07.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTime07.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTime07.Location = New System.Drawing.Point(7, 7)
        Me.lblTime07.Name = "lblTime07"
        Me.lblTime07.Size = New System.Drawing.Size(95, 15)
        Me.lblTime07.TabIndex = 40
        '
        'btnAlarmReset07
        '
        Me.btnAlarmReset07.Location = New System.Drawing.Point(223, 56)
        Me.btnAlarmReset07.Name = "btnAlarmReset07"
        Me.btnAlarmReset07.Size = New System.Drawing.Size(51, 20)
        Me.btnAlarmReset07.TabIndex = 38
        Me.btnAlarmReset07.UseVisualStyleBackColor = True
        '
        'btnAlarmChange07
        '
        Me.btnAlarmChange07.Location = New System.Drawing.Point(280, 56)
        Me.btnAlarmChange07.Name = "btnAlarmChange07"
        Me.btnAlarmChange07.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmChange07.TabIndex = 39
        Me.btnAlarmChange07.UseVisualStyleBackColor = True
        '
        'TabPage08
        '
        Me.TabPage08.Controls.Add(Me.btnTimeInput08)
        Me.TabPage08.Controls.Add(Me.cboAlarmType08)
        Me.TabPage08.Controls.Add(Me.lblSoundPath08)
        Me.TabPage08.Controls.Add(Me.btnAlarmPlay08)
        Me.TabPage08.Controls.Add(Me.lblTime08)
        Me.TabPage08.Controls.Add(Me.btnAlarmReset08)
        Me.TabPage08.Controls.Add(Me.btnAlarmChange08)
        Me.TabPage08.Location = New System.Drawing.Point(4, 38)
        Me.TabPage08.Name = "TabPage08"
        Me.TabPage08.Size = New System.Drawing.Size(334, 83)
        Me.TabPage08.TabIndex = 7
        Me.TabPage08.Text = "アラーム 8"
        Me.TabPage08.UseVisualStyleBackColor = True
        '
        'btnTimeInput08
        '
        Me.btnTimeInput08.Location = New System.Drawing.Point(108, 5)
        Me.btnTimeInput08.Name = "btnTimeInput08"
        Me.btnTimeInput08.Size = New System.Drawing.Size(73, 20)
        Me.btnTimeInput08.TabIndex = 45
        Me.btnTimeInput08.UseVisualStyleBackColor = True
        '
        'cboAlarmType08
        '
        Me.cboAlarmType08.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboAlarmType08.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlarmType08.FormattingEnabled = True
        Me.cboAlarmType08.Items.AddRange(New Object() {"毎日お知らせ", "１回だけ"})
        Me.cboAlarmType08.Location = New System.Drawing.Point(7, 57)
        Me.cboAlarmType08.Name = "cboAlarmType08"
        Me.cboAlarmType08.Size = New System.Drawing.Size(94, 20)
        Me.cboAlarmType08.TabIndex = 44
        '
        'lblSoundPath08
        '
        Me.lblSoundPath08.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSoundPath08.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSoundPath08.Location = New System.Drawing.Point(7, 38)
        Me.lblSoundPath08.Name = "lblSoundPath08"
        Me.lblSoundPath08.Size = New System.Drawing.Size(322, 15)
        Me.lblSoundPath08.TabIndex = 36
        '
        'btnAlarmPlay08
        '
        Me.btnAlarmPlay08.Location = New System.Drawing.Point(168, 56)
        Me.btnAlarmPlay08.Name = "btnAlarmPlay08"
        Me.btnAlarmPlay08.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmPlay08.TabIndex = 37
        Me.btnAlarmPlay08.UseVisualStyleBackColor = True
        '
        'lblTime08
        '
        Me.lblTime08.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTime08.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTime08.Location = New System.Drawing.Point(7, 7)
        Me.lblTime08.Name = "lblTime08"
        Me.lblTime08.Size = New System.Drawing.Size(95, 15)
        Me.lblTime08.TabIndex = 40
        '
        'btnAlarmReset08
        '
        Me.btnAlarmReset08.Location = New System.Drawing.Point(223, 56)
        Me.btnAlarmReset08.Name = "btnAlarmReset08"
        Me.btnAlarmReset08.Size = New System.Drawing.Size(51, 20)
        Me.btnAlarmReset08.TabIndex = 38
        Me.btnAlarmReset08.UseVisualStyleBackColor = True
        '
        'btnAlarmChange08
        '
        Me.btnAlarmChange08.Location = New System.Drawing.Point(280, 56)
        Me.btnAlarmChange08.Name = "btnAlarmChange08"
        Me.btnAlarmChange08.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmChange08.TabIndex = 39
        Me.btnAlarmChange08.UseVisualStyleBackColor = True
        '
        'TabPage09
        '
        Me.TabPage09.Controls.Add(Me.btnTimeInput09)
        Me.TabPage09.Controls.Add(Me.cboAlarmType09)
        Me.TabPage09.Controls.Add(Me.lblSoundPath09)
        Me.TabPage09.Controls.Add(Me.btnAlarmPlay09)
        Me.TabPage09.Controls.Add(Me.lblTime09)
        Me.TabPage09.Controls.Add(Me.btnAlarmReset09)
        Me.TabPage09.Controls.Add(Me.btnAlarmChange09)
        Me.TabPage09.Location = New System.Drawing.Point(4, 38)
        Me.TabPage09.Name = "TabPage09"
        Me.TabPage09.Size = New System.Drawing.Size(334, 83)
        Me.TabPage09.TabIndex = 8
        Me.TabPage09.Text = "アラーム 9"
        Me.TabPage09.UseVisualStyleBackColor = True
        '
        'btnTimeInput09
        '
        Me.btnTimeInput09.Location = New System.Drawing.Point(108, 5)
        Me.btnTimeInput09.Name = "btnTimeInput09"
        Me.btnTimeInput09.Size = New System.Drawing.Size(73, 20)
        Me.btnTimeInput09.TabIndex = 45
        Me.btnTimeInput09.UseVisualStyleBackColor = True
        '
        'cboAlarmType09
        '
        Me.cboAlarmType09.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboAlarmType09.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlarmType09.FormattingEnabled = True
        Me.cboAlarmType09.Items.AddRange(New Object() {"毎日お知らせ", "１回だけ"})
        Me.cboAlarmType09.Location = New System.Drawing.Point(7, 57)
        Me.cboAlarmType09.Name = "cboAlarmType09"
        Me.cboAlarmType09.Size = New System.Drawing.Size(94, 20)
        Me.cboAlarmType09.TabIndex = 44
        '
        'lblSoundPath09
        '
        Me.lblSoundPath09.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSoundPath09.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSoundPath09.Location = New System.Drawing.Point(7, 38)
        Me.lblSoundPath09.Name = "lblSoundPath09"
        Me.lblSoundPath09.Size = New System.Drawing.Size(322, 15)
        Me.lblSoundPath09.TabIndex = 36
        '
        'btnAlarmPlay09
        '
        Me.btnAlarmPlay09.Location = New System.Drawing.Point(168, 56)
        Me.btnAlarmPlay09.Name = "btnAlarmPlay09"
        Me.btnAlarmPlay09.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmPlay09.TabIndex = 37
        Me.btnAlarmPlay09.UseVisualStyleBackColor = True
        '
        'lblTime09
        '
        Me.lblTime09.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTime09.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTime09.Location = New System.Drawing.Point(7, 7)
        Me.lblTime09.Name = "lblTime09"
        Me.lblTime09.Size = New System.Drawing.Size(95, 15)
        Me.lblTime09.TabIndex = 40
        '
        'btnAlarmReset09
        '
        Me.btnAlarmReset09.Location = New System.Drawing.Point(223, 56)
        Me.btnAlarmReset09.Name = "btnAlarmReset09"
        Me.btnAlarmReset09.Size = New System.Drawing.Size(51, 20)
        Me.btnAlarmReset09.TabIndex = 38
        Me.btnAlarmReset09.UseVisualStyleBackColor = True
        '
        'btnAlarmChange09
        '
        Me.btnAlarmChange09.Location = New System.Drawing.Point(280, 56)
        Me.btnAlarmChange09.Name = "btnAlarmChange09"
        Me.btnAlarmChange09.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmChange09.TabIndex = 39
        Me.btnAlarmChange09.UseVisualStyleBackColor = True
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.btnTimeInput10)
        Me.TabPage10.Controls.Add(Me.cboAlarmType10)
        Me.TabPage10.Controls.Add(Me.lblSoundPath10)
        Me.TabPage10.Controls.Add(Me.btnAlarmPlay10)
        Me.TabPage10.Controls.Add(Me.lblTime10)
        Me.TabPage10.Controls.Add(Me.btnAlarmReset10)
        Me.TabPage10.Controls.Add(Me.btnAlarmChange10)
        Me.TabPage10.Location = New System.Drawing.Point(4, 38)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(334, 83)
        Me.TabPage10.TabIndex = 9
        Me.TabPage10.Text = "アラーム10"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'btnTimeInput10
        '
        Me.btnTimeInput10.Location = New System.Drawing.Point(108, 5)
        Me.btnTimeInput10.Name = "btnTimeInput10"
        Me.btnTimeInput10.Size = New System.Drawing.Size(73, 20)
        Me.btnTimeInput10.TabIndex = 45
        Me.btnTimeInput10.UseVisualStyleBackColor = True
        '
        'cboAlarmType10
        '
        Me.cboAlarmType10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboAlarmType10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlarmType10.FormattingEnabled = True
        Me.cboAlarmType10.Items.AddRange(New Object() {"毎日お知らせ", "１回だけ"})
        Me.cboAlarmType10.Location = New System.Drawing.Point(7, 57)
        Me.cboAlarmType10.Name = "cboAlarmType10"
        Me.cboAlarmType10.Size = New System.Drawing.Size(94, 20)
        Me.cboAlarmType10.TabIndex = 44
        '
        'lblSoundPath10
        '
        Me.lblSoundPath10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSoundPath10.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSoundPath10.Location = New System.Drawing.Point(7, 38)
        Me.lblSoundPath10.Name = "lblSoundPath10"
        Me.lblSoundPath10.Size = New System.Drawing.Size(322, 15)
        Me.lblSoundPath10.TabIndex = 36
        '
        'btnAlarmPlay10
        '
        Me.btnAlarmPlay10.Location = New System.Drawing.Point(168, 56)
        Me.btnAlarmPlay10.Name = "btnAlarmPlay10"
        Me.btnAlarmPlay10.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmPlay10.TabIndex = 37
        Me.btnAlarmPlay10.UseVisualStyleBackColor = True
        '
        'lblTime10
        '
        Me.lblTime10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTime10.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTime10.Location = New System.Drawing.Point(7, 7)
        Me.lblTime10.Name = "lblTime10"
        Me.lblTime10.Size = New System.Drawing.Size(95, 15)
        Me.lblTime10.TabIndex = 40
        '
        'btnAlarmReset10
        '
        Me.btnAlarmReset10.Location = New System.Drawing.Point(223, 56)
        Me.btnAlarmReset10.Name = "btnAlarmReset10"
        Me.btnAlarmReset10.Size = New System.Drawing.Size(51, 20)
        Me.btnAlarmReset10.TabIndex = 38
        Me.btnAlarmReset10.UseVisualStyleBackColor = True
        '
        'btnAlarmChange10
        '
        Me.btnAlarmChange10.Location = New System.Drawing.Point(280, 56)
        Me.btnAlarmChange10.Name = "btnAlarmChange10"
        Me.btnAlarmChange10.Size = New System.Drawing.Size(49, 20)
        Me.btnAlarmChange10.TabIndex = 39
        Me.btnAlarmChange10.UseVisualStyleBackColor = True
        '
        'grpAlarmSet
        '
        Me.grpAlarmSet.Controls.Add(Me.chkAlarmCheck01)
        Me.grpAlarmSet.Controls.Add(Me.chkAlarmCheck02)
        Me.grpAlarmSet.Controls.Add(Me.chkAlarmCheck03)
        Me.grpAlarmSet.Controls.Add(Me.chkAlarmCheck10)
        Me.grpAlarmSet.Controls.Add(Me.chkAlarmCheck04)
        Me.grpAlarmSet.Controls.Add(Me.chkAlarmCheck09)
        Me.grpAlarmSet.Controls.Add(Me.chkAlarmCheck05)
        Me.grpAlarmSet.Controls.Add(Me.chkAlarmCheck08)
        Me.grpAlarmSet.Controls.Add(Me.chkAlarmCheck06)
        Me.grpAlarmSet.Controls.Add(Me.chkAlarmCheck07)
        Me.grpAlarmSet.Location = New System.Drawing.Point(12, 12)
        Me.grpAlarmSet.Name = "grpAlarmSet"
        Me.grpAlarmSet.Size = New System.Drawing.Size(196, 149)
        Me.grpAlarmSet.TabIndex = 65
        Me.grpAlarmSet.TabStop = False
        '
        'chkAlarmCheck01
        '
        Me.chkAlarmCheck01.AutoSize = True
        Me.chkAlarmCheck01.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlarmCheck01.Location = New System.Drawing.Point(6, 18)
        Me.chkAlarmCheck01.Name = "chkAlarmCheck01"
        Me.chkAlarmCheck01.Size = New System.Drawing.Size(36, 16)
        Me.chkAlarmCheck01.TabIndex = 0
        Me.chkAlarmCheck01.Text = "01"
        Me.chkAlarmCheck01.UseVisualStyleBackColor = True
        '
        'chkAlarmCheck02
        '
        Me.chkAlarmCheck02.AutoSize = True
        Me.chkAlarmCheck02.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlarmCheck02.Location = New System.Drawing.Point(6, 40)
        Me.chkAlarmCheck02.Name = "chkAlarmCheck02"
        Me.chkAlarmCheck02.Size = New System.Drawing.Size(36, 16)
        Me.chkAlarmCheck02.TabIndex = 1
        Me.chkAlarmCheck02.Text = "02"
        Me.chkAlarmCheck02.UseVisualStyleBackColor = True
        '
        'chkAlarmCheck03
        '
        Me.chkAlarmCheck03.AutoSize = True
        Me.chkAlarmCheck03.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlarmCheck03.Location = New System.Drawing.Point(6, 62)
        Me.chkAlarmCheck03.Name = "chkAlarmCheck03"
        Me.chkAlarmCheck03.Size = New System.Drawing.Size(36, 16)
        Me.chkAlarmCheck03.TabIndex = 2
        Me.chkAlarmCheck03.Text = "03"
        Me.chkAlarmCheck03.UseVisualStyleBackColor = True
        '
        'chkAlarmCheck10
        '
        Me.chkAlarmCheck10.AutoSize = True
        Me.chkAlarmCheck10.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlarmCheck10.Location = New System.Drawing.Point(102, 106)
        Me.chkAlarmCheck10.Name = "chkAlarmCheck10"
        Me.chkAlarmCheck10.Size = New System.Drawing.Size(36, 16)
        Me.chkAlarmCheck10.TabIndex = 9
        Me.chkAlarmCheck10.Text = "10"
        Me.chkAlarmCheck10.UseVisualStyleBackColor = True
        '
        'chkAlarmCheck04
        '
        Me.chkAlarmCheck04.AutoSize = True
        Me.chkAlarmCheck04.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlarmCheck04.Location = New System.Drawing.Point(6, 84)
        Me.chkAlarmCheck04.Name = "chkAlarmCheck04"
        Me.chkAlarmCheck04.Size = New System.Drawing.Size(36, 16)
        Me.chkAlarmCheck04.TabIndex = 3
        Me.chkAlarmCheck04.Text = "04"
        Me.chkAlarmCheck04.UseVisualStyleBackColor = True
        '
        'chkAlarmCheck09
        '
        Me.chkAlarmCheck09.AutoSize = True
        Me.chkAlarmCheck09.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlarmCheck09.Location = New System.Drawing.Point(102, 84)
        Me.chkAlarmCheck09.Name = "chkAlarmCheck09"
        Me.chkAlarmCheck09.Size = New System.Drawing.Size(36, 16)
        Me.chkAlarmCheck09.TabIndex = 8
        Me.chkAlarmCheck09.Text = "09"
        Me.chkAlarmCheck09.UseVisualStyleBackColor = True
        '
        'chkAlarmCheck05
        '
        Me.chkAlarmCheck05.AutoSize = True
        Me.chkAlarmCheck05.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlarmCheck05.Location = New System.Drawing.Point(6, 106)
        Me.chkAlarmCheck05.Name = "chkAlarmCheck05"
        Me.chkAlarmCheck05.Size = New System.Drawing.Size(36, 16)
        Me.chkAlarmCheck05.TabIndex = 4
        Me.chkAlarmCheck05.Text = "05"
        Me.chkAlarmCheck05.UseVisualStyleBackColor = True
        '
        'chkAlarmCheck08
        '
        Me.chkAlarmCheck08.AutoSize = True
        Me.chkAlarmCheck08.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlarmCheck08.Location = New System.Drawing.Point(102, 62)
        Me.chkAlarmCheck08.Name = "chkAlarmCheck08"
        Me.chkAlarmCheck08.Size = New System.Drawing.Size(36, 16)
        Me.chkAlarmCheck08.TabIndex = 7
        Me.chkAlarmCheck08.Text = "08"
        Me.chkAlarmCheck08.UseVisualStyleBackColor = True
        '
        'chkAlarmCheck06
        '
        Me.chkAlarmCheck06.AutoSize = True
        Me.chkAlarmCheck06.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlarmCheck06.Location = New System.Drawing.Point(102, 18)
        Me.chkAlarmCheck06.Name = "chkAlarmCheck06"
        Me.chkAlarmCheck06.Size = New System.Drawing.Size(36, 16)
        Me.chkAlarmCheck06.TabIndex = 5
        Me.chkAlarmCheck06.Text = "06"
        Me.chkAlarmCheck06.UseVisualStyleBackColor = True
        '
        'chkAlarmCheck07
        '
        Me.chkAlarmCheck07.AutoSize = True
        Me.chkAlarmCheck07.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAlarmCheck07.Location = New System.Drawing.Point(102, 40)
        Me.chkAlarmCheck07.Name = "chkAlarmCheck07"
        Me.chkAlarmCheck07.Size = New System.Drawing.Size(36, 16)
        Me.chkAlarmCheck07.TabIndex = 6
        Me.chkAlarmCheck07.Text = "07"
        Me.chkAlarmCheck07.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.Location = New System.Drawing.Point(499, 167)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 64
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblVer
        '
        Me.lblVer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVer.AutoSize = True
        Me.lblVer.Location = New System.Drawing.Point(10, 172)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(23, 12)
        Me.lblVer.TabIndex = 67
        Me.lblVer.Text = "Ver"
        '
        'AlarmToolTip
        '
        Me.AlarmToolTip.AutoPopDelay = 10000
        Me.AlarmToolTip.InitialDelay = 500
        Me.AlarmToolTip.IsBalloon = True
        Me.AlarmToolTip.ReshowDelay = 100
        '
        'frmAlarm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(583, 197)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.grpAlarmSet)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpAlarmInput)
        Me.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAlarm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmAlarm"
        Me.grpAlarmInput.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage01.ResumeLayout(False)
        Me.TabPage02.ResumeLayout(False)
        Me.TabPage03.ResumeLayout(False)
        Me.TabPage04.ResumeLayout(False)
        Me.TabPage05.ResumeLayout(False)
        Me.TabPage06.ResumeLayout(False)
        Me.TabPage07.ResumeLayout(False)
        Me.TabPage08.ResumeLayout(False)
        Me.TabPage09.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.grpAlarmSet.ResumeLayout(False)
        Me.grpAlarmSet.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpAlarmInput As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage01 As System.Windows.Forms.TabPage
    Friend WithEvents lblSoundPath01 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmPlay01 As System.Windows.Forms.Button
    Friend WithEvents lblTime01 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmReset01 As System.Windows.Forms.Button
    Friend WithEvents btnAlarmChange01 As System.Windows.Forms.Button
    Friend WithEvents TabPage02 As System.Windows.Forms.TabPage
    Friend WithEvents lblSoundPath02 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmPlay02 As System.Windows.Forms.Button
    Friend WithEvents lblTime02 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmReset02 As System.Windows.Forms.Button
    Friend WithEvents btnAlarmChange02 As System.Windows.Forms.Button
    Friend WithEvents TabPage03 As System.Windows.Forms.TabPage
    Friend WithEvents lblSoundPath03 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmPlay03 As System.Windows.Forms.Button
    Friend WithEvents lblTime03 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmReset03 As System.Windows.Forms.Button
    Friend WithEvents btnAlarmChange03 As System.Windows.Forms.Button
    Friend WithEvents TabPage04 As System.Windows.Forms.TabPage
    Friend WithEvents lblSoundPath04 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmPlay04 As System.Windows.Forms.Button
    Friend WithEvents lblTime04 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmReset04 As System.Windows.Forms.Button
    Friend WithEvents btnAlarmChange04 As System.Windows.Forms.Button
    Friend WithEvents TabPage05 As System.Windows.Forms.TabPage
    Friend WithEvents lblSoundPath05 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmPlay05 As System.Windows.Forms.Button
    Friend WithEvents lblTime05 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmReset05 As System.Windows.Forms.Button
    Friend WithEvents btnAlarmChange05 As System.Windows.Forms.Button
    Friend WithEvents TabPage06 As System.Windows.Forms.TabPage
    Friend WithEvents lblSoundPath06 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmPlay06 As System.Windows.Forms.Button
    Friend WithEvents lblTime06 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmReset06 As System.Windows.Forms.Button
    Friend WithEvents btnAlarmChange06 As System.Windows.Forms.Button
    Friend WithEvents TabPage07 As System.Windows.Forms.TabPage
    Friend WithEvents lblSoundPath07 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmPlay07 As System.Windows.Forms.Button
    Friend WithEvents lblTime07 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmReset07 As System.Windows.Forms.Button
    Friend WithEvents btnAlarmChange07 As System.Windows.Forms.Button
    Friend WithEvents TabPage08 As System.Windows.Forms.TabPage
    Friend WithEvents lblSoundPath08 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmPlay08 As System.Windows.Forms.Button
    Friend WithEvents lblTime08 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmReset08 As System.Windows.Forms.Button
    Friend WithEvents btnAlarmChange08 As System.Windows.Forms.Button
    Friend WithEvents TabPage09 As System.Windows.Forms.TabPage
    Friend WithEvents lblSoundPath09 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmPlay09 As System.Windows.Forms.Button
    Friend WithEvents lblTime09 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmReset09 As System.Windows.Forms.Button
    Friend WithEvents btnAlarmChange09 As System.Windows.Forms.Button
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents lblSoundPath10 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmPlay10 As System.Windows.Forms.Button
    Friend WithEvents lblTime10 As System.Windows.Forms.Label
    Friend WithEvents btnAlarmReset10 As System.Windows.Forms.Button
    Friend WithEvents btnAlarmChange10 As System.Windows.Forms.Button
    Friend WithEvents grpAlarmSet As System.Windows.Forms.GroupBox
    Friend WithEvents chkAlarmCheck01 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlarmCheck02 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlarmCheck03 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlarmCheck10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlarmCheck04 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlarmCheck09 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlarmCheck05 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlarmCheck08 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlarmCheck06 As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlarmCheck07 As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnTimeInput01 As System.Windows.Forms.Button
    Friend WithEvents cboAlarmType01 As System.Windows.Forms.ComboBox
    Friend WithEvents btnTimeInput02 As System.Windows.Forms.Button
    Friend WithEvents cboAlarmType02 As System.Windows.Forms.ComboBox
    Friend WithEvents btnTimeInput03 As System.Windows.Forms.Button
    Friend WithEvents cboAlarmType03 As System.Windows.Forms.ComboBox
    Friend WithEvents btnTimeInput04 As System.Windows.Forms.Button
    Friend WithEvents cboAlarmType04 As System.Windows.Forms.ComboBox
    Friend WithEvents btnTimeInput05 As System.Windows.Forms.Button
    Friend WithEvents cboAlarmType05 As System.Windows.Forms.ComboBox
    Friend WithEvents btnTimeInput06 As System.Windows.Forms.Button
    Friend WithEvents cboAlarmType06 As System.Windows.Forms.ComboBox
    Friend WithEvents btnTimeInput07 As System.Windows.Forms.Button
    Friend WithEvents cboAlarmType07 As System.Windows.Forms.ComboBox
    Friend WithEvents btnTimeInput08 As System.Windows.Forms.Button
    Friend WithEvents cboAlarmType08 As System.Windows.Forms.ComboBox
    Friend WithEvents btnTimeInput09 As System.Windows.Forms.Button
    Friend WithEvents cboAlarmType09 As System.Windows.Forms.ComboBox
    Friend WithEvents btnTimeInput10 As System.Windows.Forms.Button
    Friend WithEvents cboAlarmType10 As System.Windows.Forms.ComboBox
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents AlarmToolTip As System.Windows.Forms.ToolTip
End Class
