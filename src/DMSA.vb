' A Windows Forms window that finds a serial device whose port description contains "DMSA", talks
' to it with short text commands that each end in a line feed, and shows the four signed lengths
' it reports. Timer1 searches the ports and, once a port is open, checks the device version and
' starts a chain of one-shot timers that read the math mode, protocol, font and unit settings in
' turn and then start over. The ReadDRO timer drains incoming text and passes it to
' ParseInputData, which fills the labels MG1 to MG4. The combo box handlers send user choices to
' the device, and the shared read_*_bool arrays and lock_font let them tell a device read from a
' user choice. Each reader disables its own timer before it enables the next, so only one reader
' in the chain is active at a time.
Imports Microsoft.Win32

Public Class DMSA
  ''' <summary>
  ''' Milliseconds to sleep before the version query and again before its reply is read.
  ''' </summary>
  Const WaitTime As Integer = 35
  Const BREAK As Integer = 10
  Const CARRIAGE As Integer = 13
  ''' <summary>
  ''' Counts consecutive ReadDRO ticks that found no incoming bytes. It is reset by a chunk that
  ''' contains "DMSA" and by the resend at 500.
  ''' </summary>
  Dim cntError As Integer = 0
  Dim readInput As String = Nothing
  ''' <summary>
  ''' Holds the last parsed length. All four axes share it in ParseInputData, and each matching line
  ''' overwrites it.
  ''' </summary>
  Dim lenght As Double = 0
  ''' <summary>
  ''' Unit text of the last parsed line. It is set only when the third field is "1" or "0", so any
  ''' other value keeps the unit of an earlier line. Before any such line it is Nothing, and the
  ''' value is divided by 1000.
  ''' </summary>
  Dim unit As String = Nothing
  ''' <summary>
  ''' Each array has five elements, and indices 0 to 3 map to the four axes. A True entry marks that
  ''' the next SelectedIndexChanged for that axis comes from a device read.
  ''' </summary>
  Dim read_math_bool As Boolean() = New Boolean(4) {}
  Dim read_protocoll_bool As Boolean() = New Boolean(4) {}
  Dim read_unit_bool As Boolean() = New Boolean(4) {}
  ''' <summary>
  ''' Does the same job as the flag arrays, for the Schriftart box.
  ''' </summary>
  Dim lock_font As Boolean = False
  ''' <summary>
  ''' Port descriptions from the last search, kept so the update path can pass the matching entry to
  ''' Form1.
  ''' </summary>
  Dim myPort As Array

  Private WithEvents RunningMode As SystemEvents

  ''' <summary>
  ''' Only lines holding "DMSA1:" to "DMSA4:" change a label, and other lines are skipped. A tag
  ''' must start its line, because exactly six characters are removed before the rest is split at
  ''' commas into value, sign flag and unit flag. Fewer than three fields throws, and the caller's
  ''' Try swallows it, so the rest of that chunk is lost.
  ''' </summary>
  Public Sub ParseInputData(ByVal inputData As String)
    ' Carriage returns are dropped first, so both CR LF and LF line ends give clean lines.
    Dim lines As String() = inputData.Replace(vbCr, "").Split(vbLf)
    For Each Line As String In lines
      If (InStr(1, Line, "DMSA") > 0) Then
        If (InStr(1, Line, "DMSA1:") > 0) Then
          lenght = 0
          ' Once the tag is removed, the later tag checks in the same pass no longer match this
          ' line.
          Line = Line.Remove(0, 6)
          Dim command_split As String() = Line.Split(",")
          ' Parsing uses the current culture. A failed parse leaves the label unchanged.
          If Double.TryParse(command_split(0), lenght) Then
            If (command_split(1) = "1") Then
              lenght *= -1
            End If
            If (command_split(2) = "1") Then
              unit = "mm"
            End If
            If (command_split(2) = "0") Then
              unit = "Inch"
            End If
            ' Worked example: "DMSA1:12345,1,1" parses as 12345, is negated to -12345, gets the
            ' unit mm and is divided by 100, so the label shows -123.45 mm with a dot separator.
            ' "DMSA1:12345,0,0" shows 12.345 Inch.
            If (unit = "mm") Then
              lenght /= 100
            Else
              lenght /= 1000
            End If
            MG1.Text = lenght.ToString() + " " + unit
          End If
        End If

        ' Repeats the first block's steps for MG2. The blocks for DMSA3 and DMSA4 differ only in
        ' tag and target label.
        If (InStr(1, Line, "DMSA2:") > 0) Then
          lenght = 0
          Line = Line.Remove(0, 6)
          Dim command_split2 As String() = Line.Split(",")
          If Double.TryParse(command_split2(0), lenght) Then
            If (command_split2(1) = "1") Then
              lenght *= -1
            End If
            If (command_split2(2) = "1") Then
              unit = "mm"
            End If
            If (command_split2(2) = "0") Then
              unit = "Inch"
            End If
            If (unit = "mm") Then
              lenght /= 100
            Else
              lenght /= 1000
            End If
            MG2.Text = lenght.ToString() + " " + unit
          End If
        End If

        If (InStr(1, Line, "DMSA3:") > 0) Then
          lenght = 0
          Line = Line.Remove(0, 6)
          Dim command_split3 As String() = Line.Split(",")
          If Double.TryParse(command_split3(0), lenght) Then
            If (command_split3(1) = "1") Then
              lenght *= -1
            End If
            If (command_split3(2) = "1") Then
              unit = "mm"
            End If
            If (command_split3(2) = "0") Then
              unit = "Inch"
            End If
            If (unit = "mm") Then
              lenght /= 100
            Else
              lenght /= 1000
            End If
            MG3.Text = lenght.ToString() + " " + unit
          End If
        End If

        If (InStr(1, Line, "DMSA4:") > 0) Then
          lenght = 0
          Line = Line.Remove(0, 6)
          Dim command_split4 As String() = Line.Split(",")
          If Double.TryParse(command_split4(0), lenght) Then
            If (command_split4(1) = "1") Then
              lenght *= -1
            End If
            If (command_split4(2) = "1") Then
              unit = "mm"
            End If
            If (command_split4(2) = "0") Then
              unit = "Inch"
            End If
            If (unit = "mm") Then
              lenght /= 100
            Else
              lenght /= 1000
            End If
            MG4.Text = lenght.ToString() + " " + unit
          End If
        End If
      End If
    Next
  End Sub


  Private Sub DMSA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Form1.FollowPowerModes(Me, AddressOf PowerChanged)
    read_math_bool(0) = False
    read_math_bool(1) = False
    read_math_bool(2) = False
    read_math_bool(3) = False

    read_protocoll_bool(0) = False
    read_protocoll_bool(1) = False
    read_protocoll_bool(2) = False
    read_protocoll_bool(3) = False

    read_unit_bool(0) = False
    read_unit_bool(1) = False
    read_unit_bool(2) = False
    read_unit_bool(3) = False

    lock_font = False
    'Ankündigung der Suche nach dem Port
    Timer1.Interval = 5
    NotifyIcon1.Visible = True
    Timer1.Start()
  End Sub

  Private Sub DMSA_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    'Hier wird der Port als invalide erklärt
    If (SerialPort1.IsOpen) Then
      Try
        SerialPort1.Write("G0")
        SerialPort1.Write(vbLf)
        SerialPort1.Close()
      Catch ex As Exception
      End Try
    End If
    Form1.Close()
  End Sub

  ''' <summary>
  ''' On resume the port is closed and Timer1 is restarted, so the next tick searches and reconnects
  ''' as at startup. Suspend only pauses layout.
  ''' </summary>
  Private Sub PowerChanged(ByVal sender As Object, ByVal e As Microsoft.Win32.PowerModeChangedEventArgs) Handles RunningMode.PowerModeChanged
    ' Interprete die Systemereignisse
    Select Case e.Mode
      Case Microsoft.Win32.PowerModes.Resume
        Me.ResumeLayout()
        SerialPort1.Close()
        Timer1.Start()
      Case Microsoft.Win32.PowerModes.Suspend
        Me.SuspendLayout()
    End Select
  End Sub

  'Suchvorgang der Ports
  Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    If (Timer1.Interval = 5) Then
      Timer1.Interval = 1350
    End If

    ' A search runs only while no port is open, so with a connection Timer1 keeps ticking but does
    ' nothing.
    If (SerialPort1.IsOpen = False) Then
      myPort = Form1.GetPortAndIDNames()
      ' Entries without "DMSA" are skipped. The first entry that opens ends the loop through Exit
      ' For, while a failed Open shows an error balloon and moves on to the next entry.
      For i As Integer = 0 To myPort.Length - 1
        If (Not myPort(i) = "" And (InStr(1, myPort(i), ("DMSA")) > 0)) Then
          Try
            SerialPort1.PortName = Form1.GetCOM_ID_PORTonly(CStr(myPort(i)))
            SerialPort1.BaudRate = 115200
            SerialPort1.Encoding = System.Text.Encoding.GetEncoding(1252)
            ' Timeouts are in milliseconds, so a ReadLine below waits up to 1850 ms for a full
            ' line.
            SerialPort1.ReadTimeout = 1850
            SerialPort1.WriteTimeout = 1250
            SerialPort1.Open()
            If (SerialPort1.IsOpen() = True) Then
              NotifyIcon1.ShowBalloonTip(1500, "DMSA", "Verbindung hergestellt", ToolTipIcon.Info)
              Dim readInput1 As String
              ' Discards bytes already waiting, so the version reply read below is not mixed with
              ' older text.
              If SerialPort1.BytesToRead > 0 Then readInput1 = SerialPort1.ReadExisting()
              Dim DMSA_VERSION_INFO() As String
              Dim tmp_version_string As String
              Dim current_version As Integer = 0
              System.Threading.Thread.Sleep(WaitTime)
              ' The query "z" is sent twice. Only a failure of the second write is caught here,
              ' and it closes the port, which skips the reply read. A failure of the first write
              ' reaches the outer Catch.
              SerialPort1.Write("z")
              SerialPort1.Write(vbLf)
              Try
                SerialPort1.Write("z")
                SerialPort1.Write(vbLf)
              Catch ex As Exception
                NotifyIcon1.ShowBalloonTip(1500, "DMSA PORT", "Verbinden fehlgeschlagen. Versuche erneut zu verbinden", ToolTipIcon.Error)
                SerialPort1.Close()
              End Try


              System.Threading.Thread.Sleep(WaitTime)
              If (SerialPort1.IsOpen) Then
                Try
                  readInput1 = SerialPort1.ReadLine()
                  If (InStr(1, readInput1, "DMSA") > 0) Then
                    ' The reply is split at dots and parts 1 to 3 are joined as text, so
                    ' "DMSA.1.2.3" becomes "123" and then 123, which is compared with
                    ' Form1.Version_DMSA. Fewer parts or non-digit parts throw, and the empty
                    ' Catch then skips both the update prompt and G1.
                    DMSA_VERSION_INFO = readInput1.Split(".")
                    tmp_version_string = DMSA_VERSION_INFO(1) + DMSA_VERSION_INFO(2) + DMSA_VERSION_INFO(3)
                    current_version = CInt(tmp_version_string)
                    If (Form1.Version_DMSA > current_version) Then
                      Form1.MsgBoxResponse = MsgBox("Neues Update für 'DMSA' verfügbar. Möchten Sie auf neue Version updaten?", MsgBoxStyle.YesNo)
                      ' Accepting the update stores the request in Form1 fields, then closes the
                      ' port and stops Timer1 before MDUpdater is shown, so this form no longer
                      ' searches or uses the port.
                      If (Form1.MsgBoxResponse = Form1.MsgBoxYesReturn) Then
                        Form1.EXT_UPDATE_START = 1
                        Form1.UpdateDevice = "DMSA"
                        Form1.COM_PORT_UPDATE = CStr(myPort(i))
                        SerialPort1.Close()
                        Timer1.Stop()
                        MDUpdater.Show()
                      Else
                        ' Sends G1 on both paths that keep the port open.
                        SerialPort1.Write("G1")
                        SerialPort1.Write(vbLf)
                      End If
                    Else
                      SerialPort1.Write("G1")
                      SerialPort1.Write(vbLf)
                    End If
                  End If
                Catch
                End Try
              End If
              ' Starts the settings chain even when the version check failed or the inner Catch
              ' closed the port. Each reader checks IsOpen before it does anything.
              READ_MATH.Enabled = True
              Exit For
            End If
          Catch
            ' Reached when Open or the first query write throws. The port is closed so the loop
            ' can try the next matching entry.
            NotifyIcon1.ShowBalloonTip(1500, "DMSA", "Verbinden fehlgeschlagen. Versuche erneut zu verbinden", ToolTipIcon.Error)
            SerialPort1.Close()
          End Try
        End If
      Next
    End If
  End Sub

  Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
    'Link auf die Webseite des Herstellers
    System.Diagnostics.Process.Start("http://vendor.example")
  End Sub

  ''' <summary>
  ''' Switching back to Form1 saves the start form setting, sends G1, closes the port and hides the
  ''' tray icon. Write errors are ignored.
  ''' </summary>
  Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
    My.Settings.FORM_START_DEF = "FORM1"
    My.Settings.Save()

    ' Hier wird der Port mit dem Befehel "G1" zurückgesetzt. 
    If (SerialPort1.IsOpen) Then
      Try
        SerialPort1.Write("G1")
        SerialPort1.Write(vbLf)
        SerialPort1.Close()
      Catch
      End Try
    End If
    NotifyIcon1.Visible = False
    Timer1.Stop()
    ' Hiding also raises VisibleChanged, which stops Timer1 as well.
    Me.Hide()
    Form1.Show()
  End Sub

  Private Sub LabelTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelTimer.Tick
    ' Refreshes the status text from the port state on every LabelTimer tick.
    If (SerialPort1.IsOpen) Then
      Connected.Text = "Verbunden"
      Connected.ForeColor = Color.Green
    Else
      Connected.Text = "Nicht verbunden"
      Connected.ForeColor = Color.DarkRed
    End If
  End Sub


  Private Sub EEPromMatix_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
    ' Timer1 and the tray icon follow the form's visibility, so the port search runs only while
    ' the form is shown.
    NotifyIcon1.Visible = Me.Visible
    If (Me.Visible = True) Then
      Timer1.Start()
    Else
      Timer1.Stop()
    End If
  End Sub


  ''' <summary>
  ''' Only chunks that contain "DMSA" are parsed and reset the empty count. A non-empty chunk
  ''' without it is dropped and leaves cntError unchanged. Read and parse errors are swallowed, so
  ''' one bad chunk does not stop polling.
  ''' </summary>
  Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReadDRO.Tick
    If SerialPort1.IsOpen Then
      Try
        readInput = If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting(), "")
        If (readInput = "") Then
          cntError += 1
        ElseIf InStr(1, readInput, "DMSA") > 0 Then
          cntError = 0
          ParseInputData(readInput)
          readInput = ""
        End If
      Catch
      End Try
      ' After 500 empty reads in a row, G1 is sent again and counting restarts, also when the
      ' write fails.
      If (cntError >= 500) Then
        Try
          SerialPort1.Write("G1")
          SerialPort1.Write(vbLf)
        Catch
        End Try
        cntError = 0
      End If
    End If
  End Sub

  ''' <summary>
  ''' The four reset buttons send R1 to R4 for their axes. Nothing is sent while the port is closed.
  ''' </summary>
  Private Sub RESET1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RESET1.Click
    If (SerialPort1.IsOpen) Then
      SerialPort1.Write("R1")
      SerialPort1.Write(vbLf)
      NotifyIcon1.ShowBalloonTip(1500, "DMSA", "X-Achse zurückgesetzt", ToolTipIcon.Info)
    End If
  End Sub

  Private Sub RESET2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RESET2.Click
    If (SerialPort1.IsOpen) Then
      SerialPort1.Write("R2")
      SerialPort1.Write(vbLf)
      NotifyIcon1.ShowBalloonTip(1500, "DMSA", "Y-Achse zurückgesetzt", ToolTipIcon.Info)
    End If
  End Sub

  Private Sub RESET3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RESET3.Click
    If (SerialPort1.IsOpen) Then
      SerialPort1.Write("R3")
      SerialPort1.Write(vbLf)
      NotifyIcon1.ShowBalloonTip(1500, "DMSA", "Z-Achse zurückgesetzt", ToolTipIcon.Info)
    End If
  End Sub

  Private Sub RESET4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RESET4.Click
    If (SerialPort1.IsOpen) Then
      SerialPort1.Write("R4")
      SerialPort1.Write(vbLf)
      NotifyIcon1.ShowBalloonTip(1500, "DMSA", "U-Achse zurückgesetzt", ToolTipIcon.Info)
    End If
  End Sub

  Private Sub BTNPIN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTNPIN.Click
    If SerialPort1.IsOpen Then
      ' Needs at least four characters that IsNumeric accepts. Longer input is also accepted and
      ' is sent as "P" followed by the text.
      If (PinValue.TextLength < 4 Or (Not IsNumeric(PinValue.Text))) Then
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "Ungültiger Bluetooth-PIN", ToolTipIcon.Error)
      Else
        SerialPort1.Write("P")
        SerialPort1.Write(PinValue.Text)
        SerialPort1.Write(vbLf)
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "Bluetooth-Pin geändert!", ToolTipIcon.Info)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Sends "K", the axis digit 0 and the index, so index 2 gives "K02". This write runs even when
  ''' the change came from READ_MATH, so read values are sent back, and the flag only suppresses the
  ''' balloon.
  ''' </summary>
  Private Sub MathBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MathBox1.SelectedIndexChanged
    If (SerialPort1.IsOpen) Then
      SerialPort1.Write("K0" + MathBox1.SelectedIndex.ToString())
      SerialPort1.Write(vbLf)
      If (read_math_bool(0) = True) Then
        read_math_bool(0) = False
      Else
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "X-Achse Mathe-Modus geändert", ToolTipIcon.Info)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Works like MathBox1 with axis digit 1. MathBox3 and MathBox4 use 2 and 3.
  ''' </summary>
  Private Sub MathBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MathBox2.SelectedIndexChanged
    If (SerialPort1.IsOpen) Then
      SerialPort1.Write("K1" + MathBox2.SelectedIndex.ToString())
      SerialPort1.Write(vbLf)

      If (read_math_bool(1) = True) Then
        read_math_bool(1) = False
      Else
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "Y-Achse Mathe-Modus geändert", ToolTipIcon.Info)
      End If
    End If
  End Sub

  Private Sub MathBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MathBox3.SelectedIndexChanged
    If (SerialPort1.IsOpen) Then
      SerialPort1.Write("K2" + MathBox3.SelectedIndex.ToString())
      SerialPort1.Write(vbLf)
      If (read_math_bool(2) = True) Then
        read_math_bool(2) = False
      Else
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "Z-Achse Mathe-Modus geändert", ToolTipIcon.Info)
      End If
    End If
  End Sub

  Private Sub MathBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MathBox4.SelectedIndexChanged
    If (SerialPort1.IsOpen) Then
      SerialPort1.Write("K3" + MathBox4.SelectedIndex.ToString())
      SerialPort1.Write(vbLf)
      If (read_math_bool(3) = True) Then
        read_math_bool(3) = False
      Else
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "U-Achse Mathe-Modus geändert", ToolTipIcon.Info)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Disables itself first, so it runs once per round of the chain. It sends G0, waits 50 ms, sends
  ''' L, discards waiting bytes and takes the next full line. A reply like "Math-Mode:,1,0,2,0" sets
  ''' the indices 1, 0, 2 and 0. Any error is swallowed, and G1 and the next reader still follow.
  ''' </summary>
  Private Sub READ_MATH_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles READ_MATH.Tick
    Dim getData As String
    If SerialPort1.IsOpen Then
      READ_MATH.Enabled = False
      Try
        SerialPort1.Write("G0")
        SerialPort1.Write(vbLf)
        System.Threading.Thread.Sleep(50)
        SerialPort1.Write("L")
        SerialPort1.Write(vbLf)
        If SerialPort1.BytesToRead > 0 Then getData = SerialPort1.ReadExisting()
        getData = SerialPort1.ReadLine()
        If (InStr(1, getData, "Math-Mode:") > 0) Then
          Dim split_string As String() = getData.Split(",")
          ' The flags are set before the indices change, so the SelectedIndexChanged handlers can
          ' tell a value read from the device from a user choice. No event fires if an index
          ' already equals the read value, so the flags left set are cleared after the read.
          read_math_bool(0) = True
          read_math_bool(1) = True
          read_math_bool(2) = True
          read_math_bool(3) = True
          MathBox1.SelectedIndex = CInt(split_string(1))
          MathBox2.SelectedIndex = CInt(split_string(2))
          MathBox3.SelectedIndex = CInt(split_string(3))
          MathBox4.SelectedIndex = CInt(split_string(4))
        End If
      Catch
      End Try
      Array.Clear(read_math_bool, 0, 4)
      Try
        SerialPort1.Write("G1")
        SerialPort1.Write(vbLf)
      Catch
      End Try
      READ_PROTOCOLL.Enabled = True
    End If
  End Sub

  ''' <summary>
  ''' Works like READ_MATH with query H. A reply like "Font: 3" is split at the colon, and the
  ''' trimmed " 3" gives index 3. lock_font is cleared afterwards in every case, so an index that
  ''' did not change does not block the next user choice.
  ''' </summary>
  Private Sub READ_FONT_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles READ_FONT.Tick
    Dim getData As String
    If SerialPort1.IsOpen Then
      READ_FONT.Enabled = False
      Try
        SerialPort1.Write("G0")
        SerialPort1.Write(vbLf)
        System.Threading.Thread.Sleep(50)
        SerialPort1.Write("H")
        SerialPort1.Write(vbLf)
        If SerialPort1.BytesToRead > 0 Then getData = SerialPort1.ReadExisting()
        getData = SerialPort1.ReadLine()
        If (InStr(1, getData, "Font:") > 0) Then
          lock_font = True
          getData.Replace(vbLf, "")
          Dim split_string As String() = getData.Split(":")
          Schriftart.SelectedIndex = CInt(split_string(1).Trim())
        End If
      Catch
      End Try
      lock_font = False
      Try
        SerialPort1.Write("G1")
        SerialPort1.Write(vbLf)
      Catch
      End Try
      READ_UNIT.Enabled = True
    End If
  End Sub

  ''' <summary>
  ''' Refuses text that IsNumeric accepts. Any other text, including an empty box, is sent as "N"
  ''' followed by the text.
  ''' </summary>
  Private Sub BTN_CHANGE_NAME_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CHANGE_NAME.Click
    If SerialPort1.IsOpen Then
      If (IsNumeric(BT_NAME_BOX.Text)) Then
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "Nur Zahleneingabe möglich!", ToolTipIcon.Error)
      Else
        SerialPort1.Write("N" + BT_NAME_BOX.Text.ToString())
        SerialPort1.Write(vbLf)
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "Bluetooth-Name geändert", ToolTipIcon.Info)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Unlike the math boxes, a set flag here suppresses the write too, so values read by
  ''' READ_PROTOCOLL are not sent back. A user change sends "U", the axis digit and the index, so
  ''' protocoll_u at index 1 gives "U31". The boxes for Z, Y and X use digits 2, 1 and 0.
  ''' </summary>
  Private Sub protocoll_u_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles protocoll_u.SelectedIndexChanged
    If SerialPort1.IsOpen Then
      If (read_protocoll_bool(3) = True) Then
        read_protocoll_bool(3) = False
      Else
        SerialPort1.Write("U3" + protocoll_u.SelectedIndex.ToString())
        SerialPort1.Write(vbLf)
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "U-Achse Protokoll geändert", ToolTipIcon.Info)
      End If
    End If
  End Sub


  Private Sub protocoll_z_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles protocoll_z.SelectedIndexChanged
    If SerialPort1.IsOpen Then
      If (read_protocoll_bool(2) = True) Then
        read_protocoll_bool(2) = False
      Else
        SerialPort1.Write("U2" + protocoll_z.SelectedIndex.ToString())
        SerialPort1.Write(vbLf)
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "Z-Achse Protokoll geändert", ToolTipIcon.Info)
      End If
    End If
  End Sub


  Private Sub protocoll_y_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles protocoll_y.SelectedIndexChanged
    If SerialPort1.IsOpen Then
      If (read_protocoll_bool(1) = True) Then
        read_protocoll_bool(1) = False
      Else
        SerialPort1.Write("U1" + protocoll_y.SelectedIndex.ToString())
        SerialPort1.Write(vbLf)
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "Y-Achse Protokoll geändert", ToolTipIcon.Info)
      End If
    End If
  End Sub


  Private Sub protocoll_x_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles protocoll_x.SelectedIndexChanged
    If SerialPort1.IsOpen Then
      If (read_protocoll_bool(0) = True) Then
        read_protocoll_bool(0) = False
      Else
        SerialPort1.Write("U0" + protocoll_x.SelectedIndex.ToString())
        SerialPort1.Write(vbLf)
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "X-Achse Protokoll geändert", ToolTipIcon.Info)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Works like READ_MATH with query S. A reply containing "Protocoll:" has fields 1 to 4 for the
  ''' x, y, z and u boxes. READ_FONT comes next.
  ''' </summary>
  Private Sub READ_PROTOCOLL_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles READ_PROTOCOLL.Tick
    Dim getData As String
    If SerialPort1.IsOpen Then
      READ_PROTOCOLL.Enabled = False
      Try
        SerialPort1.Write("G0")
        SerialPort1.Write(vbLf)
        System.Threading.Thread.Sleep(50)
        SerialPort1.Write("S")
        SerialPort1.Write(vbLf)
        If SerialPort1.BytesToRead > 0 Then getData = SerialPort1.ReadExisting()
        getData = SerialPort1.ReadLine()
        If (InStr(1, getData, "Protocoll:") > 0) Then
          Dim split_string As String() = getData.Split(",")
          read_protocoll_bool(0) = True
          read_protocoll_bool(1) = True
          read_protocoll_bool(2) = True
          read_protocoll_bool(3) = True
          protocoll_x.SelectedIndex = CInt(split_string(1))
          protocoll_y.SelectedIndex = CInt(split_string(2))
          protocoll_z.SelectedIndex = CInt(split_string(3))
          protocoll_u.SelectedIndex = CInt(split_string(4))
        End If
      Catch
      End Try
      Array.Clear(read_protocoll_bool, 0, 4)
      Try
        SerialPort1.Write("G1")
        SerialPort1.Write(vbLf)
      Catch
      End Try
      READ_FONT.Enabled = True
    End If
  End Sub

  ''' <summary>
  ''' Einheit1 sends "X0" and the index before it checks its flag, like the math boxes, so a value
  ''' read for this axis is written back. Einheit2 to Einheit4 check the flag first and send nothing
  ''' for read values.
  ''' </summary>
  Private Sub Einheit1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Einheit1.SelectedIndexChanged
    If (SerialPort1.IsOpen) Then
      SerialPort1.Write("X0" + Einheit1.SelectedIndex.ToString())
      SerialPort1.Write(vbLf)
      If (read_unit_bool(0) = True) Then
        read_unit_bool(0) = False
      Else
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "X-Achse Einheit geändert", ToolTipIcon.Info)
      End If
    End If
  End Sub
  Private Sub Einheit2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Einheit2.SelectedIndexChanged
    If (SerialPort1.IsOpen) Then
      If (read_unit_bool(1) = True) Then
        read_unit_bool(1) = False
      Else
        SerialPort1.Write("X1" + Einheit2.SelectedIndex.ToString())
        SerialPort1.Write(vbLf)
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "Y-Achse Einheit geändert", ToolTipIcon.Info)
      End If
    End If
  End Sub
  Private Sub Einheit3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Einheit3.SelectedIndexChanged
    If (SerialPort1.IsOpen) Then
      If (read_unit_bool(2) = True) Then
        read_unit_bool(2) = False
      Else
        SerialPort1.Write("X2" + Einheit3.SelectedIndex.ToString())
        SerialPort1.Write(vbLf)
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "Z-Achse Einheit geändert", ToolTipIcon.Info)
      End If
    End If
  End Sub
  Private Sub Einheit4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Einheit4.SelectedIndexChanged
    If (SerialPort1.IsOpen) Then
      If (read_unit_bool(3) = True) Then
        read_unit_bool(3) = False
      Else
        SerialPort1.Write("X3" + Einheit4.SelectedIndex.ToString())
        SerialPort1.Write(vbLf)
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "U-Achse Einheit geändert", ToolTipIcon.Info)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Works like READ_MATH with query Y. It accepts a reply containing "Protocoll:" with fields 1 to
  ''' 4 for Einheit1 to Einheit4, then enables RELOAD_READ.
  ''' </summary>
  Private Sub READ_UNIT_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles READ_UNIT.Tick
    Dim getData As String
    If SerialPort1.IsOpen Then
      READ_UNIT.Enabled = False
      Try
        SerialPort1.Write("G0")
        SerialPort1.Write(vbLf)
        System.Threading.Thread.Sleep(50)
        SerialPort1.Write("Y")
        SerialPort1.Write(vbLf)
        If SerialPort1.BytesToRead > 0 Then getData = SerialPort1.ReadExisting()
        getData = SerialPort1.ReadLine()
        If (InStr(1, getData, "Protocoll:") > 0) Then
          Dim split_string As String() = getData.Split(",")
          read_unit_bool(0) = True
          read_unit_bool(1) = True
          read_unit_bool(2) = True
          read_unit_bool(3) = True
          Einheit1.SelectedIndex = CInt(split_string(1))
          Einheit2.SelectedIndex = CInt(split_string(2))
          Einheit3.SelectedIndex = CInt(split_string(3))
          Einheit4.SelectedIndex = CInt(split_string(4))
        End If
      Catch
      End Try
      Array.Clear(read_unit_bool, 0, 4)

      Try
        SerialPort1.Write("G1")
        SerialPort1.Write(vbLf)
      Catch
      End Try
      RELOAD_READ.Enabled = True
    End If
  End Sub

  ''' <summary>
  ''' The event caused by READ_FONT is swallowed through lock_font. A user choice sends "J" and the
  ''' index three times in a row.
  ''' </summary>
  Private Sub Schriftart_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Schriftart.SelectedIndexChanged
    If (SerialPort1.IsOpen) Then
      If (lock_font = True) Then
        lock_font = False
      Else
        SerialPort1.Write("J" + Schriftart.SelectedIndex.ToString())
        SerialPort1.Write(vbLf)
        SerialPort1.Write("J" + Schriftart.SelectedIndex.ToString())
        SerialPort1.Write(vbLf)
        SerialPort1.Write("J" + Schriftart.SelectedIndex.ToString())
        SerialPort1.Write(vbLf)
        NotifyIcon1.ShowBalloonTip(1500, "DMSA", "Schriftart geändert", ToolTipIcon.Info)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Closes the loop READ_MATH, READ_PROTOCOLL, READ_FONT, READ_UNIT, RELOAD_READ and back to
  ''' READ_MATH, so the settings are read again and again while the port is open. If the port
  ''' closes, the reader whose turn it is stays enabled but idle until the port is open again.
  ''' </summary>
  Private Sub RELOAD_READ_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RELOAD_READ.Tick
    RELOAD_READ.Enabled = False
    READ_MATH.Enabled = True
  End Sub
End Class
