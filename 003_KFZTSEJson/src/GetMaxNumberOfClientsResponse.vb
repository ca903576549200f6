' Reads the client-limit reply holding Command, Status and MaxNumberOfClients, each kept as a
' string.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetMaxNumberOfClientsResponse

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

    ' Max Number of Clients
    Protected _MaxNumberOfClients As String
    ''' <summary>
    ''' Convert before comparing with NumberOfClients from GetCurrentNumberOfClientsResponse. As
    ''' text, "10" sorts below "9". A missing key gives Nothing, which Integer.TryParse rejects by
    ''' returning False.
    ''' </summary>
    <JsonProperty("MaxNumberOfClients")>
    Public Property MaxNumberOfClients As String
        Get
            Return _MaxNumberOfClients
        End Get
        Set(ByVal value As String)
            _MaxNumberOfClients = value
        End Set
    End Property

    Public Sub New()
    End Sub
End Class
