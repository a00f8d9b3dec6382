' Shows a stopwatch as a borderless, per-pixel-alpha layered window whose whole face is one
' bitmap, redrawn on every tick, mouse move and button action. ImageDrawMain builds each frame
' from resource images and the elapsed time and hands it to SetFormBitmap, which pushes it to the
' window through UpdateLayeredWindow. Because nothing is drawn by normal painting, the mouse
' handlers hit-test fixed pixel rectangles for the start, stop, reset, minimize and close areas
' and redraw to show hover and pressed states. Settings supplies the saved window position and
' language on load, and the position is written back on closing.
Imports System.Windows.Forms
Imports System.Diagnostics
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.IO

Public Class STW
    ''' <summary>
    ''' Sequential layout with Pack 1 keeps the four bytes in the order and size the native blend
    ''' structure expects, since it is passed by reference to UpdateLayeredWindow.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Public Structure BLENDFUNCTION
        Public BlendOp As Byte
        Public BlendFlags As Byte
        Public SourceConstantAlpha As Byte
        Public AlphaFormat As Byte
    End Structure

    <DllImport("gdi32.dll", ExactSpelling:=True, SetLastError:=True)> _
    Public Shared Function SelectObject(ByVal hDC As IntPtr, ByVal hObject As IntPtr) As IntPtr
        'note: we always have an extra canvas that is compatible with our actual canvas
        'now that in memory in this compatible canvas we combine the images like 2 layers
    End Function

    <DllImport("gdi32.dll")>
    Private Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
        'to delete temporary handles created
    End Function

    <DllImport("user32.dll", ExactSpelling:=True, SetLastError:=True)> _
    Public Shared Function UpdateLayeredWindow(ByVal hwnd As IntPtr, ByVal hdcDst As IntPtr, <[In]()> ByRef pptDst As Point, <[In]()> ByRef psize As Size, ByVal hdcSrc As IntPtr, <[In]()> ByRef pptSrc As Point, ByRef crKey As Integer, <[In]()> ByRef pblend As BLENDFUNCTION, ByVal dwFlags As Integer) As Boolean

    End Function
    ''' <summary>
    ''' Window style bits used by CreateParams, and blend and update flags used by SetFormBitmap.
    ''' </summary>
    Const WS_EX_LAYERED As Integer = &H80000
    Const WS_BORDER As Integer = &H800000
    Const WS_THICKFRAME As Integer = &H40000
    Const AC_SRC_OVER As Byte = &H0
    Const AC_SRC_ALPHA As Byte = &H1
    Const ULW_COLORKEY As Integer = &H1
    Const ULW_ALPHA As Integer = &H2
    Const ULW_OPAQUE As Integer = &H4

    ''' <summary>
    ''' UpdateLayeredWindow only works on a window that has WS_EX_LAYERED, so the style is added
    ''' when the handle is created; border and thick frame are cleared so no frame is drawn around
    ''' the bitmap.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            'to give this window a layer
            cp.ExStyle = cp.ExStyle Or WS_EX_LAYERED
            cp.Style = cp.Style And Not (WS_BORDER)
            cp.Style = cp.Style And Not (WS_THICKFRAME)
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Draws the given bitmap as the entire window surface, using its alpha channel for per-pixel
    ''' transparency, at the form's current Location and at the bitmap's size. Throws
    ''' ApplicationException carrying the Win32 error code when the update fails.
    ''' </summary>
    Public Sub SetFormBitmap(ByVal SrcBmp As Bitmap)
        'to draw the contents of the in memory canvas onto our compatible memory canvas
        Dim blendFunc As New STW.BLENDFUNCTION()
        ' A Graphics for the zero window handle gives the screen device context, used as the
        ' destination context.
        Dim scrDC As Graphics = Graphics.FromHwnd(System.IntPtr.Zero)
        Dim grp As Graphics = Graphics.FromImage(SrcBmp)
        Dim memDC As System.IntPtr
            Dim hOldBmp, mbmp As IntPtr
            Dim result As Boolean
            Dim desktopDC As System.IntPtr = scrDC.GetHdc()
            memDC = grp.GetHdc()
            ' GetHbitmap makes a separate GDI bitmap with the alpha values kept; it must be
            ' deleted with DeleteObject, which happens below.
            mbmp = SrcBmp.GetHbitmap(Color.Black)
            ' The old bitmap returned here is selected back before mbmp is deleted, because a GDI
            ' bitmap should not be deleted while still selected into a device context.
            hOldBmp = STW.SelectObject(memDC, mbmp)

            blendFunc.BlendOp = STW.AC_SRC_OVER
            blendFunc.BlendFlags = 0
            blendFunc.SourceConstantAlpha = 255
            ' AC_SRC_ALPHA with a constant alpha of 255 means each pixel's own alpha decides its
            ' transparency and no extra fading is applied.
            blendFunc.AlphaFormat = STW.AC_SRC_ALPHA

            ' Passing Location as the destination point also places the window there, so a frame
            ' drawn during a drag shows at the new position.
            result = STW.UpdateLayeredWindow(Handle, desktopDC, Location, New Size(SrcBmp.Width, SrcBmp.Height), memDC, New Point(0, 0), 0, blendFunc, STW.ULW_ALPHA)
            STW.SelectObject(memDC, hOldBmp)
            STW.DeleteObject(mbmp)

            ' Device contexts are released before their Graphics objects are disposed, in reverse
            ' order of acquisition.
            grp.ReleaseHdc(memDC)
            scrDC.ReleaseHdc(desktopDC)
            grp.Dispose()
            scrDC.Dispose()
            ' The result is checked only after cleanup, so handles are freed even when the
            ' exception is thrown; SetLastError on the import makes GetLastWin32Error hold this
            ' call's error.
            If Not result Then
                Throw New ApplicationException(Marshal.GetLastWin32Error().ToString)
            End If
    End Sub

    ''' <summary>
    ''' Reads the full stored settings, changes only Position, and writes them back, so other stored
    ''' values are kept as read.
    ''' </summary>
    Private Sub STW_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim sInstance As New Settings
        Dim setting As Settings = sInstance.SettingRead
        setting.Position = Me.Location
        setting.SettingWrite()
    End Sub
    ''' <summary>
    ''' Working area size is captured once when the form object is created and is not refreshed
    ''' later; STW_MouseUp uses these values to keep the window on screen.
    ''' </summary>
    Dim intDisplayHeight As Integer = Screen.GetWorkingArea(Me).Height             'サイズ指定時にサイズが変わる?
    Dim intDisplayWidth As Integer = Screen.GetWorkingArea(Me).Width
    Dim flgPostLog As Boolean = False
    Dim intPostLog As Integer = 0
    ''' <summary>
    ''' Ten Control key presses in a row toggle file logging and announce the new state; any other
    ''' key in between sets the count back to zero. Auto-repeat while holding Control also counts,
    ''' since each repeat raises KeyDown.
    ''' </summary>
    Private Sub STW_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.ControlKey Then
            intPostLog = intPostLog + 1
            If intPostLog >= 10 Then
                intPostLog = 0
                flgPostLog = Not flgPostLog
                If flgPostLog Then
                    MsgBox("ログ出力がONになりました")
                Else
                    MsgBox("ログ出力がOFFになりました")
                End If
            End If
        Else
            intPostLog = 0
        End If
    End Sub

    ''' <summary>
    ''' Tooltip texts for the hot areas, filled in STW_Load and shown from STW_MouseMove.
    ''' </summary>
    Dim strStop As String = ""
    Dim strStart As String = ""
    Dim strReset As String = ""
    Dim strClose As String = ""
    Dim strMinimum As String = ""
    Private Sub STW_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sInstance As New Settings
        Dim setting As Settings = sInstance.SettingRead
        ' Manual keeps the saved position: Mono applies CenterScreen after Load.
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = setting.Position
        ' The first frame is drawn once Location is set, so the layered window appears at the
        ' saved position.
        ImageDrawMain()
        Dim lang As New Language
        ' The language file name is built from setting.Lang; for example, "en" gives
        ' "Plugin/PluginSTWen.xml". The path is relative to the current directory.
        lang = lang.SettingRead("Plugin/PluginSTW" & setting.Lang & ".xml")
        strStop = lang.StopButtonToolTip
        strStart = lang.StartButtonToolTip
        strReset = lang.ResetButtonToolTip
        strClose = lang.CloseButtonToolTip
        strMinimum = lang.MinimumButtonToolTip
    End Sub

#Region "コンストラクタ"

    '//-----------------------------------------------------------------------------------------------
    '// デフォルトコンストラクタ
    '//-----------------------------------------------------------------------------------------------
    Sub New()

        '// この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        '// 初期化処理のコードは、InitializeComponent() 呼び出しの後ろに記述して下さい。
    End Sub

#End Region

#Region "コンテキストメニュー"
    '//-----------------------------------------------------------------------------------------------
    '// 'メニュー終了' - メニュー処理
    '//-----------------------------------------------------------------------------------------------
    Private Sub SWMenuEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SWMenuEnd.Click
        ' Goes through the normal close path, so STW_FormClosing still saves the position.
        Me.Close()
    End Sub
#End Region

#Region "ストップウォッチ開始・停止・リセット"

    '//-----------------------------------------------------------------------------------------------
    '// ストップウォッチスタート
    '// タイマースタート・ストップウォッチスタート
    '//-----------------------------------------------------------------------------------------------
    Private Sub OnstpwchStart()
        ' The display timer is enabled on every start press and never disabled here; tick handling
        ' decides whether to redraw.
        tmrStopwatch.Enabled = True                                 'タイマー起動
        ' First press starts timing. Later presses while running toggle a split: on a split the
        ' displayed time freezes while the stopwatch keeps counting, and the next press resumes
        ' the live display. Each case plays its own sound.
        If stopWatch.IsRunning = False Then                         '起動中で無ければ
            postLog("Start")
            stopWatch.Start()                                       'ストップウォッチ起動
            My.Computer.Audio.Play(My.Resources.STWsound1, AudioPlayMode.Background)
        Else                                                            '起動中なら
            If flgTimerSplit Then                                           '前回スプリットなら
                flgTimerSplit = False                                           'スプリット止めてぇ~　って
                My.Computer.Audio.Play(My.Resources.STWsound1, AudioPlayMode.Background)
            Else                                                            '前回走ってたなら
                flgTimerSplit = True                                            'スプリットしてぇ
                My.Computer.Audio.Play(My.Resources.STWsound2, AudioPlayMode.Background)
                postLog("Split")
            End If
        End If
    End Sub

    '//----------------------------------------------------------------------------------------------
    '// タイマー
    '// 0.125秒毎に表示更新
    '//----------------------------------------------------------------------------------------------
    Private flgTimerSplit As Boolean = False
    Private bmpTimerSplit As Bitmap
    ''' <summary>
    ''' Redraws only while timing and not holding a split, so after stop or during a split the frame
    ''' stays as last drawn.
    ''' </summary>
    Private Sub tmrStopwatch_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStopwatch.Tick
        If stopWatch.IsRunning And flgTimerSplit = False Then
            ImageDrawMain()
        End If
    End Sub

    '//-----------------------------------------------------------------------------------------------
    '// ストップウォッチストップ
    '// タイマー停止・ストップウォッチストップ
    '//-----------------------------------------------------------------------------------------------
    Private Sub OnstpwchStop()
        stopWatch.Stop()
        postLog("Pause")
        ' Stopping or resetting drops any held split, so this draw and later ones show the
        ' stopwatch's own time.
        flgTimerSplit = False
        ImageDrawMain()
        My.Computer.Audio.Play(My.Resources.STWsound2, AudioPlayMode.Background)
    End Sub

    '//-----------------------------------------------------------------------------------------------
    '// ストップウォッチリセットメソッド
    '// タイマー停止・ストップウォッチリセット
    '//-----------------------------------------------------------------------------------------------
    Private Sub OnstpwchReset()
        ' Stop then Reset leaves the elapsed time at zero, so the redraw shows 00:00:00.00.
        stopWatch.Stop()
        stopWatch.Reset()
        flgTimerSplit = False
        ImageDrawMain()
        My.Computer.Audio.Play(My.Resources.STWsound2, AudioPlayMode.Background)
    End Sub
#End Region

#Region "変数"
    ''' <summary>
    ''' Drag state: flgMove is true between mouse down and up, intPointX and intPointY hold where
    ''' the window was grabbed in form coordinates, and pntMouse is the last cursor position from
    ''' STW_MouseMove, used for all hit tests.
    ''' </summary>
    Dim flgMove As Boolean
    Dim intPointX As Integer
    Dim intPointY As Integer
    Dim pntMouse As Point

    Private stopWatch As New Stopwatch
#End Region

#Region "常に最前面"
    ''' <summary>
    ''' Toggles the menu check and copies it to TopMost, so the check mark always matches the window
    ''' state.
    ''' </summary>
    Private Sub STWMenuTopmost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STWMenuTopmost.Click
        STWMenuTopmost.Checked = Not STWMenuTopmost.Checked
        Me.TopMost = STWMenuTopmost.Checked
    End Sub
#End Region

#Region "フォームコントロール"
    ''' <summary>
    ''' Records the grab point only at the start of a press, then redraws so a pressed button image
    ''' appears. The close and minimize areas act on mouse down, using the position from the last
    ''' mouse move rather than this event.
    ''' </summary>
    Private Sub STW_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        If flgMove = False Then
            intPointX = e.X
            intPointY = e.Y
        End If
        flgMove = True
        ImageDrawMain()
        If (0 <= pntMouse.Y And pntMouse.Y <= 11) Then
            If (213 <= pntMouse.X And pntMouse.X <= 245) Then
                Me.Close()
            ElseIf (184 <= pntMouse.X And pntMouse.X <= 200) Then
                Me.WindowState = FormWindowState.Minimized
                ' Clearing the drag flag keeps the minimized window from being moved by later
                ' mouse movement.
                flgMove = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' While dragging, the window is shifted by the cursor's offset from the grab point; e is in
    ''' form coordinates, so the grabbed point stays under the cursor. Example: grabbed at X 40,
    ''' cursor now at X 55, so Left grows by 15.
    ''' </summary>
    Private Sub STW_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove
        If flgMove Then
            Me.Top = Me.Top + e.Y - intPointY
            Me.Left = Me.Left + e.X - intPointX
        End If
        pntMouse.X = e.X
        pntMouse.Y = e.Y
        ' Hot areas: buttons occupy Y 88 to 111 with X from 20, 93 and 165, each 65 wide; the top
        ' strip Y 0 to 11 holds minimize at X 184 to 200 and close at X 213 to 245.
        If (88 <= pntMouse.Y And pntMouse.Y <= 111) Then
            If (20 <= pntMouse.X And pntMouse.X < 20 + 65) Then
                ' The cursor and tooltip are set only when the cursor actually changes, so moving
                ' inside one area does not reset the tooltip on every event.
                If Me.Cursor <> Cursors.Hand Then
                    Me.Cursor = Cursors.Hand
                    tip.SetToolTip(Me, strStart)
                End If
            ElseIf (93 <= pntMouse.X And pntMouse.X < 93 + 65) Then
                If Me.Cursor <> Cursors.Hand Then
                    Me.Cursor = Cursors.Hand
                    tip.SetToolTip(Me, strStop)
                End If
            ElseIf (165 <= pntMouse.X And pntMouse.X < 165 + 65) Then
                If Me.Cursor <> Cursors.Hand Then
                    Me.Cursor = Cursors.Hand
                    tip.SetToolTip(Me, strReset)
                End If
            Else
                If Me.Cursor <> Cursors.Default Then
                    Me.Cursor = Cursors.Default
                    tip.SetToolTip(Me, "")
                End If
            End If
        ElseIf (0 <= pntMouse.Y And pntMouse.Y <= 11) Then
            If (213 <= pntMouse.X And pntMouse.X <= 245) Then
                If Me.Cursor <> Cursors.Hand Then
                    Me.Cursor = Cursors.Hand
                    tip.SetToolTip(Me, strClose)
                End If
            ElseIf (184 <= pntMouse.X And pntMouse.X <= 200) Then
                If Me.Cursor <> Cursors.Hand Then
                    Me.Cursor = Cursors.Hand
                    tip.SetToolTip(Me, strMinimum)
                End If
            Else
                If Me.Cursor <> Cursors.Default Then
                    Me.Cursor = Cursors.Default
                    tip.SetToolTip(Me, "")
                End If
            End If
        Else
            If Me.Cursor <> Cursors.Default Then
                Me.Cursor = Cursors.Default
                tip.SetToolTip(Me, "")
            End If
        End If
        ' Redrawn on every move so hover and pressed images follow the cursor.
        ImageDrawMain()
    End Sub

    ''' <summary>
    ''' After a drag the window is kept inside the working area, allowing up to 30 pixels past the
    ''' right and bottom edges. Example: working height 1040 and form height 140 give a largest Top
    ''' of 930; negative Top or Left become 0.
    ''' </summary>
    Public Sub STW_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        If flgMove Then
            If Me.Top > intDisplayHeight - Me.Height + 30 Then
                Me.Top = intDisplayHeight - Me.Height + 30
            End If
            If Me.Left > intDisplayWidth - Me.Width + 30 Then
                Me.Left = intDisplayWidth - Me.Width + 30
            End If
            If Me.Top < 0 Then
                Me.Top = 0
            End If
            If Me.Left < 0 Then
                Me.Left = 0
            End If
        End If
        flgMove = False
        intPointY = 0
        intPointX = 0
    End Sub

    ''' <summary>
    ''' Buttons fire on click, after mouse up, using the last move position; the three X ranges do
    ''' not overlap, so at most one action runs per click.
    ''' </summary>
    Private Sub STW_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        If (88 <= pntMouse.Y And pntMouse.Y <= 11 + 100) Then
            If (20 <= pntMouse.X And pntMouse.X < 20 + 65) Then                 'スタート
                OnstpwchStart()
            End If
            If (93 <= pntMouse.X And pntMouse.X < 93 + 65) Then                 'ストップ
                OnstpwchStop()
            End If
            If (165 <= pntMouse.X And pntMouse.X < 165 + 65) Then               'リセット
                OnstpwchReset()
            End If
        End If
    End Sub
#End Region

#Region "背景"
    ''' <summary>
    ''' Builds one full frame: base image, time digits at (60, 40), the three buttons, pressed
    ''' images while the mouse is down, and close or minimize highlights on hover, then sends it to
    ''' the window.
    ''' </summary>
    Private Sub ImageDrawMain()         '例外処理ないけど古い端末だと堕ちるかな
        Dim bmp As Bitmap = CType(My.Resources.STW_base.Clone, Bitmap)      '背景画像
        Dim gra As Graphics = Graphics.FromImage(bmp)                       '書き込みクラス
        Dim intHour As Integer
        Dim intMinute As Integer
        Dim intSecond As Integer
        Dim intMillisecond As Integer
        ' Elapsed time is split into fields from hundredths of a second. Example: 3723456 ms gives
        ' 372345 hundredths, 3723 s, 62 min, 1 h, then remainders 45 hundredths, 3 s and 2 min,
        ' shown as 01:02:03.45.
        intMillisecond = stopWatch.ElapsedMilliseconds \ 10
        intSecond = intMillisecond \ 100                    '100Ms = 1000
        intMinute = intSecond \ 60                          '60S  = 1M
        intHour = intMinute \ 60                            '60M  = 1H
        intMillisecond = intMillisecond - (intSecond * 100) 'Imageに用意できないから
        intSecond = intSecond - (intMinute * 60)
        intMinute = intMinute - (intHour * 60)

        ' During a split the cached time image is kept and redrawn, which is what freezes the
        ' display; otherwise the old image is disposed and replaced.
        If flgTimerSplit = False Then           'スプリット中じゃないなら
            If bmpTimerSplit IsNot Nothing Then bmpTimerSplit.Dispose()
            bmpTimerSplit = CreateTimeBitmap(intHour, intMinute, intSecond, intMillisecond)
        End If
        gra.DrawImage(bmpTimerSplit, 60, 40)    'タイマー

        gra.DrawImage(My.Resources.start, 20, 88)                       'スタボタン
        gra.DrawImage(My.Resources._stop, 93, 88)                       'ストップボタン
        gra.DrawImage(My.Resources.reset, 165, 88)                      'リセットボタン
        ' Pressed button images are drawn only while the mouse button is held over a button area.
        If flgMove Then
            If (88 <= pntMouse.Y And pntMouse.Y <= 11 + 100) Then
                If (20 <= pntMouse.X And pntMouse.X < 20 + 65) Then                 'スタート
                    gra.DrawImage(My.Resources.start_push, 20, 88)                       'スタボタン
                End If
                If (93 <= pntMouse.X And pntMouse.X < 93 + 65) Then                 'ストップ
                    gra.DrawImage(My.Resources.stop_push, 93, 88)                        'ストップボタン
                End If
                If (165 <= pntMouse.X And pntMouse.X < 165 + 65) Then               'リセット
                    gra.DrawImage(My.Resources.reset_push, 165, 88)                      'リセットボタン
                End If
            End If
        End If
        If 0 <= pntMouse.Y And pntMouse.Y <= 11 Then
            If (213 <= pntMouse.X And pntMouse.X <= 245) Then
                gra.DrawImage(My.Resources.close_push, 213, 0)              '×
            ElseIf (184 <= pntMouse.X And pntMouse.X <= 200) Then
                gra.DrawImage(My.Resources.mini_push, 182, 0)              '－
            End If
        End If
        ' Failures from SetFormBitmap are caught here, so a failed update does not escape into the
        ' timer or mouse event handlers.
        Try
            SetFormBitmap(bmp)
        Catch ex As Exception
        End Try
        ' The frame can be disposed once SetFormBitmap returns, since UpdateLayeredWindow has
        ' already taken the pixels.
        bmp.Dispose()
        gra.Dispose()
    End Sub

    ''' <summary>
    ''' Lays out hh:mm:ss followed by two small hundredths digits into a bitmap just wide enough for
    ''' them. Widths are summed first to size the bitmap, then the same sequence is drawn left to
    ''' right.
    ''' </summary>
    Private Function CreateTimeBitmap(ByVal intHour As Integer, ByVal intMinute As Integer, ByVal intSecond As Integer, ByVal intMillisecond As Integer) As Bitmap
        ' Arrays are indexed by digit value, so index 0 holds the zero image; entry 10 is never
        ' set.
        Dim bmpNum(10) As Bitmap
        Dim bmpsNum(10) As Bitmap
        bmpNum(1) = My.Resources.b1
        bmpNum(2) = My.Resources.b2
        bmpNum(3) = My.Resources.b3
        bmpNum(4) = My.Resources.b4
        bmpNum(5) = My.Resources.b5
        bmpNum(6) = My.Resources.b6
        bmpNum(7) = My.Resources.b7
        bmpNum(8) = My.Resources.b8
        bmpNum(9) = My.Resources.b9
        bmpNum(0) = My.Resources.b0
        Dim bmpColon As Bitmap = My.Resources.colon
        bmpsNum(1) = My.Resources.s1
        bmpsNum(2) = My.Resources.s2
        bmpsNum(3) = My.Resources.s3
        bmpsNum(4) = My.Resources.s4
        bmpsNum(5) = My.Resources.s5
        bmpsNum(6) = My.Resources.s6
        bmpsNum(7) = My.Resources.s7
        bmpsNum(8) = My.Resources.s8
        bmpsNum(9) = My.Resources.s9
        bmpsNum(0) = My.Resources.s0
        Dim intBitHeight As Integer
        Dim intLeft As Integer = 0
        intBitHeight = 0
        ' Int of the value over 10 gives the tens digit and the value minus ten times that gives
        ' the ones digit. Example: minute 59 gives Int(5.9) = 5 and 59 - 50 = 9.
        intLeft = intLeft + bmpNum(Int(intHour / 10)).Width                 '10
        intLeft = intLeft + bmpNum(intHour - Int(intHour / 10) * 10).Width  '1
        intLeft = intLeft + bmpColon.Width
        intLeft = intLeft + bmpNum(Int(intMinute / 10)).Width
        intLeft = intLeft + bmpNum(intMinute - Int(intMinute / 10) * 10).Width
        intLeft = intLeft + bmpColon.Width
        intLeft = intLeft + bmpNum(Int(intSecond / 10)).Width
        intLeft = intLeft + bmpNum(intSecond - Int(intSecond / 10) * 10).Width
        intLeft = intLeft + bmpsNum(Int(intMillisecond / 10)).Width
        intLeft = intLeft + bmpsNum(intMillisecond - Int(intMillisecond / 10) * 10).Width
        ' Height is the tallest of the large digits and colons; the small digits are not counted.
        If intBitHeight < bmpNum(Int(intHour / 10)).Height Then
            intBitHeight = bmpNum(Int(intHour / 10)).Height
        End If
        If intBitHeight < bmpNum(intHour - Int(intHour / 10) * 10).Height Then
            intBitHeight = bmpNum(intHour - Int(intHour / 10) * 10).Height
        End If
        If intBitHeight < bmpColon.Height Then
            intBitHeight = bmpColon.Height
        End If
        If intBitHeight < bmpNum(Int(intMinute / 10)).Height Then
            intBitHeight = bmpNum(Int(intMinute / 10)).Height
        End If
        If intBitHeight < bmpNum(intMinute - Int(intMinute / 10) * 10).Height Then
            intBitHeight = bmpNum(intMinute - Int(intMinute / 10) * 10).Height
        End If
        If intBitHeight < bmpColon.Height Then
            intBitHeight = bmpColon.Height
        End If
        If intBitHeight < bmpNum(Int(intSecond / 10)).Height Then
            intBitHeight = bmpNum(Int(intSecond / 10)).Height
        End If
        If intBitHeight < bmpNum(intSecond - Int(intSecond / 10) * 10).Height Then
            intBitHeight = bmpNum(intSecond - Int(intSecond / 10) * 10).Height
        End If
        Dim bmp As New Bitmap(intLeft, intBitHeight)
        Dim gra As Graphics = Graphics.FromImage(bmp)
        intLeft = 0
        gra.DrawImage(bmpNum(Int(intHour / 10)), intLeft, 0)
        intLeft = intLeft + bmpNum(Int(intHour / 10)).Width
        gra.DrawImage(bmpNum(intHour - Int(intHour / 10) * 10), intLeft, 0)
        intLeft = intLeft + bmpNum(intHour - Int(intHour / 10) * 10).Width
        gra.DrawImage(bmpColon, intLeft, 0)
        intLeft = intLeft + bmpColon.Width
        gra.DrawImage(bmpNum(Int(intMinute / 10)), intLeft, 0)
        intLeft = intLeft + bmpNum(Int(intMinute / 10)).Width
        gra.DrawImage(bmpNum(intMinute - Int(intMinute / 10) * 10), intLeft, 0)
        intLeft = intLeft + bmpNum(intMinute - Int(intMinute / 10) * 10).Width
        gra.DrawImage(bmpColon, intLeft, 0)
        intLeft = intLeft + bmpColon.Width
        gra.DrawImage(bmpNum(Int(intSecond / 10)), intLeft, 0)
        intLeft = intLeft + bmpNum(Int(intSecond / 10)).Width
        gra.DrawImage(bmpNum(intSecond - Int(intSecond / 10) * 10), intLeft, 0)
        intLeft = intLeft + bmpNum(intSecond - Int(intSecond / 10) * 10).Width
        ' Small digits are placed so their bottoms line up with the bottom of the bitmap, next to
        ' the baseline of the large digits.
        gra.DrawImage(bmpsNum(Int(intMillisecond / 10)), intLeft, intBitHeight - bmpsNum(Int(intMillisecond / 10)).Height)
        intLeft = intLeft + bmpsNum(Int(intMillisecond / 10)).Width
        gra.DrawImage(bmpsNum(intMillisecond - Int(intMillisecond / 10) * 10), intLeft, intBitHeight - bmpsNum(intMillisecond - Int(intMillisecond / 10) * 10).Height)
        intLeft = intLeft + bmpsNum(intMillisecond - Int(intMillisecond / 10) * 10).Width
        gra.Dispose()

        Return bmp
    End Function

#End Region

    ''' <summary>
    ''' When logging is on, appends one line per event to STWLog.txt in the current directory: the
    ''' message, local time, the formatted elapsed time and the raw elapsed milliseconds, for
    ''' example Split, then the time, then 01:02:03.45,3723456.
    ''' </summary>
    Private Sub postLog(ByVal msg As String)
        If flgPostLog = False Then Exit Sub
        Dim intMillisecond As Integer
        Dim intSecond As Integer
        Dim intMinute As Integer
        Dim intHour As Integer
        intMillisecond = stopWatch.ElapsedMilliseconds \ 10
        intSecond = intMillisecond \ 100                    '100Ms = 1000
        intMinute = intSecond \ 60                          '60S  = 1M
        intHour = intMinute \ 60                            '60M  = 1H
        intMillisecond = intMillisecond - (intSecond * 100) 'Imageに用意できないから
        intSecond = intSecond - (intMinute * 60)
        intMinute = intMinute - (intHour * 60)
        ' The writer is opened in append mode and closed after each line, so every entry reaches
        ' the file on its own.
        Dim outfile As New StreamWriter("STWLog.txt", True)
        outfile.WriteLine(msg & "," & Date.Now.ToString("yyyy/MM/dd HH:mm:ss") & "," & intHour.ToString("00") & ":" & intMinute.ToString("00") & ":" & intSecond.ToString("00") & "." & intMillisecond.ToString("00") & "," & stopWatch.ElapsedMilliseconds.ToString)
        outfile.Close()
    End Sub
End Class
