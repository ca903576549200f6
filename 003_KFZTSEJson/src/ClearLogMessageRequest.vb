' Sends only the Command key inherited from CommandBase and declares nothing else.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class ClearLogMessageRequest
    Inherits CommandBase
    Public Sub New()
    End Sub
End Class
