' Reads a login reply into Command and Status strings. It declares no Code or Desc, so under
' default serializer settings such keys in a reply are skipped.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class AutenticateUserResponse
    ' Executed Command
    Protected _Command As String
    <JsonProperty("Command")>
    Public Property Command As String
        Get
            Return _Command
        End Get
        Set(ByVal value As String)
            _Command = value
        End Set
    End Property
    ''' <summary>
    ''' A reply without a Status key leaves this Nothing, not an empty string.
    ''' </summary>
    Protected _Status As String
    <JsonProperty("Status")>
    Public Property Status As String
        Get
            Return _Status
        End Get
        Set(ByVal value As String)
            _Status = value
        End Set
    End Property

    Public Sub New()
    End Sub
End Class
