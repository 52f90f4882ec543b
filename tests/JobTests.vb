''' <summary>One test for each job of the program, through its own code as Main and the forms join it.</summary>
<Collection("Licensing")>
Public Class JobTests
    Inherits LicensingTest

    ''' <summary>Fills the trial form as a user would and presses its button.</summary>
    Friend Shared Sub SignUp(ByVal form As Form)
        ' Shared and Friend so that other tests can drive the same form. The names and email are
        ' sample values; the found-via text is set through Text, so it need not be one of the
        ' combo's items.
        Dim trial = DirectCast(form, MPTrialActivate)
        trial.txtFirst.Text = "Ada"
        trial.txtLast.Text = "Lovelace"
        trial.txtEmail.Text = "ada@example.org"
        trial.cboFoundVia.Text = "A Friend"
        ' In WinForms, PerformClick raises Click only when the button can be selected, so the form
        ' must be shown and the button enabled when this runs.
        trial.btnNext.PerformClick()
    End Sub

    <Fact>
    Public Sub TrialSignUp_AsksTheServerForATrialKey_AndCancelExits4()
        ' Starts as True, so the False asserted below proves that ActivateTrial ran and returned
        ' False rather than the lambda never running.
        Dim activated = True
        Dim messages = Answering(Sub() activated = New MPLicense(False).ActivateTrial(), AddressOf SignUp)
        Assert.False(activated)
        ' The text after the prefix is what ParseResults in the licence stub extracts from the
        ' refusal for CreateActivationKeyWithExpiryDate, so the trial path is expected to ask for
        ' a key with an expiry date and report that reply as a single message.
        Assert.Equal(vbCrLf & "Error activating trial key: The licence server refused CreateActivationKeyWithExpiryDate: it grants nothing.", Assert.Single(messages))

        ' Each answer pairs a window title with what is sent to it; the run is expected to show
        ' License File Error, then the activation window, and exit with 4 once the latter is
        ' escaped.
        Dim run = RunWizard("", "License File Error=" & PressReturn, "Activate Perceptive Scheduler=" & PressEscape)
        Assert.Equal({"License File Error", "Activate Perceptive Scheduler"}, run.Windows)
        Assert.Equal(4, run.ExitCode)
    End Sub

    <Fact>
    Public Sub Activation_RefusesAnEmptyKey_TheServerRefuses_EmailStoresTheKeys_CancelExits2()
        Dim result As DialogResult
        Dim messages = Answering(Sub() result = New MPLicenseActivate().ShowDialog(),
                                 Sub(form)
                                     Dim activate = DirectCast(form, MPLicenseActivate)
                                     ' The first click comes with the key box empty and is
                                     ' expected to give only the prompt for a key. The second,
                                     ' with a key, is expected to reach the server, so the two
                                     ' messages must come in this order.
                                     activate.btnActivate.PerformClick()
                                     activate.txtActivationKey.Text = "ABCD-1234"
                                     activate.btnActivate.PerformClick()
                                 End Sub)
        ' The form is expected to stay open after the refusal and end as Cancel, which implies the
        ' answering side closes it.
        Assert.Equal(DialogResult.Cancel, result)
        Assert.Equal({"Please specify a Product Activation Key", vbCrLf & "Error activating product: The licence server refused ActivateLicenseForUser: it grants nothing."}, messages)

        messages = Answering(Sub() Call New MPLicenseActivate().ShowDialog(),
                             Sub(form)
                                 Dim activate = DirectCast(form, MPLicenseActivate)
                                 ' The RadioGroup stub's EditValue setter checks the button whose
                                 ' Tag equals False and raises EditValueChanged; the test expects
                                 ' that choice to enable the computer key box for manual
                                 ' activation.
                                 activate.rgrpInternetActivation.EditValue = False
                                 Assert.True(activate.txtComputerKey.Enabled)
                                 activate.txtActivationKey.Text = "ED12-34ED-56"
                                 activate.txtComputerKey.Text = "CK-ED9-8"
                                 activate.btnActivate.PerformClick()
                             End Sub)
        ' Both expected values equal the typed text with every "-" and every "ED" removed:
        ' ED12-34ED-56 gives 123456 and CK-ED9-8 gives CK98.
        Assert.Equal("123456", Registry.GetValue(LicenceKey, "ActKey", Nothing))
        Assert.Equal("CK98", Registry.GetValue(LicenceKey, "CompKey", Nothing))

        ' With only a computer key stored, the wizard is expected to show License File Error, then
        ' a window titled Cancel, and exit with 2 when that is clicked.
        Store(LicenceKey, "CompKey", "CK98")
        Dim run = RunWizard("", "License File Error=" & PressReturn, "Cancel=" & ClickIt)
        Assert.Equal({"License File Error", "Cancel"}, run.Windows)
        Assert.Equal(2, run.ExitCode)
    End Sub

    <Fact>
    Public Sub ProxySettings_OkStoresTheFields_AndTheNextServerCallUsesThem()
        ' The first form seen is the release form, whose proxy button opens the proxy form; every
        ' other form is taken as that proxy form and filled in, and its Button1 is expected to
        ' save the fields.
        Answering(Sub() Call New ReleaseForm().ShowDialog(),
                  Sub(form)
                      If TypeOf form Is ReleaseForm Then
                          DirectCast(form, ReleaseForm).btnProxyServer.PerformClick()
                          form.Close()
                      Else
                          Dim proxy = DirectCast(form, ProxyServer)
                          proxy.chkUseProxyServer.Checked = True
                          proxy.txtUser.Text = "ada"
                          proxy.txtDomain.Text = "example"
                          proxy.txtPassword.Text = "secret"
                          proxy.Button1.PerformClick()
                      End If
                  End Sub)
        ' The Boolean is compared as a string so that one array comparison covers all four
        ' settings.
        Assert.Equal({"True", "example", "ada", "secret"}, {Settings.UseProxyServer.ToString(), Settings.Domain, Settings.Username, Settings.Password})

        ' Reads the new licence object's lic field and expects the QlmLicense stub there to carry
        ' the stored proxy settings, so they must be applied when the licence object is built,
        ' before any server call.
        Dim server = DirectCast(Field(New MPLicense(False), "lic"), QlmLicenseLib.QlmLicense)
        Assert.Equal({"True", "example", "ada", "secret"}, {server.UseProxyServer.ToString(), server.ProxyDomain, server.ProxyUser, server.ProxyPassword})
    End Sub

    <Fact>
    Public Sub SilentRelease_AsksTheServerWithoutAWindow()
        Store(LicenceKey, "ActKey", "ABCD1234")
        Store(LicenceKey, "CompKey", "CK98")
        ' Answers are given for windows that must not appear; an empty Windows list shows that
        ' none was shown, and the exit code is expected to be 0 even though the server refuses the
        ' release.
        Dim run = RunWizard("/release", "Release License=" & PressReturn, "ActivationWizard=" & PressReturn)
        Assert.Empty(run.Windows)
        Assert.Equal(0, run.ExitCode)
    End Sub

    <Fact>
    Public Sub ReleaseForm_ConfirmsThenShowsTheServersRefusal()
        Store(LicenceKey, "ActKey", "ABCD1234")
        Store(LicenceKey, "CompKey", "CK98")
        Dim messages = Answering(Sub() Call New ReleaseForm().ShowDialog(),
                                 Sub(form) DirectCast(form, ReleaseForm).btnRelease.PerformClick(), DialogResult.Yes)
        ' The first message is the confirmation, answered Yes; the second reports the stub's
        ' refusal for ReleaseLicense.
        Assert.Equal({"Do you really want to RELEASE Media Phone license?", vbCrLf & "Error releasing license: The licence server refused ReleaseLicense: it grants nothing."}, messages)
        ' After a refused release the stored computer key is expected to remain.
        Assert.Equal("CK98", Registry.GetValue(LicenceKey, "CompKey", Nothing))

        Dim run = RunWizard("/release_wpf_preview", "Cancel=" & ClickIt)
        Assert.Equal({"Cancel"}, run.Windows)
        Assert.Equal(0, run.ExitCode)
    End Sub

    <Fact>
    Public Sub Update_StartsTheInstallerNamedInTheRegistry()
        ' A fresh folder under the temp path, with a random name, keeps parallel or repeated runs
        ' apart; it is deleted in Finally even when an assert fails.
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Try
            Dim installer = Path.Combine(folder, "MCInstaller.sh")
            ' The installer is a shell script that only creates the file "ran", so that file
            ' existing proves the script was started.
            File.WriteAllText(installer, "#!/bin/sh" & vbLf & "touch """ & Path.Combine(folder, "ran") & """" & vbLf)
            ' The script is started as a program, so it needs the execute bit; WaitForExit makes
            ' sure chmod has finished before the path is stored.
            Process.Start("chmod", "+x """ & installer & """").WaitForExit()
            Store(AppKey, "install_location", installer)

            Dim run = RunWizard("/update", "ActivationWizard=" & PressReturn, "License Error=" & PressReturn)
            Assert.Empty(run.Windows)
            Assert.Equal(0, run.ExitCode)
            ' The wizard is expected to exit before the installer has run, so the test polls every
            ' 100 ms for up to 10 seconds before asserting.
            Dim deadline = DateTime.Now.AddSeconds(10)
            While Not File.Exists(Path.Combine(folder, "ran")) AndAlso DateTime.Now < deadline
                Threading.Thread.Sleep(100)
            End While
            Assert.True(File.Exists(Path.Combine(folder, "ran")))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub UpgradeCheck_Exits0WithoutAKey_And1WithAnExpiredPlan()
        ' Without a stored activation key the upgrade check is expected to pass silently with 0.
        Dim run = RunWizard("/ok_to_upgrade", "License Error=" & PressReturn)
        Assert.Empty(run.Windows)
        Assert.Equal(0, run.ExitCode)

        ' With a key stored, the stub's renewal date is Date.MinValue, which is the expired plan
        ' the test name refers to, giving License Error and exit 1.
        Store(LicenceKey, "ActKey", "ABCD1234")
        run = RunWizard("/ok_to_upgrade", "License Error=" & PressReturn)
        Assert.Equal({"License Error"}, run.Windows)
        Assert.Equal(1, run.ExitCode)
    End Sub

    <Fact>
    Public Sub SilentActivation_Exits1OnTheServersRefusal_And0WithoutABar()
        ' With a key after the bar the server is asked and refuses, giving exit 1; with nothing
        ' after the bar no server call is expected and the exit is 0; both runs are expected to
        ' show ActivationWizard.
        Dim run = RunWizard("/cmdline:x|ABCD-1234", "ActivationWizard=" & PressReturn)
        Assert.Equal({"ActivationWizard"}, run.Windows)
        Assert.Equal(1, run.ExitCode)

        run = RunWizard("/cmdline:x", "ActivationWizard=" & PressReturn)
        Assert.Equal({"ActivationWizard"}, run.Windows)
        Assert.Equal(0, run.ExitCode)
    End Sub

    <Fact>
    Public Sub Setup_SaysItCannotLaunchTheProductWhenItIsMissing()
        Dim run = RunWizard("/setup_mp", "Licensing Error=" & PressReturn)
        Assert.Equal({"Licensing Error"}, run.Windows)
        Assert.Equal(0, run.ExitCode)
    End Sub

    <Fact>
    Public Sub Validity_WithAComputerKeyTheServerRefuses_Exits1015()
        Store(LicenceKey, "CompKey", "CK98")
        ' One answer is given, yet License File Error is expected twice.
        Dim run = RunWizard("/showvalid", "License File Error=" & PressReturn)
        Assert.Equal({"License File Error", "License File Error"}, run.Windows)
        ' Linux keeps the low 8 bits of an exit code.
        Assert.Equal(1015 And &HFF, run.ExitCode)
    End Sub

    <Fact>
    Public Sub ElevatedHandOff_ANonAdminsTrialFormSavesItsDataAndStartsACopyWithAuto_WhichCompletesTheSignUp()
        ' The second answer types the sign-up fields into the trial form; each tab moves focus to
        ' the next field, and the double tab skips one control before the found-via box.
        Dim handOff = HandOffAsNobody("", "License File Error=" & PressReturn,
                                      "Activate Perceptive Scheduler=windowfocus {0} sleep 0.3 type ""Ada" & vbTab & "Lovelace" & vbTab & "ada@example.org" & vbTab & vbTab & "A Friend""",
                                      "Activate Now=" & ClickIt)
        Assert.Equal("/auto", handOff.CopySwitches)
        ' The copy is expected to be started with /auto, and the saved data begins with one
        ' Name,value line per field, Action first.
        Assert.StartsWith("Action,activate" & Environment.NewLine & "FirstName,Ada" & Environment.NewLine & "LastName,Lovelace", handOff.Saved)

        ' A run with /auto is expected to pick up the saved sign-up, show License File Error and
        ' then ActivationWizard, and exit with 4, as the interactive trial cancel does.
        Dim run = RunWizard("/auto", "License File Error=" & PressReturn, "ActivationWizard=" & PressReturn)
        Assert.Equal({"License File Error", "ActivationWizard"}, run.Windows)
        Assert.Equal(4, run.ExitCode)
    End Sub

    <Fact>
    Public Sub EvaluationReminder_ShowsTheDaysLeft_AndNextContinuesTheTrial()
        ' Using disposes the form even when an assert fails; the constructor argument 12 is
        ' expected to appear in the label as the days left.
        Using eval As New EvalForm(12)
            Dim text = ""
            Dim result As DialogResult
            Answering(Sub() result = eval.ShowDialog(),
                      Sub(form)
                          text = eval.LabelControl5.Text
                          eval.btnNext.PerformClick()
                      End Sub)
            Assert.Equal("You have 12 days left in the trial.", text)
            ' The Next button is expected to close the reminder with No, which continues the
            ' trial.
            Assert.Equal(DialogResult.No, result)
        End Using
    End Sub

    <Fact>
    Public Sub MailingListSignUp_SubscribesTheEmailWithItsMergeVars()
        ' The stored application type Dental is expected to become the merge var
        ' PRACTICETYP=Dental Office/Clinic.
        Store(AppKey, "APPTYPE", "Dental")
        Using trial As New MPTrialActivate With {.EmailAddress = "ada@example.org", .FirstName = "Ada", .LastName = "Lovelace", .FoundVia = "A Friend"}
            trial.ProcessMailChimpSubscribes()
        End Using
        ' The file is read as the listSubscribe stub writes it: the email, then NAME=value fields,
        ' tab-separated. Single means this subscribe must be the only line written.
        Dim fields = Assert.Single(File.ReadAllLines(MailingListFile)).Split(ControlChars.Tab)
        Assert.Equal("ada@example.org", fields(0))
        ' A subset check, because merge var order is not asserted and further vars are allowed.
        Assert.Subset(New HashSet(Of String)(fields), New HashSet(Of String) From {"FNAME=Ada", "LNAME=Lovelace", "CONTACTPAG=A Friend",
                      "PRACTICETYP=Dental Office/Clinic", "TAG=MP Import,30 Day Trial,Newsletter,Email Course"})
    End Sub

    <Fact>
    Public Sub CheckLicense_OffersTheTrialWithoutAKey_AndTheActivationFormWhenTheServerRefusesTheStoredOne()
        Dim shown As New List(Of String)
        ' Starts as True, so each False asserted below proves that CheckLicense returned False.
        Dim valid = True
        Answering(Sub() valid = New MPLicense(False).CheckLicense(),
                  Sub(form)
                      shown.Add(form.Name)
                      form.Close()
                  End Sub)
        Assert.False(valid)

        ' With both keys stored, the stub server refuses validation, so the activation form is
        ' expected instead of the trial form; its Cancel is expected to leave the check False.
        Store(LicenceKey, "ActKey", "ABCD1234")
        Store(LicenceKey, "CompKey", "CK98")
        Dim licence As New MPLicense(False)
        Answering(Sub() valid = licence.CheckLicense(),
                  Sub(form)
                      shown.Add(form.Name)
                      DirectCast(form, MPLicenseActivate).btnCancel.PerformClick()
                  End Sub)
        Assert.False(valid)
        Assert.Equal({"MPTrialActivate", "MPLicenseActivate"}, shown)
        ' The stored activation key is expected to be loaded into AKey even though the server
        ' refused it.
        Assert.Equal("ABCD1234", licence.AKey)
    End Sub
End Class
