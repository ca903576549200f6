Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetDeviceStatusResponse
    ' Executed Command
    Protected _Command As String
    <JsonProperty("Command")>
    Public Property Command As String
        Get
            Return _Command
        End Get
        Set(ByVal value As String)
            _Command = value
        End Set
    End Property

    Protected _Status As String
    <JsonProperty("Status")>
    Public Property Status As String
        Get
            Return _Status
        End Get
        Set(ByVal value As String)
            _Status = value
        End Set
    End Property

    ' Device Status
    Protected _State As String
    ''' <summary>
    ''' State is free text here. SetDeviceStateRequest sends a key of the same name.
    ''' </summary>
    <JsonProperty("State")>
    Public Property State As String
        Get
            Return _State
        End Get
        Set(ByVal value As String)
            _State = value
        End Set
    End Property

    ' Calendar Property
    Protected _CalendarProperty As Object
    ''' <summary>
    ''' Typed Object, so Json.NET fills it with a JObject, JArray or primitive value as received.
    ''' Check the type before casting.
    ''' </summary>
    <JsonProperty("CalendarProperty")>
    Public Property CalendarProperty As Object
        Get
            Return _CalendarProperty
        End Get
        Set(ByVal value As Object)
            _CalendarProperty = value
        End Set
    End Property

    Public Sub New()
    End Sub

End Class
