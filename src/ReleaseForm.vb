Imports DevExpress.XtraEditors

Public Class ReleaseForm
	Private Sub btnRelease_Click(sender As Object, e As EventArgs) Handles btnRelease.Click
		' No is the default button, so pressing Enter does not release.
		If XtraMessageBox.Show("Do you really want to RELEASE Media Phone license?", "Release license", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
			If Not VistaTools.IsUserAnAdmin() Then
				'Try to elevate
				Dim si As New ProcessStartInfo()
				si.ErrorDialog = True
				si.ErrorDialogParentHandle = Me.Handle
				si.FileName = Application.ExecutablePath
				si.Arguments = "/auto /release_wpf_preview"
				' "runas" makes Windows ask for elevation. The new instance opens this form again
				' and completes the saved release, and this non-elevated one closes.
				si.Verb = "runas"
				VistaTools.SaveMPUpdateData("Release")
				Try
					Process.Start(si)
				Catch
					' The elevation was declined or failed: the saved data goes and this form stays open.
					VistaTools.DeleteFile()
					Exit Sub
				End Try
				Me.Close()
			Else
				ReleaseLicense()
			End If
		End If
	End Sub

	Private Sub ReleaseLicense()
		Dim objLicense As New MPLicense(False)
		objLicense.ReleaseLicense(False)
		Me.Close()
	End Sub

	Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
		Me.Close()
	End Sub

	Private Sub btnProxyServer_Click(sender As Object, e As EventArgs) Handles btnProxyServer.Click
		Dim objProxy As New ProxyServer
		objProxy.StartPosition = FormStartPosition.CenterParent
		objProxy.ShowDialog()
	End Sub

	Private Sub ReleaseForm_Load(sender As Object, e As EventArgs) Handles Me.Load
		Me.Icon = My.Resources.AppIcon
		If Not VistaTools.IsUserAnAdmin() Then
			'Add the system shield icon to the button
			Dim intNewImageSize As Integer = CInt(btnRelease.ClientSize.Height / 2)
			Dim icoShield As New Icon(SystemIcons.Shield, intNewImageSize, intNewImageSize)
			btnRelease.Image = Bitmap.FromHicon(icoShield.Handle) 'Set the button image as the shield
		End If
	End Sub

	''' <summary>
	''' Runs on Shown rather than Load so the form is visible before the automatic release closes
	''' it.
	''' </summary>
	Private Sub ReleaseForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
		If VistaTools.Auto AndAlso VistaTools.IsUserAnAdmin Then
			If VistaTools.Action.ToLower = "release" Then
				' Disabled before DoEvents so the button repaints greyed and cannot start a second
				' release while pending messages are processed.
				btnRelease.Enabled = False
				Application.DoEvents()
				ReleaseLicense()
			End If
		End If
	End Sub
End Class
