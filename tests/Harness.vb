Imports System.IO
Imports System.Windows.Forms

' Opens the real FrmVerwaltungTSE in the test process (the runner runs from this folder, so
' Application.StartupPath is where KFZTSE.exe.config sits) and answers its dialogs as a user would.
Public Module Harness
    Public ReadOnly Here As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly Shipped As String = File.ReadAllText(Path.Combine(Here, "KFZTSE.exe.config"))

    ' A fresh TSE stand-in on a free port of this machine, for each test that needs one; its export
    ' folder is where the libservercomm stand-in fetches from, as start.sh sets it.
    Public Function StartTSE() As TSEStandIn.TSEServer
        Dim folder As String = Path.Combine(Path.GetTempPath(), "tse-export-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("KFZTSE_TSE_EXPORT", folder)
        Return New TSEStandIn.TSEServer(0, folder)
    End Function

    ' A TLS peer on a free port of this machine for answers the stand-in never gives: it reads the
    ' given number of request frames, writes the answer as it is and closes the connection.
    Public Function ScriptedTSE(answer As String, Optional frames As Integer = 1) As Integer
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim certificate = TSEStandIn.TSEServer.MakeCertificate()
        Dim peer As New Threading.Thread(Sub()
                                             Using client = listener.AcceptTcpClient(), tls As New Net.Security.SslStream(client.GetStream(), False)
                                                 tls.AuthenticateAsServer(certificate, False, Security.Authentication.SslProtocols.Tls12, False)
                                                 Dim b As Integer
                                                 Do
                                                     b = tls.ReadByte()
                                                     If b = 3 Then frames -= 1
                                                 Loop Until frames = 0 OrElse b < 0
                                                 Dim bytes = Text.Encoding.ASCII.GetBytes(answer)
                                                 tls.Write(bytes, 0, bytes.Length)
                                             End Using
                                             listener.Stop()
                                         End Sub) With {.IsBackground = True}
        peer.Start()
        Return CType(listener.LocalEndpoint, Net.IPEndPoint).Port
    End Function

    ' The shipped config with both companies pointed at the stand-in's port.
    Public Sub ResetConfig(tse As TSEStandIn.TSEServer, ParamArray replacements As String())
        ResetConfig({";10001;", ";" & tse.Port & ";"}.Concat(replacements).ToArray())
    End Sub

    ' Puts the shipped config back beside the program, with the given replacements, and no Daten copy.
    Public Sub ResetConfig(ParamArray replacements As String())
        Dim text As String = Shipped
        For i As Integer = 0 To replacements.Length - 2 Step 2
            text = text.Replace(replacements(i), replacements(i + 1))
        Next
        File.WriteAllText(Path.Combine(Here, "KFZTSE.exe.config"), text)
        If Directory.Exists(Path.Combine(Here, "Daten")) Then File.Delete(Path.Combine(Here, "Daten", "KFZTSE.exe.config"))
    End Sub

    ' With service, the Setup and Init tabs are brought in as the service does it: Ctrl+Alt+F1 and the password.
    Public Function OpenForm(Optional service As Boolean = False) As KFZTSE.FrmVerwaltungTSE
        Dim form As New KFZTSE.FrmVerwaltungTSE
        form.Show()
        Application.DoEvents()
        If service Then ServiceKeys(form, "$wF")
        Return form
    End Function

    ' Ctrl+Alt+F1, and the password typed into the box that asks for it.
    Public Sub ServiceKeys(form As Form, password As String)
        Answering(Sub() PressKeys(form, Keys.Control Or Keys.Alt Or Keys.F1),
                  Sub(box)
                      box.Controls.OfType(Of TextBox).First().Text = password
                      box.DialogResult = DialogResult.OK
                  End Sub)
    End Sub

    ' Keys as Mono hands them to the form: a key-down message for its window, with the modifiers held.
    Public Sub PressKeys(form As Form, keys As Keys)
        Dim msg = Message.Create(form.Handle, &H100, New IntPtr(keys And Keys.KeyCode), IntPtr.Zero)
        GetType(Form).GetMethod("ProcessCmdKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, New Object() {msg, keys})
    End Sub

    Public Sub Show(form As Form, page As TabPage)
        DirectCast(page.Parent, TabControl).SelectedTab = page
        Application.DoEvents()
    End Sub

    ' A user's click on any control: a check box toggles, then its Click handlers run.
    Public Sub UserClick(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ' Clicks a button as a user does: on its tab, which is brought to the front first.
    Public Sub Click(button As Button)
        Dim page As Control = button.Parent
        While page IsNot Nothing AndAlso TypeOf page IsNot TabPage
            page = page.Parent
        End While
        If page IsNot Nothing Then Show(button.FindForm(), DirectCast(page, TabPage))
        button.PerformClick()
    End Sub

    ' Runs action; every dialog it opens is handed to answer (its text and the dialog), which closes it.
    ' Returns the texts of the dialogs met.
    Public Function Answering(action As Action, answer As Action(Of Form)) As List(Of String)
        Dim seen As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If TypeOf f IsNot KFZTSE.FrmVerwaltungTSE AndAlso f.Visible Then
                                           seen.Add(f.Text & " " & String.Join(" ", f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) x.GetValue(f))))
                                           answer(f)
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return seen
    End Function

    Public Function Answering(action As Action, result As DialogResult) As List(Of String)
        Return Answering(action, Sub(f) f.DialogResult = result)
    End Function
End Module
