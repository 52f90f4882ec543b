' Stand-in for QlmLicenseLib, the client of a licence server that can't be had here: a licence
' server that always refuses. Nothing is ever granted, whatever key, setting or date is given,
' and no network call is made.
Imports System.Xml.Linq

Namespace QlmLicenseLib

    Public Interface ILicenseInfo
        Property ActivationKey As String
        Property ComputerKey As String
    End Interface

    Public Class LicenseInfo
        Implements ILicenseInfo

        Public Property ActivationKey As String Implements ILicenseInfo.ActivationKey
        Public Property ComputerKey As String Implements ILicenseInfo.ComputerKey
    End Class

    Public Class QlmLicense
        Implements IDisposable

        ''' <summary>Status bit that the caller reads as an invalid licence.</summary>
        Private Const InvalidLicenseStatus As Integer = 8

        Public Property PublicKey As String
        Public Property CommunicationEncryptionKey As String
        Public Property LimitTerminalServerInstances As Boolean
        Public Property UseProxyServer As Boolean
        Public Property ProxyDomain As String
        Public Property ProxyUser As String
        Public Property ProxyPassword As String

        Public ReadOnly Property DaysLeft As Integer
            Get
                ' Always 0 here, whereas the real library reports the days left on the licence.
                Return 0
            End Get
        End Property

        ''' <summary>
        ''' Every argument is ignored here, whereas the real library records the product that later
        ''' validation and server calls refer to.
        ''' </summary>
        Public Sub DefineProduct(ByVal productID As Integer, ByVal productName As String, ByVal majorVersion As Integer,
                                 ByVal minorVersion As Integer, ByVal encryptionKey As String, ByVal guid As String)
        End Sub

        Public Function ValidateFile(ByVal path As String) As Boolean
            Return False
        End Function

        Public Function ValidateLicenseEx(ByVal computerKey As String, ByVal computerName As String) As String
            Return String.Empty
        End Function

        Public Function GetStatus() As Integer
            Return InvalidLicenseStatus
        End Function

        Public Sub AddUser(ByVal productID As String, ByVal fullName As String, ByVal email As String, ByVal phone As String,
                           ByVal fax As String, ByVal company As String, ByVal address1 As String, ByVal address2 As String,
                           ByVal city As String, ByVal state As String, ByVal zip As String, ByVal title As String,
                           ByVal country As String, ByVal userData1 As String, ByVal foundVia As String,
                           ByVal subscribe As Boolean, ByRef response As String)
            ' No server is contacted: the response is a refused element naming the call, which
            ' ParseResults turns back into its text.
            response = Refusal("AddUser")
        End Sub

        Public Sub ActivateLicenseForUser(ByVal productID As String, ByVal activationKey As String, ByVal email As String,
                                          ByVal computerID As String, ByVal computerName As String, ByVal vendor As String,
                                          ByVal userData1 As String, ByVal affiliateID As String, ByRef response As String)
            response = Refusal("ActivateLicenseForUser")
        End Sub

        Public Sub CreateActivationKeyWithExpiryDate(ByVal productID As String, ByVal email As String, ByVal majorVersion As Integer,
                                                     ByVal quantity As Integer, ByVal useMultipleActivationsKey As Boolean,
                                                     ByVal vendor As String, ByVal userData1 As String, ByVal affiliateID As String,
                                                     ByVal features As String, ByVal expiryDate As Date, ByVal expiryDuration As Integer,
                                                     ByRef response As String)
            response = Refusal("CreateActivationKeyWithExpiryDate")
        End Sub

        Public Sub ReleaseLicense(ByVal productID As String, ByVal activationKey As String, ByVal computerID As String,
                                  ByRef response As String)
            response = Refusal("ReleaseLicense")
        End Sub

        Public Sub GetDataSet(ByVal productID As String, ByVal query As String, ByRef data As String, ByRef errorMessage As String)
            data = String.Empty
            errorMessage = RefusalText("GetDataSet")
        End Sub

        Public Sub GetUserData(ByVal productID As String, ByVal activationKey As String, ByRef data As String)
            data = String.Empty
        End Sub

        ''' <summary>Date.MinValue: no maintenance plan.</summary>
        Public Function GetMaintenancePlanRenewalDate(ByVal productID As String, ByVal activationKey As String) As Date
            Return Date.MinValue
        End Function

        ''' <summary>
        ''' Reads a server reply: a refusal gives its text, an empty reply says that none came.
        ''' </summary>
        Public Function ParseResults(ByVal response As String, ByVal info As ILicenseInfo, ByRef message As String) As Boolean
            ' Returns False for every reply here, whereas the real library returns True on a
            ' successful reply and fills info from it.
            If String.IsNullOrEmpty(response) Then
                message = "No reply came from the licence server."
            Else
                message = XElement.Parse(response).Value
            End If
            Return False
        End Function

        Private Shared Function Refusal(ByVal callName As String) As String
            Return New XElement("refused", New XAttribute("call", callName), RefusalText(callName)).ToString()
        End Function

        Private Shared Function RefusalText(ByVal callName As String) As String
            Return String.Format("The licence server refused {0}: it grants nothing.", callName)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
