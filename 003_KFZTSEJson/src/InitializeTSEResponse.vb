' Reads the reply to initializing the device into Command and Status strings. Under OptIn, only
' these two JsonProperty members take part in reading and writing.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class InitializeTSEResponse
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
