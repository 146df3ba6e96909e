Imports System.IO.Ports

Partial Public Class HouseControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns one setting of the room currently named by ZimmerNamen(ValueChmbr), chosen by the
    ''' key text in VariableTyp. If no room name matches, or the key is not listed for that room,
    ''' execution reaches End Function without a Return. Visual Basic then hands back the Integer
    ''' default 0. A caller cannot tell that 0 from a stored 0, so a misspelt key or room name gives
    ''' 0 without any error. The function only reads room fields; it assigns nothing.
    ''' </summary>
    Public Function GetVarStructNmbr(VariableTyp As String) As Integer 'Funktion um die VariablenNummer der richtigen Struktur zu wählen
        ' The room is decided only by the text at ZimmerNamen(ValueChmbr). ValueChmbr must be
        ' valid for ZimmerNamen, or this first lookup throws before any branch is tried. The
        ' lookup is repeated in each ElseIf, top to bottom. A name that is "Zimmer 2", or that
        ' matches nothing, is evaluated eighteen times.
        If ZimmerNamen(ValueChmbr) = "Arbeitszimmer" Then 'abbfragen welche Raumvariable aus nehem soll
            ' Keys are compared with = against the whole string, so "TIMLicht1" never matches
            ' "TIMLicht1UP". Within a room, the order of the key lines therefore cannot let one
            ' key catch another. Each key returns on its single match, and any key not listed here
            ' falls through to the 0 default.
            If VariableTyp = "DimmCard" Then Return Arbeitszimmer.DimmCardAllowed ' rückgabewert erhält der Anderen Funktion um Dimm Stufe zu bestimmen
            ' CInt is applied only to the time-based fields (TimeUp, TimDown, TimVerbraucher_UP
            ' and TimVerbraucher_DOWN) and to ButtonSwitchText. If one of these fields holds a
            ' fraction, CInt rounds half to even, so 2.5 gives 2 and 3.5 gives 4. A value outside
            ' the Integer range, or one that cannot be converted at all, makes CInt throw rather
            ' than yield 0.
            If VariableTyp = "TimUp1" Then Return CInt(Arbeitszimmer.TimeUp1)
            ' The key reads "TimUp", but the field it reads is TimeUp. The down keys and their
            ' fields both use TimDown. A search for the field name will not find the key string
            ' that callers pass.
            If VariableTyp = "TimUp2" Then Return CInt(Arbeitszimmer.TimeUp2)       ' als String und mit Klarname 
            ' For ZimmerNamen(ValueChmbr) = "Arbeitszimmer" and VariableTyp = "TimDown1", the
            ' first room comparison succeeds. The key tests for DimmCard, TimUp1 and TimUp2 then
            ' fail, and this fourth key test returns CInt(Arbeitszimmer.TimDown1). Here the key
            ' text and the field name are the same, unlike the two TimUp keys just above.
            If VariableTyp = "TimDown1" Then Return CInt(Arbeitszimmer.TimDown1)      ' alle Variablen dürfen erfasst werden
            ' Each CInt runs only on the line whose key matched. A TimDown2 value that cannot be
            ' converted therefore makes only a "TimDown2" request throw, while TimDown1 and every
            ' other key of this room still answer normally. A stored 59.5 comes back as 60, its
            ' even neighbour.
            If VariableTyp = "TimDown2" Then Return CInt(Arbeitszimmer.TimDown2)
            ' LDR thresholds, single-use flags, TAST values and DimmCardAllowed are returned
            ' without CInt and rely on implicit conversion to Integer. If one of these fields is
            ' Boolean, True comes back as -1, not 1, and False as 0.
            If VariableTyp = "LDRUp1" Then Return Arbeitszimmer.LDRUp1
            ' Under Option Strict On, a Return without CInt compiles only when the field's type
            ' widens to Integer, for instance Byte, Short or Integer itself. Under Option Strict
            ' Off any type is accepted and is converted when this line runs. A conversion failure
            ' for LDRUp2 would then surface only on a request for "LDRUp2", not when the program
            ' starts.
            If VariableTyp = "LDRUp2" Then Return Arbeitszimmer.LDRUp2
            ' The up and down thresholds exist for the indexes 1 and 2 only. A request such as
            ' "LDRDown3" or "TimUp3" matches no line in any room and ends with the 0 default,
            ' exactly like an unknown key.
            If VariableTyp = "LDRDown1" Then Return Arbeitszimmer.LDRDown1
            ' As a worked cost, "LDRDown2" in Arbeitszimmer needs one room comparison and nine key
            ' comparisons. DimmCard, TimUp1, TimUp2, TimDown1, TimDown2, LDRUp1, LDRUp2 and
            ' LDRDown1 fail, then this ninth test returns Arbeitszimmer.LDRDown2.
            If VariableTyp = "LDRDown2" Then Return Arbeitszimmer.LDRDown2
            ' LDRsingle keys read the LDRsingleUse fields, and TIMsingle keys read the
            ' TimsingleUse fields. The upper and lower case in the key text ("TIM", "Tim", "LDR")
            ' is part of the match and must be kept as listed.
            If VariableTyp = "LDRsingle1" Then Return Arbeitszimmer.LDRsingleUse1
            ' The single-use keys follow the same pairing as the thresholds. The last character of
            ' the key, 1 or 2, picks the field with the same digit, and no key exists for a third.
            ' Neither single-use value is passed through CInt.
            If VariableTyp = "LDRsingle2" Then Return Arbeitszimmer.LDRsingleUse2
            ' TIMsingle1 and TIMsingle2 are key tests 12 and 13. Their key text starts with "TIM",
            ' while the fields they read start with "Tim". Renaming a field therefore leaves the
            ' key text that callers pass unchanged, whereas renaming a key breaks every caller
            ' that still passes the old text.
            If VariableTyp = "TIMsingle1" Then Return Arbeitszimmer.TimsingleUse1       ' switch
            If VariableTyp = "TIMsingle2" Then Return Arbeitszimmer.TimsingleUse2          ' helligkeit oder zeit 
            ' Only ten keys carry exactly the name of the field they read: TimDown1, TimDown2,
            ' LDRUp1, LDRUp2, LDRDown1, LDRDown2 and TAST1 to TAST4. ButtonSwitchText shares its
            ' field name too, but it adds the ValueObjkt index. For every other key the text
            ' differs from the field, so a text search for one name does not find the other.
            If VariableTyp = "TAST1" Then Return Arbeitszimmer.TAST1                          ' neigung rauf oder runter
            If VariableTyp = "TAST2" Then Return Arbeitszimmer.TAST2
            If VariableTyp = "TAST3" Then Return Arbeitszimmer.TAST3                         ' Merke: ziffern am ende die Vetorisiert werden sind u nicht änderbar!
            ' For "TAST4", sixteen key tests fail before this seventeenth one returns.
            ' ButtonSwitchText and the 32 light keys come after it. The Zusatz and Torsysteme
            ' branches stop right after ButtonSwitchText, which is why only these general keys can
            ' answer there.
            If VariableTyp = "TAST4" Then Return Arbeitszimmer.TAST4
            ' ValueObjkt is not a parameter, so the result for this key depends on the room and
            ' also on whatever ValueObjkt holds at call time. The entry of ButtonSwitchText at
            ' ValueObjkt goes through CInt, so it must convert to a whole number. Text that is not
            ' a number makes CInt throw instead of returning.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Arbeitszimmer.ButtonSwitchText(ValueObjkt))
            '-------------------------------------------------------------Lichtswitches----------------------------------------------------------------
            If VariableTyp = "TIMLicht1" Then Return Arbeitszimmer.TimVerbraucher1         ' alle Variablen die verwaltet werden soll
            ' TIMLicht2 to TIMLicht4 are key tests 20 to 22 and return TimVerbraucher2 to
            ' TimVerbraucher4 with no CInt. The TIMLichtNUP and TIMLichtN_DOWN keys further down
            ' do apply CInt, so the three time values of one consumer pass through different
            ' conversion rules.
            If VariableTyp = "TIMLicht2" Then Return Arbeitszimmer.TimVerbraucher2
            If VariableTyp = "TIMLicht3" Then Return Arbeitszimmer.TimVerbraucher3
            ' The digit at the end of the key is matched as text, not as a number. "TIMLicht04"
            ' therefore does not equal "TIMLicht4", matches no line and returns 0.
            If VariableTyp = "TIMLicht4" Then Return Arbeitszimmer.TimVerbraucher4
            ' LDRLicht keys read the LDRVerbraucher fields and TIMLicht keys read the
            ' TimVerbraucher fields. The number at the end of the key selects the consumer with
            ' the same number, from 1 to 4. No key exists for a fifth consumer.
            If VariableTyp = "LDRLicht1" Then Return Arbeitszimmer.LDRVerbraucher1
            ' "LDRLicht2" is the 24th key test in this branch. The 23 comparisons that fail before
            ' it are the 18 general keys, the four TIMLicht keys and LDRLicht1.
            If VariableTyp = "LDRLicht2" Then Return Arbeitszimmer.LDRVerbraucher2
            If VariableTyp = "LDRLicht3" Then Return Arbeitszimmer.LDRVerbraucher3
            If VariableTyp = "LDRLicht4" Then Return Arbeitszimmer.LDRVerbraucher4
            ' The up keys have no underscore before UP ("TIMLicht1UP"), while the down keys have
            ' one before _DOWN ("TIMLicht1_DOWN"). The fields use _UP and _DOWN alike. Callers
            ' must copy the key text exactly as written here, because a near spelling returns 0.
            If VariableTyp = "TIMLicht1UP" Then Return CInt(Arbeitszimmer.TimVerbraucher1_UP)
            ' TIMLicht2UP reads TimVerbraucher2_UP through CInt. A stored 7.5 returns 8 and a
            ' stored 6.5 returns 6, because on an exact half CInt picks the even neighbour. A
            ' whole number such as 15 comes back unchanged.
            If VariableTyp = "TIMLicht2UP" Then Return CInt(Arbeitszimmer.TimVerbraucher2_UP)
            If VariableTyp = "TIMLicht3UP" Then Return CInt(Arbeitszimmer.TimVerbraucher3_UP)
            ' TIMLicht4UP is key test 30. The four TIMLichtUP keys come before the four LDRLichtUP
            ' keys, and each group runs from consumer 1 to consumer 4, so in these groups the
            ' digit in the key equals the digit in the field.
            If VariableTyp = "TIMLicht4UP" Then Return CInt(Arbeitszimmer.TimVerbraucher4_UP)
            If VariableTyp = "LDRLicht1UP" Then Return Arbeitszimmer.LDRVerbraucher1_UP
            ' LDRLicht2UP returns LDRVerbraucher2_UP without CInt. Unlike TIMLicht2UP, four tests
            ' earlier, its conversion is the implicit one, which depends on the Option Strict
            ' setting as described at LDRUp2.
            If VariableTyp = "LDRLicht2UP" Then Return Arbeitszimmer.LDRVerbraucher2_UP
            If VariableTyp = "LDRLicht3UP" Then Return Arbeitszimmer.LDRVerbraucher3_UP
            If VariableTyp = "LDRLicht4UP" Then Return Arbeitszimmer.LDRVerbraucher4_UP
            ' The _DOWN time values go through CInt in the same way as the UP ones, so the
            ' rounding and exception rules above apply here too. The LDR _DOWN values below are
            ' returned unconverted.
            If VariableTyp = "TIMLicht1_DOWN" Then Return CInt(Arbeitszimmer.TimVerbraucher1_DOWN)
            ' The half-even rounding of the time-based _DOWN values also holds for small and
            ' negative numbers. A stored 0.5 returns 0, a stored 1.5 returns 2, and a stored -2.5
            ' returns -2.
            If VariableTyp = "TIMLicht2_DOWN" Then Return CInt(Arbeitszimmer.TimVerbraucher2_DOWN)
            If VariableTyp = "TIMLicht3_DOWN" Then Return CInt(Arbeitszimmer.TimVerbraucher3_DOWN)
            If VariableTyp = "TIMLicht4_DOWN" Then Return CInt(Arbeitszimmer.TimVerbraucher4_DOWN)
            ' LDR _UP and _DOWN thresholds are returned as stored, with only implicit conversion.
            ' A threshold stored with a fraction would follow the implicit conversion rules, not
            ' CInt, although both round half to even.
            If VariableTyp = "LDRLicht1_DOWN" Then Return Arbeitszimmer.LDRVerbraucher1_DOWN
            ' LDRLicht2_DOWN is key test 40. After the four LDRLicht_DOWN keys only the eight
            ' state keys remain, and they return no field that an earlier light key of this room
            ' has not already returned.
            If VariableTyp = "LDRLicht2_DOWN" Then Return Arbeitszimmer.LDRVerbraucher2_DOWN
            If VariableTyp = "LDRLicht3_DOWN" Then Return Arbeitszimmer.LDRVerbraucher3_DOWN
            ' LDRLicht4_DOWN is key test 42. It is the last line of the branch that returns a
            ' field no other key of the branch returns.
            If VariableTyp = "LDRLicht4_DOWN" Then Return Arbeitszimmer.LDRVerbraucher4_DOWN
            ' TIM_STATE1 to TIM_STATE4 read the same fields as TIMLicht1 to TIMLicht4. LDR_STATE1
            ' to LDR_STATE4 read the same fields as LDRLicht1 to LDRLicht4. Both key families
            ' therefore return equal values for a room in every branch. If one key is pointed at a
            ' different field, that must be done in every room, or rooms will disagree.
            If VariableTyp = "TIM_STATE1" Then Return Arbeitszimmer.TimVerbraucher1
            ' TIM_STATE2 is key test 44, against test 20 for TIMLicht2, which reads the same
            ' TimVerbraucher2. Both keys give the same number. They differ only in how many
            ' comparisons run before the match.
            If VariableTyp = "TIM_STATE2" Then Return Arbeitszimmer.TimVerbraucher2
            If VariableTyp = "TIM_STATE3" Then Return Arbeitszimmer.TimVerbraucher3
            If VariableTyp = "TIM_STATE4" Then Return Arbeitszimmer.TimVerbraucher4
            ' LDR_STATE1 is key test 47 and returns LDRVerbraucher1, the field that LDRLicht1
            ' returns at test 23. Neither of the two applies CInt.
            If VariableTyp = "LDR_STATE1" Then Return Arbeitszimmer.LDRVerbraucher1
            If VariableTyp = "LDR_STATE2" Then Return Arbeitszimmer.LDRVerbraucher2
            If VariableTyp = "LDR_STATE3" Then Return Arbeitszimmer.LDRVerbraucher3
            ' LDR_STATE4 is the last key of the branch. An If block runs at most one of its
            ' branches, so a key that fails here leaves this branch and skips every remaining
            ' ElseIf. No other room is tried, and the function returns 0.
            If VariableTyp = "LDR_STATE4" Then Return Arbeitszimmer.LDRVerbraucher4

        ElseIf ZimmerNamen(ValueChmbr) = "Küche" Then 'abbfragen welche Raumvariable aus nehem soll
            ' The room text must contain "Küche" with the umlaut, while the variable is spelt
            ' Kueche. A name stored as "Kueche" in ZimmerNamen would match no branch and return 0
            ' for every key.
            If VariableTyp = "DimmCard" Then Return Kueche.DimmCardAllowed ' rückgabewert erhält der Anderen Funktion um Dimm Stufe zu bestimmen
            ' For the room text "Küche", two room comparisons run: "Arbeitszimmer" fails and this
            ' one matches. "TimUp1" then returns CInt(Kueche.TimeUp1) on the second key test, so a
            ' stored 4.5 gives 4.
            If VariableTyp = "TimUp1" Then Return CInt(Kueche.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Kueche.TimeUp2)       ' als String und mit Klarname 
            If VariableTyp = "TimDown1" Then Return CInt(Kueche.TimDown1)      ' alle Variablen dürfen erfasst werden
            If VariableTyp = "TimDown2" Then Return CInt(Kueche.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Kueche.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Kueche.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Kueche.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Kueche.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Kueche.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Kueche.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Kueche.TimsingleUse1       ' switch
            If VariableTyp = "TIMsingle2" Then Return Kueche.TimsingleUse2          ' helligkeit oder zeit 
            If VariableTyp = "TAST1" Then Return Kueche.TAST1                          ' neigung rauf oder runter
            If VariableTyp = "TAST2" Then Return Kueche.TAST2
            If VariableTyp = "TAST3" Then Return Kueche.TAST3                         ' Merke: ziffern am ende die Vetorisiert werden sind u nicht änderbar!
            If VariableTyp = "TAST4" Then Return Kueche.TAST4
            ' With ValueObjkt equal to 3, this line returns CInt(Kueche.ButtonSwitchText(3)). An
            ' entry "12" gives 12. An entry holding letters throws an InvalidCastException, and
            ' one holding a number above 2147483647 throws an OverflowException, so neither of
            ' them gives 0.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Kueche.ButtonSwitchText(ValueObjkt))
            '-------------------------------------------------------------Lichtswitches----------------------------------------------------------------
            If VariableTyp = "TIMLicht1" Then Return Kueche.TimVerbraucher1         ' alle Variablen die verwaltet werden soll
            If VariableTyp = "TIMLicht2" Then Return Kueche.TimVerbraucher2
            If VariableTyp = "TIMLicht3" Then Return Kueche.TimVerbraucher3
            If VariableTyp = "TIMLicht4" Then Return Kueche.TimVerbraucher4
            If VariableTyp = "LDRLicht1" Then Return Kueche.LDRVerbraucher1
            If VariableTyp = "LDRLicht2" Then Return Kueche.LDRVerbraucher2
            If VariableTyp = "LDRLicht3" Then Return Kueche.LDRVerbraucher3
            If VariableTyp = "LDRLicht4" Then Return Kueche.LDRVerbraucher4
            ' TIMLicht1UP in the Küche branch returns CInt(Kueche.TimVerbraucher1_UP). A stored
            ' 10.5 becomes 10 and a stored 11.5 becomes 12.
            If VariableTyp = "TIMLicht1UP" Then Return CInt(Kueche.TimVerbraucher1_UP)
            If VariableTyp = "TIMLicht2UP" Then Return CInt(Kueche.TimVerbraucher2_UP)
            If VariableTyp = "TIMLicht3UP" Then Return CInt(Kueche.TimVerbraucher3_UP)
            If VariableTyp = "TIMLicht4UP" Then Return CInt(Kueche.TimVerbraucher4_UP)
            If VariableTyp = "LDRLicht1UP" Then Return Kueche.LDRVerbraucher1_UP
            If VariableTyp = "LDRLicht2UP" Then Return Kueche.LDRVerbraucher2_UP
            If VariableTyp = "LDRLicht3UP" Then Return Kueche.LDRVerbraucher3_UP
            If VariableTyp = "LDRLicht4UP" Then Return Kueche.LDRVerbraucher4_UP
            If VariableTyp = "TIMLicht1_DOWN" Then Return CInt(Kueche.TimVerbraucher1_DOWN)
            If VariableTyp = "TIMLicht2_DOWN" Then Return CInt(Kueche.TimVerbraucher2_DOWN)
            If VariableTyp = "TIMLicht3_DOWN" Then Return CInt(Kueche.TimVerbraucher3_DOWN)
            If VariableTyp = "TIMLicht4_DOWN" Then Return CInt(Kueche.TimVerbraucher4_DOWN)
            If VariableTyp = "LDRLicht1_DOWN" Then Return Kueche.LDRVerbraucher1_DOWN
            If VariableTyp = "LDRLicht2_DOWN" Then Return Kueche.LDRVerbraucher2_DOWN
            If VariableTyp = "LDRLicht3_DOWN" Then Return Kueche.LDRVerbraucher3_DOWN
            If VariableTyp = "LDRLicht4_DOWN" Then Return Kueche.LDRVerbraucher4_DOWN
            If VariableTyp = "TIM_STATE1" Then Return Kueche.TimVerbraucher1
            If VariableTyp = "TIM_STATE2" Then Return Kueche.TimVerbraucher2
            If VariableTyp = "TIM_STATE3" Then Return Kueche.TimVerbraucher3
            If VariableTyp = "TIM_STATE4" Then Return Kueche.TimVerbraucher4
            If VariableTyp = "LDR_STATE1" Then Return Kueche.LDRVerbraucher1
            If VariableTyp = "LDR_STATE2" Then Return Kueche.LDRVerbraucher2
            If VariableTyp = "LDR_STATE3" Then Return Kueche.LDRVerbraucher3
            ' The Küche branch lists the same 50 keys in the same order as Arbeitszimmer. Each key
            ' therefore sits at the same position and costs the same number of key comparisons in
            ' both rooms, and only the room comparisons differ, with one more for Küche.
            If VariableTyp = "LDR_STATE4" Then Return Kueche.LDRVerbraucher4

        ElseIf ZimmerNamen(ValueChmbr) = "Esszimmer" Then 'abbfragen welche Raumvariable aus nehem soll
            ' Esszimmer answers the same 50 keys as Arbeitszimmer. When a key is added to any room
            ' branch, it has to be added to each of these full branches, or that room returns 0
            ' for it.
            If VariableTyp = "DimmCard" Then Return Esszimmer.DimmCardAllowed
            ' Esszimmer is the third room comparison. "DimmCard" is the first key test in every
            ' branch, so here it costs three room comparisons and one key comparison, and it
            ' returns Esszimmer.DimmCardAllowed without CInt.
            If VariableTyp = "TimUp1" Then Return CInt(Esszimmer.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Esszimmer.TimeUp2)
            If VariableTyp = "TimDown1" Then Return CInt(Esszimmer.TimDown1)
            If VariableTyp = "TimDown2" Then Return CInt(Esszimmer.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Esszimmer.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Esszimmer.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Esszimmer.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Esszimmer.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Esszimmer.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Esszimmer.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Esszimmer.TimsingleUse1
            If VariableTyp = "TIMsingle2" Then Return Esszimmer.TimsingleUse2
            If VariableTyp = "TAST1" Then Return Esszimmer.TAST1
            If VariableTyp = "TAST2" Then Return Esszimmer.TAST2
            If VariableTyp = "TAST3" Then Return Esszimmer.TAST3
            If VariableTyp = "TAST4" Then Return Esszimmer.TAST4
            ' ButtonSwitchText is the only key in any branch that reads ValueObjkt. For every
            ' other key the answer depends on the room and the key text alone. Here, two calls
            ' with the same room and key but with ValueObjkt set to 0 and then 1 read two
            ' different entries of Esszimmer.ButtonSwitchText.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Esszimmer.ButtonSwitchText(ValueObjkt))
            If VariableTyp = "TIMLicht1" Then Return Esszimmer.TimVerbraucher1
            If VariableTyp = "TIMLicht2" Then Return Esszimmer.TimVerbraucher2
            If VariableTyp = "TIMLicht3" Then Return Esszimmer.TimVerbraucher3
            If VariableTyp = "TIMLicht4" Then Return Esszimmer.TimVerbraucher4
            If VariableTyp = "LDRLicht1" Then Return Esszimmer.LDRVerbraucher1
            If VariableTyp = "LDRLicht2" Then Return Esszimmer.LDRVerbraucher2
            If VariableTyp = "LDRLicht3" Then Return Esszimmer.LDRVerbraucher3
            If VariableTyp = "LDRLicht4" Then Return Esszimmer.LDRVerbraucher4
            If VariableTyp = "TIMLicht1UP" Then Return CInt(Esszimmer.TimVerbraucher1_UP)
            If VariableTyp = "TIMLicht2UP" Then Return CInt(Esszimmer.TimVerbraucher2_UP)
            If VariableTyp = "TIMLicht3UP" Then Return CInt(Esszimmer.TimVerbraucher3_UP)
            If VariableTyp = "TIMLicht4UP" Then Return CInt(Esszimmer.TimVerbraucher4_UP)
            ' LDRLicht1UP in Esszimmer is key test 31 and returns Esszimmer.LDRVerbraucher1_UP as
            ' stored, with only the implicit conversion.
            If VariableTyp = "LDRLicht1UP" Then Return Esszimmer.LDRVerbraucher1_UP
            If VariableTyp = "LDRLicht2UP" Then Return Esszimmer.LDRVerbraucher2_UP
            If VariableTyp = "LDRLicht3UP" Then Return Esszimmer.LDRVerbraucher3_UP
            If VariableTyp = "LDRLicht4UP" Then Return Esszimmer.LDRVerbraucher4_UP
            If VariableTyp = "TIMLicht1_DOWN" Then Return CInt(Esszimmer.TimVerbraucher1_DOWN)
            If VariableTyp = "TIMLicht2_DOWN" Then Return CInt(Esszimmer.TimVerbraucher2_DOWN)
            If VariableTyp = "TIMLicht3_DOWN" Then Return CInt(Esszimmer.TimVerbraucher3_DOWN)
            If VariableTyp = "TIMLicht4_DOWN" Then Return CInt(Esszimmer.TimVerbraucher4_DOWN)
            If VariableTyp = "LDRLicht1_DOWN" Then Return Esszimmer.LDRVerbraucher1_DOWN
            If VariableTyp = "LDRLicht2_DOWN" Then Return Esszimmer.LDRVerbraucher2_DOWN
            If VariableTyp = "LDRLicht3_DOWN" Then Return Esszimmer.LDRVerbraucher3_DOWN
            If VariableTyp = "LDRLicht4_DOWN" Then Return Esszimmer.LDRVerbraucher4_DOWN
            If VariableTyp = "TIM_STATE1" Then Return Esszimmer.TimVerbraucher1
            If VariableTyp = "TIM_STATE2" Then Return Esszimmer.TimVerbraucher2
            If VariableTyp = "TIM_STATE3" Then Return Esszimmer.TimVerbraucher3
            If VariableTyp = "TIM_STATE4" Then Return Esszimmer.TimVerbraucher4
            If VariableTyp = "LDR_STATE1" Then Return Esszimmer.LDRVerbraucher1
            If VariableTyp = "LDR_STATE2" Then Return Esszimmer.LDRVerbraucher2
            If VariableTyp = "LDR_STATE3" Then Return Esszimmer.LDRVerbraucher3
            ' The Esszimmer branch ends here. A request for "LDR_STATE4" in this room costs three
            ' room comparisons and 50 key comparisons before it returns Esszimmer.LDRVerbraucher4.
            If VariableTyp = "LDR_STATE4" Then Return Esszimmer.LDRVerbraucher4

        ElseIf ZimmerNamen(ValueChmbr) = "Wohnzimmer 1" Then 'abbfragen welche Raumvariable aus nehem soll
            ' The room text has a space before the digit ("Wohnzimmer 1"), but the variable has
            ' none (Wohnzimmer1). The same holds for every numbered room below. A name stored
            ' without the space matches no branch.
            If VariableTyp = "DimmCard" Then Return Wohnzimmer1.DimmCardAllowed
            ' For "Wohnzimmer 1" and "TimUp1", three room names fail before this branch is
            ' entered, DimmCard fails, and then this line returns CInt(Wohnzimmer1.TimeUp1). A
            ' whole value such as 30 comes back as 30, because CInt changes only fractional
            ' values.
            If VariableTyp = "TimUp1" Then Return CInt(Wohnzimmer1.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Wohnzimmer1.TimeUp2)
            If VariableTyp = "TimDown1" Then Return CInt(Wohnzimmer1.TimDown1)
            If VariableTyp = "TimDown2" Then Return CInt(Wohnzimmer1.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Wohnzimmer1.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Wohnzimmer1.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Wohnzimmer1.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Wohnzimmer1.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Wohnzimmer1.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Wohnzimmer1.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Wohnzimmer1.TimsingleUse1
            If VariableTyp = "TIMsingle2" Then Return Wohnzimmer1.TimsingleUse2
            If VariableTyp = "TAST1" Then Return Wohnzimmer1.TAST1
            If VariableTyp = "TAST2" Then Return Wohnzimmer1.TAST2
            If VariableTyp = "TAST3" Then Return Wohnzimmer1.TAST3
            If VariableTyp = "TAST4" Then Return Wohnzimmer1.TAST4
            ' CInt converts Wohnzimmer1.ButtonSwitchText(ValueObjkt) only when "ButtonSwitchText"
            ' is asked for. An entry that cannot be converted therefore does not disturb any other
            ' key of Wohnzimmer1, and ValueObjkt is not read at all for those keys.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Wohnzimmer1.ButtonSwitchText(ValueObjkt))
            If VariableTyp = "TIMLicht1" Then Return Wohnzimmer1.TimVerbraucher1
            If VariableTyp = "TIMLicht2" Then Return Wohnzimmer1.TimVerbraucher2
            If VariableTyp = "TIMLicht3" Then Return Wohnzimmer1.TimVerbraucher3
            If VariableTyp = "TIMLicht4" Then Return Wohnzimmer1.TimVerbraucher4
            If VariableTyp = "LDRLicht1" Then Return Wohnzimmer1.LDRVerbraucher1
            If VariableTyp = "LDRLicht2" Then Return Wohnzimmer1.LDRVerbraucher2
            If VariableTyp = "LDRLicht3" Then Return Wohnzimmer1.LDRVerbraucher3
            If VariableTyp = "LDRLicht4" Then Return Wohnzimmer1.LDRVerbraucher4
            If VariableTyp = "TIMLicht1UP" Then Return CInt(Wohnzimmer1.TimVerbraucher1_UP)
            If VariableTyp = "TIMLicht2UP" Then Return CInt(Wohnzimmer1.TimVerbraucher2_UP)
            If VariableTyp = "TIMLicht3UP" Then Return CInt(Wohnzimmer1.TimVerbraucher3_UP)
            If VariableTyp = "TIMLicht4UP" Then Return CInt(Wohnzimmer1.TimVerbraucher4_UP)
            If VariableTyp = "LDRLicht1UP" Then Return Wohnzimmer1.LDRVerbraucher1_UP
            If VariableTyp = "LDRLicht2UP" Then Return Wohnzimmer1.LDRVerbraucher2_UP
            If VariableTyp = "LDRLicht3UP" Then Return Wohnzimmer1.LDRVerbraucher3_UP
            If VariableTyp = "LDRLicht4UP" Then Return Wohnzimmer1.LDRVerbraucher4_UP
            ' TIMLicht1_DOWN is key test 35 here. A stored 8.5 in Wohnzimmer1.TimVerbraucher1_DOWN
            ' returns 8, and a stored 9.5 returns 10.
            If VariableTyp = "TIMLicht1_DOWN" Then Return CInt(Wohnzimmer1.TimVerbraucher1_DOWN)
            If VariableTyp = "TIMLicht2_DOWN" Then Return CInt(Wohnzimmer1.TimVerbraucher2_DOWN)
            If VariableTyp = "TIMLicht3_DOWN" Then Return CInt(Wohnzimmer1.TimVerbraucher3_DOWN)
            If VariableTyp = "TIMLicht4_DOWN" Then Return CInt(Wohnzimmer1.TimVerbraucher4_DOWN)
            If VariableTyp = "LDRLicht1_DOWN" Then Return Wohnzimmer1.LDRVerbraucher1_DOWN
            If VariableTyp = "LDRLicht2_DOWN" Then Return Wohnzimmer1.LDRVerbraucher2_DOWN
            If VariableTyp = "LDRLicht3_DOWN" Then Return Wohnzimmer1.LDRVerbraucher3_DOWN
            If VariableTyp = "LDRLicht4_DOWN" Then Return Wohnzimmer1.LDRVerbraucher4_DOWN
            If VariableTyp = "TIM_STATE1" Then Return Wohnzimmer1.TimVerbraucher1
            If VariableTyp = "TIM_STATE2" Then Return Wohnzimmer1.TimVerbraucher2
            If VariableTyp = "TIM_STATE3" Then Return Wohnzimmer1.TimVerbraucher3
            If VariableTyp = "TIM_STATE4" Then Return Wohnzimmer1.TimVerbraucher4
            If VariableTyp = "LDR_STATE1" Then Return Wohnzimmer1.LDRVerbraucher1
            If VariableTyp = "LDR_STATE2" Then Return Wohnzimmer1.LDRVerbraucher2
            If VariableTyp = "LDR_STATE3" Then Return Wohnzimmer1.LDRVerbraucher3
            ' For "Wohnzimmer 1" and "LDR_STATE4", four room comparisons and 50 key comparisons
            ' run before Wohnzimmer1.LDRVerbraucher4 is returned.
            If VariableTyp = "LDR_STATE4" Then Return Wohnzimmer1.LDRVerbraucher4

        ElseIf ZimmerNamen(ValueChmbr) = "Wohnzimmer 2" Then 'abbfragen welche Raumvariable aus nehem soll
            ' Wohnzimmer 2 is spelt with a space in ZimmerNamen and reads the variable
            ' Wohnzimmer2. Its key list matches the full set of the rooms above.
            If VariableTyp = "DimmCard" Then Return Wohnzimmer2.DimmCardAllowed
            ' "Wohnzimmer 2" is matched on the fifth room comparison, after Arbeitszimmer, Küche,
            ' Esszimmer and Wohnzimmer 1 fail. Only then are the keys of Wohnzimmer2 tested.
            If VariableTyp = "TimUp1" Then Return CInt(Wohnzimmer2.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Wohnzimmer2.TimeUp2)
            If VariableTyp = "TimDown1" Then Return CInt(Wohnzimmer2.TimDown1)
            If VariableTyp = "TimDown2" Then Return CInt(Wohnzimmer2.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Wohnzimmer2.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Wohnzimmer2.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Wohnzimmer2.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Wohnzimmer2.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Wohnzimmer2.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Wohnzimmer2.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Wohnzimmer2.TimsingleUse1
            If VariableTyp = "TIMsingle2" Then Return Wohnzimmer2.TimsingleUse2
            If VariableTyp = "TAST1" Then Return Wohnzimmer2.TAST1
            If VariableTyp = "TAST2" Then Return Wohnzimmer2.TAST2
            If VariableTyp = "TAST3" Then Return Wohnzimmer2.TAST3
            If VariableTyp = "TAST4" Then Return Wohnzimmer2.TAST4
            ' ValueObjkt is read only on this line of the Wohnzimmer2 branch. The function takes
            ' neither ValueObjkt nor the room index ValueChmbr as a parameter, so a caller that
            ' wants a button entry must set both of them before the call.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Wohnzimmer2.ButtonSwitchText(ValueObjkt))
            If VariableTyp = "TIMLicht1" Then Return Wohnzimmer2.TimVerbraucher1
            If VariableTyp = "TIMLicht2" Then Return Wohnzimmer2.TimVerbraucher2
            If VariableTyp = "TIMLicht3" Then Return Wohnzimmer2.TimVerbraucher3
            If VariableTyp = "TIMLicht4" Then Return Wohnzimmer2.TimVerbraucher4
            If VariableTyp = "LDRLicht1" Then Return Wohnzimmer2.LDRVerbraucher1
            If VariableTyp = "LDRLicht2" Then Return Wohnzimmer2.LDRVerbraucher2
            If VariableTyp = "LDRLicht3" Then Return Wohnzimmer2.LDRVerbraucher3
            If VariableTyp = "LDRLicht4" Then Return Wohnzimmer2.LDRVerbraucher4
            ' TIMLicht1UP is key test 27. The 18 general keys, the four TIMLicht keys and the four
            ' LDRLicht keys fail first, 26 comparisons in all.
            If VariableTyp = "TIMLicht1UP" Then Return CInt(Wohnzimmer2.TimVerbraucher1_UP)
            If VariableTyp = "TIMLicht2UP" Then Return CInt(Wohnzimmer2.TimVerbraucher2_UP)
            If VariableTyp = "TIMLicht3UP" Then Return CInt(Wohnzimmer2.TimVerbraucher3_UP)
            If VariableTyp = "TIMLicht4UP" Then Return CInt(Wohnzimmer2.TimVerbraucher4_UP)
            If VariableTyp = "LDRLicht1UP" Then Return Wohnzimmer2.LDRVerbraucher1_UP
            If VariableTyp = "LDRLicht2UP" Then Return Wohnzimmer2.LDRVerbraucher2_UP
            If VariableTyp = "LDRLicht3UP" Then Return Wohnzimmer2.LDRVerbraucher3_UP
            If VariableTyp = "LDRLicht4UP" Then Return Wohnzimmer2.LDRVerbraucher4_UP
            If VariableTyp = "TIMLicht1_DOWN" Then Return CInt(Wohnzimmer2.TimVerbraucher1_DOWN)
            If VariableTyp = "TIMLicht2_DOWN" Then Return CInt(Wohnzimmer2.TimVerbraucher2_DOWN)
            If VariableTyp = "TIMLicht3_DOWN" Then Return CInt(Wohnzimmer2.TimVerbraucher3_DOWN)
            If VariableTyp = "TIMLicht4_DOWN" Then Return CInt(Wohnzimmer2.TimVerbraucher4_DOWN)
            ' Each consumer has three separate LDR fields: LDRVerbraucherN, LDRVerbraucherN_UP and
            ' LDRVerbraucherN_DOWN. Four keys read them, counting LDR_STATEN, and this key, at
            ' test 39, reads the _DOWN field of consumer 1.
            If VariableTyp = "LDRLicht1_DOWN" Then Return Wohnzimmer2.LDRVerbraucher1_DOWN
            If VariableTyp = "LDRLicht2_DOWN" Then Return Wohnzimmer2.LDRVerbraucher2_DOWN
            If VariableTyp = "LDRLicht3_DOWN" Then Return Wohnzimmer2.LDRVerbraucher3_DOWN
            If VariableTyp = "LDRLicht4_DOWN" Then Return Wohnzimmer2.LDRVerbraucher4_DOWN
            If VariableTyp = "TIM_STATE1" Then Return Wohnzimmer2.TimVerbraucher1
            If VariableTyp = "TIM_STATE2" Then Return Wohnzimmer2.TimVerbraucher2
            If VariableTyp = "TIM_STATE3" Then Return Wohnzimmer2.TimVerbraucher3
            If VariableTyp = "TIM_STATE4" Then Return Wohnzimmer2.TimVerbraucher4
            If VariableTyp = "LDR_STATE1" Then Return Wohnzimmer2.LDRVerbraucher1
            If VariableTyp = "LDR_STATE2" Then Return Wohnzimmer2.LDRVerbraucher2
            If VariableTyp = "LDR_STATE3" Then Return Wohnzimmer2.LDRVerbraucher3
            If VariableTyp = "LDR_STATE4" Then Return Wohnzimmer2.LDRVerbraucher4

        ElseIf ZimmerNamen(ValueChmbr) = "Schlafzimmer 1" Then 'abbfragen welche Raumvariable aus nehem soll
            ' "Schlafzimmer 1" selects Schlafzimmer1. The full key set is repeated here unchanged,
            ' so the mapping from key to field is identical to that of Arbeitszimmer.
            If VariableTyp = "DimmCard" Then Return Schlafzimmer1.DimmCardAllowed
            ' "Schlafzimmer 1" is the sixth room comparison. For "DimmCard" the function therefore
            ' runs six room tests and one key test and returns Schlafzimmer1.DimmCardAllowed.
            If VariableTyp = "TimUp1" Then Return CInt(Schlafzimmer1.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Schlafzimmer1.TimeUp2)
            If VariableTyp = "TimDown1" Then Return CInt(Schlafzimmer1.TimDown1)
            If VariableTyp = "TimDown2" Then Return CInt(Schlafzimmer1.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Schlafzimmer1.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Schlafzimmer1.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Schlafzimmer1.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Schlafzimmer1.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Schlafzimmer1.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Schlafzimmer1.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Schlafzimmer1.TimsingleUse1
            If VariableTyp = "TIMsingle2" Then Return Schlafzimmer1.TimsingleUse2
            If VariableTyp = "TAST1" Then Return Schlafzimmer1.TAST1
            If VariableTyp = "TAST2" Then Return Schlafzimmer1.TAST2
            If VariableTyp = "TAST3" Then Return Schlafzimmer1.TAST3
            If VariableTyp = "TAST4" Then Return Schlafzimmer1.TAST4
            ' A request for "ButtonSwitchText" in Schlafzimmer1 costs six room comparisons and 18
            ' key comparisons, because this key is the last one of the general block.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Schlafzimmer1.ButtonSwitchText(ValueObjkt))
            If VariableTyp = "TIMLicht1" Then Return Schlafzimmer1.TimVerbraucher1
            If VariableTyp = "TIMLicht2" Then Return Schlafzimmer1.TimVerbraucher2
            If VariableTyp = "TIMLicht3" Then Return Schlafzimmer1.TimVerbraucher3
            If VariableTyp = "TIMLicht4" Then Return Schlafzimmer1.TimVerbraucher4
            If VariableTyp = "LDRLicht1" Then Return Schlafzimmer1.LDRVerbraucher1
            If VariableTyp = "LDRLicht2" Then Return Schlafzimmer1.LDRVerbraucher2
            If VariableTyp = "LDRLicht3" Then Return Schlafzimmer1.LDRVerbraucher3
            If VariableTyp = "LDRLicht4" Then Return Schlafzimmer1.LDRVerbraucher4
            If VariableTyp = "TIMLicht1UP" Then Return CInt(Schlafzimmer1.TimVerbraucher1_UP)
            If VariableTyp = "TIMLicht2UP" Then Return CInt(Schlafzimmer1.TimVerbraucher2_UP)
            If VariableTyp = "TIMLicht3UP" Then Return CInt(Schlafzimmer1.TimVerbraucher3_UP)
            If VariableTyp = "TIMLicht4UP" Then Return CInt(Schlafzimmer1.TimVerbraucher4_UP)
            If VariableTyp = "LDRLicht1UP" Then Return Schlafzimmer1.LDRVerbraucher1_UP
            If VariableTyp = "LDRLicht2UP" Then Return Schlafzimmer1.LDRVerbraucher2_UP
            If VariableTyp = "LDRLicht3UP" Then Return Schlafzimmer1.LDRVerbraucher3_UP
            If VariableTyp = "LDRLicht4UP" Then Return Schlafzimmer1.LDRVerbraucher4_UP
            ' TIMLicht1_DOWN for Schlafzimmer1 returns CInt(Schlafzimmer1.TimVerbraucher1_DOWN). A
            ' stored -1.5 returns -2, its even neighbour.
            If VariableTyp = "TIMLicht1_DOWN" Then Return CInt(Schlafzimmer1.TimVerbraucher1_DOWN)
            If VariableTyp = "TIMLicht2_DOWN" Then Return CInt(Schlafzimmer1.TimVerbraucher2_DOWN)
            If VariableTyp = "TIMLicht3_DOWN" Then Return CInt(Schlafzimmer1.TimVerbraucher3_DOWN)
            If VariableTyp = "TIMLicht4_DOWN" Then Return CInt(Schlafzimmer1.TimVerbraucher4_DOWN)
            If VariableTyp = "LDRLicht1_DOWN" Then Return Schlafzimmer1.LDRVerbraucher1_DOWN
            If VariableTyp = "LDRLicht2_DOWN" Then Return Schlafzimmer1.LDRVerbraucher2_DOWN
            If VariableTyp = "LDRLicht3_DOWN" Then Return Schlafzimmer1.LDRVerbraucher3_DOWN
            If VariableTyp = "LDRLicht4_DOWN" Then Return Schlafzimmer1.LDRVerbraucher4_DOWN
            If VariableTyp = "TIM_STATE1" Then Return Schlafzimmer1.TimVerbraucher1
            If VariableTyp = "TIM_STATE2" Then Return Schlafzimmer1.TimVerbraucher2
            If VariableTyp = "TIM_STATE3" Then Return Schlafzimmer1.TimVerbraucher3
            If VariableTyp = "TIM_STATE4" Then Return Schlafzimmer1.TimVerbraucher4
            If VariableTyp = "LDR_STATE1" Then Return Schlafzimmer1.LDRVerbraucher1
            If VariableTyp = "LDR_STATE2" Then Return Schlafzimmer1.LDRVerbraucher2
            If VariableTyp = "LDR_STATE3" Then Return Schlafzimmer1.LDRVerbraucher3
            If VariableTyp = "LDR_STATE4" Then Return Schlafzimmer1.LDRVerbraucher4

        ElseIf ZimmerNamen(ValueChmbr) = "Schlafzimmer 2" Then 'abbfragen welche Raumvariable aus nehem soll
            ' "Schlafzimmer 2" selects Schlafzimmer2 and answers the same full key set.
            If VariableTyp = "DimmCard" Then Return Schlafzimmer2.DimmCardAllowed
            ' "Schlafzimmer 2" is the seventh room comparison. "Schlafzimmer 1" fails just before
            ' it because the final digits differ.
            If VariableTyp = "TimUp1" Then Return CInt(Schlafzimmer2.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Schlafzimmer2.TimeUp2)
            If VariableTyp = "TimDown1" Then Return CInt(Schlafzimmer2.TimDown1)
            If VariableTyp = "TimDown2" Then Return CInt(Schlafzimmer2.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Schlafzimmer2.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Schlafzimmer2.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Schlafzimmer2.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Schlafzimmer2.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Schlafzimmer2.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Schlafzimmer2.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Schlafzimmer2.TimsingleUse1
            If VariableTyp = "TIMsingle2" Then Return Schlafzimmer2.TimsingleUse2
            If VariableTyp = "TAST1" Then Return Schlafzimmer2.TAST1
            If VariableTyp = "TAST2" Then Return Schlafzimmer2.TAST2
            If VariableTyp = "TAST3" Then Return Schlafzimmer2.TAST3
            If VariableTyp = "TAST4" Then Return Schlafzimmer2.TAST4
            ' For Schlafzimmer2 with ValueObjkt 0, this line returns
            ' CInt(Schlafzimmer2.ButtonSwitchText(0)). It is reached after 17 failed key tests.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Schlafzimmer2.ButtonSwitchText(ValueObjkt))
            If VariableTyp = "TIMLicht1" Then Return Schlafzimmer2.TimVerbraucher1
            If VariableTyp = "TIMLicht2" Then Return Schlafzimmer2.TimVerbraucher2
            If VariableTyp = "TIMLicht3" Then Return Schlafzimmer2.TimVerbraucher3
            If VariableTyp = "TIMLicht4" Then Return Schlafzimmer2.TimVerbraucher4
            If VariableTyp = "LDRLicht1" Then Return Schlafzimmer2.LDRVerbraucher1
            If VariableTyp = "LDRLicht2" Then Return Schlafzimmer2.LDRVerbraucher2
            If VariableTyp = "LDRLicht3" Then Return Schlafzimmer2.LDRVerbraucher3
            If VariableTyp = "LDRLicht4" Then Return Schlafzimmer2.LDRVerbraucher4
            If VariableTyp = "TIMLicht1UP" Then Return CInt(Schlafzimmer2.TimVerbraucher1_UP)
            ' TIMLicht2UP for Schlafzimmer2 is key test 28 and rounds like the other CInt keys:
            ' 12.5 gives 12, and 13.5 gives 14.
            If VariableTyp = "TIMLicht2UP" Then Return CInt(Schlafzimmer2.TimVerbraucher2_UP)
            If VariableTyp = "TIMLicht3UP" Then Return CInt(Schlafzimmer2.TimVerbraucher3_UP)
            If VariableTyp = "TIMLicht4UP" Then Return CInt(Schlafzimmer2.TimVerbraucher4_UP)
            If VariableTyp = "LDRLicht1UP" Then Return Schlafzimmer2.LDRVerbraucher1_UP
            If VariableTyp = "LDRLicht2UP" Then Return Schlafzimmer2.LDRVerbraucher2_UP
            If VariableTyp = "LDRLicht3UP" Then Return Schlafzimmer2.LDRVerbraucher3_UP
            If VariableTyp = "LDRLicht4UP" Then Return Schlafzimmer2.LDRVerbraucher4_UP
            If VariableTyp = "TIMLicht1_DOWN" Then Return CInt(Schlafzimmer2.TimVerbraucher1_DOWN)
            If VariableTyp = "TIMLicht2_DOWN" Then Return CInt(Schlafzimmer2.TimVerbraucher2_DOWN)
            If VariableTyp = "TIMLicht3_DOWN" Then Return CInt(Schlafzimmer2.TimVerbraucher3_DOWN)
            If VariableTyp = "TIMLicht4_DOWN" Then Return CInt(Schlafzimmer2.TimVerbraucher4_DOWN)
            If VariableTyp = "LDRLicht1_DOWN" Then Return Schlafzimmer2.LDRVerbraucher1_DOWN
            If VariableTyp = "LDRLicht2_DOWN" Then Return Schlafzimmer2.LDRVerbraucher2_DOWN
            If VariableTyp = "LDRLicht3_DOWN" Then Return Schlafzimmer2.LDRVerbraucher3_DOWN
            If VariableTyp = "LDRLicht4_DOWN" Then Return Schlafzimmer2.LDRVerbraucher4_DOWN
            If VariableTyp = "TIM_STATE1" Then Return Schlafzimmer2.TimVerbraucher1
            If VariableTyp = "TIM_STATE2" Then Return Schlafzimmer2.TimVerbraucher2
            If VariableTyp = "TIM_STATE3" Then Return Schlafzimmer2.TimVerbraucher3
            If VariableTyp = "TIM_STATE4" Then Return Schlafzimmer2.TimVerbraucher4
            If VariableTyp = "LDR_STATE1" Then Return Schlafzimmer2.LDRVerbraucher1
            If VariableTyp = "LDR_STATE2" Then Return Schlafzimmer2.LDRVerbraucher2
            If VariableTyp = "LDR_STATE3" Then Return Schlafzimmer2.LDRVerbraucher3
            If VariableTyp = "LDR_STATE4" Then Return Schlafzimmer2.LDRVerbraucher4

        ElseIf ZimmerNamen(ValueChmbr) = "Kinderzimmer 1" Then 'abbfragen welche Raumvariable aus nehem soll
            ' "Kinderzimmer 1" selects Kinderzimmer1 and answers the same full key set.
            If VariableTyp = "DimmCard" Then Return Kinderzimmer1.DimmCardAllowed
            ' "Kinderzimmer 1" is the eighth room comparison. The first seven room names are
            ' tested and rejected on every call for this room, whatever key is asked for.
            If VariableTyp = "TimUp1" Then Return CInt(Kinderzimmer1.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Kinderzimmer1.TimeUp2)
            If VariableTyp = "TimDown1" Then Return CInt(Kinderzimmer1.TimDown1)
            If VariableTyp = "TimDown2" Then Return CInt(Kinderzimmer1.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Kinderzimmer1.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Kinderzimmer1.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Kinderzimmer1.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Kinderzimmer1.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Kinderzimmer1.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Kinderzimmer1.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Kinderzimmer1.TimsingleUse1
            If VariableTyp = "TIMsingle2" Then Return Kinderzimmer1.TimsingleUse2
            If VariableTyp = "TAST1" Then Return Kinderzimmer1.TAST1
            If VariableTyp = "TAST2" Then Return Kinderzimmer1.TAST2
            If VariableTyp = "TAST3" Then Return Kinderzimmer1.TAST3
            If VariableTyp = "TAST4" Then Return Kinderzimmer1.TAST4
            ' ButtonSwitchText for Kinderzimmer1 is key test 18. The function neither resets nor
            ' checks ValueObjkt, so a value left over from an earlier call is used as it is.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Kinderzimmer1.ButtonSwitchText(ValueObjkt))
            If VariableTyp = "TIMLicht1" Then Return Kinderzimmer1.TimVerbraucher1
            If VariableTyp = "TIMLicht2" Then Return Kinderzimmer1.TimVerbraucher2
            If VariableTyp = "TIMLicht3" Then Return Kinderzimmer1.TimVerbraucher3
            If VariableTyp = "TIMLicht4" Then Return Kinderzimmer1.TimVerbraucher4
            If VariableTyp = "LDRLicht1" Then Return Kinderzimmer1.LDRVerbraucher1
            If VariableTyp = "LDRLicht2" Then Return Kinderzimmer1.LDRVerbraucher2
            If VariableTyp = "LDRLicht3" Then Return Kinderzimmer1.LDRVerbraucher3
            If VariableTyp = "LDRLicht4" Then Return Kinderzimmer1.LDRVerbraucher4
            If VariableTyp = "TIMLicht1UP" Then Return CInt(Kinderzimmer1.TimVerbraucher1_UP)
            If VariableTyp = "TIMLicht2UP" Then Return CInt(Kinderzimmer1.TimVerbraucher2_UP)
            If VariableTyp = "TIMLicht3UP" Then Return CInt(Kinderzimmer1.TimVerbraucher3_UP)
            If VariableTyp = "TIMLicht4UP" Then Return CInt(Kinderzimmer1.TimVerbraucher4_UP)
            If VariableTyp = "LDRLicht1UP" Then Return Kinderzimmer1.LDRVerbraucher1_UP
            If VariableTyp = "LDRLicht2UP" Then Return Kinderzimmer1.LDRVerbraucher2_UP
            If VariableTyp = "LDRLicht3UP" Then Return Kinderzimmer1.LDRVerbraucher3_UP
            If VariableTyp = "LDRLicht4UP" Then Return Kinderzimmer1.LDRVerbraucher4_UP
            ' TIMLicht1_DOWN here is key test 35. Eight room comparisons and 34 key comparisons
            ' run before CInt(Kinderzimmer1.TimVerbraucher1_DOWN) is evaluated.
            If VariableTyp = "TIMLicht1_DOWN" Then Return CInt(Kinderzimmer1.TimVerbraucher1_DOWN)
            If VariableTyp = "TIMLicht2_DOWN" Then Return CInt(Kinderzimmer1.TimVerbraucher2_DOWN)
            If VariableTyp = "TIMLicht3_DOWN" Then Return CInt(Kinderzimmer1.TimVerbraucher3_DOWN)
            If VariableTyp = "TIMLicht4_DOWN" Then Return CInt(Kinderzimmer1.TimVerbraucher4_DOWN)
            If VariableTyp = "LDRLicht1_DOWN" Then Return Kinderzimmer1.LDRVerbraucher1_DOWN
            If VariableTyp = "LDRLicht2_DOWN" Then Return Kinderzimmer1.LDRVerbraucher2_DOWN
            If VariableTyp = "LDRLicht3_DOWN" Then Return Kinderzimmer1.LDRVerbraucher3_DOWN
            If VariableTyp = "LDRLicht4_DOWN" Then Return Kinderzimmer1.LDRVerbraucher4_DOWN
            If VariableTyp = "TIM_STATE1" Then Return Kinderzimmer1.TimVerbraucher1
            If VariableTyp = "TIM_STATE2" Then Return Kinderzimmer1.TimVerbraucher2
            If VariableTyp = "TIM_STATE3" Then Return Kinderzimmer1.TimVerbraucher3
            If VariableTyp = "TIM_STATE4" Then Return Kinderzimmer1.TimVerbraucher4
            If VariableTyp = "LDR_STATE1" Then Return Kinderzimmer1.LDRVerbraucher1
            If VariableTyp = "LDR_STATE2" Then Return Kinderzimmer1.LDRVerbraucher2
            If VariableTyp = "LDR_STATE3" Then Return Kinderzimmer1.LDRVerbraucher3
            If VariableTyp = "LDR_STATE4" Then Return Kinderzimmer1.LDRVerbraucher4

        ElseIf ZimmerNamen(ValueChmbr) = "Kinderzimmer 2" Then 'abbfragen welche Raumvariable aus nehem soll
            ' "Kinderzimmer 2" selects Kinderzimmer2 and answers the same full key set.
            If VariableTyp = "DimmCard" Then Return Kinderzimmer2.DimmCardAllowed
            ' "Kinderzimmer 2" is matched on the ninth room comparison, so a DimmCard request for
            ' this room costs nine room tests and one key test.
            If VariableTyp = "TimUp1" Then Return CInt(Kinderzimmer2.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Kinderzimmer2.TimeUp2)
            If VariableTyp = "TimDown1" Then Return CInt(Kinderzimmer2.TimDown1)
            If VariableTyp = "TimDown2" Then Return CInt(Kinderzimmer2.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Kinderzimmer2.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Kinderzimmer2.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Kinderzimmer2.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Kinderzimmer2.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Kinderzimmer2.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Kinderzimmer2.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Kinderzimmer2.TimsingleUse1
            If VariableTyp = "TIMsingle2" Then Return Kinderzimmer2.TimsingleUse2
            If VariableTyp = "TAST1" Then Return Kinderzimmer2.TAST1
            If VariableTyp = "TAST2" Then Return Kinderzimmer2.TAST2
            If VariableTyp = "TAST3" Then Return Kinderzimmer2.TAST3
            If VariableTyp = "TAST4" Then Return Kinderzimmer2.TAST4
            ' The entry of Kinderzimmer2.ButtonSwitchText at ValueObjkt is converted only here. An
            ' entry "5" returns 5.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Kinderzimmer2.ButtonSwitchText(ValueObjkt))
            If VariableTyp = "TIMLicht1" Then Return Kinderzimmer2.TimVerbraucher1
            If VariableTyp = "TIMLicht2" Then Return Kinderzimmer2.TimVerbraucher2
            If VariableTyp = "TIMLicht3" Then Return Kinderzimmer2.TimVerbraucher3
            If VariableTyp = "TIMLicht4" Then Return Kinderzimmer2.TimVerbraucher4
            If VariableTyp = "LDRLicht1" Then Return Kinderzimmer2.LDRVerbraucher1
            If VariableTyp = "LDRLicht2" Then Return Kinderzimmer2.LDRVerbraucher2
            If VariableTyp = "LDRLicht3" Then Return Kinderzimmer2.LDRVerbraucher3
            If VariableTyp = "LDRLicht4" Then Return Kinderzimmer2.LDRVerbraucher4
            If VariableTyp = "TIMLicht1UP" Then Return CInt(Kinderzimmer2.TimVerbraucher1_UP)
            If VariableTyp = "TIMLicht2UP" Then Return CInt(Kinderzimmer2.TimVerbraucher2_UP)
            If VariableTyp = "TIMLicht3UP" Then Return CInt(Kinderzimmer2.TimVerbraucher3_UP)
            If VariableTyp = "TIMLicht4UP" Then Return CInt(Kinderzimmer2.TimVerbraucher4_UP)
            If VariableTyp = "LDRLicht1UP" Then Return Kinderzimmer2.LDRVerbraucher1_UP
            If VariableTyp = "LDRLicht2UP" Then Return Kinderzimmer2.LDRVerbraucher2_UP
            If VariableTyp = "LDRLicht3UP" Then Return Kinderzimmer2.LDRVerbraucher3_UP
            If VariableTyp = "LDRLicht4UP" Then Return Kinderzimmer2.LDRVerbraucher4_UP
            If VariableTyp = "TIMLicht1_DOWN" Then Return CInt(Kinderzimmer2.TimVerbraucher1_DOWN)
            If VariableTyp = "TIMLicht2_DOWN" Then Return CInt(Kinderzimmer2.TimVerbraucher2_DOWN)
            If VariableTyp = "TIMLicht3_DOWN" Then Return CInt(Kinderzimmer2.TimVerbraucher3_DOWN)
            If VariableTyp = "TIMLicht4_DOWN" Then Return CInt(Kinderzimmer2.TimVerbraucher4_DOWN)
            If VariableTyp = "LDRLicht1_DOWN" Then Return Kinderzimmer2.LDRVerbraucher1_DOWN
            If VariableTyp = "LDRLicht2_DOWN" Then Return Kinderzimmer2.LDRVerbraucher2_DOWN
            If VariableTyp = "LDRLicht3_DOWN" Then Return Kinderzimmer2.LDRVerbraucher3_DOWN
            If VariableTyp = "LDRLicht4_DOWN" Then Return Kinderzimmer2.LDRVerbraucher4_DOWN
            If VariableTyp = "TIM_STATE1" Then Return Kinderzimmer2.TimVerbraucher1
            If VariableTyp = "TIM_STATE2" Then Return Kinderzimmer2.TimVerbraucher2
            If VariableTyp = "TIM_STATE3" Then Return Kinderzimmer2.TimVerbraucher3
            If VariableTyp = "TIM_STATE4" Then Return Kinderzimmer2.TimVerbraucher4
            If VariableTyp = "LDR_STATE1" Then Return Kinderzimmer2.LDRVerbraucher1
            If VariableTyp = "LDR_STATE2" Then Return Kinderzimmer2.LDRVerbraucher2
            If VariableTyp = "LDR_STATE3" Then Return Kinderzimmer2.LDRVerbraucher3
            If VariableTyp = "LDR_STATE4" Then Return Kinderzimmer2.LDRVerbraucher4

        ElseIf ZimmerNamen(ValueChmbr) = "Bad 1" Then 'abbfragen welche Raumvariable aus nehem soll
            ' "Bad 1" selects Bad1 and answers the same full key set.
            If VariableTyp = "DimmCard" Then Return Bad1.DimmCardAllowed
            ' "Bad 1" is the tenth room comparison. For "TimUp2" this branch returns
            ' CInt(Bad1.TimeUp2) on the third key test, so a stored 20.5 gives 20.
            If VariableTyp = "TimUp1" Then Return CInt(Bad1.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Bad1.TimeUp2)
            If VariableTyp = "TimDown1" Then Return CInt(Bad1.TimDown1)
            If VariableTyp = "TimDown2" Then Return CInt(Bad1.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Bad1.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Bad1.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Bad1.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Bad1.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Bad1.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Bad1.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Bad1.TimsingleUse1
            If VariableTyp = "TIMsingle2" Then Return Bad1.TimsingleUse2
            If VariableTyp = "TAST1" Then Return Bad1.TAST1
            If VariableTyp = "TAST2" Then Return Bad1.TAST2
            If VariableTyp = "TAST3" Then Return Bad1.TAST3
            If VariableTyp = "TAST4" Then Return Bad1.TAST4
            ' With ValueObjkt 2 this line reads Bad1.ButtonSwitchText(2). The same ValueObjkt in
            ' another room branch reads entry 2 of that room's own variable.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Bad1.ButtonSwitchText(ValueObjkt))
            If VariableTyp = "TIMLicht1" Then Return Bad1.TimVerbraucher1
            If VariableTyp = "TIMLicht2" Then Return Bad1.TimVerbraucher2
            If VariableTyp = "TIMLicht3" Then Return Bad1.TimVerbraucher3
            If VariableTyp = "TIMLicht4" Then Return Bad1.TimVerbraucher4
            If VariableTyp = "LDRLicht1" Then Return Bad1.LDRVerbraucher1
            If VariableTyp = "LDRLicht2" Then Return Bad1.LDRVerbraucher2
            If VariableTyp = "LDRLicht3" Then Return Bad1.LDRVerbraucher3
            If VariableTyp = "LDRLicht4" Then Return Bad1.LDRVerbraucher4
            ' TIMLicht1UP is key test 27 for Bad1 and returns CInt(Bad1.TimVerbraucher1_UP). It is
            ' the first of the eight light keys in this branch that apply CInt: four TIMLichtUP
            ' keys and four TIMLicht_DOWN keys.
            If VariableTyp = "TIMLicht1UP" Then Return CInt(Bad1.TimVerbraucher1_UP)
            If VariableTyp = "TIMLicht2UP" Then Return CInt(Bad1.TimVerbraucher2_UP)
            If VariableTyp = "TIMLicht3UP" Then Return CInt(Bad1.TimVerbraucher3_UP)
            If VariableTyp = "TIMLicht4UP" Then Return CInt(Bad1.TimVerbraucher4_UP)
            If VariableTyp = "LDRLicht1UP" Then Return Bad1.LDRVerbraucher1_UP
            If VariableTyp = "LDRLicht2UP" Then Return Bad1.LDRVerbraucher2_UP
            If VariableTyp = "LDRLicht3UP" Then Return Bad1.LDRVerbraucher3_UP
            If VariableTyp = "LDRLicht4UP" Then Return Bad1.LDRVerbraucher4_UP
            If VariableTyp = "TIMLicht1_DOWN" Then Return CInt(Bad1.TimVerbraucher1_DOWN)
            If VariableTyp = "TIMLicht2_DOWN" Then Return CInt(Bad1.TimVerbraucher2_DOWN)
            If VariableTyp = "TIMLicht3_DOWN" Then Return CInt(Bad1.TimVerbraucher3_DOWN)
            If VariableTyp = "TIMLicht4_DOWN" Then Return CInt(Bad1.TimVerbraucher4_DOWN)
            If VariableTyp = "LDRLicht1_DOWN" Then Return Bad1.LDRVerbraucher1_DOWN
            If VariableTyp = "LDRLicht2_DOWN" Then Return Bad1.LDRVerbraucher2_DOWN
            If VariableTyp = "LDRLicht3_DOWN" Then Return Bad1.LDRVerbraucher3_DOWN
            If VariableTyp = "LDRLicht4_DOWN" Then Return Bad1.LDRVerbraucher4_DOWN
            If VariableTyp = "TIM_STATE1" Then Return Bad1.TimVerbraucher1
            If VariableTyp = "TIM_STATE2" Then Return Bad1.TimVerbraucher2
            If VariableTyp = "TIM_STATE3" Then Return Bad1.TimVerbraucher3
            If VariableTyp = "TIM_STATE4" Then Return Bad1.TimVerbraucher4
            If VariableTyp = "LDR_STATE1" Then Return Bad1.LDRVerbraucher1
            If VariableTyp = "LDR_STATE2" Then Return Bad1.LDRVerbraucher2
            If VariableTyp = "LDR_STATE3" Then Return Bad1.LDRVerbraucher3
            If VariableTyp = "LDR_STATE4" Then Return Bad1.LDRVerbraucher4

        ElseIf ZimmerNamen(ValueChmbr) = "Bad 2" Then 'abbfragen welche Raumvariable aus nehem soll
            ' "Bad 2" selects Bad2 and answers the same full key set.
            If VariableTyp = "DimmCard" Then Return Bad2.DimmCardAllowed
            ' "Bad 2" is the eleventh room comparison. Its DimmCard request returns
            ' Bad2.DimmCardAllowed after eleven room tests and one key test.
            If VariableTyp = "TimUp1" Then Return CInt(Bad2.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Bad2.TimeUp2)
            If VariableTyp = "TimDown1" Then Return CInt(Bad2.TimDown1)
            If VariableTyp = "TimDown2" Then Return CInt(Bad2.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Bad2.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Bad2.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Bad2.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Bad2.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Bad2.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Bad2.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Bad2.TimsingleUse1
            If VariableTyp = "TIMsingle2" Then Return Bad2.TimsingleUse2
            If VariableTyp = "TAST1" Then Return Bad2.TAST1
            If VariableTyp = "TAST2" Then Return Bad2.TAST2
            If VariableTyp = "TAST3" Then Return Bad2.TAST3
            If VariableTyp = "TAST4" Then Return Bad2.TAST4
            ' Bad2's ButtonSwitchText key is reached after eleven room tests and 17 failed key
            ' tests.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Bad2.ButtonSwitchText(ValueObjkt))
            If VariableTyp = "TIMLicht1" Then Return Bad2.TimVerbraucher1
            If VariableTyp = "TIMLicht2" Then Return Bad2.TimVerbraucher2
            If VariableTyp = "TIMLicht3" Then Return Bad2.TimVerbraucher3
            If VariableTyp = "TIMLicht4" Then Return Bad2.TimVerbraucher4
            If VariableTyp = "LDRLicht1" Then Return Bad2.LDRVerbraucher1
            If VariableTyp = "LDRLicht2" Then Return Bad2.LDRVerbraucher2
            If VariableTyp = "LDRLicht3" Then Return Bad2.LDRVerbraucher3
            If VariableTyp = "LDRLicht4" Then Return Bad2.LDRVerbraucher4
            If VariableTyp = "TIMLicht1UP" Then Return CInt(Bad2.TimVerbraucher1_UP)
            If VariableTyp = "TIMLicht2UP" Then Return CInt(Bad2.TimVerbraucher2_UP)
            If VariableTyp = "TIMLicht3UP" Then Return CInt(Bad2.TimVerbraucher3_UP)
            If VariableTyp = "TIMLicht4UP" Then Return CInt(Bad2.TimVerbraucher4_UP)
            If VariableTyp = "LDRLicht1UP" Then Return Bad2.LDRVerbraucher1_UP
            If VariableTyp = "LDRLicht2UP" Then Return Bad2.LDRVerbraucher2_UP
            If VariableTyp = "LDRLicht3UP" Then Return Bad2.LDRVerbraucher3_UP
            If VariableTyp = "LDRLicht4UP" Then Return Bad2.LDRVerbraucher4_UP
            If VariableTyp = "TIMLicht1_DOWN" Then Return CInt(Bad2.TimVerbraucher1_DOWN)
            If VariableTyp = "TIMLicht2_DOWN" Then Return CInt(Bad2.TimVerbraucher2_DOWN)
            If VariableTyp = "TIMLicht3_DOWN" Then Return CInt(Bad2.TimVerbraucher3_DOWN)
            If VariableTyp = "TIMLicht4_DOWN" Then Return CInt(Bad2.TimVerbraucher4_DOWN)
            ' LDRLicht1_DOWN for Bad2 is key test 39 and returns Bad2.LDRVerbraucher1_DOWN with no
            ' CInt.
            If VariableTyp = "LDRLicht1_DOWN" Then Return Bad2.LDRVerbraucher1_DOWN
            If VariableTyp = "LDRLicht2_DOWN" Then Return Bad2.LDRVerbraucher2_DOWN
            If VariableTyp = "LDRLicht3_DOWN" Then Return Bad2.LDRVerbraucher3_DOWN
            If VariableTyp = "LDRLicht4_DOWN" Then Return Bad2.LDRVerbraucher4_DOWN
            If VariableTyp = "TIM_STATE1" Then Return Bad2.TimVerbraucher1
            If VariableTyp = "TIM_STATE2" Then Return Bad2.TimVerbraucher2
            If VariableTyp = "TIM_STATE3" Then Return Bad2.TimVerbraucher3
            If VariableTyp = "TIM_STATE4" Then Return Bad2.TimVerbraucher4
            If VariableTyp = "LDR_STATE1" Then Return Bad2.LDRVerbraucher1
            If VariableTyp = "LDR_STATE2" Then Return Bad2.LDRVerbraucher2
            If VariableTyp = "LDR_STATE3" Then Return Bad2.LDRVerbraucher3
            If VariableTyp = "LDR_STATE4" Then Return Bad2.LDRVerbraucher4

        ElseIf ZimmerNamen(ValueChmbr) = "Flur 1" Then 'abbfragen welche Raumvariable aus nehem soll
            ' "Flur 1" selects Flur1 and answers the same full key set.
            If VariableTyp = "DimmCard" Then Return Flur1.DimmCardAllowed
            ' "Flur 1" is the twelfth room comparison. "Flur 2" comes next, and the two texts
            ' differ only in the final digit.
            If VariableTyp = "TimUp1" Then Return CInt(Flur1.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Flur1.TimeUp2)
            If VariableTyp = "TimDown1" Then Return CInt(Flur1.TimDown1)
            If VariableTyp = "TimDown2" Then Return CInt(Flur1.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Flur1.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Flur1.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Flur1.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Flur1.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Flur1.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Flur1.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Flur1.TimsingleUse1
            If VariableTyp = "TIMsingle2" Then Return Flur1.TimsingleUse2
            If VariableTyp = "TAST1" Then Return Flur1.TAST1
            If VariableTyp = "TAST2" Then Return Flur1.TAST2
            If VariableTyp = "TAST3" Then Return Flur1.TAST3
            If VariableTyp = "TAST4" Then Return Flur1.TAST4
            ' For Flur1 the ButtonSwitchText request costs twelve room comparisons and 18 key
            ' comparisons before CInt(Flur1.ButtonSwitchText(ValueObjkt)) runs.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Flur1.ButtonSwitchText(ValueObjkt))
            If VariableTyp = "TIMLicht1" Then Return Flur1.TimVerbraucher1
            If VariableTyp = "TIMLicht2" Then Return Flur1.TimVerbraucher2
            If VariableTyp = "TIMLicht3" Then Return Flur1.TimVerbraucher3
            If VariableTyp = "TIMLicht4" Then Return Flur1.TimVerbraucher4
            If VariableTyp = "LDRLicht1" Then Return Flur1.LDRVerbraucher1
            If VariableTyp = "LDRLicht2" Then Return Flur1.LDRVerbraucher2
            If VariableTyp = "LDRLicht3" Then Return Flur1.LDRVerbraucher3
            If VariableTyp = "LDRLicht4" Then Return Flur1.LDRVerbraucher4
            If VariableTyp = "TIMLicht1UP" Then Return CInt(Flur1.TimVerbraucher1_UP)
            If VariableTyp = "TIMLicht2UP" Then Return CInt(Flur1.TimVerbraucher2_UP)
            If VariableTyp = "TIMLicht3UP" Then Return CInt(Flur1.TimVerbraucher3_UP)
            If VariableTyp = "TIMLicht4UP" Then Return CInt(Flur1.TimVerbraucher4_UP)
            If VariableTyp = "LDRLicht1UP" Then Return Flur1.LDRVerbraucher1_UP
            If VariableTyp = "LDRLicht2UP" Then Return Flur1.LDRVerbraucher2_UP
            If VariableTyp = "LDRLicht3UP" Then Return Flur1.LDRVerbraucher3_UP
            If VariableTyp = "LDRLicht4UP" Then Return Flur1.LDRVerbraucher4_UP
            If VariableTyp = "TIMLicht1_DOWN" Then Return CInt(Flur1.TimVerbraucher1_DOWN)
            If VariableTyp = "TIMLicht2_DOWN" Then Return CInt(Flur1.TimVerbraucher2_DOWN)
            If VariableTyp = "TIMLicht3_DOWN" Then Return CInt(Flur1.TimVerbraucher3_DOWN)
            If VariableTyp = "TIMLicht4_DOWN" Then Return CInt(Flur1.TimVerbraucher4_DOWN)
            If VariableTyp = "LDRLicht1_DOWN" Then Return Flur1.LDRVerbraucher1_DOWN
            If VariableTyp = "LDRLicht2_DOWN" Then Return Flur1.LDRVerbraucher2_DOWN
            If VariableTyp = "LDRLicht3_DOWN" Then Return Flur1.LDRVerbraucher3_DOWN
            If VariableTyp = "LDRLicht4_DOWN" Then Return Flur1.LDRVerbraucher4_DOWN
            If VariableTyp = "TIM_STATE1" Then Return Flur1.TimVerbraucher1
            If VariableTyp = "TIM_STATE2" Then Return Flur1.TimVerbraucher2
            If VariableTyp = "TIM_STATE3" Then Return Flur1.TimVerbraucher3
            If VariableTyp = "TIM_STATE4" Then Return Flur1.TimVerbraucher4
            If VariableTyp = "LDR_STATE1" Then Return Flur1.LDRVerbraucher1
            If VariableTyp = "LDR_STATE2" Then Return Flur1.LDRVerbraucher2
            If VariableTyp = "LDR_STATE3" Then Return Flur1.LDRVerbraucher3
            If VariableTyp = "LDR_STATE4" Then Return Flur1.LDRVerbraucher4

        ElseIf ZimmerNamen(ValueChmbr) = "Flur 2" Then 'abbfragen welche Raumvariable aus nehem soll
            ' "Flur 2" selects Flur2 and answers the same full key set.
            If VariableTyp = "DimmCard" Then Return Flur2.DimmCardAllowed
            ' "Flur 2" is matched on the thirteenth room comparison, after "Flur 1" fails. A
            ' "TimDown1" request here returns CInt(Flur2.TimDown1) on the fourth key test, so a
            ' stored 0.5 gives 0.
            If VariableTyp = "TimUp1" Then Return CInt(Flur2.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Flur2.TimeUp2)
            If VariableTyp = "TimDown1" Then Return CInt(Flur2.TimDown1)
            If VariableTyp = "TimDown2" Then Return CInt(Flur2.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Flur2.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Flur2.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Flur2.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Flur2.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Flur2.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Flur2.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Flur2.TimsingleUse1
            If VariableTyp = "TIMsingle2" Then Return Flur2.TimsingleUse2
            If VariableTyp = "TAST1" Then Return Flur2.TAST1
            If VariableTyp = "TAST2" Then Return Flur2.TAST2
            If VariableTyp = "TAST3" Then Return Flur2.TAST3
            If VariableTyp = "TAST4" Then Return Flur2.TAST4
            ' Flur2.ButtonSwitchText is indexed by the same form-level ValueObjkt as every other
            ' room branch. No room has an index of its own.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Flur2.ButtonSwitchText(ValueObjkt))
            If VariableTyp = "TIMLicht1" Then Return Flur2.TimVerbraucher1
            If VariableTyp = "TIMLicht2" Then Return Flur2.TimVerbraucher2
            If VariableTyp = "TIMLicht3" Then Return Flur2.TimVerbraucher3
            If VariableTyp = "TIMLicht4" Then Return Flur2.TimVerbraucher4
            If VariableTyp = "LDRLicht1" Then Return Flur2.LDRVerbraucher1
            If VariableTyp = "LDRLicht2" Then Return Flur2.LDRVerbraucher2
            If VariableTyp = "LDRLicht3" Then Return Flur2.LDRVerbraucher3
            If VariableTyp = "LDRLicht4" Then Return Flur2.LDRVerbraucher4
            If VariableTyp = "TIMLicht1UP" Then Return CInt(Flur2.TimVerbraucher1_UP)
            If VariableTyp = "TIMLicht2UP" Then Return CInt(Flur2.TimVerbraucher2_UP)
            If VariableTyp = "TIMLicht3UP" Then Return CInt(Flur2.TimVerbraucher3_UP)
            If VariableTyp = "TIMLicht4UP" Then Return CInt(Flur2.TimVerbraucher4_UP)
            If VariableTyp = "LDRLicht1UP" Then Return Flur2.LDRVerbraucher1_UP
            If VariableTyp = "LDRLicht2UP" Then Return Flur2.LDRVerbraucher2_UP
            If VariableTyp = "LDRLicht3UP" Then Return Flur2.LDRVerbraucher3_UP
            If VariableTyp = "LDRLicht4UP" Then Return Flur2.LDRVerbraucher4_UP
            If VariableTyp = "TIMLicht1_DOWN" Then Return CInt(Flur2.TimVerbraucher1_DOWN)
            If VariableTyp = "TIMLicht2_DOWN" Then Return CInt(Flur2.TimVerbraucher2_DOWN)
            If VariableTyp = "TIMLicht3_DOWN" Then Return CInt(Flur2.TimVerbraucher3_DOWN)
            If VariableTyp = "TIMLicht4_DOWN" Then Return CInt(Flur2.TimVerbraucher4_DOWN)
            If VariableTyp = "LDRLicht1_DOWN" Then Return Flur2.LDRVerbraucher1_DOWN
            If VariableTyp = "LDRLicht2_DOWN" Then Return Flur2.LDRVerbraucher2_DOWN
            If VariableTyp = "LDRLicht3_DOWN" Then Return Flur2.LDRVerbraucher3_DOWN
            If VariableTyp = "LDRLicht4_DOWN" Then Return Flur2.LDRVerbraucher4_DOWN
            If VariableTyp = "TIM_STATE1" Then Return Flur2.TimVerbraucher1
            If VariableTyp = "TIM_STATE2" Then Return Flur2.TimVerbraucher2
            If VariableTyp = "TIM_STATE3" Then Return Flur2.TimVerbraucher3
            If VariableTyp = "TIM_STATE4" Then Return Flur2.TimVerbraucher4
            If VariableTyp = "LDR_STATE1" Then Return Flur2.LDRVerbraucher1
            If VariableTyp = "LDR_STATE2" Then Return Flur2.LDRVerbraucher2
            If VariableTyp = "LDR_STATE3" Then Return Flur2.LDRVerbraucher3
            ' LDR_STATE4 is the last key of Flur2. For an unknown key, this branch runs all 50 key
            ' comparisons after 13 room comparisons and then returns 0.
            If VariableTyp = "LDR_STATE4" Then Return Flur2.LDRVerbraucher4

        ElseIf ZimmerNamen(ValueChmbr) = "Aussenbeleuchtung" Then 'abbfragen welche Raumvariable aus nehem soll
            ' The room text "Aussenbeleuchtung" selects the variable Aussenlicht. Here the TAST
            ' and ButtonSwitchText keys come after the light keys. This changes no result, because
            ' each key text is unique, and this room still answers the full set of 50 keys.
            If VariableTyp = "DimmCard" Then Return Aussenlicht.DimmCardAllowed
            ' "Aussenbeleuchtung" is the fourteenth room comparison and reads Aussenlicht. The
            ' first 13 keys, DimmCard to TIMsingle2, sit at the same positions as in the other
            ' full rooms, and from here on the order differs.
            If VariableTyp = "TimUp1" Then Return CInt(Aussenlicht.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Aussenlicht.TimeUp2)
            If VariableTyp = "TimDown1" Then Return CInt(Aussenlicht.TimDown1)
            If VariableTyp = "TimDown2" Then Return CInt(Aussenlicht.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Aussenlicht.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Aussenlicht.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Aussenlicht.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Aussenlicht.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Aussenlicht.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Aussenlicht.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Aussenlicht.TimsingleUse1
            If VariableTyp = "TIMsingle2" Then Return Aussenlicht.TimsingleUse2
            ' In this branch the TIMLicht keys follow TIMsingle2 directly. "TIMLicht1" is
            ' therefore key test 14 here but 19 in Arbeitszimmer, and the field it returns is
            ' still TimVerbraucher1, here of Aussenlicht.
            If VariableTyp = "TIMLicht1" Then Return Aussenlicht.TimVerbraucher1
            If VariableTyp = "TIMLicht2" Then Return Aussenlicht.TimVerbraucher2
            If VariableTyp = "TIMLicht3" Then Return Aussenlicht.TimVerbraucher3
            If VariableTyp = "TIMLicht4" Then Return Aussenlicht.TimVerbraucher4
            If VariableTyp = "LDRLicht1" Then Return Aussenlicht.LDRVerbraucher1
            If VariableTyp = "LDRLicht2" Then Return Aussenlicht.LDRVerbraucher2
            If VariableTyp = "LDRLicht3" Then Return Aussenlicht.LDRVerbraucher3
            If VariableTyp = "LDRLicht4" Then Return Aussenlicht.LDRVerbraucher4
            If VariableTyp = "TIMLicht1UP" Then Return CInt(Aussenlicht.TimVerbraucher1_UP)
            If VariableTyp = "TIMLicht2UP" Then Return CInt(Aussenlicht.TimVerbraucher2_UP)
            If VariableTyp = "TIMLicht3UP" Then Return CInt(Aussenlicht.TimVerbraucher3_UP)
            If VariableTyp = "TIMLicht4UP" Then Return CInt(Aussenlicht.TimVerbraucher4_UP)
            If VariableTyp = "LDRLicht1UP" Then Return Aussenlicht.LDRVerbraucher1_UP
            If VariableTyp = "LDRLicht2UP" Then Return Aussenlicht.LDRVerbraucher2_UP
            If VariableTyp = "LDRLicht3UP" Then Return Aussenlicht.LDRVerbraucher3_UP
            If VariableTyp = "LDRLicht4UP" Then Return Aussenlicht.LDRVerbraucher4_UP
            ' TIMLicht1_DOWN is key test 30 in this branch and returns
            ' CInt(Aussenlicht.TimVerbraucher1_DOWN). A stored 14.5 gives 14.
            If VariableTyp = "TIMLicht1_DOWN" Then Return CInt(Aussenlicht.TimVerbraucher1_DOWN)
            If VariableTyp = "TIMLicht2_DOWN" Then Return CInt(Aussenlicht.TimVerbraucher2_DOWN)
            If VariableTyp = "TIMLicht3_DOWN" Then Return CInt(Aussenlicht.TimVerbraucher3_DOWN)
            If VariableTyp = "TIMLicht4_DOWN" Then Return CInt(Aussenlicht.TimVerbraucher4_DOWN)
            If VariableTyp = "LDRLicht1_DOWN" Then Return Aussenlicht.LDRVerbraucher1_DOWN
            If VariableTyp = "LDRLicht2_DOWN" Then Return Aussenlicht.LDRVerbraucher2_DOWN
            If VariableTyp = "LDRLicht3_DOWN" Then Return Aussenlicht.LDRVerbraucher3_DOWN
            If VariableTyp = "LDRLicht4_DOWN" Then Return Aussenlicht.LDRVerbraucher4_DOWN
            ' The four TAST keys are key tests 38 to 41 here instead of 14 to 17. A "TAST1"
            ' request for this room therefore costs 14 room comparisons and 38 key comparisons, 52
            ' in all.
            If VariableTyp = "TAST1" Then Return Aussenlicht.TAST1
            If VariableTyp = "TAST2" Then Return Aussenlicht.TAST2
            If VariableTyp = "TAST3" Then Return Aussenlicht.TAST3
            If VariableTyp = "TAST4" Then Return Aussenlicht.TAST4
            ' ButtonSwitchText is key test 42 in this branch. It is still the only key that reads
            ' ValueObjkt, and it still applies CInt to the entry.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Aussenlicht.ButtonSwitchText(ValueObjkt))
            ' The state keys return to the common order. TIM_STATE1 to TIM_STATE4 are key tests 43
            ' to 46, and LDR_STATE1 to LDR_STATE4 are tests 47 to 50, the same positions as in the
            ' full rooms.
            If VariableTyp = "TIM_STATE1" Then Return Aussenlicht.TimVerbraucher1
            If VariableTyp = "TIM_STATE2" Then Return Aussenlicht.TimVerbraucher2
            If VariableTyp = "TIM_STATE3" Then Return Aussenlicht.TimVerbraucher3
            If VariableTyp = "TIM_STATE4" Then Return Aussenlicht.TimVerbraucher4
            If VariableTyp = "LDR_STATE1" Then Return Aussenlicht.LDRVerbraucher1
            If VariableTyp = "LDR_STATE2" Then Return Aussenlicht.LDRVerbraucher2
            If VariableTyp = "LDR_STATE3" Then Return Aussenlicht.LDRVerbraucher3
            If VariableTyp = "LDR_STATE4" Then Return Aussenlicht.LDRVerbraucher4

        ElseIf ZimmerNamen(ValueChmbr) = "Zusatz" Then 'abbfragen welche Raumvariable aus nehem soll
            ' Zusatz offers only the 18 keys from DimmCard to ButtonSwitchText. Every TIMLicht,
            ' LDRLicht, UP, _DOWN and _STATE key therefore falls through and returns the default 0
            ' for this room. A full room such as Arbeitszimmer answers 50 keys: 18 general keys
            ' plus 32 light keys, made of 4 each of TIMLicht, LDRLicht, TIMLichtUP, LDRLichtUP,
            ' TIMLicht_DOWN, LDRLicht_DOWN, TIM_STATE and LDR_STATE.
            If VariableTyp = "DimmCard" Then Return Zusatz.DimmCardAllowed
            ' "Zusatz" is the fifteenth room comparison. Its branch holds the 18 general keys in
            ' the same order as Arbeitszimmer, so "DimmCard" returns Zusatz.DimmCardAllowed on the
            ' first key test.
            If VariableTyp = "TimUp1" Then Return CInt(Zusatz.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Zusatz.TimeUp2)
            If VariableTyp = "TimDown1" Then Return CInt(Zusatz.TimDown1)
            If VariableTyp = "TimDown2" Then Return CInt(Zusatz.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Zusatz.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Zusatz.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Zusatz.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Zusatz.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Zusatz.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Zusatz.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Zusatz.TimsingleUse1
            If VariableTyp = "TIMsingle2" Then Return Zusatz.TimsingleUse2
            If VariableTyp = "TAST1" Then Return Zusatz.TAST1
            If VariableTyp = "TAST2" Then Return Zusatz.TAST2
            If VariableTyp = "TAST3" Then Return Zusatz.TAST3
            If VariableTyp = "TAST4" Then Return Zusatz.TAST4
            ' ButtonSwitchText is the last key of Zusatz. A request for "TIM_STATE1" in this room
            ' runs 15 room comparisons and 18 failed key comparisons, then reaches End If and
            ' returns 0.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Zusatz.ButtonSwitchText(ValueObjkt))
        ElseIf ZimmerNamen(ValueChmbr) = "Torsysteme" Then 'abbfragen welche Raumvariable aus nehem soll
            ' The room text "Torsysteme" selects the variable Tore. It has the same 18-key set as
            ' Zusatz, so every light key returns 0 here as well.
            If VariableTyp = "DimmCard" Then Return Tore.DimmCardAllowed
            ' "Torsysteme" is the sixteenth room comparison. DimmCard here returns
            ' Tore.DimmCardAllowed on the first key test.
            If VariableTyp = "TimUp1" Then Return CInt(Tore.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Tore.TimeUp2)
            If VariableTyp = "TimDown1" Then Return CInt(Tore.TimDown1)
            If VariableTyp = "TimDown2" Then Return CInt(Tore.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Tore.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Tore.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Tore.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Tore.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Tore.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Tore.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Tore.TimsingleUse1
            If VariableTyp = "TIMsingle2" Then Return Tore.TimsingleUse2
            If VariableTyp = "TAST1" Then Return Tore.TAST1
            If VariableTyp = "TAST2" Then Return Tore.TAST2
            If VariableTyp = "TAST3" Then Return Tore.TAST3
            If VariableTyp = "TAST4" Then Return Tore.TAST4
            ' ButtonSwitchText closes the Tore branch. A key from the light block, such as
            ' "LDRLicht2", costs 16 room comparisons and 18 failed key comparisons and returns 0.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Tore.ButtonSwitchText(ValueObjkt))
        ElseIf ZimmerNamen(ValueChmbr) = "Zimmer 1" Then 'abbfragen welche Raumvariable aus nehem soll
            ' "Zimmer 1" is also the end of "Schlafzimmer 1" and "Kinderzimmer 1". Because =
            ' compares whole strings, this branch cannot catch those rooms, and placing it after
            ' them is not what keeps them apart.
            If VariableTyp = "DimmCard" Then Return Zimmer1.DimmCardAllowed
            ' "Zimmer 1" is the seventeenth room comparison and reads Zimmer1. Unlike Zusatz and
            ' Torsysteme just before it, this branch again holds all 50 keys.
            If VariableTyp = "TimUp1" Then Return CInt(Zimmer1.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Zimmer1.TimeUp2)
            If VariableTyp = "TimDown1" Then Return CInt(Zimmer1.TimDown1)
            If VariableTyp = "TimDown2" Then Return CInt(Zimmer1.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Zimmer1.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Zimmer1.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Zimmer1.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Zimmer1.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Zimmer1.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Zimmer1.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Zimmer1.TimsingleUse1
            If VariableTyp = "TIMsingle2" Then Return Zimmer1.TimsingleUse2
            If VariableTyp = "TAST1" Then Return Zimmer1.TAST1
            If VariableTyp = "TAST2" Then Return Zimmer1.TAST2
            If VariableTyp = "TAST3" Then Return Zimmer1.TAST3
            If VariableTyp = "TAST4" Then Return Zimmer1.TAST4
            ' For Zimmer1 a button request costs 17 room comparisons and 18 key comparisons before
            ' CInt(Zimmer1.ButtonSwitchText(ValueObjkt)) is evaluated.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Zimmer1.ButtonSwitchText(ValueObjkt))
            If VariableTyp = "TIMLicht1" Then Return Zimmer1.TimVerbraucher1
            If VariableTyp = "TIMLicht2" Then Return Zimmer1.TimVerbraucher2
            If VariableTyp = "TIMLicht3" Then Return Zimmer1.TimVerbraucher3
            If VariableTyp = "TIMLicht4" Then Return Zimmer1.TimVerbraucher4
            If VariableTyp = "LDRLicht1" Then Return Zimmer1.LDRVerbraucher1
            If VariableTyp = "LDRLicht2" Then Return Zimmer1.LDRVerbraucher2
            If VariableTyp = "LDRLicht3" Then Return Zimmer1.LDRVerbraucher3
            If VariableTyp = "LDRLicht4" Then Return Zimmer1.LDRVerbraucher4
            If VariableTyp = "TIMLicht1UP" Then Return CInt(Zimmer1.TimVerbraucher1_UP)
            If VariableTyp = "TIMLicht2UP" Then Return CInt(Zimmer1.TimVerbraucher2_UP)
            If VariableTyp = "TIMLicht3UP" Then Return CInt(Zimmer1.TimVerbraucher3_UP)
            If VariableTyp = "TIMLicht4UP" Then Return CInt(Zimmer1.TimVerbraucher4_UP)
            If VariableTyp = "LDRLicht1UP" Then Return Zimmer1.LDRVerbraucher1_UP
            If VariableTyp = "LDRLicht2UP" Then Return Zimmer1.LDRVerbraucher2_UP
            If VariableTyp = "LDRLicht3UP" Then Return Zimmer1.LDRVerbraucher3_UP
            If VariableTyp = "LDRLicht4UP" Then Return Zimmer1.LDRVerbraucher4_UP
            If VariableTyp = "TIMLicht1_DOWN" Then Return CInt(Zimmer1.TimVerbraucher1_DOWN)
            If VariableTyp = "TIMLicht2_DOWN" Then Return CInt(Zimmer1.TimVerbraucher2_DOWN)
            If VariableTyp = "TIMLicht3_DOWN" Then Return CInt(Zimmer1.TimVerbraucher3_DOWN)
            If VariableTyp = "TIMLicht4_DOWN" Then Return CInt(Zimmer1.TimVerbraucher4_DOWN)
            If VariableTyp = "LDRLicht1_DOWN" Then Return Zimmer1.LDRVerbraucher1_DOWN
            If VariableTyp = "LDRLicht2_DOWN" Then Return Zimmer1.LDRVerbraucher2_DOWN
            If VariableTyp = "LDRLicht3_DOWN" Then Return Zimmer1.LDRVerbraucher3_DOWN
            If VariableTyp = "LDRLicht4_DOWN" Then Return Zimmer1.LDRVerbraucher4_DOWN
            If VariableTyp = "TIM_STATE1" Then Return Zimmer1.TimVerbraucher1
            If VariableTyp = "TIM_STATE2" Then Return Zimmer1.TimVerbraucher2
            If VariableTyp = "TIM_STATE3" Then Return Zimmer1.TimVerbraucher3
            If VariableTyp = "TIM_STATE4" Then Return Zimmer1.TimVerbraucher4
            If VariableTyp = "LDR_STATE1" Then Return Zimmer1.LDRVerbraucher1
            If VariableTyp = "LDR_STATE2" Then Return Zimmer1.LDRVerbraucher2
            If VariableTyp = "LDR_STATE3" Then Return Zimmer1.LDRVerbraucher3
            ' LDR_STATE4 closes the Zimmer1 branch. A key not matched here skips the "Zimmer 2"
            ' test and returns 0.
            If VariableTyp = "LDR_STATE4" Then Return Zimmer1.LDRVerbraucher4

        ElseIf ZimmerNamen(ValueChmbr) = "Zimmer 2" Then 'abbfragen welche Raumvariable aus nehem soll
            ' This is the last room branch. Any ZimmerNamen text not spelt exactly like one of the
            ' eighteen room names leaves the If without a Return, so every key yields 0.
            If VariableTyp = "DimmCard" Then Return Zimmer2.DimmCardAllowed
            ' "Zimmer 2" is the eighteenth and last room comparison, so every call for this room
            ' first rejects all seventeen other names.
            If VariableTyp = "TimUp1" Then Return CInt(Zimmer2.TimeUp1)
            If VariableTyp = "TimUp2" Then Return CInt(Zimmer2.TimeUp2)
            If VariableTyp = "TimDown1" Then Return CInt(Zimmer2.TimDown1)
            If VariableTyp = "TimDown2" Then Return CInt(Zimmer2.TimDown2)
            If VariableTyp = "LDRUp1" Then Return Zimmer2.LDRUp1
            If VariableTyp = "LDRUp2" Then Return Zimmer2.LDRUp2
            If VariableTyp = "LDRDown1" Then Return Zimmer2.LDRDown1
            If VariableTyp = "LDRDown2" Then Return Zimmer2.LDRDown2
            If VariableTyp = "LDRsingle1" Then Return Zimmer2.LDRsingleUse1
            If VariableTyp = "LDRsingle2" Then Return Zimmer2.LDRsingleUse2
            If VariableTyp = "TIMsingle1" Then Return Zimmer2.TimsingleUse1
            If VariableTyp = "TIMsingle2" Then Return Zimmer2.TimsingleUse2
            If VariableTyp = "TAST1" Then Return Zimmer2.TAST1
            If VariableTyp = "TAST2" Then Return Zimmer2.TAST2
            If VariableTyp = "TAST3" Then Return Zimmer2.TAST3
            If VariableTyp = "TAST4" Then Return Zimmer2.TAST4
            ' For Zimmer2 with ValueObjkt 1, this line returns CInt(Zimmer2.ButtonSwitchText(1)).
            ' An entry "42" gives 42.
            If VariableTyp = "ButtonSwitchText" Then Return CInt(Zimmer2.ButtonSwitchText(ValueObjkt))
            If VariableTyp = "TIMLicht1" Then Return Zimmer2.TimVerbraucher1
            If VariableTyp = "TIMLicht2" Then Return Zimmer2.TimVerbraucher2
            If VariableTyp = "TIMLicht3" Then Return Zimmer2.TimVerbraucher3
            If VariableTyp = "TIMLicht4" Then Return Zimmer2.TimVerbraucher4
            If VariableTyp = "LDRLicht1" Then Return Zimmer2.LDRVerbraucher1
            If VariableTyp = "LDRLicht2" Then Return Zimmer2.LDRVerbraucher2
            If VariableTyp = "LDRLicht3" Then Return Zimmer2.LDRVerbraucher3
            If VariableTyp = "LDRLicht4" Then Return Zimmer2.LDRVerbraucher4
            If VariableTyp = "TIMLicht1UP" Then Return CInt(Zimmer2.TimVerbraucher1_UP)
            If VariableTyp = "TIMLicht2UP" Then Return CInt(Zimmer2.TimVerbraucher2_UP)
            If VariableTyp = "TIMLicht3UP" Then Return CInt(Zimmer2.TimVerbraucher3_UP)
            If VariableTyp = "TIMLicht4UP" Then Return CInt(Zimmer2.TimVerbraucher4_UP)
            If VariableTyp = "LDRLicht1UP" Then Return Zimmer2.LDRVerbraucher1_UP
            If VariableTyp = "LDRLicht2UP" Then Return Zimmer2.LDRVerbraucher2_UP
            If VariableTyp = "LDRLicht3UP" Then Return Zimmer2.LDRVerbraucher3_UP
            If VariableTyp = "LDRLicht4UP" Then Return Zimmer2.LDRVerbraucher4_UP
            If VariableTyp = "TIMLicht1_DOWN" Then Return CInt(Zimmer2.TimVerbraucher1_DOWN)
            If VariableTyp = "TIMLicht2_DOWN" Then Return CInt(Zimmer2.TimVerbraucher2_DOWN)
            If VariableTyp = "TIMLicht3_DOWN" Then Return CInt(Zimmer2.TimVerbraucher3_DOWN)
            If VariableTyp = "TIMLicht4_DOWN" Then Return CInt(Zimmer2.TimVerbraucher4_DOWN)
            If VariableTyp = "LDRLicht1_DOWN" Then Return Zimmer2.LDRVerbraucher1_DOWN
            If VariableTyp = "LDRLicht2_DOWN" Then Return Zimmer2.LDRVerbraucher2_DOWN
            If VariableTyp = "LDRLicht3_DOWN" Then Return Zimmer2.LDRVerbraucher3_DOWN
            If VariableTyp = "LDRLicht4_DOWN" Then Return Zimmer2.LDRVerbraucher4_DOWN
            If VariableTyp = "TIM_STATE1" Then Return Zimmer2.TimVerbraucher1
            If VariableTyp = "TIM_STATE2" Then Return Zimmer2.TimVerbraucher2
            If VariableTyp = "TIM_STATE3" Then Return Zimmer2.TimVerbraucher3
            If VariableTyp = "TIM_STATE4" Then Return Zimmer2.TimVerbraucher4
            If VariableTyp = "LDR_STATE1" Then Return Zimmer2.LDRVerbraucher1
            If VariableTyp = "LDR_STATE2" Then Return Zimmer2.LDRVerbraucher2
            If VariableTyp = "LDR_STATE3" Then Return Zimmer2.LDRVerbraucher3
            ' LDR_STATE4 of Zimmer2 is the costliest successful lookup in the function: 18 room
            ' comparisons and 50 key comparisons, 68 in all. An unknown key for this room runs the
            ' same 68 comparisons and then returns 0.
            If VariableTyp = "LDR_STATE4" Then Return Zimmer2.LDRVerbraucher4

        End If

    End Function
End Class
