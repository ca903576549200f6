' Reads the reply to unregistering a client as Command and Status strings. Despite the similar
' name, it is a separate class from DeregisterClientIDResponse, with Protected rather than Private
' fields.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class UnRegisterClientIdResponse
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
