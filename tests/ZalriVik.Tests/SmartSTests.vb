Imports System.Reflection

''' <summary>
''' SMART SoundCreator: WAV-Dateien in die Soundslots wählen, freien Speicher zeigen, die
''' Sounddatei (*.mds) schreiben, wie MDUpdater sie hochlädt. Die WAV-Dateien macht der Test.
''' </summary>
Public Class SmartSTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own instance of the class, so the Guid gives each test an empty folder;
    ''' the WAV files, the text file and every written *.mds land in it, and Dispose deletes it
    ''' recursively.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "zalrivik-smarts-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Hub As ZalriVik.Form1 = ZalriVik.My.MyProject.Forms.Form1
    Private ReadOnly Form As ZalriVik.SMART_S

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Hub.OpenDeviceForm("SMART_S")
        Form = ZalriVik.My.MyProject.Forms.SMART_S
        ' The label shows "?" until the form has worked out the free memory; Free parses it with
        ' CInt, which would fail on "?".
        Assert.True(Dialogs.WaitFor(Function() Form.FreeSecondsLabel.Text <> "?"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            ' Leaving through the return link hands control back to the hub the way a user would,
            ' before the default instances are cleared below.
            If Form.Visible Then ClickLink(Form.LinkLabel2)
        Finally
            ZalriVik.My.MyProject.Forms.SMART_S = Nothing
            ZalriVik.My.Settings.FORM_START_DEF = "FORM1"
            ' Shown kommt nur beim ersten Zeigen: ein neues Form1, wie es vor dem Test war.
            ZalriVik.My.MyProject.Forms.Form1 = Nothing
            Directory.Delete(Folder, True)
        End Try
    End Sub

    ''' <summary>Abtastwert i eines Tons von 440 Hz bei 22050 Hz (78..178).</summary>
    Private Shared Function Tone(i As Integer) As Byte
        ' For example, i = 0 gives a sine of 0 and so 128.
        Return CByte(128 + Math.Round(50 * Math.Sin(2 * Math.PI * 440 * i / 22050)))
    End Function

    ''' <summary>Eine WAV-Datei (PCM) mit n Abtastwerten des Tons je Kanal.</summary>
    Private Function Wav(name As String, rate As Integer, bits As Short, channels As Short, n As Integer) As String
        Dim file = Path.Combine(Folder, name)
        ' The buffer holds n samples for each channel: 1000 samples of 8-bit mono give 1000 bytes.
        ' The tone fills it byte by byte, so stereo channels interleave consecutive tone values.
        Dim data(n * channels * bits \ 8 - 1) As Byte
        For i = 0 To data.Length - 1
            data(i) = Tone(i)
        Next
        Using w As New BinaryWriter(IO.File.Create(file))
            ' The RIFF size counts "WAVE" (4), the fmt chunk (8 + 16) and the data chunk header
            ' (8) before the samples, hence 36 + data length: 1036 for 1000 bytes.
            w.Write("RIFF".ToCharArray()) : w.Write(36 + data.Length) : w.Write("WAVE".ToCharArray())
            w.Write("fmt ".ToCharArray()) : w.Write(16) : w.Write(CShort(1)) : w.Write(channels) : w.Write(rate)
            ' Byte rate and block align follow from rate, channels and bits: 22050 Hz, mono, 8 bit
            ' gives 22050 and 1.
            w.Write(rate * channels * bits \ 8) : w.Write(CShort(channels * bits \ 8)) : w.Write(bits)
            w.Write("data".ToCharArray()) : w.Write(data.Length) : w.Write(data)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' Runs action; the file dialog it opens is answered as a user would: the path (from the
    ''' proposed name) typed into the name box, then "Öffnen"/"Speichern" (Mono's dialog form).
    ''' </summary>
    Private Sub Choosing(dialog As FileDialog, typed As Func(Of String, String), action As Action)
        ' The declaring type must be passed, because GetField on a derived type does not find
        ' private fields of its base classes.
        Dim field = Function(t As Type, n As String) t.GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
        ' This is a Forms timer, so its ticks run on the UI thread while the modal dialog opened
        ' by action pumps messages.
        Dim clicker As New Timer With {.Interval = 50}
        AddHandler clicker.Tick, Sub()
                                     Dim f As Form = field(GetType(CommonDialog), "form")
                                     If f Is Nothing OrElse Not f.Visible Then Return
                                     ' Stopping first keeps later ticks from typing and clicking
                                     ' again while the dialog closes.
                                     clicker.Stop()
                                     Dim box As ComboBox = field(GetType(FileDialog), "fileNameComboBox")
                                     box.Text = typed(box.Text)
                                     CType(field(GetType(FileDialog), "openSaveButton"), Button).PerformClick()
                                 End Sub
        clicker.Start()
        Try
            action()
        Finally
            ' Stopping here also covers actions that never open a dialog, for example when the
            ' form refuses to write the file.
            clicker.Stop()
        End Try
    End Sub

    Private Sub Pick(button As Button, file As String)
        Choosing(Form.OpenFileDialog1, Function(proposed) file, AddressOf button.PerformClick)
        ' Lets the form finish the updates the pick queued before the test reads its labels.
        Application.DoEvents()
    End Sub

    Private Sub ClickLink(link As LinkLabel)
        Dim onClick = GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' Raises LinkClicked through the protected handler with the label's first link, as a click
        ' on it would.
        onClick.Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    Private Function Free() As Integer
        ' The condition is always false, so this is just a 0.3 s pause for the label to catch up
        ' with the pick.
        Dialogs.WaitFor(Function() False, 0.3)
        Return CInt(Form.FreeSecondsLabel.Text)
    End Function

    <Fact>
    Public Sub PickingAWavFillsItsSlotAndLowersTheFreeMemory()
        Assert.Equal(528 * 8191, Free())
        Pick(Form.Button4, Wav("loop.wav", 22050, 8, 1, 1000))
        Assert.Equal("loop.wav", Form.Slot2L.Text)
        ' The 1000 samples need two packets of 528, so the free memory drops by 1056.
        Assert.Equal(528 * 8191 - 2 * 528, Free())
    End Sub

    <Fact>
    Public Sub AWavOfTheWrongFormatOrNoWavIsRefused()
        Pick(Form.GetPath1, Wav("ok.wav", 22050, 8, 1, 600))
        Dim before = Free()
        Pick(Form.GetPath1, Wav("44k.wav", 44100, 8, 1, 600))
        Assert.Equal("", Form.Slot1A.Text)
        Pick(Form.Button39, Wav("stereo.wav", 22050, 8, 2, 600))
        Assert.Equal("", Form.SlotSwitch.Text)
        Dim text = Path.Combine(Folder, "kein.wav")
        IO.File.WriteAllText(text, "kein RIFF")
        Pick(Form.Button41, text)
        Assert.Equal("", Form.SlotFahrt.Text)
        ' The refused 44.1 kHz file also cleared the 600-sample file already in slot 1. That frees
        ' its two packets, and the other two refusals change nothing.
        Assert.Equal(before + 2 * 528, Free())
    End Sub

    <Fact>
    Public Sub TheCreatedFileHasTheHeaderAndRowsMDUpdaterUploads()
        Dim lengths = {600, 264, 1000}
        Pick(Form.GetPath1, Wav("a.wav", 22050, 8, 1, lengths(0)))
        Pick(Form.Button41, Wav("fahrt.wav", 22050, 8, 1, lengths(1)))
        Pick(Form.Button39, Wav("switch.wav", 22050, 8, 1, lengths(2)))
        Choosing(Form.SaveFileDialog1, Function(proposed) Path.Combine(Folder, proposed), AddressOf Form.CreateSoundFile.PerformClick)

        ' Name mit "Sound" und dem Soundtyp; gelesen wie MDUpdater.Update_SoundChip es tut.
        Dim lines = IO.File.ReadAllLines(Path.Combine(Folder, "SMART Sound Dampf.mds"))
        ' Kopf: je Datei Pakete zu 528 (X4) und Länge (X8), je Datei Vorteiler TC_DIV4 und 180
        ' (16 MHz / 4 / 22050 Takte - 1), je Datei Chr(0) für 8 Bit.
        Assert.Equal("0002" & "00000258" & "0001" & "00000108" & "0002" & "000003E8" &
                     (Chr(3) & Chr(180)) & (Chr(3) & Chr(180)) & (Chr(3) & Chr(180)) & Chr(0) & Chr(0) & Chr(0), lines(0))
        ' Zeilen zu 264 Zeichen, jede Datei endet mit "EOF" in ihrer letzten Zeile.
        Dim files = String.Join("", lines.Skip(1)).Split({"EOF"}, StringSplitOptions.None)
        ' Three files each end with "EOF", and the empty remainder after the last one makes the
        ' fourth part.
        Assert.Equal(4, files.Length)
        Assert.All(lines.Skip(1), Sub(l) Assert.True(l.Length = 264 Or l.EndsWith("EOF")))
        For f = 0 To 2
            Assert.Equal(lengths(f), files(f).Length)
            Assert.Equal(Enumerable.Range(0, lengths(f)).Select(Function(i) Chr(Tone(i))), files(f).ToCharArray())
        Next

        ' MDUpdater lädt sie auf das smartlight hoch: alle 5 Pakete kommen an, je Datei ihre
        ' Abtastwerte, mit FF auf ganze Pakete zu 528 Bytes aufgefüllt.
        Dim state = Path.Combine(Folder, "sound.state")
        Using chip = StandIn.Network("Bootloader", "sound", "127.0.0.6", state)
            Hub.IP_smartlight = "127.0.0.6"
            Hub.OpenDeviceForm("MDUpdater")
            Dim upd = ZalriVik.My.MyProject.Forms.MDUpdater
            upd.COM_BOX.Text = "smartlight (unbenannt) Sound"
            upd.TrennenVerbinden.PerformClick()
            Choosing(upd.OpenFileDialog1, Function(proposed) Path.Combine(Folder, "SMART Sound Dampf.mds"), AddressOf upd.flashbutton.PerformClick)
            ' The start button is enabled only after the chosen file has been read, which takes up
            ' to 5 s.
            Assert.True(Dialogs.WaitFor(Function() upd.start_updatebtn.Enabled, 5))
            upd.start_updatebtn.PerformClick()
            ' The lengths 600, 264 and 1000 need 2 + 1 + 2 packets, which gives the 5 of 5.
            Assert.True(Dialogs.WaitFor(Function() IO.File.Exists(state) AndAlso IO.File.ReadAllText(state).Contains("sound=5/5"), 30))
            ' Each file is padded to whole packets: 600 samples become 1056 bytes, the last 456 of
            ' them FF.
            Dim pages = lengths.SelectMany(Function(n) Enumerable.Range(0, ((n + 527) \ 528) * 528).Select(Function(i) If(i < n, Tone(i), CByte(255))))
            Assert.Contains("pages=" & String.Concat(pages.Select(Function(b) b.ToString("X2"))), IO.File.ReadAllLines(state))
        End Using
    End Sub

    <Fact>
    Public Sub TooMuchSoundIsNotWrittenAndANameGetsSound()
        Pick(Form.Button44, Wav("lang.wav", 22050, 8, 1, 528 * 8191 + 1))
        ' With one sample more than 528 × 8191, the packet rounding seen above needs 8192 packets.
        Assert.True(Free() < 0)
        Choosing(Form.SaveFileDialog1, Function(proposed) Path.Combine(Folder, proposed), AddressOf Form.CreateSoundFile.PerformClick)
        Assert.Empty(Directory.GetFiles(Folder, "*.mds"))

        ' Picking the short file into the same slot replaces the long one, so the sound fits
        ' again.
        Pick(Form.Button44, Wav("kurz.wav", 22050, 8, 1, 300))
        Choosing(Form.SaveFileDialog1, Function(proposed) Path.Combine(Folder, "Lok.mds"), AddressOf Form.CreateSoundFile.PerformClick)
        ' A name without "Sound" gets " Sound" appended before the extension.
        Assert.Equal({"Lok Sound.mds"}, Directory.GetFiles(Folder, "*.mds").Select(Function(f) Path.GetFileName(f)))
    End Sub

    <Fact>
    Public Sub TheQuestionMarkOpensTheSoundHelp()
        ' OnClick is protected, so reflection raises the label's Click as a click would.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form.Label3, {EventArgs.Empty})
        Dim help = ZalriVik.My.MyProject.Forms.MDUpdater_Hilfedatei
        Try
            Assert.True(help.Visible)
            Assert.Contains("Sounddateien", help.Textboxx.Text)
        Finally
            ' Closing the help in Finally keeps it from staying open for the next test.
            help.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ReturningGoesBackToTheHub()
        ClickLink(Form.LinkLabel2)
        Assert.False(Form.Visible)
        Assert.True(Hub.Visible)
        ' Returning sets the start form back to the hub.
        Assert.Equal("FORM1", ZalriVik.My.Settings.FORM_START_DEF)
    End Sub
End Class
