' Shows a bundled bitmap in a borderless layered window with per-pixel transparency, slides it
' rightward across the primary screen, and closes it once it has left. Load pushes the image
' through SetFormBitmap and starts tmrAnime, whose ticks move the window. A mouse move pauses that
' motion through the intStop and flgStop pair it shares with the tick handler.
Imports System.Runtime.InteropServices

Public Class omake1
    ' 透過Form共通

    Private Const WS_EX_LAYERED As Int32 = &H80000
    Private Const WS_BORDER As Int32 = &H800000
    Private Const WS_THICKFRAME As Int32 = &H40000

    <DllImport("gdi32.dll", EntryPoint:="DeleteObject")> _
    Private Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function
    Public Declare Function SelectObject Lib "gdi32.dll" (ByVal hDC As IntPtr, ByVal hObject As IntPtr) As IntPtr
    Public Declare Function UpdateLayeredWindow Lib "user32.dll" _
        (ByVal hwnd As IntPtr, ByVal hdcDst As IntPtr, <[In]()> ByRef pptDst As Point, _
         <[In]()> ByRef psize As Size, ByVal hdcSrc As IntPtr, <[In]()> ByRef pptSrc As Point, _
         ByRef crKey As Int32, <[In]()> ByRef pblend As BLENDFUNCTION, ByVal dwFlags _
        As Int32) As Boolean

    Private Const AC_SRC_OVER As Byte = 0
    Private Const AC_SRC_ALPHA As Byte = 1
    Private Const ULW_COLORKEY As Int32 = 1
    Private Const ULW_ALPHA As Int32 = 2
    Private Const ULW_OPAQUE As Int32 = 4
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Public Structure BLENDFUNCTION
        Public BlendOp As Byte
        Public BlendFlags As Byte
        Public SourceConstantAlpha As Byte
        Public AlphaFormat As Byte
    End Structure
    ''' <summary>
    ''' UpdateLayeredWindow accepts only windows with WS_EX_LAYERED, and removing the border and
    ''' thick frame leaves just the bitmap visible.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or WS_EX_LAYERED
            cp.Style = cp.Style And Not WS_BORDER
            cp.Style = cp.Style And Not WS_THICKFRAME
            Return cp
        End Get
    End Property


    Public Sub SetFormBitmap(ByVal SrcBmp As Bitmap)
        Dim DestHdc As IntPtr
        Dim MemHdc As IntPtr
        Dim MemBmp As IntPtr
        Dim MemBmpOld As IntPtr

        Dim BlendFunc As BLENDFUNCTION
        BlendFunc = New BLENDFUNCTION

        Dim DestGraphics As Graphics
        Dim MemGraphics As Graphics

        DestGraphics = Graphics.FromHwnd(IntPtr.Zero)
        MemGraphics = Graphics.FromImage(SrcBmp)

        DestHdc = DestGraphics.GetHdc()
        MemHdc = MemGraphics.GetHdc()
        MemBmp = SrcBmp.GetHbitmap(Color.Black)
        ' The GDI bitmap is selected into the memory DC so that UpdateLayeredWindow reads its
        ' pixels from there; the previous object is kept so it can be restored.
        MemBmpOld = SelectObject(MemHdc, MemBmp)

        BlendFunc.BlendOp = AC_SRC_OVER
        BlendFunc.BlendFlags = 0
        ' Full constant alpha together with AC_SRC_ALPHA and ULW_ALPHA lets each pixel's own alpha
        ' decide its transparency.
        BlendFunc.SourceConstantAlpha = 255
        BlendFunc.AlphaFormat = AC_SRC_ALPHA

        Dim result As Boolean = UpdateLayeredWindow(Me.Handle, DestHdc, Location, New Size(SrcBmp.Width, SrcBmp.Height), MemHdc, New Point(0, 0), 0, BlendFunc, ULW_ALPHA)
        ' The old object goes back into the DC before DeleteObject, because a bitmap still
        ' selected cannot be deleted; result is tested only after every handle is released, so a
        ' throw leaks none.
        SelectObject(MemHdc, MemBmpOld)
        DeleteObject(MemBmp)
        MemGraphics.ReleaseHdc(MemHdc)
        DestGraphics.ReleaseHdc(DestHdc)
        MemGraphics.Dispose()
        DestGraphics.Dispose()

        If result = False Then
            Dim err As Integer = Marshal.GetLastWin32Error
            Throw New ApplicationException(err.ToString())
        End If

    End Sub

    Private Sub omake1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A failure to set the image is swallowed, and the timer starts regardless.
            SetFormBitmap(My.Resources.konalady)
        Catch ex As Exception

        End Try
        tmrAnime.Start()

    End Sub

    Private intStop As Integer = 0
    Private flgStop As Boolean = False

    ''' <summary>
    ''' After a mouse move, intStop is 0, and flgStop clears on the tick that sees 26, so 27 ticks
    ''' pass without movement; every further mouse move restarts that count.
    ''' </summary>
    Private Sub tmrAnime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAnime.Tick
        If (flgStop) Then
            If (intStop > 25) Then
                flgStop = False
            End If
            intStop += 1
        Else

            ' The step is a fixed fraction of the screen width, e.g. 1920 / 75 = 25.6, rounded
            ' when stored in Left.
            Me.Left += Screen.PrimaryScreen.Bounds.Width / 75
            ' The window closes once its left edge is more than 100 pixels past the primary
            ' screen's right edge, e.g. beyond 2020 on a 1920-wide screen with Left 0.
            If (Me.Left > Screen.PrimaryScreen.Bounds.Width + Screen.PrimaryScreen.Bounds.Left + 100) Then
                Me.Close()
            End If
        End If
    End Sub

    Private Sub omake1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        intStop = 0
        flgStop = True
    End Sub
End Class
