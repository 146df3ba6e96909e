' Turns the current selection, read from GiveChambreValue and the ValueObjkt member, plus an
' on/off flag, into a fixed text code. WichReceiveText is a pure lookup with no side effects. An
' outer Select on GiveChambreValue picks one of seventeen groups (0 through 16), an If on the flag
' picks the OFF or ON half, and an inner Select on ValueObjkt picks the exact string. Both
' selectors are read at call time, so ValueObjkt and whatever backs GiveChambreValue must already
' hold the intended values. Any combination without a matching branch drops out of the nested
' Selects and ends at the final Return Nothing.
Partial Public Class HouseControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The result depends on three inputs: off_on from the caller, GiveChambreValue() evaluated
    ''' once by the outer Select, and ValueObjkt read inside each inner Select. Only off_on = 0
    ''' selects the OFF texts; every other value, such as 1, -1 or 2, takes the Else branch and
    ''' yields the ON texts. Callers get Nothing for any pairing that has no string, for example
    ''' ValueObjkt 0, 1 or 7 in groups 0 to 14, or a group value outside 0 to 16.
    ''' </summary>
    Function WichReceiveText(off_on As Integer) As String


        ' There is no Case Else, so a negative value or one above 16 skips every branch and
        ' reaches Return Nothing. Groups 0 through 14 share one layout: ValueObjkt 2 to 5 give
        ' item texts numbered 1 to 4 (number = ValueObjkt - 1), and 6 gives the text with "AL" in
        ' place of the number.
        Select Case GiveChambreValue()
            Case 0
                ' The OFF half is chosen by an exact comparison with zero. The matching ON half in
                ' the Else uses the same ValueObjkt layout with "ON" instead of "OFF" as the
                ' suffix.
                If off_on = 0 Then
                    Select Case ValueObjkt
                        ' In Visual Basic an empty Case does not fall through to the next one.
                        ' ValueObjkt 0 or 1 therefore ends this Select without returning, and the
                        ' function gives Nothing.
                        Case 0
                        Case 1

                        ' Worked example: GiveChambreValue() = 0, off_on = 0 and ValueObjkt = 2
                        ' land here and return "ER1OFF". ValueObjkt 5 in the same group returns
                        ' "ER4OFF".
                        Case 2
                            Return ("ER1OFF")
                        Case 3
                            Return ("ER2OFF")
                        Case 4
                            Return ("ER3OFF")
                        Case 5
                            Return ("ER4OFF")
                        Case 6
                            Return ("EZALOFF")
                        ' Case 7 is also empty, so like 0 and 1 it yields Nothing. Values above 7
                        ' or below 0 have no Case at all and end the same way.
                        Case 7
                    End Select
                Else
                    ' Reached for any off_on other than zero. It uses the same ValueObjkt mapping
                    ' as the OFF half, and only the suffix changes.
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            ' Trace: group 0, off_on = 1, ValueObjkt = 2 returns "ER1ON". With
                            ' ValueObjkt 6 the same group returns "EZALON", so the "AL" text here
                            ' also keeps the extra "Z" of its prefix.
                            Return ("ER1ON")
                        Case 3
                            Return ("ER2ON")
                        Case 4
                            Return ("ER3ON")
                        Case 5
                            Return ("ER4ON")
                        Case 6
                            Return ("EZALON")
                        Case 7
                    End Select
                End If
            ' Groups 1 to 10, 13 and 14 put a group digit after the prefix and before the item
            ' digit. Group 1 gives "WR1" followed by the item number, and group 2 gives "WR2"
            ' followed by it. Trace: group 1, off_on = 1, ValueObjkt = 3 returns "WR12ON".
            Case 1
                If off_on = 0 Then
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("WR11OFF")
                        Case 3
                            Return ("WR12OFF")
                        Case 4
                            Return ("WR13OFF")
                        Case 5
                            Return ("WR14OFF")
                        Case 6
                            Return ("WR1ALOFF")
                        Case 7
                    End Select
                Else
                    ' The ON half of group 1. ValueObjkt 6 returns "WR1ALON", where the group
                    ' digit stays in place and only the item number becomes "AL".
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("WR11ON")
                        Case 3
                            Return ("WR12ON")
                        Case 4
                            Return ("WR13ON")
                        Case 5
                            Return ("WR14ON")
                        Case 6
                            Return ("WR1ALON")
                        Case 7
                    End Select
                End If
            ' Mirrors group 1 with the group digit 2 in every text. A change to the item layout in
            ' one group has to be repeated in each of the fifteen groups 0 to 14 that share it, or
            ' equal ValueObjkt values will stop giving matching texts across groups.
            Case 2
                If off_on = 0 Then
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("WR21OFF")
                        Case 3
                            Return ("WR22OFF")
                        Case 4
                            Return ("WR23OFF")
                        Case 5
                            Return ("WR24OFF")
                        Case 6
                            Return ("WR2ALOFF")
                        Case 7
                    End Select
                Else
                    ' ON half of group 2. Trace: off_on = 1, ValueObjkt = 5 returns "WR24ON".
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("WR21ON")
                        Case 3
                            Return ("WR22ON")
                        Case 4
                            Return ("WR23ON")
                        Case 5
                            Return ("WR24ON")
                        Case 6
                            Return ("WR2ALON")
                        Case 7
                    End Select
                End If
            ' Groups 3 and 4 form the next pair and use the prefix "SR". Trace: group 3, off_on =
            ' 0, ValueObjkt = 4 returns "SR13OFF".
            Case 3
                If off_on = 0 Then
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("SR11OFF")
                        Case 3
                            Return ("SR12OFF")
                        Case 4
                            Return ("SR13OFF")
                        Case 5
                            Return ("SR14OFF")
                        Case 6
                            Return ("SR1ALOFF")
                        Case 7
                    End Select
                Else
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("SR11ON")
                        Case 3
                            Return ("SR12ON")
                        Case 4
                            Return ("SR13ON")
                        Case 5
                            Return ("SR14ON")
                        Case 6
                            Return ("SR1ALON")
                        Case 7
                    End Select
                End If
            ' Second "SR" group. Trace: group 4, off_on = 0, ValueObjkt = 6 returns "SR2ALOFF".
            Case 4
                If off_on = 0 Then
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("SR21OFF")
                        Case 3
                            Return ("SR22OFF")
                        Case 4
                            Return ("SR23OFF")
                        Case 5
                            Return ("SR24OFF")
                        Case 6
                            Return ("SR2ALOFF")
                        Case 7
                    End Select
                Else
                    ' ON half of group 4. As in every group from 0 to 14, ValueObjkt 0, 1 and 7
                    ' still return Nothing.
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("SR21ON")
                        Case 3
                            Return ("SR22ON")
                        Case 4
                            Return ("SR23ON")
                        Case 5
                            Return ("SR24ON")
                        Case 6
                            Return ("SR2ALON")
                        Case 7
                    End Select
                End If
            ' Groups 5 and 6 pair up under "KR". Trace: group 5, off_on = 1, ValueObjkt = 2
            ' returns "KR11ON".
            Case 5
                If off_on = 0 Then
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("KR11OFF")
                        Case 3
                            Return ("KR12OFF")
                        Case 4
                            Return ("KR13OFF")
                        Case 5
                            Return ("KR14OFF")
                        Case 6
                            Return ("KR1ALOFF")
                        Case 7
                    End Select
                Else
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("KR11ON")
                        Case 3
                            Return ("KR12ON")
                        Case 4
                            Return ("KR13ON")
                        Case 5
                            Return ("KR14ON")
                        Case 6
                            Return ("KR1ALON")
                        Case 7
                    End Select
                End If
            ' Second "KR" group. Trace: group 6, off_on = 0, ValueObjkt = 3 returns "KR22OFF".
            Case 6
                If off_on = 0 Then
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("KR21OFF")
                        Case 3
                            Return ("KR22OFF")
                        Case 4
                            Return ("KR23OFF")
                        Case 5
                            Return ("KR24OFF")
                        Case 6
                            Return ("KR2ALOFF")
                        Case 7
                    End Select
                Else
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("KR21ON")
                        Case 3
                            Return ("KR22ON")
                        Case 4
                            Return ("KR23ON")
                        Case 5
                            Return ("KR24ON")
                        Case 6
                            Return ("KR2ALON")
                        Case 7
                    End Select
                End If
            ' Groups 7 and 8 use "BD". Trace: group 8, off_on = 0, ValueObjkt = 5 returns
            ' "BD24OFF".
            Case 7
                If off_on = 0 Then
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("BD11OFF")
                        Case 3
                            Return ("BD12OFF")
                        Case 4
                            Return ("BD13OFF")
                        Case 5
                            Return ("BD14OFF")
                        Case 6
                            Return ("BD1ALOFF")
                        Case 7
                    End Select
                Else
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("BD11ON")
                        Case 3
                            Return ("BD12ON")
                        Case 4
                            Return ("BD13ON")
                        Case 5
                            Return ("BD14ON")
                        Case 6
                            Return ("BD1ALON")
                        Case 7
                    End Select
                End If
            ' Second "BD" group. It has the same empty entries for ValueObjkt 0, 1 and 7 as the
            ' groups before it.
            Case 8
                If off_on = 0 Then
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("BD21OFF")
                        Case 3
                            Return ("BD22OFF")
                        Case 4
                            Return ("BD23OFF")
                        Case 5
                            Return ("BD24OFF")
                        Case 6
                            Return ("BD2ALOFF")
                        Case 7
                    End Select
                Else
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("BD21ON")
                        Case 3
                            Return ("BD22ON")
                        Case 4
                            Return ("BD23ON")
                        Case 5
                            Return ("BD24ON")
                        Case 6
                            Return ("BD2ALON")
                        Case 7
                    End Select
                End If
            ' Groups 9 and 10 use "FR". Trace: group 9, off_on = 1, ValueObjkt = 6 returns
            ' "FR1ALON".
            Case 9
                If off_on = 0 Then
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("FR11OFF")
                        Case 3
                            Return ("FR12OFF")
                        Case 4
                            Return ("FR13OFF")
                        Case 5
                            Return ("FR14OFF")
                        Case 6
                            Return ("FR1ALOFF")
                        Case 7
                    End Select
                Else
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("FR11ON")
                        Case 3
                            Return ("FR12ON")
                        Case 4
                            Return ("FR13ON")
                        Case 5
                            Return ("FR14ON")
                        Case 6
                            Return ("FR1ALON")
                        Case 7
                    End Select
                End If
            ' Second "FR" group. Trace: group 10, off_on = 0, ValueObjkt = 4 returns "FR23OFF".
            Case 10
                If off_on = 0 Then
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("FR21OFF")
                        Case 3
                            Return ("FR22OFF")
                        Case 4
                            Return ("FR23OFF")
                        Case 5
                            Return ("FR24OFF")
                        Case 6
                            Return ("FR2ALOFF")
                        Case 7
                    End Select
                Else
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("FR21ON")
                        Case 3
                            Return ("FR22ON")
                        Case 4
                            Return ("FR23ON")
                        Case 5
                            Return ("FR24ON")
                        Case 6
                            Return ("FR2ALON")
                        Case 7
                    End Select
                End If
            ' Group 11 has no group digit, like group 0. ValueObjkt 4 gives "KE3OFF" or "KE3ON",
            ' with the item digit straight after the prefix.
            Case 11
                If off_on = 0 Then
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("KE1OFF")
                        Case 3
                            Return ("KE2OFF")
                        Case 4
                            Return ("KE3OFF")
                        Case 5
                            Return ("KE4OFF")
                        Case 6
                            Return ("KEALOFF")
                        Case 7
                    End Select
                Else
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("KE1ON")
                        Case 3
                            Return ("KE2ON")
                        Case 4
                            Return ("KE3ON")
                        Case 5
                            Return ("KE4ON")
                        Case 6
                            Return ("KEALON")
                        Case 7
                    End Select
                End If
            ' Group 12 is also single-digit. ValueObjkt 6 gives "ARALOFF" or "ARALON", so "AL"
            ' follows the prefix directly.
            Case 12
                If off_on = 0 Then
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("AR1OFF")
                        Case 3
                            Return ("AR2OFF")
                        Case 4
                            Return ("AR3OFF")
                        Case 5
                            Return ("AR4OFF")
                        Case 6
                            Return ("ARALOFF")
                        Case 7
                    End Select
                Else
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("AR1ON")
                        Case 3
                            Return ("AR2ON")
                        Case 4
                            Return ("AR3ON")
                        Case 5
                            Return ("AR4ON")
                        Case 6
                            Return ("ARALON")
                        Case 7
                    End Select
                End If
            ' Groups 13 and 14 use the one-letter prefix "Z" plus a group digit. Trace: group 14,
            ' off_on = 2, ValueObjkt = 4 returns "Z23ON", because any non-zero flag selects the ON
            ' half.
            Case 13
                If off_on = 0 Then
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("Z11OFF")
                        Case 3
                            Return ("Z12OFF")
                        Case 4
                            Return ("Z13OFF")
                        Case 5
                            Return ("Z14OFF")
                        Case 6
                            Return ("Z1ALOFF")
                        Case 7
                    End Select
                Else
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("Z11ON")
                        Case 3
                            Return ("Z12ON")
                        Case 4
                            Return ("Z13ON")
                        Case 5
                            Return ("Z14ON")
                        Case 6
                            Return ("Z1ALON")
                        Case 7
                    End Select
                End If
            ' Second "Z" group. It is the last group with the shared item layout, and the groups
            ' after it use their own keys.
            Case 14
                If off_on = 0 Then
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("Z21OFF")
                        Case 3
                            Return ("Z22OFF")
                        Case 4
                            Return ("Z23OFF")
                        Case 5
                            Return ("Z24OFF")
                        Case 6
                            Return ("Z2ALOFF")
                        Case 7
                    End Select
                Else
                    Select Case ValueObjkt
                        Case 0
                        Case 1

                        Case 2
                            Return ("Z21ON")
                        Case 3
                            Return ("Z22ON")
                        Case 4
                            Return ("Z23ON")
                        Case 5
                            Return ("Z24ON")
                        Case 6
                            Return ("Z2ALON")
                        Case 7
                    End Select
                End If
            ' Group 15 breaks the shared layout. ValueObjkt 0 to 3 each have their own text, and 0
            ' and 1 are not empty here. ValueObjkt 4, 5 and 6 all share one text, and 7 still
            ' returns Nothing.
            Case 15
                If off_on = 0 Then
                    Select Case ValueObjkt
                        Case 0
                            Return ("AL1OFF")
                        Case 1
                            Return ("AL2OFF")
                        Case 2
                            Return ("BalkonOFF")
                        Case 3
                            Return ("TerasseOFF")
                        Case 4
                            ' Three different ValueObjkt values map to one string. Anything
                            ' reading the result cannot tell 4, 5 and 6 apart.
                            Return ("ALALOFF")
                        Case 5
                            Return ("ALALOFF")
                        Case 6
                            Return ("ALALOFF")
                        ' Empty like the Case 7 entries above, so ValueObjkt 7 in group 15 gives
                        ' Nothing in both halves.
                        Case 7
                    End Select
                Else
                    ' ON half of group 15, with the same keys as the OFF half. Trace: ValueObjkt =
                    ' 3 returns "TerasseON".
                    Select Case ValueObjkt
                        Case 0
                            Return ("AL1ON")
                        Case 1
                            Return ("AL2ON")
                        Case 2
                            Return ("BalkonON")
                        Case 3
                            Return ("TerasseON")
                        Case 4
                            Return ("ALALON")
                        Case 5
                            Return ("ALALON")
                        Case 6
                            Return ("ALALON")
                        Case 7
                    End Select
                End If
            ' Group 16 lists only ValueObjkt 0 to 2, so 3 through 7 return Nothing. Here the OFF
            ' or ON word comes before the name instead of after it. For example, off_on = 0 and
            ' ValueObjkt = 2 return "OFFKabuff".
            Case 16
                If off_on = 0 Then
                    Select Case ValueObjkt
                        Case 0
                            Return ("OFFAussen")
                        Case 1
                            ' ValueObjkt 1 returns the same "OKKlingel" in both halves, so off_on
                            ' has no effect for this entry.
                            Return ("OKKlingel")
                        Case 2
                            Return ("OFFKabuff")
                    End Select
                Else
                    ' ON half of group 16. The marker again leads the text, so ValueObjkt 0
                    ' returns "ONAussen" rather than a name ending in "ON".
                    Select Case ValueObjkt
                        Case 0
                            Return ("ONAussen")
                        Case 1
                            Return ("OKKlingel")
                        Case 2
                            Return ("ONKabuff")
                    End Select
                End If

        End Select
        ' Reached only when no branch returned a string: an unlisted or empty ValueObjkt case, or
        ' a group value outside 0 to 16. Code that compares, concatenates or sends the result has
        ' to handle Nothing first.
        Return Nothing


    End Function

End Class
