Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class FinishTransactionResponse
    <JsonProperty("Command")>
    Public Property Command As String
    <JsonProperty("Status")>
    Public Property Status As String
    ''' <summary>
    ''' Signed Integer: 0 when absent; a counter above Integer.MaxValue fails deserialization.
    ''' </summary>
    <JsonProperty("SignatureCounter")>
    Public Property SignatureCounter As Integer
    <JsonProperty("Signature")>
    Public Property Signature As String
    <JsonProperty("LogTime")>
    Public Property LogTime As String

End Class
