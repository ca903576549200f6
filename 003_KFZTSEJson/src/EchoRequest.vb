' Adds a Message key to the inherited Command. EchoResponse has an EchoedMessage key that a caller
' can compare with it.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class EchoRequest
    Inherits CommandBase
    ' Properties
    Protected _Message As String

    <JsonProperty("Message")>
    Public Property Message As String
        Get
            Return _Message
        End Get
        Set(ByVal value As String)
            _Message = value
        End Set
    End Property

    Public Sub New()
    End Sub
End Class
