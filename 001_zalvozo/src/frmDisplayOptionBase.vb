' Draws a borderless, per-pixel-alpha window frame from resource images and hosts a separate form,
' frmSub, inside it. Load tiles the edge images into long strips once. ImageDrawMain then composes
' corners, stretched strips, background, title text and the close-button highlight into one
' bitmap, and SetFormBitmap pushes that bitmap to the window with UpdateLayeredWindow. The mouse
' handlers share the drag flags and grab point: MouseDown picks a hit zone, MouseMove moves or
' resizes the frame and keeps frmSub aligned, and MouseUp clamps the position and clears the
' state. frmSub must be assigned before the form loads, because Load and ImageDrawMain dereference
' it.
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Public Class frmDisplayOptionBase
    ''' <summary>
    ''' Pack:=1 with four Byte fields gives the exact four-byte layout that UpdateLayeredWindow
    ''' reads through pblend.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
        Structure BLENDFUNCTION
        Public BlendOp As Byte
        Public BlendFlags As Byte
        Public SourceConstantAlpha As Byte
        Public AlphaFormat As Byte
    End Structure

    ''' <summary>
    ''' These style bits are applied in CreateParams, so the window is created layered and without a
    ''' border or sizing frame.
    ''' </summary>
    Private Const WS_EX_LAYERED As Integer = &H80000
    Private Const WS_BORDER As Integer = &H800000
    Private Const WS_THICKFRAME As Integer = &H40000

    Private Const AC_SRC_OVER As Byte = &H0
    Private Const AC_SRC_ALPHA As Byte = &H1
    Private Const ULW_COLORKEY As Integer = &H1
    Private Const ULW_ALPHA As Integer = &H2
    Private Const ULW_OPAQUE As Integer = &H4

    <DllImport("gdi32.dll", EntryPoint:="DeleteObject")> _
    Private Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function
    Declare Ansi Function SelectObject Lib "gdi32.dll" (ByVal hDC As IntPtr, _
        ByVal hObject As IntPtr) As IntPtr
    Declare Ansi Function UpdateLayeredWindow Lib "user32.dll" ( _
      ByVal hwnd As IntPtr, _
      ByVal hdcDst As IntPtr, _
      ByRef pptDst As Point, _
      ByRef psize As Size, _
      ByVal hdcSrc As IntPtr, _
      ByRef pptSrc As Point, _
      ByRef crKey As Integer, _
      ByRef pblend As BLENDFUNCTION, _
      ByVal dwFlags As Integer) _
      As Boolean


    ''' <summary>
    ''' Selects an HBITMAP of SrcBmp into a DC and asks UpdateLayeredWindow to show it at the
    ''' current Location, sized to the bitmap, blended per pixel (AC_SRC_ALPHA with constant alpha
    ''' 255). All handles and DCs are released before Ret is checked, so a failure throws an
    ''' ApplicationException holding only the numeric Win32 error, without leaking GDI objects.
    ''' </summary>
    Public Sub SetFormBitmap(ByVal SrcBmp As Bitmap)
        Dim bf As New BLENDFUNCTION()
        Dim hMemDC, hBmp, hBmpOld As IntPtr


        'ベースレディングを行う
        Dim gr As Graphics = Graphics.FromHwnd(IntPtr.Zero)
        Dim gr2 As Graphics = Graphics.FromImage(SrcBmp)

        Dim srcDC As IntPtr = gr.GetHdc()
        hMemDC = gr2.GetHdc
        ' Color.Black is the background colour for the HBITMAP; with ULW_ALPHA the bitmap's own
        ' alpha channel decides what shows through.
        hBmp = SrcBmp.GetHbitmap(Color.Black)

        ' The previous bitmap is kept so it can be selected back before DeleteObject, because GDI
        ' does not free a bitmap that is still selected into a DC.
        hBmpOld = SelectObject(hMemDC, hBmp)
        bf.BlendOp = AC_SRC_OVER
        bf.BlendFlags = 0
        bf.SourceConstantAlpha = &HFF
        bf.AlphaFormat = AC_SRC_ALPHA

        Dim Ret As Boolean = _
        UpdateLayeredWindow(Me.Handle, _
                            srcDC, _
                            Location, _
                            New Size(SrcBmp.Width, SrcBmp.Height), _
                            hMemDC, _
                            New Point(0, 0), _
                            0, _
                            bf, _
                            ULW_ALPHA)

        SelectObject(hMemDC, hBmpOld)
        DeleteObject(hBmp)

        gr2.ReleaseHdc(hMemDC)
        gr.ReleaseHdc(srcDC)

        gr2.Dispose()
        gr.Dispose()
        If (Ret = False) Then
            Dim err As Integer = Marshal.GetLastWin32Error()
            Throw New System.ApplicationException(err.ToString)
        End If
    End Sub
    '追加で仮想関数
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' The base parameters are only adjusted, so every other style the form sets is kept.
            Dim baseParams As CreateParams = MyBase.CreateParams
            baseParams.ExStyle = baseParams.ExStyle Or WS_EX_LAYERED
            baseParams.Style = baseParams.Style And Not WS_BORDER
            baseParams.Style = baseParams.Style And Not WS_THICKFRAME

            Return baseParams
        End Get
    End Property
    ''' <summary>
    ''' flgMove, flgSizeX and flgSizeY are set by MouseDown and cleared by MouseUp; intPointX and
    ''' intPointY hold the grab point in client coordinates for the whole drag.
    ''' </summary>
    Private flgMove As Boolean
    Private flgSizeX As Boolean
    Private flgSizeY As Boolean
    Private intPointX As Integer
    Private intPointY As Integer
    ''' <summary>
    ''' pntMouse is the last pointer position seen by MouseMove; both the close-button click test
    ''' and its hover image read it.
    ''' </summary>
    Private pntMouse As Point
    ''' <summary>
    ''' intMeWidthC and intMeHeightC hold the size at the grab; during a left or top edge drag they
    ''' also accumulate each step's delta.
    ''' </summary>
    Private intMeWidthC As Integer = 100
    Private intMeHeightC As Integer = 100
    Private bmpPT, bmpPB, bmpPL, bmpPR As Bitmap
    Public intMeWidth As Integer = 100
    Public intMeHeight As Integer = 100
    Public intMaxHeight As Integer = Screen.GetWorkingArea(Me).Height
    Public intMaxWidth As Integer = Screen.GetWorkingArea(Me).Width
    Public intMinHeight As Integer = 50
    Public intMinWidth As Integer = 200
    Public frmSub As Form
    Public colBackColor As Color = Color.White

    ''' <summary>
    ''' Each edge image is drawn at every pixel offset along a bitmap as long as the working area,
    ''' so later stretching in ImageDrawMain stays continuous.
    ''' </summary>
    Private Sub frmDisplayOptionBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '縦 左
        bmpPL = New Bitmap(My.Resources.PL.Width, intMaxHeight)
        Dim g1 As Graphics = Graphics.FromImage(bmpPL)
        Dim i1 As Integer
        For i1 = 0 To intMaxHeight
            g1.DrawImage(My.Resources.PL, 0, i1)
        Next
        g1.Dispose()
        '縦 右
        bmpPR = New Bitmap(My.Resources.PR.Width, intMaxHeight)
        Dim g2 As Graphics = Graphics.FromImage(bmpPR)
        Dim i2 As Integer
        For i2 = 0 To intMaxHeight
            g2.DrawImage(My.Resources.PR, 0, i2)
        Next
        g2.Dispose()
        '横 上
        bmpPT = New Bitmap(intMaxWidth, My.Resources.PT.Height)
        Dim g3 As Graphics = Graphics.FromImage(bmpPT)
        Dim i3 As Integer
        For i3 = 0 To intMaxWidth
            g3.DrawImage(My.Resources.PT, i3, 0)
        Next
        g3.Dispose()
        '横 下
        bmpPB = New Bitmap(intMaxWidth, My.Resources.PB.Height)
        Dim g4 As Graphics = Graphics.FromImage(bmpPB)
        Dim i4 As Integer
        For i4 = 0 To intMaxWidth
            g4.DrawImage(My.Resources.PB, i4, 0)
        Next
        g4.Dispose()
        ImageDrawMain()

        ' frmSub sits inside the left and top borders, 5 pixels lower to match the transparent
        ' strip ImageDrawMain adds above the frame. Its size is the frame minus both borders on
        ' each axis.
        frmSub.Owner = Me
        ' Manual keeps the position set below: Mono applies CenterScreen once the form shows.
        frmSub.StartPosition = FormStartPosition.Manual
        frmSub.Show()
        frmSub.Location = New Point(Location.X + bmpPL.Width, Location.Y + bmpPT.Height + 5)
        frmSub.Size = New Size(intMeWidth - bmpPL.Width - bmpPR.Width, intMeHeight - bmpPT.Height - bmpPB.Height)
        ' Caption, icon and taskbar entry move from frmSub to this frame, so only the frame
        ' appears in the taskbar.
        Me.Text = frmSub.Text
        Me.Icon = frmSub.Icon
        Me.ShowInTaskbar = frmSub.ShowInTaskbar
        frmSub.ShowInTaskbar = False
    End Sub

    Private Sub frmDisplayOptionBase_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' The grab point is recorded only when no drag is active, so it stays fixed for the whole
        ' drag.
        If flgMove = False And flgSizeX = False And flgSizeY = False Then
            intPointX = e.X
            intPointY = e.Y
        End If
        'ここに閉じるボタンを入れる
        If 0 <= pntMouse.Y And pntMouse.Y <= 20 Then
            If intMeWidth - 46 <= pntMouse.X And pntMouse.X <= intMeWidth - 10 Then
                Me.Close()
            End If
        End If
        ' Corners are tested before edges, and anything left over is a plain move. Left and top
        ' zones also set flgMove, because resizing from those sides shifts the window position.
        If e.X < 5 And e.Y < 20 Or e.X < 20 And e.Y < 5 Then
            flgSizeX = True
            flgSizeY = True
            flgMove = True
            intMeWidthC = intMeWidth
            intMeHeightC = intMeHeight
        ElseIf e.X > intMeWidth - 10 And e.Y > intMeHeight - 25 Or e.X > intMeWidth - 25 And e.Y > intMeHeight - 10 Then
            flgSizeX = True
            flgSizeY = True
            intMeWidthC = intMeWidth
            intMeHeightC = intMeHeight
        ElseIf e.X < 5 And e.Y > intMeHeight - 25 Or e.X < 20 And e.Y > intMeHeight - 10 Then
            flgSizeX = True
            flgSizeY = True
            flgMove = True
            intMeWidthC = intMeWidth
            intMeHeightC = intMeHeight
        ElseIf e.X > intMeWidth - 10 And e.Y < 20 Or e.X > intMeWidth - 25 And e.Y < 5 Then
            flgSizeX = True
            flgSizeY = True
            intMeWidthC = intMeWidth
            intMeHeightC = intMeHeight
        ElseIf e.X < 5 Then
            flgSizeX = True
            flgMove = True
            intMeWidthC = intMeWidth
        ElseIf e.X > intMeWidth - 10 Then
            flgSizeX = True
            intMeWidthC = intMeWidth
        ElseIf e.Y < 5 Then
            flgSizeY = True
            flgMove = True
            intMeHeightC = intMeHeight
        ElseIf e.Y > intMeHeight - 10 Then
            flgSizeY = True
            intMeHeightC = intMeHeight
        Else
            flgMove = True
        End If

    End Sub

    Private Sub frmDisplayOptionBase_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' For left and top edges the window moves every step, so the pointer keeps the same client
        ' offset from the grab point and each delta is incremental. Example: grab at x=2 and move
        ' to x=-8; the width base grows by 10 and Left drops by 10.
        If flgMove = True Then
            If flgSizeX = True Or flgSizeY = True Then
                If flgSizeY = True Then intMeHeightC -= e.Y - intPointY
                If flgSizeX = True Then intMeWidthC -= e.X - intPointX
                If flgSizeY = True Then Me.Top() = Me.Top() + e.Y - intPointY
                If flgSizeX = True Then Me.Left() = Me.Left() + e.X - intPointX
            Else
                Me.Top() = Me.Top() + e.Y - intPointY
                Me.Left() = Me.Left() + e.X - intPointX
            End If

            ' frmSub is repositioned at every move step so it tracks the frame.
            frmSub.Location = New Point(Location.X + bmpPL.Width, Location.Y + bmpPT.Height + 5)
        End If
        If flgSizeX = True Or flgSizeY = True Then
            ' The new size is the size at the grab plus the pointer's offset from the grab point.
            ' For example, grabbing at x=295 on a 300-wide frame and moving to x=345 gives a width
            ' of 350. A left or top edge moves the window, so its offset is already in the base.
            If flgSizeY = True Then intMeHeight = IIf(flgMove, 0, e.Y - intPointY) + intMeHeightC
            If flgSizeX = True Then intMeWidth = IIf(flgMove, 0, e.X - intPointX) + intMeWidthC
            ' Only the minimum limits are enforced here, and they apply before frmSub is resized.
            If intMinWidth > intMeWidth Then
                intMeWidth = intMinWidth
            End If
            If intMinHeight > intMeHeight Then
                intMeHeight = intMinHeight
            End If
            frmSub.Size = New Size(intMeWidth - bmpPL.Width - bmpPR.Width, intMeHeight - bmpPT.Height - bmpPB.Height)

        ElseIf e.X < 5 And e.Y < 20 Or e.X < 20 And e.Y < 10 Then
            Me.Cursor() = Cursors.SizeNWSE
        ElseIf e.X > intMeWidth - 10 And e.Y > intMeHeight - 25 Or e.X > intMeWidth - 25 And e.Y > intMeHeight - 10 Then
            Me.Cursor() = Cursors.SizeNWSE
        ElseIf e.X < 5 And e.Y > intMeHeight - 25 Or e.X < 20 And e.Y > intMeHeight - 10 Then
            Me.Cursor() = Cursors.SizeNESW
        ElseIf e.X > intMeWidth - 10 And e.Y < 20 Or e.X > intMeWidth - 25 And e.Y < 10 Then
            Me.Cursor() = Cursors.SizeNESW
        ElseIf e.X < 5 Then
            Me.Cursor() = Cursors.SizeWE
        ElseIf e.X > intMeWidth - 10 Then
            Me.Cursor() = Cursors.SizeWE
        ElseIf e.Y < 10 Then
            Me.Cursor() = Cursors.SizeNS
        ElseIf e.Y > intMeHeight - 10 Then
            Me.Cursor() = Cursors.SizeNS
        Else
            Me.Cursor() = Cursors.Default
        End If
        pntMouse.X = e.X
        pntMouse.Y = e.Y
        ' The frame is redrawn on every move, so the size change and the close-button hover image
        ' appear at once.
        ImageDrawMain()
    End Sub

    Public Sub frmDisplayOptionBase_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If flgMove = True Then
            ' After a move, the frame may extend at most 30 pixels past the right or bottom of the
            ' working area and never past the top or left. Example: a display height of 1040 and a
            ' window height of 300 allow a Top of up to 770.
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
            ' The hosted form follows the frame back inside the limits.
            frmSub.Location = New Point(Location.X + bmpPL.Width, Location.Y + bmpPT.Height + 5)
        End If
        flgMove = False
        flgSizeX = False
        flgSizeY = False
        intPointY = 0
        intPointX = 0
    End Sub
    ''' <summary>
    ''' These limits are read once, when the form is constructed, from the working area of the
    ''' screen that holds it.
    ''' </summary>
    Private intDisplayHeight As Integer = Screen.GetWorkingArea(Me).Height
    Private intDisplayWidth As Integer = Screen.GetWorkingArea(Me).Width
    ''' <summary>
    ''' Corners are drawn at their natural size and the strips are stretched to fill the gaps
    ''' between them. The interior is filled with colBackColor, and frmSub's caption is drawn at
    ''' (20, 5).
    ''' </summary>
    Private Sub ImageDrawMain()
        Dim bmpFrame As New Bitmap(intMeWidth, intMeHeight)
        Dim gFrame As Graphics = Graphics.FromImage(bmpFrame)
        gFrame.DrawImage(My.Resources.PLT, 0, 0)
        gFrame.DrawImage(My.Resources.PLB, 0, intMeHeight - My.Resources.PLB.Height)
        gFrame.DrawImage(My.Resources.PRT, intMeWidth - My.Resources.PRT.Width, 0)
        gFrame.DrawImage(My.Resources.PRB, intMeWidth - My.Resources.PRB.Width, intMeHeight - My.Resources.PRB.Height)
        gFrame.DrawImage(bmpPT, My.Resources.PLT.Width, 0, intMeWidth - My.Resources.PLT.Width - My.Resources.PRT.Width, bmpPT.Height)
        gFrame.DrawImage(bmpPB, My.Resources.PLB.Width, intMeHeight - bmpPB.Height, intMeWidth - My.Resources.PLB.Width - My.Resources.PRB.Width, bmpPB.Height)
        gFrame.DrawImage(bmpPL, 0, My.Resources.PLT.Height, bmpPL.Width, intMeHeight - My.Resources.PLT.Height - My.Resources.PLB.Height)
        gFrame.DrawImage(bmpPR, intMeWidth - bmpPR.Width, My.Resources.PRT.Height, bmpPR.Width, intMeHeight - My.Resources.PRT.Height - My.Resources.PRB.Height)
        Dim back As New SolidBrush(colBackColor)
        gFrame.FillRectangle(back, My.Resources.PL.Width, My.Resources.PT.Height, intMeWidth - My.Resources.PR.Width - My.Resources.PL.Width, intMeHeight - My.Resources.PB.Height - My.Resources.PT.Height)
        Dim FontC As New Font("ＭＳ ゴシック", 12, FontStyle.Bold)
        Dim black As SolidBrush = New SolidBrush(Color.Black)
        gFrame.DrawString(frmSub.Text, FontC, black, 20, 5)
        back.Dispose()
        FontC.Dispose()
        black.Dispose()
        ' This bitmap is 5 pixels taller than intMeHeight, with the frame drawn 5 pixels down, so
        ' the window is 5 pixels taller and its top rows stay transparent.
        Dim bmpWindow As New Bitmap(intMeWidth, intMeHeight + 5)
        Dim g As Graphics = Graphics.FromImage(bmpWindow)
        g.DrawImage(bmpFrame, 0, 5)
        If 0 <= pntMouse.Y And pntMouse.Y <= 20 Then
            If intMeWidth - 46 <= pntMouse.X And pntMouse.X <= intMeWidth - 10 Then
                ' The pressed close image is drawn only while the pointer is over the same area
                ' the MouseDown close test uses.
                g.DrawImage(My.Resources.about_close_push, intMeWidth - 50, 2)
            End If
        End If
        ' A failed update is ignored, so the previous image stays on screen and no exception
        ' reaches Load or the mouse handlers.
        Try
            SetFormBitmap(bmpWindow)
        Catch ex As Exception

        End Try
        bmpFrame.Dispose()
        gFrame.Dispose()
        bmpWindow.Dispose()
        g.Dispose()
    End Sub


End Class
