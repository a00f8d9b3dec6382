''' <summary>
''' Edits the NTP server name kept in Plugin/PluginNTP.xml.
''' </summary>
Public Class ChangeNTPServer
    Private Sub ChangeNTPServer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtNtpServer.Text = New Settings().SettingRead().strNtpUrl
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Read before writing so the other saved fields stay.
        Dim setting As Settings = New Settings().SettingRead()
        setting.strNtpUrl = txtNtpServer.Text
        setting.SettingWrite()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
