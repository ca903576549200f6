Imports System.IO
Imports System.Windows.Forms

' The TSE administration jobs on the Init tab, through the real form against the TSE stand-in.
Public Class AdminFormTests
    ''' <summary>
    ''' The Admin password is clicked through three times. An empty repeat field and then a
    ''' mismatched one must each raise a message box that the assertions check. The third click,
    ''' with a matching pair, must raise no box at all.
    ''' </summary>
    <Fact>
    Public Sub ChangePasswordsRefusesBadFieldsAndKeepsTheNewOne()
        Dim tse = StartTSE()
        ResetConfig(tse)
        Dim form = OpenForm(service:=True)
        form.TxtNewPasswordAdmin.Text = "abc"
        form.TxtRepPasswordAdmin.Text = ""
        Assert.Contains(Answering(Sub() Click(form.BtnChangePasswordAdmin), DialogResult.OK), Function(t) t.Contains("darf nicht leer"))
        form.TxtRepPasswordAdmin.Text = "abd"
        Assert.Contains(Answering(Sub() Click(form.BtnChangePasswordAdmin), DialogResult.OK), Function(t) t.Contains("stimmt nicht"))
        form.TxtRepPasswordAdmin.Text = "abc"
        Assert.Empty(Answering(Sub() Click(form.BtnChangePasswordAdmin), DialogResult.OK))
        Assert.Equal("ok", form.TxtPasswordAdminStatus.Text)
        ' After a successful change the new password moves into the old-password field. Later
        ' Admin commands from the form then use it.
        Assert.Equal("abc", form.TxtOldPasswordAdmin.Text)
        ' On the device, the Admin password is kept under key "01" and the TimeAdmin password
        ' under "02", as the two checks here show.
        Assert.Equal("abc", tse.Device.Passwords("01"))
        form.TxtNewPasswordTimeAdmin.Text = "t2"
        form.TxtRepPasswordTimeAdmin.Text = "t2"
        Assert.Empty(Answering(Sub() Click(form.BtnChangePasswordTimeAdmin), DialogResult.OK))
        Assert.Equal("t2", tse.Device.Passwords("02"))
        form.Close()
        ' Closing the form writes the company's config value. Its fields are split by semicolons:
        ' address, port, Admin password, TimeAdmin password, default client and the
        ' comma-separated client list. Here both new passwords have replaced the ones ResetConfig
        ' wrote.
        Assert.Contains("<value>127.0.0.1;" & tse.Port & ";abc;t2;11;11,12</value>", File.ReadAllText(Path.Combine(Here, "KFZTSE.exe.config")))
    End Sub

    <Fact>
    Public Sub DefaultRegisterAndDeregisterClients()
        Dim tse = StartTSE()
        ResetConfig(tse)
        Dim form = OpenForm(service:=True)
        Try
            form.TxtDefaultClientID.Text = "12"
            Assert.Empty(Answering(Sub() Click(form.BtnSetDefaultClientID), DialogResult.OK))
            Assert.Equal("ok", form.TxtSetDefaultClientIDStatus.Text)
            ' The Set button sends the default client ID straight to the device.
            Assert.Equal("12", tse.Device.DefaultClient)
            Show(form, form.TabInit)
            ' A client ID holding a semicolon, the config's field separator, is refused. The cell
            ' gets an error text and the Register button is disabled.
            UserEdit(form.DgvClientID, 2, "1;3")
            Assert.False(form.BtnRegisterClientID.Enabled)
            Assert.NotEqual("", form.DgvClientID(0, 2).ErrorText)
            ' A click on the disabled button must leave the device's client list as empty as it
            ' started.
            Click(form.BtnRegisterClientID)
            Assert.Empty(tse.Device.Clients)
            UserEdit(form.DgvClientID, 2, "13")
            Assert.True(form.BtnRegisterClientID.Enabled)
            Assert.Empty(Answering(Sub() Click(form.BtnRegisterClientID), DialogResult.OK))
            ' The device held no clients before, yet ends with 11, 12 and 13. So Register sends
            ' every client ID in the grid, not only the edited one.
            Assert.Equal({"11", "12", "13"}, tse.Device.Clients)
            form.DgvClientID.ClearSelection()
            form.DgvClientID.Rows(2).Selected = True
            form.TxtDefaultClientID.Text = "13"
            ' Deregistering is refused for the client that the default-client field names. With 13
            ' there and row 13 selected, only a message box comes back.
            Assert.Contains(Answering(Sub() Click(form.BtnDeregisterClientID), DialogResult.OK), Function(t) t.Contains("kann nicht gelöscht werden"))
            form.TxtDefaultClientID.Text = "11"
            ' With the default moved to 11, the confirmation box is answered Yes and client 13 is
            ' removed from both the device and the grid.
            Assert.Contains(Answering(Sub() Click(form.BtnDeregisterClientID), DialogResult.Yes), Function(t) t.Contains("Soll die Client-ID: 13"))
            Assert.Equal("ok", form.TxtDeregisterClientIDStatus.Text)
            Assert.Equal({"11", "12"}, tse.Device.Clients)
            Assert.Equal(2, form.DgvClientID.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        Finally
            form.Close()
        End Try
        ' The saved default is 12, set through the button, not the 11 typed later. The client list
        ' follows the grid after the deletion.
        Assert.Contains("<value>127.0.0.1;" & tse.Port & ";12345;12345;12;11,12</value>", File.ReadAllText(Path.Combine(Here, "KFZTSE.exe.config")))
    End Sub

    ' A user's edit of a grid cell: the current cell is put there, edited and committed, and the
    ' form's queued work runs.
    Private Sub UserEdit(grid As DataGridView, row As Integer, text As String)
        ' BeginEdit edits the current cell, so the cell must be made current first. EditingControl
        ' exists only while an edit is running.
        grid.CurrentCell = grid(0, row)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        grid.EndEdit()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub InitializeSelfTestCloseOpenTransactionsDeinitialize()
        Dim tse = StartTSE()
        ' The device's time is marked as set before the form opens.
        tse.Device.TimeSet = True
        ResetConfig(tse)
        Dim form = OpenForm(service:=True)
        Try
            Assert.Empty(Answering(Sub() Click(form.BtnInitialize), DialogResult.OK))
            Assert.Equal("ok", form.TxtTSEInitializeStatus.Text)
            Assert.True(tse.Device.Initialized)
            Assert.Empty(Answering(Sub() Click(form.BtnPerformSelfTest), DialogResult.OK))
            Assert.Equal("ok", form.TxtPerformSelfTestStatus.Text)
            Assert.Equal("1", form.TxtSelfTestStartStatusEvent.Text)
            Assert.Equal("ok - 1", form.TxtSelfTestEndStatusEvent.Text)

            ' With nothing open on the device, the reset reports status "null" and a notice
            ' instead of "ok".
            Answering(Sub() Click(form.BtnResetOpenTransactions), DialogResult.OK)
            Assert.Equal("null", form.TxtResetOpenTransactionStatus.Text)
            Assert.Contains("Keine offenen Transaktionen gefunden!", form.TxtMeldungResetOpenTransaction.Text)
            For i = 1 To 2
                ' Each command sent straight to the device opens one transaction for client 11, so
                ' two are open when the reset runs again.
                tse.Device.Handle("{""Command"":""StartTransaction"",""ClientID"":""11"",""Typ"":""x"",""Data"":"""",""Password"":""MTIzNDU=""}")
            Next
            Answering(Sub() Click(form.BtnResetOpenTransactions), DialogResult.OK)
            Assert.Equal("ok", form.TxtResetOpenTransactionStatus.Text)
            Assert.Contains("Transaction Number: 2" & vbNewLine & "Counter: 4", form.TxtMeldungResetOpenTransaction.Text)
            ' After the reset no transaction is left open for client 11.
            Assert.Empty(tse.Device.OpenTransactions("11"))

            Assert.Contains(Answering(Sub() Click(form.BtnDeinitialize), DialogResult.OK), Function(t) t.Contains("deinitialisiert"))
            Assert.Equal("ok", form.TxtTSEDeinitializeStatus.Text)
            Assert.Contains("TSE deinitialisieren ERFOLGREICH", form.MeldungenTextBox.Text)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FactoryResetWithTheDevelopStickAndAWrongPasswordShown()
        Dim tse = StartTSE()
        ' The device's Admin password no longer matches the one in the config, so the first
        ' factory reset is refused.
        tse.Device.Passwords("01") = "other"
        ' TSEDevelopStick is switched from False to True in the config. With it set, the factory
        ' reset button is enabled on the service form.
        ResetConfig(tse, "<setting name=""TSEDevelopStick"" serializeAs=""String"">" & vbLf & "        <value>False", "<setting name=""TSEDevelopStick"" serializeAs=""String"">" & vbLf & "        <value>True")
        Dim form = OpenForm(service:=True)
        Try
            Assert.True(form.BtnRestoreFactorySettings.Enabled)
            Dim seen = Answering(Sub() Click(form.BtnRestoreFactorySettings), DialogResult.OK)
            ' The refusal shows error code -5023 in a message box and turns the status box red.
            Assert.Contains(seen, Function(t) t.Contains("-5023"))
            Assert.Equal(Drawing.Color.Red, form.TxtRestoreFactorySettings.BackColor)
            ' With the password matching again and an extra client added, a second reset must go
            ' through and leave the device with no clients.
            tse.Device.Passwords("01") = "12345"
            tse.Device.Clients.Add("99")
            Assert.Empty(Answering(Sub() Click(form.BtnRestoreFactorySettings), DialogResult.OK))
            Assert.Equal("ok", form.TxtRestoreFactorySettings.Text)
            Assert.Empty(tse.Device.Clients)
        Finally
            form.Close()
        End Try
    End Sub
End Class
