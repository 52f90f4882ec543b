Imports DevExpress.XtraEditors
Imports QlmLicenseLib

''' <summary>
''' Form that pops up when a copy is installed as TRIAL
''' </summary>
''' <remarks></remarks>
Public Class EvalForm
    Private _purchaseURL As String
    Private daysRemaining As Integer

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="TrialDaysRemaining">
    ''' -1           - Already expired
    ''' 0 or greater - Remaining days
    ''' </param>
    ''' <remarks></remarks>
    Public Sub New(TrialDaysRemaining As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        daysRemaining = TrialDaysRemaining
        _purchaseURL = "www.softwarevendor.example/coilcalc"

        ' set the position of the form
        Me.StartPosition = FormStartPosition.CenterScreen

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' if purchase is selected then open the web browser, otherwise continue to app
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        'if radio group selection is set to purchase, then open web browser. Otherwise continue
        If CInt(RadioGroup1.EditValue) = 1 Then
            'continue trial mode until the app is closed
            Me.DialogResult = System.Windows.Forms.DialogResult.No
        Else
            'user wants to purchase so open browser and close the app
            'Or, they clicked "close" since the trial has already expired
            If btnNext.Text = "Close" Then
                ' btnNext reads "Close" only when Load found an expired trial (-1), so the caption
                ' doubles as the expired flag. Exit Sub skips Me.Close, but setting DialogResult
                ' already closes a form shown with ShowDialog.
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Exit Sub
            Else
                ' Yes is kept even when the browser fails to open, so the caller still sees a
                ' purchase choice.
                Me.DialogResult = System.Windows.Forms.DialogResult.Yes
                'open web browser with purchase page
                Try
                    System.Diagnostics.Process.Start(_purchaseURL)
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(String.Format("Unable to open a web browser. Please connect to the internet and navigate to {0} to purchase this software.", _purchaseURL, "ActivationWizard.exe"), "Web Connection Failure", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnLicense_Click(sender As Object, e As EventArgs) Handles btnLicense.Click
        ' Cancel is set before closing so the caller sees it. TopMost is cleared so this form
        ' cannot cover the wizard.
        Me.DialogResult = DialogResult.Cancel
        Me.TopMost = False
        Me.Close()
        ' Lets the close be processed before WaitForExit blocks the message loop.
        System.Windows.Forms.Application.DoEvents()
        ShowActivateForm()
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ShowActivateForm() As System.Windows.Forms.DialogResult
        Try
            Dim app As Process = Process.Start(System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "ActivationWizard.exe"))
            ' This blocks the UI thread until the wizard exits, and ExitCode can be read only
            ' after exit.
            app.WaitForExit()

            'ExitCode values returned by the activation wizard (MultiPoint example)
            '---------------------------------------------------------------------------------
            '0 = Cancel or something went wrong launching the liceain wizard.
            '1 = Purchased and Activated and now launching the application 
            '2 = Already licensed and ready to launch the MultiPoint application.
            '3 = Not currently licensed, but continue the trial version.
            '4 = License registry keys were damaged, but fixed and ready to open.

            'if we were able to get a valid exit code
            If app.ExitCode = 1 Then
                ' Only exit codes 1 and 3 return OK; any other code, or a launch failure, falls
                ' through to Cancel.
                XtraMessageBox.Show("Thank you for purchasing a license for this software. You can now use this software without the 30-day trial time limit.", "Registration Complete", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Return DialogResult.OK
            ElseIf app.ExitCode = 3 Then
                Return DialogResult.OK
            End If
        Catch ex As Exception
            XtraMessageBox.Show(String.Format("Unable to launch the Application Activation Wizard '{0}'. Please manually re-install the software.", "ActivationWizard.exe", ex.Message), "Invalid License", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return DialogResult.Cancel
    End Function

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub EvalForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.TopMost = True
        'if trial has already expired, then update the form accordingly
        If daysRemaining = -1 Then
            'remove continue option, and update
            RadioGroup1.EditValue = 0
            RadioGroup1.Enabled = False
            btnNext.Text = "Close"
            btnNext.Image = My.Resources.Resources.close_16
            LabelControl5.Text = "Your evaluation time has expired."
            LabelControl4.Visible = False
        Else
            ' The designer text holds a {0} placeholder, so this formatting works only once; 12
            ' days gives "You have 12 days left in the trial."
            LabelControl5.Text = String.Format(LabelControl5.Text, daysRemaining)
        End If
        ' The link shows the same URL that Next opens for a purchase.
        HyperLinkEdit1.EditValue = _purchaseURL
    End Sub
End Class
