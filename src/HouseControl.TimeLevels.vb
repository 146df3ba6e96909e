' Routes a pair of up and down time strings to the matching properties of one room object, chosen
' by a room name and a device name. WriteTimeLevels holds all the logic. An outer ElseIf chain
' matches the room against fixed literals. An inner chain then matches the device against the
' SwitchType members or, for the outdoor lights, fixed labels. Each room object keeps a separate
' up and down property per device, so the single branch taken sets exactly two properties and
' leaves every other room and device untouched.
Partial Public Class HouseControl
    Inherits Form

    ''' <summary>
    ''' Copies one device's up/on and down/off times into the schedule of the room named by Zimmer.
    ''' The device is chosen by Objekt. The strings are stored as passed, with no parsing or format
    ''' check, so an empty or malformed time is written unchanged. If Zimmer or Objekt matches no
    ''' branch, nothing is written and no error is raised. At most one pair of properties changes
    ''' per call.
    ''' </summary>
    Function WriteTimeLevels(TimeUp As String, TimeDown As String, Zimmer As String, Objekt As String)
        ' The outer chain tests Zimmer against the literals from top to bottom, and the first
        ' equal literal wins. A room label with a space or umlaut maps to an object whose name
        ' lacks it, for example "Wohnzimmer 1" to Wohnzimmer1 and "Küche" to Kueche. A label
        ' missing from the chain falls past every branch.
        If Zimmer = "Arbeitszimmer" Then
            ' Devices are tested in the order SwitchType1, SwitchType2, SwitchType6, SwitchType5,
            ' SwitchType4, SwitchType3. If two of these members held the same string, only the
            ' earlier branch could ever be reached, and the later pair would never be written
            ' through this method.
            If Objekt = SwitchType1 Then
                ' SwitchType1 selects the first shutter pair, TimeUp1 and TimDown1, and
                ' SwitchType2 selects the second. The down properties are spelled TimDown, not
                ' TimeDown, so a maintainer searching for a matching name must use that spelling.
                Arbeitszimmer.TimeUp1 = TimeUp
                Arbeitszimmer.TimDown1 = TimeDown
            ElseIf Objekt = SwitchType2 Then
                Arbeitszimmer.TimeUp2 = TimeUp
                Arbeitszimmer.TimDown2 = TimeDown
            ElseIf Objekt = SwitchType6 Then
                ' The consumer slots run opposite to the test order: SwitchType6 writes
                ' Verbraucher4, 5 writes 3, 4 writes 2, and 3 writes 1. In other words, the slot
                ' number is the SwitchType number minus two. For example, SwitchType5 gives 5 − 2
                ' = 3, so TimVerbraucher3_UP and _DOWN are set.
                Arbeitszimmer.TimVerbraucher4_UP = TimeUp
                Arbeitszimmer.TimVerbraucher4_DOWN = TimeDown
            ElseIf Objekt = SwitchType5 Then
                Arbeitszimmer.TimVerbraucher3_UP = TimeUp
                Arbeitszimmer.TimVerbraucher3_DOWN = TimeDown
            ElseIf Objekt = SwitchType4 Then
                Arbeitszimmer.TimVerbraucher2_UP = TimeUp
                Arbeitszimmer.TimVerbraucher2_DOWN = TimeDown
            ElseIf Objekt = SwitchType3 Then
                ' SwitchType3 is the last test in the room. Any Objekt that matched none of the
                ' six leaves Arbeitszimmer unchanged, and control leaves the whole outer chain.
                Arbeitszimmer.TimVerbraucher1_UP = TimeUp
                Arbeitszimmer.TimVerbraucher1_DOWN = TimeDown
            End If
        ElseIf Zimmer = "Küche" Then
            If Objekt = SwitchType1 Then
                ' The Küche block repeats the Arbeitszimmer mapping. For example, ("07:00",
                ' "20:00", "Küche", SwitchType4) sets Kueche.TimVerbraucher2_UP to "07:00" and
                ' Kueche.TimVerbraucher2_DOWN to "20:00", since 4 − 2 = 2.
                Kueche.TimeUp1 = TimeUp
                Kueche.TimDown1 = TimeDown
            ElseIf Objekt = SwitchType2 Then
                Kueche.TimeUp2 = TimeUp
                Kueche.TimDown2 = TimeDown
            ElseIf Objekt = SwitchType6 Then
                Kueche.TimVerbraucher4_UP = TimeUp
                Kueche.TimVerbraucher4_DOWN = TimeDown
            ElseIf Objekt = SwitchType5 Then
                Kueche.TimVerbraucher3_UP = TimeUp
                Kueche.TimVerbraucher3_DOWN = TimeDown
            ElseIf Objekt = SwitchType4 Then
                Kueche.TimVerbraucher2_UP = TimeUp
                Kueche.TimVerbraucher2_DOWN = TimeDown
            ElseIf Objekt = SwitchType3 Then
                Kueche.TimVerbraucher1_UP = TimeUp
                Kueche.TimVerbraucher1_DOWN = TimeDown
            End If
        ElseIf Zimmer = "Zusatz" AndAlso Objekt <> SwitchType1 AndAlso Objekt <> SwitchType2 Then
            ' Shutter 1 and 2 are handled by the later Zusatz branch. Any other device name writes
            ' the outdoor pair, TimDownOutdoor and TimUpOutdoor. Unlike the other branches, the down time is
            ' assigned before the up time.
            Zusatz.TimDownOutdoor = TimeDown
            ' For Zusatz, no device name leads to a no-op. Even a label meant for another room,
            ' such as "Licht Weg", overwrites the outdoor pair here instead of being ignored.
            Zusatz.TimUpOutdoor = TimeUp
        ElseIf Zimmer = "Esszimmer" Then
            ' The device mapping is written out again in every room block. A change to which
            ' SwitchType feeds which slot must therefore be made in each block, or rooms will
            ' disagree.
            If Objekt = SwitchType1 Then
                Esszimmer.TimeUp1 = TimeUp
                Esszimmer.TimDown1 = TimeDown
            ElseIf Objekt = SwitchType2 Then
                Esszimmer.TimeUp2 = TimeUp
                Esszimmer.TimDown2 = TimeDown
            ElseIf Objekt = SwitchType6 Then
                Esszimmer.TimVerbraucher4_UP = TimeUp
                Esszimmer.TimVerbraucher4_DOWN = TimeDown
            ElseIf Objekt = SwitchType5 Then
                Esszimmer.TimVerbraucher3_UP = TimeUp
                Esszimmer.TimVerbraucher3_DOWN = TimeDown
            ElseIf Objekt = SwitchType4 Then
                Esszimmer.TimVerbraucher2_UP = TimeUp
                Esszimmer.TimVerbraucher2_DOWN = TimeDown
            ElseIf Objekt = SwitchType3 Then
                Esszimmer.TimVerbraucher1_UP = TimeUp
                Esszimmer.TimVerbraucher1_DOWN = TimeDown
            End If
        ElseIf Zimmer = "Wohnzimmer 1" Then
            ' The room label must include the space and digit exactly, as in "Wohnzimmer 1".
            ' Passing "Wohnzimmer1" matches no branch and writes nothing.
            If Objekt = SwitchType1 Then
                Wohnzimmer1.TimeUp1 = TimeUp
                Wohnzimmer1.TimDown1 = TimeDown
            ElseIf Objekt = SwitchType2 Then
                Wohnzimmer1.TimeUp2 = TimeUp
                Wohnzimmer1.TimDown2 = TimeDown
            ElseIf Objekt = SwitchType6 Then
                Wohnzimmer1.TimVerbraucher4_UP = TimeUp
                Wohnzimmer1.TimVerbraucher4_DOWN = TimeDown
            ElseIf Objekt = SwitchType5 Then
                Wohnzimmer1.TimVerbraucher3_UP = TimeUp
                Wohnzimmer1.TimVerbraucher3_DOWN = TimeDown
            ElseIf Objekt = SwitchType4 Then
                Wohnzimmer1.TimVerbraucher2_UP = TimeUp
                Wohnzimmer1.TimVerbraucher2_DOWN = TimeDown
            ElseIf Objekt = SwitchType3 Then
                Wohnzimmer1.TimVerbraucher1_UP = TimeUp
                Wohnzimmer1.TimVerbraucher1_DOWN = TimeDown
            End If
        ElseIf Zimmer = "Wohnzimmer 2" Then
            ' Wohnzimmer2 has the same six slots as Wohnzimmer1. The two rooms differ only in the
            ' literal they match.
            If Objekt = SwitchType1 Then
                Wohnzimmer2.TimeUp1 = TimeUp
                Wohnzimmer2.TimDown1 = TimeDown
            ElseIf Objekt = SwitchType2 Then
                Wohnzimmer2.TimeUp2 = TimeUp
                Wohnzimmer2.TimDown2 = TimeDown
            ElseIf Objekt = SwitchType6 Then
                Wohnzimmer2.TimVerbraucher4_UP = TimeUp
                Wohnzimmer2.TimVerbraucher4_DOWN = TimeDown
            ElseIf Objekt = SwitchType5 Then
                Wohnzimmer2.TimVerbraucher3_UP = TimeUp
                Wohnzimmer2.TimVerbraucher3_DOWN = TimeDown
            ElseIf Objekt = SwitchType4 Then
                Wohnzimmer2.TimVerbraucher2_UP = TimeUp
                Wohnzimmer2.TimVerbraucher2_DOWN = TimeDown
            ElseIf Objekt = SwitchType3 Then
                Wohnzimmer2.TimVerbraucher1_UP = TimeUp
                Wohnzimmer2.TimVerbraucher1_DOWN = TimeDown
            End If
        ElseIf Zimmer = "Schlafzimmer 1" Then
            ' Schlafzimmer 1 follows the standard six-way mapping, with SwitchType6 writing
            ' Verbraucher4.
            If Objekt = SwitchType1 Then
                Schlafzimmer1.TimeUp1 = TimeUp
                Schlafzimmer1.TimDown1 = TimeDown
            ElseIf Objekt = SwitchType2 Then
                Schlafzimmer1.TimeUp2 = TimeUp
                Schlafzimmer1.TimDown2 = TimeDown
            ElseIf Objekt = SwitchType6 Then
                Schlafzimmer1.TimVerbraucher4_UP = TimeUp
                Schlafzimmer1.TimVerbraucher4_DOWN = TimeDown
            ElseIf Objekt = SwitchType5 Then
                Schlafzimmer1.TimVerbraucher3_UP = TimeUp
                Schlafzimmer1.TimVerbraucher3_DOWN = TimeDown
            ElseIf Objekt = SwitchType4 Then
                Schlafzimmer1.TimVerbraucher2_UP = TimeUp
                Schlafzimmer1.TimVerbraucher2_DOWN = TimeDown
            ElseIf Objekt = SwitchType3 Then
                Schlafzimmer1.TimVerbraucher1_UP = TimeUp
                Schlafzimmer1.TimVerbraucher1_DOWN = TimeDown
            End If
        ElseIf Zimmer = "Schlafzimmer 2" Then
            ' The same layout applies to Schlafzimmer2. Again, only the exact label "Schlafzimmer
            ' 2" reaches it.
            If Objekt = SwitchType1 Then
                Schlafzimmer2.TimeUp1 = TimeUp
                Schlafzimmer2.TimDown1 = TimeDown
            ElseIf Objekt = SwitchType2 Then
                Schlafzimmer2.TimeUp2 = TimeUp
                Schlafzimmer2.TimDown2 = TimeDown
            ElseIf Objekt = SwitchType6 Then
                Schlafzimmer2.TimVerbraucher4_UP = TimeUp
                Schlafzimmer2.TimVerbraucher4_DOWN = TimeDown
            ElseIf Objekt = SwitchType5 Then
                Schlafzimmer2.TimVerbraucher3_UP = TimeUp
                Schlafzimmer2.TimVerbraucher3_DOWN = TimeDown
            ElseIf Objekt = SwitchType4 Then
                Schlafzimmer2.TimVerbraucher2_UP = TimeUp
                Schlafzimmer2.TimVerbraucher2_DOWN = TimeDown
            ElseIf Objekt = SwitchType3 Then
                Schlafzimmer2.TimVerbraucher1_UP = TimeUp
                Schlafzimmer2.TimVerbraucher1_DOWN = TimeDown
            End If
        ElseIf Zimmer = "Kinderzimmer 1" Then
            ' The Kinderzimmer blocks also use SwitchType6 for the fourth consumer. The hallway
            ' blocks further down are the exception.
            If Objekt = SwitchType1 Then
                Kinderzimmer1.TimeUp1 = TimeUp
                Kinderzimmer1.TimDown1 = TimeDown
            ElseIf Objekt = SwitchType2 Then
                Kinderzimmer1.TimeUp2 = TimeUp
                Kinderzimmer1.TimDown2 = TimeDown
            ElseIf Objekt = SwitchType6 Then
                Kinderzimmer1.TimVerbraucher4_UP = TimeUp
                Kinderzimmer1.TimVerbraucher4_DOWN = TimeDown
            ElseIf Objekt = SwitchType5 Then
                Kinderzimmer1.TimVerbraucher3_UP = TimeUp
                Kinderzimmer1.TimVerbraucher3_DOWN = TimeDown
            ElseIf Objekt = SwitchType4 Then
                Kinderzimmer1.TimVerbraucher2_UP = TimeUp
                Kinderzimmer1.TimVerbraucher2_DOWN = TimeDown
            ElseIf Objekt = SwitchType3 Then
                Kinderzimmer1.TimVerbraucher1_UP = TimeUp
                Kinderzimmer1.TimVerbraucher1_DOWN = TimeDown
            End If
        ElseIf Zimmer = "Kinderzimmer 2" Then
            ' Kinderzimmer2 takes the same six device tests in the same order as the other
            ' standard rooms.
            If Objekt = SwitchType1 Then
                Kinderzimmer2.TimeUp1 = TimeUp
                Kinderzimmer2.TimDown1 = TimeDown
            ElseIf Objekt = SwitchType2 Then
                Kinderzimmer2.TimeUp2 = TimeUp
                Kinderzimmer2.TimDown2 = TimeDown
            ElseIf Objekt = SwitchType6 Then
                Kinderzimmer2.TimVerbraucher4_UP = TimeUp
                Kinderzimmer2.TimVerbraucher4_DOWN = TimeDown
            ElseIf Objekt = SwitchType5 Then
                Kinderzimmer2.TimVerbraucher3_UP = TimeUp
                Kinderzimmer2.TimVerbraucher3_DOWN = TimeDown
            ElseIf Objekt = SwitchType4 Then
                Kinderzimmer2.TimVerbraucher2_UP = TimeUp
                Kinderzimmer2.TimVerbraucher2_DOWN = TimeDown
            ElseIf Objekt = SwitchType3 Then
                Kinderzimmer2.TimVerbraucher1_UP = TimeUp
                Kinderzimmer2.TimVerbraucher1_DOWN = TimeDown
            End If
        ElseIf Zimmer = "Bad 1" Then
            ' The bathroom label is "Bad 1", which maps to the object Bad1.
            If Objekt = SwitchType1 Then
                Bad1.TimeUp1 = TimeUp
                Bad1.TimDown1 = TimeDown
            ElseIf Objekt = SwitchType2 Then
                Bad1.TimeUp2 = TimeUp
                Bad1.TimDown2 = TimeDown
            ElseIf Objekt = SwitchType6 Then
                Bad1.TimVerbraucher4_UP = TimeUp
                Bad1.TimVerbraucher4_DOWN = TimeDown
            ElseIf Objekt = SwitchType5 Then
                Bad1.TimVerbraucher3_UP = TimeUp
                Bad1.TimVerbraucher3_DOWN = TimeDown
            ElseIf Objekt = SwitchType4 Then
                Bad1.TimVerbraucher2_UP = TimeUp
                Bad1.TimVerbraucher2_DOWN = TimeDown
            ElseIf Objekt = SwitchType3 Then
                Bad1.TimVerbraucher1_UP = TimeUp
                Bad1.TimVerbraucher1_DOWN = TimeDown
            End If
        ElseIf Zimmer = "Bad 2" Then
            ' Bad 2 is handled like Bad 1, with its own Bad2 object.
            If Objekt = SwitchType1 Then
                Bad2.TimeUp1 = TimeUp
                Bad2.TimDown1 = TimeDown
            ElseIf Objekt = SwitchType2 Then
                Bad2.TimeUp2 = TimeUp
                Bad2.TimDown2 = TimeDown
            ElseIf Objekt = SwitchType6 Then
                Bad2.TimVerbraucher4_UP = TimeUp
                Bad2.TimVerbraucher4_DOWN = TimeDown
            ElseIf Objekt = SwitchType5 Then
                Bad2.TimVerbraucher3_UP = TimeUp
                Bad2.TimVerbraucher3_DOWN = TimeDown
            ElseIf Objekt = SwitchType4 Then
                Bad2.TimVerbraucher2_UP = TimeUp
                Bad2.TimVerbraucher2_DOWN = TimeDown
            ElseIf Objekt = SwitchType3 Then
                Bad2.TimVerbraucher1_UP = TimeUp
                Bad2.TimVerbraucher1_DOWN = TimeDown
            End If
        ElseIf Zimmer = "Flur 1" Then
            If Objekt = SwitchType1 Then
                Flur1.TimeUp1 = TimeUp
                Flur1.TimDown1 = TimeDown
            ElseIf Objekt = SwitchType2 Then
                Flur1.TimeUp2 = TimeUp
                Flur1.TimDown2 = TimeDown
            ElseIf Objekt = SwitchTypeFlur Then
                ' This is the only slot whose selector differs between hallway and standard rooms.
                ' The other five tests match the standard blocks.
                Flur1.TimVerbraucher4_UP = TimeUp
                Flur1.TimVerbraucher4_DOWN = TimeDown
            ElseIf Objekt = SwitchType5 Then
                Flur1.TimVerbraucher3_UP = TimeUp
                Flur1.TimVerbraucher3_DOWN = TimeDown
            ElseIf Objekt = SwitchType4 Then
                Flur1.TimVerbraucher2_UP = TimeUp
                Flur1.TimVerbraucher2_DOWN = TimeDown
            ElseIf Objekt = SwitchType3 Then
                Flur1.TimVerbraucher1_UP = TimeUp
                Flur1.TimVerbraucher1_DOWN = TimeDown
            End If
        ElseIf Zimmer = "Flur 2" Then
            If Objekt = SwitchType1 Then
                Flur2.TimeUp1 = TimeUp
                Flur2.TimDown1 = TimeDown
            ElseIf Objekt = SwitchType2 Then
                Flur2.TimeUp2 = TimeUp
                Flur2.TimDown2 = TimeDown
            ElseIf Objekt = SwitchTypeFlur Then
                Flur2.TimVerbraucher4_UP = TimeUp
                Flur2.TimVerbraucher4_DOWN = TimeDown
            ElseIf Objekt = SwitchType5 Then
                Flur2.TimVerbraucher3_UP = TimeUp
                Flur2.TimVerbraucher3_DOWN = TimeDown
            ElseIf Objekt = SwitchType4 Then
                Flur2.TimVerbraucher2_UP = TimeUp
                Flur2.TimVerbraucher2_DOWN = TimeDown
            ElseIf Objekt = SwitchType3 Then
                Flur2.TimVerbraucher1_UP = TimeUp
                Flur2.TimVerbraucher1_DOWN = TimeDown
            End If
        ElseIf Zimmer = "Aussenbeleuchtung" Then
            ' Outdoor lighting ignores the SwitchType members and compares Objekt with four fixed
            ' labels instead. Aussenlicht has no shutter pair written here, so SwitchType1 or
            ' SwitchType2 does nothing for this room.
            If Objekt = "Licht Weg" Then
                ' The labels fill slots in the order listed: Weg to 1, Dach to 2, Balkon to 3,
                ' Terasse to 4.
                Aussenlicht.TimVerbraucher1_UP = TimeUp
                Aussenlicht.TimVerbraucher1_DOWN = TimeDown
            ElseIf Objekt = "Licht Dach" Then
                Aussenlicht.TimVerbraucher2_UP = TimeUp
                Aussenlicht.TimVerbraucher2_DOWN = TimeDown
            ElseIf Objekt = "Licht Balkon" Then
                Aussenlicht.TimVerbraucher3_UP = TimeUp
                Aussenlicht.TimVerbraucher3_DOWN = TimeDown
            ElseIf Objekt = "Licht Terasse" Then
                ' The caller must pass "Licht Terasse" spelled exactly as this literal, or no slot
                ' is written.
                Aussenlicht.TimVerbraucher4_UP = TimeUp
                Aussenlicht.TimVerbraucher4_DOWN = TimeDown
            End If
        ElseIf Zimmer = "Zusatz" Then
            ' This branch is reached only when Objekt equals SwitchType1 or SwitchType2, because
            ' the earlier Zusatz test takes every other device. Removing its AndAlso guards, or
            ' moving this block above it, would send shutter times to the outdoor pair or drop
            ' them.
            If Objekt = SwitchType1 Then
                Zusatz.TimeUp1 = TimeUp
                Zusatz.TimDown1 = TimeDown
            ElseIf Objekt = SwitchType2 Then
                Zusatz.TimeUp2 = TimeUp
                Zusatz.TimDown2 = TimeDown
            End If
        ElseIf Zimmer = "Zimmer 1" Then
            ' The generic rooms "Zimmer 1" and "Zimmer 2" use the standard mapping, including
            ' SwitchType6 for Verbraucher4.
            If Objekt = SwitchType1 Then
                Zimmer1.TimeUp1 = TimeUp
                Zimmer1.TimDown1 = TimeDown
            ElseIf Objekt = SwitchType2 Then
                Zimmer1.TimeUp2 = TimeUp
                Zimmer1.TimDown2 = TimeDown
            ElseIf Objekt = SwitchType6 Then
                Zimmer1.TimVerbraucher4_UP = TimeUp
                Zimmer1.TimVerbraucher4_DOWN = TimeDown
            ElseIf Objekt = SwitchType5 Then
                Zimmer1.TimVerbraucher3_UP = TimeUp
                Zimmer1.TimVerbraucher3_DOWN = TimeDown
            ElseIf Objekt = SwitchType4 Then
                Zimmer1.TimVerbraucher2_UP = TimeUp
                Zimmer1.TimVerbraucher2_DOWN = TimeDown
            ElseIf Objekt = SwitchType3 Then
                Zimmer1.TimVerbraucher1_UP = TimeUp
                Zimmer1.TimVerbraucher1_DOWN = TimeDown
            End If
        ElseIf Zimmer = "Zimmer 2" Then
            ' This is the last room tested. A Zimmer equal to none of the labels above ends the
            ' call with every room object unchanged.
            If Objekt = SwitchType1 Then
                Zimmer2.TimeUp1 = TimeUp
                Zimmer2.TimDown1 = TimeDown
            ElseIf Objekt = SwitchType2 Then
                Zimmer2.TimeUp2 = TimeUp
                Zimmer2.TimDown2 = TimeDown
            ElseIf Objekt = SwitchType6 Then
                Zimmer2.TimVerbraucher4_UP = TimeUp
                Zimmer2.TimVerbraucher4_DOWN = TimeDown
            ElseIf Objekt = SwitchType5 Then
                Zimmer2.TimVerbraucher3_UP = TimeUp
                Zimmer2.TimVerbraucher3_DOWN = TimeDown
            ElseIf Objekt = SwitchType4 Then
                Zimmer2.TimVerbraucher2_UP = TimeUp
                Zimmer2.TimVerbraucher2_DOWN = TimeDown
            ElseIf Objekt = SwitchType3 Then
                Zimmer2.TimVerbraucher1_UP = TimeUp
                Zimmer2.TimVerbraucher1_DOWN = TimeDown
            End If
        End If
    End Function
End Class
