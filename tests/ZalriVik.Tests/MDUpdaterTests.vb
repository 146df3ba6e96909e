Imports System.Reflection
Imports System.Text
Imports ZalriVik

''' <summary>
''' MD-Updater: Firmware aus .md-Dateien an den Bootloader (seriell, TCP, UDP), automatisches Update
''' aus einem Geräteformular, garleVex, Sounddateien, der versteckte Konverter und die Suche nach
''' Geräten; gegen den Bootloader-Stand-in (stubs/Devices/BootloaderMode.vb) auf 127.0.0.1.
''' </summary>
Public Class MDUpdaterTests
    Implements IDisposable

    ''' <summary>
    ''' Every IP setting and the hub's own fields point at loopback, where each test's device
    ''' listens.
    ''' </summary>
    Private Const Address As String = "127.0.0.1"
    ''' <summary>
    ''' The process id plus six GUID characters keep runs that share the temp folder apart. Dispose
    ''' removes the whole tree.
    ''' </summary>
    Private ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "zalrivik-updater-" & Process.GetCurrentProcess().Id & "-" & Guid.NewGuid().ToString("N").Substring(0, 6))
    Private ReadOnly Desktop As String = Path.Combine(Work, "Desktop")
    Private ReadOnly Files As String = Path.Combine(Work, "Files")
    ''' <summary>
    ''' The device opened by StandIn writes its state here as key=value lines, which Device() reads.
    ''' </summary>
    Private ReadOnly State As String = Path.Combine(Work, "device.state")
    ''' <summary>
    ''' Every text labelState takes, in order and including empty ones. Tests drop "" and repeats
    ''' before comparing steps.
    ''' </summary>
    Private ReadOnly States As New List(Of String)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets fresh folders, settings and an
    ''' empty States.
    ''' </summary>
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
        ' Empty, so no remembered port preselects an entry.
        s.UpdaterCOM = ""
        Dim hub = ZalriVik.My.MyProject.Forms.Form1
        hub.IP_HouseControl = Address
        hub.IP_smartlight = Address
        ' Converted files, ROW files, sound files and downloaded firmware land here.
        hub.Speicherort_Desktop = Desktop & "/"
        ' 0 means no update was handed over from a device form; UpdateOfferFromDmsa sets it to 1.
        hub.EXT_UPDATE_START = 0
        ' ohne Geräteliste des LightPilot bietet der Updater seine festen Einträge an
        File.Delete(ZalriVik.My.MyProject.Forms.MDLightPilot.pathLP_DEVICES)
    End Sub

    ''' <summary>The forms are disposed already (OnThisMachineWithNewForms); touching one would make a new one.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only settings and the folder are touched. A locked file that keeps the delete from
        ' finishing is ignored.
        ZalriVik.My.Settings.FORM_START_DEF = "FORM1"
        Try
            Directory.Delete(Work, True)
        Catch
        End Try
    End Sub

    ' ---- Hilfen ----

    ''' <summary>Öffnet den MD-Updater wie die Taste des Startformulars; merkt sich die Texte von labelState.</summary>
    Private Function Open() As MDUpdater
        ' Each opened instance gets its own handler. After a Close, My.Forms hands out a new
        ' instance, and States goes on collecting from it.
        ZalriVik.My.MyProject.Forms.Form1.OpenDeviceForm("MDUpdater")
        Dim upd = ZalriVik.My.MyProject.Forms.MDUpdater
        AddHandler upd.labelState.TextChanged, Sub() States.Add(upd.labelState.Text)
        Application.DoEvents()
        Return upd
    End Function

    ''' <summary>Runs action; each file dialog it opens is answered with the next path.</summary>
    Private Shared Sub Choosing(dialog As FileDialog, paths As String(), action As Action)
        ' The queue lets one action answer several dialogs in turn, as SoundFileCreate asks for
        ' three files. Once the queue is empty, further dialogs are left open.
        Dim queue As New Queue(Of String)(paths)
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim t = GetType(FileDialog)
        Dim clicker As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler clicker.Tick, Sub()
                                     ' The dialog's form, file-name box and open button are
                                     ' private fields read by reflection. Nothing happens until
                                     ' that form is visible.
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
        ' Worked example: 40 bytes give records at 0000, 0010 and 0020 with 16, 16 and 8 data
        ' bytes, then the end record.
        For a = 0 To data.Length - 1 Step 16
            Dim n = Math.Min(16, data.Length - a)
            ' Each record is length, address high and low byte, type 0, then the data. The address
            ' has 16 bits, so data must stay below 65536 bytes, or CByte(a \ 256) overflows.
            Dim rec = {CByte(n), CByte(a \ 256), CByte(a Mod 256), CByte(0)}.Concat(data.Skip(a).Take(n)).ToArray()
            ' The checksum is the two's complement of the byte sum, (256 − sum mod 256) mod 256.
            ' The outer Mod turns 256 into 00 when the sum is already a multiple of 256.
            lines.Add(":" & String.Concat(rec.Select(Function(b) b.ToString("X2"))) & ((256 - rec.Sum(Function(b) CInt(b)) Mod 256) Mod 256).ToString("X2"))
        Next
        lines.Add(":00000001FF")
        Return lines
    End Function

    Private Shared Function Bytes(count As Integer, seed As Integer) As Byte()
        ' Each byte is (i × 7 + seed) mod 256, so Bytes(3, 9) is 09, 10, 17 in hex. Different
        ' seeds give each test's flash its own content.
        Return Enumerable.Range(0, count).Select(Function(i) CByte((i * 7 + seed) Mod 256)).ToArray()
    End Function

    Private Shared Function Hex(data As IEnumerable(Of Byte)) As String
        ' Uppercase two-digit hex without separators, the form in which the device state holds
        ' flash and eeprom.
        Return String.Concat(data.Select(Function(b) b.ToString("X2")))
    End Function

    ''' <summary>Zustand des Stand-ins (flash=, eeprom=, running=, ...).</summary>
    Private Function Device() As Dictionary(Of String, String)
        ' A missing file gives an empty dictionary, so callers check ContainsKey where the device
        ' may not have written yet. Lines split at the first "=", so values may contain "=", and a
        ' repeated key keeps its last value.
        Dim d As New Dictionary(Of String, String)
        If File.Exists(State) Then
            For Each l In File.ReadAllLines(State)
                d(l.Split("="c)(0)) = l.Substring(l.IndexOf("="c) + 1)
            Next
        End If
        Return d
    End Function

    ''' <summary>Ein HEX-Klartext (Programm + EEPROM) unter diesem Namen; durch den versteckten Konverter wird daraus die .md auf dem Desktop.</summary>
    Private Function Converted(upd As MDUpdater, name As String, program As Byte(), eeprom As Byte()) As String
        ' Program and EEPROM records follow each other in one file, each group ending with its own
        ' end record.
        Dim plain = Path.Combine(Files, name)
        File.WriteAllLines(plain, HexRecords(program).Concat(HexRecords(eeprom)))
        ' With this menu item clicked, the flash button asks for the plain file, and the .md of
        ' the same name is written to Desktop.
        upd.ParseDateiToolStripMenuItem.PerformClick()
        Choosing(upd.OpenFileDialog1, {plain}, Sub() upd.flashbutton.PerformClick())
        Return Path.Combine(Desktop, name)
    End Function

    ''' <summary>Eine verschlüsselte Firmwaredatei wie sie der Konverter schreibt: Kopfzeile, Programm-, EEPROM-Sätze.</summary>
    Private Shared Sub Encrypted(file As String, program As IEnumerable(Of String), eeprom As IEnumerable(Of String))
        ' The key comes from the private static field key_enctrypt, so the file decrypts with what
        ' MDUpdater itself uses.
        Dim key = CStr(GetType(MDUpdater).GetField("key_enctrypt", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing))
        Dim des As New MDUpdater.Simple3Des(key)
        ' The header fields are a fixed start, the file name, the program and EEPROM line counts,
        ' version 1.0.0 and a fixed last field. The counts include the end records, so 300 bytes
        ' give 19 records + 1 = 20 program lines.
        Dim head = ":100000000," & Path.GetFileName(file) & "," & program.Count & "," & eeprom.Count & ",1.0.0,C94160235"
        ' Every line, header included, is encrypted on its own, matching the line-by-line
        ' decryption in ConverterTurnsPlainHexIntoRowAndEncryptedFile.
        IO.File.WriteAllLines(file, {head}.Concat(program).Concat(eeprom).Select(Function(l) des.EncryptData(l)))
    End Sub

    Private Function Entry(upd As MDUpdater, start As String) As String
        ' Items are compared as strings. After 10 the poll gives up and returns Nothing, which
        ' callers assert against.
        Dim found As String = Nothing
        Dialogs.WaitFor(Function()
                            found = upd.COM_BOX.Items.Cast(Of Object).Select(Function(o) CStr(o)).FirstOrDefault(Function(i) i IsNot Nothing AndAlso i.StartsWith(start))
                            Return found IsNot Nothing
                        End Function, 10)
        Return found
    End Function

    ''' <summary>Verbinden, Datei wählen, Aktualisierung starten.</summary>
    Private Sub Update(upd As MDUpdater, entryText As String, md As String)
        ' Connecting must switch the caption to "Trennen" before a file is chosen.
        upd.COM_BOX.Text = entryText
        upd.TrennenVerbinden.PerformClick()
        Assert.Equal("Trennen", upd.TrennenVerbinden.Text)
        Choosing(upd.OpenFileDialog1, {md}, Sub() upd.flashbutton.PerformClick())
        ' start_updatebtn is polled until it is enabled after the file has been loaded.
        Assert.True(Dialogs.WaitFor(Function() upd.start_updatebtn.Enabled, 5))
        upd.start_updatebtn.PerformClick()
    End Sub

    ' ---- Konverter und Aktualisierung ----

    <Fact>
    Public Sub ConverterTurnsPlainHexIntoRowAndEncryptedFile()
        Dim upd = Open()
        ' 40 program bytes make 3 records + end = 4 lines, and 3 EEPROM bytes make 1 record + end
        ' = 2 lines: the "4" and "2" of the ROW file. The version 1.0.4 comes from the file name.
        Dim md = Converted(upd, "DMSA_firmware_1.0.4.md", Bytes(40, 1), Bytes(3, 9))
        Dim row = File.ReadAllLines(Path.Combine(Desktop, "ROW_DMSA_firmware_1.0.4.md"))
        Assert.Equal("1.0.4-DMSA_firmware_1.0.4.md", row(0))
        Assert.Equal({"4", "2"}, row.Skip(1).Take(2).ToArray())
        ' Sätze auf 16 Bytes aufgefüllt (F), Prüfsummen neu; EEPROM-Sätze ebenso
        Assert.Equal(HexRecords(Bytes(40, 1).Concat(Enumerable.Repeat(CByte(255), 8)).ToArray()), row.Skip(3).Take(4).ToList())
        ' The 3 EEPROM bytes fill 3 of 16, so 13 bytes of FF follow. The program's third record
        ' holds 40 − 32 = 8 bytes and gets 8.
        Assert.Equal(HexRecords(Bytes(3, 9).Concat(Enumerable.Repeat(CByte(255), 13)).ToArray()), row.Skip(7).ToList())
        Dim key = CStr(GetType(MDUpdater).GetField("key_enctrypt", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing))
        Dim des As New MDUpdater.Simple3Des(key)
        ' The encrypted .md decrypts line by line to a header and then exactly the ROW file's
        ' records.
        Dim plain = File.ReadAllLines(md).Select(Function(l) des.DecryptData(l)).ToArray()
        Assert.Equal(":100000000,DMSA_firmware_1.0.4.md,4,2,1.0.4,C94160235", plain(0))
        Assert.Equal(row.Skip(3).ToArray(), plain.Skip(1).ToArray())
        ' eine Klartextdatei auf dem Desktop bliebe nicht erhalten: sie wird nicht umgewandelt
        Dim onDesktop = Path.Combine(Desktop, "Desk_firmware.md")
        ' A plain file in Desktop, the folder where the converter writes its output.
        File.WriteAllLines(onDesktop, HexRecords(Bytes(20, 4)))
        upd.ParseDateiToolStripMenuItem.PerformClick()
        Choosing(upd.OpenFileDialog1, {onDesktop}, Sub() upd.flashbutton.PerformClick())
        Assert.Equal(HexRecords(Bytes(20, 4)), File.ReadAllLines(onDesktop))
        upd.Close()
    End Sub

    <Fact>
    Public Sub UpdateOverSerialReachesOk()
        ' The port name and version given to StandIn.Serial make the updater list the device as
        ' "E²PromMatix (port)".
        Using dev = StandIn.Serial("Bootloader", "usb-FTDI_MX01-if00-port0", "serial", "EEPromMatix.1.0.2", State)
            Dim upd = Open()
            Dim port = Entry(upd, "E²PromMatix (" & dev.Port & ")")
            Assert.NotNull(port)
            Dim md = Path.Combine(Files, "EEPromMatix_firmware.md")
            ' 300 program bytes make 19 records. The EEPROM records are in the file but are not
            ' sent, as the empty eeprom state shows, because NoEEProm is left as the form starts.
            Encrypted(md, HexRecords(Bytes(300, 3)), HexRecords(Bytes(20, 5)))
            Update(upd, port, md)
            Assert.True(Dialogs.WaitFor(Function() States.Contains("OK!"), 30))
            ' The steps in order without repeats: HEX, CHECK, OK!, with no EEP step here.
            Assert.Equal({"HEX", "CHECK", "OK!"}, States.Where(Function(s) s <> "").Distinct().ToArray())
            ' Each device type has its own bootloader rate: 38400 here, 128000 for aerolightPro,
            ' 115200 for DMSA.
            Assert.Equal(38400, upd.SerialPort1.BaudRate)
            Dim d = Device()
            ' StartsWith, since the flash may hold more than the bytes sent.
            Assert.StartsWith(Hex(Bytes(300, 3)), d("flash"))
            Assert.Equal("", d("eeprom"))
            Assert.Equal("True", d("running"))
            ' die Wahl bleibt nach Schließen und Öffnen, auch über die nächste Portsuche
            upd.Close()
            upd = Open()
            ' A plain wait of 2.5 lets the port scan run before the kept choice is checked.
            Dialogs.WaitFor(Function() False, 2.5)
            Assert.Equal(port, upd.COM_BOX.Text)
            Assert.Equal(port, ZalriVik.My.Settings.UpdaterCOM)
            upd.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AerolightProOverUsbReachesOk()
        Using dev = StandIn.Serial("Bootloader", "usb-FTDI_aerolightPro_V201-if00-port0", "serial", "aerolightPro.1.0.0", State)
            Dim upd = Open()
            Dim port = Entry(upd, "aerolightPro (" & dev.Port & ")")
            Assert.NotNull(port)
            Dim md = Path.Combine(Files, "aerolightPro_firmware.md")
            Encrypted(md, HexRecords(Bytes(160, 4)), HexRecords(Bytes(2, 1)))
            Update(upd, port, md)
            Assert.True(Dialogs.WaitFor(Function() States.Contains("OK!"), 30))
            Assert.Equal(128000, upd.SerialPort1.BaudRate)
            Dim d = Device()
            Assert.StartsWith(Hex(Bytes(160, 4)), d("flash"))
            Assert.Equal("True", d("running"))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateOverTcpWithEepromReachesOk()
        ' The TCP bootloader at Address answers as HouseControl 2.0.0, which the list shows as
        ' "HouseControl".
        Using dev = StandIn.Network("Bootloader", "tcp", Address, "HouseControl.2.0.0", State)
            Dim upd = Open()
            Dim md = Path.Combine(Files, "HouseControlBase_firmware.md")
            Encrypted(md, HexRecords(Bytes(200, 7)), HexRecords(Bytes(24, 2)))
            ' Unticking NoEEProm adds the EEP step to the sequence.
            upd.NoEEProm.Checked = False
            Update(upd, "HouseControl", md)
            Assert.True(Dialogs.WaitFor(Function() States.Contains("OK!"), 30))
            Assert.Equal({"HEX", "EEP", "CHECK", "OK!"}, States.Where(Function(s) s <> "").Distinct().ToArray())
            Dim d = Device()
            Assert.StartsWith(Hex(Bytes(200, 7)), d("flash"))
            ' 24 EEPROM bytes make records of 16 and 8. The short one is padded with 8 FF, giving
            ' 32 bytes.
            Assert.Equal(Hex(Bytes(24, 2).Concat(Enumerable.Repeat(CByte(255), 8))), d("eeprom"))
            Assert.Equal("B", d("card"))
            Assert.Equal("True", d("running"))
        End Using
    End Sub

    <Fact>
    Public Sub UpdateOverUdpReachesOk()
        Using dev = StandIn.Network("Bootloader", "udp", Address, "aerolight.1.0.1", State)
            Dim upd = Open()
            Dim md = Path.Combine(Files, "aerolight_firmware.md")
            Encrypted(md, HexRecords(Bytes(64, 9)), HexRecords(Bytes(2, 1)))
            ' Over UDP the entry name is "aerolight (unbenannt)".
            Update(upd, "aerolight (unbenannt)", md)
            Assert.True(Dialogs.WaitFor(Function() States.Contains("OK!"), 30))
            Dim d = Device()
            Assert.StartsWith(Hex(Bytes(64, 9)), d("flash"))
            Assert.Equal("True", d("running"))
        End Using
    End Sub

    ' ---- Update aus einem Geräteformular ----

    <Fact>
    Public Sub UpdateOfferFromDmsaDownloadsUpdatesAndDeletes()
        Using dev = StandIn.Serial("Bootloader", "usb-FTDI_DMSA_SA03-if00-port0", "serial", "DMSA.1.0.5", State)
            ' The firmware sits in the folder FirmwareDownload points at, under the name fetched
            ' for DMSA.
            Encrypted(Path.Combine(Work, "Download", "DMSA_firmware.md"), HexRecords(Bytes(64, 4)), HexRecords(Bytes(4, 1)))
            ' wie DMSA es nach "Neues Update ... verfügbar" mit Ja tut
            Dim hub = ZalriVik.My.MyProject.Forms.Form1
            ' These hub fields are what a device form sets before handing over. With
            ' EXT_UPDATE_START = 1, opening downloads the file to Desktop and connects to
            ' COM_PORT_UPDATE, as the asserts right after show.
            hub.EXT_UPDATE_START = 1
            hub.UpdateDevice = "DMSA"
            hub.COM_PORT_UPDATE = "DMSA (" & dev.Port & ")"
            Dim upd = Open()
            Dim local = Path.Combine(Desktop, "DMSA_firmware.md")
            Assert.True(File.Exists(local))
            Assert.Equal("Trennen", upd.TrennenVerbinden.Text)
            Assert.True(Dialogs.WaitFor(Function() upd.start_updatebtn.Enabled, 5))
            upd.start_updatebtn.PerformClick()
            Assert.True(Dialogs.WaitFor(Function() States.Contains("OK!"), 30))
            ' After OK, the downloaded copy is deleted and both hub fields are cleared, so a later
            ' open starts normally.
            Assert.False(File.Exists(local))
            Assert.Equal(0, hub.EXT_UPDATE_START)
            Assert.Equal("", hub.COM_PORT_UPDATE)
            Assert.Equal(115200, upd.SerialPort1.BaudRate)
            Assert.StartsWith(Hex(Bytes(64, 4)), Device()("flash"))
        End Using
    End Sub

    ' ---- garleVex ----

    <Fact>
    Public Sub GarleVexDecoderThroughProgrammer()
        ' The programmer is listed as "MD Programmer (port)". The target decoder is picked by
        ' appending " garleVex MFB" to that entry text.
        Using dev = StandIn.Serial("Bootloader", "usb-FTDI_PR01-if00-port0", "garleVex", "1", "atmega328", State)
            Dim upd = Open()
            Dim port = Entry(upd, "MD Programmer (" & dev.Port & ")")
            Assert.NotNull(port)
            Dim md = Path.Combine(Files, "garleVex MFB.md")
            ' EEPROM-Byte 6: Version der DCC-Firmware
            Encrypted(md, HexRecords(Bytes(48, 6)), HexRecords({0, 0, 0, 0, 0, 0, 11, 0}.Select(Function(b) CByte(b)).ToArray()))
            ' The update asks a question that is answered Yes. Answering's result is not checked
            ' here, only the outcome.
            Dialogs.Answering(DialogResult.Yes, Function()
                                                     Update(upd, port & " garleVex MFB", md)
                                                     Return True
                                                 End Function)
            Assert.True(Dialogs.WaitFor(Function() States.Contains("OK!"), 30))
            Dim d = Device()
            Assert.StartsWith(Hex(Bytes(48, 6)), d("flash"))
            ' The device state reports the 11 from EEPROM byte 6 as its version.
            Assert.Equal("11", d("version"))
        End Using
    End Sub

    <Fact>
    Public Sub GarleVexZ21OverWlan()
        Using dev = StandIn.Network("Bootloader", "z21", Address, State)
            Dim upd = Open()
            Dim md = Path.Combine(Files, "garleVex MULTI XP-Z21.md")
            Encrypted(md, HexRecords(Bytes(100, 8)), HexRecords(Bytes(2, 2)))
            ' Choosing this entry shows the IP box before connecting.
            upd.COM_BOX.Text = "garleVex MULTI"
            Assert.True(upd.IP_TEXTBOX.Visible)
            Update(upd, "garleVex MULTI", md)
            ' This route is waited for only up to CHECK; the flash and running state then show the
            ' update arrived.
            Assert.True(Dialogs.WaitFor(Function() States.Contains("CHECK"), 30))
            Dim d = Device()
            Assert.StartsWith(Hex(Bytes(100, 8)), d("flash"))
            Assert.Equal("True", d("running"))
        End Using
    End Sub

    ' ---- Sounddateien ----

    Private Shared Function Wav(file As String, data As Byte(), rate As Integer, channels As Integer, bits As Integer) As String
        ' The RIFF size is 4 ("WAVE") + 24 (fmt chunk) + 8 (data header) = 36, plus the 10-byte
        ' LIST chunk, plus the data. LIST sits between fmt and data, so the updater must find data
        ' past another chunk.
        Using w As New BinaryWriter(IO.File.Create(file))
            w.Write(Encoding.ASCII.GetBytes("RIFF")) : w.Write(36 + 10 + data.Length) : w.Write(Encoding.ASCII.GetBytes("WAVE"))
            w.Write(Encoding.ASCII.GetBytes("fmt ")) : w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(channels)) : w.Write(rate)
            ' Byte rate and block align: 8000 × 1 × 8 / 8 = 8000 bytes per second, and 1 byte per
            ' block.
            w.Write(rate * channels * bits \ 8) : w.Write(CShort(channels * bits \ 8)) : w.Write(CShort(bits))
            w.Write(Encoding.ASCII.GetBytes("LIST")) : w.Write(2) : w.Write({CByte(0), CByte(0)})
            w.Write(Encoding.ASCII.GetBytes("data")) : w.Write(data.Length) : w.Write(data)
        End Using
        Return file
    End Function

    ''' <summary>Tonwerte ohne CR, LF, "E" und 128.</summary>
    Private Shared Function Samples(count As Integer, seed As Integer) As Byte()
        ' Values are 0x20 plus 0 to 0x24, that is 32 to 68, so CR (13), LF (10), "E" (69) and 128
        ' never occur.
        Return Enumerable.Range(0, count).Select(Function(i) CByte(&H20 + (i * 3 + seed) Mod &H25)).ToArray()
    End Function

    Private Shared Function Text(b As IEnumerable(Of Byte)) As String
        ' One char per byte, matching the UTF-8 read-back of the .mds.
        Return New String(b.Select(Function(x) ChrW(x)).ToArray())
    End Function

    <Fact>
    Public Sub SoundFileFromThreeWavs()
        Dim upd = Open()
        ' Lines hold 264 bytes, and packets hold 528 (two lines). 600 bytes give 264 + 264 + 72 in
        ' 2 packets, 300 give 264 + 36 in 1, and 528 give 264 + 264 in 1. With the header that
        ' makes 1 + 3 + 2 + 2 = 8 lines.
        Dim wavs = {Wav(Path.Combine(Files, "a.wav"), Samples(600, 1), 8000, 1, 8), Wav(Path.Combine(Files, "b.wav"), Samples(300, 2), 8000, 1, 8), Wav(Path.Combine(Files, "c.wav"), Samples(528, 3), 8000, 1, 8)}
        Choosing(upd.OpenFileDialog1, wavs, Sub() upd.SoundFileCreate.PerformClick())
        Dim mds = File.ReadAllLines(Path.Combine(Desktop, "smartlight Sounddateien.mds"), Encoding.UTF8)
        ' Pakete und Länge je Datei, Timer (Vorteiler 8 -> 4, 250 Takte -> 249) je Datei, 8 Bit
        Dim timer = ChrW(4) & ChrW(249)
        ' For each file the header holds the packet count in 4 hex digits and the length in 8
        ' (0x258 = 600, 0x12C = 300, 0x210 = 528). Then come the three timer pairs and a 0 per
        ' file.
        Assert.Equal("0002" & "00000258" & "0001" & "0000012C" & "0001" & "00000210" & timer & timer & timer & ChrW(0) & ChrW(0) & ChrW(0), mds(0))
        Assert.Equal(Text(Samples(600, 1).Take(264)), mds(1))
        ' Each file's last line ends with "EOF"; the full lines before it have none.
        Assert.Equal(Text(Samples(600, 1).Skip(528)) & "EOF", mds(3))
        Assert.Equal(Text(Samples(300, 2).Skip(264)) & "EOF", mds(5))
        Assert.Equal(Text(Samples(528, 3).Skip(264)) & "EOF", mds(7))
        Assert.Equal(8, mds.Length)
        ' Stille (128) am Anfang wird in ganzen Zeilen zu 264 übersprungen, nie mehr als da ist:
        ' 560 stille Bytes -> ab 528 (der erste Ton liegt in der letzten, kurzen Zeile), 150 -> ab 0
        Dim silent = {Enumerable.Repeat(CByte(128), 560).Concat(Samples(40, 1)).ToArray(), Enumerable.Repeat(CByte(128), 150).Concat(Samples(150, 2)).ToArray(), Samples(528, 3)}
        Choosing(upd.OpenFileDialog1, {0, 1, 2}.Select(Function(k) Wav(Path.Combine(Files, "s" & k & ".wav"), silent(k), 8000, 1, 8)).ToArray(), Sub() upd.SoundFileCreate.PerformClick())
        mds = File.ReadAllLines(Path.Combine(Desktop, "smartlight Sounddateien.mds"), Encoding.UTF8)
        ' With 560 silent bytes, skipping 264 and then 528 stays within the silence, and 792 would
        ' not, so 600 − 528 = 72 = 0x48 bytes remain in one packet. 150 silent bytes are less than
        ' one line, so file 2 goes whole.
        Assert.Equal("0001" & "00000048" & "0001" & "0000012C" & "0001" & "00000210" & timer & timer & timer & ChrW(0) & ChrW(0) & ChrW(0), mds(0))
        ' 72 bytes plus the three characters of "EOF".
        Assert.Equal(72 + 3, mds(1).Length)
        Assert.EndsWith(Text(Samples(40, 1)) & "EOF", mds(1))
        upd.Close()
    End Sub

    ''' <summary>Abtastwert i eines Tons von 440 Hz bei 22050 Hz (28..228, ohne CR und LF).</summary>
    Private Shared Function Tone(i As Integer) As Byte
        ' 128 + round(100 × sin(2π × 440 × i / 22050)) stays between 28 and 228, so CR and LF
        ' never occur.
        Return CByte(128 + Math.Round(100 * Math.Sin(2 * Math.PI * 440 * i / 22050)))
    End Function

    <Fact>
    Public Sub SoundUploadToSmartlight()
        Using dev = StandIn.Network("Bootloader", "sound", Address, State)
            Dim upd = Open()
            ' Datei 1: 3 Zeilen (2 Pakete), Datei 2 und 3: je 2 Zeilen (1 Paket); die letzte Zeile
            ' von Datei 3 hält vor ihrem EOF auch "E" (0x45)
            Dim lengths = {600, 300, 528}
            Dim tones = lengths.Select(Function(n) Enumerable.Range(0, n).Select(Function(i) Tone(i)).ToArray()).ToArray()
            ' Ensures that 0x45 occurs in the last line of file 3, so the upload has to carry that
            ' byte through.
            Assert.Contains(CByte(&H45), tones(2).Skip(264))
            Choosing(upd.OpenFileDialog1, {0, 1, 2}.Select(Function(k) Wav(Path.Combine(Files, k & ".wav"), tones(k), 22050, 1, 8)).ToArray(), Sub() upd.SoundFileCreate.PerformClick())
            Update(upd, "smartlight (unbenannt) Sound", Path.Combine(Desktop, "smartlight Sounddateien.mds"))
            ' 600, 300 and 528 bytes take 2 + 1 + 1 = 4 pages of 528, so the device reports "4/4"
            ' when all are written. Each file is padded with (528 − len mod 528) mod 528 FF bytes,
            ' that is 456, 228 and 0. The outer Mod keeps a full file from gaining a whole page.
            Assert.True(Dialogs.WaitFor(Function() Device().ContainsKey("sound") AndAlso Device()("sound") = "4/4", 20))
            Assert.True(Dialogs.WaitFor(Function() upd.labelState.Text = "", 5))
            Assert.Contains("SND 3", States)
            ' je Datei alle Abtastwerte, ihr letztes Paket mit FF auf 528 Bytes aufgefüllt
            Assert.Equal(Hex(tones.SelectMany(Function(t) t.Concat(Enumerable.Repeat(CByte(255), (528 - t.Length Mod 528) Mod 528)))), Device()("pages"))
            ' kündigt die Datei mehr Seiten an, als der Chip fasst, antwortet er FILE_TO_BIG: keine Seite geht hinaus
            Dim big = Path.Combine(Files, "gross Sounddateien.mds")
            ' The first four header characters, file 1's packet count, become "1001". Read as hex
            ' that is 4097, and with 1 + 1 for the other files the device is told 4099 pages.
            File.WriteAllText(big, "1001" & File.ReadAllText(Path.Combine(Desktop, "smartlight Sounddateien.mds"), Encoding.UTF8).Substring(4), Encoding.UTF8)
            States.Clear()
            Update(upd, "smartlight (unbenannt) Sound", big)
            Dim announced = Function() Device().ContainsKey("sound") AndAlso Device()("sound") = "0/4099"
            Assert.True(Dialogs.WaitFor(announced, 5))
            ' Within 3, neither does "SND 1" appear nor does the device state leave "0/4099".
            Assert.False(Dialogs.WaitFor(Function() States.Contains("SND 1") OrElse Not announced(), 3))
        End Using
    End Sub

    ' ---- Suche nach Geräten ----

    <Fact>
    Public Sub DiscoveryFindsPortsAndHouseControl()
        Dim upd = Open()
        ' The serial device is listed as "DMSA (port)", and HouseControl is found at
        ' IP_HouseControl.
        Using dev = StandIn.Serial("Bootloader", "usb-FTDI_DMSA_SA04-if00-port0", "serial", "DMSA.1.0.4", State)
            Assert.NotNull(Entry(upd, "DMSA (" & dev.Port & ")"))
            Assert.NotNull(Entry(upd, "HouseControl"))
        End Using
        ' Once the Using has closed the device, the following scans drop its entry within 10.
        Assert.True(Dialogs.WaitFor(Function() Not upd.COM_BOX.Items.Cast(Of Object).Any(Function(i) CStr(i).StartsWith("DMSA (")), 10))
        upd.Close()
    End Sub

    ' ---- Regeln ----

    Private Shared Function WithSum(line As String) As String
        ' Sums each byte pair after ":" and appends the checksum; the input must not carry one
        ' yet.
        Dim sum = Enumerable.Range(0, (line.Length - 1) \ 2).Sum(Function(i) Convert.ToInt32(line.Substring(1 + 2 * i, 2), 16))
        Return line & ((256 - sum Mod 256) Mod 256).ToString("X2")
    End Function

    <Fact>
    Public Sub HexRecordsAreNormalisedTo16Bytes()
        Dim upd = Open()
        ' 10 + 16 + 7 Bytes ab 0100 -> drei volle Sätze ab 0100, der letzte mit FF aufgefüllt
        Dim data = Bytes(33, 5)
        ' The 33 bytes come as 10 + 16 + 7 at 0100, 010A and 011A. Regrouped, they make 16 at
        ' 0100, 16 at 0110, and the last byte at 0120 followed by 15 FF.
        Dim lines = {WithSum(":0A010000" & Hex(data.Take(10))), WithSum(":10010A00" & Hex(data.Skip(10).Take(16))), WithSum(":07011A00" & Hex(data.Skip(26))), ":00000001FF"}
        ' ParseHEX_Line takes the lines and their count and returns the normalised records, with
        ' the end record last.
        Dim result = upd.ParseHEX_Line(lines, lines.Length)
        Dim padded = data.Concat(Enumerable.Repeat(CByte(255), 15)).ToArray()
        For i = 0 To 2
            ' 256 + 16 × i gives the addresses 0100, 0110 and 0120.
            Assert.Equal(WithSum(":10" & (256 + 16 * i).ToString("X4") & "00" & Hex(padded.Skip(16 * i).Take(16))), result(i))
        Next
        Assert.Equal(":00000001FF", result(3))
        ' ein Satz für die Segmentadresse bleibt, wie er ist, mit seiner einen Prüfsumme
        Dim segmented = {HexRecords(Bytes(16, 1))(0), ":020000021000EC", HexRecords(Bytes(16, 2))(0), ":00000001FF"}
        ' A type-2 record between two full records; all four lines come out unchanged.
        Assert.Equal(segmented, upd.ParseHEX_Line(segmented, segmented.Length).Take(4))
        ' EEPROM-Satz: kurz wird aufgefüllt, voll bleibt, Endsatz bleibt
        Assert.Equal(WithSum(":10000000" & Hex(Bytes(3, 9)) & New String("F"c, 26)), upd.ParseEEP_Line(HexRecords(Bytes(3, 9))(0)))
        ' A short EEPROM record of 3 bytes (6 hex digits) is padded with 26 "F" to 32 digits and
        ' given a new checksum, while a full record and the end record pass unchanged.
        Assert.Equal(HexRecords(data)(0), upd.ParseEEP_Line(HexRecords(data)(0)))
        Assert.Equal(":00000001FF", upd.ParseEEP_Line(":00000001FF"))
        upd.Close()
    End Sub

    <Fact>
    Public Sub CorruptedLineStopsTheUpdate()
        Using dev = StandIn.Network("Bootloader", "tcp", Address, "HouseControl.2.0.0", State)
            Dim upd = Open()
            Dim md = Path.Combine(Files, "HouseControlBase_firmware.md")
            ' eine unverschlüsselte Datei: Meldung, das Formular kehrt zu "Verbinden" zurück, nichts wird gesendet
            File.WriteAllLines(md, HexRecords(Bytes(32, 1)))
            Update(upd, "HouseControl", md)
            Assert.Equal("Verbinden", upd.TrennenVerbinden.Text)
            Assert.DoesNotContain("HEX", States)
            ' ein voller EEPROM-Satz mit falscher Prüfsumme (der Konverter lässt volle Sätze, wie sie sind):
            ' das Gerät weist ihn zurück, die Aktualisierung endet, das Gerät bleibt im Bootloader
            Dim eep = HexRecords(Bytes(32, 2))
            ' The second EEPROM record, a full 16-byte one, gets checksum 00. Full records are
            ' left as they are, so this one reaches the device.
            eep(1) = eep(1).Substring(0, eep(1).Length - 2) & "00"
            Encrypted(md, HexRecords(Bytes(32, 1)), eep)
            upd.NoEEProm.Checked = False
            Update(upd, "HouseControl", md)
            Assert.Contains("EEP", States)
            Assert.DoesNotContain("OK!", States)
            Assert.Equal("Verbinden", upd.TrennenVerbinden.Text)
            Dim d = Device()
            ' Only the first EEPROM record arrives: 16 bytes, equal to Bytes(16, 2) because
            ' Bytes(32, 2) begins the same way. "running" stays False.
            Assert.Equal(Hex(Bytes(16, 2)), d("eeprom"))
            Assert.Equal("False", d("running"))
        End Using
    End Sub
End Class
