Imports System.Reflection
Imports System.IO

Partial Public Class frmAboutMain
    Inherits System.Windows.Forms.Form

    Private Sub frmAbout_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmMain.PlayCloseSound()
    End Sub

    Private Sub frmAbout_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'Escキーが押されたら、終了
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strTitle As String
        Dim strVer() As String
        ' With no Owner set, the AddHandler below throws.
        ShowInTaskbar = False
        ' Under Mono the base window keeps the keyboard, so Esc there closes this window too.
        AddHandler Owner.KeyDown, AddressOf frmAbout_KeyDown
        If Not My.Application.Info.Title = "" Then
            strTitle = My.Application.Info.Title
        Else
            strTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        strVer = My.Application.Info.Version.ToString.Split(CChar("."))
        Me.LabelVersion.Text = "Version " & strVer(0) & "." & strVer(1) & "." & strVer(2)
        Me.LabelVersion.Location = New System.Drawing.Point(302, 28)
        Me.LabelCopyright.Text = My.Application.Info.Copyright

        ' An empty URL gives a plain label; lblCreator_Click makes the same check before opening
        ' anything.
        If frmMain.strCreatorURL = "" Then
            lblCreator.Cursor = System.Windows.Forms.Cursors.Default
            Me.lblCreator.Text = frmMain.strCreator
        Else
            lblCreator.Cursor = System.Windows.Forms.Cursors.Hand
            Me.lblCreator.Text = frmMain.strCreator & "(click here!)"
        End If

        ' intSkinID must be a valid index into mnuSkins.
        Me.lblSkinName.Text = frmMain.mnuSkins(frmMain.intSkinID).Text
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' Making the back colour transparent lets the base form's bitmap show through around the
        ' labels.
        Me.TransparencyKey = Me.BackColor
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub lblCreator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCreator.Click
        If Not frmMain.strCreatorURL = "" Then Process.Start(frmMain.strCreatorURL)
    End Sub


    Private intClickCounter As Integer = 0
    Private Sub LabelVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelVersion.Click
        intClickCounter = intClickCounter + 1
        ' Counting over five means every sixth click sets the tray icon and starts the count
        ' again.
        If intClickCounter > 5 Then
            frmMain.icoTaskTray.Icon = My.Resources.clock_icon
            intClickCounter = 0
        End If
    End Sub

    Private Sub LabelCopyright_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LabelCopyright.LinkClicked
        System.Diagnostics.Process.Start("http://solmetix.org")
    End Sub

End Class
