' Properties of the JSON body for finishing a transaction, keyed by client ID and transaction
' number, with typed data and a password. Under OptIn, only members tagged with JsonProperty are
' serialized.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Partial Public Class FinishTransactionRequest
    <JsonProperty("Command")>
    Public Property Command As String
    <JsonProperty("ClientID")>
    Public Property ClientID As String
    <JsonProperty("TransactionNumber")>
    Public Property TransactionNumber As Integer
    ''' <summary>
    ''' The JSON key is spelled "Typ", not "Type".
    ''' </summary>
    <JsonProperty("Typ")>
    Public Property Typ As String
    <JsonProperty("Data")>
    Public Property Data As String
    <JsonProperty("Password")>
    Public Property Password As String
End Class
