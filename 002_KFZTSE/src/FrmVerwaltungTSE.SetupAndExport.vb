' Lets the TSE management form save connection settings, validate them as they are edited, and
' export TSE data to a tar file. Edits in the DgvTSEIP grid are checked and mirrored into
' HashSettings and the DgvFirmen grid. WriteExeConfigInit later writes HashSettings into the
' exe.config as semicolon-joined strings. The export button hands its inputs to the BackWorkExport
' worker through shared fields. GetTarfilesFromHost reads LibServer connection data from a vutil32
' text dump (GetNPARTxt), sends a JSON download-export request, and copies the resulting tar file
' to a place the user picks.
Imports KFZTSESendReceive
Imports Newtonsoft.Json
Imports System.Xml
Imports KFZTSEJson
Imports System.IO
Imports System.Text


Partial Public Class FrmVerwaltungTSE
    Inherits System.Windows.Forms.Form

    ' Export Variablen


    ''' <summary>
    ''' schreibt die Datei KFZTSE.exe.config
    ''' </summary>
    ''' <param name="execfg"></param>
    Private Sub WriteExeConfigInit(ByVal execfg As String)
        ' Every failure in this method is caught and logged, including a locked file or a missing
        ' setting node. The config file is saved only if every step before the Save call succeeds,
        ' so a partial write never reaches disk.
        Try
            ' In den Settingsdateien (app/exe.config) sind auch die Passwörter gespeichert.
            ' Die Exe.config wird nur geschrieben, wenn sich Änderungen angesammelt haben, oder 
            ' wenn die Konfiguration neu aufgesetzt wird.
            '*** Dazu wird *.exe.config gesperrt!!! Der Prozess kann auch von außerhalb beendet werden,
            ' dann bleibt die "config" gesperrt !!!*****

            Dim xmlcfg As New XmlDocument
            Dim xmlnode As XmlNode
            Dim TSESet As String
            Dim mySettings As TSESettings

            Dim SaveFile As Boolean = False
            ' Opening with ReadWrite access is used as a lock probe. If another process holds the
            ' file, the constructor throws and the catch block logs it, so nothing is written.
            Dim myFStr As New FileStream(execfg, FileMode.Open, FileAccess.ReadWrite)

            If myFStr.CanWrite() Then
                ' The probe stream is closed before Load and Save. Otherwise this process's own
                ' handle would block the XmlDocument from reading and writing the same file.
                myFStr.Close()
                xmlcfg.Load(execfg)
                ' Lösche die Notfallkonfigurationen
                xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_1""]/value")
                ' All nine company slots are blanked first, so a company removed from HashSettings
                ' leaves an empty value instead of its old data. If a setting node is missing,
                ' SelectSingleNode returns Nothing, the assignment throws, and the whole save is
                ' abandoned.
                xmlnode.InnerText = ""
                xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_2""]/value")
                xmlnode.InnerText = ""
                xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_3""]/value")
                xmlnode.InnerText = ""
                xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_4""]/value")
                xmlnode.InnerText = ""
                xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_5""]/value")
                xmlnode.InnerText = ""
                xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_6""]/value")
                xmlnode.InnerText = ""
                xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_7""]/value")
                xmlnode.InnerText = ""
                xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_8""]/value")
                xmlnode.InnerText = ""
                xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_9""]/value")
                xmlnode.InnerText = ""

                ' Einträge aus der SettingsHashTable speichern
                For Each mySet As DictionaryEntry In HashSettings
                    ' The value is packed in the fixed order
                    ' IPAdress;Port;AdminPW;TimeAdminPW;DefaultClient;RegisteredClients. Because
                    ' the separator is a semicolon, DgvTSEIP_CellValueChanged rejects semicolons
                    ' in the grid.
                    mySettings = DirectCast(mySet.Value, TSESettings)
                    TSESet = mySettings.IPAdress & ";" & mySettings.Port & ";" & mySettings.AdminPW & ";" &
                        mySettings.TimeAdminPW & ";" & mySettings.DefaultClient & ";" & mySettings.RegisteredClients
                    ' SaveFile is reset for each entry, so only a key that matched a slot is
                    ' logged. Keys other than the strings "1" to "9" are skipped without a log
                    ' entry, and their data is not stored.
                    SaveFile = False

                    Select Case mySet.Key
                        Case "1"
                            xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_1""]/value")
                            xmlnode.InnerText = TSESet
                            SaveFile = True
                        Case "2"
                            xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_2""]/value")
                            xmlnode.InnerText = TSESet
                            SaveFile = True
                        Case "3"
                            xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_3""]/value")
                            xmlnode.InnerText = TSESet
                            SaveFile = True
                        Case "4"
                            xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_4""]/value")
                            xmlnode.InnerText = TSESet
                            SaveFile = True
                        Case "5"
                            xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_5""]/value")
                            xmlnode.InnerText = TSESet
                            SaveFile = True
                        Case "6"
                            xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_6""]/value")
                            xmlnode.InnerText = TSESet
                            SaveFile = True
                        Case "7"
                            xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_7""]/value")
                            xmlnode.InnerText = TSESet
                            SaveFile = True
                        Case "8"
                            xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_8""]/value")
                            xmlnode.InnerText = TSESet
                            SaveFile = True
                        Case "9"
                            xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSERemoteFirma_9""]/value")
                            xmlnode.InnerText = TSESet
                            SaveFile = True
                    End Select

                    If SaveFile Then
                        ' The log line includes only the address and port, not the password fields
                        ' that are in TSESet.
                        WriteProtokoll("INFO", "Einstellungen gespeichert! Firma: " & mySet.Key & " Daten: " & mySettings.IPAdress & ";" & mySettings.Port)
                    End If

                Next

                ' Verschlüsselung beim Webservice verwenden => True
                xmlnode = xmlcfg.DocumentElement.SelectSingleNode("/configuration/applicationSettings/KFZTSE.My.MySettings/setting[@name=""TSEEncrypted""]/value")
                ' The encryption flag is forced to True on every save, regardless of its previous
                ' value. As a result, the following log line always reports "Ja".
                xmlnode.InnerText = "True"
                WriteProtokoll("INFO", "Einstellungen gespeichert! Verschlüsselte Datenübertragung Webservice: " & _
                               IIf(xmlnode.InnerText = "True", "Ja", "Nein"))

                xmlcfg.Save(execfg)
            Else
                myFStr.Close()
            End If
        Catch ex As Exception
            WriteProtokoll("ERROR", "Beim Speichern der Konfiguration ist ein Fehler aufgetreten - " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Wird ausgelöst wenn sich Daten im DgvTSEIP ändern
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub DgvTSEIP_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgvTSEIP.CellValueChanged
        Try
            ' The save button is first enabled and then switched off by any failed check below.
            ' Its final state therefore reflects whether the edited cell passed validation.
            BtnSaveConfig.Enabled = True

            Dim rowInd As Integer = e.RowIndex
            Dim colInd As Integer = e.ColumnIndex
            Dim Firma As String
            Dim IP As String
            Dim Port As String
            Dim Val As String
            Dim Wert As Double

            ' An index of -1 means a header cell was involved. Such events are ignored.
            If rowInd > -1 And colInd > -1 Then
                Firma = CStr(DgvTSEIP(0, rowInd).Value)
                ' Any earlier error mark on this cell is cleared before the new value is checked.
                ' This way a corrected value loses its red marker.
                DgvTSEIP(colInd, rowInd).ErrorText = ""
                ' Wert Prüfen
                If Not DgvTSEIP(colInd, rowInd).Value Is Nothing AndAlso DgvTSEIP(colInd, rowInd).Value <> "" Then
                    Val = CStr(DgvTSEIP(colInd, rowInd).Value)
                    If Val.Contains(";") Then
                        BtnSaveConfig.Enabled = False
                        DgvTSEIP(colInd, rowInd).ErrorText = "Das Zeichen " & ChrW(34) & ";" & ChrW(34) & "(Semikolon) ist nicht erlaubt!"
                    End If
                    ' Column 2 holds the port. A non-numeric entry is treated as 0 so that it
                    ' fails the range check. For example, "abc" gives 0 and "70000" gives 70000,
                    ' and both are rejected, while "8080" passes.
                    If colInd = 2 Then
                        ' PortNr prüfen
                        If IsNumeric(Val) Then
                            Wert = CDbl(Val)
                        Else
                            Wert = 0
                        End If
                        If Wert < 1 Or Wert > 65535 Then
                            BtnSaveConfig.Enabled = False
                            DgvTSEIP(colInd, rowInd).ErrorText = "Der Port hat einen ungültigen Wert (1-65535)!"
                        End If
                    End If
                    ' While the form is loading the grid (isInLoad), programmatic cell changes are
                    ' only validated. They are not copied into HashSettings or DgvFirmen.
                    If Not isInLoad Then
                        If BtnSaveConfig.Enabled Then
                            ' Address and port are always read from columns 1 and 2 of the row,
                            ' whichever column was edited. The stored pair therefore stays
                            ' consistent.
                            IP = CStr(DgvTSEIP(1, rowInd).Value)
                            Port = CStr(DgvTSEIP(2, rowInd).Value)
                            If HashSettings.ContainsKey(Firma) Then
                                Dim Settings As TSESettings = DirectCast(HashSettings(Firma), TSESettings)
                                Settings.IPAdress = IP
                                Settings.Port = Port
                                ' The settings are written back under the same key, which keeps
                                ' the change even if TSESettings is a value type.
                                HashSettings(Firma) = Settings
                            Else
                                ' A company not yet in the table gets fixed default passwords and
                                ' a client name formed from the company key plus "1". For example,
                                ' company "3" becomes client "31".
                                Dim Settings As New TSESettings
                                Settings.IPAdress = IP
                                Settings.Port = Port
                                Settings.AdminPW = "12345"
                                Settings.TimeAdminPW = "12345"
                                Settings.DefaultClient = Firma & "1"
                                Settings.RegisteredClients = Firma & "1"
                                HashSettings.Add(Firma, Settings)
                            End If
                            ' HasChanges marks that edits have built up in HashSettings since the
                            ' last save.
                            HashSettings.HasChanges = True
                            Dim rowFound As Boolean = False
                            For infr As Integer = 0 To DgvFirmen.Rows.Count - 1
                                ' The loop does not stop at the first match, so every DgvFirmen
                                ' row with this company key is updated. A new row is added only if
                                ' none matched.
                                If DgvFirmen(0, infr).Value = Firma Then
                                    DgvFirmen.Rows(infr).SetValues(Firma, IP, Port)
                                    rowFound = True
                                End If
                            Next
                            If Not rowFound Then
                                DgvFirmen.Rows.Add(Firma, IP, Port)
                            End If
                        End If
                    End If
                Else
                    ' DatenRows löschen wenn Ip und Port leer sind
                    If Not isInLoad Then
                        ' This branch runs when the edited cell was emptied. The company is
                        ' removed only when both its IP cell and its port cell are empty. Clearing
                        ' just one of them leaves the entry in place.
                        If DgvTSEIP(1, rowInd).Value Is Nothing OrElse DgvTSEIP(1, rowInd).Value = "" Then
                            If DgvTSEIP(2, rowInd).Value Is Nothing OrElse DgvTSEIP(2, rowInd).Value = "" Then
                                If HashSettings.ContainsKey(Firma) Then
                                    HashSettings.Remove(Firma)
                                    HashSettings.HasChanges = True
                                    For infr As Integer = 0 To DgvFirmen.Rows.Count - 1
                                        If DgvFirmen(0, infr).Value = Firma Then
                                            Dim oRow As DataGridViewRow = DgvFirmen.Rows(infr)
                                            ' Exit For is required here: removing a row shifts the
                                            ' indexes, and the loop bound was computed before the
                                            ' removal.
                                            DgvFirmen.Rows.Remove(oRow)
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            WriteProtokoll("ERROR", "Beim Ändern der Konfiguration ist ein Fehler aufgetreten - " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Die Control im Panel PanelSet initialisieren
    ''' </summary>
    ''' <param name="PanelSet"></param>
    Private Sub InitFieldsInPanel(ByVal PanelSet As Panel)
        ' Only direct children of the panel are visited, so controls nested inside group boxes or
        ' sub-panels are not reset. Text boxes, check boxes, date pickers and list boxes are
        ' cleared or locked and coloured red. AdminStatusCheckBox is skipped.
        For Each ctrl As Control In PanelSet.Controls
            If TypeOf ctrl Is System.Windows.Forms.TextBox Then
                DirectCast(ctrl, System.Windows.Forms.TextBox).ReadOnly = True
                DirectCast(ctrl, System.Windows.Forms.TextBox).BackColor = Color.Red
                DirectCast(ctrl, System.Windows.Forms.TextBox).Text = ""
            ElseIf TypeOf ctrl Is System.Windows.Forms.CheckBox Then
                If DirectCast(ctrl, System.Windows.Forms.CheckBox).Name <> "AdminStatusCheckBox" Then
                    DirectCast(ctrl, System.Windows.Forms.CheckBox).Enabled = False
                    DirectCast(ctrl, System.Windows.Forms.CheckBox).BackColor = Color.Red
                End If
            ElseIf TypeOf ctrl Is System.Windows.Forms.DateTimePicker Then
                DirectCast(ctrl, System.Windows.Forms.DateTimePicker).Enabled = False
                DirectCast(ctrl, System.Windows.Forms.DateTimePicker).CalendarTitleBackColor = Color.Red
                ' The minimum supported date serves as the "no value" state for the date pickers.
                DirectCast(ctrl, System.Windows.Forms.DateTimePicker).Value = DateTimePicker.MinimumDateTime
            ElseIf TypeOf ctrl Is System.Windows.Forms.ListBox Then
                DirectCast(ctrl, System.Windows.Forms.ListBox).BackColor = Color.Red
                DirectCast(ctrl, System.Windows.Forms.ListBox).Items.Clear()
            End If
        Next
    End Sub


    ''' <summary>
    ''' Farben der Controls im Panel PanelSet ändern
    ''' </summary>
    ''' <param name="PanelSet"></param>
    Private Sub SetFieldsInPanel(ByVal PanelSet As Panel)
        ' Colours the same control types as InitFieldsInPanel green, again skipping
        ' AdminStatusCheckBox. Unlike the reset, it does not change ReadOnly, Enabled or any
        ' values.
        For Each ctrl As Control In PanelSet.Controls
            If TypeOf ctrl Is TextBox Then
                DirectCast(ctrl, TextBox).BackColor = Color.GreenYellow
            ElseIf TypeOf ctrl Is CheckBox Then
                If DirectCast(ctrl, CheckBox).Name <> "AdminStatusCheckBox" Then
                    DirectCast(ctrl, CheckBox).BackColor = Color.GreenYellow
                End If
            ElseIf TypeOf ctrl Is DateTimePicker Then
                DirectCast(ctrl, DateTimePicker).CalendarTitleBackColor = Color.GreenYellow
            ElseIf TypeOf ctrl Is System.Windows.Forms.ListBox Then
                DirectCast(ctrl, System.Windows.Forms.ListBox).BackColor = Color.GreenYellow
            End If
        Next
    End Sub

    ''' <summary>
    ''' Tab wechseln
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TabKFZTSE_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabKFZTSE.SelectedIndexChanged
        Try
            If TabKFZTSE.SelectedTab Is TabExport Then
                ' Every time the export tab is selected, a new name of the form TSE- plus a
                ' 14-digit timestamp plus .tar is proposed. It overwrites anything the user typed
                ' there before.
                Me.ExportAllFileNameTextBox.Text = "TSE-" & Format(Now(), "yyyyMMddHHmmss") & ".tar"
            End If

        Catch ex As Exception
            WriteProtokoll("ERROR", "Tab wechseln: Es ist ein Fehler aufgetreten - " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Alle Daten von der TSE auf den Host exportieren
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub BtnExportAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExportAll.Click
        ' A click while the worker is still running is ignored without any message, so two exports
        ' cannot run at once.
        If BackWorkExport.IsBusy <> True Then
            Try
                If Me.ExportAllFileNameTextBox.Text.Trim() = "" Then
                    MessageBox.Show("Es muss ein Dateiname für die Exportdatei angegeben werden!",
                                    Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ExportAllFileNameTextBox.Focus()
                    Exit Sub
                End If

                Me.ExportAllStatusTextBox.Text = ""
                ' The status fields are cleared and turned red before the run, so no result from
                ' an earlier export can be mistaken for the new one.
                Me.ExportAllStatusTextBox.BackColor = Color.Red
                Me.ExportAllIDTextBox.Text = ""
                Me.ExportAllIDTextBox.BackColor = Color.Red
                Me.ExportLoeschStatusTextBox.Text = ""
                Me.ExportLoeschStatusTextBox.BackColor = Color.Red

                ' All other tabs are disabled while the export runs, leaving only the export tab
                ' usable.
                For Each myTabpage As TabPage In TabKFZTSE.TabPages
                    If myTabpage IsNot TabExport Then
                        myTabpage.Enabled = False
                    End If
                Next

                ' These fields are shared with the background worker. The checkbox state is copied
                ' into ExportIsDelete on the UI thread before the worker starts, so the worker
                ' reads a plain field instead of the control.
                ExportRetMessage = ""
                ExportDeleteRetMessage = ""
                ExportIsDelete = ExportRemoveCheckBox.Checked
                BackWorkExport.RunWorkerAsync()

            Catch ex As Exception
                WriteProtokoll("ERROR", "Export: Es ist ein Fehler aufgetreten - " & ex.Message)
            End Try

            ' This runs whether or not the start succeeded, but only when the worker was not
            ' already busy.
            Me.Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' Wenn das CheckFeld angeklickt ist, dann Mitteilung machen dass die Daten auf der TSE gelöscht werden
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ExportRemoveCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExportRemoveCheckBox.CheckedChanged
        ' The dialog asks only when the box becomes checked, and its default button is Cancel.
        ' Unchecking the box never prompts.
        If ExportRemoveCheckBox.Checked AndAlso MessageBox.Show(
            "Sollen alle Daten auf der TSE gelöscht werden?" & vbCrLf &
            "Dieser Vorgang kann nicht rückgängig gemacht werden!", Me.Text,
            MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) =
            Windows.Forms.DialogResult.Cancel Then

            ' Unchecking the box raises this event again, but Checked is now False, so the dialog
            ' does not reappear.
            ExportRemoveCheckBox.Checked = False

        End If
    End Sub

    ''' <summary>
    ''' Die CopyTarFile wird per HandArbeit per LibServer gemacht!!!!!!!!!!!!!
    ''' 1. NPAR-Datei laden und die LibServer-Daten lesen
    ''' 2. Libserver connecten und die CopyTarFile senden
    ''' </summary>
    ''' <param name="ExportTarFileName"></param>
    Private Sub GetTarfilesFromHost(ByVal ExportTarFileName As String)

        ' The steps run in order: vutil32 unloads NPAR-R07.DAT into a text file, the first line
        ' gives the LibServer address and ports, the LibServer connection is initialised and
        ' reconfigured, and a download-export request is sent. Any failed step sets isError and
        ' leads to the manual-copy message at the end.
        Dim vutil As String = Path.Combine(Application.StartupPath, "vutil32.exe")
        Dim NPAR_R07 As String = Path.Combine(Application.StartupPath, "Daten", "NPAR-R07.DAT")
        Dim NPARTxt As String = Path.Combine(Application.StartupPath, "TMP", "NPAR.TXT")
        Dim ExpTar As String = Path.Combine(Application.StartupPath, "TMP", ExportTarFileName)
        Dim DirTar As String = Path.Combine(Application.StartupPath, "Daten", "TSEEXPORT")
        ' DirTar is already a rooted path, so Path.Combine drops StartupPath. SrcTar becomes
        ' DirTar joined with the file name.
        Dim SrcTar As String = Path.Combine(Application.StartupPath, DirTar, ExportTarFileName)

        Dim isError As Boolean = False
        Dim ResultVutil As Integer
        Dim ResultString As String
        Dim result As String

        Dim LibSvr As New LibServerComm

        ' Serverdaten
        Dim LibServerIP As String = ""
        ' These port values are defaults. They are used when the text line is too short or a field
        ' is blank or non-numeric.
        Dim LibServerACSPort As Integer = 37268
        Dim LibServerCMD50Port As Integer = 37269
        Dim LibServerCMD53Port As Integer = 37270
        Dim LibServerSRVPort As Integer = 37271

        ' Prüfen ob NPAR_R07 vorhanden ist
        If File.Exists(NPAR_R07) Then
            If File.Exists(vutil) Then
                ' NPARTxt erzeugen
                ResultVutil = GetNPARTxt(vutil, NPAR_R07, NPARTxt)
                ' A result of 0 from GetNPARTxt means vutil32 wrote something to standard output.
                ' The text file is then read.
                If ResultVutil = 0 Then
                    Try
                        ' The dump is read using code page 437, which keeps the fixed-width layout
                        ' intact.
                        Dim SReader As New StreamReader(NPARTxt, Encoding.GetEncoding(437))
                        ' 1 Zeile
                        ResultString = SReader.ReadLine
                        ' Wenn die TSE Konfiguriert wird kann hier nur eine Zeile sein!
                        If ResultString.Trim <> "" AndAlso ResultString.Length > 318 Then
                            ' IP
                            result = ResultString.Substring(258, 40)
                            ' The fields sit at fixed columns: the IP address in 40 characters
                            ' from column 258, then four 5-character ports at 298, 303, 308 and
                            ' 313. The field ending at 318 is why the line must be longer than 318
                            ' characters. A field containing "  123" gives port 123.
                            If result.Trim <> "" Then
                                LibServerIP = result.Trim
                            End If
                            ' Port CMD50
                            result = ResultString.Substring(298, 5)
                            If result.Trim <> "" AndAlso IsNumeric(result) Then
                                LibServerCMD50Port = CInt(result)
                            End If
                            ' Port CMD53
                            result = ResultString.Substring(303, 5)
                            If result.Trim <> "" AndAlso IsNumeric(result) Then
                                LibServerCMD53Port = CInt(result)
                            End If
                            ' Port ACS
                            result = ResultString.Substring(308, 5)
                            If result.Trim <> "" AndAlso IsNumeric(result) Then
                                LibServerACSPort = CInt(result)
                            End If
                            ' Port SRV
                            result = ResultString.Substring(313, 5)
                            If result.Trim <> "" AndAlso IsNumeric(result) Then
                                LibServerSRVPort = CInt(result)
                            End If
                        End If

                        SReader.Close()
                        ' The temporary dump is deleted once it has been read, so the next run
                        ' starts from a fresh unload.
                        File.Delete(NPARTxt)

                        ' Without an address from the dump, no connection is attempted and the run
                        ' counts as an error.
                        If LibServerIP <> "" Then
                            ' Libserver vorbereiten und die Verbindung initialisieren
                            If LibSvr.Initialise_Servercomm(LibServerIP, LibServerACSPort, LibServerCMD50Port, LibServerCMD53Port,
                                                                  LibServerSRVPort) = 0 Then
                                ' IP und Port in Libserver setzen
                                Dim InstallID As Integer = 1
                                Dim FinVal As String = "$wF"
                                ' The version string is "$W" followed by today's date as ddMMyyyy,
                                ' which gives 8 digits after the prefix.
                                Dim version As String = "$W" + Format(Now(), "ddMMyyyy")
                                ' Each LibServer call is treated as successful only when it
                                ' returns 0.
                                If LibSvr.Reconfigure_Servercomm(InstallID, FinVal, version) = 0 Then
                                    ' Companytar File anfordern

                                    Dim CMDExportAll As New CommandCopyTarFile
                                    Dim OutputJson As String
                                    Dim myHeader As New TarHeader
                                    Dim myBody As New TarBody
                                    Dim myParams As New TarParams

                                    ' The request is addressed to "Core::TSE" with method
                                    ' "download-export". Its params give the TSE host from
                                    ' TSEIPAddress and the name the export should be stored under.
                                    myParams.host = Me.TSEIPAddress
                                    myParams.filename = ExportTarFileName
                                    myBody.method = "download-export"
                                    myBody.params = myParams
                                    myHeader.target = "Core::TSE"

                                    CMDExportAll.Header = myHeader
                                    CMDExportAll.body = myBody

                                    Dim settings As New JsonSerializerSettings()
                                    settings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
                                    settings.Formatting = Newtonsoft.Json.Formatting.Indented

                                    OutputJson = JsonConvert.SerializeObject(CMDExportAll, settings)
                                    ' After a successful request, the tar file is expected in
                                    ' DirTar. If it is not there, the run is treated as an error.
                                    If LibSvr.GenericRequest_Servercomm(OutputJson) = 0 Then
                                        ' Datei kopieren
                                        If File.Exists(SrcTar) Then
                                            Me.SaveExportFile.Title = "Exportierte Datei speichern"
                                            Me.SaveExportFile.Filter = "Tar Dateien|*.tar"
                                            Me.SaveExportFile.InitialDirectory = _
                                                Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
                                            Me.SaveExportFile.FileName = ExportTarFileName
                                            ' Cancelling the save dialog is not an error. The file
                                            ' simply stays in DirTar.
                                            If Me.SaveExportFile.ShowDialog <> Windows.Forms.DialogResult.OK Then
                                                ' kein Kopieren wenn abgebrochen
                                            Else
                                                ' The save dialog has asked before an existing
                                                ' target is overwritten.
                                                File.Copy(SrcTar, SaveExportFile.FileName, True)
                                            End If
                                        Else
                                            isError = True
                                        End If
                                    Else
                                        ' The server's response and result are merged by
                                        ' GetResponseLibServer and logged under ERRTAR before the
                                        ' error flag is set.
                                        ResultString = GetResponseLibServer(LibSvr.srvcomm_response,
                                                                           LibSvr.srvcomm_result)
                                        WriteProtokoll("ERRTAR",
                                                       "CopyTarFile: Es ist ein Fehler aufgetreten - " & ResultString)
                                        isError = True
                                    End If
                                Else
                                    isError = True
                                End If
                            Else
                                isError = True
                            End If
                        Else
                            isError = True
                        End If

                    Catch ex As Exception
                        ' Read, parse and communication exceptions are logged here. Like every
                        ' other failure path, they end in the manual-copy message.
                        WriteProtokoll("ERRTAR",
                                       "CopyTarFile: Es ist ein Fehler aufgetreten - " & ex.Message)
                        isError = True
                    End Try
                Else
                    isError = True
                End If

            Else
                isError = True
            End If
        Else
            isError = True
        End If

        If isError Then
            ' The message includes the last response held by LibSvr, when there is one. It names
            ' the file that has to be copied by hand.
            ResultString = GetResponseLibServer(LibSvr.srvcomm_response,
                                               LibSvr.srvcomm_result)

            MessageBox.Show(
                "Die Datei: " & ExportTarFileName & vbNewLine &
                "muss manuell kopiert werden!" & vbNewLine &
                IIf(ResultString <> "", ResultString & vbNewLine, "") &
                "Bitte die PriveNex Hotline informieren!", Me.Text,
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Die Datei NPAR-R07.Dat per VUTIL32 anzeigen lassen
    ''' </summary>
    ''' <param name="vutil">EXE pfad/datei</param>
    ''' <param name="nparidx">Quelldatei</param>
    ''' <param name="npartxt">Textdatei</param>
    ''' <returns>Funktionsergebnis</returns>
    Private Function GetNPARTxt(ByVal vutil As String, ByVal nparidx As String, ByVal npartxt As String) As Integer
        Dim funcres As Integer = 0
        ' Both paths are wrapped in quotes, so folders with spaces survive as single arguments.
        ' For example, the command line reads -unload -t followed by the quoted source path and
        ' then the quoted target path.
        Dim strCmdText As String = "-unload -t """ & nparidx & """ """ & npartxt & """"
        Dim vutilStartInfo As New System.Diagnostics.ProcessStartInfo(vutil, strCmdText)

        Try
            ' Redirecting the output streams requires UseShellExecute False. CreateNoWindow keeps
            ' a console window from flashing up.
            vutilStartInfo.RedirectStandardOutput = True
            vutilStartInfo.RedirectStandardError = True
            vutilStartInfo.UseShellExecute = False
            vutilStartInfo.CreateNoWindow = True
            Using myProcess As New System.Diagnostics.Process()
                myProcess.StartInfo = vutilStartInfo
                myProcess.Start()
                ' Success is judged by non-empty standard output, not by the exit code. The
                ' function returns 0 for success and 1 for failure. The output is read before
                ' waiting, so a full pipe cannot hold the tool.
                Dim stdout As String = myProcess.StandardOutput.ReadToEnd()
                myProcess.WaitForExit()
                If stdout.Trim = "" Then
                    Dim stderr As String = myProcess.StandardError.ReadToEnd()
                    funcres = 1
                End If
            End Using
        Catch ex As Exception
            ' If the process fails to start, for example because the executable cannot be
            ' launched, the result is 1, the same as for empty output.
            funcres = 1
        End Try

        Return funcres
    End Function

    ''' <summary>
    ''' Lib Serverkommunikation auswerten
    ''' </summary>
    ''' <param name="response"></param>
    ''' <param name="result"></param>
    ''' <returns></returns>
    Private Function GetResponseLibServer(ByVal response As String, ByVal result As String) As String
        Dim functionResponse As String = ""

        ' When both texts match after trimming, only the response is returned, so the text is not
        ' doubled. Otherwise the non-empty parts are joined with " - ". For example, "Timeout" and
        ' "5" give "Timeout - 5", while an empty response and "7" give " - 7".
        If response.Trim = result.Trim Then
            functionResponse &= response
        Else
            If response.Trim <> "" Then
                functionResponse &= response.Trim
            End If
            If result.Trim <> "" Then
                functionResponse &= " - " & result.Trim
            End If
        End If

        ' An empty string means neither part carried any text. The caller then leaves the
        ' server-detail line out of its message.
        Return functionResponse
    End Function


End Class
