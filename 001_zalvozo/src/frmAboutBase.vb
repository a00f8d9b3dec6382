Imports zalvozo.SolmeTix.Common
Imports System.Runtime.InteropServices
Imports System.IO

''' <summary>
''' Layered window that draws the skinned About bitmap and its close button. frmAboutMain is shown
''' on top of it as an owned form and follows its position.
''' </summary>
Public Class frmAboutBase
    Inherits System.Windows.Forms.Form
    Private flgMove As Boolean
    Private intPointX As Integer
    Private intPointY As Integer
    Private pntMouse As Point
    ''' <summary>
    ''' The text form that Load shows; frmAboutMain itself gives a new form once that one is disposed.
    ''' </summary>
    Private frmText As frmAboutMain
    ''' <summary>
    ''' The working area is read once, at construction, so the drag clamp always uses the screen the
    ''' form was on at that time.
    ''' </summary>
    Private intDisplayHeight As Integer = Screen.GetWorkingArea(Me).Height
    Private intDisplayWidth As Integer = Screen.GetWorkingArea(Me).Width

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します。

    End Sub

    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Public Structure BLENDFUNCTION
        Public BlendOp As Byte
        Public BlendFlags As Byte
        Public SourceConstantAlpha As Byte
        Public AlphaFormat As Byte
    End Structure

    <DllImport("gdi32.dll", ExactSpelling:=True, SetLastError:=True)> _
    Public Shared Function SelectObject(ByVal hDC As IntPtr, _
        ByVal hObject As IntPtr) _
        As IntPtr
    End Function

    <DllImport("gdi32.dll")> Private Shared Function DeleteObject( _
       ByVal hObject As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll", ExactSpelling:=True, SetLastError:=True)> _
    Public Shared Function UpdateLayeredWindow(ByVal hwnd As IntPtr, _
    ByVal hdcDst As IntPtr, <[In]()> ByRef pptDst As Point, <[In]()> ByRef psize As Size, _
    ByVal hdcSrc As IntPtr, <[In]()> ByRef pptSrc As Point, ByRef crKey As Integer, _
    <[In]()> ByRef pblend As BLENDFUNCTION, ByVal dwFlags As Integer) As Boolean
    End Function

    Private Const WS_EX_LAYERED As Integer = &H80000
    Private Const WS_BORDER As Integer = &H800000 'Titlebar Border
    Private Const WS_THICKFRAME As Integer = &H40000 ' Resizeable Frame
    Private Const AC_SRC_OVER As Byte = 0
    Private Const AC_SRC_ALPHA As Byte = 1
    Private Const ULW_COLORKEY As Integer = &H1
    Private Const ULW_ALPHA As Integer = &H2
    Private Const ULW_OPAQUE As Integer = &H4

    ''' <summary>
    ''' UpdateLayeredWindow only works on a window that has WS_EX_LAYERED set.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        ' this windowstyle is required to be set, otherwise no border will 
        ' appear and every bitmap pixel's intensity is per-pixel-
        ' rendered correctly
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or WS_EX_LAYERED
            cp.Style = cp.Style And Not WS_BORDER
            ' Borderless form, so hide the Titlebar
            cp.Style = cp.Style And Not WS_THICKFRAME
            ' Disable resize for formborder
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Shows SrcBmp using its per-pixel alpha and sizes the window to the bitmap. Throws
    ''' ApplicationException carrying the Win32 error code if the update fails.
    ''' </summary>
    Public Sub SetFormBitmap(ByVal SrcBmp As Bitmap)
        Dim blendFunc As New BLENDFUNCTION
        Dim tmp_g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
        Dim g As Graphics = Graphics.FromImage(SrcBmp)

        Dim ParenthDC As IntPtr = tmp_g.GetHdc
        Dim FinalhDC As IntPtr = g.GetHdc
        Dim OBJhBmp As IntPtr = SrcBmp.GetHbitmap(Color.Black)
        Dim OBJhBmp_Old As IntPtr = SelectObject(FinalhDC, OBJhBmp)

        blendFunc.BlendOp = AC_SRC_OVER
        blendFunc.BlendFlags = 0
        blendFunc.SourceConstantAlpha = 255
        'SrcCon=255Transparency of the window (0 = fully transparent, 255 = opaque)
        blendFunc.AlphaFormat = AC_SRC_ALPHA 'AlphaChannel=1 or SourceBitmap - Whether the source bitmap should be transparent by obeying its alphachannel, necessary for a per-pixel-alpha 32bpp bitmap, otherwise simply specify 0

        ' Passing Me.Location keeps the window where it is, so only its image and size change.
        Dim Success As Boolean = UpdateLayeredWindow(Me.Handle, ParenthDC, Me.Location, New Size(SrcBmp.Width, SrcBmp.Height), FinalhDC, New Point(0, 0), 0, blendFunc, ULW_ALPHA)
        'AlphaChannel=ULW_ALPHA or ULW_COLORKEY, ColorKey = -1, Color values which are black(0) will be fully transparent(-1 = no color transparency)

        SelectObject(FinalhDC, OBJhBmp_Old)
        ' The old object is selected back first, so the bitmap is no longer selected into a DC
        ' when it is deleted.
        DeleteObject(OBJhBmp)
        g.ReleaseHdc(FinalhDC)
        tmp_g.ReleaseHdc(ParenthDC)

        g.Dispose() : tmp_g.Dispose()

        ' Checked after cleanup so the bitmap handle and both DCs are freed on failure as well.
        If (Success = False) Then
            Throw New ApplicationException(Marshal.GetLastWin32Error.ToString)
        End If
    End Sub

    Private Sub frmAboutBase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ImageDrawMain()    'メイン部の描画
        frmText = frmAboutMain
        ' Location is set after Show because the CenterScreen start position of frmAboutMain would
        ' otherwise decide where it appears. Owning it keeps it above this window.
        frmAboutMain.Owner = Me
        ' Manual keeps the position set below: Mono applies CenterScreen once the form shows.
        frmAboutMain.StartPosition = FormStartPosition.Manual
        ' Mono recreates a shown form's window when its Load changes ShowInTaskbar and leaves the
        ' old window on screen, where a mouse move after closing ends the program.
        frmAboutMain.ShowInTaskbar = False
        frmAboutMain.Show()
        frmAboutMain.Location = Me.Location
    End Sub

    Private Sub frmAboutBase_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' The grab offset is taken only at the start of a drag.
        If flgMove = False Then
            intPointX = e.X
            intPointY = e.Y
        End If
        flgMove = True
    End Sub

    Private Sub frmAboutBase_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If flgMove = True Then
            ' e is relative to the form, so adding the distance moved since the grab keeps the
            ' grabbed point under the cursor.
            Me.Top = Me.Top + e.Y - intPointY
            Me.Left = Me.Left + e.X - intPointX
            frmAboutMain.Location = Me.Location
        End If
        pntMouse.X = e.X
        pntMouse.Y = e.Y
        ' Redrawn on every move so the close button's pressed image follows the pointer.
        Call ImageDrawMain()    'メイン部の描画
    End Sub

    Public Sub frmAboutBase_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If flgMove = True Then
            ' The window may hang up to 30 pixels past the right and bottom edges of the working
            ' area, but never past the top or left. For example, a working height of 1040 and a
            ' Height of 223 cap Top at 847.
            If Me.Top > (intDisplayHeight - Me.Height) + 30 Then Me.Top = (intDisplayHeight - Me.Height) + 30
            If Me.Left > (intDisplayWidth - Me.Width) + 30 Then Me.Left = (intDisplayWidth - Me.Width) + 30
            If Me.Top < 0 Then Me.Top = 0
            If Me.Left < 0 Then Me.Left = 0
            frmAboutMain.Location = Me.Location
        End If
        flgMove = False
        intPointY = 0
        intPointX = 0
    End Sub

    Private Sub frmAboutBase_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick
        'メニューボタン押下
        If (0 <= pntMouse.Y And pntMouse.Y <= 18) And (350 <= pntMouse.X And pntMouse.X < 394) Then
            ' Uses the last MouseMove position, not the click point. The hit area x 350–393, y
            ' 0–18 matches where about_close_push is drawn.
            Me.Close()
        End If
    End Sub

    Private Sub ImageDrawMain()
        ' Closing frmAboutMain, for example with Esc, also closes this window on the next redraw.
        If frmText IsNot Nothing AndAlso frmText.IsDisposed Then
            Me.Close()
            Exit Sub
        End If
        Dim g As Graphics
        ' My.Resources gives a new bitmap on each access, so drawing leaves about_base unchanged;
        ' each one is disposed once drawn.
        Dim bmp As Bitmap = My.Resources.about_base
        g = Graphics.FromImage(bmp)

        If ((0 <= pntMouse.Y And pntMouse.Y <= 18) And (350 <= pntMouse.X And pntMouse.X < 394)) Then
            Using push As Bitmap = My.Resources.about_close_push
                g.DrawImage(push, 350, 0)
            End Using
        End If
        ' A failed update is ignored, and the next mouse move redraws the window.
        Try
            SetFormBitmap(bmp)
        Catch ex As Exception
            'For some reason, if "entire bitmap is transparent" error occurs, 
            'simply skip this resulting "error", SetFormBitmap method check GUI 
            'does not (yet) exist and will create it if neccessary, thus the next SetFormBitmap won't fail
        End Try
        bmp.Dispose()
        g.Dispose()
    End Sub

    Private Sub DragToEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        ' Only file drops get an effect, so DragDrop fires only when FileDrop data is present.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub DragToDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        Dim filePath As String() = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        Dim fileInfo As System.IO.FileInfo
        For Each filePass As String In filePath
            fileInfo = New System.IO.FileInfo(filePass)
            ' Matches on the file name only, case-sensitively, against this program's own exe
            ' name. The folder does not matter.
            If My.Application.Info.AssemblyName & ".exe" = fileInfo.Name Then
                omake2.Show()
            End If
        Next
    End Sub

    Private Sub frmAboutBase_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        DragToEnter(sender, e)
    End Sub

    Private Sub frmAboutBase_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        DragToDrop(sender, e)
    End Sub

End Class
