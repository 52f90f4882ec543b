' Stand-in for PerceptiveMCAPI, the client of a mailing-list service that can't be reached here.
' listSubscribe does the work locally: it appends the subscriber to a list kept as a text file,
' named after the list id, in the temp folder. No network call is made.
Imports System.IO
Imports PerceptiveMCAPI.EnumValues
Imports PerceptiveMCAPI.Types

Namespace PerceptiveMCAPI.EnumValues

    Public Enum AccessType
        xml
    End Enum

    Public Enum OutputType
        json
    End Enum

End Namespace

Namespace PerceptiveMCAPI.Types

    Public Class listSubscribeParms
        Public Property apikey As String
        Public Property id As String
        Public Property double_optin As Boolean
        Public Property email_address As String
        Public Property merge_vars As New Dictionary(Of String, Object)
    End Class

    Public Class listSubscribeInput
        Public Property api_Validate As Boolean
        Public Property api_AccessType As AccessType
        Public Property api_OutputType As OutputType
        Public Property api_SecureAccess As Boolean
        Public Property parms As New listSubscribeParms
    End Class

End Namespace

Namespace PerceptiveMCAPI.Methods

    Public Class listSubscribe
        Private ReadOnly _input As listSubscribeInput

        Public Sub New(ByVal input As listSubscribeInput)
            _input = input
        End Sub

        ''' <summary>
        ''' Appends one line to the list: the email, then each merge var as NAME=value, tab-separated.
        ''' </summary>
        Public Sub Execute()
            Dim p = _input.parms
            If _input.api_Validate Then
                Dim missing = New Dictionary(Of String, String) From {{"apikey", p.apikey}, {"id", p.id}, {"email_address", p.email_address}}.
                    Where(Function(kv) String.IsNullOrEmpty(kv.Value)).Select(Function(kv) kv.Key).ToArray()
                If missing.Length > 0 Then
                    Throw New ArgumentException("listSubscribe: missing " & String.Join(", ", missing))
                End If
            End If

            Dim fields = New List(Of String) From {p.email_address}
            fields.AddRange(p.merge_vars.Select(Function(kv) kv.Key & "=" & Convert.ToString(kv.Value)))
            File.AppendAllText(Path.Combine(Path.GetTempPath(), p.id & ".txt"), String.Join(vbTab, fields) & Environment.NewLine)
        End Sub
    End Class

End Namespace
