' Reads a client-count reply holding Command, Status and NumberOfClients, all as strings.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetCurrentNumberOfClientsResponse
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

    ' Current Number of Clients
    Protected _NumberOfClients As String
    ''' <summary>
    ''' The count stays text: a JSON number 3 is read as "3", so callers must parse it. If the key
    ''' is absent, Integer.Parse throws on Nothing, while Integer.TryParse returns False.
    ''' </summary>
    <JsonProperty("NumberOfClients")>
    Public Property NumberOfClients As String
        Get
            Return _NumberOfClients
        End Get
        Set(ByVal value As String)
            _NumberOfClients = value
        End Set
    End Property

    Public Sub New()
    End Sub

End Class
