Imports System.IO
Imports System.Windows.Forms

' KFZTSE.exe's own jobs, through the real form.
Public Class FormTests
    <Fact>
    Public Sub StartReadsTheConfigAndSelectsTheFirstCompany()
        ResetConfig()
        Dim form = OpenForm()
        Try
            ' ResetConfig's default config holds two companies, and the first one is selected on
            ' start.
            Assert.Equal(2, form.DgvFirmen.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
            Assert.Equal("Firma: 1 - IP-Adresse/-Name und Port: 127.0.0.1:10001", form.LbLSelectetFirma.Text)
            Assert.Equal("12345", form.TxtOldPasswordAdmin.Text)
            Assert.Equal("11", form.TxtDefaultClientID.Text)
            Assert.Equal(9, form.DgvTSEIP.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
            ' Without service mode, the Setup and Init tabs are removed and the factory reset
            ' panel is hidden.
            Assert.DoesNotContain(form.TabKFZTSE.TabPages.Cast(Of TabPage), Function(t) t.Name = "TabSetup" OrElse t.Name = "TabInit")
            Assert.False(form.RestoreFactorySettingsPanel.Visible)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ServiceTabsComeWithThePasswordAndGo()
        ResetConfig()
        Dim form = OpenForm(service:=True)
        Try
            Assert.Contains(form.TabKFZTSE.TabPages.Cast(Of TabPage), Function(t) t.Name = "TabInit")
            ' Ctrl+Alt+F2 takes the service tabs away again.
            PressKeys(form, Keys.Control Or Keys.Alt Or Keys.F2)
            Assert.DoesNotContain(form.TabKFZTSE.TabPages.Cast(Of TabPage), Function(t) t.Name = "TabInit")
            ' A wrong service password leaves the tabs hidden, while the right one brings Setup
            ' back.
            ServiceKeys(form, "falsch")
            Assert.DoesNotContain(form.TabKFZTSE.TabPages.Cast(Of TabPage), Function(t) t.Name = "TabInit")
            ServiceKeys(form, "$wF")
            Assert.Contains(form.TabKFZTSE.TabPages.Cast(Of TabPage), Function(t) t.Name = "TabSetup")
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SwitchingTheCompanyShowsItsSettings()
        ResetConfig()
        Dim form = OpenForm()
        Try
            ' Moving the current cell to the second row selects company 2 without any message box.
            ' The label, default client and client grid follow it.
            Assert.Empty(Answering(Sub() form.DgvFirmen.CurrentCell = form.DgvFirmen(0, 1), DialogResult.OK))
            Assert.Equal("Firma: 2 - IP-Adresse/-Name und Port: localhost:10001", form.LbLSelectetFirma.Text)
            Assert.Equal("21", form.TxtDefaultClientID.Text)
            Assert.Equal({"21", "22"}, form.DgvClientID.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)))
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SetupRefusesBadCellsAndRewritesBothConfigsAndTheLog()
        ResetConfig()
        Dim daten = Path.Combine(Here, "Daten", "KFZTSE.exe.config")
        Directory.CreateDirectory(Path.GetDirectoryName(daten))
        File.Copy(Path.Combine(Here, "KFZTSE.exe.config"), daten, True)
        Dim form = OpenForm(service:=True)
        Try
            Show(form, form.TabSetup)
            ' A port of 70000, above 65535, is refused, and so is a host holding a semicolon.
            ' Either one leaves Save disabled.
            form.DgvTSEIP(2, 2).Value = "70000"
            Assert.False(form.BtnSaveConfig.Enabled)
            Assert.NotEqual("", form.DgvTSEIP(2, 2).ErrorText)
            form.DgvTSEIP(1, 2).Value = "host;x"
            Assert.False(form.BtnSaveConfig.Enabled)
            form.DgvTSEIP(1, 2).Value = "127.0.0.1"
            form.DgvTSEIP(2, 2).Value = "10002"
            Assert.True(form.BtnSaveConfig.Enabled)
            ' A valid third row in the setup grid adds a third company to the company grid.
            Assert.Equal(3, form.DgvFirmen.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
            ' Clearing company 2's host and port drops it from both saved configs, which is why
            ' "localhost;10001" must be gone.
            form.DgvTSEIP(1, 1).Value = ""
            form.DgvTSEIP(2, 1).Value = ""
            Dim seen = Answering(Sub() Click(form.BtnSaveConfig), DialogResult.OK)
            Assert.Contains(seen, Function(t) t.Contains("Einstellungen gespeichert!"))
            ' Saving rewrites both configs, the one beside the program and the copy in Daten.
            For Each cfg In {daten, Path.Combine(Here, "KFZTSE.exe.config")}
                Dim text = File.ReadAllText(cfg)
                Assert.Contains("<value>127.0.0.1;10002;12345;12345;31;31</value>", text)
                Assert.DoesNotContain("localhost;10001", text)
            Next
            Assert.Contains("INFO - Einstellungen gespeichert! Firma: 3 Daten: 127.0.0.1;10002", form.MeldungenTextBox.Text)
            Dim logs = Directory.GetFiles(Path.Combine(Here, "logs"), "TSE.*.log")
            ' The save is also written to a log file matching TSE.*.log in the logs folder.
            Assert.Contains(logs, Function(f) File.ReadAllText(f).Contains("Einstellungen gespeichert! Firma: 3"))
        Finally
            form.Close()
            ' The Daten copy is removed so that other tests do not find it.
            File.Delete(daten)
        End Try
    End Sub

    <Fact>
    Public Sub UnsavedChangesAreSavedOnClose()
        ResetConfig()
        Dim form = OpenForm()
        ' A change that was never saved is still written to the config when the form closes.
        form.DgvTSEIP(2, 0).Value = "10005"
        form.Close()
        Assert.Contains("<value>127.0.0.1;10005;12345;12345;11;11,12</value>", File.ReadAllText(Path.Combine(Here, "KFZTSE.exe.config")))
    End Sub

    <Fact>
    Public Sub AboutBoxAndShowPasswordButtons()
        ResetConfig()
        Dim form = OpenForm()
        Try
            Dim seen = Answering(Sub() Click(form.BtnInfoTSE), DialogResult.OK)
            Dim program = Reflection.Assembly.GetEntryAssembly().GetName()
            Assert.Contains(seen, Function(t) t.Contains("Name: ") AndAlso t.Contains("Version: " & program.Version.ToString()))
            ' OnMouseDown and OnMouseUp are protected, so they are invoked through reflection to
            ' stand for a press and a release.
            Dim press = GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim release = GetType(Control).GetMethod("OnMouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim args = {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)}
            For Each pair In {(form.BtnShowOldAdminPW, form.TxtOldPasswordAdmin), (form.BtnShowNewAdminPW, form.TxtNewPasswordAdmin), (form.BtnShowRepAdminPW, form.TxtRepPasswordAdmin),
                              (form.BtnShowOldTimeAdminPW, form.TxtOldPasswordTimeAdmin), (form.BtnShowNewTimeAdminPW, form.TxtNewPasswordTimeAdmin), (form.BtnShowRepTimeAdminPW, form.TxtRepPasswordTimeAdmin)}
                press.Invoke(pair.Item1, args)
                ' While a show button is held down, its field's PasswordChar is zero and the
                ' password is shown. Releasing the button masks it with "*" again.
                Assert.Equal(ChrW(0), pair.Item2.PasswordChar)
                release.Invoke(pair.Item1, args)
                Assert.Equal("*"c, pair.Item2.PasswordChar)
            Next
        Finally
            form.Close()
        End Try
    End Sub
End Class
