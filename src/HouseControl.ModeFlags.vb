' Keeps per-room switching modes consistent by writing flag fields on a fixed set of room objects
' and a few form-level summary flags. IsTASTmodeAKTIV reads the TAST1 to TAST4 flags of 18 objects
' and raises TASTSingleChecked when any of them is 1. SetTIMALL turns the all-rooms timer mode on
' or off and always clears the all-rooms LDR mode with it. Neither method sets an explicit return
' value, so callers act on the fields they change.
Partial Public Class HouseControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of the four checks covers one TAST slot across Tore, Zusatz, Aussenlicht and the
    ''' fifteen rooms. This method only ever sets the field to 1, so when no flag is 1 it keeps its
    ''' earlier value, and a caller wanting a fresh answer must reset it first. Example: if only
    ''' Bad2.TAST3 is 1, the third check sets the field to 1.
    ''' </summary>
    Public Function IsTASTmodeAKTIV()
        ' Or evaluates every operand without short-circuiting.
        If Tore.TAST1 = 1 Or Zusatz.TAST1 = 1 Or Aussenlicht.TAST1 = 1 Or Esszimmer.TAST1 = 1 Or Wohnzimmer1.TAST1 = 1 Or Wohnzimmer2.TAST1 = 1 Or Schlafzimmer1.TAST1 = 1 Or Schlafzimmer2.TAST1 = 1 Or Kinderzimmer1.TAST1 = 1 Or Kinderzimmer2.TAST1 = 1 Or Bad1.TAST1 = 1 Or Bad2.TAST1 = 1 Or Flur1.TAST1 = 1 Or Flur2.TAST1 = 1 Or Kueche.TAST1 = 1 Or Arbeitszimmer.TAST1 = 1 Or Zimmer1.TAST1 = 1 Or Zimmer2.TAST1 = 1 Then TASTSingleChecked = 1
        If Tore.TAST2 = 1 Or Zusatz.TAST2 = 1 Or Aussenlicht.TAST2 = 1 Or Esszimmer.TAST2 = 1 Or Wohnzimmer1.TAST2 = 1 Or Wohnzimmer2.TAST2 = 1 Or Schlafzimmer1.TAST2 = 1 Or Schlafzimmer2.TAST2 = 1 Or Kinderzimmer1.TAST2 = 1 Or Kinderzimmer2.TAST2 = 1 Or Bad1.TAST2 = 1 Or Bad2.TAST2 = 1 Or Flur1.TAST2 = 1 Or Flur2.TAST2 = 1 Or Kueche.TAST2 = 1 Or Arbeitszimmer.TAST2 = 1 Or Zimmer1.TAST2 = 1 Or Zimmer2.TAST2 = 1 Then TASTSingleChecked = 1
        If Tore.TAST3 = 1 Or Zusatz.TAST3 = 1 Or Aussenlicht.TAST3 = 1 Or Esszimmer.TAST3 = 1 Or Wohnzimmer1.TAST3 = 1 Or Wohnzimmer2.TAST3 = 1 Or Schlafzimmer1.TAST3 = 1 Or Schlafzimmer2.TAST3 = 1 Or Kinderzimmer1.TAST3 = 1 Or Kinderzimmer2.TAST3 = 1 Or Bad1.TAST3 = 1 Or Bad2.TAST3 = 1 Or Flur1.TAST3 = 1 Or Flur2.TAST3 = 1 Or Kueche.TAST3 = 1 Or Arbeitszimmer.TAST3 = 1 Or Zimmer1.TAST3 = 1 Or Zimmer2.TAST3 = 1 Then TASTSingleChecked = 1
        If Tore.TAST4 = 1 Or Zusatz.TAST4 = 1 Or Aussenlicht.TAST4 = 1 Or Esszimmer.TAST4 = 1 Or Wohnzimmer1.TAST4 = 1 Or Wohnzimmer2.TAST4 = 1 Or Schlafzimmer1.TAST4 = 1 Or Schlafzimmer2.TAST4 = 1 Or Kinderzimmer1.TAST4 = 1 Or Kinderzimmer2.TAST4 = 1 Or Bad1.TAST4 = 1 Or Bad2.TAST4 = 1 Or Flur1.TAST4 = 1 Or Flur2.TAST4 = 1 Or Kueche.TAST4 = 1 Or Arbeitszimmer.TAST4 = 1 Or Zimmer1.TAST4 = 1 Or Zimmer2.TAST4 = 1 Then TASTSingleChecked = 1
    End Function

    ''' <summary>
    ''' setyn is the new timer flag value, and OnlyAll chooses the scope. Example: SetTIMALL(1, 1)
    ''' leaves every single-room flag untouched and sets TIMAllChecked and each room's TimAllUse to
    ''' 1 while zeroing the LDR all flags. SetTIMALL(0, 0) clears the timer and LDR flags at both
    ''' the single and the all level.
    ''' </summary>
    Public Function SetTIMALL(ByVal setyn As Integer, ByVal OnlyAll As Integer)
        ' Any OnlyAll value other than 0 skips the per-room single settings.
        If OnlyAll = 0 Then
            ' Single LDR slots are cleared on the same 16 objects whose single timer slots are set
            ' below, so after this branch no single LDR slot remains set on them.
            Esszimmer.LDRsingleUse1 = 0
            Wohnzimmer1.LDRsingleUse1 = 0
            Wohnzimmer2.LDRsingleUse1 = 0
            Schlafzimmer1.LDRsingleUse1 = 0
            Schlafzimmer2.LDRsingleUse1 = 0
            Kinderzimmer1.LDRsingleUse1 = 0
            Kinderzimmer2.LDRsingleUse1 = 0
            Bad1.LDRsingleUse1 = 0
            Bad2.LDRsingleUse1 = 0
            Flur1.LDRsingleUse1 = 0
            Flur2.LDRsingleUse1 = 0
            Kueche.LDRsingleUse1 = 0
            Arbeitszimmer.LDRsingleUse1 = 0
            Zimmer1.LDRsingleUse1 = 0
            Zimmer2.LDRsingleUse1 = 0
            Tore.LDRsingleUse1 = 0

            Esszimmer.LDRsingleUse2 = 0
            Wohnzimmer1.LDRsingleUse2 = 0
            Wohnzimmer2.LDRsingleUse2 = 0
            Schlafzimmer1.LDRsingleUse2 = 0
            Schlafzimmer2.LDRsingleUse2 = 0
            Kinderzimmer1.LDRsingleUse2 = 0
            Kinderzimmer2.LDRsingleUse2 = 0
            Bad1.LDRsingleUse2 = 0
            Bad2.LDRsingleUse2 = 0
            Flur1.LDRsingleUse2 = 0
            Flur2.LDRsingleUse2 = 0
            Kueche.LDRsingleUse2 = 0
            Arbeitszimmer.LDRsingleUse2 = 0
            Zimmer1.LDRsingleUse2 = 0
            Zimmer2.LDRsingleUse2 = 0
            Tore.LDRsingleUse2 = 0

            ' Both single timer slots take setyn; Zusatz and Aussenlicht are not touched anywhere
            ' in this method.
            Esszimmer.TimsingleUse1 = setyn
            Wohnzimmer1.TimsingleUse1 = setyn
            Wohnzimmer2.TimsingleUse1 = setyn
            Schlafzimmer1.TimsingleUse1 = setyn
            Schlafzimmer2.TimsingleUse1 = setyn
            Kinderzimmer1.TimsingleUse1 = setyn
            Kinderzimmer2.TimsingleUse1 = setyn
            Bad1.TimsingleUse1 = setyn
            Bad2.TimsingleUse1 = setyn
            Flur1.TimsingleUse1 = setyn
            Flur2.TimsingleUse1 = setyn
            Kueche.TimsingleUse1 = setyn
            Arbeitszimmer.TimsingleUse1 = setyn
            Zimmer1.TimsingleUse1 = setyn
            Zimmer2.TimsingleUse1 = setyn
            Tore.TimsingleUse1 = setyn

            Esszimmer.TimsingleUse2 = setyn
            Wohnzimmer1.TimsingleUse2 = setyn
            Wohnzimmer2.TimsingleUse2 = setyn
            Schlafzimmer1.TimsingleUse2 = setyn
            Schlafzimmer2.TimsingleUse2 = setyn
            Kinderzimmer1.TimsingleUse2 = setyn
            Kinderzimmer2.TimsingleUse2 = setyn
            Bad1.TimsingleUse2 = setyn
            Bad2.TimsingleUse2 = setyn
            Flur1.TimsingleUse2 = setyn
            Flur2.TimsingleUse2 = setyn
            Kueche.TimsingleUse2 = setyn
            Arbeitszimmer.TimsingleUse2 = setyn
            Zimmer1.TimsingleUse2 = setyn
            Zimmer2.TimsingleUse2 = setyn
            Tore.TimsingleUse2 = setyn

        End If
        ' These form-level flags are written whatever OnlyAll is, and LDR is forced to 0 even when
        ' setyn is 0, so this method never turns LDR mode on.
        TIMAllChecked = setyn
        LDRAllChecked = 0

        ' Tore is absent from this list and the next, unlike the single-slot lists above, so its
        ' all-rooms flags keep their earlier values.
        Esszimmer.TimAllUse = setyn
        Wohnzimmer1.TimAllUse = setyn
        Wohnzimmer2.TimAllUse = setyn
        Schlafzimmer1.TimAllUse = setyn
        Schlafzimmer2.TimAllUse = setyn
        Kinderzimmer1.TimAllUse = setyn
        Kinderzimmer2.TimAllUse = setyn
        Bad1.TimAllUse = setyn
        Bad2.TimAllUse = setyn
        Flur1.TimAllUse = setyn
        Flur2.TimAllUse = setyn
        Kueche.TimAllUse = setyn
        Arbeitszimmer.TimAllUse = setyn
        Zimmer1.TimAllUse = setyn
        Zimmer2.TimAllUse = setyn

        ' Repeats the form-level LDRAllChecked = 0 on each of the fifteen rooms.
        Esszimmer.LDRAllUse = 0
        Wohnzimmer1.LDRAllUse = 0
        Wohnzimmer2.LDRAllUse = 0
        Schlafzimmer1.LDRAllUse = 0
        Schlafzimmer2.LDRAllUse = 0
        Kinderzimmer1.LDRAllUse = 0
        Kinderzimmer2.LDRAllUse = 0
        Bad1.LDRAllUse = 0
        Bad2.LDRAllUse = 0
        Flur1.LDRAllUse = 0
        Flur2.LDRAllUse = 0
        Kueche.LDRAllUse = 0
        Arbeitszimmer.LDRAllUse = 0
        Zimmer1.LDRAllUse = 0
        Zimmer2.LDRAllUse = 0

    End Function

End Class
