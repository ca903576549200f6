Imports Newtonsoft.Json

''' <summary>
''' Base of DefaultTSEPayProcessDataRequest: the Command key of CommandBase.
''' </summary>
<JsonObject(MemberSerialization.OptIn)>
Public Class PayProcessDataRequest
    Inherits CommandBase
End Class
