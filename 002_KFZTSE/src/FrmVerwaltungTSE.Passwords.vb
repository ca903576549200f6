' Builds the form's password-change workflow for two device accounts, user IDs "01" and "02", each
' with its own old, new and repeat text boxes and status box. A click handler validates its three
' boxes, then calls ChangePassword, which serializes a Base64-encoded change request to JSON,
' sends it through SendReceive.SendReceiveTSE and writes the reply status into that account's
' status box. The handler then reads that status box back: only on "ok" does it roll the fields
' forward and store the new password in the shared HashSettings table, marking it changed.
' Hold-to-reveal buttons unmask each password box while pressed.
Imports System.Text
Imports Newtonsoft.Json
Imports KFZTSEJson
Imports KFZTSESendReceive

Partial Public Class FrmVerwaltungTSE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only "01" and "02" are handled; any other UserID returns before the cursor changes or
    ''' anything is sent. The status box is cleared and turned red first, so it stays red and empty
    ''' unless a non-blank reply arrives.
    ''' </summary>
    Private Sub ChangePassword(ByVal UserID As String, ByVal OldPassword As String, ByVal NewPassword As String)
        Try
            Select Case UserID
                Case "01"
                    TxtPasswordAdminStatus.Text = ""
                    TxtPasswordAdminStatus.BackColor = Drawing.Color.Red
                Case "02"
                    TxtPasswordTimeAdminStatus.Text = ""
                    TxtPasswordTimeAdminStatus.BackColor = Drawing.Color.Red
                Case Else
                    Exit Sub
            End Select
            ' Lets the cleared red status box repaint before the blocking network call below.
            Application.DoEvents()
            Me.Cursor = Cursors.WaitCursor
            Dim jsonSettings As New JsonSerializerSettings()
            jsonSettings.StringEscapeHandling = StringEscapeHandling.EscapeHtml
            jsonSettings.Formatting = Formatting.None
            ' A second request carrying the default client ID is built here and handed to
            ' SendReceiveTSE together with the password request.
            Dim strJsonSetDefaultClientID As String = JsonConvert.SerializeObject(New SetDefaultClientIDRequest With {
                .Command = "SetDefaultClientID",
                .ClientID = TxtDefaultClientID.Text
            }, jsonSettings)
            ' UserID and both passwords go out as Base64 of their UTF-8 bytes, for example "01"
            ' becomes the bytes 0x30 0x31 and then "MDE=".
            Dim BytesUserID As Byte() = Encoding.UTF8.GetBytes(UserID)
            Dim BytesOldPassword As Byte() = Encoding.UTF8.GetBytes(OldPassword)
            Dim BytesNewPassword As Byte() = Encoding.UTF8.GetBytes(NewPassword)
            Dim ChangePwRequest As New ChangePasswordRequest
            ChangePwRequest.Command = "ChangePassword"
            ChangePwRequest.UserID = Convert.ToBase64String(BytesUserID)
            ChangePwRequest.OldPassword = Convert.ToBase64String(BytesOldPassword)
            ChangePwRequest.NewPassword = Convert.ToBase64String(BytesNewPassword)

            Dim strJson As String = JsonConvert.SerializeObject(ChangePwRequest, jsonSettings)
            ' The command name is passed separately as the last argument as well as inside the
            ' JSON.
            Dim strResultJson As String = SendReceive.SendReceiveTSE(TSEIPAddress, TSEPort, strJson, strJsonSetDefaultClientID, ChangePwRequest.Command)
            ' A blank or whitespace-only reply skips the status update, leaving the box red and
            ' empty, so the caller's "ok" check fails.
            If strResultJson.Trim <> "" Then
                jsonSettings.Formatting = Formatting.Indented
                Dim ChangePasswortResponse As ChangePasswordResponse = JsonConvert.DeserializeObject(Of ChangePasswordResponse)(strResultJson)
                Select Case UserID
                    Case "01"
                        ' Whatever Status text the reply holds is shown; the click handlers decide
                        ' success by comparing it with "ok".
                        TxtPasswordAdminStatus.Text = ChangePasswortResponse.Status
                        TxtPasswordAdminStatus.BackColor = Drawing.Color.GreenYellow
                    Case "02"
                        TxtPasswordTimeAdminStatus.Text = ChangePasswortResponse.Status
                        TxtPasswordTimeAdminStatus.BackColor = Drawing.Color.GreenYellow
                End Select
            End If
            ' Reached only when nothing above threw; on an exception the Catch logs the message
            ' and the disconnect is skipped.
            SendReceive.DisconnectTSE()
        Catch ex As Exception
            WriteProtokoll("ERROR", "ChangePassword: Es ist ein Fehler aufgetreten - " & ex.Message)
        End Try
        ' Placed after the Try block so the wait cursor is reset on both the success and the error
        ' path.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shared warning for an empty password box, titled with the form caption.
    ''' </summary>
    Private Sub PasswordMessageEmpty()
        MessageBox.Show("Das Passwort darf nicht leer sein!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>
    ''' Shared warning when the new password and its repetition differ.
    ''' </summary>
    Private Sub PasswordMessageNotEqual()
        MessageBox.Show("Das neue Passwort stimmt nicht mit der Wiederholung überein!", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Private Sub TxtOldPasswordAdmin_LostFocus(sender As Object, e As EventArgs) Handles TxtOldPasswordAdmin.LostFocus
    End Sub
    Private Sub BtnChangePasswordAdmin_Click(sender As Object, e As EventArgs) Handles BtnChangePasswordAdmin.Click
        Try
            ' Each box is checked after trimming, so whitespace-only input counts as empty; the
            ' offending box is selected and focused, and the handler stops.
            If TxtOldPasswordAdmin.Text.Trim = "" Then
                PasswordMessageEmpty()
                TxtOldPasswordAdmin.SelectAll()
                TxtOldPasswordAdmin.Focus()
                Exit Sub
            End If
            If TxtNewPasswordAdmin.Text.Trim = "" Then
                PasswordMessageEmpty()
                TxtNewPasswordAdmin.SelectAll()
                TxtNewPasswordAdmin.Focus()
                Exit Sub
            End If
            If TxtRepPasswordAdmin.Text.Trim = "" Then
                PasswordMessageEmpty()
                TxtRepPasswordAdmin.SelectAll()
                TxtRepPasswordAdmin.Focus()
                Exit Sub
            End If
            ' This comparison is not trimmed, so "abc" and "abc " count as different.
            If TxtNewPasswordAdmin.Text <> TxtRepPasswordAdmin.Text Then
                PasswordMessageNotEqual()
                TxtNewPasswordAdmin.SelectAll()
                TxtNewPasswordAdmin.Focus()
                Exit Sub
            End If

            ChangePassword("01", TxtOldPasswordAdmin.Text, TxtNewPasswordAdmin.Text)
            ' Success is read back from the status box that ChangePassword filled; the check
            ' ignores case and surrounding spaces, so " OK " also passes.
            If TxtPasswordAdminStatus.Text.ToLower.Trim = "ok" Then
                ' The new password becomes the old one, so a further change can start from the
                ' current password without retyping it.
                TxtOldPasswordAdmin.Text = TxtNewPasswordAdmin.Text
                TxtNewPasswordAdmin.Text = ""
                TxtRepPasswordAdmin.Text = ""
                ' The first cell of the first selected company row is used as the HashSettings
                ' key; if no entry has that key, the form fields change but nothing is stored.
                Dim strIPAddress As String = DgvFirmen.SelectedRows(0).Cells(0).Value
                If HashSettings.ContainsKey(strIPAddress) Then
                    ' Entries are untyped Hashtable values, so the cast is needed before setting
                    ' AdminPW; HasChanges marks the table as modified.
                    CType(HashSettings.Item(strIPAddress), TSESettings).AdminPW = TxtOldPasswordAdmin.Text
                    HashSettings.HasChanges = True
                End If
            End If
        Catch ex As Exception
            WriteProtokoll("ERROR", "ChangePasswordAdmin: Es ist ein Fehler aufgetreten - " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Assigning an empty string to a Char property gives the null character, which turns masking
    ''' off while the button is held; MouseUp restores "*".
    ''' </summary>
    Private Sub BtnShowOldAdminPW_MouseDown(sender As Object, e As MouseEventArgs) Handles BtnShowOldAdminPW.MouseDown
        TxtOldPasswordAdmin.PasswordChar = ""
    End Sub
    Private Sub BtnShowOldAdminPW_MouseUp(sender As Object, e As MouseEventArgs) Handles BtnShowOldAdminPW.MouseUp
        TxtOldPasswordAdmin.PasswordChar = "*"
    End Sub
    Private Sub BtnShowNewAdminPW_MouseDown(sender As Object, e As MouseEventArgs) Handles BtnShowNewAdminPW.MouseDown
        TxtNewPasswordAdmin.PasswordChar = ""
    End Sub
    Private Sub BtnShowNewAdminPW_MouseUp(sender As Object, e As MouseEventArgs) Handles BtnShowNewAdminPW.MouseUp
        TxtNewPasswordAdmin.PasswordChar = "*"
    End Sub
    Private Sub BtnShowRepAdminPW_MouseDown(sender As Object, e As MouseEventArgs) Handles BtnShowRepAdminPW.MouseDown
        TxtRepPasswordAdmin.PasswordChar = ""
    End Sub
    Private Sub BtnShowRepAdminPW_MouseUp(sender As Object, e As MouseEventArgs) Handles BtnShowRepAdminPW.MouseUp
        TxtRepPasswordAdmin.PasswordChar = "*"
    End Sub
    ''' <summary>
    ''' Same sequence as the admin handler, but for user ID "02", the time admin boxes and the
    ''' TimeAdminPW setting.
    ''' </summary>
    Private Sub BtnChangePasswordTimeAdmin_Click(sender As Object, e As EventArgs) Handles BtnChangePasswordTimeAdmin.Click
        Try
            If TxtOldPasswordTimeAdmin.Text.Trim = "" Then
                PasswordMessageEmpty()
                TxtOldPasswordTimeAdmin.SelectAll()
                TxtOldPasswordTimeAdmin.Focus()
                Exit Sub
            End If
            If TxtNewPasswordTimeAdmin.Text.Trim = "" Then
                PasswordMessageEmpty()
                TxtNewPasswordTimeAdmin.SelectAll()
                TxtNewPasswordTimeAdmin.Focus()
                Exit Sub
            End If
            If TxtRepPasswordTimeAdmin.Text.Trim = "" Then
                PasswordMessageEmpty()
                TxtRepPasswordTimeAdmin.SelectAll()
                TxtRepPasswordTimeAdmin.Focus()
                Exit Sub
            End If
            If TxtNewPasswordTimeAdmin.Text <> TxtRepPasswordTimeAdmin.Text Then
                PasswordMessageNotEqual()
                TxtNewPasswordTimeAdmin.SelectAll()
                TxtNewPasswordTimeAdmin.Focus()
                Exit Sub
            End If

            ChangePassword("02", TxtOldPasswordTimeAdmin.Text, TxtNewPasswordTimeAdmin.Text)
            If TxtPasswordTimeAdminStatus.Text.ToLower.Trim = "ok" Then
                TxtOldPasswordTimeAdmin.Text = TxtNewPasswordTimeAdmin.Text
                TxtNewPasswordTimeAdmin.Text = ""
                TxtRepPasswordTimeAdmin.Text = ""
                Dim strIPAddress As String = DgvFirmen.SelectedRows(0).Cells(0).Value
                If HashSettings.ContainsKey(strIPAddress) Then
                    ' Stores the new time admin password, now held in the old-password box, in the
                    ' settings entry for the selected row.
                    CType(HashSettings.Item(strIPAddress), TSESettings).TimeAdminPW = TxtOldPasswordTimeAdmin.Text
                    HashSettings.HasChanges = True
                End If
            End If
        Catch ex As Exception
            WriteProtokoll("ERROR", "ChangePasswordTimeAdmin: Es ist ein Fehler aufgetreten - " & ex.Message)
        End Try
    End Sub
    Private Sub BtnShowOldTimeAdminPW_MouseDown(sender As Object, e As MouseEventArgs) Handles BtnShowOldTimeAdminPW.MouseDown
        TxtOldPasswordTimeAdmin.PasswordChar = ""
    End Sub
    Private Sub BtnShowOldTimeAdminPW_MouseUp(sender As Object, e As MouseEventArgs) Handles BtnShowOldTimeAdminPW.MouseUp
        TxtOldPasswordTimeAdmin.PasswordChar = "*"
    End Sub
    Private Sub BtnShowNewTimeAdminPW_MouseDown(sender As Object, e As MouseEventArgs) Handles BtnShowNewTimeAdminPW.MouseDown
        TxtNewPasswordTimeAdmin.PasswordChar = ""
    End Sub
    Private Sub BtnShowNewTimeAdminPW_MouseUp(sender As Object, e As MouseEventArgs) Handles BtnShowNewTimeAdminPW.MouseUp
        TxtNewPasswordTimeAdmin.PasswordChar = "*"
    End Sub
    Private Sub BtnShowRepTimeAdminPW_MouseDown(sender As Object, e As MouseEventArgs) Handles BtnShowRepTimeAdminPW.MouseDown
        TxtRepPasswordTimeAdmin.PasswordChar = ""
    End Sub
    Private Sub BtnShowRepTimeAdminPW_MouseUp(sender As Object, e As MouseEventArgs) Handles BtnShowRepTimeAdminPW.MouseUp
        TxtRepPasswordTimeAdmin.PasswordChar = "*"
    End Sub
    Private Sub BtnInfoTSE_Click(sender As Object, e As EventArgs) Handles BtnInfoTSE.Click
        MessageBox.Show("Name: " & My.Application.Info.ProductName & vbCrLf _
                        & My.Application.Info.Copyright & vbCrLf _
                        & "Version: " & My.Application.Info.Version.ToString(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class

''' <summary>
''' Plain settings record per device; the form casts HashSettings entries to it and updates AdminPW
''' and TimeAdminPW after a successful change. Port is kept as text.
''' </summary>
Public Class TSESettings
    Public Property IPAdress As String
    Public Property Port As String
    Public Property AdminPW As String
    Public Property TimeAdminPW As String
    Public Property DefaultClient As String
    Public Property RegisteredClients As String
End Class

''' <summary>
''' Untyped table of device settings keyed by company number ("1" to "9"), so entries must be cast
''' to TSESettings. HasChanges is set by the form whenever a stored setting is changed.
''' </summary>
Public Class SettingsHashtable
    Inherits Hashtable
    Public HasChanges As Boolean
End Class
