Partial Class HouseControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores one pair of light-sensor thresholds for one device in one room. Zimmer picks the room
    ''' object and Objekt picks the slot inside it. Both must match the literal texts below exactly,
    ''' spaces and umlauts included ("Wohnzimmer 1", "Küche"). An unknown room, an unknown device or
    ''' an empty string writes nothing and raises no error. The values are stored as passed. Nothing
    ''' here checks their range, or that the up value differs from or exceeds the down value.
    ''' </summary>
    Function WriteLDRLevels(ByVal LDRUP As Integer, LDRDOWN As Integer, Zimmer As String, Objekt As String)
        ' The room tests run in order and the first match wins. Two rooms must therefore never
        ' share the same name text.
        If Zimmer = "Arbeitszimmer" Then
            ' The shutter slots (LDRUp1/LDRDown1 and LDRUp2/LDRDown2) use a different field naming
            ' from the Verbraucher slots. Keep both patterns in mind when adding a device.
            If Objekt = SwitchType1 Then
                ' btnLDRSet_Click calls this with the list positions of BoxLDRUP and BoxLDRDown
                ' and with the room and object captions. Example: positions 3 and 7 on the
                ' SwitchType1 object in the Arbeitszimmer give LDRUp1 = 3 and LDRDown1 = 7.
                Arbeitszimmer.LDRUp1 = LDRUP
                Arbeitszimmer.LDRDown1 = LDRDOWN
            ElseIf Objekt = SwitchType2 Then
                Arbeitszimmer.LDRUp2 = LDRUP
                Arbeitszimmer.LDRDown2 = LDRDOWN
            ElseIf Objekt = SwitchType6 Then
                ' The consumer captions are tested from SwitchType6 down to SwitchType3. If two of
                ' them held the same text, the earlier test would win and the later slot would
                ' never be written.
                Arbeitszimmer.LDRVerbraucher4_UP = LDRUP
                Arbeitszimmer.LDRVerbraucher4_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType5 Then
                Arbeitszimmer.LDRVerbraucher3_UP = LDRUP
                Arbeitszimmer.LDRVerbraucher3_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType4 Then
                Arbeitszimmer.LDRVerbraucher2_UP = LDRUP
                Arbeitszimmer.LDRVerbraucher2_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType3 Then
                ' SwitchType3 maps to consumer slot 1, so across SwitchType3 to SwitchType6 the
                ' slot number is always two below the SwitchType number.
                Arbeitszimmer.LDRVerbraucher1_UP = LDRUP
                Arbeitszimmer.LDRVerbraucher1_DOWN = LDRDOWN
            End If
        ElseIf Zimmer = "Küche" Then
            If Objekt = SwitchType1 Then
                ' The room text has to contain the umlaut, while the object holding the values is
                ' named Kueche. The object-to-slot mapping is the same as in the Arbeitszimmer.
                Kueche.LDRUp1 = LDRUP
                Kueche.LDRDown1 = LDRDOWN
            ElseIf Objekt = SwitchType2 Then
                Kueche.LDRUp2 = LDRUP
                Kueche.LDRDown2 = LDRDOWN
            ElseIf Objekt = SwitchType6 Then
                Kueche.LDRVerbraucher4_UP = LDRUP
                Kueche.LDRVerbraucher4_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType5 Then
                Kueche.LDRVerbraucher3_UP = LDRUP
                Kueche.LDRVerbraucher3_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType4 Then
                Kueche.LDRVerbraucher2_UP = LDRUP
                Kueche.LDRVerbraucher2_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType3 Then
                Kueche.LDRVerbraucher1_UP = LDRUP
                Kueche.LDRVerbraucher1_DOWN = LDRDOWN
            End If
        ElseIf Zimmer = "Zusatz" AndAlso Objekt <> SwitchType1 AndAlso Objekt <> SwitchType2 Then
            ' Down is assigned before up here, while the other branches assign up first. Both are
            ' plain field writes, so the result is the same.
            Zusatz.LDRDownOutdoor = LDRDOWN
            ' This branch is tested before the later Zusatz branch. So for room "Zusatz", every
            ' object caption other than SwitchType1 and SwitchType2 lands in this one outdoor
            ' pair, the time-sync entry included, and no Zusatz consumer slot is ever written.
            Zusatz.LDRUpOutdoor = LDRUP
        ElseIf Zimmer = "Esszimmer" Then
            If Objekt = SwitchType1 Then
                ' The Esszimmer uses the same six objects and the same slot mapping as the rooms
                ' above.
                Esszimmer.LDRUp1 = LDRUP
                Esszimmer.LDRDown1 = LDRDOWN
            ElseIf Objekt = SwitchType2 Then
                Esszimmer.LDRUp2 = LDRUP
                Esszimmer.LDRDown2 = LDRDOWN
            ElseIf Objekt = SwitchType6 Then
                Esszimmer.LDRVerbraucher4_UP = LDRUP
                Esszimmer.LDRVerbraucher4_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType5 Then
                Esszimmer.LDRVerbraucher3_UP = LDRUP
                Esszimmer.LDRVerbraucher3_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType4 Then
                Esszimmer.LDRVerbraucher2_UP = LDRUP
                Esszimmer.LDRVerbraucher2_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType3 Then
                Esszimmer.LDRVerbraucher1_UP = LDRUP
                Esszimmer.LDRVerbraucher1_DOWN = LDRDOWN
            End If
        ElseIf Zimmer = "Wohnzimmer 1" Then
            If Objekt = SwitchType1 Then
                ' The space in "Wohnzimmer 1" is part of the match. The text "Wohnzimmer1" matches
                ' no branch, and nothing is stored.
                Wohnzimmer1.LDRUp1 = LDRUP
                Wohnzimmer1.LDRDown1 = LDRDOWN
            ElseIf Objekt = SwitchType2 Then
                Wohnzimmer1.LDRUp2 = LDRUP
                Wohnzimmer1.LDRDown2 = LDRDOWN
            ElseIf Objekt = SwitchType6 Then
                Wohnzimmer1.LDRVerbraucher4_UP = LDRUP
                Wohnzimmer1.LDRVerbraucher4_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType5 Then
                Wohnzimmer1.LDRVerbraucher3_UP = LDRUP
                Wohnzimmer1.LDRVerbraucher3_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType4 Then
                Wohnzimmer1.LDRVerbraucher2_UP = LDRUP
                Wohnzimmer1.LDRVerbraucher2_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType3 Then
                Wohnzimmer1.LDRVerbraucher1_UP = LDRUP
                Wohnzimmer1.LDRVerbraucher1_DOWN = LDRDOWN
            End If
        ElseIf Zimmer = "Wohnzimmer 2" Then
            If Objekt = SwitchType1 Then
                ' Each numbered room has its own object, chosen by the digit in the text. So a
                ' call for "Wohnzimmer 2" never changes Wohnzimmer1's values.
                Wohnzimmer2.LDRUp1 = LDRUP
                Wohnzimmer2.LDRDown1 = LDRDOWN
            ElseIf Objekt = SwitchType2 Then
                Wohnzimmer2.LDRUp2 = LDRUP
                Wohnzimmer2.LDRDown2 = LDRDOWN
            ElseIf Objekt = SwitchType6 Then
                Wohnzimmer2.LDRVerbraucher4_UP = LDRUP
                Wohnzimmer2.LDRVerbraucher4_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType5 Then
                Wohnzimmer2.LDRVerbraucher3_UP = LDRUP
                Wohnzimmer2.LDRVerbraucher3_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType4 Then
                Wohnzimmer2.LDRVerbraucher2_UP = LDRUP
                Wohnzimmer2.LDRVerbraucher2_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType3 Then
                Wohnzimmer2.LDRVerbraucher1_UP = LDRUP
                Wohnzimmer2.LDRVerbraucher1_DOWN = LDRDOWN
            End If
        ElseIf Zimmer = "Schlafzimmer 1" Then
            If Objekt = SwitchType1 Then
                ' The Schlafzimmer objects follow the same six-object mapping, with the shutter
                ' pairs in the Up/Down fields and the lights in the Verbraucher fields.
                Schlafzimmer1.LDRUp1 = LDRUP
                Schlafzimmer1.LDRDown1 = LDRDOWN
            ElseIf Objekt = SwitchType2 Then
                Schlafzimmer1.LDRUp2 = LDRUP
                Schlafzimmer1.LDRDown2 = LDRDOWN
            ElseIf Objekt = SwitchType6 Then
                Schlafzimmer1.LDRVerbraucher4_UP = LDRUP
                Schlafzimmer1.LDRVerbraucher4_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType5 Then
                Schlafzimmer1.LDRVerbraucher3_UP = LDRUP
                Schlafzimmer1.LDRVerbraucher3_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType4 Then
                Schlafzimmer1.LDRVerbraucher2_UP = LDRUP
                Schlafzimmer1.LDRVerbraucher2_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType3 Then
                Schlafzimmer1.LDRVerbraucher1_UP = LDRUP
                Schlafzimmer1.LDRVerbraucher1_DOWN = LDRDOWN
            End If
        ElseIf Zimmer = "Schlafzimmer 2" Then
            If Objekt = SwitchType1 Then
                Schlafzimmer2.LDRUp1 = LDRUP
                Schlafzimmer2.LDRDown1 = LDRDOWN
            ElseIf Objekt = SwitchType2 Then
                Schlafzimmer2.LDRUp2 = LDRUP
                Schlafzimmer2.LDRDown2 = LDRDOWN
            ElseIf Objekt = SwitchType6 Then
                Schlafzimmer2.LDRVerbraucher4_UP = LDRUP
                Schlafzimmer2.LDRVerbraucher4_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType5 Then
                Schlafzimmer2.LDRVerbraucher3_UP = LDRUP
                Schlafzimmer2.LDRVerbraucher3_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType4 Then
                Schlafzimmer2.LDRVerbraucher2_UP = LDRUP
                Schlafzimmer2.LDRVerbraucher2_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType3 Then
                Schlafzimmer2.LDRVerbraucher1_UP = LDRUP
                Schlafzimmer2.LDRVerbraucher1_DOWN = LDRDOWN
            End If
        ElseIf Zimmer = "Kinderzimmer 1" Then
            If Objekt = SwitchType1 Then
                ' Example: positions 2 and 8 for SwitchType4 in "Kinderzimmer 1" set
                ' Kinderzimmer1.LDRVerbraucher2_UP = 2 and Kinderzimmer1.LDRVerbraucher2_DOWN = 8.
                Kinderzimmer1.LDRUp1 = LDRUP
                Kinderzimmer1.LDRDown1 = LDRDOWN
            ElseIf Objekt = SwitchType2 Then
                Kinderzimmer1.LDRUp2 = LDRUP
                Kinderzimmer1.LDRDown2 = LDRDOWN
            ElseIf Objekt = SwitchType6 Then
                Kinderzimmer1.LDRVerbraucher4_UP = LDRUP
                Kinderzimmer1.LDRVerbraucher4_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType5 Then
                Kinderzimmer1.LDRVerbraucher3_UP = LDRUP
                Kinderzimmer1.LDRVerbraucher3_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType4 Then
                Kinderzimmer1.LDRVerbraucher2_UP = LDRUP
                Kinderzimmer1.LDRVerbraucher2_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType3 Then
                Kinderzimmer1.LDRVerbraucher1_UP = LDRUP
                Kinderzimmer1.LDRVerbraucher1_DOWN = LDRDOWN
            End If
        ElseIf Zimmer = "Kinderzimmer 2" Then
            If Objekt = SwitchType1 Then
                Kinderzimmer2.LDRUp1 = LDRUP
                Kinderzimmer2.LDRDown1 = LDRDOWN
            ElseIf Objekt = SwitchType2 Then
                Kinderzimmer2.LDRUp2 = LDRUP
                Kinderzimmer2.LDRDown2 = LDRDOWN
            ElseIf Objekt = SwitchType6 Then
                Kinderzimmer2.LDRVerbraucher4_UP = LDRUP
                Kinderzimmer2.LDRVerbraucher4_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType5 Then
                Kinderzimmer2.LDRVerbraucher3_UP = LDRUP
                Kinderzimmer2.LDRVerbraucher3_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType4 Then
                Kinderzimmer2.LDRVerbraucher2_UP = LDRUP
                Kinderzimmer2.LDRVerbraucher2_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType3 Then
                Kinderzimmer2.LDRVerbraucher1_UP = LDRUP
                Kinderzimmer2.LDRVerbraucher1_DOWN = LDRDOWN
            End If
        ElseIf Zimmer = "Bad 1" Then
            If Objekt = SwitchType1 Then
                ' The bathrooms repeat the standard mapping. Any new object type added to the
                ' other rooms must also be added to both Bad branches.
                Bad1.LDRUp1 = LDRUP
                Bad1.LDRDown1 = LDRDOWN
            ElseIf Objekt = SwitchType2 Then
                Bad1.LDRUp2 = LDRUP
                Bad1.LDRDown2 = LDRDOWN
            ElseIf Objekt = SwitchType6 Then
                Bad1.LDRVerbraucher4_UP = LDRUP
                Bad1.LDRVerbraucher4_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType5 Then
                Bad1.LDRVerbraucher3_UP = LDRUP
                Bad1.LDRVerbraucher3_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType4 Then
                Bad1.LDRVerbraucher2_UP = LDRUP
                Bad1.LDRVerbraucher2_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType3 Then
                Bad1.LDRVerbraucher1_UP = LDRUP
                Bad1.LDRVerbraucher1_DOWN = LDRDOWN
            End If
        ElseIf Zimmer = "Bad 2" Then
            If Objekt = SwitchType1 Then
                Bad2.LDRUp1 = LDRUP
                Bad2.LDRDown1 = LDRDOWN
            ElseIf Objekt = SwitchType2 Then
                Bad2.LDRUp2 = LDRUP
                Bad2.LDRDown2 = LDRDOWN
            ElseIf Objekt = SwitchType6 Then
                Bad2.LDRVerbraucher4_UP = LDRUP
                Bad2.LDRVerbraucher4_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType5 Then
                Bad2.LDRVerbraucher3_UP = LDRUP
                Bad2.LDRVerbraucher3_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType4 Then
                Bad2.LDRVerbraucher2_UP = LDRUP
                Bad2.LDRVerbraucher2_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType3 Then
                Bad2.LDRVerbraucher1_UP = LDRUP
                Bad2.LDRVerbraucher1_DOWN = LDRDOWN
            End If
        ElseIf Zimmer = "Flur 1" Then
            If Objekt = SwitchType1 Then
                ' In the hallways, slot 4 is keyed by SwitchTypeFlur rather than SwitchType6. An
                ' object with the SwitchType6 caption reaches slot 4 here only if that caption
                ' also equals SwitchTypeFlur.
                Flur1.LDRUp1 = LDRUP
                Flur1.LDRDown1 = LDRDOWN
            ElseIf Objekt = SwitchType2 Then
                Flur1.LDRUp2 = LDRUP
                Flur1.LDRDown2 = LDRDOWN
            ElseIf Objekt = SwitchTypeFlur Then
                Flur1.LDRVerbraucher4_UP = LDRUP
                Flur1.LDRVerbraucher4_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType5 Then
                Flur1.LDRVerbraucher3_UP = LDRUP
                Flur1.LDRVerbraucher3_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType4 Then
                Flur1.LDRVerbraucher2_UP = LDRUP
                Flur1.LDRVerbraucher2_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType3 Then
                Flur1.LDRVerbraucher1_UP = LDRUP
                Flur1.LDRVerbraucher1_DOWN = LDRDOWN
            End If
        ElseIf Zimmer = "Flur 2" Then
            If Objekt = SwitchType1 Then
                ' Flur 2 repeats the Flur 1 mapping, including SwitchTypeFlur for slot 4.
                Flur2.LDRUp1 = LDRUP
                Flur2.LDRDown1 = LDRDOWN
            ElseIf Objekt = SwitchType2 Then
                Flur2.LDRUp2 = LDRUP
                Flur2.LDRDown2 = LDRDOWN
            ElseIf Objekt = SwitchTypeFlur Then
                Flur2.LDRVerbraucher4_UP = LDRUP
                Flur2.LDRVerbraucher4_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType5 Then
                Flur2.LDRVerbraucher3_UP = LDRUP
                Flur2.LDRVerbraucher3_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType4 Then
                Flur2.LDRVerbraucher2_UP = LDRUP
                Flur2.LDRVerbraucher2_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType3 Then
                Flur2.LDRVerbraucher1_UP = LDRUP
                Flur2.LDRVerbraucher1_DOWN = LDRDOWN
            End If
        ElseIf Zimmer = "Aussenbeleuchtung" Then
            ' The device texts must match as written, for example "Licht Terasse". Any other
            ' spelling falls through and nothing is stored.
            If Objekt = "Licht Weg" Then
                ' The outdoor lights are matched against literal captions, not SwitchType fields,
                ' and only the four Verbraucher pairs of Aussenlicht are written. The path light
                ' takes slot 1.
                Aussenlicht.LDRVerbraucher1_UP = LDRUP
                Aussenlicht.LDRVerbraucher1_DOWN = LDRDOWN
            ElseIf Objekt = "Licht Dach" Then
                ' For the outdoor lights, roof, balcony and terrace take slots 2, 3 and 4 in that
                ' order. A new outdoor light needs its own branch and its own slot.
                Aussenlicht.LDRVerbraucher2_UP = LDRUP
                Aussenlicht.LDRVerbraucher2_DOWN = LDRDOWN
            ElseIf Objekt = "Licht Balkon" Then
                Aussenlicht.LDRVerbraucher3_UP = LDRUP
                Aussenlicht.LDRVerbraucher3_DOWN = LDRDOWN
            ElseIf Objekt = "Licht Terasse" Then
                Aussenlicht.LDRVerbraucher4_UP = LDRUP
                Aussenlicht.LDRVerbraucher4_DOWN = LDRDOWN
            End If
        ElseIf Zimmer = "Zusatz" Then
            If Objekt = SwitchType1 Then
                ' Only SwitchType1 and SwitchType2 reach this branch, because the earlier Zusatz
                ' branch takes every other caption. These two pairs plus the outdoor pair are the
                ' only values stored for Zusatz.
                Zusatz.LDRUp1 = LDRUP
                Zusatz.LDRDown1 = LDRDOWN
            ElseIf Objekt = SwitchType2 Then
                Zusatz.LDRUp2 = LDRUP
                Zusatz.LDRDown2 = LDRDOWN
            End If
        ElseIf Zimmer = "Zimmer 1" Then
            If Objekt = SwitchType1 Then
                ' "Zimmer 1" and "Zimmer 2" are tested last. Because "Zimmer 1" is compared as a
                ' whole string, it cannot match a longer name such as "Arbeitszimmer".
                Zimmer1.LDRUp1 = LDRUP
                Zimmer1.LDRDown1 = LDRDOWN
            ElseIf Objekt = SwitchType2 Then
                Zimmer1.LDRUp2 = LDRUP
                Zimmer1.LDRDown2 = LDRDOWN
            ElseIf Objekt = SwitchType6 Then
                Zimmer1.LDRVerbraucher4_UP = LDRUP
                Zimmer1.LDRVerbraucher4_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType5 Then
                Zimmer1.LDRVerbraucher3_UP = LDRUP
                Zimmer1.LDRVerbraucher3_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType4 Then
                Zimmer1.LDRVerbraucher2_UP = LDRUP
                Zimmer1.LDRVerbraucher2_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType3 Then
                Zimmer1.LDRVerbraucher1_UP = LDRUP
                Zimmer1.LDRVerbraucher1_DOWN = LDRDOWN
            End If
        ElseIf Zimmer = "Zimmer 2" Then
            If Objekt = SwitchType1 Then
                ' Zimmer 2 uses the same six-object mapping as Zimmer 1.
                Zimmer2.LDRUp1 = LDRUP
                Zimmer2.LDRDown1 = LDRDOWN
            ElseIf Objekt = SwitchType2 Then
                Zimmer2.LDRUp2 = LDRUP
                Zimmer2.LDRDown2 = LDRDOWN
            ElseIf Objekt = SwitchType6 Then
                Zimmer2.LDRVerbraucher4_UP = LDRUP
                Zimmer2.LDRVerbraucher4_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType5 Then
                Zimmer2.LDRVerbraucher3_UP = LDRUP
                Zimmer2.LDRVerbraucher3_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType4 Then
                Zimmer2.LDRVerbraucher2_UP = LDRUP
                Zimmer2.LDRVerbraucher2_DOWN = LDRDOWN
            ElseIf Objekt = SwitchType3 Then
                Zimmer2.LDRVerbraucher1_UP = LDRUP
                ' The Function has no Return statement, so its result is always Nothing, and
                ' btnLDRSet_Click ignores it. The only effect is the field write made by the
                ' branch that matched.
                Zimmer2.LDRVerbraucher1_DOWN = LDRDOWN
            End If

        End If
    End Function

End Class
