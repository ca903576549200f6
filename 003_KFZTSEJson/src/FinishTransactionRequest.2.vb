Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn, ItemNullValueHandling:=NullValueHandling.Ignore)>
Partial Public Class FinishTransactionRequest
    <JsonProperty("TransactionNumber")>
    Public Property TransactionNumber As Integer
    ''' <summary>
    ''' The JSON key is "Typ", not "Type"; the attribute keeps it if the property is renamed.
    ''' </summary>
    <JsonProperty("Typ")>
    Public Property Typ As String
    <JsonProperty("Data")>
    Public Property Data As String
    <JsonProperty("Password")>
    Public Property Password As String
End Class
