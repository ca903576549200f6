' Reads the transaction-limit reply holding Command, Status and MaxNumberOfTransactions, all as
' strings.
Imports Newtonsoft.Json

<JsonObject(MemberSerialization.OptIn)>
Public Class GetMaxNumberOTransactionsResponse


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

    ' Max Transaction Number
    Protected _MaxNumberOfTransactions As String
    ''' <summary>
    ''' Parse before comparing with a current count: as strings, "10" sorts before "9", so a text
    ''' comparison gives the wrong order once the numbers differ in length.
    ''' </summary>
    <JsonProperty("MaxNumberOfTransactions")>
    Public Property MaxNumberOfTransactions As String
        Get
            Return _MaxNumberOfTransactions
        End Get
        Set(ByVal value As String)
            _MaxNumberOfTransactions = value
        End Set
    End Property

    Public Sub New()
    End Sub

End Class
