''' <summary>
''' Form launcher
''' </summary>
''' <remarks></remarks>
Module mplStart
    ''' <summary>
    ''' Main entry point, handles the cmd-line and launches appropriate UI
    ''' </summary>
    ''' <returns>Error code</returns>
    ''' <remarks>Command line args dependent</remarks>
    Public Function Main() As Integer
        ' Arguments are stored lowercased, so every switch test below is case-insensitive and must
        ' compare against lowercase literals.
        Dim clines As New Collections.ArrayList
        Try
            For Each i As String In My.Application.CommandLineArgs
                clines.Add(i.ToLower)
            Next

            ' Auto mode is a shared flag on VistaTools, set before any switch branch runs, and it
            ' causes the update data to be read first.
            VistaTools.Auto = clines.Contains("/auto")

            If VistaTools.Auto Then
                VistaTools.ReadMPUpdateData()
            End If

            ' Switches are tested in this order and the first match wins; each branch ends Main,
            ' so "/release" takes precedence over "/update" when both are given.
            If clines.Contains("/release") Then
                Dim oLic As New MPLicense(False)
                oLic.ReleaseLicense(True)
                Exit Function
            ElseIf clines.Contains("/release_wpf_preview") Then
                Using frmRelease As New ReleaseForm
                    frmRelease.ShowDialog()
                End Using
                Exit Function
            ElseIf clines.Contains("/update") Then
                Dim sDataFileName = "data\MasterPlanSQL.add"
                Dim sDataFileVersion As String = FileVersionInfo.GetVersionInfo(System.IO.Path.Combine(Application.StartupPath, sDataFileName)).FileVersion
                Dim strCurVersion As String = My.Computer.Registry.GetValue(My.Settings.RegistryBase_App, "CurrentVersion", "6.0").ToString
                Dim oLic As New MPLicense(False)
                Dim NewestVersion As String

                ' Each key|value argument is split on the pipe and its second field kept, so
                ' "laststatus|x" gives "x"; an item without a pipe yields a one-element array,
                ' index 1 throws, and control goes to the Catch.
                For Each item As String In clines
                    If item.ToLower.StartsWith("updatedownload") Then
                        NewestVersion = Split(item, "|")(1)
                    End If

                    If item.ToLower.StartsWith("laststatus") Then
                        NewestVersion = Split(item, "|")(1)

                    End If

                    If item.ToLower.StartsWith("autocheckfrequency") Then
                        NewestVersion = Split(item, "|")(1)
                    End If
                Next

                ' The installer is started only when the maintenance plan check passes; otherwise
                ' the update switch returns without any message.
                If oLic.MaintenancePlanOK Then
                    ' The installer path is tried in order: the registry install_location, then a
                    ' fixed path under Program Files, then the startup folder. An empty or
                    ' nonexistent path falls through to the next candidate.
                    Dim sCommand As String = CStr(My.Computer.Registry.GetValue(My.Settings.RegistryBase_App, "install_location", ""))
                    If String.Empty.Equals(sCommand) OrElse Not My.Computer.FileSystem.FileExists(sCommand) Then
                        sCommand = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.ProgramFiles, "PerceptiveMCAgent\MCInstaller.exe")
                        If Not My.Computer.FileSystem.FileExists(sCommand) Then
                            sCommand = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "MCInstaller.exe")
                            If Not My.Computer.FileSystem.FileExists(sCommand) Then
                                MsgBox("Download not currently available. Try again later!")
                                Exit Function
                            End If
                        End If
                    End If
                    Process.Start(sCommand)
                End If
                Exit Function
            ElseIf clines.Contains("/ok_to_upgrade") Then
                Dim oLic As New MPLicense(False)
                Dim nError As Integer = 0

                ' The exit code is 0 when an upgrade is allowed and 1 when it is not;
                ' Environment.Exit ends the process, so the Exit Function after it is never
                ' reached.
                If Not oLic.OKToUpgrade Then
                    nError = 1
                End If

                Environment.Exit(nError)
                Exit Function
            End If

            Dim cCommand = ""

            ' The activation key is the text after the first pipe of a "/cmdline:" argument,
            ' uppercased because arguments were lowercased on entry. Only the first such argument
            ' is used, because the process exits inside the loop.
            For Each item As String In clines
                If item.ToLower.StartsWith("/cmdline:") Then

                    cCommand = Split(item, "|")(1)
                    Dim lic As New MPLicense(False)
                    Dim nError As Integer

                    If Not lic.ActivateProduct(cCommand.ToUpper, "MasterPlanSQL", "Operational fixed assets software", "", "", True, "", True) Then
                        nError = 1
                    Else
                        nError = 0
                    End If

                    Environment.Exit(nError)
                    Exit Function

                End If
            Next

            ' Setup is also gated on OKToUpgrade; when the upgrade is allowed but the helper
            ' executable is missing, a message is shown and the exit code stays 0.
            If clines.Contains("/setup_mp") Then
                Dim oLic As New MPLicense(False)
                Dim nError As Integer = 0

                If Not oLic.OKToUpgrade Then
                    nError = 1
                Else
                    Dim cfg As New ProcessStartInfo
                    cfg.FileName = System.IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "IxbeLix.exe")
                    cfg.Arguments = "/setup"

                    If IO.File.Exists(cfg.FileName) Then
                        Process.Start(cfg)
                    Else
                        MessageBox.Show("Cannot launch upgrade process when launched from Licensing API. Launch upgrade manually.", "Licensing Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If

                Environment.Exit(nError)
                Exit Function
            End If

        Catch ex As Exception
            ' Any exception during switch handling shows its message and stack trace, then Main
            ' returns its default value of 0.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace)
            Exit Function

        End Try

        ' This point is reached only when no terminating switch matched; the license here is
        ' constructed with True, unlike the False used in the switch branches.
        Dim oLicense As New MPLicense(True)
        Dim nRC As Integer = 0


        ' With "/showvalid" and a full license, the exit code is 1011 when valid, 1020 for a
        ' subscription and 1015 otherwise. Without a full license, execution falls through to
        ' activation.
        If clines.Contains("/showvalid") Then
            If oLicense.HasFullLicense Then
                If oLicense.HasValidLicense Then
                    nRC = 1011
                ElseIf oLicense.IsSubscription Then
                    nRC = 1020
                Else
                    nRC = 1015
                End If

                Environment.Exit(nRC)
                Exit Function
            End If
        End If

        ' Exit codes are 1 or 2 from the activation dialog, 3 when a trial was started and 4
        ' otherwise. A previously detected trial sends the user to full activation instead.
        If oLicense.HasFullLicense Then
            nRC = ActivateFull()
        ElseIf oLicense.ActivateTrial() Then
            nRC = 3
        ElseIf oLicense.lPreviousTrialDetected Then
            nRC = ActivateFull()
        Else
            nRC = 4
        End If

        Environment.Exit(nRC)
    End Function

    ''' <summary>
    ''' Shows the activation dialog centered, mapping OK to 1 and any other result to 2; Using
    ''' disposes the form on either return.
    ''' </summary>
    Private Function ActivateFull() As Integer
        Dim frm As New MPLicenseActivate
        frm.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Using frm
            If frm.ShowDialog = DialogResult.OK Then
                Return 1
            Else
                Return 2 'user cancel
            End If
        End Using
    End Function

End Module
