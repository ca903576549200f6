' Adds a State string to the inherited Command. The key name matches the State that
' GetDeviceStatusResponse reads.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class SetDeviceStateRequest
    Inherits CommandBase

    Protected _State As String
    <JsonProperty("State")>
    Public Property State As String
        Get
            Return _State
        End Get
        Set(ByVal value As String)
            _State = value
        End Set
    End Property

End Class
