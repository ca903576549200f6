' Sends a Command-only JSON object, as CommandBase does, but stands apart from it with a Private
' field, so it is not a CommandBase.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class PingPongTSERequest
    Private _Command As String
    <JsonProperty("Command")>
    Public Property Command As String
        Get
            Return _Command
        End Get
        Set(ByVal value As String)
            _Command = value
        End Set
    End Property

    Public Sub New()
    End Sub

End Class
