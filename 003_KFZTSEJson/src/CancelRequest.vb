' Adds ClientID and TransactionOrPaymentID to the inherited Command. FinishTransactionRequest,
' StartTransactionRequest, GetPaymentRequest and GetTransactionRequest derive from it, so renaming
' a key here changes all of their JSON.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class CancelRequest
    Inherits CommandBase
    Protected _ClientID As String
    <JsonProperty("ClientID")>
    Public Property ClientID As String
        Get
            Return _ClientID
        End Get
        Set(ByVal value As String)
            _ClientID = value
        End Set
    End Property

    ''' <summary>
    ''' One key holds either kind of identifier, and nothing here tells the two apart.
    ''' </summary>
    Protected _TransactionOrPaymentID As String
    <JsonProperty("TransactionOrPaymentID")>
    Public Property TransactionOrPaymentID As String
        Get
            Return _TransactionOrPaymentID
        End Get
        Set(ByVal value As String)
            _TransactionOrPaymentID = value
        End Set
    End Property

End Class
