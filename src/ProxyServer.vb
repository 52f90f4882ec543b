''' <summary>
''' Dialog for proxy settings: the checkbox turns the credential boxes on or off, Button1 copies all
''' values into My.Settings and closes, and Button2 closes without copying.
''' </summary>
Public Class ProxyServer

    Private Sub chkUseProxyServer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseProxyServer.CheckedChanged
        txtDomain.Enabled = chkUseProxyServer.Checked
        txtPassword.Enabled = chkUseProxyServer.Checked
        txtUser.Enabled = chkUseProxyServer.Checked
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The text boxes are copied even when the proxy is unchecked, so disabled boxes still
        ' overwrite the stored credentials.
        My.Settings.UseProxyServer = chkUseProxyServer.Checked
        My.Settings.Domain = txtDomain.Text
        My.Settings.Username = txtUser.Text
        My.Settings.Password = txtPassword.Text

        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Public Sub New()
        InitializeComponent()

        ' Keeps this dialog above other windows while open.
        Me.TopMost = True
    End Sub
End Class
