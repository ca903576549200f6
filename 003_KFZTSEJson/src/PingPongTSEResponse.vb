' Holds the answer to PingPongTSERequest: the Command that ran and its Status, both strings with
' Private backing fields. Nothing else from the reply is kept.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class PingPongTSEResponse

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

    Private _Status As String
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
