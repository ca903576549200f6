' Reuses CancelRequest unchanged, so Command, ClientID and TransactionOrPaymentID are its only
' keys.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetTransactionRequest
    Inherits CancelRequest
End Class
