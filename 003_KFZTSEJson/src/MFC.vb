' JSON object with a numeric status, an error code and a fiscal-mode flag.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class MFC

    <JsonProperty("Status")>
    Public Property Status As Integer
    ''' <summary>
    ''' The property is named MFCError, but it maps to the JSON key "Error".
    ''' </summary>
    <JsonProperty("Error")>
    Public Property MFCError As Integer
    <JsonProperty("FiscalMode")>
    Public Property FiscalMode As Boolean
End Class
