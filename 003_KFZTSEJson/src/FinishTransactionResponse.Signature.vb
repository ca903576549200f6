' Signature fields of the JSON reply for a finished transaction: the counter, the signature text
' and the log time.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Partial Public Class FinishTransactionResponse
    <JsonProperty("SignatureCounter")>
    Public Property SignatureCounter As Integer
    <JsonProperty("Signature")>
    Public Property Signature As String
    ''' <summary>
    ''' The log time is kept as raw text and is never parsed into a date here.
    ''' </summary>
    <JsonProperty("LogTime")>
    Public Property LogTime As String

End Class
