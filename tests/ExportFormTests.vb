Imports System.IO
Imports System.Text
Imports System.Windows.Forms

' Job 18, export all, through the real form against the TSE stand-in, with the vutil32,
' NPAR-R07.DAT and libservercomm stand-ins beside the program as the build lays them out.
Public Class ExportFormTests
    ''' <summary>
    ''' This path is the data file that vutil32 unloads. Tests that overwrite or delete it put the
    ''' shipped bytes back in their Finally blocks.
    ''' </summary>
    Private ReadOnly npar As String = Path.Combine(Here, "Daten", "NPAR-R07.DAT")
    ''' <summary>
    ''' Each test instance gets its own save folder, named with a fresh GUID, so files saved by one
    ''' test never show up in another's checks.
    ''' </summary>
    Private ReadOnly saveFolder As String = Path.Combine(Path.GetTempPath(), "kfztse-save-" & Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' These are the work folders the form writes into during an export. CreateDirectory leaves
    ''' folders that already exist untouched.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Here, "TMP"))
        Directory.CreateDirectory(Path.Combine(Here, "Daten", "TSEEXPORT"))
        Directory.CreateDirectory(saveFolder)
    End Sub

    ' Clicks "Export starten" and lets the form work until the export and the copy have ended;
    ' message boxes are answered OK, the save dialog with the given file (Nothing: Cancel).
    Private Shared Function Export(form As KFZTSE.FrmVerwaltungTSE, saveAs As String) As List(Of String)
        ' The loop pumps the message queue while the BackgroundWorker is busy, so its completion
        ' handler and the dialogs it raises run on the UI thread. After 30 seconds it gives up, so
        ' a hung export cannot stall the test run; the tests check IsBusy afterwards.
        Return Answering(Sub()
                             Click(form.BtnExportAll)
                             Dim start = Date.Now
                             While form.BackWorkExport.IsBusy AndAlso (Date.Now - start).TotalSeconds < 30
                                 Application.DoEvents()
                                 Threading.Thread.Sleep(5)
                             End While
                         End Sub, Sub(f) Answer(f, saveAs))
    End Function

    Private Shared Sub Answer(f As Form, saveAs As String)
        ' Dialogs are told apart by their title. Every box other than the save dialog is answered
        ' OK.
        If f.Text <> "Exportierte Datei speichern" Then
            f.DialogResult = DialogResult.OK
        ElseIf saveAs Is Nothing Then
            f.DialogResult = DialogResult.Cancel
        Else
            ' The save dialog's file-name combo box is the one whose proposed text ends in ".tar".
            ' Its text is replaced by the target path before Save is pressed.
            f.Controls.OfType(Of ComboBox).First(Function(c) c.Text.EndsWith(".tar")).Text = saveAs
            f.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
        End If
    End Sub

    ' The stand-in data file as vutil32 reads it: one record, its length first.
    Private Sub WriteNPAR(record As String)
        ' BitConverter gives the length in the machine's byte order, which on little-endian
        ' hardware matches vutil32's ReadInt32. For "abc" the file holds 03 00 00 00 followed by
        ' the three text bytes.
        Dim bytes As Byte() = Encoding.GetEncoding(437).GetBytes(record)
        File.WriteAllBytes(npar, BitConverter.GetBytes(bytes.Length).Concat(bytes).ToArray())
    End Sub

    <Fact>
    Public Sub FirstExportGoesThroughUpdateTimeAndIsSavedWhereTheUserSays()
        Dim tse = StartTSE()
        ' One finished transaction in the device log gives the export some content to carry.
        tse.Device.Log.Append("FinishTransaction;11;1;1;Beleg^119.00" & vbLf)
        ResetConfig(tse)
        Dim form = OpenForm()
        Try
            Dim name = form.ExportAllFileNameTextBox.Text
            Dim target = Path.Combine(saveFolder, name)
            Dim seen = Export(form, target)
            ' The device's time is not set, so the first export fails with -5019, shown in a box.
            ' The form then runs UpdateTime and exports again, and the save dialog is the second
            ' entry.
            Assert.Equal(2, seen.Count)
            Assert.Contains("Fehlercode: -5019", seen(0))
            Assert.True(tse.Device.TimeSet)
            Assert.Contains("UpdateTime", form.MeldungenTextBox.Text)
            Assert.Equal("1", form.TxtExportStartStatusEvent.Text)
            Dim bytes = New FileInfo(target).Length
            ' Both the progress event and the end event carry the byte count, which must equal the
            ' size of the file saved for the user.
            Assert.Equal("1 - " & bytes, form.TxtExportProgressStatusEvent.Text)
            Assert.Equal("ok - 1 - " & bytes, form.TxtExportEndStatusEvent.Text)
            ' The deletion status reads "n/a" because deleting the data on the TSE was not chosen.
            Assert.Equal({"ok", "1", "n/a"}, {form.ExportAllStatusTextBox.Text, form.ExportAllIDTextBox.Text, form.ExportLoeschStatusTextBox.Text})
            Assert.Contains("Beleg^119.00", File.ReadAllText(target))
            ' Besides the user's copy, the export is kept under its own name in Daten/TSEEXPORT.
            Assert.True(File.Exists(Path.Combine(Here, "Daten", "TSEEXPORT", name)))
            Assert.NotEmpty(tse.Device.Log.ToString())
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ExportWithDeletionIsConfirmedFirstAndEmptiesTheTSE()
        Dim tse = StartTSE()
        tse.Device.TimeSet = True
        tse.Device.Log.Append("FinishTransaction;11;1;1;Beleg^119.00" & vbLf)
        ResetConfig(tse)
        Dim form = OpenForm()
        Try
            Show(form, form.TabExport)
            ' Ticking the delete box first asks for confirmation. Cancel leaves it unticked, and
            ' OK on the second try ticks it.
            Dim asked = Answering(Sub() UserClick(form.ExportRemoveCheckBox), DialogResult.Cancel)
            Assert.Contains(asked, Function(t) t.Contains("Sollen alle Daten auf der TSE gelöscht werden?"))
            Assert.False(form.ExportRemoveCheckBox.Checked)
            Answering(Sub() UserClick(form.ExportRemoveCheckBox), DialogResult.OK)
            Assert.True(form.ExportRemoveCheckBox.Checked)

            ' The time is already set, so the only dialog seen is the save dialog, which is
            ' cancelled.
            Assert.Equal({"Exportierte Datei speichern "}, Export(form, Nothing))
            Assert.Equal({"ok", "1", "ok"}, {form.ExportAllStatusTextBox.Text, form.ExportAllIDTextBox.Text, form.ExportLoeschStatusTextBox.Text})
            Assert.Equal("finished", form.TxtExportRemoveStatusEvent.Text)
            ' The export with deletion empties the device log.
            Assert.Equal("", tse.Device.Log.ToString())
            Assert.Empty(Directory.GetFiles(saveFolder))
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ARefusedUpdateTimeEndsTheExport()
        Dim tse = StartTSE()
        ResetConfig(tse)
        Dim form = OpenForm()
        Try
            ' A wrong Admin password in the form makes the device refuse UpdateTime. The export
            ' stops there, and its status box stays empty.
            form.TxtOldPasswordAdmin.Text = "wrong"
            Dim seen = Export(form, Nothing)
            Assert.False(form.BackWorkExport.IsBusy)
            Assert.Contains("Fehlercode: -5019", seen(0))
            Assert.Contains("Kommando: UpdateTime", seen(1))
            Assert.False(tse.Device.TimeSet)
            Assert.Equal("", form.ExportAllStatusTextBox.Text)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ExportEndsWhenTheTSEClosesBeforeTheEndOfItsAnswer()
        ' The config's port is swapped for one opened by ScriptedTSE. Its answer starts with
        ' ChrW(2) and ends before the closing brace.
        ResetConfig(";10001;", ";" & ScriptedTSE(ChrW(2) & "{""Command"":""Export"",""Status"":""ok""", 2) & ";")
        Dim form = OpenForm()
        Try
            Export(form, Nothing)
            Assert.False(form.BackWorkExport.IsBusy)
            ' The cut-off answer ends the worker with a socket error logged in the messages box.
            Assert.Contains("Socket-Fehler", form.MeldungenTextBox.Text)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub WithoutNPARDataTheFileMustBeCopiedByHand()
        Dim tse = StartTSE()
        tse.Device.TimeSet = True
        ResetConfig(tse)
        ' The shipped data file is kept in memory and put back in Finally, since deleting it here
        ' would break later tests.
        Dim shipped = File.ReadAllBytes(npar)
        File.Delete(npar)
        Dim form = OpenForm()
        Try
            Dim name = form.ExportAllFileNameTextBox.Text
            Dim seen = Export(form, Path.Combine(saveFolder, name))
            Assert.Equal("ok", form.ExportAllStatusTextBox.Text)
            ' Without the data file the copy cannot take place. The form names the file that must
            ' be copied by hand, and nothing reaches the save folder.
            Assert.Contains(seen, Function(t) t.Contains("Die Datei: " & name) AndAlso t.Contains("muss manuell kopiert werden!"))
            Assert.Empty(Directory.GetFiles(saveFolder))
        Finally
            form.Close()
            File.WriteAllBytes(npar, shipped)
        End Try
    End Sub

    ' The rules of the copy from the host (GetTarfilesFromHost): the NPAR record's columns, its
    ' default ports and its minimum length; the libservercomm answer joined into the manual-copy box.
    <Fact>
    Public Sub NPARRecordAndServerAnswerDecideTheCopy()
        Dim tse = StartTSE()
        ' The tar file is placed in the folder named by KFZTSE_TSE_EXPORT, where the copy finds
        ' x.tar but not y.tar.
        File.WriteAllText(Path.Combine(Environment.GetEnvironmentVariable("KFZTSE_TSE_EXPORT"), "x.tar"), "tar")
        ResetConfig(tse)
        Dim shipped = File.ReadAllBytes(npar)
        Dim form = OpenForm()
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' Both methods are private, so they are called through reflection. The save dialog is
        ' answered with a file of the same name in the save folder.
        Dim fetch = Function(fileName As String) Answering(Sub() GetType(KFZTSE.FrmVerwaltungTSE).GetMethod("GetTarfilesFromHost", flags).Invoke(form, {fileName}),
                                                          Sub(f) Answer(f, Path.Combine(saveFolder, fileName)))
        Dim join = Function(response As String, result As String) CStr(GetType(KFZTSE.FrmVerwaltungTSE).GetMethod("GetResponseLibServer", flags).Invoke(form, {response, result}))
        Try
            ' The address part is 298 characters long. The first record adds 22 more, 320 in all,
            ' and its copy succeeds. The second adds 20, 318 in all, and gets only the manual-copy
            ' note.
            Dim address = "R07".PadRight(258) & "127.0.0.1".PadRight(40)
            WriteNPAR(address & "     abcde37268       ")
            Assert.Equal({"Exportierte Datei speichern "}, fetch("x.tar"))
            Assert.Equal("tar", File.ReadAllText(Path.Combine(saveFolder, "x.tar")))
            ' When the file is missing, the server's answer is joined into the manual-copy box.
            Assert.Contains("export file not found on TSE - y.tar", fetch("y.tar").Single())

            WriteNPAR(address & "37269372703726837271")
            Dim tooShort = fetch("x.tar").Single()
            Assert.Contains("muss manuell kopiert werden!", tooShort)
            ' A record that is too short never reaches the server, so no joined answer, with its "
            ' - ", appears.
            Assert.DoesNotContain(" - ", tooShort)
            ' A record with a blank address column also ends in a manual copy.
            WriteNPAR("R07".PadRight(298) & "37269372703726837271  ")
            Assert.Contains("muss manuell kopiert werden!", fetch("x.tar").Single())

            ' When the trimmed texts are equal, the response comes back unchanged, leading space
            ' included. Otherwise the two trimmed texts are joined with " - ", even when the
            ' response is empty, as " - 7" shows.
            Assert.Equal(" same", join(" same", "same "))
            Assert.Equal("timeout - 5", join(" timeout ", "5 "))
            Assert.Equal(" - 7", join("", "7"))
        Finally
            form.Close()
            File.WriteAllBytes(npar, shipped)
        End Try
    End Sub
End Class
