Imports Newtonsoft.Json

''' <summary>
''' Serializes Command and Id, the same keys as RegisterClientIdRequest.
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class InitializeTSERequest
    Inherits RegisterClientIdRequest
End Class
