' Adds TransactionNumber, as a string, to the StartTransactionResponse keys. A reply without it
' leaves the number Nothing, while the other keys still fill.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class TseStartTransactionResponse

    Inherits StartTransactionResponse

    Protected _TransactionNumber As String
    <JsonProperty("TransactionNumber")>
    Public Property TransactionNumber As String
        Get
            Return _TransactionNumber
        End Get
        Set(ByVal value As String)
            _TransactionNumber = value
        End Set
    End Property
    Public Sub New()
    End Sub
End Class
