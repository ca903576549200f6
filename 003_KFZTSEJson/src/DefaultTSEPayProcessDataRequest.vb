' Adds a PaymentID string key to whatever PayProcessDataRequest serializes. The Protected field
' lets further subclasses set it directly.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class DefaultTSEPayProcessDataRequest
    Inherits PayProcessDataRequest
    Protected _PaymentID As String
    <JsonProperty("PaymentID")>
    Public Property PaymentID As String
        Get
            Return _PaymentID
        End Get
        Set(ByVal value As String)
            _PaymentID = value
        End Set
    End Property

End Class
