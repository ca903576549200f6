' Reads the reply to finishing a transaction: Command, Status, QRcode and LogMessage, all kept as
' strings.
Imports Newtonsoft.Json

Partial Public Class FinishTransactionResponse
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

    ''' <summary>
    ''' This key is written "QRcode", while StartTransactionResponse writes "QRCode". When reading,
    ''' Newtonsoft falls back to a case-insensitive match and accepts either spelling, but the JSON
    ''' it writes keeps this exact case.
    ''' </summary>
    Protected _QRcode As String
    <JsonProperty("QRcode")>
    Public Property QRcode As String
        Get
            Return _QRcode
        End Get
        Set(ByVal value As String)
            _QRcode = value
        End Set
    End Property

    Protected _LogMessage As String
    <JsonProperty("LogMessage")>
    Public Property LogMessage As String
        Get
            Return _LogMessage
        End Get
        Set(ByVal value As String)
            _LogMessage = value
        End Set
    End Property

    Public Sub New()
    End Sub

End Class
