' JSON body asking for the export with the given numeric ID to be aborted.
Imports Newtonsoft.Json

Public Class ExportAbortRequest
    <JsonProperty("Command")>
    Public Property Command As String
    <JsonProperty("ExportID")>
    Public Property ExportID As UInteger
End Class
