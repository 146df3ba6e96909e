' Sends the next unit of a device update, or runs the steps that finish it, and is meant to be
' called repeatedly while the transfer is paced by TimerSendData, TimerDataReceived and the
' TimerErrorOccoured watchdog. In sound mode it assembles a fixed-size page from the zeile lines
' and sends it as a "DATA;" message. Otherwise it writes the Intel HEX or EEP line at IntelJumper
' over the serial port or the WLAN path, gated by the WriteByte handshake flag. At the positions
' &H226 and &H352 of IntelJumper it sends start and bootloader commands and waits for the device
' to answer. Every failure sets ErrorOcoured, which at the shared exit resets the form.
Partial Public Class MDUpdater
    Inherits System.Windows.Forms.Form


    Function SendNextLine(startTimer As Boolean)
        Dim tryCount As Integer


        ' The send timer is halted first so it cannot fire again while this call blocks on writes,
        ' sleeps and reads; the next tick is driven by TimerDataReceived when startTimer is set.
        TimerSendData.Stop()

        UpdateTCPnoClose = True

        ' Pending window messages are processed here, so other event handlers can run before this
        ' call touches the shared transfer state.
        Application.DoEvents()

        If SoundConversion = True Then
            ' A page is only sent while ControlByte is set; it is cleared again below, so a call
            ' made without it being set anew takes the error branch instead.
            If ControlByte Then
                ' The watchdog is started before sending, so a page that gets no reply in time is
                ' caught by that timer.
                TimerErrorOccoured.Start()

                'Senden der nächsten Page

                ControlByte = False

                Dim c, d As Integer

                ' A page is built from two lines of zeile; a line that holds the EOF marker ends
                ' its file's page, so the next line is only read when the current one does not.
                If InStr(1, zeile(steadyLine), "EOF") <= 0 AndAlso InStr(1, zeile(steadyLine + 1), "EOF") <= 0 Then
                    BytesForPage = zeile(steadyLine) & zeile(steadyLine + 1)
                    steadyLine += 2
                Else
                    If InStr(1, zeile(steadyLine), "EOF") <= 0 Then
                        ' Only the text before the EOF marker is kept; sample bytes may hold "E".
                        Dim Substring() As String = zeile(steadyLine + 1).Split({"EOF"}, StringSplitOptions.None)
                        BytesForPage = zeile(steadyLine) & Substring(0)
                        steadyLine += 2
                    Else
                        Dim Substring() As String = zeile(steadyLine).Split({"EOF"}, StringSplitOptions.None)
                        BytesForPage = Substring(0)
                        steadyLine += 1
                    End If

                    ' EOF_cnt counts finished sound files, and the label shows the 1-based number
                    ' of the next one only while more remain, e.g. with NumberOfSounds = 3 the
                    ' first EOF gives EOF_cnt = 1 and "SND 2", and the third gives no label
                    ' change.
                    EOF_cnt += 1
                    If EOF_cnt < NumberOfSounds Then
                        labelState.Text = "SND " & (EOF_cnt + 1)
                    End If
                End If

                ' Short pages are padded with Chr(255) to exactly BytesPerPage: c is one less than
                ' the shortfall and the loop runs from 0 to c, e.g. BytesPerPage 128 and 100 bytes
                ' give c = 27 and 28 padding bytes. A page longer than BytesPerPage is sent
                ' unchanged.
                If BytesForPage.Length < BytesPerPage Then
                    c = BytesPerPage - BytesForPage.Length - 1   'Hier lieg der Wehrmutstropfen..... Grosse Menge Füllbytes per 0xFF erhöhen des Übertragungszeiten Faktor 1.5 ca. --> Optimieren, oder Kompensieren mit kürzerem Timer
                    For d = 0 To c
                        BytesForPage &= Chr(255)
                    Next
                End If

                SendLikeWLAN_STRING("DATA;" & BytesForPage, NormalUserID, True)
                ' Once the last sound file has ended, a short pause follows the final page.
                If EOF_cnt < NumberOfSounds Then
                Else
                    Threading.Thread.Sleep(20)
                End If

                If startTimer Then TimerDataReceived.Start()
            Else
                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Programmierung fehlerhaft. Bitte erneut versuchen", ToolTipIcon.Error)
                ErrorOcoured = True
                ControlByte = False
            End If

        Else

            ' This path writes only to the serial port, each line ended by a line feed, and sends
            ' only when WriteByte is 0. WriteByte is then set to 1, marking a line that awaits its
            ' answer; while it is not 0, nothing is sent and no error is raised.
            If garleVexUpdate Then
                TimerErrorOccoured.Start()
                If HEXAktiv = 1 Then
                    ' IntelJumper indexes the line to send and is not advanced here; HEXProcess
                    ' and EEPProcess bound it, so past the last line nothing is written.
                    If IntelJumper < HEXProcess Then
                        If WriteByte = 0 Then
                            SerialPort1.Write(IntelLineHEX(IntelJumper))
                            SerialPort1.Write(vbLf)
                            WriteByte = 1
                            If startTimer Then TimerDataReceived.Start()
                        End If
                    End If
                ElseIf EEPAktiv = 1 Then
                    If IntelJumper < EEPProcess Then
                        If WriteByte = 0 Then
                            ' EEP lines pass through ParseEEP_Line before writing, while HEX lines
                            ' are sent as stored.
                            SerialPort1.Write(ParseEEP_Line(IntelLineEEP(IntelJumper)))
                            SerialPort1.Write(vbLf)
                            WriteByte = 1
                            If startTimer Then TimerDataReceived.Start()
                        End If
                    End If
                End If

            Else

                ' The transfer needs either an open serial port or the WLAN path; with neither,
                ' the update is reported as failed and the connection as lost.
                If SerialPort1.IsOpen Or ifWLAN_UPDATED() Then
                    TimerErrorOccoured.Start()
                    ' Exactly one of HEXAktiv and EEPAktiv must be 1; with both or neither set, no
                    ' line is sent, but the statePrg handling below still runs.
                    If HEXAktiv = 1 And EEPAktiv = 0 Then
                        If WriteByte = 0 Then
                            If ifWLAN_UPDATED() Then
                                If garleVexZ21WLANUPDATE Then
                                    ' For the z21 WLAN variant a ":" is put before the stored
                                    ' line, and otherwise the line goes out unchanged.
                                    SendLikeWLAN_STRING(":" & IntelLineHEX(IntelJumper), NormalUserID, True)                               'z21  HEX File senden
                                Else
                                    SendLikeWLAN_STRING(IntelLineHEX(IntelJumper), NormalUserID, True)
                                End If
                            Else
                                SerialPort1.Write(IntelLineHEX(IntelJumper))
                                SerialPort1.Write(vbLf)
                            End If
                            WriteByte = 1
                            If startTimer Then TimerDataReceived.Start()
                        Else
                            NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "HEX-Systemfehler! Bitte erneut versuchen!", ToolTipIcon.Error)
                            WriteByte = 5
                            ErrorOcoured = True
                            GoTo exi
                        End If
                    Else
                        If HEXAktiv = 0 And EEPAktiv = 1 Then
                            If WriteByte = 0 Then
                                If ifWLAN_UPDATED() Then
                                    If garleVexZ21WLANUPDATE Then
                                        SendLikeWLAN_STRING(":" & ParseEEP_Line(IntelLineEEP(IntelJumper)), NormalUserID, True)             'z21 HEX File senden
                                    Else
                                        SendLikeWLAN_STRING(ParseEEP_Line(IntelLineEEP(IntelJumper)), NormalUserID, True)
                                    End If

                                Else
                                    SerialPort1.Write(ParseEEP_Line(IntelLineEEP(IntelJumper)))
                                    SerialPort1.Write(vbLf)
                                End If
                                WriteByte = 1
                                If startTimer Then TimerDataReceived.Start()
                            Else
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "EEP-Systemfehler! Bitte erneut versuchen!", ToolTipIcon.Error)
                                WriteByte = 5
                                ErrorOcoured = True
                                GoTo exi
                            End If
                        End If
                    End If
                    ' From statePrg 2 on, the watchdog is restarted with a 16.5 second interval,
                    ' long enough to cover the waits of the start sequence below.
                    If statePrg >= 2 Then
                        Dim receiveRead As String = Nothing
                        Dim receiveData As String = Nothing
                        TimerErrorOccoured.Stop()
                        TimerErrorOccoured.Interval = 16500
                        TimerErrorOccoured.Start()
                        ' When the line index reaches &H226, any pending serial input is
                        ' discarded, statePrg becomes 5, and a line feed followed by "g" is sent
                        ' over WLAN or serial before the reply is awaited.
                        If IntelJumper = &H226 And (SerialPort1.IsOpen Or ifWLAN_UPDATED()) Then
                            If SerialPort1.IsOpen Then receiveRead = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                            statePrg = 5
                            If ifWLAN_UPDATED() Then
                                If RealWLAN_UPDATE = False Then
                                    ' When the WLAN path is not a real WLAN update, the serial
                                    ' port is still read, so its buffer is drained after the line
                                    ' feed is sent.
                                    SendLikeWLAN_STRING(vbLf, NormalUserID, False)
                                    Threading.Thread.Sleep(2)
                                    receiveRead = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "").ToString()
                                End If
                                Threading.Thread.Sleep(10)
                                SendLikeWLAN_STRING("g", NormalUserID, True)
                            Else
                                SerialPort1.Write(vbLf)
                                Threading.Thread.Sleep(50)
                                receiveRead = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "").ToString()
                                Threading.Thread.Sleep(10)
                                SerialPort1.Write("g")
                                SerialPort1.Write(vbLf)
                                receiveRead = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                            End If
                            Threading.Thread.Sleep(10)
                            Try
                                ' Up to eleven replies are read. ReadLine blocks until a line or
                                ' ReadTimeout, and a timeout ends in the TimeoutException handler.
                                ' A reply containing "g+" sets tryCount to 10, so the loop ends
                                ' after this pass, and sets IntelJumper to 850, which is &H352, so
                                ' the bootloader check below runs in this same call after a 2.2
                                ' second wait.
                                For tryCount = 0 To 10 'Wg WDT
                                    If ifWLAN_UPDATED() Then
                                        receiveData = GetLikeWLAN_DATA(Switch_USB_WLAN_RECEIVE().ToString)
                                    Else
                                        receiveData = SerialPort1.ReadLine().ToString()
                                    End If
                                    If InStr(1, receiveData, "g+") > 0 Then
                                        receiveRead = 0
                                        receiveData = 0
                                        tryCount = 10
                                        IntelJumper = 850
                                        startProgramm = 0
                                        Threading.Thread.Sleep(2200)
                                    End If
                                Next
                                ' ExitTryNow is checked only after all read attempts, and it skips
                                ' the bootloader step without raising an error.
                                If ExitTryNow Then GoTo exi
                            Catch ex As TimeoutException
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Zeitüberschreitung. Bitte erneut versuchen", ToolTipIcon.Error)
                                ErrorOcoured = True
                                GoTo exi
                            Catch ex As Exception
                                NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Software konnte nicht gestartet werden", ToolTipIcon.Error)
                                ErrorOcoured = True
                                GoTo exi
                            End Try
                        End If

                        ' The finishing step runs only at &H352 with no EEP or HEX error counted;
                        ' it tests RealWLAN_UPDATE rather than ifWLAN_UPDATED, so other WLAN modes
                        ' need the serial port open here.
                        If IntelJumper = &H352 And (SerialPort1.IsOpen Or RealWLAN_UPDATE) And ucEEPError = 0 And ucHEXError = 0 Then
                            ' For a selection containing "ScaffBox", the update is completed at
                            ' once, without the bootloader handshake.
                            If InStr(1, COM_BOX.Text, "ScaffBox") > 0 Then
                                CompletePRG()
                            Else
                                Me.Refresh()
                                If RealWLAN_UPDATE = False Then
                                    receiveRead = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
                                    receiveRead = 0
                                End If
                                receiveData = 0
                                BootPortUsageNow = False
                                BootloaderWithOtherPort = False
                                ' ConDevice is checked in two spellings. Such devices get "?5z",
                                ' and all others get "zzzzzzzz" over WLAN or three "z" characters
                                ' over serial.
                                If InStr(1, ConDevice, "HouseControl") > 0 Or InStr(1, ConDevice, "housecontrol") > 0 Then
                                    If ifWLAN_UPDATED() Then
                                        SendLikeWLAN_STRING("?5z", NormalUserID, True)                                          'MD-Controller Bootloader-start
                                    Else
                                        SerialPort1.Write("?")
                                        SerialPort1.Write("5")
                                        SerialPort1.Write("z")
                                    End If
                                Else
                                    If ifWLAN_UPDATED() Then
                                        If isHouseBsaic() Then
                                            ' The selected name has its umlauts replaced first, so
                                            ' the padding is computed on the final length. The
                                            ' loop adds 65 minus that length null characters, e.g.
                                            ' a 3-character name gets 62 and becomes 65 characters
                                            ' long. A name longer than 64 characters gets none,
                                            ' and "zzzzzzzz" follows.
                                            Dim strTester As String = COM_BOX.Text

                                            strTester = Replace(strTester, "ö", "oe")
                                            strTester = Replace(strTester, "ä", "ae")
                                            strTester = Replace(strTester, "ü", "ue")

                                            Dim length_WLANSTR_Digital As Integer = strTester.Length
                                            For c As Integer = length_WLANSTR_Digital To 64
                                                strTester &= vbNullChar
                                            Next
                                            SendLikeWLAN_STRING(strTester & "zzzzzzzz", NormalUserID, True)
                                        Else
                                            SendLikeWLAN_STRING("zzzzzzzz", NormalUserID, True)                                    'MD-Controller Bootloader-start
                                        End If
                                    Else

                                        'Workaround um den ESP ohne Programm anzustoßen
                                        If isBluetoothDevice() Then
                                            If InStr(1, COM_BOX.Text, "DMSA") > 0 Then
                                                Threading.Thread.Sleep(8000)
                                            Else
                                                Threading.Thread.Sleep(5000)
                                                SerialPort1.Close()
                                                Threading.Thread.Sleep(500)
                                                SerialPort1.Open()
                                            End If
                                        End If
                                        SerialPort1.Write("z")
                                        SerialPort1.Write("z")                                                               ' 3 x Bootloader start zeichen anstelle von einen z, weil 3 x define BOOTCOM_CMD im Bootloader
                                        SerialPort1.Write("z")
                                    End If
                                    If ismXionORprg_Type() Then SerialPort1.Write(vbLf)                          'z21 und garleVex Bootloader-start
                                    ' One reply is read and any exception is ignored, so
                                    ' receiveData may still hold the value set above. A reply
                                    ' containing ConDevice or ConDeviceHalf marks success with
                                    ' startProgramm = 10.
                                    Try
                                        If ifWLAN_UPDATED() Then
                                            receiveData = GetLikeWLAN_DATA(Switch_USB_WLAN_RECEIVE().ToString)
                                        Else
                                            receiveData = SerialPort1.ReadLine().ToString()
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    If InStr(1, receiveData, ConDevice) > 0 Or InStr(1, receiveData, ConDeviceHalf) > 0 Then startProgramm = 10
                                    Threading.Thread.Sleep(RefreshTimerIntervall)
                                    ' The serial read timeout is raised to 5.5 seconds for the
                                    ' retries that follow.
                                    If SerialPort1.IsOpen Then SerialPort1.ReadTimeout = 5500
                                End If

                                ' Without a matching reply, the start command is repeated up to
                                ' eleven times. Each try waits 15 ms and then reads only what has
                                ' already arrived, using ReadExisting rather than a blocking
                                ' ReadLine on serial.
                                If startProgramm <> 10 Then
                                    startProgramm = 0
                                    Try
                                        For tryCount = 0 To 10 'Wg WDT
                                            If InStr(1, ConDevice, "HouseControl") > 0 Or InStr(1, ConDevice, "housecontrol") > 0 Then
                                                If ifWLAN_UPDATED() Then
                                                    SendLikeWLAN_STRING("?5z", NormalUserID, True)                                              'check for HouseControl
                                                Else
                                                    SerialPort1.Write("?")
                                                    SerialPort1.Write("5")
                                                    SerialPort1.Write("z")
                                                End If
                                                ' ConDevice is set to the capitalised spelling, so
                                                ' later matches of the reply use that exact text.
                                                ConDevice = "HouseControl"
                                            Else
                                                If ifWLAN_UPDATED() Then
                                                    If isHouseBsaic() Then
                                                        Dim strTester As String = COM_BOX.Text

                                                        strTester = Replace(strTester, "ö", "oe")
                                                        strTester = Replace(strTester, "ä", "ae")
                                                        strTester = Replace(strTester, "ü", "ue")

                                                        Dim length_WLANSTR_Digital As Integer = strTester.Length
                                                        For c As Integer = length_WLANSTR_Digital To 64
                                                            strTester &= vbNullChar
                                                        Next
                                                        SendLikeWLAN_STRING(strTester & "zzzzzzzz", NormalUserID, True)
                                                    Else
                                                        SendLikeWLAN_STRING("zzzzzzzz", NormalUserID, True)
                                                    End If
                                                Else
                                                    'Workaround um den ESP ohne Programm anzustoßen
                                                    If isBluetoothDevice() Then
                                                        If InStr(1, COM_BOX.Text, "DMSA") > 0 Then
                                                        Else
                                                            Threading.Thread.Sleep(5000)
                                                            SerialPort1.Close()
                                                            Threading.Thread.Sleep(500)
                                                            SerialPort1.Open()
                                                        End If

                                                    ElseIf InStr(1, COM_BOX.Text, "MD Programmer (COM") > 0 Or InStr(1, COM_BOX.Text, "DTB (COM") > 0 Then
                                                        Threading.Thread.Sleep(200)
                                                        SerialPort1.Close()
                                                        SerialPort1.BaudRate = 57600
                                                        SerialPort1.Encoding = System.Text.Encoding.GetEncoding(1252)
                                                        SerialPort1.ReadTimeout = 8000
                                                        SerialPort1.WriteTimeout = 2000
                                                        SerialPort1.Open()
                                                        If SerialPort1.IsOpen Then
                                                            SerialPort1.Write("z")
                                                            SerialPort1.Write(vbLf)
                                                            Threading.Thread.Sleep(200)
                                                        End If
                                                    End If
                                                    SerialPort1.Write("z")

                                                End If
                                                If ismXionORprg_Type() Then SerialPort1.Write(vbLf)  'Nicht nur bei MD-RC
                                            End If
                                            Threading.Thread.Sleep(15)
                                            receiveData = ""
                                            If ifWLAN_UPDATED() Then
                                                receiveData = receiveData & GetLikeWLAN_DATA(Switch_USB_WLAN_RECEIVE().ToString)
                                            Else
                                                receiveData = receiveData & If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "").ToString()
                                            End If
                                            ' On a match, tryCount is set to 10 and the jump
                                            ' leaves the loop at once, straight to the completion
                                            ' step.
                                            If InStr(1, receiveData, ConDevice) > 0 Or InStr(1, receiveData, ConDeviceHalf) > 0 Then
                                                startProgramm = 10
                                                tryCount = 10
                                                GoTo nexti
                                            End If
                                        Next
                                    Catch ex As TimeoutException
                                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Zeitüberschreitung. Bitte erneut versuchen", ToolTipIcon.Error)
                                        ErrorOcoured = True
                                        GoTo exi
                                    Catch ex As Exception
                                        NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Version nicht feststellbar. Bitte mit MDTerm auslesen", ToolTipIcon.Warning)
                                        ErrorOcoured = True
                                        GoTo exi
                                    End Try
                                End If
nexti:
                                ' On success, devices of the ismXionORprg_Type kind, except a
                                ' "DMSA" selection, are sent "-" and "M0", each with a line feed
                                ' and 200 ms apart, and the serial port is then closed.
                                If startProgramm = 10 Then
                                    startProgramm = 0
                                    If ismXionORprg_Type() Then
                                        If InStr(1, COM_BOX.Text, "DMSA") > 0 Then
                                        Else
                                            SerialPort1.Write("-")                                                                               'z21 und garleVex Bootloader-ende
                                            SerialPort1.Write(vbLf)
                                            Threading.Thread.Sleep(200)
                                            SerialPort1.Write("M0")
                                            SerialPort1.Write(vbLf)
                                            SerialPort1.Close()
                                        End If
                                    End If
                                    ' For an external update start or a self download, the file
                                    ' named in TextBoxFlash is deleted with any error ignored, and
                                    ' both flags are reset so later runs keep their file.
                                    If Form1.EXT_UPDATE_START = 1 Or SelfDownLoad = 1 Then
                                        Try
                                            My.Computer.FileSystem.DeleteFile(TextBoxFlash.Text)
                                        Catch ex As Exception

                                        End Try
                                        Form1.EXT_UPDATE_START = 0
                                        SelfDownLoad = 0
                                    End If
                                    CompletePRG()
                                Else
                                    ' When ExitTryNow is set, no failure is reported and
                                    ' ErrorOcoured stays as it was.
                                    If ExitTryNow Then
                                        GoTo exi
                                    End If
                                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Aktualisierung fehlgeschlagen!", ToolTipIcon.Error)
                                    ErrorOcoured = True
                                End If
                            End If
                        End If
                    End If
                Else
                    NotifyIcon1.ShowBalloonTip(1500, "MD-Updater", "Aktualisierung fehlgeschlagen. Keine Verbindung zum Gerät mehr möglich. Bitte erneut versuchen und Gerät prüfen!", ToolTipIcon.Error)
                    ErrorOcoured = True
                End If
            End If
        End If
' Every path, including each GoTo, ends here. An error flags myLoopError and returns the form to
' its start state, so a later run starts from scratch.
exi:
        If ErrorOcoured = True Then myLoopError = True
        If ErrorOcoured = True Then
            ResetFormToBegin()
        End If

        Return SendNextLine
    End Function


End Class
