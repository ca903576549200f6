Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports KFZTSEJson
Imports Newtonsoft.Json

''' <summary>
''' Exchanges JSON commands with a TSE over a TLS-wrapped TCP socket, framing each outgoing message
''' between STX and ETX bytes. The public methods only forward to private secure versions, which
''' share the socket, network stream and TLS stream fields. SendReceiveTSE connects when
''' clientSocket is Nothing, optionally sends a client-ID message first, then sends the command and
''' reads reply lines until the matching command reply, an error line, a blank line or an empty
''' read. Log lines and device events leave through the WriteProto and CheckEvents events, and a
''' connection failure clears all three fields so the next call reconnects.
''' </summary>
Public Class TSESendReceive

    'Client basic parameters
    '-----------------------
    Public clientSocket As Socket = Nothing
    ''' <summary>
    ''' These three fields are set together on connect and cleared together on disconnect or
    ''' failure; sslStream sits on networkStream, which sits on clientSocket.
    ''' </summary>
    Private networkStream As NetworkStream = Nothing
    Private sslStream As SslStream = Nothing

    'Define Print Event messages
    '---------------------------
    Public Event WriteProto(ByVal messageLevel As String, ByVal messageContent As String)
    ''' <summary>
    ''' Raised with each reply line containing "Event":", alongside a WriteProto INFO line for the
    ''' same text.
    ''' </summary>
    Public Event CheckEvents(ByVal returnMessage As String)

    'TSE Connect SSL
    '---------------
    Public Sub ConnectTSE(remoteName As String, ByVal remotePort As Integer)
        ' Failure is not thrown to the caller; it is only reported through WriteProto, and
        ' clientSocket is left Nothing afterwards.
        ConnectTSESecure(remoteName, remotePort)
    End Sub

    'TSE Disconnect SSL
    '------------------
    Public Sub DisconnectTSE()
        DisconnectTSESecure()
    End Sub


    'TSE Send Receive SSL
    '----------------------
    Public Function SendReceiveTSE(remoteName As String, ByVal remotePort As Integer, jsonMessage As String, clientIDMessage As String, jsonCommand As String) As String
        SendReceiveTSE = SendReceiveTSESecure(remoteName, remotePort, jsonMessage, clientIDMessage, jsonCommand)
    End Function

    'TSE Connect (SSL version)
    '-------------------------
    Private Sub ConnectTSESecure(remoteName As String, remotePort As Integer)

        Try
            'Client Verbindung initiieren
            clientSocket = New Socket(SocketType.Stream, ProtocolType.Tcp)
            clientSocket.Connect(remoteName, remotePort)
            networkStream = New NetworkStream(clientSocket)

            'Client Verbindung SSL Streams initiieren
            Dim validationCallback As New RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate)
            ' Passing True leaves networkStream open when sslStream is disposed, so the connection
            ' is closed through clientSocket in DisconnectTSESecure.
            sslStream = New SslStream(networkStream, True, validationCallback)
            ' remoteName is also the expected server host name for the handshake; a failed
            ' handshake throws into the catch below, which clears all connection fields.
            sslStream.AuthenticateAsClient(remoteName)

        Catch socketException As Exception
            RaiseEvent WriteProto("ERROR", "Verbindung öffnen: Es ist ein Socket-Fehler aufgetreten - " + socketException.Message)
            'Socket schliessen, damit der nächste Aufruf neu verbindet
            DisconnectTSESecure()
        End Try
    End Sub

    'TSE - Validate Server Certificate Callback
    '------------------------------------------
    Private Function ValidateServerCertificate(sender As Object, certificate As System.Security.Cryptography.X509Certificates.X509Certificate, chain As System.Security.Cryptography.X509Certificates.X509Chain, sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        Try
            ' Returns False only when the flags equal RemoteCertificateNotAvailable alone; any
            ' other value, including None or combined flags, returns True.
            If sslPolicyErrors <> System.Net.Security.SslPolicyErrors.RemoteCertificateNotAvailable Then ValidateServerCertificate = True Else ValidateServerCertificate = False
        Catch certificateException As Exception
            RaiseEvent WriteProto("ERROR", "Verbindung öffnen: Es ist ein Zertifikatsfehler aufgetreten - " + certificateException.Message)
            ValidateServerCertificate = False
        End Try
    End Function

    'TSE Disconnect (SSL version)
    '----------------------------
    Private Sub DisconnectTSESecure()
        ' Nulling the fields is what makes SendReceiveTSESecure connect again on its next call, so
        ' it happens whether or not Close throws.
        Try
            'Socket schliessen
            If Not IsNothing(clientSocket) Then clientSocket.Close()
            clientSocket = Nothing
            networkStream = Nothing
            sslStream = Nothing
        Catch socketException As Exception
            clientSocket = Nothing
            networkStream = Nothing
            sslStream = Nothing
            RaiseEvent WriteProto("ERROR", "Verbindung schliessen: Es ist ein Socket-Fehler aufgetreten - " + socketException.Message)
        End Try
    End Sub

    'Send Receive SSL TSE Message
    '----------------------------
    Private Function SendReceiveTSESecure(remoteName As String, remotePort As Integer, jsonMessage As String, clientIDMessage As String, jsonCommand As String) As String

        Dim receivedRetMessage As String = ""
        Dim receivedMessage As String = ""
        Dim jsonLines() As String
        ' Replies are split on CRLF first; the LF delimiter is only a fallback when that yields
        ' fewer than two parts.
        Dim delimiter() As String = {vbCrLf}
        Dim delimiter2() As Char = {Chr(10)}
        ' Becomes True once the SetDefaultClientID reply arrives while a client-ID message was
        ' sent, so reading continues past blank lines and empty reads until the real command reply
        ' or an error clears it.
        Dim bClientIDMessage As Boolean = False

        'Daten senden
        '------------
        If clientIDMessage <> "" Then RaiseEvent WriteProto("INFO", clientIDMessage)
        RaiseEvent WriteProto("INFO", jsonMessage)

        'Wenn keine Verbindung da ist, versuchen aufzubauen
        '--------------------------------------------------
        If IsNothing(clientSocket) Then
            ConnectTSESecure(remoteName, remotePort)
            ' When connecting fails, nothing is sent and an empty string is returned; both
            ' messages were already logged above.
            If IsNothing(clientSocket) OrElse IsNothing(sslStream) Then
                SendReceiveTSESecure = receivedRetMessage
                Exit Function
            End If
        End If

        Try
            If clientSocket IsNot Nothing AndAlso sslStream IsNot Nothing Then

                ' A 5-second timeout makes a silent device throw an IOException, caught below, so
                ' the call returns whatever reply was matched so far.
                sslStream.ReadTimeout = 5000
                sslStream.WriteTimeout = 5000
                If clientIDMessage <> "" Then 'Nachricht senden
                    Dim bDataA As Byte() = FormatBuffer(clientIDMessage)
                    sslStream.Write(bDataA, 0, bDataA.Length)
                    sslStream.Flush()
                End If

                ' For example, FormatBuffer("{}") yields four bytes: 2, '{', '}', 3.
                Dim bData As Byte() = FormatBuffer(jsonMessage)
                sslStream.Write(bData, 0, bData.Length)
                sslStream.Flush()

                'Daten empfangen
                '---------------
                Do
                    'Message lesen
                    receivedMessage = ReadMessageSecure(sslStream)
                    ' An empty or whitespace-only read ends the loop, unless a client-ID reply is
                    ' pending; then it keeps reading until Poll reports the socket readable with
                    ' no bytes available, meaning the peer closed.
                    If receivedMessage.Trim <> String.Empty Then
                        'Antwort splitten
                        jsonLines = receivedMessage.Split(delimiter, StringSplitOptions.None)
                        ' For example, "a" & vbLf & "b" gives one part when split on CRLF, so the
                        ' LF split produces the two lines.
                        If jsonLines.Length < 2 Then jsonLines = receivedMessage.Split(delimiter2)
                        'json Zeilen lesen
                        For Each jsonLine As String In jsonLines
                            'Fehlermeldung?
                            If Regex.IsMatch(jsonLine, "Status"":""Error", RegexOptions.IgnoreCase) Then
                                'Datei deserializen
                                Dim Content As ErrorTSEResponse = JsonConvert.DeserializeObject(Of ErrorTSEResponse)(jsonLine)
                                'Fehlermeldung ausgeben und Schleife abbrechen
                                RaiseEvent WriteProto("ERROR", "Es ist ein Fehler aufgetreten - Kommando: " & Content.Command & " Fehlercode: " & Content.Code & " - Beschreibung: " & Content.Desc)
                                ' An error line discards any reply matched so far and stops
                                ' reading; Exit Do leaves both the For Each and the Do loop.
                                bClientIDMessage = False
                                receivedRetMessage = ""
                                receivedMessage = ""
                                If jsonCommand = "StartTransaction" Then
                                    ' Only for StartTransaction does this error code produce a
                                    ' non-empty result, the literal "UpdateTimeRequested".
                                    If Content.Code = ErrorDefinition.ERROR_TIME_NOT_SET Then receivedRetMessage = "UpdateTimeRequested"
                                End If
                                Exit Do

                            End If

                            'Event Antwort?
                            If Regex.IsMatch(jsonLine, """Event"":""", RegexOptions.IgnoreCase) Then
                                RaiseEvent WriteProto("INFO", jsonLine)
                                RaiseEvent CheckEvents(jsonLine)
                                receivedMessage = ""
                            ElseIf Regex.IsMatch(jsonLine, """Command"":""", RegexOptions.IgnoreCase) Then

                                'Antwort bestimmen
                                RaiseEvent WriteProto("INFO", jsonLine)
                                ' jsonCommand is used as a case-insensitive regex pattern, so any
                                ' command line containing it matches, and a later matching line
                                ' overwrites an earlier one.
                                If Regex.IsMatch(jsonLine, jsonCommand, RegexOptions.IgnoreCase) Then
                                    receivedRetMessage = jsonLine
                                    bClientIDMessage = False
                                End If

                                'ClientID gesetzt?
                                If Regex.IsMatch(jsonLine, """Command"":""SetDefaultClientID", RegexOptions.IgnoreCase) And clientIDMessage <> "" Then bClientIDMessage = True

                            Else
                                'kein command und kein Event? - Dann Steuerzeichen löschen
                                If jsonLine.Trim = String.Empty Then
                                    ' A blank part, such as the empty string after a trailing
                                    ' CRLF, ends reading unless the client-ID reply is still
                                    ' awaiting the command reply.
                                    If Not bClientIDMessage Then Exit Do
                                End If

                            End If
                        Next

                    Else
                        'Kein Lesen, da keine Rückantwort der TSE? Hat die TSE die Verbindung geschlossen, kommt keine mehr
                        If Not bClientIDMessage OrElse (clientSocket.Poll(0, SelectMode.SelectRead) AndAlso clientSocket.Available = 0) Then Exit Do
                    End If
                Loop

            Else
                RaiseEvent WriteProto("ERROR", "Verbindungsaufbau nicht möglich: Es ist ein Socket-Fehler aufgetreten")
            End If
        Catch socketException As Exception
            RaiseEvent WriteProto("ERROR", "Verbindung Daten senden: Es ist ein Socket-Fehler aufgetreten - " + socketException.Message)
        End Try

        ' Trim removes the spaces that ReadMessageSecure put in place of STX and ETX.
        SendReceiveTSESecure = receivedRetMessage.Trim

    End Function

    'Read Server Response String (SSL)
    '---------------------------------
    Private Shared Function ReadMessageSecure(ByVal sslStream As SslStream) As String

        ' Read the  message sent by the server.
        Dim messageData(2047) As Byte, i As Integer
        Dim messageBuilder As New StringBuilder()
        Dim bytes As Integer = -1
        Dim bFound As Boolean = False

        ' lesen
        Do
            'Daten aus dem Stream lesen
            bytes = sslStream.Read(messageData, 0, messageData.Length)

            'Steuerzeichen rausloeschen
            For i = 0 To messageData.Length - 1
                ' STX and ETX become spaces, and a zero byte ends reading after this chunk; the
                ' scan covers the whole 2048-byte buffer, so after a short first read its
                ' untouched zero tail also sets bFound.
                If messageData(i) = 2 Then
                    messageData(i) = 32
                ElseIf messageData(i) = 3 Then
                    messageData(i) = 32
                ElseIf messageData(i) = 0 Then
                    bFound = True
                End If
            Next i

            'daten konvertieren
            If (bytes < messageData.Length) Then bFound = True
            ' A chunk shorter than the buffer also ends the loop: a 2048-byte read reads again,
            ' while a 100-byte read or a 0-byte read at stream end returns what was collected.
            Dim decoder As Decoder = System.Text.Encoding.ASCII.GetDecoder()
            ' Only the bytes actually read are decoded; the ASCII decoder turns bytes above 127
            ' into '?'.
            Dim chars(decoder.GetCharCount(messageData, 0, bytes) - 1) As Char
            decoder.GetChars(messageData, 0, bytes, chars, 0)
            messageBuilder.Append(chars)

        Loop While Not bFound 'wenn Ende gefunden, Schleife verlassen

        Return messageBuilder.ToString

    End Function

    'Puffer fertigstellen
    '--------------------
    Private Function FormatBuffer(ByVal message As String) As Byte()

        Dim dataArray As Byte()
        Dim bufferArray As Byte()

        dataArray = System.Text.Encoding.ASCII.GetBytes(message)
        ' The upper bound Length + 1 gives Length + 2 elements, one extra at each end for STX and
        ' ETX; characters outside ASCII are encoded as '?'.
        ReDim bufferArray(dataArray.Length + 1)

        'Daten in Puffer uebertragen
        bufferArray(0) = 2 'STX
        Array.Copy(dataArray, 0, bufferArray, 1, dataArray.Length)
        bufferArray(bufferArray.Length - 1) = 3 'ETX
        FormatBuffer = bufferArray
    End Function

End Class
