' Adds an Id key to the inherited Command. This is the same key RegisterClientIdRequest writes,
' not the ClientID that DeregisterClientIDRequest uses.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class UnregisterClientIdReqest
    Inherits CommandBase
    Protected _Id As String
    ' Identifer of the cash register
    <JsonProperty("Id")>
    Public Property Id As String
        Get
            Return _Id
        End Get
        Set(ByVal value As String)
            _Id = value
        End Set
    End Property

End Class
