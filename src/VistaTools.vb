' Keeps activation and registration details in shared fields, and passes them between runs through
' a comma-separated key/value file in the user's temp folder. It also offers two Windows helpers:
' one checks the OS version, the other shows the elevation shield on a button. Each save overload
' first calls the single-argument SaveMPUpdateData, which deletes the file and writes the Action
' line, and then appends its own lines, so the file holds the data of only the latest save.
' ReadMPUpdateData parses that file back into the shared fields, which the properties expose, and
' needs the file to exist.
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO

Public Class VistaTools
    ''' <summary>
    ''' Imported from shell32 by ordinal rather than by name; it returns whether the current process
    ''' runs with administrator rights.
    ''' </summary>
    Declare Unicode Function IsUserAnAdmin Lib "shell32.dll" Alias "#680" () As Boolean
    Declare Unicode Function SendMessage Lib "user32.dll" (ByVal hWnd As HandleRef, ByVal Msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
	''' <summary>
	''' Used by every save, delete and read method, so all callers in a user's session read and
	''' overwrite this one file.
	''' </summary>
	Shared _mpupdateSettingsFile As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, _
                                                                    "mpupdate.data")

    ''' <summary>
    ''' These fields are filled by ReadMPUpdateData or by the property setters; the save methods
    ''' take their values as arguments and never read these fields.
    ''' </summary>
    Private Shared _ActivationKey As String
    Private Shared _ComputerKey As String
    Private Shared _Email As String
    Private Shared _Phone As String
    Private Shared _FullName As String
    Private Shared _FirstName As String
    Private Shared _LastName As String
    ''' <summary>
    ''' Starts as an empty string, while the other string fields stay Nothing until they are set or
    ''' read.
    ''' </summary>
    Private Shared _Action As String = String.Empty
    Private Shared _Auto As Boolean
    Private Shared _InternetActivation As Boolean
    Private Shared _FoundVia As String
    Private Shared _Newsletter As Boolean
    Private Shared _EmailCourse As Boolean

    Public Shared Function AtLeastVista() As Boolean
        ' Windows NT major version 6 and up counts as Vista or later; for example, 6.1 returns
        ' True, and XP at 5.1 returns False.
        If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major > 5 Then
            Return True
        End If

        Return False
    End Function

    Public Shared Sub SetButtonShield(ByVal btn As Button, ByVal showShield As Boolean)
        ' Sends button message 0x160C (BCM_SETSHIELD) with lParam 1 to show the shield icon or 0
        ' to hide it; reading btn.Handle creates the button's window handle if it does not exist
        ' yet.
        SendMessage(New HandleRef(btn, btn.Handle), &H160CUI, IntPtr.Zero, If(showShield, New IntPtr(1), IntPtr.Zero))
    End Sub

    Public Shared Property ActivationKey As String
        Get
            Return _ActivationKey
        End Get
        Set(value As String)
            _ActivationKey = value
        End Set
    End Property

    Public Shared Property ComputerKey As String
        Get
            Return _ComputerKey
        End Get
        Set(value As String)
            _ComputerKey = value
        End Set
    End Property

    Public Shared Property Email As String
        Get
            Return _Email
        End Get
        Set(value As String)
            _Email = value
        End Set
    End Property

    Public Shared Property Phone As String
        Get
            Return _Phone
        End Get
        Set(value As String)
            _Phone = value
        End Set
    End Property

    Public Shared Property FullName As String
        Get
            Return _FullName
        End Get
        Set(value As String)
            _FullName = value
        End Set
    End Property

    Public Shared Property FirstName As String
        Get
            Return _FirstName
        End Get
        Set(value As String)
            _FirstName = value
        End Set
    End Property

    Public Shared Property LastName As String
        Get
            Return _LastName
        End Get
        Set(value As String)
            _LastName = value
        End Set
    End Property

    Public Shared Property Action As String
        Get
            Return _Action
        End Get
        Set(value As String)
            _Action = value
        End Set
    End Property

    Public Shared Property Auto As Boolean
        Get
            Return _Auto
        End Get
        Set(value As Boolean)
            _Auto = value
        End Set
    End Property

    Public Shared Property InternetActivation As Boolean
        Get
            Return _InternetActivation
        End Get
        Set(value As Boolean)
            _InternetActivation = value
        End Set
    End Property

    Public Shared Property FoundVia As String
        Get
            Return _FoundVia
        End Get
        Set(value As String)
            _FoundVia = value
        End Set
    End Property

    Public Shared Property Newsletter As Boolean
        Get
            Return _Newsletter
        End Get
        Set(value As Boolean)
            _Newsletter = value
        End Set
    End Property

    Public Shared Property EmailCourse As Boolean
        Get
            Return _EmailCourse
        End Get
        Set(value As Boolean)
            _EmailCourse = value
        End Set
    End Property

    Public Shared Sub SaveMPUpdateData(ByVal act As String, ByVal ActivationKey As String, ByVal ComputerKey As String, ByVal InternetActivation As Boolean)

        ' Must run first, because it deletes any earlier file and writes the Action line, so the
        ' lines below append to a fresh file.
        SaveMPUpdateData(act)

        ' Booleans are written with ToString as True or False, which CBool in ReadMPUpdateData
        ' converts back.
        My.Computer.FileSystem.WriteAllText(_mpupdateSettingsFile, _
                                            "InternetActivation," & InternetActivation.ToString() & Environment.NewLine, True)
        My.Computer.FileSystem.WriteAllText(_mpupdateSettingsFile, _
                                            "ActivationKey," & ActivationKey & Environment.NewLine, True)
        My.Computer.FileSystem.WriteAllText(_mpupdateSettingsFile, _
                                            "ComputerKey," & ComputerKey & Environment.NewLine, True)

    End Sub

    ''' <summary>
    ''' EmailCourse and Newsletter arrive as strings and are written as given, so they must be text
    ''' that CBool accepts, such as "True", or reading the file back throws.
    ''' </summary>
    Public Shared Sub SaveMPUpdateData(ByVal act As String, ByVal firstName As String, ByVal lastName As String, _
                                        ByVal emailAddress As String, ByVal phone As String, ByVal FoundVia As String, _
                                        ByVal EmailCourse As String, ByVal Newsletter As String)
        SaveMPUpdateData(act)

        My.Computer.FileSystem.WriteAllText(_mpupdateSettingsFile, _
                                            "FirstName," & firstName & Environment.NewLine, True)
        My.Computer.FileSystem.WriteAllText(_mpupdateSettingsFile, _
                                            "LastName," & lastName & Environment.NewLine, True)
        My.Computer.FileSystem.WriteAllText(_mpupdateSettingsFile, _
                                            "FoundVia," & FoundVia & Environment.NewLine, True)
        My.Computer.FileSystem.WriteAllText(_mpupdateSettingsFile, _
                                            "Email," & emailAddress & Environment.NewLine, True)
        My.Computer.FileSystem.WriteAllText(_mpupdateSettingsFile, _
                                            "Phone," & phone & Environment.NewLine, True)
        My.Computer.FileSystem.WriteAllText(_mpupdateSettingsFile, _
                                            "EmailCourse," & EmailCourse & Environment.NewLine, True)
        ' The last line is written without a trailing newline.
        My.Computer.FileSystem.WriteAllText(_mpupdateSettingsFile, _
                                            "Newsletter," & Newsletter, True)
    End Sub

    Public Shared Sub SaveMPUpdateData(ByVal act As String)
        ' Removing the file makes the appends that follow start a new set of lines instead of
        ' adding to old data.
        DeleteFile()

        ' WriteAllText with append True creates the file when it is missing, so this line begins
        ' the new file.
        My.Computer.FileSystem.WriteAllText(_mpupdateSettingsFile, _
                                            "Action," & act & Environment.NewLine, True)
    End Sub

    Public Shared Sub DeleteFile()
        ' Does nothing when the file does not exist, so it can be called before any save.
        If (System.IO.File.Exists(_mpupdateSettingsFile)) Then
            System.IO.File.Delete(_mpupdateSettingsFile)
        End If
    End Sub

    ''' <summary>
    ''' Reads each key,value line and sets the matching shared field; a later line with the same key
    ''' overwrites an earlier one, and unknown keys are ignored.
    ''' </summary>
    Public Shared Sub ReadMPUpdateData()
        Dim Values() As String

        ' Opening the parser throws if the file does not exist, so a save must have run first.
        Using Parser As New TextFieldParser(_mpupdateSettingsFile)
            Parser.SetDelimiters(",")

            While Not Parser.EndOfData
                ' Each line must contain a comma, because a line with a single field makes
                ' Values(1) fail.
                Values = Parser.ReadFields()
                Select Case Values(0)
                    Case "Action"
                        ' Set through the property, which has the same effect as assigning _Action
                        ' directly.
                        Action = Values(1)
                    Case "ActivationKey"
                        _ActivationKey = Values(1)
                    Case "ComputerKey"
                        _ComputerKey = Values(1)
                    Case "FoundVia"
                        _FoundVia = Values(1)
                    Case "Email"
                        _Email = Values(1)
                    Case "UserFullName"
                        _FullName = Values(1)
                    Case "FirstName"
                        _FirstName = Values(1)
                    Case "LastName"
                        _LastName = Values(1)
                    Case "Phone"
                        _Phone = Values(1)
                    Case "InternetActivation"
                        ' CBool converts the "True" or "False" text written by the save methods;
                        ' other text throws.
                        _InternetActivation = CBool(Values(1))
                    Case "Newsletter"
                        _Newsletter = CBool(Values(1))
                    Case "EmailCourse"
                        _EmailCourse = CBool(Values(1))
                End Select

            End While
        End Using
    End Sub
End Class
