Imports System.Reflection

''' <summary>
''' Base of the tests: each starts with no licence stored, no saved hand-off data, no mailing list
''' and the default proxy settings, and puts back what it found when it ends.
''' </summary>
<Collection("Licensing")>
Public MustInherit Class LicensingTest
    Implements IDisposable

    Friend Shared ReadOnly Settings As IxbeLix.My.MySettings = IxbeLix.My.MySettings.Default
    Protected Const AppKey As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Cyvarix\MasterPlanSQL"
    Protected Const LicenceKey As String = AppKey & "\MPLicense"
    Protected Const TrialMirrorKey As String = "HKEY_LOCAL_MACHINE\Software\Cyvarix\MPLicense"
    Protected Const UserLicenceKey As String = "HKEY_CURRENT_USER\Software\Cyvarix\MasterPlanSQL\MPLicense"

    Protected Shared ReadOnly HandOffFile As String = Path.Combine(Path.GetTempPath(), "mpupdate.data")
    Protected Shared ReadOnly MailingListFile As String = Path.Combine(Path.GetTempPath(), "YOUR_LIST_ID.txt")

    Private Shared ReadOnly TouchedValues As String()() = {
        New String() {AppKey, "install_location"}, New String() {AppKey, "APPTYPE"},
        New String() {LicenceKey, "ActKey"}, New String() {LicenceKey, "CompKey"}, New String() {LicenceKey, "IsSubscription"},
        New String() {TrialMirrorKey, "ActKey"}, New String() {UserLicenceKey, "ActKey"}, New String() {UserLicenceKey, "CompKey"}}

    Private ReadOnly _values As New List(Of Object)
    Private ReadOnly _files As New Dictionary(Of String, Byte())
    Private ReadOnly _proxy As Object() = {Settings.UseProxyServer, Settings.Domain, Settings.Username, Settings.Password}

    Protected Sub New()
        For Each value In TouchedValues
            _values.Add(Registry.GetValue(value(0), value(1), Nothing))
            Store(value(0), value(1), Nothing)
        Next
        For Each file In {HandOffFile, MailingListFile}
            _files(file) = If(IO.File.Exists(file), IO.File.ReadAllBytes(file), Nothing)
            IO.File.Delete(file)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For i = 0 To TouchedValues.Length - 1
            Store(TouchedValues(i)(0), TouchedValues(i)(1), _values(i))
        Next
        For Each saved In _files
            If saved.Value Is Nothing Then File.Delete(saved.Key) Else File.WriteAllBytes(saved.Key, saved.Value)
        Next
        Settings.UseProxyServer = CBool(_proxy(0))
        Settings.Domain = CStr(_proxy(1))
        Settings.Username = CStr(_proxy(2))
        Settings.Password = CStr(_proxy(3))
    End Sub

    ''' <summary>Sets a registry value, or deletes it for Nothing, and writes it through so that a started copy sees it.</summary>
    Protected Shared Sub Store(ByVal key As String, ByVal name As String, ByVal value As Object)
        Dim hive = If(key.StartsWith("HKEY_LOCAL_MACHINE"), Registry.LocalMachine, Registry.CurrentUser)
        Using subKey = hive.CreateSubKey(key.Substring(key.IndexOf("\"c) + 1))
            If value Is Nothing Then subKey.DeleteValue(name, False) Else subKey.SetValue(name, value)
            subKey.Flush()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the call while a timer answers the windows that it opens: each message box's text is
    ''' recorded and the box closed with boxAnswer; any other form is handed to the handler.
    ''' </summary>
    Protected Shared Function Answering(ByVal run As Action, Optional ByVal handler As Action(Of Form) = Nothing,
                                        Optional ByVal boxAnswer As DialogResult = DialogResult.OK) As List(Of String)
        Dim messages As New List(Of String), seen As New HashSet(Of Form)
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick,
                Sub()
                    For Each form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso seen.Add(f)).ToList()
                        Dim shown = form
                        If shown.GetType().Name = "MessageBoxForm" Then
                            messages.Add(CStr(shown.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(shown)))
                            shown.BeginInvoke(Sub() shown.DialogResult = boxAnswer)
                        ElseIf handler IsNot Nothing Then
                            shown.BeginInvoke(Sub() handler(shown))
                        End If
                    Next
                End Sub
            timer.Start()
            run()
        End Using
        ' Lets Mono take down the windows that the call closed.
        Application.DoEvents()
        Return messages
    End Function

    Protected Const PressReturn As String = "key --window {0} Return"
    Protected Const PressEscape As String = "key --window {0} Escape"
    Protected Const ClickIt As String = "mousemove --window {0} 10 15 click 1"

    Private Shared ReadOnly WizardPath As String = GetType(MPLicense).Assembly.Location

    ''' <summary>Starts ActivationWizard.exe under Mono with the switches; see Answer.</summary>
    Protected Shared Function RunWizard(ByVal switches As String, ParamArray answers As String()) As (ExitCode As Integer, Windows As List(Of String))
        Return Answer(New ProcessStartInfo("mono", """" & WizardPath & """ " & switches), answers)
    End Function

    ''' <summary>
    ''' Runs ActivationWizard.exe as nobody, who is no administrator, from a copy of its folder, and
    ''' returns the hand-off data that it saved and the switches of the copy that it started, which
    ''' is then ended.
    ''' </summary>
    Protected Shared Function HandOffAsNobody(ByVal switches As String, ParamArray answers As String()) As (Saved As String, CopySwitches As String)
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim cookie = Path.Combine(folder, "cookie")
        Dim copy = ""
        Try
            For Each file In Directory.GetFiles(Path.GetDirectoryName(WizardPath))
                IO.File.Copy(file, Path.Combine(folder, Path.GetFileName(file)))
            Next
            Dim start As New ProcessStartInfo("runuser", "-u nobody -- mono """ & Path.Combine(folder, "ActivationWizard.exe") & """ " & switches)
            If File.Exists(Environment.GetEnvironmentVariable("XAUTHORITY")) Then
                ' nobody reaches this display with a readable copy of its cookie.
                File.Copy(Environment.GetEnvironmentVariable("XAUTHORITY"), cookie)
                RunTool("chmod", "644 """ & cookie & """")
                start.EnvironmentVariables("XAUTHORITY") = cookie
            End If
            Answer(start, answers)
            Dim deadline = DateTime.Now.AddSeconds(10)
            While copy = "" AndAlso DateTime.Now < deadline
                ' Only the copy started from this folder: "<id> mono <folder>/ActivationWizard.exe <switches>".
                copy = String.Join("", RunTool("pgrep", "-u nobody -a -f """ & Path.Combine(folder, "ActivationWizard.exe") & """"))
            End While
            Return (File.ReadAllText(HandOffFile), copy.Substring(copy.IndexOf("ActivationWizard.exe") + "ActivationWizard.exe ".Length))
        Finally
            If copy <> "" Then RunTool("kill", copy.Split(" "c)(0))
            Directory.Delete(folder, True)
        End Try
    End Function

    ''' <summary>
    ''' Starts the program and, while it runs, answers each window named in answers ("title=xdotool
    ''' commands", {0} the window) once it has stood for a second. Returns the exit code and the title of each
    ''' window answered.
    ''' </summary>
    Private Shared Function Answer(ByVal start As ProcessStartInfo, ByVal answers As String()) As (ExitCode As Integer, Windows As List(Of String))
        start.UseShellExecute = False
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim windows As New List(Of String), sighted As New Dictionary(Of String, DateTime), answered As New HashSet(Of String)
        Using wizard = Process.Start(start)
            Dim deadline = DateTime.Now.AddSeconds(60)
            While Not wizard.WaitForExit(300)
                If DateTime.Now > deadline Then wizard.Kill() : Throw New TimeoutException(start.Arguments & " still runs; windows answered: " & String.Join(", ", windows))
                For Each reply In answers.Select(Function(a) a.Split({"="c}, 2))
                    For Each id In RunTool("xdotool", "search --onlyvisible --name ""^" & reply(0) & "$""")
                        ' Answered once it has stood for a second: Mono may replace a new window at once.
                        If Not sighted.ContainsKey(id) Then sighted(id) = DateTime.Now
                        If DateTime.Now - sighted(id) >= TimeSpan.FromSeconds(1) AndAlso answered.Add(id) Then
                            windows.Add(reply(0))
                            RunTool("xdotool", String.Format(reply(1), id))
                        End If
                    Next
                Next
            End While
            Return (wizard.ExitCode, windows)
        End Using
    End Function

    Private Shared Function RunTool(ByVal tool As String, ByVal arguments As String) As String()
        Using run = Process.Start(New ProcessStartInfo(tool, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            Dim output = run.StandardOutput.ReadToEnd()
            run.WaitForExit()
            Return output.Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
        End Using
    End Function

    ''' <summary>Reads a private field of the program's own code.</summary>
    Protected Shared Function Field(ByVal owner As Object, ByVal name As String) As Object
        Return owner.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
    End Function
End Class

''' <summary>Removes, once all tests have run, the registry trees that they made (Mono keeps keys it has opened).</summary>
Public NotInheritable Class RegistryTrees
    Implements IDisposable

    Private ReadOnly _machineTreeExisted As Boolean = Registry.LocalMachine.OpenSubKey("SOFTWARE\Cyvarix") IsNot Nothing
    Private ReadOnly _userTreeExisted As Boolean = Registry.CurrentUser.OpenSubKey("Software\Cyvarix") IsNot Nothing

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not _machineTreeExisted Then Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Cyvarix", False)
        If Not _userTreeExisted Then Registry.CurrentUser.DeleteSubKeyTree("Software\Cyvarix", False)
    End Sub
End Class

<CollectionDefinition("Licensing")>
Public NotInheritable Class LicensingCollection
    Implements ICollectionFixture(Of RegistryTrees)
End Class
