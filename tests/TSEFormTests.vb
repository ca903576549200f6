Imports System.Windows.Forms

' The read-only TSE jobs of KFZTSE.exe, through the real form against the TSE stand-in.
Public Class TSEFormTests
    ''' <summary>
    ''' Four read-only jobs run in a row with any dialog answered OK; the empty list means none of
    ''' them opened a dialog.
    ''' </summary>
    <Fact>
    Public Sub PingPongServiceAndDeviceInfoAndLimits()
        Dim tse = StartTSE()
        ResetConfig(tse)
        Dim form = OpenForm()
        Try
            ' The file name is read first so the check below can show that these jobs leave it
            ' unchanged.
            Dim fileName = form.ExportAllFileNameTextBox.Text
            Assert.Empty(Answering(Sub()
                                       Click(form.BtnPingPong)
                                       Click(form.BtnGetServiceInfo)
                                       Click(form.BtnGetDeviceInfo)
                                       Click(form.BtnGtLimits)
                                   End Sub, DialogResult.OK))
            Assert.Equal("ok", form.TxtStatusPingPong.Text)
            ' A successful ping also colours the status box GreenYellow; the no-TSE test below
            ' checks the Red counterpart.
            Assert.Equal(Drawing.Color.GreenYellow, form.TxtStatusPingPong.BackColor)
            Assert.Equal("42", form.BuildTextBox.Text)
            Assert.Equal("0123abc", form.GitHashTextBox.Text)
            Assert.Equal(Date.Today, form.ServiceDateDateTimePicker.Value.Date)
            ' The supported commands must match the server's command list item for item, in the
            ' same order.
            Assert.Equal(TSEStandIn.TSEDevice.Commands, form.LsbSupportedCommands.Items.Cast(Of String))
            Assert.Equal(fileName, form.ExportAllFileNameTextBox.Text)
            Assert.Equal("1000100056", form.SerialNumberTextBox.Text)
            Assert.Equal("276", form.CountryIDTextBox.Text)
            Assert.Equal("10", form.MaxNumberOfClientsTextBox.Text)
            Assert.Equal("1800", form.UpdateTimeIntervalTextBox.Text)
            Assert.Equal("99", form.FullTextBox1.Text)
            Assert.Equal("9000000", form.NearFullTextBox2.Text)
            Assert.Equal("ok", form.StatusTextBox4.Text)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DeviceStatusPlainAndAsAdminWithEvents()
        Dim tse = StartTSE()
        ' Two clients are registered, but a plain status request lists none of them; only in admin
        ' mode does the same request fill the client list.
        tse.Device.Clients.AddRange({"11", "12"})
        ResetConfig(tse)
        Dim form = OpenForm()
        Try
            Assert.Empty(Answering(Sub() Click(form.BtnGetDeviceStatus), DialogResult.OK))
            Assert.Equal("ready", form.DeviceStatusTextBox.Text)
            Assert.Equal("1000000", form.CapacityTextBox.Text)
            Assert.Equal("TSE-Stand-in", form.TSEDescriptionTextBox.Text)
            Assert.Equal(2031, form.CertificateDateDateTimePicker.Value.Year)
            Assert.Empty(form.LsbClientID.Items)
            ' The device and memory status events that arrive with the reply fill their own boxes.
            Assert.Equal("ready", form.TxtDeviceStatusEvent.Text)
            Assert.Equal("ok", form.TxtMemoryStatusEvent.Text)

            ' UserClick toggles the box and then runs its Click handlers; switching to admin mode
            ' opens a dialog mentioning Administrator-Modus, which is answered OK.
            Dim seen = Answering(Sub() UserClick(form.AdminStatusCheckBox), DialogResult.OK)
            Assert.Contains(seen, Function(t) t.Contains("Administrator-Modus"))
            Assert.True(form.AdminStatusCheckBox.Checked)
            Assert.Empty(Answering(Sub() Click(form.BtnGetDeviceStatus), DialogResult.OK))
            Assert.Equal({"11", "12"}, form.LsbClientID.Items.Cast(Of String))
            ' After the admin request the first listed client is put into the ClientID box.
            Assert.Equal("11", form.ClientIDTextBox.Text)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub NoTSEIsReportedAndThePanelStaysRed()
        ' A listener is bound to a free port and stopped again, so nothing answers there once the
        ' config points to that port.
        Dim port = New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        port.Start()
        Dim free = CType(port.LocalEndpoint, Net.IPEndPoint).Port
        port.Stop()
        ResetConfig(";10001;", ";" & free & ";")
        Dim form = OpenForm()
        Try
            ' The failed connect must show up three ways: a socket error dialog, an ERROR line in
            ' the messages box and a red ping status.
            Dim seen = Answering(Sub() Click(form.BtnPingPong), DialogResult.OK)
            Assert.Contains(seen, Function(t) t.Contains("Socket-Fehler"))
            Assert.Contains("ERROR - Verbindung", form.MeldungenTextBox.Text)
            Assert.Equal(Drawing.Color.Red, form.TxtStatusPingPong.BackColor)
        Finally
            form.Close()
        End Try
    End Sub
End Class
