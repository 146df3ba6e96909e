Imports System.IO

Partial Public Class SMART_S
    Inherits System.Windows.Forms.Form

#Region "Soundslots"

    ''' <summary>
    ''' Die 48 Soundslots in der Reihenfolge der Sounddatei: je Slot die Taste "Wählen" und das
    ''' Textfeld mit dem Dateinamen (Anfang, Loop, Ende je Soundslot, dann die einzelnen Slots).
    ''' </summary>
    Private Function SlotButtons() As Button()
        ' SlotButtons and SlotBoxes each list 48 controls in the same order, so a button's
        ' position here is the slot index used for FileFormatSubChunk, FileDataSubChunk, the two
        ' length arrays and the matching text box.
        Return {GetPath1, Button1, Button2, Button5, Button4, Button3, Button8, Button7, Button6,
                Button11, Button10, Button9, Button14, Button13, Button12, Button17, Button16, Button15,
                Button20, Button19, Button18, Button23, Button22, Button21, Button26, Button25, Button24,
                Button30, Button31, Button32, Button29, Button28, Button27, Button35, Button34, Button33,
                Button38, Button37, Button36, Button50, Button49, Button48,
                Button41, Button44, Button47, Button40, Button42, Button39}
    End Function
    ''' <summary>
    ''' Entry n here is the file name box for the button at entry n of SlotButtons, so reordering
    ''' one list without the other would show names in the wrong box.
    ''' </summary>
    Private Function SlotBoxes() As TextBox()
        Return {Slot1A, Slot1L, Slot1E, Slot2A, Slot2L, Slot2E, Slot3A, Slot3L, Slot3E,
                Slot4A, Slot4L, Slot4E, Slot5A, Slot5L, Slot5E, Slot6A, Slot6L, Slot6E,
                Slot7A, Slot7L, Slot7E, Slot8A, Slot8L, Slot8E, Slot9A, Slot9L, Slot9E,
                Slot10A, Slot10L, Slot10E, Slot11A, Slot11L, Slot11E, Slot12A, Slot12L, Slot12E,
                SlotBA, SlotBL, SlotBE, SlotFAA, SlotFSL, SlotFAE,
                SlotFahrt, SlotLast, SlotRoll, Slot_FadeLtoF, Slot_FadeFtoL, SlotSwitch}
    End Function

    ''' <summary>
    ''' Eine WAV-Datei für den Slot der gedrückten Taste wählen. Nur Dateien im Zielformat
    ''' (ABTASTRATE, RESOLUTION, Mono) werden übernommen, sonst bleibt der Slot leer.
    ''' </summary>
    Private Sub SlotWaehlen_Click(sender As Object, e As EventArgs) Handles GetPath1.Click, Button1.Click, Button2.Click, Button3.Click, Button4.Click, Button5.Click, Button6.Click, Button7.Click, Button8.Click, Button9.Click, Button10.Click, Button11.Click, Button12.Click, Button13.Click, Button14.Click, Button15.Click, Button16.Click, Button17.Click, Button18.Click, Button19.Click, Button20.Click, Button21.Click, Button22.Click, Button23.Click, Button24.Click, Button25.Click, Button26.Click, Button27.Click, Button28.Click, Button29.Click, Button30.Click, Button31.Click, Button32.Click, Button33.Click, Button34.Click, Button35.Click, Button36.Click, Button37.Click, Button38.Click, Button39.Click, Button40.Click, Button41.Click, Button42.Click, Button44.Click, Button47.Click, Button48.Click, Button49.Click, Button50.Click
        ' A new array is built on each call and IndexOf compares control references: Button5 is
        ' the fourth entry, so it selects slot 3, shown as "Soundslot 4" in the dialog title.
        Dim Slot As Integer = Array.IndexOf(SlotButtons(), sender)

        OpenFileDialog1.Filter = "WAV-Datei PCM 8bit 22050Hz Mono | *.wav"
        OpenFileDialog1.Title = "Soundslot " & (Slot + 1) & " von " & MAX_SOUNDS & " auswählen"
        ' Clearing FileName keeps the dialog from offering the file chosen for the previous slot.
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        ' Passend starts False, so a load that throws, or a check that throws, leaves the slot
        ' rejected and cleared below.
        Dim Passend As Boolean = False
        Try
            MDUpdater.LoadFromFile(OpenFileDialog1.FileName, FileHeader, FileFormatSubChunk(Slot), FileDataSubChunk(Slot))
            ' And evaluates every condition. A stereo file, another sample rate or bit depth, or
            ' fewer than 3 data bytes makes Passend False; a missing Data array throws and is
            ' caught the same way.
            Passend = FileFormatSubChunk(Slot).NumChannels = 1 And FileFormatSubChunk(Slot).SampleRate = ABTASTRATE And
                      FileFormatSubChunk(Slot).BitsPerSample = RESOLUTION And FileDataSubChunk(Slot).Data.Length >= 3
        Catch ex As Exception
        End Try

        If Passend Then
            ' A nonzero length marks the slot as filled for both the free-space count and
            ' CreateSoundFile_Click; the resolution later chooses the 8 or 16 bit flag.
            MyLenghtsFiles(Slot) = FileDataSubChunk(Slot).Data.Length
            MyLenghtsResolution(Slot) = FileFormatSubChunk(Slot).BitsPerSample
            SlotBoxes()(Slot).Text = Path.GetFileName(OpenFileDialog1.FileName)
        Else
            ' A rejected file also wipes a file accepted earlier for this slot, so neither the
            ' memory count nor the sound file still includes it.
            FileFormatSubChunk(Slot) = New FormatSubChunk
            FileDataSubChunk(Slot) = New DataSubChunk
            MyLenghtsFiles(Slot) = 0
            MyLenghtsResolution(Slot) = 0
            SlotBoxes()(Slot).Text = ""
            NotifyIcon1.ShowBalloonTip(1500, "SMART SoundCreator", "Nur .wav - Dateien mit " & ABTASTRATE & " Hz, " & RESOLUTION & " Bit, Mono verwenden! Für Hilfe klicke auf das '?'", ToolTipIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Freier Speicher: MaxBytes weniger der belegten Slots, jeder auf ganze Pages gerundet.
    ''' </summary>
    Private Sub CalcFreeTimeTimer_Tick(sender As Object, e As EventArgs) Handles CalcFreeTimeTimer.Tick
        ' Each slot is rounded up to whole pages: with a page size of 256, a 300-byte file
        ' occupies 2 pages, so 512 bytes; an empty slot adds 0.
        Dim Belegt As Integer = 0
        For i = 0 To MAX_SOUNDS - 1
            Belegt += CInt(Math.Ceiling(MyLenghtsFiles(i) / BytesPerPage)) * BytesPerPage
        Next
        ' MemorySpace may go negative, which CreateSoundFile_Click treats as too large to write.
        MemorySpace = MaxBytes - Belegt
        FreeSecondsLabel.Text = MemorySpace
    End Sub

#End Region

#Region "Sounddatei erstellen"

    ''' <summary>
    ''' Schreibt die belegten Slots in Slotreihenfolge als .mds-Datei, wie MDUpdater sie schreibt
    ''' und hochlädt: Kopfzeile (je Datei Paketzahl X4 und Länge X8, dann je Datei 2 Timerzeichen,
    ''' dann je Datei Chr(1) 16 Bit / Chr(0) 8 Bit), danach Zeilen zu 264 Zeichen, jede Datei endet
    ''' mit "EOF". Der Name enthält "Sound", sonst nimmt MDUpdater die Datei nicht.
    ''' </summary>
    Private Sub CreateSoundFile_Click(sender As Object, e As EventArgs) Handles CreateSoundFile.Click
        ' Slots are collected in slot order, which is also the order of the header fields and of
        ' the data in the file.
        Dim Slots As New List(Of Integer)
        For i = 0 To MAX_SOUNDS - 1
            If MyLenghtsFiles(i) > 0 Then Slots.Add(i)
        Next
        ' Recomputes MemorySpace at once, so the size check below uses the current slot lengths
        ' rather than the last timer tick.
        CalcFreeTimeTimer_Tick(Nothing, Nothing)
        If Slots.Count = 0 Then
            NotifyIcon1.ShowBalloonTip(1500, "SMART SoundCreator", "Keine Soundslots belegt!", ToolTipIcon.Error)
            Exit Sub
        End If
        If MemorySpace < 0 Then
            NotifyIcon1.ShowBalloonTip(1500, "SMART SoundCreator", "Datei zu groß! Laufzeit der Dateien zu lang! Für Informationen klicke auf das '?'", ToolTipIcon.Error)
            Exit Sub
        End If

        SaveFileDialog1.Filter = "Sounddatei | *.mds"
        SaveFileDialog1.Title = "Sounddatei speichern"
        SaveFileDialog1.FileName = "SMART Sound " & SoundType.Text & ".mds"
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim Pfad As String = SaveFileDialog1.FileName
        ' Only the spellings "Sound" and "sound" pass; "Horn.mds" becomes "Horn Sound.mds" in the
        ' same folder, with the extension set to .mds.
        If InStr(1, Path.GetFileName(Pfad), "Sound") = 0 And InStr(1, Path.GetFileName(Pfad), "sound") = 0 Then
            Pfad = Path.Combine(Path.GetDirectoryName(Pfad), Path.GetFileNameWithoutExtension(Pfad) & " Sound.mds")
        End If

        Dim packcmd As String = ""
        Dim mds_file_header_sum As String = ""
        Dim pack_data_sum As String = ""
        For Each Slot In Slots
            ' The packet count is the length divided by NumberPerRow, rounded up, in 4 hex digits,
            ' then the byte length in 8 hex digits; 1000 bytes gives "000003E8" for the length.
            packcmd &= CInt(Math.Ceiling(MyLenghtsFiles(Slot) / NumberPerRow)).ToString("X4") & MyLenghtsFiles(Slot).ToString("X8")
            ' Two characters per file, taken from GetBytesForTC_CONTROL for the same sample rate
            ' with True and then False.
            mds_file_header_sum &= Chr(MDUpdater.GetBytesForTC_CONTROL(FileFormatSubChunk(Slot).SampleRate, True)) & Chr(MDUpdater.GetBytesForTC_CONTROL(FileFormatSubChunk(Slot).SampleRate, False))
            pack_data_sum &= If(MyLenghtsResolution(Slot) = 16, Chr(1), Chr(0))
        Next

        ' The False argument overwrites an existing file instead of appending.
        Using SR_Writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Pfad, False)
            ' The header groups by field, not by file: first all length pairs, then all timer
            ' pairs, then all resolution flags, on one line.
            SR_Writer.WriteLine(packcmd & mds_file_header_sum & pack_data_sum)
            For Each Slot In Slots
                Dim Data() As Byte = FileDataSubChunk(Slot).Data
                ' Every byte except the last becomes one character, with a line break before each
                ' later multiple of NumberPerTextRow; the accepted minimum of 3 data bytes keeps
                ' Data.Length - 1 valid.
                For i = 0 To Data.Length - 2
                    If i Mod NumberPerTextRow = 0 And i > 0 Then SR_Writer.Write(vbCrLf)
                    SR_Writer.Write(Chr(Data(i)))
                Next
                ' The last byte is written with "EOF" directly after it, so the marker ends the
                ' file's final line.
                SR_Writer.Write(Chr(Data(Data.Length - 1)) & "EOF" & vbCrLf)
            Next
        End Using

        NotifyIcon1.ShowBalloonTip(1500, "SMART SoundCreator", "Datei fertiggestellt! (" & Path.GetFileName(Pfad) & ")", ToolTipIcon.Info)
    End Sub

#End Region

#Region "Formular"

    Private Sub SMART_S_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Selecting the first type makes SoundType.Text non-empty for the default save name.
        SoundType.SelectedIndex = 0
    End Sub

    Private Sub SMART_S_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Das Tray-Icon trägt die Meldungen und ist nur sichtbar, solange das Formular es ist.
        NotifyIcon1.Visible = Visible
    End Sub

    Private Sub SMART_S_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The tray icon is hidden before Form1 is closed along with this form.
        NotifyIcon1.Visible = False
        Form1.Close()
    End Sub

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click
        MDUpdater_Hilfedatei.Show()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("http://www.lansalia.de/downloads.php")
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' The start form choice is saved before switching, so it is kept even if the program ends
        ' while Form1 is shown.
        My.Settings.FORM_START_DEF = "FORM1"
        My.Settings.Save()
        Me.Hide()
        Form1.Show()
    End Sub

#End Region

End Class
