''' <summary>
''' Shows a borderless, draggable keypad window for entering an alarm time as four digits, hours
''' then minutes. The caller sets strAlarm to an "HH:MM:SS" string before the form loads. Load
''' splits that string into the intInput digits. On a valid Submit the digits are written back into
''' strAlarm as "HH:MM:00" and the form closes. Mouse presses on the picture buttons and key presses
''' both go through ButtonOn, which swaps in the pressed image, stores digits via InputNum and plays
''' a sound. The matching release calls ButtonOff to restore the normal image, while a timer blinks
''' the digit that intDigit points at.
''' </summary>
Public Class InputTime
    Dim flgMove As Boolean '移動中フラグ
    Dim intPointX As Integer 'ポイントx座標
    Dim intPointY As Integer 'ポイントy座標
    Dim bmpBase As Bitmap 'ベース画像
    ''' <summary>
    ''' Both screen sizes are read once, when the form is created, and are used only to keep the
    ''' dragged window on the primary screen.
    ''' </summary>
    Dim intDisplayHeight As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height '画面解像度Y
    Dim intDisplayWidth As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width '画面解像度X

    ''' <summary>
    ''' Index 4 is the hour tens digit, 3 the hour ones, 2 the minute tens and 1 the minute ones;
    ''' index 0 is never written.
    ''' </summary>
    Dim intInput(4) As Integer
    ''' <summary>
    ''' The intInput slot the next digit goes into, counting down from 4 to 1.
    ''' </summary>
    Dim intDigit As Integer = 4
    ''' <summary>
    ''' Toggled by every timer tick; while it is True, putDisplay shows "_." in place of the current
    ''' digit, so that digit blinks.
    ''' </summary>
    Dim flgLoop As Boolean

    ''' <summary>
    ''' Slots are keyed by button number: 0 to 9 are the digits, 10 hour, 11 minute, 14 submit and
    ''' 16 clear; the other slots stay Nothing.
    ''' </summary>
    Dim bmpButton(17) As Bitmap
    Dim bmpButtonOn(17) As Bitmap
    Dim imgButton(17) As Windows.Forms.PictureBox
    ''' <summary>
    ''' Read in Load, so it must be set before the form is shown; it is overwritten only by a valid
    ''' Submit.
    ''' </summary>
    Public strAlarm As String

    ''' <summary>
    ''' Stores the digit and moves one place to the right; after the minute ones digit (slot 1) the
    ''' count reaches 0 and wraps back to the hour tens digit (slot 4).
    ''' </summary>
    Private Sub InputNum(ByVal intIn As Integer)
        intInput(intDigit) = intIn
        intDigit -= 1
        If intDigit <= 0 Then
            intDigit = 4
        End If
        putDisplay()

    End Sub

    Private Sub InputTime_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The number pad and the top-row digit keys each run 0 to 9, so subtracting the key of 0
        ' gives the digit.
        If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
            ' ButtonOn applies the 6 to 9 block for the minute tens digit itself, so digits are
            ' passed through here unchecked.
            ButtonOn(e.KeyCode - Keys.NumPad0)
        End If
        If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
            ButtonOn(e.KeyCode - Keys.D0)
        End If
        Select Case e.KeyCode
            Case Keys.Enter
                ButtonOn(14)
                Return
            Case Keys.Delete
                ButtonOn(16)
                Return
            Case Keys.Escape
                ' Escape plays the close sound and closes without touching strAlarm, so the caller
                ' still sees the value it passed in.
                Dim sndAlarm As New PluginAlarm.PluginAlarm
                sndAlarm.PlaySound(sndAlarm.strSoundWindowClose)
                Me.Close()
        End Select
    End Sub

    Private Sub InputTime_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9 Then
            ' intDigit is checked as it stands at release, mirroring the block that ButtonOn
            ' applies on press.
            If intDigit = 2 And e.KeyCode - Keys.NumPad0 >= 6 And e.KeyCode - Keys.NumPad0 <= 9 Then
                Return
            End If
            ButtonOff(e.KeyCode - Keys.NumPad0)
        End If
        If e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9 Then
            If intDigit = 2 And e.KeyCode - Keys.D0 >= 6 And e.KeyCode - Keys.D0 <= 9 Then
                Return
            End If
            ButtonOff(e.KeyCode - Keys.D0)
        End If
        Select Case e.KeyCode
            Case Keys.Enter
                ButtonOff(14)
                Return
            Case Keys.Delete
                ButtonOff(16)
                Return
            Case Keys.Escape
                Dim sndAlarm As New PluginAlarm.PluginAlarm
                sndAlarm.PlaySound(sndAlarm.strSoundWindowClose)
                Me.Close()
        End Select
    End Sub

    Private Sub InputTime_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Kept hidden while images and digits are set up; it is made visible before DrawLoopImage,
        ' so that the base image is painted onto a shown window.
        Me.Visible = False
        bmpButton(0) = My.Resources.alarm_0
        bmpButton(1) = My.Resources.alarm_1
        bmpButton(2) = My.Resources.alarm_2
        bmpButton(3) = My.Resources.alarm_3
        bmpButton(4) = My.Resources.alarm_4
        bmpButton(5) = My.Resources.alarm_5
        bmpButton(6) = My.Resources.alarm_6
        bmpButton(7) = My.Resources.alarm_7
        bmpButton(8) = My.Resources.alarm_8
        bmpButton(9) = My.Resources.alarm_9
        bmpButton(14) = My.Resources.alarm_kettei
        bmpButton(16) = My.Resources.alarm_clear

        bmpButtonOn(0) = My.Resources.alarm_0push
        bmpButtonOn(1) = My.Resources.alarm_1push
        bmpButtonOn(2) = My.Resources.alarm_2push
        bmpButtonOn(3) = My.Resources.alarm_3push
        bmpButtonOn(4) = My.Resources.alarm_4push
        bmpButtonOn(5) = My.Resources.alarm_5push
        bmpButtonOn(6) = My.Resources.alarm_6push
        bmpButtonOn(7) = My.Resources.alarm_7push
        bmpButtonOn(8) = My.Resources.alarm_8push
        bmpButtonOn(9) = My.Resources.alarm_9push
        bmpButtonOn(14) = My.Resources.alarm_kettei_push
        bmpButtonOn(16) = My.Resources.alarm_clear_push

        '無効時のボタン画像
        bmpButton(10) = My.Resources.alarm_hour
        bmpButton(11) = My.Resources.alarm_min
        '有効時のボタン画像
        bmpButtonOn(10) = My.Resources.alarm_hour_push
        bmpButtonOn(11) = My.Resources.alarm_min_push

        'テスト用画像読み込み
        bmpBase = My.Resources.alarm_base

        imgButton(0) = Button0
        imgButton(1) = Button1
        imgButton(2) = Button2
        imgButton(3) = Button3
        imgButton(4) = Button4
        imgButton(5) = Button5
        imgButton(6) = Button6
        imgButton(7) = Button7
        imgButton(8) = Button8
        imgButton(9) = Button9
        imgButton(10) = ButtonHour
        imgButton(11) = ButtonMinute
        imgButton(14) = ButtonSubmit
        imgButton(16) = ButtonClear

        '電源ボタン
        ButtonPower.Image = My.Resources.alarm_Power

        ' Slots 12 and 13 have no button, so 14 and 16 are set separately after the loop.
        For num As Integer = 0 To 11
            imgButton(num).Image = bmpButton(num)
        Next
        imgButton(14).Image = bmpButton(14)
        imgButton(16).Image = bmpButton(16)

        'alarm=20:30:00
        Dim intAlarmHour, intAlarmMin, intAlarmSec As Integer

        ' Expects at least three colon-separated numeric parts; fewer parts or a non-number make
        ' the indexing or CInt throw here.
        Dim dt() As String = strAlarm.Split(CChar(":"))
        intAlarmHour = CInt(dt(0))
        intAlarmMin = CInt(dt(1))
        intAlarmSec = CInt(dt(2))

        ' Splits each value into its tens and ones digits: for "20:30:00", slots 4, 3, 2 and 1
        ' become 2, 0, 3 and 0.
        intInput(4) = intAlarmHour \ 10
        intInput(3) = intAlarmHour Mod 10
        intInput(2) = intAlarmMin \ 10
        intInput(1) = intAlarmMin Mod 10

        putDisplay()

        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        ' Without a border, and with the background colour made transparent, only the painted
        ' images and controls are visible.
        Me.TransparencyKey = Me.BackColor

        Me.Visible = True
        DrawLoopImage()
        ' Starts the blink; until the first tick flips flgLoop, putDisplay shows all four digits.
        tmrDisp.Start()
    End Sub

    Private Sub InputTime_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

        ' Keeps the grab point from the first press only, so the window moves relative to where
        ' the mouse first went down.
        If flgMove = False Then
            intPointX = e.X
            intPointY = e.Y
        End If
        flgMove = True

    End Sub
    Private Sub InputTime_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        If flgMove = True Then
            '現在のフォーム位置から移動
            Me.Top = Me.Top + e.Y - intPointY
            Me.Left = Me.Left + e.X - intPointX
        End If

    End Sub

    Private Sub InputTime_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

        If flgMove = True Then
            '画面外に行かないように調整
            If Me.Top > intDisplayHeight - bmpBase.Height Then
                Me.Top = intDisplayHeight - bmpBase.Height
            End If
            If Me.Left > intDisplayWidth - bmpBase.Width Then
                Me.Left = intDisplayWidth - bmpBase.Width
            End If

            If Me.Top < 0 Then Me.Top = 0
            If Me.Left < 0 Then Me.Left = 0
        End If

        ' Clearing the state here ends the drag, so MouseMove ignores movement until the next
        ' press.
        flgMove = False
        intPointY = 0
        intPointX = 0
    End Sub

    Private Sub DrawLoopImage()
        '動確認
        Me.Refresh()
        Dim objGra As System.Drawing.Graphics
        objGra = Me.CreateGraphics
        objGra.DrawImage(bmpBase, 0, 0)
        objGra.Dispose()
    End Sub

    Private Sub putDisplay()
        Dim strTime As String = ""
        ' IIf returns Object, and += concatenates it with the string. The current slot shows "_."
        ' on alternate ticks, so "20時30分" can read "_.0時30分".
        strTime += IIf((intDigit = 4 And flgLoop = True), "_.", intInput(4).ToString())
        strTime += IIf((intDigit = 3 And flgLoop = True), "_.", intInput(3).ToString())
        strTime &= "時"
        strTime += IIf((intDigit = 2 And flgLoop = True), "_.", intInput(2).ToString())
        strTime += IIf((intDigit = 1 And flgLoop = True), "_.", intInput(1).ToString())
        strTime &= "分"
        lblResult.Text = strTime
    End Sub

    Private Sub ButtonOn(ByVal intNum As Integer)
        ' Blocks 6 to 9 for the minute tens digit, which keeps minutes at 59 or below; the hour
        ' tens digit has no such block and is checked only at Submit.
        If intDigit = 2 And intNum >= 6 And intNum <= 9 Then
            Return
        End If
        Dim sndAlarm As New PluginAlarm.PluginAlarm

        ' The pressed image stays until ButtonOff runs on release, even if the code below returns
        ' early.
        imgButton(intNum).Image = bmpButtonOn(intNum)
        If intNum < 10 Then
            InputNum(intNum)
        Else
            If intNum = 14 Then 'Submit
                Dim intAlarmHour, intAlarmMin As Integer
                intAlarmHour = 0
                intAlarmMin = 0
                intAlarmHour += intInput(4) * 10
                intAlarmHour += intInput(3)
                ' A rejected time shows a message box and returns without closing or playing a
                ' sound. For example, hour digits 2 and 5 give 25, which is rejected.
                If intAlarmHour >= 24 Then
                    MsgBox("２４より大きい時間は入力できません")
                    Return
                End If
                intAlarmMin = 0
                intAlarmMin += intInput(2) * 10
                intAlarmMin += intInput(1)
                If intAlarmMin >= 60 Then
                    MsgBox("６０より大きい分は入力できません")
                    Return
                End If
                ' Submit saves the time, plays its own sound, closes the form and returns before
                ' the shared input sound below.
                strAlarm = intInput(4).ToString & intInput(3).ToString & ":" & intInput(2).ToString & intInput(1).ToString & ":00"
                sndAlarm.PlaySound(sndAlarm.strSoundInputSubmit)
                Me.Close()
                Return
            ElseIf intNum = 16 Then 'Clear
                ' Clear zeroes the four digits and writes the label directly but leaves intDigit
                ' where it was, so typing continues at the same place.
                intInput(4) = 0
                intInput(3) = 0
                intInput(2) = 0
                intInput(1) = 0
                lblResult.Text = intInput(4).ToString & intInput(3).ToString & "時" & intInput(2).ToString & intInput(1).ToString & "分"
            End If
        End If
        ' Reached by digits, hour, minute and clear.
        sndAlarm.PlaySound(sndAlarm.strSoundInput)
    End Sub
    Private Sub ButtonOff(ByVal intNum As Integer)
        imgButton(intNum).Image = bmpButton(intNum)
    End Sub
#Region "Input Button Action"
    Private Sub Button0_Mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button0.MouseDown
        ButtonOn(0)
    End Sub
    Private Sub Button0_Mouseup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button0.MouseUp
        ButtonOff(0)
    End Sub
    Private Sub Button1_Mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button1.MouseDown
        ButtonOn(1)
    End Sub
    Private Sub Button1_Mouseup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button1.MouseUp
        ButtonOff(1)
    End Sub
    Private Sub Button2_Mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button2.MouseDown
        ButtonOn(2)
    End Sub
    Private Sub Button2_Mouseup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button2.MouseUp
        ButtonOff(2)
    End Sub
    Private Sub Button3_Mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button3.MouseDown
        ButtonOn(3)
    End Sub
    Private Sub Button3_Mouseup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button3.MouseUp
        ButtonOff(3)
    End Sub
    Private Sub Button4_Mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button4.MouseDown
        ButtonOn(4)
    End Sub
    Private Sub Button4_Mouseup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button4.MouseUp
        ButtonOff(4)
    End Sub
    Private Sub Button5_Mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button5.MouseDown
        ButtonOn(5)
    End Sub
    Private Sub Button5_Mouseup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button5.MouseUp
        ButtonOff(5)
    End Sub
    Private Sub Button6_Mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button6.MouseDown
        ' Same 6 to 9 block as in ButtonOn, also applied on release so the button keeps its normal
        ' image.
        If intDigit = 2 Then
            Return
        End If
        ButtonOn(6)
    End Sub
    Private Sub Button6_Mouseup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button6.MouseUp
        If intDigit = 2 Then
            Return
        End If
        ButtonOff(6)
    End Sub
    Private Sub Button7_Mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button7.MouseDown
        If intDigit = 2 Then
            Return
        End If
        ButtonOn(7)
    End Sub
    Private Sub Button7_Mouseup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button7.MouseUp
        If intDigit = 2 Then
            Return
        End If
        ButtonOff(7)
    End Sub
    Private Sub Button8_Mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button8.MouseDown
        If intDigit = 2 Then
            Return
        End If
        ButtonOn(8)
    End Sub
    Private Sub Button8_Mouseup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button8.MouseUp
        If intDigit = 2 Then
            Return
        End If
        ButtonOff(8)
    End Sub
    Private Sub Button9_Mousedown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button9.MouseDown
        If intDigit = 2 Then
            Return
        End If
        ButtonOn(9)
    End Sub
    Private Sub Button9_Mouseup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Button9.MouseUp
        If intDigit = 2 Then
            Return
        End If
        ButtonOff(9)
    End Sub
#End Region
    Private Sub tmrDisp_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDisp.Tick
        putDisplay()
        ' Draws first, then flips the flag, so each tick shows the state the previous tick set up.
        flgLoop = Not flgLoop
    End Sub
    Private Sub ButtonSubmit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonSubmit.MouseDown
        ButtonOn(14)
    End Sub
    Private Sub ButtonSubmit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonSubmit.MouseUp
        ButtonOff(14)
    End Sub
    Private Sub ButtonHour_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonHour.MouseDown
        ' ButtonOn only changes the image and plays the sound for 10, so the jump to the hour tens
        ' digit is made here afterwards.
        ButtonOn(10)
        intDigit = 4
    End Sub
    Private Sub ButtonHour_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonHour.MouseUp
        ButtonOff(10)
    End Sub
    Private Sub ButtonMinute_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonMinute.MouseDown
        ButtonOn(11)
        ' Moves input to the minute tens digit, where the 6 to 9 block applies.
        intDigit = 2
    End Sub
    Private Sub ButtonMinute_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonMinute.MouseUp
        ButtonOff(11)
    End Sub
    Private Sub ButtonClear_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonClear.MouseDown
        ButtonOn(16)
    End Sub
    Private Sub ButtonClear_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonClear.MouseUp
        ButtonOff(16)
    End Sub
    Private Sub ButtonPower_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPower.Click
        ' Closes without a sound and leaves strAlarm unchanged.
        Me.Close()
    End Sub
End Class
