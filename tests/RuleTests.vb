''' <summary>The rules, branches and error paths that the jobs rest on.</summary>
<Collection("Licensing")>
Public Class RuleTests
    Inherits LicensingTest

    <Fact>
    Public Sub ActivateTrial_WithATrialKeyWrittenBefore_OpensNoSignUpAndReportsThePreviousTrial()
        Store(TrialMirrorKey, "ActKey", "TRIAL-KEY1")
        Dim licence As New MPLicense(False)
        ' `started` begins True, so the False asserted below shows that ActivateTrial really
        ' returned False rather than leaving the variable unset.
        Dim shown As New List(Of String), started = True
        ' Answering records each message box. Every other visible form goes to the handler, which
        ' notes its name and closes it, so an empty `shown` list means no sign-up form ever
        ' appeared.
        Answering(Sub() started = licence.ActivateTrial(),
                  Sub(form)
                      shown.Add(form.Name)
                      form.Close()
                  End Sub)
        Assert.False(started)
        Assert.True(licence.lPreviousTrialDetected)
        Assert.Empty(shown)
    End Sub

    <Fact>
    Public Sub ReleaseLicense_NeverReleasesATrialKey()
        ' With the trial mirror value, a licence key and a computer key all present, the only
        ' message expected is the refusal for a trial key.
        Store(TrialMirrorKey, "ActKey", "TRIAL-KEY1")
        Store(LicenceKey, "ActKey", "TRIALKEY1")
        Store(LicenceKey, "CompKey", "CK98")
        ' Call lets the statement begin with New. The single message box is answered OK, and its
        ' text is the whole result.
        Dim messages = Answering(Sub() Call New MPLicense(False).ReleaseLicense(False))
        Assert.Equal({"Error. You cannot release a trial license."}, messages)
    End Sub

    <Fact>
    Public Sub UpgradeAndMaintenanceChecks_PassNoKeyOrATrialKeyWithoutTheServer_AndRefuseAnExpiredPlan()
        Dim passes As New List(Of Boolean)
        ' Each run of `check` builds a fresh licence, so it reads the registry as it stands then.
        ' It appends two results to `passes` and returns the message texts.
        Dim check = Function() Answering(Sub()
                                             Dim licence As New MPLicense(False)
                                             passes.Add(licence.OKToUpgrade())
                                             passes.Add(licence.MaintenancePlanOK())
                                         End Sub)
        ' With every value cleared by the base class, both checks pass without showing anything.
        Assert.Empty(check())
        ' The lower-case mirror key and the hyphenless licence key still pass silently, so the two
        ' runs so far give four True results.
        Store(TrialMirrorKey, "ActKey", "trial-key1")
        Store(LicenceKey, "ActKey", "TRIALKEY1")
        Assert.Empty(check())
        Assert.Equal({True, True, True, True}, passes)

        Store(LicenceKey, "ActKey", "ABCD1234")
        Dim messages = check()
        ' Skip(4) leaves just the third run's pair.
        Assert.Equal({False, False}, passes.Skip(4))
        ' No plan date is stored, so both messages embed Date.MinValue in short-date form. The
        ' first message is matched exactly as it is built.
        Dim planDate = Format(Date.MinValue, "Short Date")
        Assert.Equal("The current license is active until" & planDate & ". Are you sure you want to perform the upgrade?", messages(0))
        Assert.StartsWith("This product has expired and can no longer be executed.", messages(1))
        Assert.EndsWith("download the new activation key from that CD. " & vbCrLf & "(" & planDate & ")", messages(1))
    End Sub

    <Fact>
    Public Sub Validity_ASubscriptionTheServerRefusesExits1020()
        Store(LicenceKey, "CompKey", "CK98")
        Store(LicenceKey, "IsSubscription", "true")
        ' The subscription has a computer key but no activation key. Return answers the error
        ' window that the wizard shows under Mono.
        Dim run = RunWizard("/showvalid", "License File Error=" & PressReturn)
        ' The exit code reaches the test cut to its low byte: 1020 is &H3FC, so 252 is compared.
        Assert.Equal(1020 And &HFF, run.ExitCode)
    End Sub

    <Fact>
    Public Sub HasFullLicense_NeedsAComputerKey_ASubscriptionsOwnIsPerUser()
        Store(LicenceKey, "ActKey", "ABCD1234")
        ' An activation key alone is not a full licence.
        Assert.False(New MPLicense(False).HasFullLicense())
        Store(LicenceKey, "IsSubscription", "true")
        ' For a subscription, a computer key under the current user's tree counts.
        Store(UserLicenceKey, "CompKey", "CK98")
        Assert.True(New MPLicense(False).HasFullLicense())
        ' Storing Nothing deletes the value. Without the subscription flag, the per-user computer
        ' key no longer counts, and only the machine's own key does.
        Store(LicenceKey, "IsSubscription", Nothing)
        Assert.False(New MPLicense(False).HasFullLicense())
        Store(LicenceKey, "CompKey", "CK98")
        Assert.True(New MPLicense(False).HasFullLicense())
    End Sub

    <Fact>
    Public Sub TrialForm_EnablesItsButtonOnlyWithNameAndEmail_AndRefusesAMalformedEmailOrNoAnswer()
        Dim enabled As New List(Of Boolean)
        Dim result As DialogResult
        Dim messages = Answering(Sub() result = New MPTrialActivate().ShowDialog(),
                                 Sub(form)
                                     Dim trial = DirectCast(form, MPTrialActivate)
                                     trial.txtFirst.Text = "Ada"
                                     trial.txtLast.Text = "Lovelace"
                                     ' Names alone leave the button off. The malformed "ada@"
                                     ' turns it on, so its click yields the first message.
                                     enabled.Add(trial.btnNext.Enabled)
                                     trial.txtEmail.Text = "ada@"
                                     enabled.Add(trial.btnNext.Enabled)
                                     trial.btnNext.PerformClick()
                                     trial.txtEmail.Text = "ada@example.org"
                                     ' With a valid address, the next click stops at the
                                     ' unanswered "How did you find us?" choice, giving the second
                                     ' message.
                                     trial.btnNext.PerformClick()
                                     trial.txtFirst.Text = ""
                                     ' Clearing the first name turns the button off again, and
                                     ' Cancel ends the dialog with DialogResult.Cancel.
                                     enabled.Add(trial.btnNext.Enabled)
                                     trial.btnCancel.PerformClick()
                                 End Sub)
        Assert.Equal({False, True, False}, enabled)
        Assert.Equal({"Please enter a valid name and email address to continue.", "Choose an option for Selection 'How did you find us?' to continue"}, messages)
        Assert.Equal(DialogResult.Cancel, result)
        ' Of the three addresses, only the first passes EmailAddressCheck.
        Assert.Equal({True, False, False}, {"ada@example.org", "1ada@example.org", "a@example.org"}.Select(AddressOf MPTrialActivate.EmailAddressCheck))
    End Sub

    <Fact>
    Public Sub EvalForm_ExpiredClosesWithCancel_PurchaseAnswersYes_ActivateLooksForTheWizardInTheStartupFolder()
        Dim text = "", result As DialogResult
        ' A negative day count gives the expired layout: Close instead of Next, the choice
        ' disabled, and Cancel as the result.
        Using expired As New EvalForm(-1)
            Answering(Sub() result = expired.ShowDialog(),
                      Sub(form)
                          text = expired.LabelControl5.Text & "|" & expired.btnNext.Text & "|" & expired.RadioGroup1.Enabled
                          expired.btnNext.PerformClick()
                      End Sub)
        End Using
        Assert.Equal("Your evaluation time has expired.|Close|False", text)
        Assert.Equal(DialogResult.Cancel, result)

        Using purchase As New EvalForm(5)
            Answering(Sub() result = purchase.ShowDialog(),
                      Sub(form)
                          ' EditValue 0 picks the purchase option, which ends the dialog with Yes.
                          purchase.RadioGroup1.EditValue = 0
                          purchase.btnNext.PerformClick()
                      End Sub)
        End Using
        Assert.Equal(DialogResult.Yes, result)

        Using activate As New EvalForm(5)
            ' The test expects the launch of the wizard from the startup folder to fail, so it
            ' shows one message and the form closes with Cancel.
            Dim messages = Answering(Sub() result = activate.ShowDialog(), Sub(form) activate.btnLicense.PerformClick())
            Assert.Equal(DialogResult.Cancel, result)
            Assert.Equal({"Unable to launch the Application Activation Wizard 'ActivationWizard.exe'. Please manually re-install the software."}, messages)
        End Using
    End Sub

    <Fact>
    Public Sub HandOffData_RoundTripsThroughTheFile()
        ' The four-argument form saves an activation. ReadMPUpdateData loads the shared VistaTools
        ' properties back from the saved file.
        VistaTools.SaveMPUpdateData("activate", "ABCD-1234", "CK-98", False)
        VistaTools.ReadMPUpdateData()
        Assert.Equal({"activate", "ABCD-1234", "CK-98", "False"}, {VistaTools.Action, VistaTools.ActivationKey, VistaTools.ComputerKey, VistaTools.InternetActivation.ToString()})

        ' The eight-argument form saves the sign-up details. Its two flags arrive as strings and
        ' are compared through ToString.
        VistaTools.SaveMPUpdateData("activate", "Ada", "Lovelace", "ada@example.org", "555", "A Friend", "True", "False")
        VistaTools.ReadMPUpdateData()
        Assert.Equal({"activate", "Ada", "Lovelace", "ada@example.org", "555", "A Friend", "True", "False"},
                     {VistaTools.Action, VistaTools.FirstName, VistaTools.LastName, VistaTools.Email, VistaTools.Phone, VistaTools.FoundVia, VistaTools.EmailCourse.ToString(), VistaTools.Newsletter.ToString()})
    End Sub

    <Fact>
    Public Sub ElevatedHandOff_OfTheReleaseAndActivationForms()
        Store(LicenceKey, "ActKey", "ABCD1234")
        Store(LicenceKey, "CompKey", "CK98")
        ' The wizard runs as nobody from a temporary copy of its folder. After "Release license"
        ' and "Yes" are clicked, it is expected to save one Action line and start a copy with
        ' "/auto" put before its own switches.
        Dim handOff = HandOffAsNobody("/release_wpf_preview", "Release license=" & ClickIt, "Yes=" & ClickIt)
        Assert.Equal("/auto /release_wpf_preview", handOff.CopySwitches)
        Assert.Equal("Action,Release" & Environment.NewLine, handOff.Saved)
        ' The same switches run as the current user show the release window itself. After Return,
        ' the exit code is 0.
        Dim run = RunWizard("/auto /release_wpf_preview", "Release License=" & PressReturn)
        Assert.Contains("Release License", run.Windows)
        Assert.Equal(0, run.ExitCode)

        ' With no switches, Return dismisses the error. In the activation window, the xdotool
        ' typing tabs to the key box, enters the key, tabs on and presses space, so the saved data
        ' has an empty ComputerKey line.
        handOff = HandOffAsNobody("", "License File Error=" & PressReturn, "Activate this Product=windowfocus {0} sleep 0.3 type """ & vbTab & "AB-12" & vbTab & " """)
        Assert.Equal("/auto", handOff.CopySwitches)
        Assert.Equal("Action,activate|InternetActivation,True|ActivationKey,AB-12|ComputerKey,|", handOff.Saved.Replace(Environment.NewLine, "|"))
        ' Running "/auto" directly shows both windows in turn and exits with 2.
        run = RunWizard("/auto", "License File Error=" & PressReturn, "ActivationWizard=" & PressReturn)
        Assert.Equal({"License File Error", "ActivationWizard"}, run.Windows)
        Assert.Equal(2, run.ExitCode)
    End Sub

    <Fact>
    Public Sub ProxyDialog_OpensFromTheTrialAndActivationForms_ItsBoxEnablesTheFields_CancelLeavesThem()
        ' The proxy starts off, so the dialog opens unchecked with its fields disabled. The first
        ' state is True when enabled matches checked.
        Settings.UseProxyServer = False
        Dim states As New List(Of Boolean)
        Dim answerProxy = Sub(proxy As ProxyServer)
                              states.Add(proxy.txtUser.Enabled = proxy.chkUseProxyServer.Checked)
                              proxy.chkUseProxyServer.Checked = True
                              states.AddRange({proxy.txtUser.Enabled, proxy.txtDomain.Enabled, proxy.txtPassword.Enabled})
                              proxy.txtUser.Text = "ada"
                              proxy.txtDomain.Text = "example"
                              proxy.txtPassword.Text = "secret"
                              ' The settings asserted at the end stay at their defaults, so
                              ' Button2 must close the dialog without storing the typed values.
                              proxy.Button2.PerformClick()
                          End Sub
        Dim trial As New MPTrialActivate, activation As New MPLicenseActivate
        For Each owner In {Tuple.Create(Of Form, Button)(trial, trial.btnProxy), Tuple.Create(Of Form, Button)(activation, activation.btnProxy)}
            Answering(Sub() owner.Item1.ShowDialog(),
                      Sub(form)
                          ' The handler sees both the owner form and the proxy dialog. Clicking
                          ' the proxy button opens the dialog modally inside the handler. The
                          ' timer keeps ticking in that modal loop, so the dialog is answered, and
                          ' once it closes the owner is closed.
                          If TypeOf form Is ProxyServer Then answerProxy(DirectCast(form, ProxyServer)) : Return
                          owner.Item2.PerformClick()
                          form.Close()
                      End Sub)
        Next
        ' Four states from each of the two owners give eight.
        Assert.Equal({True, True, True, True, True, True, True, True}, states)
        Assert.Equal({"False", "", "", ""}, {Settings.UseProxyServer.ToString(), Settings.Username, Settings.Domain, Settings.Password})
    End Sub

    ''' <summary>Runs the trial form's mailing-list sign-up with the boxes given, and returns the messages shown.</summary>
    Private Shared Function Subscribe(ByVal newsletter As Boolean, ByVal emailCourse As Boolean, Optional ByVal email As String = "ada@example.org") As List(Of String)
        ' The properties that the sign-up sends are set directly, so the form is never shown.
        Using trial As New MPTrialActivate With {.EmailAddress = email, .FirstName = "Ada", .LastName = "Lovelace", .FoundVia = "A Friend"}
            trial.chkNewsletter.Checked = newsletter
            trial.chkEmailCourse.Checked = emailCourse
            Return Answering(AddressOf trial.ProcessMailChimpSubscribes)
        End Using
    End Function

    <Fact>
    Public Sub MailingList_TagsFollowTheBoxes_PracticeTypesMap_AndErrorsAreShown()
        Subscribe(False, False)
        ' With neither box ticked, nothing is written, so the list file is never created.
        Assert.False(File.Exists(MailingListFile))

        ' APPTYPE "Veterinary" appears as PRACTICETYP=Other on the first line. With no APPTYPE,
        ' the second line carries an empty PRACTICETYP.
        Store(AppKey, "APPTYPE", "Veterinary")
        Subscribe(True, False)
        Store(AppKey, "APPTYPE", Nothing)
        Subscribe(False, True)
        ' Each written line is split into its tab-separated fields, so each Contains matches one
        ' whole field.
        Dim lines = File.ReadAllLines(MailingListFile).Select(Function(line) line.Split(ControlChars.Tab)).ToList()
        Assert.Contains("TAG=MP Import,30 Day Trial,Newsletter", lines(0))
        Assert.Contains("PRACTICETYP=Other", lines(0))
        Assert.Contains("TAG=MP Import,30 Day Trial,Email Course", lines(1))
        Assert.Contains("PRACTICETYP=", lines(1))

        Dim messages = Subscribe(True, True, "")
        Assert.StartsWith("The following error occurred while attempting to add to the subscriber list:" & vbCrLf & "listSubscribe: missing email_address", Assert.Single(messages))
        ' An empty address produces exactly one error message and appends no line, so the file
        ' keeps its two lines.
        Assert.Equal(2, File.ReadAllLines(MailingListFile).Length)
    End Sub
End Class
