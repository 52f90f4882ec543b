''' <summary>
''' Takes a product activation key and activates the license. When the process already runs as an
''' administrator, it activates directly. Otherwise it saves the entered data through VistaTools and
''' relaunches this executable elevated with "/auto", then closes. The elevated copy reads that data
''' back in the Shown handler and activates without user input. The radio group switches between
''' internet activation and creating an offline activation request.
''' </summary>
Public Class MPLicenseActivate

    ''' <summary>
    ''' An empty key stops here before any elevation or activation is attempted.
    ''' </summary>
    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        'Verify data
        If txtActivationKey.Text = "" Then
            MessageBox.Show("Please specify a Product Activation Key", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Activate license
        If Not VistaTools.IsUserAnAdmin() Then
            'Set up the elevated process
            Dim procStartValues As New System.Diagnostics.ProcessStartInfo()
            procStartValues.ErrorDialog = True
            procStartValues.ErrorDialogParentHandle = Handle
            procStartValues.FileName = Application.ExecutablePath
            procStartValues.Arguments = "/auto"
            procStartValues.Verb = "runas"
            ' The data must be saved before Process.Start, because the elevated process reads it
            ' back when its form is shown.
            VistaTools.SaveMPUpdateData("activate", txtActivationKey.Text, txtComputerKey.Text, rgrpInternetActivation.EditValue)
            Try
                System.Diagnostics.Process.Start(procStartValues)
            Catch
                ' The elevation was declined or failed: the saved data goes and this form stays open.
                VistaTools.DeleteFile()
                Exit Sub
            End Try
            ' The launch succeeded, so this unelevated form closes without setting DialogResult
            ' itself and leaves activation to the elevated copy.
            Me.Close()
            Exit Sub
        Else
            Try
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                'Activate license
                ActivateLicense()
            Catch exp As Exception
                ' A failed activation is reported, but the form still closes at the end of the
                ' handler.
                MessageBox.Show(exp.Message, "Activation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                System.Windows.Forms.Cursor.Current = Cursors.Default
            End Try
        End If

        Me.Close()
    End Sub

    Private Sub ActivateLicense()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Using mpl As New MPLicense(False)
            ' The four empty strings are passed unchanged; a True result maps to OK and False to
            ' Cancel. Using disposes the MPLicense even if ActivateProduct throws.
            If mpl.ActivateProduct(txtActivationKey.Text, "", "", "", "", rgrpInternetActivation.EditValue, txtComputerKey.Text, False) Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
            End If
        End Using
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub MPLicenseActivate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Set icon
        Me.Icon = My.Resources.AppIcon

        'Add the security shield
        If Not VistaTools.IsUserAnAdmin() Then
            ' Integer division here goes through Double and is then rounded, so a height of 23
            ' gives 11.5, which rounds to 12.
            Dim intSize As Integer = btnActivate.ClientSize.Height / 2
            Dim sysIcon As New Icon(SystemIcons.Shield, intSize, intSize)
            ' The shield image appears only for non-admin users, whose click triggers the
            ' elevation prompt.
            btnActivate.Image = Bitmap.FromHicon(sysIcon.Handle)
        End If
    End Sub

    Private Sub btnProxy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProxy.Click
        'Show dialog
        Using prx As New ProxyServer
            prx.StartPosition = FormStartPosition.CenterParent
            prx.ShowDialog()
        End Using
    End Sub

    Private Sub rgrpInternetActivation_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rgrpInternetActivation.EditValueChanged
        ' When EditValue is True, internet activation needs no computer key, so that box is
        ' disabled. When it is False, the box is enabled for an offline request.
        Select Case CBool(rgrpInternetActivation.EditValue)
            Case True
                txtComputerKey.Enabled = False
                btnActivate.Text = "Activate"
            Case False
                txtComputerKey.Enabled = True
                btnActivate.Text = "Create Activation Request"
        End Select
    End Sub

    ''' <summary>
    ''' Runs only in the relaunched elevated copy whose saved action is "activate".
    ''' </summary>
    Private Sub MPLicenseActivate_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        'If we started as admin from UAC
        If VistaTools.Auto AndAlso VistaTools.IsUserAnAdmin() AndAlso VistaTools.Action.ToLower = "activate" Then
            'Read data
            VistaTools.ReadMPUpdateData()
            'Populate data
            txtActivationKey.Text = VistaTools.ActivationKey
            txtComputerKey.Text = VistaTools.ComputerKey
            rgrpInternetActivation.EditValue = VistaTools.InternetActivation
            'Do the activation
            btnActivate.Text &= " (Automatic)"
            Me.TopMost = False
            ' The form is disabled so the user cannot edit the fields during the automatic run.
            ' DoEvents lets the changed button text paint before the blocking activation.
            Me.Enabled = False
            Application.DoEvents()
            Try
                ActivateLicense()
            Catch exp As Exception
                MessageBox.Show(exp.Message, "Activation Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
            End Try
        End If
    End Sub
End Class
