Imports System.IO
Imports System.Text.RegularExpressions

Partial Public Class MDUpdater
    Inherits System.Windows.Forms.Form

#Region "Intel HEX Hilfsfunktionen"

    ''' <summary>
    ''' Teil eines Intel-HEX-Satzes ":LLAAAATTDD..CC": GetAdress die 4 Adresszeichen, GetRekord der
    ''' Satztyp, GetData die 2*LL Datenzeichen, GetLenght die Anzahl LL, GetChecksum die Prüfsumme.
    ''' </summary>
    Public Function ParseSpecialLine(ByVal Line As String, ByVal Selection As Byte) As String
        ' The count LL is parsed on every call, whatever Selection asks for. A line shorter than
        ' three characters, or one with a non-hex LL, therefore throws even when only the address
        ' is wanted. For ":10010000…" Anzahl is 16, so the data is 32 characters from index 9 and
        ' the checksum starts at index 41.
        Dim Anzahl As Integer = ASCII_TO_HEX2(Line.Substring(1, 1), Line.Substring(2, 1))
        Select Case Selection
            Case GetAdress
                Return Line.Substring(3, 4)
            Case GetRekord
                Return Line.Substring(7, 2)
            Case GetData
                ' If the line is shorter than 9 + 2*LL characters, Substring throws
                ' ArgumentOutOfRangeException.
                Return Line.Substring(9, 2 * Anzahl)
            Case GetLenght
                Return Line.Substring(1, 2)
            Case Else
                ' Any Selection value that matches none of the four constants returns the two
                ' checksum characters that follow the data.
                Return Line.Substring(9 + 2 * Anzahl, 2)
        End Select
    End Function

    ''' <summary>
    ''' Wert zweier Hex-Zeichen, ("1", "F") gibt 31; ein anderes Zeichen wirft FormatException.
    ''' </summary>
    Public Function ASCII_TO_HEX2(ByVal HighChar As String, ByVal LowChar As String) As Integer
        Return Convert.ToInt32(HighChar & LowChar, 16)
    End Function

    ''' <summary>
    ''' 16-Bit-Wert aus 4 Hex-Zeichen (Adresse eines Satzes).
    ''' </summary>
    Public Function Calc16Bit(ByVal HEX4 As String) As UShort
        ' More than four hex digits, or any value above FFFF, throws OverflowException.
        Return Convert.ToUInt16(HEX4, 16)
    End Function

    ''' <summary>
    ''' 16-Bit-Wert als 4 Hex-Zeichen, 16 gibt "0010".
    ''' </summary>
    Public Function Bit16HEX_TO_ASCII(ByVal Value As UShort) As String
        ' A UShort never exceeds FFFF, so "X4" always gives exactly four uppercase digits.
        Return Value.ToString("X4")
    End Function

    ''' <summary>
    ''' Intel-Prüfsumme zur Bytesumme eines Satzes: Zweierkomplement des niederwertigen Bytes.
    ''' </summary>
    Public Function CreateCheckSum_ToString(ByVal Sum As Integer) As String
        ' Only the low byte of Sum counts. For a sum of &H1234 the low byte is &H34 (52), 256 - 52
        ' = 204, and the result is "CC". The outer And maps a low byte of 0 to "00" instead of
        ' 256.
        Return ((256 - (Sum And &HFF)) And &HFF).ToString("X2")
    End Function

    ''' <summary>
    ''' Version aus dem Dateinamen (z.B. "DMSA_1.0.4.md" gibt "1.0.4"), sonst "0".
    ''' </summary>
    Public Function get_FW_Version(ByVal FilePath As String) As String
        ' Only the file name is searched, so digits in folder names are ignored. At least one dot
        ' is needed and the first match wins. "A1.2_3.4" gives "1.2", while "FW12.md" has no match
        ' and gives "0".
        Dim Version As Match = Regex.Match(Path.GetFileName(FilePath), "\d+(\.\d+)+")
        If Version.Success Then Return Version.Value
        Return "0"
    End Function

#End Region

#Region "Verbindung"

    ''' <summary>
    ''' Der garleVex-WLAN-Eintrag (Z21 über UDP) ist gewählt.
    ''' </summary>
    Public Function IsmXionZ21WLAN() As Boolean
        If InStr(1, COM_BOX.Text, "garleVex MULTI") > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Antwort des Geräts auf ein UDP-Kommando, "" wenn keine da ist.
    ''' </summary>
    Public Function GetUDP_DATA() As String
        Return Form1.UDP_Receive(False, False)
    End Function

    ''' <summary>
    ''' Stellt nach dem Verbinden das Gerät des gewählten Eintrags ein: Name (wie im Dateinamen und
    ''' in der Kopfzeile der Firmware), Kurzname seiner Antwort und die Art der Übertragung.
    ''' </summary>
    Public Sub SetDeviceToUpdateStatus()
        ' Namen and Kurz are parallel arrays of equal length, with Kurz(i) as the short form of
        ' Namen(i). The first substring match wins. This is why "aerolightPro" and
        ' "aerolightCompact" come before "aerolight", which would otherwise catch them.
        Dim Namen() As String = {"HouseControl", "HouseBasic", "aerolightPro", "aerolightCompact", "aerolight", "smartlight", "LaserLight", "DMSA", "E²PromMatix", "MD Programmer", "DTB", "garleVex 30Z", "garleVex MULTI", "ScaffBox"}
        Dim Kurz() As String = {"HouseControl", "HouseBasic", "aeroPro", "aeroComp", "aerol", "smart", "Laser", "DMSA", "EEPromMatix", "MD Programmer", "DTB", "garleVex 30Z", "garleVex MULTI", "ScaffBox"}

        ' If no entry matches, both stay "unbekannt", which disables flashbutton below and makes
        ' TrennenVerbinden_Click reset the form.
        ConDevice = "unbekannt"
        ConDeviceHalf = "unbekannt"
        For i As Integer = 0 To Namen.Length - 1
            If InStr(1, COM_BOX.Text, Namen(i)) > 0 Then
                ConDevice = Replace(Namen(i), "E²PromMatix", "EEPromMatix")
                ConDeviceHalf = Kurz(i)
                Exit For
            End If
        Next

        ' This is recomputed on every call and picks the sound path in HandleReply.
        SoundConversion = InStr(1, COM_BOX.Text, "Sound") > 0
        garleVexUpdate = False
        ' MFB is tested first, so an entry containing both MFB and PGS takes this branch. After
        ' WhichFirmwareOfmXion, the short name is set equal to the full name.
        If InStr(1, COM_BOX.Text, "MFB") > 0 Then
            garleVexUpdate = True
            WhichFirmwareOfmXion(True)
            ConDeviceHalf = ConDevice
        ElseIf InStr(1, COM_BOX.Text, "PGS") > 0 Or InStr(1, COM_BOX.Text, "SMB") > 0 Then
            garleVexUpdate = True
            garleVexType = If(InStr(1, COM_BOX.Text, "PGS") > 0, "PGS", "SMB")
            ' ShowDialog blocks until the selection dialog closes. ConDevice is then taken from
            ' whatever garleVexFirmwareType holds.
            garleVexFirmwareSelection.ShowDialog()
            ConDevice = garleVexFirmwareType
            ConDeviceHalf = ConDevice
        End If

        ' For the Z21 WLAN entry, the UDP side is set up here rather than in the connect handler.
        If IsmXionZ21WLAN() Then
            garleVexZ21WLANUPDATE = True
            InitializeGetUDP()
        End If
        BootloaderWithOtherPort = isBootDifferentPort()
        labeldeviceused.Text = ConDevice
        flashbutton.Enabled = ConDevice <> "unbekannt"
    End Sub

    Private Sub TrennenVerbinden_Click(sender As Object, e As EventArgs) Handles TrennenVerbinden.Click
        ' The button caption doubles as the connection state. Any caption other than these two
        ' does nothing.
        If TrennenVerbinden.Text = "Verbinden" Then
            Timer2.Stop()
            ' The entry is saved before the connection attempt, so it is stored even when
            ' connecting fails.
            My.Settings.UpdaterCOM = COM_BOX.Text
            Try
                If IsmXionZ21WLAN() Then
                    ' UDP öffnet SetDeviceToUpdateStatus
                ElseIf isWlanDevice() Then
                    RealWLAN_UPDATE = True
                    method = True
                    MyUsedIP = GetIPFromTxT(COM_BOX.Text)
                    GetCorrectIPofState(COM_BOX.Text, False)
                Else
                    SerialPort1.PortName = Form1.GetCOM_ID_PORTonly(COM_BOX.Text)
                    ConfigSerialSpeed()
                    ' Code page 1252 maps every byte 0–255 to one character. Timeouts are in
                    ' milliseconds: 5.5 s for reads and 1.55 s for writes, applied before Open.
                    SerialPort1.Encoding = System.Text.Encoding.GetEncoding(1252)
                    SerialPort1.ReadTimeout = 5500
                    SerialPort1.WriteTimeout = 1550
                    If Not SerialPort1.IsOpen Then SerialPort1.Open()
                    ' The serial aerolightPro entry sets WLAN_UPDATE even though it uses the COM
                    ' port. HandleReply then skips the bare line feed before "pe".
                    If InStr(1, COM_BOX.Text, "aerolightPro (COM") > 0 Then
                        WLAN_UPDATE = True
                    End If
                End If
                ' Device detection runs only after the link is up, and any exception it throws
                ' lands in the same Catch.
                TrennenVerbinden.Text = "Trennen"
                SetDeviceToUpdateStatus()
                If ConDevice = "unbekannt" Then
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Gerät nicht erkannt. Bitte Eintrag prüfen", ToolTipIcon.Error)
                    ResetFormToBegin()
                End If
            Catch ex As Exception
                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Verbindung nicht möglich", ToolTipIcon.Error)
                ResetFormToBegin()
            End Try
        ElseIf TrennenVerbinden.Text = "Trennen" Then
            RestartOldFirmware()
            ResetFormToBegin()
        End If
    End Sub

#End Region

#Region "Sounddateien"

    ''' <summary>
    ''' Liest eine RIFF/WAVE-Datei in FileHeader, FileFormatSubChunk und FileDataSubChunk.
    ''' </summary>
    Public Sub LoadFromFile(ByVal FilePath As String)
        ' The form's own fields are passed ByRef, so the shared overload fills them in place.
        LoadFromFile(FilePath, FileHeader, FileFormatSubChunk, FileDataSubChunk)
    End Sub

    ''' <summary>
    ''' Liest eine RIFF/WAVE-Datei in die übergebenen Strukturen (auch für die Soundslots von
    ''' SMART_S); andere Blöcke werden übersprungen.
    ''' </summary>
    Public Shared Sub LoadFromFile(ByVal FilePath As String, ByRef FileHeader As Header, ByRef FileFormatSubChunk As FormatSubChunk, ByRef FileDataSubChunk As DataSubChunk)
        Using Reader As New BinaryReader(File.OpenRead(FilePath))
            FileHeader.ChunkID = Reader.ReadBytes(_dword)
            FileHeader.ChunkSize = Reader.ReadUInt32()
            FileHeader.Format = Reader.ReadBytes(_dword)
            ' Fresh structures, with an empty array rather than Nothing for Data, mean a file
            ' without a fmt or data chunk yields defaults that callers can still take the length
            ' of.
            FileFormatSubChunk = New FormatSubChunk
            FileDataSubChunk = New DataSubChunk With {.Data = New Byte() {}}

            ' The loop runs while a full chunk header (ID plus size) remains. Fewer trailing bytes
            ' are ignored.
            While Reader.BaseStream.Length - Reader.BaseStream.Position >= 2 * _dword
                Dim ID As Byte() = Reader.ReadBytes(_dword)
                Dim Size As UInt32 = Reader.ReadUInt32()
                Dim Name As String = System.Text.Encoding.ASCII.GetString(ID)
                If Name = "fmt " Then
                    ' Rest marks the end of the fmt body, so bytes beyond the six fields read here
                    ' are skipped.
                    Dim Rest As Long = Reader.BaseStream.Position + Size
                    FileFormatSubChunk.Subchunk1ID = ID
                    FileFormatSubChunk.Subchunk1Size = Size
                    FileFormatSubChunk.AudioFormat = Reader.ReadUInt16()
                    FileFormatSubChunk.NumChannels = Reader.ReadUInt16()
                    FileFormatSubChunk.SampleRate = Reader.ReadUInt32()
                    FileFormatSubChunk.ByteRate = Reader.ReadUInt32()
                    FileFormatSubChunk.BlockAlign = Reader.ReadUInt16()
                    FileFormatSubChunk.BitsPerSample = Reader.ReadUInt16()
                    ' RIFF pads odd-sized chunks with one byte, so a size of 17 skips 18 bytes.
                    Reader.BaseStream.Position = Rest + (Size Mod 2)
                ElseIf Name = "data" Then
                    FileDataSubChunk.Subchunk2ID = ID
                    FileDataSubChunk.Subchunk2Size = Size
                    ' ReadBytes returns fewer bytes if the file ends early, so Data can be shorter
                    ' than Subchunk2Size. With several data chunks, the last one wins.
                    FileDataSubChunk.Data = Reader.ReadBytes(CInt(Size))
                    Reader.BaseStream.Position = Math.Min(Reader.BaseStream.Length, Reader.BaseStream.Position + (Size Mod 2))
                Else
                    ' Unknown chunks are skipped with their pad byte. Math.Min clamps the position
                    ' to the stream length so the loop ends.
                    Reader.BaseStream.Position = Math.Min(Reader.BaseStream.Length, Reader.BaseStream.Position + Size + (Size Mod 2))
                End If
            End While
        End Using
    End Sub

    ''' <summary>
    ''' Timereinstellung des Soundchips (16 MHz) für eine Abtastrate: mit Selector True der
    ''' Vorteiler (TC_DIV1 .. TC_DIV1024), sonst die Periode (Takte je Abtastwert - 1), die in ein
    ''' Byte passen muss.
    ''' </summary>
    Public Shared Function GetBytesForTC_CONTROL(ByVal SampleRate As UInt32, ByVal Selector As Boolean) As Integer
        Dim Teiler() As Integer = {1, 2, 4, 8, 64, 256, 1024}
        Dim Auswahl() As Integer = {TC_DIV1, TC_DIV2, TC_DIV4, TC_DIV8, TC_DIV64, TC_DIV256, TC_DIV1024}
        ' Dividers are tried in ascending order, so the smallest one whose period fits 256 clocks
        ' is chosen. At 22050 Hz, divider 1 gives 726 and divider 2 gives 363, but divider 4 gives
        ' 181, so the result is TC_DIV4 or period 180. A SampleRate of 0 makes CInt throw
        ' OverflowException.
        For i As Integer = 0 To Teiler.Length - 1
            Dim Takte As Integer = CInt(Math.Round(16000000.0 / Teiler(i) / SampleRate))
            If Takte <= 256 Then
                If Selector Then Return Auswahl(i)
                ' Rates above 32 MHz round to 0 clocks and return -1.
                Return Takte - 1
            End If
        Next
        ' Below about 61 Hz even divider 1024 needs more than 256 clocks. For 60 Hz, 15625/60
        ' rounds to 260, so the slowest setting, TC_DIV1024 with period 255, is returned.
        If Selector Then Return TC_DIV1024
        Return 255
    End Function

#End Region

End Class
