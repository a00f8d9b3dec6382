''' <summary>
''' Shows a small notification window that grows and fades in above the bottom of the primary
''' screen's working area, stays for a set time and then shrinks away. The caller fills the public
''' fields before showing it, because Load copies the title and message into the labels.
''' intWindowNum stacks several popups 100 pixels apart. One timer drives both phases: its first
''' tick runs the opening animation and its second tick closes the popup.
''' </summary>
Public Class frmPopupWindow
    Dim flgStartup As Boolean = True
    Public strMessageid As String
    Public strTitle As String
    Public strMessage As String
    Public intWindowNum As Integer
    ''' <summary>
    ''' Seconds the popup stays open after opening; -1 keeps it open until it is clicked.
    ''' </summary>
    Public intSec As Integer = 15
    Public strOrderPlugin As String
    Dim intLoopCount As Integer = 0

    Public Sub New()
        MyBase.New()


        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    Private Sub frmPopupWindow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        PopupClose()
    End Sub

    Private Sub frmPopupWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Height = 0
        Me.Left = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width - Me.Width - 3
        Me.BackgroundImage = New Bitmap("img/popup.png")
        lblMessage.Text = strMessage
        lblTitle.Text = strTitle
        tmrStartUp.Interval = 100
        tmrStartUp.Start()
    End Sub

    Private Sub lblMessage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMessage.Click
        frmMain.ResultMessage(strOrderPlugin, strMessageid)
        PopupClose()
    End Sub

    Private Sub tmrStartUp_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrStartUp.Tick
        If flgStartup Then
            tmrStartUp.Stop()
            Dim intI As Integer = 0
            For intI = 0 To 25
                Me.Opacity = (intI * 4) / 100
                Me.Height = intI * 4
                ' Example: a working area 1040 high, height 60 and intWindowNum 1 give Top 1040 -
                ' 60 - 100 = 880, so the bottom edge stays fixed while the window grows.
                Me.Top = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height - (intWindowNum * 100)
                SolmeTix.Common.Subroutine.Wait(40)
            Next
            Me.Height = 100
            flgStartup = False
            If intSec <> -1 Then
                tmrStartUp.Interval = intSec * 1000
                tmrStartUp.Start()
            End If
        Else
            tmrStartUp.Stop()
            PopupClose()
        End If

    End Sub
    Private Sub PopupClose()
        tmrStartUp.Stop()
        Dim intI As Integer = 0
        For intI = 0 To 25
            Me.Opacity = (100 - (intI * 4)) / 100
            Me.Height = (100 - (intI * 4))
            Me.Top = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height - (intWindowNum * 100)
            SolmeTix.Common.Subroutine.Wait(40)
        Next
        Me.Height = 0
        Me.Close()
    End Sub
End Class
