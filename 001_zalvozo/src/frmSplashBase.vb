Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

''' <summary>
''' Borderless layered splash form. It chooses and positions the splash image, then shows an owned
''' frmSplashMain that draws the image with per-pixel alpha, while its own status label and progress
''' bar are updated through setStatus.
''' </summary>
Public NotInheritable Class frmSplashBase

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
    ''' Draws a bitmap straight onto a layered window, which works here only because CreateParams
    ''' adds WS_EX_LAYERED.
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
    System.Runtime.InteropServices.LayoutKind.Sequential, _
    Pack:=1 _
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
    ''' <summary>
    ''' Settings are read once when the form is built. SplashScreen True turns the splash off, so
    ''' Load closes the form and setStatus does nothing.
    ''' </summary>
    Private appSettings As Settings = New Settings().SettingRead()
    ''' <summary>
    ''' Blank 200 by 1 placeholder, kept when no image file is found.
    ''' </summary>
    Dim bmp As New Bitmap(200, 1)
    Private frm As New frmSplashMain

    Protected Overloads Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim nParam As CreateParams = MyBase.CreateParams
            ' SetFormBitmap's UpdateLayeredWindow call needs the layered style. The border and
            ' resizing frame are removed from the window style.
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

        Dim pblend As New BLENDFUNCTION
        Dim Graphics1 As Graphics
        Dim ScreenGraphics1 As Graphics
        ScreenGraphics1 = Graphics.FromHwnd(IntPtr.Zero)
        Graphics1 = Graphics.FromImage(SrcBmp)
        hScreenDC = ScreenGraphics1.GetHdc()
        hMemoryDC = Graphics1.GetHdc()
        hBitmap = SrcBmp.GetHbitmap(Color.Black)
        ' The GDI bitmap is selected into the image's DC as the source, and AC_SRC_ALPHA with
        ' constant alpha 255 blends each pixel by its own alpha.
        hOldBitmap = SelectObject(hMemoryDC, hBitmap)

        pblend.BlendOp = AC_SRC_OVER
        pblend.BlendFlags = 0
        pblend.SourceConstantAlpha = CByte(255)
        pblend.AlphaFormat = AC_SRC_ALPHA

        hResult = UpdateLayeredWindow(Me.Handle, hScreenDC, Me.Location, New Size(SrcBmp.Width, SrcBmp.Height), hMemoryDC, New Point(0, 0), 0, pblend, ULW_ALPHA)

        ' The old object goes back into the DC before DeleteObject, since GDI does not free a
        ' bitmap still selected into a DC. Each DC is released before its Graphics is disposed.
        SelectObject(hMemoryDC, hOldBitmap)
        DeleteObject(hBitmap)
        Graphics1.ReleaseHdc(hMemoryDC)
        ScreenGraphics1.ReleaseHdc(hScreenDC)
        Graphics1.Dispose()
        ScreenGraphics1.Dispose()

        ' On failure the Win32 error code becomes the exception message, after all handles are
        ' freed.
        If hResult = False Then
            Dim lastError As Integer = Marshal.GetLastWin32Error()
            Throw New ApplicationException(lastError.ToString())
        End If
    End Sub

    Private Sub frmSplash_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If appSettings.SplashScreen = True Then
            Me.Close()
            Exit Sub
        End If
        ' Turns off WinForms cross-thread checks, so setStatus called from another thread raises
        ' no InvalidOperationException.
        CheckForIllegalCrossThreadCalls = False
        Dim arlSplash As ArrayList = getSplashList()
        'この古くからの機能をまだ動作させるかは不明だけど、ファイル選択をランダムで選んでくれた。
        Dim filename As String = ""
        If arlSplash.Count <> 0 Then
            Dim newRandom As New Random(System.DateTime.Now.Millisecond)
            ' Next(0, Count) returns an index from 0 to Count - 1, and an empty list leaves
            ' filename empty.
            Dim rndIndex As Integer = newRandom.Next(0, arlSplash.Count)
            filename = arlSplash(rndIndex)
        End If
        ' A configured SplashImage wins over the random pick, but only if that file exists under
        ' img/.
        If appSettings.SplashImage <> "" Then
            If System.IO.File.Exists("img/" & appSettings.SplashImage) Then
                filename = appSettings.SplashImage
            End If
        End If
        If System.IO.File.Exists("img/" & filename) Then
            bmp = New Bitmap("img/" & filename)
        End If
        ' An image narrower than 200 pixels is replaced by a blank 200 by 1 bitmap, the same as
        ' when no file was found.
        If bmp.Width < 200 Then
            bmp = New Bitmap(200, 1)
        End If
        Me.Width = bmp.Width
        Me.Height = bmp.Height + 30
        ' Manual keeps the position set below: Mono applies CenterScreen once the form shows.
        Me.StartPosition = FormStartPosition.Manual
        ' 0 centres the form; 1 to 3 use the top-left, top-right and bottom-left corners; any
        ' other value uses the bottom-right, with a 3-pixel margin on right and bottom edges.
        ' Example: a 1920 by 1040 area and a 400 by 330 form give Top 355 and Left 760.
        Select Case appSettings.SplashPosition
            Case 0
                Me.Top = CInt(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height / 2 - Me.Height / 2)
                Me.Left = CInt(System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width / 2 - Me.Width / 2)
            Case 1
                Me.Top = 0
                Me.Left = 0
            Case 2
                Me.Top = 0
                Me.Left = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width - 3
            Case 3
                Me.Top = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height - 3
                Me.Left = 0
            Case Else
                Me.Top = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height - 3
                Me.Left = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width - 3
        End Select
        Dim bmp2 As New Bitmap(bmp.Width, bmp.Height)
        Dim graphics2 As Graphics = Graphics.FromImage(bmp2)
        '　描画する
        graphics2.DrawImage(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height), 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel)
        ' The owned frmSplashMain gets its own clone, so disposing bmp2 below leaves it intact. It
        ' draws itself during Show and is then moved onto this form's location.
        frm.Owner = Me
        frm.bmp = bmp2.Clone
        frm.Show()
        frm.Location = Me.Location
        bmp2.Dispose()
        graphics2.Dispose()
    End Sub
    Public Sub setStatus(ByVal strStatus As String, ByVal intPercent As Integer)
        If appSettings.SplashScreen = True Then
            Exit Sub
        End If
        lblStatus.Text = strStatus
        ' intPercent must lie within the progress bar's Minimum and Maximum, or setting Value
        ' throws ArgumentOutOfRangeException.
        progPercent.Value = intPercent
        SolmeTix.Common.Subroutine.Wait(1)
    End Sub


End Class
