Imports System.Reflection
Imports ZalriVik

''' <summary>
''' DMSA, die Messanzeige am USB: geöffnet wie vom Startformular, gegen den Stand-in "Dmsa" hinter
''' einem pty (stubs/Devices/DmsaMode.vb), dessen Zustandsdatei zeigt, was die Box erreicht hat.
''' </summary>
Public Class DMSATests
    ''' <summary>
    ''' Tests open the DMSA form the way the start form does, against a Dmsa device process reached
    ''' through the serial link named Link. That process records what it received as key=value lines
    ''' in a state file, which State reads back. StartBox creates that file and launches the device.
    ''' Connect opens the form through Form1 and waits for a live connection, and CloseAll undoes it
    ''' so the next test starts from Form1. Try/Finally runs CloseAll even when an assertion fails.
    ''' The last test builds its own DMSA and feeds ParseInputData directly, with no port.
    ''' </summary>
    Const Link As String = "usb-FTDI_DMSA_SA01-if00-port0"

    ''' <summary>
    ''' Form1 opens this default instance, so the tests check the very form the application shows.
    ''' </summary>
    Private Shared ReadOnly Property Box As DMSA
        Get
            Return ZalriVik.My.MyProject.Forms.DMSA
        End Get
    End Property

    ''' <summary>The stand-in with a fresh state file holding these lines (key=value).</summary>
    Private Shared Function StartBox(ByRef stateFile As String, version As String, ParamArray state As String()) As StandIn
        ' stateFile is ByRef so the caller gets the path. The lines are written before
        ' StandIn.Serial, so the file already holds them when the device is launched.
        stateFile = Path.GetTempFileName()
        File.WriteAllLines(stateFile, state)
        ' The version string matters: the tests expect 1.0.4 to connect quietly and 1.0.3 to offer
        ' an update.
        Return StandIn.Serial("Dmsa", Link, version, stateFile)
    End Function

    Private Shared Function Connect() As DMSA
        ' OpenDeviceForm is called with FORM_START_DEF at FORM1.
        ' BackReturnsToForm1AndClosingStopsTheBox checks that it is FORM1 again after going back.
        ZalriVik.My.Settings.FORM_START_DEF = "FORM1"
        ZalriVik.My.MyProject.Forms.Form1.OpenDeviceForm("DMSA")
        ' MG1 must be non-empty as well, so the wait lasts until a readout line has been parsed,
        ' not just until the port opens.
        Assert.True(Dialogs.WaitFor(Function() Box.SerialPort1.IsOpen AndAlso Box.Connected.Text = "Verbunden" AndAlso Box.MG1.Text <> ""), "DMSA verbindet nicht")
        Return Box
    End Function

    Private Shared Sub CloseAll()
        Box.Close()
        ZalriVik.My.MyProject.Forms.Form1.Hide()
        ZalriVik.My.Settings.FORM_START_DEF = "FORM1"
    End Sub

    ''' <summary>
    ''' Gives Nothing for a missing key or when reading throws IOException, so a WaitFor poll simply
    ''' tries again. Example: the line "Unit=0,2,0,0" with key "Unit" gives "0,2,0,0".
    ''' </summary>
    Private Shared Function State(stateFile As String, key As String) As String
        Try
            For Each line In File.ReadAllLines(stateFile)
                If line.StartsWith(key & "=") Then Return line.Substring(key.Length + 1)
            Next
        Catch ex As IOException
        End Try
        Return Nothing
    End Function

    Private Shared Function UpdaterShown() As Boolean
        Return Application.OpenForms.OfType(Of MDUpdater)().Any(Function(u) u.Visible)
    End Function

    ''' <summary>
    ''' Takes the text before the first space, so "-123.45 mm" gives -123.45. It parses in the
    ''' current culture, matching the ToString used to build the expected texts.
    ''' </summary>
    Private Shared Function Millimetres(shown As String) As Double
        Return Double.Parse(shown.Split(" "c)(0))
    End Function

    <Fact>
    Public Sub ConnectsHandshakesAndStreams()
        Dim stateFile As String = Nothing
        Using standIn = StartBox(stateFile, "1.0.4")
            Try
                Connect()
                Assert.Equal(0, ZalriVik.My.MyProject.Forms.Form1.EXT_UPDATE_START)
                Assert.False(UpdaterShown())
                ' abgezogene Box bei offenem Port: die Lese- und Schreibtakte laufen ohne Ausnahme weiter
                standIn.Dispose()
                ' WaitFor with a condition that is never true just waits 5 seconds. The test
                ' passes if the form's timers keep running that long after the device is gone
                ' without throwing.
                Assert.False(Dialogs.WaitFor(Function() False, 5))
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LiveReadoutShowsFourMovingAxesAndResetZeroesOne()
        Dim stateFile As String = Nothing
        Using StartBox(stateFile, "1.0.4")
            Try
                Dim f = Connect()
                Assert.True(Dialogs.WaitFor(Function() f.MG4.Text <> ""))
                For Each shown In {f.MG1.Text, f.MG2.Text, f.MG3.Text, f.MG4.Text}
                    Assert.EndsWith(" mm", shown)
                Next
                Dim first = f.MG2.Text
                Assert.True(Dialogs.WaitFor(Function() f.MG2.Text <> first, 3), "Anzeige bewegt sich nicht")
                ' MG1 is first above 12 and then below 1 after RESET1, while MG2 stays above 60,
                ' so the reset zeroes only the X axis.
                Assert.True(Millimetres(f.MG1.Text) > 12)
                f.RESET1.PerformClick()
                Assert.True(Dialogs.WaitFor(Function() Math.Abs(Millimetres(f.MG1.Text)) < 1, 3), "X-Achse nicht genullt")
                Assert.True(Millimetres(f.MG2.Text) > 60)
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ReadLoopFillsTheBoxesFromTheBox()
        Dim stateFile As String = Nothing
        ' Presets the four axes in the device. Unit "0,2,0,0" gives axis 2 unit index 2, which is
        ' why MG2 ends in " Inch".
        Using StartBox(stateFile, "1.0.4", "Math=3,1,0,0", "Protocoll=0,2,0,6", "Unit=0,2,0,0", "Font=1")
            Try
                Dim f = Connect()
                ' Einheit2 reaching index 2 is the sign that a read round finished. The other
                ' boxes are then compared at once.
                Assert.True(Dialogs.WaitFor(Function() f.Einheit2.SelectedIndex = 2, 8), "Einstellungen nicht gelesen")
                Assert.Equal({3, 1, 0, 0}, {f.MathBox1.SelectedIndex, f.MathBox2.SelectedIndex, f.MathBox3.SelectedIndex, f.MathBox4.SelectedIndex})
                Assert.Equal({0, 2, 0, 6}, {f.protocoll_x.SelectedIndex, f.protocoll_y.SelectedIndex, f.protocoll_z.SelectedIndex, f.protocoll_u.SelectedIndex})
                Assert.Equal(1, f.Schriftart.SelectedIndex)
                Assert.True(Dialogs.WaitFor(Function() f.MG2.Text.EndsWith(" Inch")))
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UserChangesReachTheBoxAndSurviveTheNextRead()
        Dim stateFile As String = Nothing
        Using StartBox(stateFile, "1.0.4")
            Try
                Dim f = Connect()
                Assert.True(Dialogs.WaitFor(Function() f.Einheit4.SelectedIndex = 0, 8))
                Dialogs.WaitFor(Function() False, 2.5) ' a second read round, which changes no box
                f.MathBox1.SelectedIndex = 2
                f.protocoll_z.SelectedIndex = 4
                f.Einheit3.SelectedIndex = 2
                f.Schriftart.SelectedIndex = 1
                ' The expected lines follow from the edits: MathBox1=2 gives Math "2,0,0,0",
                ' protocoll_z=4 gives Protocoll "0,0,4,0", and Einheit3=2 gives Unit "0,0,2,0".
                Assert.True(Dialogs.WaitFor(Function() State(stateFile, "Unit") = "0,0,2,0" AndAlso State(stateFile, "Protocoll") = "0,0,4,0" AndAlso
                                                       State(stateFile, "Math") = "2,0,0,0" AndAlso State(stateFile, "Font") = "1", 3), "Änderung nicht gesendet")
                Dialogs.WaitFor(Function() False, 2.5) ' the next read round
                ' After one more read round the boxes still hold the edited values, because the
                ' device now returns what was sent.
                Assert.Equal({2, 4, 2, 1}, {f.MathBox1.SelectedIndex, f.protocoll_z.SelectedIndex, f.Einheit3.SelectedIndex, f.Schriftart.SelectedIndex})
                Assert.True(Dialogs.WaitFor(Function() f.MG3.Text.EndsWith(" Inch")))
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PinAndNameAreSentOnlyWhenTheirCheckPasses()
        Dim stateFile As String = Nothing
        Using StartBox(stateFile, "1.0.4")
            Try
                Dim f = Connect()
                ' PIN "12" and name "7" are entered first. Name is still "A" once PIN 4321
                ' arrives, so neither of the earlier inputs was sent.
                f.PinValue.Text = "12"
                f.BTNPIN.PerformClick()
                f.BT_NAME_BOX.Text = "7"
                f.BTN_CHANGE_NAME.PerformClick()
                f.PinValue.Text = "4321"
                f.BTNPIN.PerformClick()
                Assert.True(Dialogs.WaitFor(Function() State(stateFile, "Pin") = "4321", 3))
                Assert.Equal("A", State(stateFile, "Name"))
                f.BT_NAME_BOX.Text = "B"
                f.BTN_CHANGE_NAME.PerformClick()
                Assert.True(Dialogs.WaitFor(Function() State(stateFile, "Name") = "B", 3))
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub BackReturnsToForm1AndClosingStopsTheBox()
        Dim stateFile As String = Nothing
        Using StartBox(stateFile, "1.0.4")
            Try
                Dim hub = ZalriVik.My.MyProject.Forms.Form1
                Dim f = Connect()
                ' OnLinkClicked is not public, so reflection calls it to raise LinkClicked just as
                ' a user's click would.
                GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.LinkLabel2, {New LinkLabelLinkClickedEventArgs(f.LinkLabel2.Links(0))})
                Assert.True(hub.Visible)
                Assert.False(f.Visible)
                Assert.False(f.SerialPort1.IsOpen)
                Assert.Equal("FORM1", ZalriVik.My.Settings.FORM_START_DEF)
                ' The Stream key records the stream commands: 1 after going back, 0 after the form
                ' closes.
                Assert.True(Dialogs.WaitFor(Function() State(stateFile, "Stream") = "1", 3), "G1 nicht gesendet")

                ' Connects a second time, then closes the form instead of going back.
                Connect().Close()
                Assert.True(Dialogs.WaitFor(Function() State(stateFile, "Stream") = "0", 3), "G0 nicht gesendet")
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub OlderBoxOffersTheUpdateAndHandsItToMDUpdater()
        Dim stateFile As String = Nothing
        Dim hub = ZalriVik.My.MyProject.Forms.Form1
        Using dev = StartBox(stateFile, "1.0.3")
            Try
                ZalriVik.My.Settings.FORM_START_DEF = "FORM1"
                ' Dialogs.Answering answers Yes to the dialog shown while the lambda runs. The
                ' lambda returns once MDUpdater becomes visible.
                Dialogs.Answering(DialogResult.Yes, Function()
                                                        hub.OpenDeviceForm("DMSA")
                                                        Return Dialogs.WaitFor(Function() UpdaterShown())
                                                    End Function)
                Assert.True(UpdaterShown())
                Assert.Equal(1, hub.EXT_UPDATE_START)
                Assert.Equal("DMSA", hub.UpdateDevice)
                ' COM_PORT_UPDATE joins the device name with the port the device was given, e.g.
                ' "DMSA (COM3)".
                Assert.Equal("DMSA (" & dev.Port & ")", hub.COM_PORT_UPDATE)
                Assert.False(Box.SerialPort1.IsOpen)
            Finally
                ' Form1 is shared by all tests, so its update fields and any open MDUpdater are
                ' reset here.
                hub.EXT_UPDATE_START = 0
                hub.UpdateDevice = ""
                For Each u In Application.OpenForms.OfType(Of MDUpdater)().ToList()
                    u.Close()
                Next
                CloseAll()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub OlderBoxDeclinedKeepsTheConnection()
        Dim stateFile As String = Nothing
        Using StartBox(stateFile, "1.0.3")
            Try
                ' Answering No keeps the port open and leaves EXT_UPDATE_START at 0.
                Dim f = Dialogs.Answering(DialogResult.No, Function() Connect())
                Assert.Equal(0, ZalriVik.My.MyProject.Forms.Form1.EXT_UPDATE_START)
                Assert.False(UpdaterShown())
                Assert.True(f.SerialPort1.IsOpen)
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub TwoBoxesListedKeepsTheFirstConnection()
        Dim stateFile As String = Nothing
        ' The second device sits behind another link and gets neither a version nor a state file.
        Using first = StartBox(stateFile, "1.0.4"), second = StandIn.Serial("Dmsa", "usb-FTDI_DMSA_SA02-if00-port0")
            Try
                Dim f = Connect()
                ' Waits 1.5 s for the next port search. The first connection must survive it.
                Dialogs.WaitFor(Function() False, 1.5) ' the next port search
                Assert.True(f.SerialPort1.IsOpen)
            Finally
                CloseAll()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ReadoutLinesAreScaledByUnitAndBadValuesKeepTheOldText()
        Using f As New DMSA()
            ' Trace: "DMSA1:12345,1,1" gives -123.45 mm and "DMSA2:12345,0,0" gives 12.345 Inch.
            ' The second field 1 makes the value negative, and the third picks the unit: 1 divides
            ' by 100 for mm, 0 divides by 1000 for inch.
            f.ParseInputData("DMSA1:12345,1,1" & vbCrLf & "DMSA2:12345,0,0" & vbCrLf)
            Assert.Equal((-123.45).ToString() & " mm", f.MG1.Text)
            Assert.Equal((12.345).ToString() & " Inch", f.MG2.Text)
            ' "1x5" is not a number, so MG1 keeps its old text. Lines ending in LF alone are still
            ' parsed, as DMSA3 shows: 250 with unit 1 gives 2.5 mm.
            f.ParseInputData("DMSA1:1x5,0,1" & vbLf & "DMSA3:250,0,1" & vbLf)
            Assert.Equal((-123.45).ToString() & " mm", f.MG1.Text)
            Assert.Equal((2.5).ToString() & " mm", f.MG3.Text)
        End Using
    End Sub
End Class
