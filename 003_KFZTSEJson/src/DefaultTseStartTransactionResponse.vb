' Extends the StartTransactionResponse keys with PaymentID. A reply without that key leaves
' PaymentID Nothing, while the inherited keys still fill.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class DefaultTseStartTransactionResponse

    Inherits StartTransactionResponse

    Protected _PaymentID As String
    ' ID for the current Process.
    <JsonProperty("PaymentID")>
    Public Property PaymentID As String
        Get
            Return _PaymentID
        End Get
        Set(ByVal value As String)
            _PaymentID = value
        End Set
    End Property
    Public Sub New()
    End Sub
End Class
