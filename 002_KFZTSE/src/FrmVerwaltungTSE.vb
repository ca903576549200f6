' Holds the state that a Windows Forms form shares across its handlers: where the device is
' reached (address and port), a socket with network and SSL stream fields, NLog file logging
' setup, and JSON settings and strings kept for export exchanges.
Imports KFZTSEJson
Imports NLog
Imports System.Net.Sockets
Imports Newtonsoft.Json
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmVerwaltungTSE
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents BtnResetOpenTransactions As System.Windows.Forms.Button
    Friend WithEvents TxtMeldungResetOpenTransaction As System.Windows.Forms.TextBox
    Friend WithEvents BtnInfoTSE As System.Windows.Forms.Button

    Dim config As NLog.Config.LoggingConfiguration
    ''' <summary>
    ''' In NLog, a FileTarget writes nothing until it is added to a LoggingConfiguration and that
    ''' configuration is assigned to LogManager.Configuration.
    ''' </summary>
    Dim logfile As NLog.Targets.FileTarget
    Private SendReceive As KFZTSESendReceive.TSESendReceive
    Private TSEIPAddress As String
    Private TSEPort As Integer
    Public clientSocket As Socket
    Dim networkStream As NetworkStream
    Dim sslStream As SslStream
    Private ExportSettings As Newtonsoft.Json.JsonSerializerSettings
    Private ExportClientIDMessage As String
    Private ExportJsonMessage As String
    Private ExportRetMessage As String
    Private ExportDeleteRetMessage As String
    ''' <summary>
    ''' The numbers of the device's started transactions; Nothing until GetDeviceStatus reports some.
    ''' </summary>
    Private openTransactionNumbers() As Integer
End Class
