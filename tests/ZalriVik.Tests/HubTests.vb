Imports ZalriVik

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: OnThisMachineWithNewForms>

''' <summary>
''' Form1, das Startformular: seine Tasten öffnen die Geräteformulare, der gespeicherte Schlüssel
''' öffnet beim Start das zuletzt benutzte.
''' </summary>
Public Class HubTests

    <Fact>
    Public Sub SavedKeyOpensThatFormAtStart()
        ' The saved key names the form Form1 should open instead of itself; after Show and one
        ' DoEvents the hub must be hidden and that form visible.
        ZalriVik.My.Settings.FORM_START_DEF = "HouseBasic_Updatetyp"
        Dim hub = ZalriVik.My.MyProject.Forms.Form1
        hub.Show()
        Application.DoEvents()
        Try
            Assert.False(hub.Visible)
            Assert.True(ZalriVik.My.MyProject.Forms.HouseBasic_Updatetyp.Visible)
        Finally
            ZalriVik.My.MyProject.Forms.HouseBasic_Updatetyp.Close()
            ' The key goes back to "FORM1" so that later shows of Form1 open the hub itself.
            ZalriVik.My.Settings.FORM_START_DEF = "FORM1"
            hub.Hide()
        End Try
    End Sub

    <Fact>
    Public Sub ButtonDMSAOpensDMSAAndRemembersIt()
        ZalriVik.My.Settings.FORM_START_DEF = "FORM1"
        Dim hub = ZalriVik.My.MyProject.Forms.Form1
        hub.Show()
        Application.DoEvents()
        Try
            ' The button must show DMSA, hide the hub and store "DMSA" as the next start key.
            hub.ButtonDMSA.PerformClick()
            Assert.True(ZalriVik.My.MyProject.Forms.DMSA.Visible)
            Assert.False(hub.Visible)
            Assert.Equal("DMSA", ZalriVik.My.Settings.FORM_START_DEF)
        Finally
            ZalriVik.My.MyProject.Forms.DMSA.Close()
            ZalriVik.My.Settings.FORM_START_DEF = "FORM1"
            ZalriVik.My.MyProject.Forms.Form1.Hide()
        End Try
    End Sub
End Class
