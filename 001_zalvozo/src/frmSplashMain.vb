Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

''' <summary>
''' Layered, borderless window that shows the bitmap in bmp with per-pixel alpha. frmSplashBase sets
''' bmp and owns this form, and drawing happens once, during Load.
''' </summary>
Public NotInheritable Class frmSplashMain

    Public Sub New()
        MyBase.New()

        'Windows フォーム デザイナでは必要です。
        InitializeComponent()

    End Sub

    <DllImport("gdi32.dll", EntryPoint:="DeleteObject")> _
    Private Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function

    Public Declare Function SelectObject Lib "gdi32.dll" (ByVal hDC As IntPtr, ByVal hObject As IntPtr) As IntPtr

    ''' <summary>
    ''' Has an effect only on a window created with WS_EX_LAYERED, which CreateParams adds.
    ''' </summary>
    Public Declare Function UpdateLayeredWindow Lib "user32.dll" ( _
        ByVal hwnd As IntPtr, _
        ByVal hdcDst As IntPtr, _
        <System.Runtime.InteropServices.[In]()> ByRef pptDst As System.Drawing.Point, _
        <System.Runtime.InteropServices.[In]()> ByRef psize As System.Drawing.Size, _
        ByVal hdcSrc As IntPtr, _
        <System.Runtime.InteropServices.[In]()> ByRef pptSrc As Point, _
        ByRef crKey As Integer, _
        <System.Runtime.InteropServices.[In]()> ByRef pblend As BLENDFUNCTION, _
        ByVal dwFlags As Integer) As Boolean

    <System.Runtime.InteropServices.StructLayout( _
        System.Runtime.InteropServices.LayoutKind.Sequential, Pack:=1 _
    )> _
    Public Structure BLENDFUNCTION
        Public BlendOp As Byte
        Public BlendFlags As Byte
        Public SourceConstantAlpha As Byte
        Public AlphaFormat As Byte
    End Structure

    Private Const WS_EX_LAYERED As Integer = &H80000
    Private Const WS_BORDER As Integer = &H800000
    Private Const WS_THICKFRAME As Integer = &H40000
    Private Const AC_SRC_OVER As Byte = 0
    Private Const AC_SRC_ALPHA As Byte = 1
    Private Const ULW_COLORKEY As Integer = 1
    Private Const ULW_ALPHA As Integer = 2
    Private Const ULW_OPAQUE As Integer = 4
    Private appSettings As Settings = New Settings().SettingRead()
    ''' <summary>
    ''' Must be set before Show, since Load draws it. frmSplashBase passes in a clone of its own
    ''' copy.
    ''' </summary>
    Public bmp As Bitmap
    Protected Overloads Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim nParam As CreateParams = MyBase.CreateParams
            nParam.ExStyle = nParam.ExStyle Or WS_EX_LAYERED
            nParam.Style = nParam.Style And Not WS_BORDER
            nParam.Style = nParam.Style And Not WS_THICKFRAME
            Return nParam
        End Get
    End Property

    Public Sub SetFormBitmap(ByVal SrcBmp As Bitmap)
        Dim hScreenDC As IntPtr
        Dim hMemoryDC As IntPtr
        Dim hBitmap As IntPtr
        Dim hOldBitmap As IntPtr
        Dim hResult As Boolean

        Dim pblend As BLENDFUNCTION
        Dim Graphics1 As System.Drawing.Graphics
        Dim ScreenGraphics1 As System.Drawing.Graphics
        Dim lastError As Integer
        ScreenGraphics1 = System.Drawing.Graphics.FromHwnd(IntPtr.Zero)
        Graphics1 = System.Drawing.Graphics.FromImage(SrcBmp)
        hScreenDC = ScreenGraphics1.GetHdc()
        hMemoryDC = Graphics1.GetHdc()
        hBitmap = SrcBmp.GetHbitmap(System.Drawing.Color.Black)
        ' The HBITMAP is selected into the image DC as the source, and pblend with AC_SRC_ALPHA
        ' and constant alpha 255 blends each pixel by its own alpha.
        hOldBitmap = SelectObject(hMemoryDC, hBitmap)

        pblend.BlendOp = AC_SRC_OVER
        pblend.BlendFlags = 0
        pblend.SourceConstantAlpha = CByte(255)
        pblend.AlphaFormat = AC_SRC_ALPHA

        ' The window keeps its current Location and takes the bitmap's size, whatever Width and
        ' Height were before.
        hResult = UpdateLayeredWindow(Me.Handle, hScreenDC, Me.Location, New Size(SrcBmp.Width, SrcBmp.Height), hMemoryDC, New Point(0, 0), 0, pblend, ULW_ALPHA)

        ' The old bitmap is restored before DeleteObject because GDI does not free a bitmap still
        ' selected into a DC. The DCs are released before their Graphics are disposed.
        SelectObject(hMemoryDC, hOldBitmap)
        DeleteObject(hBitmap)
        Graphics1.ReleaseHdc(hMemoryDC)
        ScreenGraphics1.ReleaseHdc(hScreenDC)
        Graphics1.Dispose()
        ScreenGraphics1.Dispose()

        If hResult = False Then
            lastError = Marshal.GetLastWin32Error()
            Throw New ApplicationException(lastError.ToString())
        End If
    End Sub

    Private Sub ImageDrawMain()

        Try
            ' Any exception is swallowed, including a Win32 failure or a bmp left as Nothing, so
            ' Load finishes with nothing drawn.
            Call SetFormBitmap(bmp)

        Catch ex As Exception

        End Try


    End Sub
    Private Sub frmSplashMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Windows を不透過設定
        ImageDrawMain()
    End Sub

End Class
