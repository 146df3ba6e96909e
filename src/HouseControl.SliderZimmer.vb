' Reloads the whole control panel when the room slider moves: it stores the chosen room, sends the
' object slider back to index 0, and reads that object's saved settings through GetVarStructNmbr
' and GetVarStructString. Work runs in a set order. First come the push-button, light-sensor and
' timer checkboxes, then the all-objects overrides, then the time and threshold boxes. After that
' come the button captions and the enabled state of the motion-sensor items, and last the object
' slider's range. ValueChmbr and ValueObjkt are class fields, and the room's name decides which
' name array ValueObjkt indexes: ObjektNamen, ObjektZusatzNamen, ObjektAußenlichtNamen or
' ObjektToreNamen.
Partial Class HouseControl
    Inherits System.Windows.Forms.Form

#Region "Applied"

    ''' <summary>
    ''' Runs on each user scroll of the room slider; the object slider is reset rather than kept, so
    ''' every lookup below uses object index 0 of the new room's array.
    ''' </summary>
    Private Sub SliderZimmer_Scroll(sender As Object, e As EventArgs) Handles SliderZimmer.Scroll
        ' SliderZimmer.Value is used directly as an index into ZimmerNamen, so the slider's range
        ' must stay inside that array's bounds or the lookup throws.
        ValueChmbr = SliderZimmer.Value
        ' LabelZimmer.Text is later compared against room names in place of
        ' ZimmerNamen(ValueChmbr), so this assignment must come before those tests.
        LabelZimmer.Text = ZimmerNamen(ValueChmbr)
        ' The object index goes back to 0 before SliderObjekt's range changes at the end; 0 is
        ' inside every range set there, so the assignment cannot fall outside the old range
        ' either.
        ValueObjkt = 0
        SliderObjekt.Value = ValueObjkt

        ' TASTALLChecked = 1 selects push-button mode for all objects: the all box is ticked, the
        ' single box cleared, and no per-object TAST key is read in this block.
        If TASTALLChecked = 1 Then
            TastbetriebALL.Checked = True
            TastbetriebSingle.Checked = False
        Else
            TastbetriebALL.Checked = False
            ' Indoor rooms map the object to one of four stored slots: SwitchType3 to 1,
            ' SwitchType4 to 2, SwitchType5 to 3, and SwitchType6 or SwitchTypeFlur to 4.
            ' SwitchType1 and SwitchType2 match no branch, so the three boxes keep their previous
            ' state here.
            If ZimmerNamen(ValueChmbr) <> "Zusatz" And ZimmerNamen(ValueChmbr) <> "Torsysteme" And ZimmerNamen(ValueChmbr) <> "Aussenbeleuchtung" Then
                If ObjektNamen(ValueObjkt) = SwitchType3 Then
                    ' The same slot number picks three keys at once, so TAST1, TIM_STATE1 and
                    ' LDR_STATE1 always load together for slot 1.
                    TastbetriebSingle.Checked = GetVarStructNmbr("TAST1")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE1")
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE1")
                ElseIf ObjektNamen(ValueObjkt) = SwitchType4 Then
                    TastbetriebSingle.Checked = GetVarStructNmbr("TAST2")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE2")
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE2")
                ElseIf ObjektNamen(ValueObjkt) = SwitchType5 Then
                    TastbetriebSingle.Checked = GetVarStructNmbr("TAST3")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE3")
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE3")
                ElseIf ObjektNamen(ValueObjkt) = SwitchType6 Or ObjektNamen(ValueObjkt) = SwitchTypeFlur Then
                    TastbetriebSingle.Checked = GetVarStructNmbr("TAST4")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE4")
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE4")
                End If
            Else
                ' Outdoor lights reuse the indoor key names for slots 1 to 4, in the order Weg,
                ' Dach, Balkon, Terasse. Zusatz and Torsysteme read no push-button keys at all.
                If ZimmerNamen(ValueChmbr) = "Aussenbeleuchtung" Then
                    If ObjektAußenlichtNamen(ValueObjkt) = "Licht Weg" Then
                        TastbetriebSingle.Checked = GetVarStructNmbr("TAST1")
                        CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE1")
                        CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE1")
                    ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Dach" Then
                        TastbetriebSingle.Checked = GetVarStructNmbr("TAST2")
                        CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE2")
                        CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE2")
                    ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Balkon" Then
                        TastbetriebSingle.Checked = GetVarStructNmbr("TAST3")
                        CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE3")
                        CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE3")
                    ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Terasse" Then
                        TastbetriebSingle.Checked = GetVarStructNmbr("TAST4")
                        CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE4")
                        CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE4")
                    End If
                End If
            End If
        End If

        ' The card state is read for every room and object, whatever mode is active.
        CheckBoxcard.Checked = GetVarStructNmbr("DimmCard")

        'LDR##############################################
        If LDRAllChecked = 1 Then
            ' In all-objects light-sensor mode the single sensor box is cleared here. The blocks
            ' after this one can set it again, which is why it is cleared once more after the
            ' timer block.
            CheckBoxLDRALL.Checked = True
            CheckBoxLDR.Checked = False
        Else
            CheckBoxLDRALL.Checked = False

            ' For outdoor lights this repeats the first block's sensor and timer reads, so the
            ' boxes end up the same unless a mode flag changed them between.
            If ZimmerNamen(ValueChmbr) = "Aussenbeleuchtung" Then
                If ObjektAußenlichtNamen(ValueObjkt) = "Licht Weg" Then
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE1")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE1")
                ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Dach" Then
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE2")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE2")
                ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Balkon" Then
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE3")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE3")
                ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Terasse" Then
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE4")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE4")
                End If
            Else
                ' SwitchType1 and SwitchType2 keep their sensor state under separate LDRsingle
                ' keys. The other types reuse the LDR_STATE slots and also reload
                ' TastbetriebSingle, which the all-objects mode clears again below.
                If ObjektNamen(ValueObjkt) = SwitchType1 Then
                    ' SwitchType1 and SwitchType2 have no TAST or TIM_STATE slot, so only the
                    ' sensor box changes for them in this block.
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDRsingle1")
                ElseIf ObjektNamen(ValueObjkt) = SwitchType2 Then
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDRsingle2")
                ElseIf ObjektNamen(ValueObjkt) = SwitchType3 Then
                    TastbetriebSingle.Checked = GetVarStructNmbr("TAST1")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE1")
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE1")
                ElseIf ObjektNamen(ValueObjkt) = SwitchType4 Then
                    TastbetriebSingle.Checked = GetVarStructNmbr("TAST2")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE2")
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE2")
                ElseIf ObjektNamen(ValueObjkt) = SwitchType5 Then
                    TastbetriebSingle.Checked = GetVarStructNmbr("TAST3")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE3")
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE3")
                ElseIf ObjektNamen(ValueObjkt) = SwitchType6 Or ObjektNamen(ValueObjkt) = SwitchTypeFlur Then
                    TastbetriebSingle.Checked = GetVarStructNmbr("TAST4")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE4")
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE4")
                End If
            End If

        End If
        ' TIMER#############################################
        If TIMAllChecked = 1 Then
            ' This block runs after the sensor block, which may have just set CheckBoxTIME. No
            ' later line writes CheckBoxTIME, so clearing it here is final for all-objects timer
            ' mode.
            CheckBoxALLTIME.Checked = True
            CheckBoxTIME.Checked = False
        Else
            CheckBoxALLTIME.Checked = False


            ' The outdoor reads repeat a third time. For the indoor slot types, the else branch
            ' below reloads all three boxes, including the sensor box.
            If ZimmerNamen(ValueChmbr) = "Aussenbeleuchtung" Then
                If ObjektAußenlichtNamen(ValueObjkt) = "Licht Weg" Then
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE1")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE1")
                ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Dach" Then
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE2")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE2")
                ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Balkon" Then
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE3")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE3")
                ElseIf ObjektAußenlichtNamen(ValueObjkt) = "Licht Terasse" Then
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE4")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE4")
                End If
            Else

                If ObjektNamen(ValueObjkt) = SwitchType1 Then
                    ' The timer state for SwitchType1 and SwitchType2 lives under TIMsingle keys,
                    ' parallel to the LDRsingle keys used in the sensor block.
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIMsingle1")
                ElseIf ObjektNamen(ValueObjkt) = SwitchType2 Then
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIMsingle2")
                ElseIf ObjektNamen(ValueObjkt) = SwitchType3 Then
                    ' These reads run even when LDRAllChecked = 1 and can tick CheckBoxLDR again;
                    ' the override right after this block clears it.
                    TastbetriebSingle.Checked = GetVarStructNmbr("TAST1")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE1")
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE1")
                ElseIf ObjektNamen(ValueObjkt) = SwitchType4 Then
                    TastbetriebSingle.Checked = GetVarStructNmbr("TAST2")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE2")
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE2")
                ElseIf ObjektNamen(ValueObjkt) = SwitchType5 Then
                    TastbetriebSingle.Checked = GetVarStructNmbr("TAST3")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE3")
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE3")
                ElseIf ObjektNamen(ValueObjkt) = SwitchType6 Or ObjektNamen(ValueObjkt) = SwitchTypeFlur Then
                    TastbetriebSingle.Checked = GetVarStructNmbr("TAST4")
                    CheckBoxTIME.Checked = GetVarStructNmbr("TIM_STATE4")
                    CheckBoxLDR.Checked = GetVarStructNmbr("LDR_STATE4")
                End If
            End If

        End If

        ' The all-objects modes leave the single boxes cleared whatever the blocks above read.
        If TASTALLChecked = 1 Then TastbetriebSingle.Checked = False
        If LDRAllChecked = 1 Then CheckBoxLDR.Checked = False

        ' Torsysteme is not excluded by this test or by the next two, so for that room these
        ' branches test ObjektNamen at the current index, like an indoor room.
        If ObjektNamen(ValueObjkt) = SwitchType1 And ZimmerNamen(ValueChmbr) <> "Aussenbeleuchtung" And ZimmerNamen(ValueChmbr) <> "Zusatz" Then
            TimeBoxDOWN.Text = GetVarStructString("TimDown1")
            TimeBoxUP.Text = GetVarStructString("TimUp1")
            ' SelectedIndex accepts only -1 or a valid item index of the combo box. A stored
            ' threshold outside that range throws when it is assigned.
            BoxLDRDown.SelectedIndex = GetVarStructNmbr("LDRDown1")
            BoxLDRUP.SelectedIndex = GetVarStructNmbr("LDRUp1")
        ElseIf ObjektNamen(ValueObjkt) = SwitchType2 And ZimmerNamen(ValueChmbr) <> "Aussenbeleuchtung" And ZimmerNamen(ValueChmbr) <> "Zusatz" Then
            TimeBoxDOWN.Text = GetVarStructString("TimDown2")
            TimeBoxUP.Text = GetVarStructString("TimUp2")
            ' Like slot 1 in the next branch, SwitchType2 has its own key pair, here
            ' TimDown2/TimUp2 and LDRDown2/LDRUp2.
            BoxLDRDown.SelectedIndex = GetVarStructNmbr("LDRDown2")
            BoxLDRUP.SelectedIndex = GetVarStructNmbr("LDRUp2")
        ElseIf ZimmerNamen(ValueChmbr) <> "Aussenbeleuchtung" And ZimmerNamen(ValueChmbr) <> "Zusatz" Then
            ' Slot 1 keys are the default, so an object name that matches none of the branches
            ' below loads the first light's times and thresholds.
            Dim TimeUP = "TIMLicht1UP"
            Dim TimeDOWN = "TIMLicht1_DOWN"
            Dim LDRUP = "LDRLicht1UP"
            Dim LDRDOWN = "LDRLicht1_DOWN"

            ' This branch sets the same keys as the defaults above; it only makes the SwitchType3
            ' mapping explicit.
            If ObjektNamen(ValueObjkt) = SwitchType3 Then
                TimeUP = "TIMLicht1UP"
                TimeDOWN = "TIMLicht1_DOWN"
                LDRUP =
                    "LDRLicht1UP"
                LDRDOWN =
                    "LDRLicht1_DOWN"
            ElseIf ObjektNamen(ValueObjkt) = SwitchType4 Then
                ' The slot number is written into the key name. For example, SwitchType5 reads
                ' TIMLicht3UP, TIMLicht3_DOWN, LDRLicht3UP and LDRLicht3_DOWN.
                TimeUP = "TIMLicht2UP"
                TimeDOWN = "TIMLicht2_DOWN"
                LDRUP =
                    "LDRLicht2UP"
                LDRDOWN =
                    "LDRLicht2_DOWN"
            ElseIf ObjektNamen(ValueObjkt) = SwitchType5 Then
                TimeUP = "TIMLicht3UP"
                TimeDOWN = "TIMLicht3_DOWN"
                LDRUP =
                    "LDRLicht3UP"
                LDRDOWN =
                    "LDRLicht3_DOWN"
            ElseIf ObjektNamen(ValueObjkt) = SwitchType6 Or ObjektNamen(ValueObjkt) = SwitchTypeFlur Then
                TimeUP =
                    "TIMLicht4UP"
                TimeDOWN = "TIMLicht4_DOWN"
                LDRUP =
                    "LDRLicht4UP"
                LDRDOWN =
                    "LDRLicht4_DOWN"
            End If
            ' Times are shown as raw stored text in the boxes, while thresholds are stored as
            ' combo-box indexes.
            TimeBoxDOWN.Text = GetVarStructString(TimeDOWN)
            TimeBoxUP.Text = GetVarStructString(TimeUP)
            BoxLDRDown.SelectedIndex = GetVarStructNmbr(LDRDOWN)
            BoxLDRUP.SelectedIndex = GetVarStructNmbr(LDRUP)
        Else
            ' Zusatz reads its outdoor values instead of stored keys, and only for Aussenanlage.
            ' Other Zusatz objects keep the boxes' previous contents.
            If ZimmerNamen(ValueChmbr) = "Zusatz" Then
                If ObjektZusatzNamen(ValueObjkt) = "Aussenanlage" Then
                    ' These values come from the Zusatz object's fields, not from
                    ' GetVarStructString or GetVarStructNmbr.
                    TimeBoxDOWN.Text = Zusatz.TimDownOutdoor
                    TimeBoxUP.Text = Zusatz.TimUpOutdoor
                    BoxLDRDown.SelectedIndex = Zusatz.LDRDownOutdoor
                    BoxLDRUP.SelectedIndex = Zusatz.LDRUpOutdoor
                End If
            Else
                ' Outdoor lights read the same TIMLicht and LDRLicht key names as indoor slots 1
                ' to 4, in the order Weg, Dach, Balkon, Terasse.
                If ZimmerNamen(ValueChmbr) = "Aussenbeleuchtung" Then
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
            End If
        End If

        ' The switch caption is copied from the stored key into application settings. The caption
        ' branches below read it back from My.Settings.
        My.Settings.HC_ButtonSwitch_Text = GetVarStructString("ButtonSwitchText")
        ' Save writes the user settings to storage on every scroll, not only when the caption
        ' actually changes.
        My.Settings.Save()

        ' Push-button controls are enabled only for indoor slot objects and for outdoor lights.
        ' Zusatz and Torsysteme disable them.
        If ZimmerNamen(ValueChmbr) <> "Zusatz" And ZimmerNamen(ValueChmbr) <> "Torsysteme" And ZimmerNamen(ValueChmbr) <> "Aussenbeleuchtung" Then
            ' InStr returns the 1-based position of "Alle", or 0 when it is absent. So "Alle
            ' Zimmerlichter" gives 1 and disables both controls, while SwitchType3 passes if its
            ' name lacks "Alle".
            If ObjektNamen(ValueObjkt) <> SwitchType1 And ObjektNamen(ValueObjkt) <> SwitchType2 And InStr(1, ObjektNamen(ValueObjkt), "Alle") <= 0 Then
                TastbetriebALL.Enabled = True
                TastbetriebSingle.Enabled = True
            Else
                TastbetriebALL.Enabled = False
                TastbetriebSingle.Enabled = False
            End If
        Else
            If ZimmerNamen(ValueChmbr) = "Aussenbeleuchtung" Then
                TastbetriebALL.Enabled = True
                TastbetriebSingle.Enabled = True
            Else
                TastbetriebALL.Enabled = False
                TastbetriebSingle.Enabled = False
            End If
        End If

        ' The bound check fails only when ObjektZusatzNamen is empty, since its upper bound is
        ' then -1 and ValueObjkt is 0. Control then falls through to the next tests and can end in
        ' the indoor branch.
        If LabelZimmer.Text = "Zusatz" And ValueObjkt <= UBound(ObjektZusatzNamen) Then
            LabelObjekt.Text = ObjektZusatzNamen(ValueObjkt)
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
            ' Among Zusatz objects, only Hauswirtschaftsraum re-enables all eight motion-sensor
            ' items and their threshold menus. Every other Zusatz object leaves them disabled as
            ' set just above.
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

                LabelHelligkeit.Visible = False
                SliderBrightness.Visible = False
                ' Both Zusatz branches hide the down button and the brightness slider. They use
                ' the caption just saved to My.Settings.
                button_upORswitch.Text = My.Settings.HC_ButtonSwitch_Text
            Else
                button_down.Visible = False
                LabelHelligkeit.Visible = False
                SliderBrightness.Visible = False
                button_upORswitch.Text = My.Settings.HC_ButtonSwitch_Text
            End If
        ElseIf LabelZimmer.Text = "Aussenbeleuchtung" And ValueObjkt <= UBound(ObjektAußenlichtNamen) Then
            ' Outdoor lights turn on every motion-sensor and threshold item, hide brightness, and
            ' show a single switch button.
            LabelObjekt.Text = ObjektAußenlichtNamen(ValueObjkt)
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
            button_down.Visible = False
            LabelHelligkeit.Visible = False
            SliderBrightness.Visible = False
            button_upORswitch.Text = My.Settings.HC_ButtonSwitch_Text
        ElseIf LabelZimmer.Text = "Torsysteme" And ValueObjkt <= UBound(ObjektToreNamen) Then
            LabelObjekt.Text = ObjektToreNamen(ValueObjkt)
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
            ' Both gate branches show two buttons. Garage uses open and close captions, while any
            ' other gate gets drive-up and drive-down captions.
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
        Else
            ' When ValueObjkt is past the end of ObjektNamen, the object label, buttons and sensor
            ' items keep their previous state.
            If ValueObjkt <= UBound(ObjektNamen) Then

                LabelObjekt.Text = ObjektNamen(ValueObjkt)
                ' Shutter objects, meaning SwitchType1, SwitchType2 and the all-shutters entry,
                ' show up and down buttons and disable every sensor item. The name comparison is
                ' exact.
                If LabelObjekt.Text = SwitchType1 Or LabelObjekt.Text = SwitchType2 Or LabelObjekt.Text = "Alle Zimmerrollladen" Then
                    button_down.Visible = True
                    PIR1aktivieren.Enabled = False
                    PIR2aktivieren.Enabled = False
                    PIR3aktivieren.Enabled = False
                    PIR4aktivieren.Enabled = False
                    LabelHelligkeit.Visible = False
                    SliderBrightness.Visible = False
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
                    button_down.Text = "runterfahren"
                    button_upORswitch.Text = "hochfahren"
                Else

                    ' The all-lights entry gets a single switch button, no brightness slider and
                    ' no sensor items.
                    If LabelObjekt.Text = "Alle Zimmerlichter" Then
                        button_down.Visible = False
                        PIR1aktivieren.Enabled = False
                        PIR2aktivieren.Enabled = False
                        PIR3aktivieren.Enabled = False
                        PIR4aktivieren.Enabled = False
                        LabelHelligkeit.Visible = False
                        SliderBrightness.Visible = False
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
                        button_upORswitch.Text = My.Settings.HC_ButtonSwitch_Text
                    Else
                        ' Single lights enable motion sensors 1 to 8 and the brightness slider.
                        ' Their threshold menus stay disabled, unlike outdoor lights.
                        button_down.Visible = False
                        PIR1aktivieren.Enabled = True
                        PIR2aktivieren.Enabled = True
                        PIR3aktivieren.Enabled = True
                        PIR4aktivieren.Enabled = True
                        LabelHelligkeit.Visible = True
                        SliderBrightness.Visible = True
                        SchwelleSetzenToolStripMenuItem.Enabled = False
                        SchwelleSetzenToolStripMenuItem1.Enabled = False
                        SchwelleSetzenToolStripMenuItem2.Enabled = False
                        SchwelleSetzenToolStripMenuItem3.Enabled = False
                        PIR5aktivieren.Enabled = True
                        PIR6aktivieren.Enabled = True
                        PIR7aktivieren.Enabled = True
                        PIR8aktivieren.Enabled = True
                        SchwellePIR5.Enabled = False
                        SchwellePIR6.Enabled = False
                        SchwellePIR7.Enabled = False
                        SchwellePIR8.Enabled = False
                        button_upORswitch.Text = My.Settings.HC_ButtonSwitch_Text
                    End If
                End If
            End If
        End If

        ' The range is set last and runs from 0 to the chosen array's upper bound, so every slider
        ' position indexes an existing name. For example, an array of four names gives the range 0
        ' to 3. Value was already set to 0, so the new range never has to clamp it.
        If LabelZimmer.Text = "Zusatz" Then
            SliderObjekt.SetRange(0, UBound(ObjektZusatzNamen))
        ElseIf LabelZimmer.Text = "Aussenbeleuchtung" Then
            SliderObjekt.SetRange(0, UBound(ObjektAußenlichtNamen))
        ElseIf LabelZimmer.Text = "Torsysteme" Then
            SliderObjekt.SetRange(0, UBound(ObjektToreNamen))
        Else
            SliderObjekt.SetRange(0, UBound(ObjektNamen))
        End If

        ' Refresh repaints the form at once, so all the control changes made above show together.
        Me.Refresh()
    End Sub
#End Region


End Class
