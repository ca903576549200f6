' JSON body naming a file target for an export. Without the OptIn attribute, every public property
' is serialized.
Imports Newtonsoft.Json

Public Class ExportToFileRequest
    <JsonProperty("Command")>
    Public Property Command As String
    <JsonProperty("Type")>
    Public Property Type As String

    ''' <summary>
    ''' The key is written as "Filename", with a lowercase n.
    ''' </summary>
    <JsonProperty("Filename")>
    Public Property Filename As String
End Class
