' Checks, activates, renews and releases this product's license through a QlmLicense object,
' keeping the activation key and the server-issued computer key in registry values. The
' constructor defines the product and checks the license file. Public entry points first call
' GetKeys to reload _actkey, _compkey, _existingTrialKey and IsSubscription from the registry,
' then validate or activate through the library. Results are written back with SetKeys, or with
' SetKeysCurrentUser for silent subscription renewal. Only the error boxes in SetLicense and
' ValidateLicense consult _showUI; every other dialog and message box is shown regardless.
Option Strict On

Imports System.IO
Imports System.Xml
Imports DevExpress.XtraEditors

''' <summary>
''' Instances cache state between calls, notably the subscription expiry date, so one instance sees
''' one server answer for its lifetime; Dispose releases the wrapped QlmLicense.
''' </summary>
Public Class MPLicense : Implements IDisposable

    Private _isSubscription As Boolean
    ''' <summary>
    ''' Full key name passed to Registry.GetValue and SetValue, so the RegistryBase_App setting must
    ''' start with a registry hive name for these calls to work.
    ''' </summary>
    Private _keyStorage As String = My.Settings.RegistryBase_App & "\MPLicense"
    ''' <summary>
    ''' Per-user counterpart of _keyStorage, read by GetKeysCurrentUser only when IsSubscription is
    ''' set and written only by SetKeysCurrentUser after a silent renewal.
    ''' </summary>
    Private _keyStorageUser As String = My.Settings.RegistryBase_User & "\MPLicense"
    ''' <summary>
    ''' Filled only by MaintenancePlanOK from the server's renewal date; it holds DateTime's default
    ''' until then.
    ''' </summary>
    Public _maintenancePlanDate As DateTime

    ''' <summary>
    ''' Activation key as stored in the registry; Activate_Product stores it with dashes removed, so
    ''' comparisons against trial keys strip dashes first.
    ''' </summary>
    Private _actkey As String
    Private _compkey As String
    ''' <summary>
    ''' Read from a fixed machine-wide path that SetKeys writes when the applied key equals the
    ''' trial key just obtained.
    ''' </summary>
    Private _existingTrialKey As String

    ''' <summary>
    ''' Set by Activate_GetTrialKey; SetKeys compares the applied key against it, with dashes
    ''' removed, to decide whether to record a trial.
    ''' </summary>
    Private trialActivationKey As String = ""
    Private lic As QlmLicenseLib.QlmLicense
    Private licenseInfo As QlmLicenseLib.ILicenseInfo
    Private _showUI As Boolean
    ''' <summary>
    ''' Date.MinValue marks the cache as not yet loaded for SubscriptionExpiryDate.
    ''' </summary>
    Private _subscriptionExpiryDate As DateTime = Date.MinValue
    Public lPreviousTrialDetected As Boolean = False

    ''' <summary>
    ''' The return code of SetLicense is not kept, so the object is built even when the license file
    ''' check fails.
    ''' </summary>
    Public Sub New(ByVal ShowUI As Boolean)
        _showUI = ShowUI
        SetLicense()
    End Sub

    ''' <summary>
    ''' Returns -1 when ValidateFile fails and 0 otherwise. Proxy settings are applied before
    ''' DefineProduct and before any other use of lic.
    ''' </summary>
    Private Function SetLicense() As Integer
        lic = New QlmLicenseLib.QlmLicense()
        licenseInfo = New QlmLicenseLib.LicenseInfo
        SetProxyServer()
        lic.DefineProduct(3, "BK", 2, 0, _
            "BillingPartner", "<PRODUCT_GUID>")
        lic.PublicKey = "<PUBLIC_KEY>"
        lic.CommunicationEncryptionKey = "<COMMUNICATION_ENCRYPTION_KEY>"
        lic.LimitTerminalServerInstances = True
        Dim lPath As String = ""
        If Not (lic.ValidateFile(lPath)) Then
            If _showUI Then
                XtraMessageBox.Show(String.Format("File open error ({0}) - {1}", vbCrLf, lPath), "License File Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return -1
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Copies proxy settings onto the shared lic. It turns the proxy off explicitly so an earlier
    ''' call cannot leave it on; network methods call it again before contacting the server.
    ''' </summary>
    Private Sub SetProxyServer()
        If My.Settings.UseProxyServer Then
            lic.UseProxyServer = True
            lic.ProxyDomain = My.Settings.Domain
            lic.ProxyPassword = My.Settings.Password
            lic.ProxyUser = My.Settings.Username
        Else
            lic.UseProxyServer = False
        End If
    End Sub

    ''' <summary>
    ''' Returns False without showing the trial form when a machine-wide trial key exists. An
    ''' exception from GetKeys or GetStatus is shown, and execution then falls through to
    ''' SetEvalKey.
    ''' </summary>
    Public Function ActivateTrial() As Boolean
        'Check license
        Try
            GetKeys()
            ' Any trial key previously written on this machine blocks a new trial; an empty
            ' value counts as none. lPreviousTrialDetected lets the caller tell this case apart
            ' from other failures.
            If Not String.IsNullOrEmpty(_existingTrialKey) Then
                ' Both branches refuse the trial, but only the branch where flag 64 does not match
                ' sets lPreviousTrialDetected.
                If IsTrue(CInt(lic.GetStatus()), 64) Then
                    XtraMessageBox.Show("Could not activate trial license. Application's local key has expired.", "Trial License Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    Return False
                End If

                lPreviousTrialDetected = True
                Return False
            End If
        Catch e As Exception
            MsgBox(e.Message & vbCrLf & e.StackTrace)
        End Try

        Return SetEvalKey()
    End Function

    ''' <summary>
    ''' With no computer key in the registry, it runs the trial sign-up. It must then reread the
    ''' registry, because a successful activation writes the new keys through SetKeys rather than
    ''' returning them.
    ''' </summary>
    Public Function CheckLicense() As Boolean
        'Check license
        CheckLicense = False
        _actkey = "" : _compkey = ""
        GetKeys()
        If _compkey <> "" Then
            CheckLicense = NormalStartup()
        Else
            If Not SetEvalKey() Then Return False
            GetKeys()
            If _compkey <> "" Then
                CheckLicense = NormalStartup()
            Else : CheckLicense = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Checks only that a computer key is present, without validating it. A trial activation also
    ''' writes CompKey, so this returns True after a trial as well.
    ''' </summary>
    Public Function HasFullLicense() As Boolean
        _actkey = "" : _compkey = ""
        GetKeys()
        Return _compkey <> ""
    End Function

    ''' <summary>
    ''' Reloads the keys, then runs ValidateLicense, which can show EvalForm or silently renew a
    ''' subscription.
    ''' </summary>
    Public Function HasValidLicense() As Boolean
        GetKeys()
        Return ValidateLicense()
    End Function

    ''' <summary>
    ''' When validation fails, the activation dialog is offered, and an OK result counts as licensed
    ''' without validating again.
    ''' </summary>
    Private Function NormalStartup() As Boolean
        NormalStartup = ValidateLicense()
        If NormalStartup = False Then
            If ProcessLicenseKey() = DialogResult.OK Then NormalStartup = True
        End If
    End Function

    Public Function GetLicense() As String
        GetKeys()
        Return _actkey
    End Function

    Private Sub GetKeys()
        ' Registry.GetValue returns the default only when the value is missing. On Windows it
        ' returns Nothing when the key itself is absent (Mono returns the default), so later
        ' callers guard _existingTrialKey before calling Replace.
        Me.IsSubscription = CBool(My.Computer.Registry.GetValue(_keyStorage, "IsSubscription", False))
        ' This path does not depend on the settings base, so the trial marker stays in place even
        ' if that base changes.
        _existingTrialKey = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\Cyvarix\MPLicense", "ActKey", ""))
        _actkey = CStr(My.Computer.Registry.GetValue(_keyStorage, "ActKey", ""))
        _compkey = CStr(My.Computer.Registry.GetValue(_keyStorage, "CompKey", ""))
        ' For subscriptions, non-empty per-user keys from silent renewals override the
        ' machine-wide values just read.
        If Me.IsSubscription Then
            GetKeysCurrentUser()
        End If
    End Sub

    ''' <summary>
    ''' Writes both keys, then handles the key kind. Keys starting with "ED" (any case) lose the
    ''' EC_KEYS value; every other key triggers a server lookup in IsSubscriptionKey that may set
    ''' IsSubscription.
    ''' </summary>
    Private Sub SetKeys()
        My.Computer.Registry.SetValue(_keyStorage, "ActKey", _actkey)
        My.Computer.Registry.SetValue(_keyStorage, "CompKey", _compkey)
        ' Example: trialActivationKey "AB-CD" becomes "ABCD", which matches an _actkey stored
        ' dashless by Activate_Product, so the key is also written to the machine-wide trial path.
        If _actkey = trialActivationKey.Replace("-", "") Then My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\Software\Cyvarix\MPLicense", "ActKey", _actkey)

        If _actkey.ToUpper.StartsWith("ED") Then
            My.Computer.Registry.LocalMachine.DeleteValue(_keyStorage & "\EC_KEYS", False)
        ElseIf IsSubscriptionKey() Then
            ' The flag is only ever set here and never cleared, so a later non-subscription key
            ' leaves it in place.
            My.Computer.Registry.SetValue(_keyStorage, "IsSubscription", "true")
        End If
    End Sub
    Private Sub GetKeysCurrentUser()
        Dim lActKeyUser As String
        Dim lCompKeyUser As String
        lActKeyUser = CStr(My.Computer.Registry.GetValue(_keyStorageUser, "ActKey", ""))
        lCompKeyUser = CStr(My.Computer.Registry.GetValue(_keyStorageUser, "CompKey", ""))
        If Not String.IsNullOrEmpty(lActKeyUser) Then
            _actkey = lActKeyUser
        End If
        If Not String.IsNullOrEmpty(lCompKeyUser) Then
            _compkey = lCompKeyUser
        End If
    End Sub
    ''' <summary>
    ''' Only silent renewal writes here, so the machine-wide values keep the keys from the
    ''' interactive activation.
    ''' </summary>
    Private Sub SetKeysCurrentUser()
        My.Computer.Registry.SetValue(_keyStorageUser, "ActKey", _actkey)
        My.Computer.Registry.SetValue(_keyStorageUser, "CompKey", _compkey)
    End Sub

    ''' <summary>
    ''' Clears only the machine-wide CompKey and keeps ActKey. The next CheckLicense therefore finds
    ''' no computer key and goes to the trial sign-up path.
    ''' </summary>
    Private Sub ReleaseKeys()
        My.Computer.Registry.SetValue(_keyStorage, "CompKey", String.Empty)
    End Sub

    ''' <summary>
    ''' Returns False on any of the rejecting flags, on an exception, or when neither flag 4 nor
    ''' flag 2 matches; the default is set below. Checks run in ElseIf order, so the rejecting flags
    ''' win over 4, and flag 4 wins over 2.
    ''' </summary>
    Private Function ValidateLicense() As Boolean
        Dim lPath As String
        Dim lCurrentStatus As Integer
        Dim lDaysLeft As Integer
        ValidateLicense = False

        Try
            ' Binds validation to this machine's name; the returned string is used only in the
            ' error message.
            lPath = lic.ValidateLicenseEx(_compkey, My.Computer.Name)
            lCurrentStatus = CInt(lic.GetStatus())
            ' The rejecting flags are tested before 4 and 2, so a status that carries both 4 and 8
            ' is refused.
            If IsTrue(lCurrentStatus, 8) Or IsTrue(lCurrentStatus, 16) Or IsTrue(lCurrentStatus, 32) Or IsTrue(lCurrentStatus, 256) Or IsTrue(lCurrentStatus, 128) Then
                'Invalid licence, cannot run
                If _showUI Then
                    XtraMessageBox.Show(String.Format("File open error ({0}) - {1}", vbCrLf, lPath), "License File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Return False

            ElseIf IsTrue(lCurrentStatus, 4) Then
                lDaysLeft = lic.DaysLeft
                If IsTrue(lCurrentStatus, 64) Then
                    'Check for subscription, if within 7 days. if so update key
                    If Me.IsSubscription = True AndAlso SubscriptionExpiryDate() < DateAdd(DateInterval.Day, 7, Now()) Then
                        ValidateLicense = ActivateProduct_Silent()
                    ElseIf Me.IsSubscription = True AndAlso SubscriptionExpiryDate() >= DateAdd(DateInterval.Day, 7, Now()) Then
                        ValidateLicense = True
                    Else
                        ' A non-subscription license with flag 64 gets -1 days, which is below 32,
                        ' so EvalForm below is shown with -1.
                        lDaysLeft = -1
                        ValidateLicense = False
                    End If

                Else
                    ' This renewal is best-effort: neither its outcome nor a caught exception
                    ' changes the result, because the next step sets it to True.
                    If Me.IsSubscription = True AndAlso lDaysLeft < 7 Then
                        Try
                            If SubscriptionExpiryDate() > DateAdd(DateInterval.Day, 7, Now()) Then ActivateProduct_Silent()
                        Catch ex As Exception
                            If ex.Message.Contains("DateAdd") AndAlso lDaysLeft > 0 Then ValidateLicense = True
                        End Try
                    End If

                    ValidateLicense = True
                End If

                ' Example for a non-subscription license: 20 days left shows EvalForm, and its
                ' button decides the result; 60 days left skips the form and keeps the result from
                ' above.
                If Me.IsSubscription = False And (lDaysLeft < 32 Or lDaysLeft > 130) Then 'Only show this dialog if for evaluations (when lDaysLeft < 31) or license key expiration (when lDaysLeft > 130)
                    Using frmEval As New EvalForm(lDaysLeft)
                        Select Case frmEval.ShowDialog
                            Case Windows.Forms.DialogResult.Cancel : ValidateLicense = False    'User cancelled - do not run
                            Case Windows.Forms.DialogResult.Yes : ValidateLicense = True        'User entered new license key (completed on the dialog)
                            Case Windows.Forms.DialogResult.No : ValidateLicense = True         'User presses close - go ahead and run
                            ' Any other dialog result, such as OK, counts as not licensed.
                            Case Else : ValidateLicense = False
                        End Select
                    End Using
                End If

            ElseIf IsTrue(lCurrentStatus, 2) Then     'License is fine - go ahead and run
                Return True
            End If

        Catch ex As Exception
            If _showUI Then
                XtraMessageBox.Show(String.Format("Error checking license file: {0}", ex.Message), "License File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Queries the server once per instance and caches the first row's ExpiryDate, so a renewal
    ''' within the same instance does not refresh it. A response with no table or row throws on
    ''' indexing; ValidateLicense catches that, but MaintenancePlanOK lets it propagate.
    ''' </summary>
    Private Function SubscriptionExpiryDate() As DateTime
        If _subscriptionExpiryDate = Date.MinValue Then
            Dim lError As String = String.Empty
            Dim lData As String = ""

            lic.GetDataSet("51714", String.Format("<PrimaryKey>{0}</PrimaryKey>", _actkey), lData, lError)
            Dim sr As StringReader = New StringReader(lData)
            Dim ds As DataSet = New DataSet()
            Dim xr As XmlReader = XmlReader.Create(sr, New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Prohibit, .XmlResolver = Nothing})
            ds.ReadXml(xr)

            Dim oDBDate As Object = ds.Tables(0).Rows(0).Item("ExpiryDate")
            If IsDBNull(oDBDate) Then
                ' A null expiry falls back to a fixed constant date, which makes a subscription
                ' without an expiry always pass the date comparisons.
                _subscriptionExpiryDate = CType("01-01-2100", DateTime)
            Else
                _subscriptionExpiryDate = CType(oDBDate, DateTime)
            End If
        End If
        Return _subscriptionExpiryDate
    End Function
    ''' <summary>
    ''' Sends the same server query as SubscriptionExpiryDate but is never cached. It also updates
    ''' the IsSubscription property, which GetKeys otherwise reloads from the registry.
    ''' </summary>
    Private Function IsSubscriptionKey() As Boolean
        Dim lError As String = String.Empty
        Dim lData As String = ""

        lic.GetDataSet("51714", String.Format("<PrimaryKey>{0}</PrimaryKey>", _actkey), lData, lError)
        Dim sr As StringReader = New StringReader(lData)

        Dim ds As DataSet = New DataSet()
        Dim xr As XmlReader = XmlReader.Create(sr, New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Prohibit, .XmlResolver = Nothing})
        ds.ReadXml(xr)

        IsSubscription = CStr(ds.Tables(0).Rows(0).Item("ProductCode")) = "51701"
        Return IsSubscription
    End Function

    ''' <summary>
    ''' True when the set bits of either argument are all contained in the other. Example: status 6
    ''' with flag 4 gives 6 And 4 = 4, which equals nVal2, so True; status 2 with flag 4 gives 0,
    ''' which equals neither, so False.
    ''' </summary>
    Private Shared Function IsTrue(ByVal nVal1 As Integer, ByVal nVal2 As Integer) As Boolean
        If ((nVal1 And nVal2) = nVal1) Or ((nVal1 And nVal2) = nVal2) Then
            IsTrue = True
        Else
            IsTrue = False
        End If
    End Function

    ''' <summary>
    ''' Returns True only when the form is confirmed, a trial key is obtained and online activation
    ''' succeeds. The follow-up subscription call on the form runs only after a successful
    ''' activation.
    ''' </summary>
    Private Function SetEvalKey() As Boolean
        Dim lName As String
        Dim lEmail As String
        Dim lPhone As String
        Dim lhow As String

        Dim frmTrial As New MPTrialActivate
        frmTrial.StartPosition = FormStartPosition.CenterScreen
        frmTrial.TopMost = True

        If frmTrial.ShowDialog() = DialogResult.OK Then
            If Activate_GetTrialKey() Then
                'Create a user account. The returned keys are unique for each user so it's important that each user is created here.
                lName = String.Format("{0} {1}", frmTrial.FirstName, frmTrial.LastName)
                lEmail = frmTrial.EmailAddress
                lPhone = frmTrial.Phone
                lhow = frmTrial.FoundVia
                ' An empty computer key with Silent False means online activation, and the
                ' server's activation message is shown.
                Dim isProduct = ActivateProduct(trialActivationKey, lName, lEmail, lPhone, lhow, True, "", False)
                If isProduct Then frmTrial.ProcessMailChimpSubscribes()

                Return isProduct

                'If NOT -- run demo ONLY
            Else : Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' If the key request throws, the exception is shown and ParseResults still runs on whatever
    ''' lResponse holds.
    ''' </summary>
    Private Function Activate_GetTrialKey() As Boolean
        Dim lResponse As String = ""
        Dim lMessage As String

        SetProxyServer()
        Try
            lic.CreateActivationKeyWithExpiryDate("51714", "", 0, 1, False, "BillingPartner", "", "", "8403", Date.MinValue, 31, lResponse)
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
        End Try


        lMessage = ""
        ' On success the new key is kept so SetKeys can recognise it and record it as the
        ' machine's trial key.
        If lic.ParseResults(lResponse, licenseInfo, lMessage) = True Then
            Me.trialActivationKey = licenseInfo.ActivationKey
            Return True
        Else
            MsgBox(String.Format("{0}Error activating trial key: {1}", vbCrLf, lMessage))
            Return False
        End If
    End Function

    ''' <summary>
    ''' Auto suppresses the user-facing boxes. A trial key, recognised by matching the stored trial
    ''' key with dashes removed, is never released; the local CompKey is cleared only after the
    ''' server confirms the release.
    ''' </summary>
    Public Sub ReleaseLicense(ByVal Auto As Boolean)
        Dim lResponse As String
        Dim lMessage As String

        GetKeys()
        If IsNothing(_existingTrialKey) Then _existingTrialKey = ""
        Dim lTrialKey As String = _existingTrialKey.Replace("-", "")
        If _actkey = lTrialKey Then
            If Auto = False Then XtraMessageBox.Show("Error. You cannot release a trial license.", "Release License", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Exit Sub
        End If
        lResponse = String.Empty
        lMessage = String.Empty

        SetProxyServer()
        lic.ReleaseLicense("51714", _actkey, My.Computer.Name, lResponse)
        If lic.ParseResults(lResponse, licenseInfo, lMessage) = True Then
            ReleaseKeys()
            If Auto = False Then XtraMessageBox.Show("Your license key was successfully released and may now be used on other computer(s).", "Release License", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else : If Auto = False Then XtraMessageBox.Show(String.Format("{0}Error releasing license: {1}", vbCrLf, lMessage), "Release License", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Shows the activation form modally and returns its result; NormalStartup treats OK as
    ''' success.
    ''' </summary>
    Private Shared Function ProcessLicenseKey() As System.Windows.Forms.DialogResult
        Dim frmForm As New MPLicenseActivate
        ProcessLicenseKey = frmForm.ShowDialog()
    End Function

    ''' <summary>
    ''' These registry values fall back to their defaults when missing; both are sent to the server
    ''' when a user is added.
    ''' </summary>
    Private Shared Function GetCountry() As String
        Return CStr(My.Computer.Registry.GetValue(My.Settings.RegistryBase_App, "Country", "US"))
    End Function

    Private Shared Function GetPracticeType() As String
        Return CStr(My.Computer.Registry.GetValue(My.Settings.RegistryBase_App, "PracticeType", "US"))
    End Function

    ''' <summary>
    ''' A user is created first only for online activation with a non-empty name, and a failure
    ''' there stops before activation. The response and message strings are passed ByVal, so each
    ''' call starts from the empty strings declared here.
    ''' </summary>
    Public Function ActivateProduct(ByVal ActivationKey As String, ByVal FullName As String, ByVal Email As String, ByVal Phone As String, ByVal FoundVia As String, Optional ByVal InternetActivation As Boolean = True, Optional ByVal ComputerKey As String = "", Optional ByVal Silent As Boolean = False) As Boolean
        Dim strResponse As String = String.Empty
        Dim strMessage As String = String.Empty
        Dim strCountry As String = GetCountry()

        If InternetActivation = True AndAlso Not String.IsNullOrEmpty(FullName) Then
            If Activate_AddUser(FullName, Email, Phone, strResponse, strMessage, strCountry, FoundVia) = False Then Return False
        End If
        Return Activate_Product(ActivationKey, Email, strResponse, strMessage, InternetActivation, ComputerKey, Silent)
    End Function

    ''' <summary>
    ''' Online activation stores the dashless key and the server's computer key. Offline activation
    ''' needs a ComputerKey and stores both keys after stripping dashes and every "ED". Exceptions
    ''' are shown and give False.
    ''' </summary>
    Private Function Activate_Product(ByVal ActivationKey As String, ByVal Email As String, ByVal response As String, ByVal message As String, ByVal internetActivation As Boolean, ByVal ComputerKey As String, ByVal Silent As Boolean) As Boolean

        Dim lRval As Boolean = False
        Try
            Select Case internetActivation
                Case True
                    lic.ActivateLicenseForUser("51714", ActivationKey, Email, My.Computer.Name, My.Computer.Name, "BillingPartner", Screen.PrimaryScreen.Bounds.ToString, "", response)
                    If lic.ParseResults(response, licenseInfo, message) = True Then
                        _actkey = ActivationKey.Replace("-", "")
                        _compkey = licenseInfo.ComputerKey
                        SetKeys()
                        If Not Silent Then XtraMessageBox.Show(message, "Product Activation")
                        lRval = True
                    Else
                        MsgBox(String.Format("{0}Error activating product: {1}", vbCrLf, message))
                    End If
                Case Else
                    If ComputerKey.Length > 0 Then
                        _actkey = ActivationKey.Replace("-", "")
                        ' Example: "ED12-34" becomes "ED1234" and then "1234".
                        _actkey = _actkey.Replace("ED", "")
                        _compkey = ComputerKey.Replace("-", "")
                        _compkey = _compkey.Replace("ED", "")
                        SetKeys()
                        XtraMessageBox.Show(String.Format("Product activated. Activation key {0} has been applied to your computer.", ActivationKey), "Product Activation")
                        lRval = True
                    Else : MsgBox(String.Format("{0}Error activating product: {1}", vbCrLf, message))
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show(String.Format("{0}An error occured : {1}", vbCrLf, ex.Message), "License Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lRval
    End Function

    ''' <summary>
    ''' Reactivates the stored key with no email and updates only the computer key, which is written
    ''' per user. A failure still shows the server message in a MsgBox.
    ''' </summary>
    Private Function ActivateProduct_Silent() As Boolean
        Dim lResponse As String = String.Empty
        Dim lRval As Boolean = False
        Dim lMessage As String = String.Empty


        lic.ActivateLicenseForUser("51714", _actkey, "", My.Computer.Name, My.Computer.Name, "BillingPartner", "", "", lResponse)
        If lic.ParseResults(lResponse, licenseInfo, lMessage) = True Then
            _compkey = licenseInfo.ComputerKey
            SetKeysCurrentUser()
            lRval = True
        Else
            MsgBox(lMessage)
        End If
        Return lRval
    End Function

    ''' <summary>
    ''' Screen bounds and practice type are sent together in one field, joined by an underscore. A
    ''' parse failure or exception gives False.
    ''' </summary>
    Private Function Activate_AddUser(ByVal FullName As String, ByVal Email As String, ByVal Phone As String, ByVal response As String, ByVal message As String, ByVal strCountry As String, ByVal FoundVia As String) As Boolean
        Dim lRval As Boolean = False

        Try
            lic.AddUser("51714", FullName, Email, Phone, "", "", "", "", "", "", "", "", strCountry, String.Format("{0}_{1}", Screen.PrimaryScreen.Bounds, GetPracticeType()), FoundVia, True, response)
            lRval = lic.ParseResults(response, licenseInfo, message)
            If lRval = False Then
                MsgBox(String.Format("{0}Error adding user information: {1}", vbCrLf, message))
            End If
        Catch ex As Exception
            MessageBox.Show(String.Format("{0}An error occured : {1}", vbCrLf, ex.Message), "License Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return lRval

    End Function
    ''' <summary>
    ''' Returns True without any server call for the trial key, or for an "at"-prefixed subscription
    ''' key whose expiry is still ahead. Otherwise it compares the server's renewal date with now
    ''' and shows the expiry message when that date has passed.
    ''' </summary>
    Public Function MaintenancePlanOK() As Boolean
        GetKeys()
        Dim lMsg As String
        If IsNothing(_existingTrialKey) Then _existingTrialKey = ""

        ' The comparison ignores case and dashes on the stored trial key; _actkey is already
        ' dashless when written by Activate_Product.
        If _actkey.ToLower = _existingTrialKey.Replace("-", "").ToLower Then Return True

        If _actkey.ToLower.StartsWith("at") Then
            If Me.IsSubscription Then
                If SubscriptionExpiryDate() > Now() Then
                    Return True

                End If

            End If

        End If
        Dim lCurrent As DateTime = System.DateTime.Now
        ' This also updates the public field, which the message below formats.
        _maintenancePlanDate = lic.GetMaintenancePlanRenewalDate("51714", _actkey) 'XML API call
        If _maintenancePlanDate > lCurrent Then
            Return True
        Else
            lMsg = String.Format("This product has expired and can no longer be executed. If you have purchased a maintenance plan resulting in a new activation key, please enter it by using the 'Administration | License Dialog' menu command. Otherwise insert a valid subscription CD and download the new activation key from that CD. {0}({1})", vbCrLf, Format(CDate(_maintenancePlanDate), "Short Date"))
            XtraMessageBox.Show(lMsg, "License Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns True with no key, with the trial key, or while the renewal date is still ahead;
    ''' otherwise it shows the message and returns False.
    ''' </summary>
    Public Function OKToUpgrade() As Boolean
        GetKeys()
        Dim lMsg As String
        If IsNothing(_existingTrialKey) Then _existingTrialKey = ""
        If IsNothing(_actkey) Then _actkey = ""

        If _actkey.Replace("-", "").ToLower = _existingTrialKey.Replace("-", "").ToLower OrElse _actkey = "" Then Return True
        Dim lCurrent As DateTime = System.DateTime.Now
        Dim lExpires As DateTime = lic.GetMaintenancePlanRenewalDate("51714", _actkey)
        If lExpires > lCurrent Then
            Return True
        Else
            lMsg = String.Format("The current license is active until{0}. Are you sure you want to perform the upgrade?", Format(lExpires, "Short Date"), vbCrLf)
            XtraMessageBox.Show(lMsg, "License Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Uses _actkey as currently held, without calling GetKeys, so it reflects the last registry
    ''' read or activation in this instance.
    ''' </summary>
    Public Function LicenseData() As String
        Dim userData As String = ""
        lic.GetUserData("51714", _actkey, userData)

        Return userData
    End Function

#Region " IDisposable Support "
    ''' <summary>
    ''' Written by GetKeys from the registry and by IsSubscriptionKey from the server lookup, so its
    ''' value depends on which of them ran last.
    ''' </summary>
    Public Property IsSubscription() As Boolean
        Get
            Return _isSubscription
        End Get
        Set(ByVal value As Boolean)
            _isSubscription = value
        End Set
    End Property

    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue makes repeated calls harmless; lic is disposed only on the explicit
        ' Dispose path.
        If Not Me.disposedValue Then
            If disposing Then
                lic.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region

    ''' <summary>
    ''' Like LicenseData, returns the cached key, which is up to date only after a method that calls
    ''' GetKeys or activates.
    ''' </summary>
    Public ReadOnly Property AKey() As String
        Get
            Return _actkey
        End Get
    End Property

End Class
