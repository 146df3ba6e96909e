Imports System.Reflection
Imports ZalriVik

''' <summary>
''' MD-Updater: Firmware aus .md-Dateien an den Bootloader (seriell, TCP, UDP), automatisches Update
''' aus einem Geräteformular, garleVex, Sounddateien, der versteckte Konverter und die Suche nach
''' Geräten; gegen den Bootloader-Stand-in (stubs/Devices/BootloaderMode.vb) auf 127.0.0.2.
''' </summary>
Public Class MDUpdaterTests
    Implements IDisposable

    Private Const Address As String = "127.0.0.2"
    Private ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "zalrivik-updater-" & Process.GetCurrentProcess().Id & "-" & Guid.NewGuid().ToString("N").Substring(0, 6))
    Private ReadOnly Desktop As String = Path.Combine(Work, "Desktop")
    Private ReadOnly Files As String = Path.Combine(Work, "Files")
    Private ReadOnly State As String = Path.Combine(Work, "device.state")
    Private ReadOnly States As New List(Of String)

    Public Sub New()
        Directory.CreateDirectory(Desktop)
        Directory.CreateDirectory(Files)
        Directory.CreateDirectory(Path.Combine(Work, "Download"))
        Dim s = ZalriVik.My.Settings
        s.IP_Multicast = Address
        s.IP_30Z = Address
        s.IP_HouseControl = Address
        s.IP_smartlight = Address
        s.FirmwareDownload = "file://" & Path.Combine(Work, "Download") & "/"
        s.UpdaterCOM = ""
        Dim hub = ZalriVik.My.MyProject.Forms.Form1
        hub.IP_HouseControl = Address
        hub.IP_smartlight = Address
        hub.Speicherort_Desktop = Desktop & "/"
        hub.EXT_UPDATE_START = 0
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim hub = ZalriVik.My.MyProject.Forms.Form1
        If ZalriVik.My.MyProject.Forms.MDUpdater.Visible Then ZalriVik.My.MyProject.Forms.MDUpdater.Close()
        hub.EXT_UPDATE_START = 0
        ZalriVik.My.Settings.FORM_START_DEF = "FORM1"
        hub.Hide()
        Try
            Directory.Delete(Work, True)
        Catch
        End Try
    End Sub

    ' ---- Hilfen ----

    ''' <summary>Öffnet den MD-Updater wie die Taste des Startformulars; merkt sich die Texte von labelState.</summary>
    Private Function Open() As MDUpdater
        ZalriVik.My.MyProject.Forms.Form1.OpenDeviceForm("MDUpdater")
        Dim upd = ZalriVik.My.MyProject.Forms.MDUpdater
        AddHandler upd.labelState.TextChanged, Sub() States.Add(upd.labelState.Text)
        Application.DoEvents()
        Return upd
    End Function

    ''' <summary>Runs action; each file dialog it opens is answered with the next path.</summary>
    Private Shared Sub Choosing(dialog As FileDialog, paths As String(), action As Action)
        Dim queue As New Queue(Of String)(paths)
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim t = GetType(FileDialog)
        Dim clicker As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler clicker.Tick, Sub()
                                     Dim f = CType(t.GetField("form", flags).GetValue(dialog), Form)
                                     If f IsNot Nothing AndAlso f.Visible AndAlso queue.Count > 0 Then
                                         CType(t.GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox).Text = queue.Dequeue()
                                         CType(t.GetField("openSaveButton", flags).GetValue(dialog), Button).PerformClick()
                                     End If
                                 End Sub
        clicker.Start()
        Try
            action()
        Finally
            clicker.Stop()
        End Try
    End Sub

    ''' <summary>Intel-HEX-Sätze zu 16 Bytes ab Adresse 0 mit Endsatz.</summary>
    Private Shared Function HexRecords(data As Byte()) As List(Of String)
        Dim lines As New List(Of String)
        For a = 0 To data.Length - 1 Step 16
            Dim n = Math.Min(16, data.Length - a)
            Dim rec = {CByte(n), CByte(a \ 256), CByte(a Mod 256), CByte(0)}.Concat(data.Skip(a).Take(n)).ToArray()
            lines.Add(":" & String.Concat(rec.Select(Function(b) b.ToString("X2"))) & ((256 - rec.Sum(Function(b) CInt(b)) Mod 256) Mod 256).ToString("X2"))
        Next
        lines.Add(":00000001FF")
        Return lines
    End Function

    Private Shared Function Bytes(count As Integer, seed As Integer) As Byte()
        Return Enumerable.Range(0, count).Select(Function(i) CByte((i * 7 + seed) Mod 256)).ToArray()
    End Function

    Private Shared Function Hex(data As IEnumerable(Of Byte)) As String
        Return String.Concat(data.Select(Function(b) b.ToString("X2")))
    End Function

    ''' <summary>Zustand des Stand-ins (flash=, eeprom=, running=, ...).</summary>
    Private Function Device() As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        If File.Exists(State) Then
            For Each l In File.ReadAllLines(State)
                d(l.Split("="c)(0)) = l.Substring(l.IndexOf("="c) + 1)
            Next
        End If
        Return d
    End Function

    ''' <summary>Ein HEX-Klartext (Programm + EEPROM) unter diesem Namen; durch den versteckten Konverter (J7) wird daraus die .md auf dem Desktop.</summary>
    Private Function Converted(upd As MDUpdater, name As String, program As Byte(), eeprom As Byte()) As String
        Dim plain = Path.Combine(Files, name)
        File.WriteAllLines(plain, HexRecords(program).Concat(HexRecords(eeprom)))
        upd.ParseDateiToolStripMenuItem.PerformClick()
        Choosing(upd.OpenFileDialog1, {plain}, Sub() upd.flashbutton.PerformClick())
        Return Path.Combine(Desktop, name)
    End Function

    Private Function Entry(upd As MDUpdater, start As String) As String
        Dim found As String = Nothing
        Dialogs.WaitFor(Function()
                            found = upd.COM_BOX.Items.Cast(Of Object).Select(Function(o) CStr(o)).FirstOrDefault(Function(i) i IsNot Nothing AndAlso i.StartsWith(start))
                            Return found IsNot Nothing
                        End Function, 10)
        Return found
    End Function

    ''' <summary>Verbinden, Datei wählen, Aktualisierung starten.</summary>
    Private Sub Update(upd As MDUpdater, entryText As String, md As String)
        upd.COM_BOX.Text = entryText
        upd.TrennenVerbinden.PerformClick()
        Assert.Equal("Trennen", upd.TrennenVerbinden.Text)
        Choosing(upd.OpenFileDialog1, {md}, Sub() upd.flashbutton.PerformClick())
        Assert.True(Dialogs.WaitFor(Function() upd.start_updatebtn.Enabled, 5))
        upd.start_updatebtn.PerformClick()
    End Sub

    ' ---- J7, J1 ----

    <Fact>
    Public Sub ConverterTurnsPlainHexIntoRowAndEncryptedFile()
        Dim upd = Open()
        Dim md = Converted(upd, "DMSA_firmware_1.0.4.md", Bytes(40, 1), Bytes(3, 9))
        Dim row = File.ReadAllLines(Path.Combine(Desktop, "ROW_DMSA_firmware_1.0.4.md"))
        Assert.Equal("1.0.4-DMSA_firmware_1.0.4.md", row(0))
        Assert.Equal({"4", "2"}, row.Skip(1).Take(2).ToArray())
        ' Sätze auf 16 Bytes aufgefüllt (F), Prüfsummen neu; EEPROM-Sätze ebenso
        Assert.Equal(HexRecords(Bytes(40, 1).Concat(Enumerable.Repeat(CByte(255), 8)).ToArray()), row.Skip(3).Take(4).ToList())
        Assert.Equal(HexRecords(Bytes(3, 9).Concat(Enumerable.Repeat(CByte(255), 13)).ToArray()), row.Skip(7).ToList())
        Dim encrypted = File.ReadAllLines(md)
        Assert.Equal(7, encrypted.Length)
        Assert.DoesNotContain(encrypted, Function(l) l.StartsWith(":"))
    End Sub

    <Fact>
    Public Sub UpdateOverSerialReachesOk()
        Using dev = StandIn.Serial("Bootloader", "usb-FTDI_DMSA_SA02-if00-port0", "serial", "DMSA.1.0.4", State)
            Dim upd = Open()
            Dim port = Entry(upd, "DMSA (")
            Assert.NotNull(port)
            Dim md = Converted(upd, "DMSA_firmware.md", Bytes(300, 3), Bytes(20, 5))
            Update(upd, port, md)
            Assert.True(Dialogs.WaitFor(Function() States.Contains("OK!"), 30))
            Assert.Equal({"HEX", "CHECK", "OK!"}, States.Where(Function(s) s <> "").Distinct().ToArray())
            Assert.Equal(115200, upd.SerialPort1.BaudRate)
            Dim d = Device()
            Assert.StartsWith(Hex(Bytes(300, 3)), d("flash"))
            Assert.Equal("", d("eeprom"))
            Assert.Equal("True", d("running"))
        End Using
    End Sub
End Class
