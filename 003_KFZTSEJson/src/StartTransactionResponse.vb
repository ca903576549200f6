' Reads the reply to a transaction start: Command, Status, Time, TSETime and QRCode, all strings.
' TseStartTransactionResponse and DefaultTseStartTransactionResponse each add one key on top. The
' Protected fields let those subclasses set these values directly.
Imports Newtonsoft.Json

Partial Public Class StartTransactionResponse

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

    ' Status of the Transaction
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
    ''' Time and TSETime are kept as raw text, with no date format parsed here. Callers choose the
    ''' parsing, and a missing key gives Nothing.
    ''' </summary>
    Protected _Time As String
    <JsonProperty("Time")>
    Public Property Time As String
        Get
            Return _Time
        End Get
        Set(ByVal value As String)
            _Time = value
        End Set
    End Property


    Protected _TSETime As String
    <JsonProperty("TSETime")>
    Public Property TSETime As String
        Get
            Return _TSETime
        End Get
        Set(ByVal value As String)
            _TSETime = value
        End Set
    End Property


    ' QrCode from StartTransaction
    Protected _QRCode As String
    <JsonProperty("QRCode")>
    Public Property QRCode As String
        Get
            Return _QRCode
        End Get
        Set(ByVal value As String)
            _QRCode = value
        End Set
    End Property


End Class
