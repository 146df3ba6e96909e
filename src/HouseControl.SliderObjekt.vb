' Refreshes the house-control form whenever the object slider moves. The slider value picks an
' object within the current room, and the handler loads that object's stored settings into the
' checkboxes, time boxes and light-sensor lists. It then reshapes the buttons and context-menu
' items to fit the object type. Stored values come from GetVarStructNmbr and GetVarStructString,
' looked up by key names built from a slot number 1 to 4 that depends on the object. The flags
' TASTALLChecked, LDRAllChecked and TIMAllChecked override the per-object boxes, and the blocks
' run in a fixed order so the last writer wins. Loading takes the room from
' ZimmerNamen(ValueChmbr), but choosing the object-name array for the label takes it from
' LabelZimmer.Text.
Imports System.IO.Ports
Imports Microsoft.Win32
Imports System

Partial Public Class HouseControl
    Inherits Form

    ''' <summary>
    ''' Runs on every slider movement, so each step re-reads all stored values for the newly
    ''' selected object and saves the user settings file once.
    ''' </summary>
    Private Sub SliderObjekt_Scroll(sender As Object, e As EventArgs) Handles SliderObjekt.Scroll

        ' The slider position is the index into whichever object-name array fits the room
        ' (ObjektNamen, ObjektAußenlichtNamen, ObjektZusatzNamen or ObjektToreNamen). Every lookup
        ' below reads it from this field, so it must be stored before anything else.
        ValueObjkt = SliderObjekt.Value
        ' A value of 1 means push-button mode applies to all objects, so the single box is shown
        ' cleared and no per-object push-button value is loaded in this block. Assigning Checked
        ' raises CheckedChanged whenever the value changes, so handlers on these boxes run during
        ' this method.
        If TASTALLChecked = 1 Then
            TastbetriebALL.Checked = True
            TastbetriebSingle.Checked = False
        Else
            TastbetriebALL.Checked = False
            ' Zusatz and Torsysteme load nothing in this block, and Aussenbeleuchtung takes the
            ' ElseIf below. An object matching none of the names leaves the boxes showing the
            ' previously selected object's state.
            If (ZimmerNamen(ValueChmbr) <> "Zusatz") And (ZimmerNamen(ValueChmbr) <> "Torsysteme") And (ZimmerNamen(ValueChmbr) <> "Aussenbeleuchtung") Then

                ' Indoor objects map onto four storage slots: SwitchType3 to slot 1, SwitchType4
                ' to 2, SwitchType5 to 3, and SwitchType6 or SwitchTypeFlur to 4. Each slot holds
                ' a TAST, a TIM_STATE and an LDR_STATE value. CBool turns any nonzero number into
                ' True, so a stored 2 checks the box just as 1 does.
                If ObjektNamen(ValueObjkt) = SwitchType3 Then
                    TastbetriebSingle.Checked = CBool(GetVarStructNmbr("TAST1"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE1"))
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE1"))

                ElseIf ObjektNamen(ValueObjkt) = SwitchType4 Then
                    TastbetriebSingle.Checked = CBool(GetVarStructNmbr("TAST2"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE2"))
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE2"))

                ElseIf ObjektNamen(ValueObjkt) = SwitchType5 Then
                    TastbetriebSingle.Checked = CBool(GetVarStructNmbr("TAST3"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE3"))
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE3"))

                ElseIf (ObjektNamen(ValueObjkt) = SwitchType6) Or (ObjektNamen(ValueObjkt) = SwitchTypeFlur) Then
                    TastbetriebSingle.Checked = CBool(GetVarStructNmbr("TAST4"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE4"))
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE4"))

                End If

            ElseIf ZimmerNamen(ValueChmbr) = "Aussenbeleuchtung" Then

                ' Outdoor lights reuse the same slot keys as indoor objects: Licht Weg is slot 1,
                ' Licht Dach 2, Licht Balkon 3 and Licht Terasse 4. The key names alone do not
                ' tell the rooms apart.
                If ObjektAußenlichtNamen(ValueObjkt) = "Licht Weg" Then
                    TastbetriebSingle.Checked = CBool(GetVarStructNmbr("TAST1"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE1"))
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE1"))
                ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Dach" Then
                    TastbetriebSingle.Checked = CBool(GetVarStructNmbr("TAST2"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE2"))
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE2"))
                ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Balkon" Then
                    TastbetriebSingle.Checked = CBool(GetVarStructNmbr("TAST3"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE3"))
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE3"))
                ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Terasse" Then
                    TastbetriebSingle.Checked = CBool(GetVarStructNmbr("TAST4"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE4"))
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE4"))
                End If
            End If
        End If

        ' Loaded for every room and object; the key carries no room or slot number.
        CheckBoxcard.Checked = CBool(GetVarStructNmbr("DimmCard"))     'TCMkarte OBJEKT laden

        ' With light-sensor mode for all objects the single box is cleared here. The time block
        ' below may set CheckBoxLDR again, so it is cleared once more after that block.
        If LDRAllChecked = 1 Then
            CheckBoxLDRALL.Checked = True
            CheckBoxLDR.Checked = False
        Else
            CheckBoxLDRALL.Checked = False
            ' Uses the same slot mapping as the first block, rereading both the sensor and the
            ' time state of the selected outdoor light.
            If ZimmerNamen(ValueChmbr) = "Aussenbeleuchtung" Then
                If ObjektAußenlichtNamen(ValueObjkt) = "Licht Weg" Then
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE1"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE1"))
                ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Dach" Then
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE2"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE2"))
                ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Balkon" Then
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE3"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE3"))
                ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Terasse" Then
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE4"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE4"))
                End If
            Else
                ' SwitchType1 and SwitchType2 have their own keys (LDRsingle1/2, TIMsingle1/2)
                ' instead of a slot, and no push-button key. This matches the push-button controls
                ' being disabled for them further down.
                If ObjektNamen(ValueObjkt) = SwitchType1 Then
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDRsingle1"))
                ElseIf ObjektNamen(ValueObjkt) = SwitchType2 Then
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDRsingle2"))
                ElseIf ObjektNamen(ValueObjkt) = SwitchType3 Then
                    ' For slot objects this block reloads all three boxes again, and with
                    ' TIMAllChecked = 0 the third block repeats the same reads. The final result
                    ' only differs when an all-objects flag clears a box afterwards.
                    TastbetriebSingle.Checked = CBool(GetVarStructNmbr("TAST1"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE1"))
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE1"))

                ElseIf ObjektNamen(ValueObjkt) = SwitchType4 Then
                    TastbetriebSingle.Checked = CBool(GetVarStructNmbr("TAST2"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE2"))
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE2"))

                ElseIf ObjektNamen(ValueObjkt) = SwitchType5 Then
                    TastbetriebSingle.Checked = CBool(GetVarStructNmbr("TAST3"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE3"))
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE3"))

                ElseIf (ObjektNamen(ValueObjkt) = SwitchType6) Or (ObjektNamen(ValueObjkt) = SwitchTypeFlur) Then
                    TastbetriebSingle.Checked = CBool(GetVarStructNmbr("TAST4"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE4"))
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE4"))

                End If
            End If

        End If

        ' Runs last of the three checkbox blocks, so its CheckBoxTIME values are the ones left on
        ' screen. CheckBoxLDR and TastbetriebSingle are cleared after it in the all-objects modes.
        If TIMAllChecked = 1 Then
            ' Example: TIMAllChecked = 1, LDRAllChecked = 0 and object SwitchType4 in a normal
            ' room. The second block checks CheckBoxTIME from TIM_STATE2, and this line then
            ' clears it, leaving only CheckBoxALLTIME checked.
            CheckBoxALLTIME.Checked = True
            CheckBoxTIME.Checked = False
        Else
            CheckBoxALLTIME.Checked = False
            If ZimmerNamen(ValueChmbr) = "Aussenbeleuchtung" Then
                If ObjektAußenlichtNamen(ValueObjkt) = "Licht Weg" Then
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE1"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE1"))
                ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Dach" Then
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE2"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE2"))
                ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Balkon" Then
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE3"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE3"))
                ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Terasse" Then
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE4"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE4"))
                End If

            Else

                If ObjektNamen(ValueObjkt) = SwitchType1 Then

                    ' SwitchType1 and SwitchType2 only touch the time box here. Their push-button
                    ' and sensor boxes stay as the earlier blocks set them.
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIMsingle1"))

                ElseIf ObjektNamen(ValueObjkt) = SwitchType2 Then

                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIMsingle2"))

                ElseIf ObjektNamen(ValueObjkt) = SwitchType3 Then
                    TastbetriebSingle.Checked = CBool(GetVarStructNmbr("TAST1"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE1"))
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE1"))

                ElseIf ObjektNamen(ValueObjkt) = SwitchType4 Then
                    TastbetriebSingle.Checked = CBool(GetVarStructNmbr("TAST2"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE2"))
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE2"))

                ElseIf ObjektNamen(ValueObjkt) = SwitchType5 Then
                    TastbetriebSingle.Checked = CBool(GetVarStructNmbr("TAST3"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE3"))
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE3"))

                ElseIf (ObjektNamen(ValueObjkt) = SwitchType6) Or (ObjektNamen(ValueObjkt) = SwitchTypeFlur) Then
                    TastbetriebSingle.Checked = CBool(GetVarStructNmbr("TAST4"))
                    CheckBoxTIME.Checked = CBool(GetVarStructNmbr("TIM_STATE4"))
                    CheckBoxLDR.Checked = CBool(GetVarStructNmbr("LDR_STATE4"))

                End If
            End If

        End If

        ' The all-objects modes leave the single boxes cleared whatever the blocks above read.
        If TASTALLChecked = 1 Then TastbetriebSingle.Checked = False
        If LDRAllChecked = 1 Then CheckBoxLDR.Checked = False

        'Für Ablauftiegen

        If (ObjektNamen(ValueObjkt) = SwitchType1) And (ZimmerNamen(ValueChmbr) <> "Aussenbeleuchtung") And (ZimmerNamen(ValueChmbr) <> "Zusatz") Then
            ' Time and sensor-threshold values for SwitchType1 and SwitchType2 come from their own
            ' keys (TimDown1, TimUp1, LDRDown1, LDRUp1 and the 2 variants). The stored numbers are
            ' used directly as list positions, so each must be a valid index into BoxLDRDown and
            ' BoxLDRUP, or -1 for no selection.
            TimeBoxDOWN.Text = GetVarStructString("TimDown1")
            TimeBoxUP.Text = GetVarStructString("TimUp1")
            BoxLDRDown.SelectedIndex = GetVarStructNmbr("LDRDown1")
            BoxLDRUP.SelectedIndex = GetVarStructNmbr("LDRUp1")

        ElseIf (ObjektNamen(ValueObjkt) = SwitchType2) And (ZimmerNamen(ValueChmbr) <> "Aussenbeleuchtung") And (ZimmerNamen(ValueChmbr) <> "Zusatz") Then

            TimeBoxDOWN.Text = GetVarStructString("TimDown2")
            TimeBoxUP.Text = GetVarStructString("TimUp2")
            BoxLDRDown.SelectedIndex = GetVarStructNmbr("LDRDown2")
            BoxLDRUP.SelectedIndex = GetVarStructNmbr("LDRUp2")

        ElseIf (ZimmerNamen(ValueChmbr) <> "Aussenbeleuchtung") And (ZimmerNamen(ValueChmbr) <> "Zusatz") Then

            ' Covers every room other than Aussenbeleuchtung and Zusatz.
            Dim TIMupSTR As String

            Dim TimeDOWNSTR As String

            Dim LDRupSTR As String
            Dim LDRdownSTR As String

            ' These defaults make any object in this branch that matches none of the names below
            ' read the slot-1 keys. Torsysteme also lands in this branch and picks its slot from
            ' ObjektNamen like an indoor room.
            TIMupSTR = "TIMLicht1UP"
            TimeDOWNSTR = "TIMLicht1_DOWN"
            LDRupSTR = "LDRLicht1UP"
            LDRdownSTR = "LDRLicht1_DOWN"

            ' Uses the same slot mapping as the checkbox blocks: the digit in each key is the
            ' slot, and only the down keys carry an underscore. For example, slot 3 reads
            ' TIMLicht3_DOWN and TIMLicht3UP.
            If ObjektNamen(ValueObjkt) = SwitchType3 Then
                TIMupSTR = "TIMLicht1UP"
                TimeDOWNSTR = "TIMLicht1_DOWN"
                LDRupSTR = "LDRLicht1UP"
                LDRdownSTR = "LDRLicht1_DOWN"

            ElseIf ObjektNamen(ValueObjkt) = SwitchType4 Then
                TIMupSTR = "TIMLicht2UP"
                TimeDOWNSTR = "TIMLicht2_DOWN"
                LDRupSTR = "LDRLicht2UP"
                LDRdownSTR = "LDRLicht2_DOWN"

            ElseIf ObjektNamen(ValueObjkt) = SwitchType5 Then
                TIMupSTR = "TIMLicht3UP"
                TimeDOWNSTR = "TIMLicht3_DOWN"
                LDRupSTR = "LDRLicht3UP"
                LDRdownSTR = "LDRLicht3_DOWN"

            ElseIf (ObjektNamen(ValueObjkt) = SwitchType6) Or (ObjektNamen(ValueObjkt) = SwitchTypeFlur) Then
                TIMupSTR = "TIMLicht4UP"
                TimeDOWNSTR = "TIMLicht4_DOWN"
                LDRupSTR = "LDRLicht4UP"
                LDRdownSTR = "LDRLicht4_DOWN"

            End If

            ' Applied once after the If chain, so either the default slot or the matched slot is
            ' used.
            TimeBoxDOWN.Text = GetVarStructString(TimeDOWNSTR)
            TimeBoxUP.Text = GetVarStructString(TIMupSTR)
            BoxLDRDown.SelectedIndex = GetVarStructNmbr(LDRdownSTR)
            BoxLDRUP.SelectedIndex = GetVarStructNmbr(LDRupSTR)

            '/Zusatz
        ElseIf (ZimmerNamen(ValueChmbr) = "Zusatz") Then
            ' Only the Aussenanlage object loads here, and it reads fields of Zusatz rather than a
            ' keyed lookup. For any other Zusatz object, the time boxes and sensor lists keep the
            ' previously shown values.
            If ObjektZusatzNamen(ValueObjkt) = "Aussenanlage" Then
                TimeBoxDOWN.Text = Zusatz.TimDownOutdoor
                TimeBoxUP.Text = Zusatz.TimUpOutdoor
                BoxLDRDown.SelectedIndex = Zusatz.LDRDownOutdoor
                BoxLDRUP.SelectedIndex = Zusatz.LDRUpOutdoor
            End If
        ElseIf ZimmerNamen(ValueChmbr) = "Aussenbeleuchtung" Then
            ' Outdoor lights read the same TIMLicht/LDRLicht keys as indoor slots 1 to 4.
            If ObjektAußenlichtNamen(ValueObjkt) = "Licht Weg" Then
                TimeBoxDOWN.Text = GetVarStructString("TIMLicht1_DOWN")
                TimeBoxUP.Text = GetVarStructString("TIMLicht1UP")
                BoxLDRDown.SelectedIndex = GetVarStructNmbr("LDRLicht1_DOWN")
                BoxLDRUP.SelectedIndex = GetVarStructNmbr("LDRLicht1UP")
            ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Dach" Then
                TimeBoxDOWN.Text = GetVarStructString("TIMLicht2_DOWN")
                TimeBoxUP.Text = GetVarStructString("TIMLicht2UP")
                BoxLDRDown.SelectedIndex = GetVarStructNmbr("LDRLicht2_DOWN")
                BoxLDRUP.SelectedIndex = GetVarStructNmbr("LDRLicht2UP")
            ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Balkon" Then
                TimeBoxDOWN.Text = GetVarStructString("TIMLicht3_DOWN")
                TimeBoxUP.Text = GetVarStructString("TIMLicht3UP")
                BoxLDRDown.SelectedIndex = GetVarStructNmbr("LDRLicht3_DOWN")
                BoxLDRUP.SelectedIndex = GetVarStructNmbr("LDRLicht3UP")
            ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Terasse" Then
                TimeBoxDOWN.Text = GetVarStructString("TIMLicht4_DOWN")
                TimeBoxUP.Text = GetVarStructString("TIMLicht4UP")
                BoxLDRDown.SelectedIndex = GetVarStructNmbr("LDRLicht4_DOWN")
                BoxLDRUP.SelectedIndex = GetVarStructNmbr("LDRLicht4UP")
            End If
        End If

        ' The switch-button caption is copied into the user settings and saved at once. The layout
        ' code below reads it back from My.Settings for button_upORswitch, so this assignment must
        ' stay ahead of it.
        My.Settings.HC_ButtonSwitch_Text = GetVarStructString("ButtonSwitchText")

        My.Settings.Save()

        'rechte maus buttons abfragen so ks taster eingestellt wird (für funktionstest dementsprechend leichter)

        If (ZimmerNamen(ValueChmbr) <> "Zusatz") And (ZimmerNamen(ValueChmbr) <> "Torsysteme") And (ZimmerNamen(ValueChmbr) <> "Aussenbeleuchtung") Then
            ' InStr with compare mode 0 is a case-sensitive search that returns the 1-based
            ' position, or 0 when the text is absent. Any name containing Alle therefore disables
            ' push-button mode, along with SwitchType1 and SwitchType2. For example, Alle
            ' Zimmerlichter gives 1.
            If (ObjektNamen(ValueObjkt) <> SwitchType1) And (ObjektNamen(ValueObjkt) <> SwitchType2) And (InStr(1, ObjektNamen(ValueObjkt), "Alle", 0) <= 0) Then

                TastbetriebALL.Enabled = True
                TastbetriebSingle.Enabled = True
            Else
                TastbetriebALL.Enabled = False
                TastbetriebSingle.Enabled = False
            End If

        Else
            ' Outdoor lights always allow push-button mode; Zusatz and Torsysteme never do.
            If ZimmerNamen(ValueChmbr) = "Aussenbeleuchtung" Then
                TastbetriebALL.Enabled = True
                TastbetriebSingle.Enabled = True
            Else
                TastbetriebALL.Enabled = False
                TastbetriebSingle.Enabled = False
            End If
        End If

        ' From here the room is taken from LabelZimmer.Text, not ZimmerNamen(ValueChmbr). Each
        ' branch first checks ValueObjkt against UBound of the array it will index. When no branch
        ' matches, LabelObjekt and the controls keep their previous state. And evaluates both
        ' sides, which does no indexing here.
        If LabelZimmer.Text = "Zusatz" And ValueObjkt <= UBound(ObjektZusatzNamen) Then
            LabelObjekt.Text = ObjektZusatzNamen(ValueObjkt)
            ' Zusatz disables all motion-sensor and threshold menu items by default and turns them
            ' back on only for Hauswirtschaftsraum.
            PIR1aktivieren.Enabled = False
            PIR2aktivieren.Enabled = False
            PIR3aktivieren.Enabled = False
            PIR4aktivieren.Enabled = False

            SchwelleSetzenToolStripMenuItem.Enabled = False
            SchwelleSetzenToolStripMenuItem1.Enabled = False
            SchwelleSetzenToolStripMenuItem2.Enabled = False
            SchwelleSetzenToolStripMenuItem3.Enabled = False

            PIR5aktivieren.Enabled = False
            PIR6aktivieren.Enabled = False
            PIR7aktivieren.Enabled = False
            PIR8aktivieren.Enabled = False

            SchwellePIR5.Enabled = False
            SchwellePIR6.Enabled = False
            SchwellePIR7.Enabled = False
            SchwellePIR8.Enabled = False

            ' Hauswirtschaftsraum is the one Zusatz object with the brightness slider and sensor
            ' items. Both Zusatz cases hide button_down and use the stored switch caption.
            If LabelObjekt.Text = "Hauswirtschaftsraum" Then
                button_down.Visible = False
                PIR1aktivieren.Enabled = True
                PIR2aktivieren.Enabled = True
                PIR3aktivieren.Enabled = True
                PIR4aktivieren.Enabled = True

                SchwelleSetzenToolStripMenuItem.Enabled = True
                SchwelleSetzenToolStripMenuItem1.Enabled = True
                SchwelleSetzenToolStripMenuItem2.Enabled = True
                SchwelleSetzenToolStripMenuItem3.Enabled = True

                PIR5aktivieren.Enabled = True
                PIR6aktivieren.Enabled = True
                PIR7aktivieren.Enabled = True
                PIR8aktivieren.Enabled = True

                SchwellePIR5.Enabled = True
                SchwellePIR6.Enabled = True
                SchwellePIR7.Enabled = True
                SchwellePIR8.Enabled = True

                LabelHelligkeit.Visible = True
                SliderBrightness.Visible = True
                button_upORswitch.Text = My.Settings.HC_ButtonSwitch_Text
            Else
                button_down.Visible = False
                LabelHelligkeit.Visible = False
                SliderBrightness.Visible = False
                button_upORswitch.Text = My.Settings.HC_ButtonSwitch_Text
            End If


        ElseIf LabelZimmer.Text = "Aussenbeleuchtung" And ValueObjkt <= UBound(ObjektAußenlichtNamen) Then
            LabelObjekt.Text = ObjektAußenlichtNamen(ValueObjkt)
            ' Outdoor lights get a single switch button, every sensor and threshold item enabled,
            ' and no brightness slider.
            button_down.Visible = False

            PIR1aktivieren.Enabled = True
            PIR2aktivieren.Enabled = True
            PIR3aktivieren.Enabled = True
            PIR4aktivieren.Enabled = True

            SchwelleSetzenToolStripMenuItem.Enabled = True
            SchwelleSetzenToolStripMenuItem1.Enabled = True
            SchwelleSetzenToolStripMenuItem2.Enabled = True
            SchwelleSetzenToolStripMenuItem3.Enabled = True

            PIR5aktivieren.Enabled = True
            PIR6aktivieren.Enabled = True
            PIR7aktivieren.Enabled = True
            PIR8aktivieren.Enabled = True

            SchwellePIR5.Enabled = True
            SchwellePIR6.Enabled = True
            SchwellePIR7.Enabled = True
            SchwellePIR8.Enabled = True

            LabelHelligkeit.Visible = False
            SliderBrightness.Visible = False
            button_upORswitch.Text = My.Settings.HC_ButtonSwitch_Text

        ElseIf LabelZimmer.Text = "Torsysteme" And ValueObjkt <= UBound(ObjektToreNamen) Then
            LabelObjekt.Text = ObjektToreNamen(ValueObjkt)

            ' Gates never use sensor items. Both variants below show the second button and hide
            ' the brightness slider.
            PIR1aktivieren.Enabled = False
            PIR2aktivieren.Enabled = False
            PIR3aktivieren.Enabled = False
            PIR4aktivieren.Enabled = False

            SchwelleSetzenToolStripMenuItem.Enabled = False
            SchwelleSetzenToolStripMenuItem1.Enabled = False
            SchwelleSetzenToolStripMenuItem2.Enabled = False
            SchwelleSetzenToolStripMenuItem3.Enabled = False

            PIR5aktivieren.Enabled = False
            PIR6aktivieren.Enabled = False
            PIR7aktivieren.Enabled = False
            PIR8aktivieren.Enabled = False

            SchwellePIR5.Enabled = False
            SchwellePIR6.Enabled = False
            SchwellePIR7.Enabled = False
            SchwellePIR8.Enabled = False


            ' Garage gets open/close captions, and every other gate gets drive-up/drive-down
            ' captions; only the texts differ.
            If LabelObjekt.Text = "Garage" Then
                button_down.Visible = True
                LabelHelligkeit.Visible = False
                SliderBrightness.Visible = False
                button_down.Text = "schließen"
                button_upORswitch.Text = "öffnen"

            Else
                button_down.Visible = True
                LabelHelligkeit.Visible = False
                SliderBrightness.Visible = False
                button_down.Text = "zufahren"
                button_upORswitch.Text = "auffahren"
            End If

            'Restlichen Aktoren
        ElseIf ValueObjkt <= UBound(ObjektNamen) Then
            ' Objects of all remaining rooms fall into three layouts. The Zimmerrollladen group
            ' (SwitchType1, SwitchType2 or Alle Zimmerrollladen) gets two motion buttons. Alle
            ' Zimmerlichter gets one switch button and no sensors. Any other object gets the
            ' switch button, the sensor items and the brightness slider.
            LabelObjekt.Text = ObjektNamen(ValueObjkt)
            '--------------------
            '***Zimmerrollladen**
            '--------------------
            If LabelObjekt.Text = SwitchType1 Or LabelObjekt.Text = SwitchType2 Or LabelObjekt.Text = "Alle Zimmerrollladen" Then
                button_down.Visible = True

                PIR1aktivieren.Enabled = False
                PIR2aktivieren.Enabled = False
                PIR3aktivieren.Enabled = False
                PIR4aktivieren.Enabled = False

                SchwelleSetzenToolStripMenuItem.Enabled = False
                SchwelleSetzenToolStripMenuItem1.Enabled = False
                SchwelleSetzenToolStripMenuItem2.Enabled = False
                SchwelleSetzenToolStripMenuItem3.Enabled = False

                PIR5aktivieren.Enabled = False
                PIR6aktivieren.Enabled = False
                PIR7aktivieren.Enabled = False
                PIR8aktivieren.Enabled = False

                SchwellePIR5.Enabled = False
                SchwellePIR6.Enabled = False
                SchwellePIR7.Enabled = False
                SchwellePIR8.Enabled = False

                LabelHelligkeit.Visible = False
                SliderBrightness.Visible = False
                ' Fixed captions here replace the stored switch caption, so the setting saved
                ' above does not appear for this group.
                button_down.Text = "runterfahren"
                button_upORswitch.Text = "hochfahren"
            ElseIf LabelObjekt.Text = "Alle Zimmerlichter" Then

                '--------------------
                '***Zimmerlichter***
                '--------------------
                button_down.Visible = False

                PIR1aktivieren.Enabled = False
                PIR2aktivieren.Enabled = False
                PIR3aktivieren.Enabled = False
                PIR4aktivieren.Enabled = False

                SchwelleSetzenToolStripMenuItem.Enabled = False
                SchwelleSetzenToolStripMenuItem1.Enabled = False
                SchwelleSetzenToolStripMenuItem2.Enabled = False
                SchwelleSetzenToolStripMenuItem3.Enabled = False

                PIR5aktivieren.Enabled = False
                PIR6aktivieren.Enabled = False
                PIR7aktivieren.Enabled = False
                PIR8aktivieren.Enabled = False

                SchwellePIR5.Enabled = False
                SchwellePIR6.Enabled = False
                SchwellePIR7.Enabled = False
                SchwellePIR8.Enabled = False

                LabelHelligkeit.Visible = False
                SliderBrightness.Visible = False
                button_upORswitch.Text = My.Settings.HC_ButtonSwitch_Text
            Else
                button_down.Visible = False

                PIR1aktivieren.Enabled = True
                PIR2aktivieren.Enabled = True
                PIR3aktivieren.Enabled = True
                PIR4aktivieren.Enabled = True

                SchwelleSetzenToolStripMenuItem.Enabled = True
                SchwelleSetzenToolStripMenuItem1.Enabled = True
                SchwelleSetzenToolStripMenuItem2.Enabled = True
                SchwelleSetzenToolStripMenuItem3.Enabled = True

                PIR5aktivieren.Enabled = True
                PIR6aktivieren.Enabled = True
                PIR7aktivieren.Enabled = True
                PIR8aktivieren.Enabled = True

                SchwellePIR5.Enabled = True
                SchwellePIR6.Enabled = True
                SchwellePIR7.Enabled = True
                SchwellePIR8.Enabled = True

                LabelHelligkeit.Visible = True
                SliderBrightness.Visible = True
                button_upORswitch.Text = My.Settings.HC_ButtonSwitch_Text
            End If

        End If

        ' Runs after the label assignment above, so in Flur 1 and Flur 2 both slot-4 names display
        ' as SwitchTypeFlur. In other rooms SwitchType6 keeps its own name.
        If (ZimmerNamen(ValueChmbr) = "Flur 1" Or ZimmerNamen(ValueChmbr) = "Flur 2") And (ObjektNamen(ValueObjkt) = SwitchType6 Or ObjektNamen(ValueObjkt) = SwitchTypeFlur) Then
            LabelObjekt.Text = SwitchTypeFlur
        End If

        ' Refresh invalidates the form and its children and repaints them at once, so the new
        ' captions and visibility show while the slider is still being dragged.
        Refresh()

    End Sub
End Class
