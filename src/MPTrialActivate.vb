' Collects a trial user's name, email, phone, referral source and mailing-list choices, and
' validates them before continuing. When IsUserAnAdmin is False, Next saves the entries through
' SaveMPUpdateData and relaunches the executable with "/auto" and the "runas" verb. The relaunched
' instance's Shown handler refills the form from VistaTools and closes itself with OK after three
' seconds. The entries are copied into public properties, which ProcessMailChimpSubscribes reads
' to build a tagged list subscription.
Imports System.Windows.Forms
Imports PerceptiveMCAPI.Methods
Imports PerceptiveMCAPI.Types
Imports PerceptiveMCAPI.EnumValues
Imports PerceptiveMCAPI
Imports DevExpress.XtraEditors
Imports System.Text.RegularExpressions

Public Class MPTrialActivate

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Validation has two steps, and either failure returns with the form still open: first the
    ''' names and a pattern-checked email, then the referral combo, where "Select One" counts as no
    ''' choice. Phone is never required.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        If (txtFirst.Text = String.Empty Or txtLast.Text = String.Empty Or _
                txtEmail.Text = String.Empty) OrElse Not EmailAddressCheck(txtEmail.Text) Then
            XtraMessageBox.Show("Please enter a valid name and email address to continue.", "Empty Entries", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        If cboFoundVia.Text = "Select One" Then
            XtraMessageBox.Show("Choose an option for Selection 'How did you find us?' to continue", "Empty Entries", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        EmailAddress = txtEmail.Text
        Phone = txtPhone.Text
        FirstName = txtFirst.Text
        LastName = txtLast.Text
        FoundVia = cboFoundVia.Text
        EmailCourse = chkEmailCourse.Checked.ToString()
        Newsletter = chkNewsletter.Checked.ToString()

        If Not IsUserAnAdmin() Then

            'need to elevate
            Dim start As New ProcessStartInfo
            start.ErrorDialog = True
            start.ErrorDialogParentHandle = Me.Handle
            start.FileName = Application.ExecutablePath
            start.Arguments = "/auto"
            ' The "runas" verb asks the shell for elevation. With "/auto" the new instance reads
            ' the saved data, and its trial form completes the sign-up by itself.
            start.Verb = "runas"

            'save off for the admin process
            SaveMPUpdateData("activate", FirstName, LastName, EmailAddress, Phone, FoundVia, EmailCourse, Newsletter)

            Try
                System.Diagnostics.Process.Start(start)
            Catch
                ' The elevation was declined or failed: the saved data goes and this form stays open.
                DeleteFile()
                Return
            End Try
            ' This closes the form without setting DialogResult to OK, unlike the elevated branch
            ' below.
            Me.Close()
        Else
            ' DoEvents lets pending window messages from the close be processed before the handler
            ' returns.
            Me.DialogResult = DialogResult.OK
            Me.TopMost = False
            Me.Close()
            Application.DoEvents()
        End If


    End Sub

    ''' <summary>
    ''' Reads EmailAddress, FirstName, LastName and FoundVia from the properties, so it must run
    ''' after btnNext_Click or the Shown handler has filled them. Nothing is sent when both boxes
    ''' are clear, and any exception is shown in a message box rather than rethrown.
    ''' </summary>
    Sub ProcessMailChimpSubscribes()
        Try
            'mailchimp
            If chkNewsletter.Checked OrElse chkEmailCourse.Checked Then
                ' With both boxes checked, the tags become "MP Import,30 Day
                ' Trial,Newsletter,Email Course".
                Dim strTags As String = "MP Import,30 Day Trial"

                If chkNewsletter.Checked Then
                    strTags &= ",Newsletter"
                End If
                If chkEmailCourse.Checked Then
                    strTags &= ",Email Course"
                End If

                Dim subscribeInput As New listSubscribeInput
                With subscribeInput
                    .api_Validate = True 'parameters are validated before sending to the server
                    .api_AccessType = AccessType.xml
                    .api_OutputType = OutputType.json
                    .api_SecureAccess = True
                    With .parms
                        .apikey = "YOUR_MAILCHIMP_API_KEY"
                        .id = "YOUR_LIST_ID"   'LicensingList
                        .double_optin = False
                        .email_address = EmailAddress
                        .merge_vars.Add("FNAME", FirstName)
                        .merge_vars.Add("LNAME", LastName)
                        .merge_vars.Add("CONTACTPAG", FoundVia)
                        .merge_vars.Add("MC_TOKEN", System.Guid.NewGuid().ToString())

                        'get prior version
                        Dim strPriorType As String = My.Computer.Registry.GetValue(My.Settings.RegistryBase_App, "APPTYPE", "")
                        If strPriorType <> "" Then
                            strPriorType = GetPracticeTypeString(strPriorType)
                        End If

                        .merge_vars.Add("PRACTICETYP", strPriorType)

                        'tag
                        .merge_vars.Add("TAG", strTags)
                    End With
                End With
                Dim subscribe As New listSubscribe(subscribeInput)

                subscribe.Execute()
            End If

        Catch ex As Exception
            XtraMessageBox.Show(String.Format("The following error occurred while attempting to add to the subscriber list:{0}{1} {2}", vbCrLf, ex.Message, ex.StackTrace), "Error",
             MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Any text not listed falls to "Other". For example, "Dental" gives "Dental Office/Clinic",
    ''' while "Dentist" gives "Other".
    ''' </summary>
    Private Shared Function GetPracticeTypeString(ByVal sPracticeType As String) As String
        Select Case sPracticeType
            Case "Ambulatory Surgical Center"
                GetPracticeTypeString = "ASC/Surgical Center"
            Case "Clinic"
                GetPracticeTypeString = "Clinic"
            Case "Convention/Events Center"
                GetPracticeTypeString = "Conv Center/Event Ctr"
            Case "Correction Sites"
                GetPracticeTypeString = "Correctional Facility"
            Case "Dental"
                GetPracticeTypeString = "Dental Office/Clinic"
            Case "Home Care"
                GetPracticeTypeString = "Home Care provider"
            Case "Hospital"
                GetPracticeTypeString = "Hospital"
            Case "Nursing Home"
                GetPracticeTypeString = "Nursing Home"
            Case "Outpatient Care"
                GetPracticeTypeString = "Outpatient Care Ctr"
            Case "Other"
                GetPracticeTypeString = "Other"
            Case "Physician Office"
                GetPracticeTypeString = "Physician Office"
            Case "Skilled Nursing Facility"
                GetPracticeTypeString = "Skilled Nursing Facility"
            Case Else
                GetPracticeTypeString = "Other"
        End Select
    End Function

    Private Sub MPTrialActivate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.BringToFront()
        Me.Icon = My.Resources.AppIcon
        If Not IsUserAnAdmin() Then
            'button shield
            Dim s As Integer = (btnNext.ClientSize.Height / 2)
            Dim anIcon As New Icon(SystemIcons.Shield, s, s)
            Me.btnNext.Image = Bitmap.FromHicon(anIcon.Handle)
        End If
        ' Next starts disabled, and the TextChanged handler enables it once first name, last name
        ' and email are all non-empty.
        btnNext.Enabled = False

        txtFirst.SelectAll()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enabling Next only needs non-empty text, and phone is watched but never required.
    ''' btnNext_Click still checks the email format and the referral choice.
    ''' </summary>
    Private Sub txtBoxes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFirst.TextChanged,
                txtLast.TextChanged, txtEmail.TextChanged, txtPhone.TextChanged
        If txtEmail.Text <> "" AndAlso txtLast.Text <> "" AndAlso txtFirst.Text <> "" Then

            btnNext.Enabled = True

        Else
            btnNext.Enabled = False

        End If

    End Sub

    Shared Function EmailAddressCheck(ByVal emailAddress As String) As Boolean

        Dim pattern As String = "^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]"


        If Regex.Match(emailAddress, pattern).Success Then
            EmailAddressCheck = True
        Else
            EmailAddressCheck = False
        End If

    End Function

    ''' <summary>
    ''' These are set by btnNext_Click or the Shown handler, and EmailCourse and Newsletter hold
    ''' "True" or "False".
    ''' </summary>
    Public Property FirstName As String

    Public Property LastName As String

    Public Property EmailAddress As String

    Property Phone As String

    Public Property FoundVia As String

    Public Property EmailCourse As String
    Public Property Newsletter As String

    Private Sub btnProxy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProxy.Click

        Using frmProxy As New ProxyServer
            frmProxy.StartPosition = FormStartPosition.CenterParent
            frmProxy.ShowDialog()
        End Using
    End Sub

    Private WithEvents tmr As System.Windows.Forms.Timer

    Private Sub MPTrialActivate_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Phone is not restored from VistaTools, so it gets whatever txtPhone holds. Filling the
        ' text boxes fires TextChanged, which enables Next before the whole form is disabled.
        If VistaTools.Auto AndAlso IsUserAnAdmin() AndAlso VistaTools.Action.ToLower = "activate" Then

            txtEmail.Text = VistaTools.Email
            txtFirst.Text = VistaTools.FirstName
            txtLast.Text = VistaTools.LastName
            cboFoundVia.Text = VistaTools.FoundVia
            chkNewsletter.Checked = VistaTools.Newsletter
            chkEmailCourse.Checked = VistaTools.EmailCourse

            FoundVia = cboFoundVia.Text
            EmailAddress = txtEmail.Text
            Phone = txtPhone.Text
            FirstName = txtFirst.Text
            LastName = txtLast.Text
            Newsletter = chkNewsletter.Checked.ToString()
            EmailCourse = chkEmailCourse.Checked.ToString()

            btnNext.Text &= " (automatically selecting)"
            Me.Enabled = False
            Application.DoEvents()

            tmr = New Timer
            ' The three-second pause leaves the filled form visible before it closes.
            tmr.Interval = 3 * 1000
            tmr.Enabled = True
            tmr.Start()
        End If
    End Sub

    ''' <summary>
    ''' The timer is stopped and disposed first so the tick runs once. The form then closes with OK,
    ''' the same result as the elevated branch of btnNext_Click.
    ''' </summary>
    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        tmr.Stop()
        tmr.Dispose()

        Me.DialogResult = DialogResult.OK

        Me.Close()
    End Sub
End Class
