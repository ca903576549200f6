' Reads a device status reply: a State string and a CalendarProperty that may take any JSON shape.
Imports Newtonsoft.Json

Partial Public Class GetDeviceStatusResponse
    ' Device Status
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

    ' Calendar Property
    Protected _CalendarProperty As Object
    ''' <summary>
    ''' Because this is declared As Object, Newtonsoft fills it with a JObject, a JArray, or a boxed
    ''' Long, String or Boolean. Test the type before use.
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
