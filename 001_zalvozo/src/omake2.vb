''' <summary>
''' Shows the bundled sp image as a borderless, per-pixel-transparent window that the user can drag
''' with the mouse. Load and every MouseMove call ImageDrawMain, which pushes the image onto the
''' layered window through SetFormBitmap, or closes the form once the about window has been
''' disposed. MouseDown, MouseMove and MouseUp share flgMove and the grab point: MouseDown sets
''' them, MouseMove uses them to shift the form, and MouseUp clamps the final position to the
''' working area and clears them.
''' </summary>
Public Class omake2
    'スプラッシュの移動
    Private flgMove As Boolean    '状態を表す変数(クリックされた時点で true になる)
    Private intPointX As Integer  'クリック地点 x 座標格納
    Private intPointY As Integer  'クリック地点 y 座標格納
    '画面サイズ
    Private pntMouse As Point
    ''' <summary>
    ''' Both sizes are read once, when the form is built, from the display that holds it then; later
    ''' moves to another monitor do not update them.
    ''' </summary>
    Private intDisplayHeight As Integer = Screen.GetWorkingArea(Me).Height
    Private intDisplayWidth As Integer = Screen.GetWorkingArea(Me).Width

#Region "描画移動エリア"
    ''' <summary>
    ''' UpdateLayeredWindow only works on a window that has this extended style, which CreateParams
    ''' adds.
    ''' </summary>
    Private Const WS_EX_LAYERED As Integer = &H80000
    Private Const WS_BORDER As Integer = &H800000
    Private Const WS_THICKFRAME As Integer = &H40000
    ''' <summary>
    ''' Pack:=1 over four Byte fields matches the four-byte native BLENDFUNCTION layout passed by
    ''' reference below.
    ''' </summary>
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential, Pack:=1)> _
    Public Structure BLENDFUNCTION
        Public BlendOp As Byte
        Public BlendFlags As Byte
        Public SourceConstantAlpha As Byte
        Public AlphaFormat As Byte
    End Structure
    Private Const AC_SRC_OVER As Byte = 0
    Private Const AC_SRC_ALPHA As Byte = 1
    Private Const ULW_COLORKEY As Integer = 1
    Private Const ULW_ALPHA As Integer = 2
    Private Const ULW_OPAQUE As Integer = 4
    Public Declare Function UpdateLayeredWindow Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal hdcDst As IntPtr, <Runtime.InteropServices.In()> ByRef pptDst As Point, <Runtime.InteropServices.In()> ByRef psize As Size, ByVal hdcSrc As IntPtr, <Runtime.InteropServices.In()> ByRef pptSrc As Point, ByRef crKey As Integer, <Runtime.InteropServices.In()> ByRef pblend As BLENDFUNCTION, ByVal dwFlags As Integer) As Boolean
    Public Declare Function SelectObject Lib "gdi32.dll" (ByVal hDC As IntPtr, ByVal hObject As IntPtr) As IntPtr
    <Runtime.InteropServices.DllImport("gdi32.dll", EntryPoint:="DeleteObject")> _
    Private Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim ret As CreateParams = MyBase.CreateParams
            ret.ExStyle = ret.ExStyle Or WS_EX_LAYERED
            ret.Style = ret.Style And Not WS_BORDER 'Border禁止
            ret.Style = ret.Style And Not WS_THICKFRAME 'ReSize禁止
            Return ret
        End Get
    End Property
    ''' <summary>
    ''' Selects a GDI copy of the bitmap into a memory DC, then hands it to UpdateLayeredWindow with
    ''' the screen DC. The window takes the bitmap's size at its current Location. Cleanup runs
    ''' before the result check so handles are freed even on failure.
    ''' </summary>
    Public Sub SetFormBitmap(ByVal SrcBmp As Bitmap)
        Dim ptSrc As New Point(0, 0)
        Dim bf As New BLENDFUNCTION
        Dim g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
        Dim gBmp As Graphics = Graphics.FromImage(SrcBmp)
        Dim wndDC As IntPtr = g.GetHdc()
        Dim bmpDC As IntPtr = gBmp.GetHdc()
        ' GetHbitmap makes a new GDI object each call, so it must be deleted after use.
        Dim hBmp As IntPtr = SrcBmp.GetHbitmap(Color.Black)
        Dim hOld As IntPtr = SelectObject(bmpDC, hBmp)
        bf.BlendOp = AC_SRC_OVER
        bf.BlendFlags = 0
        bf.SourceConstantAlpha = 255 '透明度
        ' With SourceConstantAlpha at 255 and AC_SRC_ALPHA, the bitmap's own alpha channel alone
        ' decides each pixel's transparency.
        bf.AlphaFormat = AC_SRC_ALPHA 'アルファ チャンネルの透過度（「アンチエイリアス」的なアレ）
        Dim ret As Boolean = UpdateLayeredWindow(Me.Handle, wndDC, Me.Location, New Size(SrcBmp.Width, SrcBmp.Height), bmpDC, ptSrc, 0, bf, ULW_ALPHA)
        ' The original object goes back into the DC before hBmp is deleted, so no deleted bitmap
        ' stays selected.
        SelectObject(bmpDC, hOld)
        DeleteObject(hBmp)
        gBmp.ReleaseHdc(bmpDC)
        g.ReleaseHdc(wndDC)
        gBmp.Dispose()
        g.Dispose()
        If ret = False Then
            Dim err As Integer = System.Runtime.InteropServices.Marshal.GetLastWin32Error()
            Throw New System.ApplicationException(err.ToString)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' The grab point is kept only when no drag is active, so a second button press mid-drag keeps
    ''' the first offset.
    ''' </summary>
    Private Sub omake2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If flgMove = False Then
            intPointX = e.X
            intPointY = e.Y
        End If
        flgMove = True
    End Sub

    ''' <summary>
    ''' e.X and e.Y are client coordinates, so the form moves by the cursor's offset from the grab
    ''' point. Grabbing at (10,20) and moving to (15,22) shifts the form 5 right and 2 down. It
    ''' redraws on every move, dragging or not.
    ''' </summary>
    Private Sub omake2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If flgMove = True Then
            Me.Top = Me.Top + e.Y - intPointY
            Me.Left = Me.Left + e.X - intPointX
        End If
        pntMouse.X = e.X
        pntMouse.Y = e.Y
        ImageDrawMain()
    End Sub

    ''' <summary>
    ''' After a drag the form may hang at most 30 pixels past the right or bottom edge of the
    ''' working area, and never past the top or left. With height 1040 and form height 300, a Top of
    ''' 800 becomes 770 and a Top of -5 becomes 0.
    ''' </summary>
    Public Sub omake2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If flgMove = True Then
            If Me.Top > (intDisplayHeight - Me.Height) + 30 Then
                Me.Top = (intDisplayHeight - Me.Height) + 30
            End If
            If Me.Left > (intDisplayWidth - Me.Width) + 30 Then
                Me.Left = (intDisplayWidth - Me.Width) + 30
            End If
            If Not (Me.Top >= 0) Then
                Me.Top = 0
            End If
            If Not (Me.Left >= 0) Then
                Me.Left = 0
            End If
        End If
        flgMove = False
        intPointY = 0
        intPointX = 0
    End Sub

    '表示
    Private Sub ImageDrawMain()
        '終了確認
        ' The about text that is shown, read from its My.Forms field: reading frmAboutMain would
        ' make a new form once the shown one is disposed.
        If My.Forms.m_frmAboutMain IsNot Nothing AndAlso My.Forms.m_frmAboutMain.IsDisposed Then
            Me.Close()
            Exit Sub
        End If

        ' My.Resources gives a new bitmap on each access; it is drawn and then disposed, leaving the
        ' resource image untouched.
        Dim bmp As Bitmap = My.Resources.sp            'リソース1番目を格納
        ' A failed update is ignored, leaving the last shown image, and the bitmap is still
        ' disposed.
        Try
            SetFormBitmap(bmp)
        Catch ex As Exception
        End Try
        bmp.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the image as soon as the form loads, so it is visible before any mouse input.
    ''' </summary>
    Private Sub omake2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ImageDrawMain()
    End Sub
End Class
