Imports System.Reflection
Imports ZalriVik

''' <summary>
''' SmartController, der CV-Programmer, wie Form1 ihn öffnet, gegen den Programmer-Stand-in.
''' </summary>
Public Class SmartControllerTests

    Private Const Link As String = "usb-FTDI_MD_Programmer_PR01-if00-port0"

    ''' <summary>Öffnet das Formular über den Hub und wartet, bis es verbunden ist.</summary>
    Private Function OpenConnected() As SmartController
        ZalriVik.My.Settings.NoNotifySC = True
        ZalriVik.My.Settings.LokAddr = "3"
        ZalriVik.My.Settings.SwitchAddr = "1"
        ZalriVik.My.Settings.ProtoColl = 0
        ZalriVik.My.Settings.SpeedSteps = 2
        ZalriVik.My.Settings.RocoMode = False
        ZalriVik.My.Settings.CurrentLimit = 500
        ZalriVik.My.MyProject.Forms.Form1.OpenDeviceForm("SmartController")
        Dim sc = ZalriVik.My.MyProject.Forms.SmartController
        Assert.True(Dialogs.WaitFor(Function() sc.Text.Contains("Geräte-Version") AndAlso sc.Connected.Text.StartsWith("Verbunden"), 20), sc.Text & " / " & sc.Connected.Text)
        Return sc
    End Function

    ''' <summary>Zurück zu Form1 über LinkLabel2, wie der Benutzer; das Formular wird verworfen.</summary>
    Private Sub Leave(sc As SmartController)
        Try
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(sc.LinkLabel2, {New LinkLabelLinkClickedEventArgs(sc.LinkLabel2.Links(0))})
            Assert.False(sc.Visible)
            Assert.Equal("FORM1", ZalriVik.My.Settings.FORM_START_DEF)
        Finally
            sc.Dispose()
            ZalriVik.My.Settings.FORM_START_DEF = "FORM1"
            ZalriVik.My.MyProject.Forms.Form1.Hide()
        End Try
    End Sub

    <Fact>
    Public Sub ConnectsAndWritesACvThatReadsBack()
        Using StandIn.Serial("Programmer", Link)
            Dim sc = OpenConnected()
            Try
                Assert.Contains("1.2.9", sc.Text)
                Assert.Equal("15", sc.DatenPakets.Text)
                sc.cvaddr.Text = "3"
                sc.cvValue.Text = "200"
                sc.cvwrite.PerformClick()
                Assert.Equal("OK", sc.RW_LB.Text)
                sc.cvValue.Text = ""
                sc.cvread.PerformClick()
                Assert.Equal("OK", sc.RW_LB.Text)
                Assert.Equal("200", sc.cvValue.Text)
                Assert.True(sc.CheckBox1.Checked And sc.CheckBox2.Checked And sc.CheckBox5.Checked And Not sc.CheckBox8.Checked)
            Finally
                Leave(sc)
            End Try
        End Using
    End Sub
End Class
