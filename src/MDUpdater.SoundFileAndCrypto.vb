' Holds WAV chunk structures and format enums, a small TripleDES string cipher, and event handlers
' of the updater form. The sound-file handler asks for each WAV file in turn and rejects any file
' that is not mono, 8 or 16 bit, at one of the listed sample rates. It then writes a text .mds
' file: one header line, then each file's samples from a row-aligned start offset, split into rows
' and closed by EOF. Other handlers reopen the serial port after the machine resumes from sleep,
' pass timer ticks to reply, send and timeout handling, and show the IP fields for one port
' choice.
Imports System.IO.Ports
Partial Public Class MDUpdater
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Value 13, the carriage-return code; SoundFileCreate_Click uses it as the margin when it
    ''' rounds a silent-byte count up to a whole row.
    ''' </summary>
    Public Const CR = &HD

    ''' <summary>
    ''' Fields of the RIFF header at the start of a WAV file: chunk id, size of the rest of the
    ''' file, and format tag.
    ''' </summary>
    Public Structure Header
        Public Property ChunkID As Byte()
        Public Property ChunkSize As UInt32
        Public Property Format As Byte()
    End Structure

    ''' <summary>
    ''' Fields of the WAV format chunk; for mono 16-bit at 22050 Hz, ByteRate is 22050 * 1 * 2 =
    ''' 44100 and BlockAlign is 1 * 2 = 2.
    ''' </summary>
    Public Structure FormatSubChunk
        Public Property Subchunk1ID As Byte()
        Public Property Subchunk1Size As UInt32
        Public Property AudioFormat As UInt16
        Public Property NumChannels As UInt16
        Public Property SampleRate As UInt32
        Public Property ByteRate As UInt32
        Public Property BlockAlign As UInt16
        Public Property BitsPerSample As UInt16
    End Structure

    ''' <summary>
    ''' Data chunk: Subchunk2Size is the byte count of Data, which holds the raw sample bytes.
    ''' </summary>
    Public Structure DataSubChunk
        Public Property Subchunk2ID As Byte()
        Public Property Subchunk2Size As UInt32
        Public Property Data As Byte()
    End Structure

    ''' <summary>
    ''' SoundFileCreate_Click uses these nine values as an allowlist, so inside 8 to 48 kHz a rate
    ''' such as 12000 Hz is still rejected.
    ''' </summary>
    Public Enum WavSampleRate As UInt32 ' Declaration of WavSampleRate
        hz8000 = 8000
        hz11000 = 11000
        hz11025 = 11025
        hz16000 = 16000
        hz22050 = 22050
        hz24000 = 24000
        hz32000 = 32000
        hz44100 = 44100
        hz48000 = 48000
        hz96000 = 96000
        hz192000 = 192000
    End Enum
    Public Enum BitsPerSample As UInt16 ' Declaration of BitsPerSample
        bps_8 = 8
        bps_16 = 16
        bps_32 = 32
        bps_64 = 64
        bps_128 = 128
        bps_256 = 256
    End Enum
    Public Enum NumberOfChannels As UInt16 ' Declaration of NumberOfChannels
        Mono = 1
        Stereo = 2
    End Enum

    Public Enum FormatSize As UInt32
        PCM = 16
    End Enum
    Public Enum Format As UInt16
        Standard = 1
    End Enum

    Public Structure WaveFileOptions ' FileOptions for constructing the waveFile
        Dim SampleRate As WavSampleRate
        Dim AudioFormat As Format
        Dim BitsPerSample As BitsPerSample
        Dim NumberOfChannels As NumberOfChannels
        Dim FormatSize As FormatSize
        Dim NumberOfSamples As UInt32
        Dim Data() As Byte
    End Structure

    'WINDOWS 3DES
    '/// <summary>
    '/// Reprasentiert die Methoden für die Verschlüsselung und Entschlüsselung
    '/// </summary>
    Public NotInheritable Class Simple3Des
        ''' <summary>
        ''' Key and IV are set once in the constructor, and both encryptor and decryptor come from
        ''' this one provider, so text decrypts only with an instance built from the same key
        ''' string.
        ''' </summary>
        Private TripleDes As New System.Security.Cryptography.TripleDESCryptoServiceProvider

        '/// <summary>
        '/// Gekürzten Hash-Wert zuruek liefern
        '/// </summary>
        '/// <param name="key">Der Hash Key</param>
        '/// <param name="length">Anzahl der Charactere</param>
        '/// <returns>Hash-Wert</returns>
        Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
            ' SHA-1 yields 20 bytes; ReDim Preserve cuts or extends the hash to the requested
            ' length, so a 24-byte key gets four zero bytes appended and an 8-byte request keeps
            ' the first 8 hash bytes.
            Dim sha1 As New System.Security.Cryptography.SHA1CryptoServiceProvider

            ' Unicode in ein Byte-Array umwandeln.
            Dim keyBytes As Byte() = System.Text.Encoding.Unicode.GetBytes(key)

            ' Hash-Wert berechnen.
            Dim hash As Byte() = sha1.ComputeHash(keyBytes)

            ' Gekürzter Hash-Wert
            ReDim Preserve hash(length - 1)

            ' Gekuerzten Hash-Wert zuruek liefern.
            Return hash
        End Function

        '/// <summary>
        '/// Konstruktor
        '/// </summary>
        Sub New(ByVal key As String)
            ' KeySize is in bits, so the default 192 \ 8 gives a 24-byte key.
            Me.TripleDes.Key = Me.TruncateHash(key, Me.TripleDes.KeySize \ 8)
            ' The IV comes from the same truncation, sized BlockSize \ 8 = 64 \ 8 = 8 bytes, and
            ' takes no input from the key.
            Me.TripleDes.IV = Me.TruncateHash("", Me.TripleDes.BlockSize \ 8)
        End Sub

#Region " Verschlüsselung und Entschlüsselung als String "

        '/// <summary>
        '/// Verschluesseln
        '/// </summary>
        '/// <param name="plaintext">Klartext</param>
        '/// <returns>Verschlüsselten Text als BASE64-Zeichenfolge</returns>
        Public Function EncryptData(ByVal plaintext As String) As String
            ' Unicode in ein Byte-Array umwandeln.
            Dim plaintextBytes As Byte() = System.Text.Encoding.Unicode.GetBytes(plaintext)

            ' meinen Stream erstellen.
            Dim ms As New System.IO.MemoryStream

            ' Mein CyptoStream.
            Dim encStream As New System.Security.Cryptography.CryptoStream(ms, Me.TripleDes.CreateEncryptor(), System.Security.Cryptography.CryptoStreamMode.Write)

            ' Ver- und Enschlüsselung in den Stream schreiben.
            encStream.Write(plaintextBytes, 0, plaintextBytes.Length)
            ' FlushFinalBlock pads and encrypts the last partial block; without it the final block
            ' would be missing and the output could not be decrypted.
            encStream.FlushFinalBlock()

            ' Verschlüsselten Text als BASE64-Zeichenfolge zurueckgeben.
            Return System.Convert.ToBase64String(ms.ToArray)
        End Function

        '/// <summary>
        '/// Entschluesseln
        '/// </summary>
        '/// <param name="encryptedtext">Verschluesselter Text als BASE64-Zeichenfolge</param>
        '/// <returns>Nur-Text</returns>
        Public Function DecryptData(ByVal encryptedtext As String) As String
            ' Verschluesselten BASE64-Text in ein Byte-Array konvertieren.
            Dim encryptedBytes As Byte() = System.Convert.FromBase64String(encryptedtext)

            ' meinen Stream erstellen.
            Dim ms As New System.IO.MemoryStream

            ' Mein CyptoStream.
            Dim encStream As New System.Security.Cryptography.CryptoStream(ms, Me.TripleDes.CreateDecryptor(), System.Security.Cryptography.CryptoStreamMode.Write)

            ' Ver- und Enschlüsselung in den Stream schreiben.
            encStream.Write(encryptedBytes, 0, encryptedBytes.Length)
            ' This call decrypts the last block and strips the padding, so text from another key
            ' or cut short usually fails here with a CryptographicException; text that is not
            ' Base64 fails earlier with a FormatException.
            encStream.FlushFinalBlock()

            ' Nur-TEext zurueck geben.
            Return System.Text.Encoding.Unicode.GetString(ms.ToArray)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Only sets the Conversion flag and enables the flash button.
    ''' </summary>
    Private Sub ParseDateiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ParseDateiToolStripMenuItem.Click
        Conversion = True
        flashbutton.Enabled = True
    End Sub

    ''' <summary>
    ''' Timer2 stays stopped for the whole dialog and writing sequence and is started again at the
    ''' end.
    ''' </summary>
    Private Sub SoundFileCreate_Click(sender As Object, e As EventArgs) Handles SoundFileCreate.Click
        Timer2.Stop()
        Dim packcmd As String = ""
        Dim mds_file_header_sum As String = ""
        Dim pack_data_sum As String = ""

        ' The old file is deleted before the writer opens it in append mode, so appending starts
        ' from an empty file.
        Dim Pfad As String = Form1.Speicherort_Desktop + "\smartlight Sounddateien.mds"
        Dim audio_file_path(3) As String
        Dim audio_file_active(3) As Integer
        Dim audio_file_counter As Byte = 0

        ' An entry becomes this file's start offset once the file passes every check, always a
        ' multiple of NumberPerRow.
        audio_file_active(0) = 0
        audio_file_active(1) = 0
        audio_file_active(2) = 0

        If My.Computer.FileSystem.FileExists(Pfad) Then
            My.Computer.FileSystem.DeleteFile(Pfad)
        End If
        Dim SR_Writer As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Pfad, True)

        ' Any failed check clears audio_file_counter and leaves the loop, so data is written only
        ' when every pass succeeds.
        For audio_files = 0 To NumberOfSounds - 1

            OpenFileDialog1.Filter = "WAV-Datei PCM 8/16bit | *.wav"
            OpenFileDialog1.Title = "Soundfile " & audio_files + 1 & " auswählen"
            OpenFileDialog1.FileName = "WAV-Datei " & audio_files + 1 & " von " & 3 & " auswählen"
            ' And evaluates both tests: the dialog must return OK and the name must contain .wav;
            ' cancelling ends the loop like a failed check.
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK And InStr(1, OpenFileDialog1.FileName, ".wav") > 0 Then
                audio_file_path(audio_files) = OpenFileDialog1.FileName
                ' The checks below read FileFormatSubChunk and FileDataSubChunk after this load.
                LoadFromFile(OpenFileDialog1.FileName)

                If FileFormatSubChunk.NumChannels > 1 Then

                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Nur Mono-Sound erlaubt. Für Hilfe klicke auf das '?'", ToolTipIcon.Error)
                    audio_file_counter = 0
                    Exit For

                End If
                ' This range test passes rates such as 12000 Hz that the enum check further down
                ' then rejects.
                If FileFormatSubChunk.SampleRate < 8000 Or FileFormatSubChunk.SampleRate > 48000 Then

                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Nur Abtastraten zwischen größer gleich 8 kHz und kleiner gleich 48 kHz erlaubt. Für Hilfe klicke auf das '?'", ToolTipIcon.Error)
                    audio_file_counter = 0
                    Exit For

                End If

                If FileFormatSubChunk.BitsPerSample <> 8 And FileFormatSubChunk.BitsPerSample <> 16 Then

                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Nur 8 oder 16-Bit / Sample erlaubt. Für Hilfe klicke auf das '?'", ToolTipIcon.Error)
                    audio_file_counter = 0
                    Exit For

                End If
                ' Fewer than 3 data bytes counts as no usable audio.
                If FileDataSubChunk.Data.Length < 3 Then

                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Keine zulässigen Daten vorhanden. Nutzen Sie einen anderen Converter. Für Hilfe klicke auf das '?'", ToolTipIcon.Error)
                    audio_file_counter = 0
                    Exit For

                End If

                Dim is_a_legal_sample_rate_found As Boolean = False

                ' A match with any enum value sets the flag; no match leaves it False.
                For Each Rate As Object In [Enum].GetValues(GetType(WavSampleRate))
                    If FileFormatSubChunk.SampleRate = Rate Then
                        is_a_legal_sample_rate_found = True
                    End If
                Next

                If Not is_a_legal_sample_rate_found Then

                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Abtastrate der Datei (" & FileFormatSubChunk.SampleRate & " Hz) wird nicht unterstützt. Für Hilfe klicke auf das '?'", ToolTipIcon.Error)
                    audio_file_counter = 0
                    Exit For

                End If

                ' One flag character per file, 1 for 16-bit and 0 for 8-bit, appended in file
                ' order.
                If FileFormatSubChunk.BitsPerSample = 16 Then
                    pack_data_sum = pack_data_sum & Chr(1)
                Else
                    pack_data_sum = pack_data_sum & Chr(0)
                End If

                'zero terminated max. last sample of actual audio data
                Dim i As Integer = 0
                ' Counts bytes equal to 128 from the start; at the first other byte, if it is not
                ' at a row start, the 128 bytes in the rest of its row are added too, and the scan
                ' stops.
                For iii = 0 To FileDataSubChunk.Data.Length - 1

                    If FileDataSubChunk.Data(iii) <> 128 Then

                        ' The second test always holds for a non-negative index, so only a
                        ' non-zero position within the row matters.
                        If iii Mod NumberPerRow > 0 And iii Mod NumberPerRow < NumberPerRow Then
                            ' The bound keeps iii + o inside both the current row and the array:
                            ' with 264 per row and the first other byte at 300, 300 Mod 264 = 36,
                            ' so indices 300 to 527 are checked.
                            For o = 0 To Math.Min(((NumberPerRow - (iii Mod NumberPerRow)) - 1), FileDataSubChunk.Data.Length - 1 - iii)

                                If FileDataSubChunk.Data(iii + o) = 128 Then
                                    i = i + 1
                                End If

                            Next
                        End If
                        Exit For

                    End If

                    If FileDataSubChunk.Data(iii) = 128 Then
                        i = i + 1

                    End If
                Next

                ' Integer division truncates, so 600 silent bytes give 600 \ 264 = 2, and the
                ' offset becomes 2 * 264 = 528.
                audio_file_active(audio_files) = i \ NumberPerRow

                ' Adds one row when the remainder is within CR of a full row: i = 520 with 264 per
                ' row gives 1 row and remainder 256, and 256 >= 251, so 2 rows and an offset of
                ' 528.
                If Not (i Mod NumberPerRow < (NumberPerRow - CR)) Then
                    audio_file_active(audio_files) += 1
                End If

                audio_file_active(audio_files) *= NumberPerRow
                ' Two characters per file from GetBytesForTC_CONTROL for its sample rate, the True
                ' call first.
                mds_file_header_sum = mds_file_header_sum & Chr(GetBytesForTC_CONTROL(FileFormatSubChunk.SampleRate, True)) & Chr(GetBytesForTC_CONTROL(FileFormatSubChunk.SampleRate, False))
                ' The packet count covers only the bytes after the offset, rounded up to whole
                ' BytesPerPage units, written as 4 hex digits.
                packcmd = packcmd & CInt(Math.Ceiling((FileDataSubChunk.Data.Length - audio_file_active(audio_files)) / BytesPerPage)).ToString("X4") 'anzahl der pckete = daterlänge / (anzahl der frames * anzahl der kanäle)
                ' The remaining byte count as 8 hex digits: 10000 bytes with offset 528 leave
                ' 9472, written 00002500, so each file adds 12 characters to packcmd.
                packcmd = packcmd & (FileDataSubChunk.Data.Length - audio_file_active(audio_files)).ToString("X8")

                audio_file_counter += 1

            Else
                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Nur gültive .wav - Dateien (8-48kHz, MONO, 8/16-Bit PCM unsigned, max. Laufzeit je Soundfile klicke auf das '?') verwenden und IMMER 3 Soundfiles auswählen!", ToolTipIcon.Error)
                audio_file_counter = 0
                Exit For
            End If

            ' Repaints the form between dialogs.
            Refresh()
        Next

        ' The header line holds all packet fields, then all rate pairs, then all bit-depth flags.
        pack_data_sum = packcmd & mds_file_header_sum & pack_data_sum

        'baue neue .mds file auf
        If audio_file_counter >= NumberOfSounds Then

            Dim LineCount As Integer = 0

            SR_Writer.WriteLine(pack_data_sum)
            For FileIndex = 0 To NumberOfSounds - 1

                ' Reloads this file so FileDataSubChunk holds its data and not that of the last
                ' file validated.
                LoadFromFile(audio_file_path(FileIndex))

                ' Because the offset is a multiple of NumberPerRow, a break goes before each later
                ' row-start index, so every full line holds NumberPerRow bytes; the final byte is
                ' left for the EOF write.
                For i = audio_file_active(FileIndex) To FileDataSubChunk.Data.Length - 2
                    If i Mod NumberPerRow = 0 And i > audio_file_active(FileIndex) Then
                        SR_Writer.Write(vbCrLf)
                        LineCount += 1
                    End If
                    SR_Writer.Write(Chr(FileDataSubChunk.Data(i)))

                Next
                ' The last byte, the EOF marker and a line break close each file's block; this
                ' break is not counted in the loop.
                SR_Writer.Write(Chr(FileDataSubChunk.Data(FileDataSubChunk.Data.Length - 1)) & "EOF" & vbCrLf)
            Next


            SR_Writer.Close()
            ' Adds the one EOF line break per file to the break count.
            LineCount += NumberOfSounds

            ' LineCount counts line breaks plus the three EOF lines. Example: 16380 gives 8190 + 3 -
            ' 1 = 8192, so the file is deleted; 16378 gives 8191 and the file is kept.
            If ((Fix(LineCount / 2) + 3) - 1 >= PagesPerChipOfUse) Then
                If My.Computer.FileSystem.FileExists(Pfad) Then
                    My.Computer.FileSystem.DeleteFile(Pfad)
                End If
                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Datei zu groß! Laufzeit der Dateien zu lang! Für Informationen klicke auf das '?'", ToolTipIcon.Info)
            Else
                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Datei fertiggestellt!", ToolTipIcon.Info)
            End If

        Else
            ' Nothing was written on this path; the writer is closed and the empty file removed.
            SR_Writer.Close()
            If My.Computer.FileSystem.FileExists(Pfad) Then
                My.Computer.FileSystem.DeleteFile(Pfad)
            End If
            NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Es müssen IMMER 3 Sounddateien ausgewählt werden welche das Format einhalten!", ToolTipIcon.Error)
        End If

        Timer2.Start()

    End Sub
    ''' <summary>
    ''' Reopens the port on resume only when the button text shows a live connection and the box
    ''' holds a COM name.
    ''' </summary>
    Private Sub PowerChanged(sender As Object, e As Microsoft.Win32.PowerModeChangedEventArgs) 'Gerät schlaft OHNE TRENNEN nicht erneute verbindung ohne trennen möglich

        If e.Mode = Microsoft.Win32.PowerModes.Resume Then
            ResumeLayout()
            If TrennenVerbinden.Text <> "Verbinden" And InStr(1, COM_BOX.Text, "COM") > 0 Then 'COM Port FOUND check

                ' The port must be closed before PortName can be changed.
                SerialPort1.Close()

                Try

                    SerialPort1.PortName = Form1.GetCOM_ID_PORTonly(COM_BOX.Text)
                    ConfigSerialSpeed()
                    ' Code page 1252 is single-byte, so each received byte becomes one character.
                    SerialPort1.Encoding = System.Text.Encoding.GetEncoding(1252)
                    SerialPort1.ReadTimeout = 1650 ' Timeouts dürfen kein Vielfaches von der alten max. Paketgröße von 0x0F sein, weil dann einfach nur das letzte Delimiter- Byte in den Tank kommt und dieses dann bei der readtypeln() als valides Objekt erkannt wird.
                    SerialPort1.WriteTimeout = 1250
                    SerialPort1.Open()
                    If SerialPort1.IsOpen Then
                        TrennenVerbinden.Text = "Trennen"

                        Refresh()

                    End If
                Catch ex As Exception
                    SerialPort1.Close()
                    TrennenVerbinden.Text = "Verbinden"
                End Try
            End If
        ElseIf e.Mode = Microsoft.Win32.PowerModes.Suspend Then
            ' Pairs with ResumeLayout on resume.
            SuspendLayout()
        End If
    End Sub
    ''' <summary>
    ''' Each tick passes True to HandleReply.
    ''' </summary>
    Private Sub TimerDataReceived_Tick(sender As Object, e As EventArgs) Handles TimerDataReceived.Tick
        HandleReply(True)
    End Sub
    ''' <summary>
    ''' Each tick passes True to SendNextLine.
    ''' </summary>
    Private Sub TimerSendData_Tick(sender As Object, e As EventArgs) Handles TimerSendData.Tick
        SendNextLine(True)
    End Sub

    Private Sub TimerErrorOccoured_Tick(sender As Object, e As EventArgs) Handles TimerErrorOccoured.Tick
        ' Stops itself so it fires once, and caps the interval at 30 s for a later start.
        TimerErrorOccoured.Stop()

        If TimerErrorOccoured.Interval > 30000 Then TimerErrorOccoured.Interval = 30000

        ' Sets both abort flags before the message and the form reset.
        ErrorOcoured = True
        ExitTryNow = True
        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Zeitüberschreitung. Programmierung fehlerhaft. Bitte erneut versuchen", ToolTipIcon.Error)
        ResetFormToBegin()

    End Sub
    Private Sub MDUpdater_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' The tray icon is shown only while the form is visible.
        NotifyIcon1.Visible = Visible
    End Sub

    Private Sub COM_BOX_SelectedIndexChanged(sender As Object, e As EventArgs) Handles COM_BOX.SelectedIndexChanged
        ' The IP label and text box are visible only while IsmXionZ21WLAN returns True for the
        ' current selection.
        If IsmXionZ21WLAN() Then
            LabelIP.Visible = True
            IP_TEXTBOX.Visible = True
        Else
            LabelIP.Visible = False
            IP_TEXTBOX.Visible = False
        End If

        Refresh()

    End Sub

    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles TimerUDPTimeOut.Tick
        ' Fires once: stops the timer and sets UDPWaitTimedOut.
        TimerUDPTimeOut.Stop()
        UDPWaitTimedOut = True
    End Sub

End Class
