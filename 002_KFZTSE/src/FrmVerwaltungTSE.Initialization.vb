' Admin handlers for a TSE device: each one builds a JSON command from the form's fields, sends it
' with SendReceive.SendReceiveTSE, reads Status from the reply and shows it in a status box. A box
' is cleared and turned red before the call, and turns GreenYellow only once a non-empty reply has
' been parsed. Most handlers also pass a serialized SetDefaultClientID request alongside their
' command, while client-ID registration and SetDefaultClientID itself pass an empty string there.
' After a successful exchange, client IDs are written back into HashSettings under the company
' selected in DgvFirmen, which is then flagged with HasChanges.
Imports System.Text
Imports KFZTSEJson
Imports KFZTSESendReceive
Imports Newtonsoft.Json


Partial Public Class FrmVerwaltungTSE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unlike the other handlers, an empty reply here sets no "Fehler" text: the status box just
    ''' stays empty and red.
    ''' </summary>
    Private Sub BtnRestoreFactorySettings_Click(sender As Object, e As EventArgs) Handles BtnRestoreFactorySettings.Click

        Dim JsonStringSetDefaultClientID As String
        Dim JsonStringRestoreFactorySettingsRequest As String
        Dim JsonStringRestoreFactorySettingsResponse As String

        Try

            TxtRestoreFactorySettings.Text = ""
            TxtRestoreFactorySettings.BackColor = Color.Red
            Cursor = Cursors.WaitCursor
            ' DoEvents lets the cleared red box and the wait cursor paint before the blocking
            ' network call.
            Application.DoEvents()

            Dim PasswordByte() As Byte
            Dim JsonSettings As New Newtonsoft.Json.JsonSerializerSettings()

            ' The trimmed password is sent as Base64 of its UTF-8 bytes: "abc" becomes "YWJj".
            PasswordByte = Encoding.UTF8.GetBytes(TxtOldPasswordAdmin.Text.Trim())

            JsonSettings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
            JsonSettings.Formatting = Formatting.None

            Dim SetDefaultClientIDRequest As New SetDefaultClientIDRequest With {
                .Command = "SetDefaultClientID",
                .ClientID = TxtDefaultClientID.Text
            }

            ' The client-ID request goes out as the fourth argument of SendReceiveTSE, next to the
            ' actual command, and is built from TxtDefaultClientID exactly as the other handlers
            ' build it.
            JsonStringSetDefaultClientID = JsonConvert.SerializeObject(SetDefaultClientIDRequest, JsonSettings)

            Dim RestoreFactorySettingsRequest As New RestoreFactorySettingsRequest With {
                .Command = "RestoreFactorySettings"
            }

            RestoreFactorySettingsRequest.Password = System.Convert.ToBase64String(PasswordByte)

            JsonStringRestoreFactorySettingsRequest = JsonConvert.SerializeObject(RestoreFactorySettingsRequest, JsonSettings)

            ' The command name is passed separately as the last argument, read back from the
            ' request object so the two cannot differ.
            JsonStringRestoreFactorySettingsResponse = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, JsonStringRestoreFactorySettingsRequest, JsonStringSetDefaultClientID, RestoreFactorySettingsRequest.Command)

            If Not JsonStringRestoreFactorySettingsResponse.Trim() = "" Then

                JsonSettings.Formatting = Formatting.Indented

                ' A non-empty reply that is not valid JSON makes DeserializeObject throw, so
                ' control jumps to the Catch and the box stays red.
                Dim RestoreFactorySettingsResponse As RestoreFactorySettingsResponse = JsonConvert.DeserializeObject(Of RestoreFactorySettingsResponse)(JsonStringRestoreFactorySettingsResponse)

                TxtRestoreFactorySettings.Text = RestoreFactorySettingsResponse.Status
                TxtRestoreFactorySettings.BackColor = Color.GreenYellow

            End If

            ' Reached only when every earlier step succeeded; an exception anywhere above skips
            ' straight to the Catch.
            SendReceive.DisconnectTSE()

        Catch ex As Exception

            WriteProtokoll("ERROR", "RestoreFactorySettings: Es ist ein Fehler aufgetreten - " & ex.Message)

        End Try

        ' Outside the Try, so the cursor is restored on both the success path and the error path.
        Cursor = Cursors.Default


    End Sub

    ''' <summary>
    ''' Sends the Initialize command with the admin password as Base64 of its trimmed UTF-8 bytes.
    ''' An empty reply shows "Fehler".
    ''' </summary>
    Private Sub BtnInitialize_Click(sender As Object, e As EventArgs) Handles BtnInitialize.Click

        Try

            TxtTSEInitializeStatus.Text = ""
            TxtTSEInitializeStatus.BackColor = Color.Red
            Cursor = Cursors.WaitCursor

            Application.DoEvents()

            Dim PasswordByte() As Byte
            Dim JsonSettings As New Newtonsoft.Json.JsonSerializerSettings()
            Dim JsonStringSetDefaultClientID As String
            Dim JsonStringInitializeTSERequest As String
            Dim JsonStringInitializeTSEResponse As String

            PasswordByte = Encoding.UTF8.GetBytes(TxtOldPasswordAdmin.Text.Trim())

            JsonSettings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
            JsonSettings.Formatting = Formatting.None

            Dim SetDefaultClientIDRequest As New SetDefaultClientIDRequest With {
                .Command = "SetDefaultClientID",
                .ClientID = TxtDefaultClientID.Text
            }

            JsonStringSetDefaultClientID = JsonConvert.SerializeObject(SetDefaultClientIDRequest, JsonSettings)

            ' Description is always sent as an empty string.
            Dim InitializeTSERequest As New InitializeTSERequest With {
                .Command = "Initialize",
                .Description = "",
                .Password = System.Convert.ToBase64String(PasswordByte)
            }

            JsonStringInitializeTSERequest = JsonConvert.SerializeObject(InitializeTSERequest, JsonSettings)

            JsonStringInitializeTSEResponse = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, JsonStringInitializeTSERequest, JsonStringSetDefaultClientID, InitializeTSERequest.Command)

            If Not JsonStringInitializeTSEResponse.Trim() = "" Then

                JsonSettings.Formatting = Formatting.Indented

                Dim InitializeTSEResponse As InitializeTSEResponse = JsonConvert.DeserializeObject(Of InitializeTSEResponse)(JsonStringInitializeTSEResponse)

                TxtTSEInitializeStatus.Text = InitializeTSEResponse.Status
                TxtTSEInitializeStatus.BackColor = Color.GreenYellow
            Else
                TxtTSEInitializeStatus.Text = "Fehler"
            End If

            SendReceive.DisconnectTSE()

        Catch ex As Exception

            WriteProtokoll("ERROR", "Initialize: Es ist ein Fehler aufgetreten - " & ex.Message)

        End Try

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Sends PerformSelfTest for the client ID in TxtDefaultClientID. The same ID also goes out in
    ''' the accompanying SetDefaultClientID request.
    ''' </summary>
    Private Sub BtnPerformSelfTest_Click(sender As Object, e As EventArgs) Handles BtnPerformSelfTest.Click

        Try

            TxtPerformSelfTestStatus.Text = ""
            TxtPerformSelfTestStatus.BackColor = Color.Red
            Cursor = Cursors.WaitCursor

            Application.DoEvents()

            Dim PasswordByte() As Byte = Encoding.UTF8.GetBytes(TxtOldPasswordAdmin.Text.Trim())
            Dim JsonSettings As New Newtonsoft.Json.JsonSerializerSettings()
            Dim JsonStringSetDefaultClientID As String
            Dim JsonStringPerformSelfTestRequest As String
            Dim JsonStringPerformSelfTestResponse As String

            JsonSettings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
            JsonSettings.Formatting = Formatting.None

            Dim SetDefaultClientIDRequest As New SetDefaultClientIDRequest With {
                .Command = "SetDefaultClientID",
                .ClientID = TxtDefaultClientID.Text
            }

            JsonStringSetDefaultClientID = JsonConvert.SerializeObject(SetDefaultClientIDRequest, JsonSettings)

            ' This request carries only the command and the client ID, with no password field set.
            Dim PerformSelfTestRequest As New PerformSelfTestRequest With {
                .Command = "PerformSelfTest",
                .ClientID = TxtDefaultClientID.Text
            }

            JsonStringPerformSelfTestRequest = JsonConvert.SerializeObject(PerformSelfTestRequest, JsonSettings)

            JsonStringPerformSelfTestResponse = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, JsonStringPerformSelfTestRequest, JsonStringSetDefaultClientID, PerformSelfTestRequest.Command)

            If Not JsonStringPerformSelfTestResponse.Trim() = "" Then

                JsonSettings.Formatting = Formatting.Indented

                Dim PerformSelfTestResponse As PerformSelfTestResponse = JsonConvert.DeserializeObject(Of PerformSelfTestResponse)(JsonStringPerformSelfTestResponse)

                TxtPerformSelfTestStatus.Text = PerformSelfTestResponse.Status
                TxtPerformSelfTestStatus.BackColor = Color.GreenYellow
            Else
                TxtPerformSelfTestStatus.Text = "Fehler"
            End If

            SendReceive.DisconnectTSE()

        Catch ex As Exception

            WriteProtokoll("ERROR", "PerformSelfTest: Es ist ein Fehler aufgetreten - " & ex.Message)

        End Try

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Deinitializing is irreversible on the device, so the user must confirm first. Cancel sits on
    ''' Button2, the default, so pressing Enter aborts.
    ''' </summary>
    Private Sub BtnDeinitialize_Click(sender As Object, e As EventArgs) Handles BtnDeinitialize.Click

        Try

            ' Leaving here exits before the cursor is changed, so skipping the reset at the end of
            ' the method leaves nothing behind.
            If MessageBox.Show("Achtung: Wenn die TSE deinitialisiert wird, " & vbNewLine &
                               "ist KEIN Zugriff mehr möglich! Eine neue TSE" & vbNewLine &
                               "muss für die weitere Kassenprotokollierung angeschafft werden!",
                               "ACHTUNG",
                               MessageBoxButtons.OKCancel,
                               MessageBoxIcon.Warning,
                               MessageBoxDefaultButton.Button2) = DialogResult.Cancel Then Exit Sub

            TxtTSEDeinitializeStatus.Text = ""
            TxtTSEDeinitializeStatus.BackColor = Color.Red
            Cursor = Cursors.WaitCursor

            Application.DoEvents()

            Dim PasswordByte() As Byte
            Dim JsonSettings As New Newtonsoft.Json.JsonSerializerSettings()
            Dim JsonStringSetDefaultClientID As String
            Dim JsonStringDeinitializeTSERequest As String
            Dim JsonStringDeinitializeTSEResponse As String

            PasswordByte = Encoding.UTF8.GetBytes(TxtOldPasswordAdmin.Text.Trim())

            JsonSettings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
            JsonSettings.Formatting = Formatting.None

            Dim SetDefaultClientIDRequest As New SetDefaultClientIDRequest With {
                .Command = "SetDefaultClientID",
                .ClientID = TxtDefaultClientID.Text
            }

            JsonStringSetDefaultClientID = JsonConvert.SerializeObject(SetDefaultClientIDRequest, JsonSettings)

            Dim DeinitializeTSERequest As New DeinitializeTSERequest With {
                .Command = "Deinitialize",
                .Password = System.Convert.ToBase64String(PasswordByte)
            }

            JsonStringDeinitializeTSERequest = JsonConvert.SerializeObject(DeinitializeTSERequest, JsonSettings)

            JsonStringDeinitializeTSEResponse = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, JsonStringDeinitializeTSERequest, JsonStringSetDefaultClientID, DeinitializeTSERequest.Command)

            If Not JsonStringDeinitializeTSEResponse.Trim() = "" Then

                JsonSettings.Formatting = Formatting.Indented

                Dim DeinitializeTSEResponse As DeinitializeTSEResponse = JsonConvert.DeserializeObject(Of DeinitializeTSEResponse)(JsonStringDeinitializeTSEResponse)

                TxtTSEDeinitializeStatus.Text = DeinitializeTSEResponse.Status
                TxtTSEDeinitializeStatus.BackColor = Color.GreenYellow

                ' The status is trimmed and lowercased before the comparison, so "OK" and " ok "
                ' both count as success. Any other status is logged as unsuccessful, even though
                ' the box still turns GreenYellow.
                If TxtTSEDeinitializeStatus.Text.ToLower.Trim = "ok" Then
                    WriteProtokoll("INFO", "TSE deinitialisieren ERFOLGREICH")
                Else
                    WriteProtokoll("INFO", "TSE deinitialisieren NICHT ERFOLGREICH")
                End If
            Else
                WriteProtokoll("INFO", "TSE deinitialisieren NICHT ERFOLGREICH")
                TxtTSEDeinitializeStatus.Text = "Fehler"
            End If

            SendReceive.DisconnectTSE()

        Catch ex As Exception

            WriteProtokoll("ERROR", "Deinitialize: Es ist ein Fehler aufgetreten - " & ex.Message)

        End Try

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Closes every transaction the device reports as open by sending FinishTransaction once per
    ''' transaction number. The admin-status checkbox is ticked before the device status is fetched
    ''' and unticked after the whole operation, outside the Try, so it is reset on errors too.
    ''' </summary>
    Private Sub BtnResetOpenTransactions_Click(sender As Object, e As EventArgs) Handles BtnResetOpenTransactions.Click
        Try
            TxtResetOpenTransactionStatus.Text = ""
            TxtResetOpenTransactionStatus.BackColor = Color.Red
            TxtMeldungResetOpenTransaction.Text = ""
            TxtMeldungResetOpenTransaction.BackColor = Color.Red

            'AdminSeitenstatus aktuallisieren.
            AdminStatusCheckBox.Checked = True
            ' Refreshes the form's device status, which also refreshes openTransactionNumbers.
            GetDeviceStatus()

            ' openTransactionNumbers is read only after GetDeviceStatus has run. Nothing is
            ' reported as "null" with no open transactions. An empty array skips the loop and
            ' leaves the status red and empty.
            If Not openTransactionNumbers Is Nothing Then
                Cursor = Cursors.WaitCursor

                Application.DoEvents()

                Dim JsonSettings As New Newtonsoft.Json.JsonSerializerSettings()
                Dim JsonStringSetDefaultClientID As String
                Dim JsonStringFinishTransactionRequest As String
                Dim JsonStringFinishTransactionResponse As String

                JsonSettings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
                JsonSettings.Formatting = Formatting.None

                Dim SetDefaultClientIDRequest As New SetDefaultClientIDRequest With {
                    .Command = "SetDefaultClientID",
                    .ClientID = TxtDefaultClientID.Text
                }

                JsonStringSetDefaultClientID = JsonConvert.SerializeObject(SetDefaultClientIDRequest, JsonSettings)

                ' The password comes from TxtOldPasswordTimeAdmin and, unlike every other handler
                ' here, is not trimmed, so a leading or trailing space becomes part of the Base64
                ' value.
                Dim PasswordByte() As Byte = Encoding.UTF8.GetBytes(TxtOldPasswordTimeAdmin.Text)

                ' A single request object is reused for every transaction; only TransactionNumber
                ' and Data change on each pass.
                Dim FinishTransactionRequest As New FinishTransactionRequest With {
                    .Command = "FinishTransaction",
                    .Typ = "SonstigerVorgang",
                    .ClientID = TxtDefaultClientID.Text,
                    .Password = System.Convert.ToBase64String(PasswordByte)
                }

                ' Each number gets its own exchange, followed by a disconnect. An exception on one
                ' number ends the loop, so the remaining numbers are not sent.
                For Each TransactionNumber As Integer In openTransactionNumbers
                    FinishTransactionRequest.TransactionNumber = TransactionNumber
                    ' For transaction 17, Data becomes "-1, removing of open zombie transaction
                    ' 17".
                    FinishTransactionRequest.Data = "-1, removing of open zombie transaction " & TransactionNumber.ToString

                    JsonStringFinishTransactionRequest = JsonConvert.SerializeObject(FinishTransactionRequest, JsonSettings)

                    JsonStringFinishTransactionResponse = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, JsonStringFinishTransactionRequest, JsonStringSetDefaultClientID, FinishTransactionRequest.Command)

                    If Not JsonStringFinishTransactionResponse.Trim() = "" Then

                        JsonSettings.Formatting = Formatting.Indented

                        Dim FinishTransactionResponse As FinishTransactionResponse = JsonConvert.DeserializeObject(Of FinishTransactionResponse)(JsonStringFinishTransactionResponse)

                        ' Overwritten on every pass, so the box ends up showing the status of the
                        ' last reply. An earlier "Fehler" is replaced by any later success.
                        TxtResetOpenTransactionStatus.Text = FinishTransactionResponse.Status
                        TxtResetOpenTransactionStatus.BackColor = Color.GreenYellow

                        ' The message box accumulates four lines per finished transaction: number,
                        ' signature counter, signature and log time.
                        TxtMeldungResetOpenTransaction.AppendText("Transaction Number: " & TransactionNumber & vbNewLine)
                        TxtMeldungResetOpenTransaction.AppendText("Counter: " & FinishTransactionResponse.SignatureCounter & vbNewLine)
                        TxtMeldungResetOpenTransaction.AppendText("Signature: " & FinishTransactionResponse.Signature & vbNewLine)
                        TxtMeldungResetOpenTransaction.AppendText("LogTime: " & FinishTransactionResponse.LogTime & vbNewLine)
                        TxtMeldungResetOpenTransaction.BackColor = Color.GreenYellow
                    Else
                        TxtResetOpenTransactionStatus.Text = "Fehler"
                    End If

                    SendReceive.DisconnectTSE()
                Next
            Else
                ' A null list is shown as the literal text "null" on a green background, meaning
                ' there was nothing to close.
                TxtResetOpenTransactionStatus.Text = "null"
                TxtResetOpenTransactionStatus.BackColor = Color.GreenYellow

                TxtMeldungResetOpenTransaction.AppendText("Keine offenen Transaktionen gefunden!")
                TxtMeldungResetOpenTransaction.BackColor = Color.GreenYellow
            End If

        Catch ex As Exception
            WriteProtokoll("ERROR", "Reset Open Transaction: Es ist ein Fehler aufgetreten - " & ex.Message)
        End Try

        'AdminSeitenstatus zurücksetzen.
        AdminStatusCheckBox.Checked = False
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets the device's default client ID and, if that succeeds, stores it in the settings of the
    ''' selected company. A blank ID only moves focus to the field and sends nothing.
    ''' </summary>
    Private Sub BtnSetDefaultClientID_Click(sender As Object, e As EventArgs) Handles BtnSetDefaultClientID.Click

        Dim JsonStringSetDefaultClientID As String
        Dim JsonStringSetDefaultClientIDResponse As String

        If TxtDefaultClientID.Text.Trim = "" Then
            TxtDefaultClientID.Focus()
            Exit Sub
        End If

        Try

            TxtSetDefaultClientIDStatus.Text = ""
            TxtSetDefaultClientIDStatus.BackColor = Color.Red
            Cursor = Cursors.WaitCursor

            Application.DoEvents()

            Dim JsonSettings As New Newtonsoft.Json.JsonSerializerSettings()

            JsonSettings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
            JsonSettings.Formatting = Formatting.None

            Dim SetDefaultClientIDRequest As New SetDefaultClientIDRequest With {
                .Command = "SetDefaultClientID",
                .ClientID = TxtDefaultClientID.Text
            }

            JsonStringSetDefaultClientID = JsonConvert.SerializeObject(SetDefaultClientIDRequest, JsonSettings)

            ' The SetDefaultClientID request is the main command here, so the companion argument
            ' is an empty string.
            JsonStringSetDefaultClientIDResponse = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, JsonStringSetDefaultClientID, "", SetDefaultClientIDRequest.Command)

            If Not JsonStringSetDefaultClientIDResponse.Trim() = "" Then

                JsonSettings.Formatting = Formatting.Indented

                Dim SetDefaultClientIDResponse As SetDefaultClientIDResponse = JsonConvert.DeserializeObject(Of SetDefaultClientIDResponse)(JsonStringSetDefaultClientIDResponse)

                TxtSetDefaultClientIDStatus.Text = SetDefaultClientIDResponse.Status
                TxtSetDefaultClientIDStatus.BackColor = Color.GreenYellow

                'SettingsupdateDefaultClientID
                Dim SelectedFirma As String = CStr(DgvFirmen.SelectedRows(0).Cells(0).Value)
                ' Only an existing company entry is updated; an unknown key leaves the settings
                ' untouched and HasChanges unset.
                If HashSettings.ContainsKey(SelectedFirma) Then
                    CType(HashSettings.Item(SelectedFirma), TSESettings).DefaultClient = TxtDefaultClientID.Text
                    HashSettings.HasChanges = True
                End If
            Else
                TxtSetDefaultClientIDStatus.Text = "Fehler"
            End If

            SendReceive.DisconnectTSE()

        Catch ex As Exception

            WriteProtokoll("ERROR", "SetDefaultClientID: Es ist ein Fehler aufgetreten - " & ex.Message)

        End Try

        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Restricts the client-ID box to digits, '.' and Backspace. For "12.3" every key passes, while
    ''' a key such as 'a' or ',' is marked Handled and dropped.
    ''' </summary>
    Private Sub TxtDefaultClientID_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDefaultClientID.KeyPress

        If e.KeyChar >= "0"c AndAlso e.KeyChar <= "9"c Then
            e.Handled = False
        ElseIf e.KeyChar <> "."c AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Registers each non-blank, trimmed ID in the first column of DgvClientID, one request per
    ''' row, all with the same admin password. The status box reflects only the last row processed.
    ''' </summary>
    Private Sub BtnRegisterClientID_Click(sender As Object, e As EventArgs) Handles BtnRegisterClientID.Click

        Dim ClientID As String
        Dim JsonStringRegisterClientIDResponse As String

        If DgvClientID.Rows.Count < 1 Then
            DgvClientID.Focus()
            Exit Sub
        End If

        Try

            Dim AllClientIds As String

            Cursor = Cursors.WaitCursor

            Application.DoEvents()

            AllClientIds = ""
            ' Rows with a Nothing or whitespace-only first cell are skipped, which covers the
            ' empty new-entry row.
            For Each row As DataGridViewRow In DgvClientID.Rows
                If Not row.Cells(0).Value Is Nothing Then
                    If CType(row.Cells(0).Value, String).Trim <> "" Then

                        ClientID = CType(row.Cells(0).Value, String).Trim

                        TxtRegisterClientIDStatus.Text = ""
                        TxtRegisterClientIDStatus.BackColor = Color.Red

                        Dim PasswordByte() As Byte
                        Dim JsonSettings As New Newtonsoft.Json.JsonSerializerSettings()

                        PasswordByte = Encoding.UTF8.GetBytes(TxtOldPasswordAdmin.Text.Trim())

                        JsonSettings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
                        JsonSettings.Formatting = Formatting.None
                        Dim RegisterClientIDRequest As New RegisterClientIDRequest With {
                            .Command = "RegisterClientID",
                            .Password = System.Convert.ToBase64String(PasswordByte),
                            .ClientID = ClientID
                        }

                        Dim JsonStringRegisterClientId As String = JsonConvert.SerializeObject(RegisterClientIDRequest, JsonSettings)

                        JsonStringRegisterClientIDResponse = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, JsonStringRegisterClientId, "", RegisterClientIDRequest.Command)

                        If Not JsonStringRegisterClientIDResponse.Trim() = "" Then

                            JsonSettings.Formatting = Formatting.Indented

                            Dim RegisterClientIDResponse As RegisterClientIDResponse = JsonConvert.DeserializeObject(Of RegisterClientIDResponse)(JsonStringRegisterClientIDResponse)

                            TxtRegisterClientIDStatus.Text = RegisterClientIDResponse.Status
                            TxtRegisterClientIDStatus.BackColor = Color.GreenYellow

                            ' Only IDs with a non-empty reply are collected, joined with spaces;
                            ' the space check in CellValueChanged keeps this separator out of the
                            ' IDs themselves.
                            AllClientIds = AllClientIds & ClientID & " "
                        Else
                            TxtRegisterClientIDStatus.Text = "Fehler"
                        End If

                        SendReceive.DisconnectTSE()

                    End If
                End If

            Next

            ' Runs only if at least one registration got a reply. Then RegisteredClients is
            ' replaced by just the IDs from this run: "7 12 " becomes "7,12".
            If AllClientIds.Trim <> "" Then
                AllClientIds = AllClientIds.Trim.Replace(" "c, ","c)
                Dim SelectedFirma As String = CType(DgvFirmen.SelectedRows(0).Cells(0).Value, String)
                If HashSettings.ContainsKey(SelectedFirma) Then
                    CType(HashSettings.Item(SelectedFirma), TSESettings).RegisteredClients = AllClientIds
                    HashSettings.HasChanges = True
                End If
            End If

        Catch ex As Exception

            WriteProtokoll("ERROR", "RegisterClientID: Es ist ein Fehler aufgetreten - " & ex.Message)

        End Try

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Only the edited cell is checked. Both buttons are re-enabled first and disabled again only
    ''' if that cell contains ';', ',' or a space, so the buttons always reflect the most recent
    ''' edit.
    ''' </summary>
    Private Sub DgvClientID_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DgvClientID.CellValueChanged
        Dim iRow, iCol As Integer

        Try
            BtnRegisterClientID.Enabled = True
            BtnDeregisterClientID.Enabled = True
            iRow = e.RowIndex
            iCol = e.ColumnIndex

            If iRow > -1 And iCol > -1 Then
                If Not DgvClientID.Item(iCol, iRow).Value Is Nothing Then
                    If DgvClientID.Item(iCol, iRow).Value <> "" Then
                        DgvClientID.Item(iCol, iRow).ErrorText = ""
                        Dim str As String = CType(DgvClientID.Item(iCol, iRow).Value, String)
                        ' These characters are kept out because the stored client list uses
                        ' commas, and spaces serve as the temporary separator during registration.
                        If str.Contains(";") Or str.Contains(",") Or str.Contains(" ") Then
                            BtnRegisterClientID.Enabled = False
                            BtnDeregisterClientID.Enabled = False
                            DgvClientID.Item(iCol, iRow).ErrorText = "Die Zeichen "";""(Semikolon), "",""(Komma) und Leerzeichen sind nicht erlaubt!"
                        End If
                    End If
                End If
            End If

        Catch ex As Exception

            WriteProtokoll("ERROR", "RegisterClientID: Es ist ein Fehler aufgetreten - " & ex.Message)

        End Try
    End Sub

    ' Mono stores a value typed into the new row while the row is still the new row, whose cells read
    ' as empty, so CellValueChanged finds nothing to check; once the edit has ended the row holds it.
    Private Sub DgvClientID_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DgvClientID.CellEndEdit
        ' BeginInvoke queues the check to run after the end-edit processing has finished and the
        ' value has been committed to the row.
        BeginInvoke(New Action(Sub() DgvClientID_CellValueChanged(sender, e)))
    End Sub

    Private Sub DgvClientID_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles DgvClientID.UserAddedRow
        CheckDgvMaxRows()
    End Sub

    Private Sub DgvClientID_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles DgvClientID.UserDeletingRow
        CheckDgvMaxRows()
    End Sub

    ''' <summary>
    ''' Rows.Count includes the placeholder new row while adding is allowed. With dgvClientMaxRows =
    ''' 3, typing a fourth row makes A, B, C plus the placeholder count 4, so adding is switched off
    ''' and the placeholder disappears. During UserDeletingRow the row is still counted, so the
    ''' count is 3 and adding is allowed again.
    ''' </summary>
    Private Sub CheckDgvMaxRows()
        If Not DgvClientID.Rows Is Nothing AndAlso DgvClientID.Rows.Count > dgvClientMaxRows Then
            DgvClientID.AllowUserToAddRows = False
        Else
            If Not DgvClientID.AllowUserToAddRows Then DgvClientID.AllowUserToAddRows = True
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected client ID from the device after two guards. The default client ID
    ''' cannot be removed, and the user must confirm, with No as the default button.
    ''' </summary>
    Private Sub BtnDeregisterClientID_Click(sender As Object, e As EventArgs) Handles BtnDeregisterClientID.Click
        Dim ClientID As String
        Dim JsonStringDeregisterClientID As String
        Dim JsonStringDeregisterClientIDResponse As String

        If DgvClientID.SelectedRows.Count = 0 Then
            DgvClientID.Focus()
            Exit Sub
        End If

        ClientID = CType(DgvClientID.SelectedRows(0).Cells(0).Value, String)

        If ClientID Is Nothing OrElse ClientID.Trim = "" Then
            DgvClientID.Focus()
            Exit Sub
        End If

        ' Both sides are trimmed, so " 5" and "5" count as the same ID.
        If TxtDefaultClientID.Text.Trim = ClientID.Trim Then
            MessageBox.Show("Die Client-ID: " & ClientID & " kann nicht gelöscht werden!" & vbNewLine &
                            "Wird als Default Client-ID gesetzt!",
                            "ACHTUNG",
                            MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        If MessageBox.Show("Soll die Client-ID: " & ClientID & " gelöscht werden?",
                           "ACHTUNG",
                           MessageBoxButtons.YesNo,
                           MessageBoxIcon.Question,
                           MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub

        Try

            TxtDeregisterClientIDStatus.Text = ""
            TxtDeregisterClientIDStatus.BackColor = Color.Red
            Cursor = Cursors.WaitCursor

            Application.DoEvents()

            Dim PasswordByte() As Byte
            Dim JsonSettings As New Newtonsoft.Json.JsonSerializerSettings()

            PasswordByte = Encoding.UTF8.GetBytes(TxtOldPasswordAdmin.Text.Trim())

            JsonSettings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
            JsonSettings.Formatting = Formatting.None
            Dim DeregisterClientIDRequest As New DeregisterClientIDRequest With {
                .Command = "DeregisterClientID",
                .Password = System.Convert.ToBase64String(PasswordByte),
                .ClientID = ClientID
            }

            JsonStringDeregisterClientID = JsonConvert.SerializeObject(DeregisterClientIDRequest, JsonSettings)

            ' Like registration, deregistration sends no companion SetDefaultClientID request.
            JsonStringDeregisterClientIDResponse = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, JsonStringDeregisterClientID, "", DeregisterClientIDRequest.Command)

            If Not JsonStringDeregisterClientIDResponse.Trim() = "" Then

                JsonSettings.Formatting = Formatting.Indented

                Dim DeregisterClientIDResponse As DeregisterClientIDResponse = JsonConvert.DeserializeObject(Of DeregisterClientIDResponse)(JsonStringDeregisterClientIDResponse)

                TxtDeregisterClientIDStatus.Text = DeregisterClientIDResponse.Status
                TxtDeregisterClientIDStatus.BackColor = Color.GreenYellow

                ' Rows are removed whenever any reply arrives, whatever its status text says.
                For Each row As DataGridViewRow In DgvClientID.SelectedRows
                    DgvClientID.Rows.Remove(row)
                Next

            Else
                TxtDeregisterClientIDStatus.Text = "Fehler"
            End If

            SendReceive.DisconnectTSE()

            ' The stored list is rebuilt from the rows that remain, even after a "Fehler" reply.
            ' If no IDs are left, the condition below fails and RegisteredClients keeps its
            ' previous value.
            Dim AllClientIds As String = ""
            For Each row As DataGridViewRow In DgvClientID.Rows
                Dim id As String = CType(row.Cells(0).Value, String)
                If id IsNot Nothing AndAlso id.Trim <> "" Then AllClientIds = AllClientIds & id.Trim & " "
            Next

            If AllClientIds.Trim <> "" Then
                AllClientIds = AllClientIds.Trim.Replace(" "c, ","c)
                Dim SelectedFirma As String = CType(DgvFirmen.SelectedRows(0).Cells(0).Value, String)
                If HashSettings.ContainsKey(SelectedFirma) Then
                    CType(HashSettings.Item(SelectedFirma), TSESettings).RegisteredClients = AllClientIds
                    HashSettings.HasChanges = True
                End If
            End If

        Catch ex As Exception

            WriteProtokoll("ERROR", "DeregisterClientID: Es ist ein Fehler aufgetreten - " & ex.Message)

        End Try

        Cursor = Cursors.Default

    End Sub

End Class
