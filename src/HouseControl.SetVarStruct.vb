Partial Public Class HouseControl
   Inherits System.Windows.Forms.Form

#Region "SetVar"
   ''' <summary>
   ''' Writes one setting into the room object picked by ValueChmbr. Neither the room nor the
   ''' caption slot is a parameter: ZimmerNamen(ValueChmbr) picks the room and ValueObjkt picks the
   ''' caption slot, both read when the call runs, so the caller must set them first. Every key
   ''' except "ButtonSwitchText" stores setNbr and ignores setText, and "ButtonSwitchText" stores
   ''' setText and ignores setNbr. This method checks no range, so whatever Integer arrives,
   ''' including zero or a negative number, is passed on as is.
   ''' </summary>
   Public Function SetVarStructNmbr(ByVal setNbr As Integer, ByVal VariableTyp As String, ByVal setText As String)

      Dim test As Object
      Dim j As Integer = 0

      ' The room is matched by comparing the whole display name with =, so spaces, digits and the
      ' umlaut in "Küche" must match exactly. The match also follows the file's Option Compare
      ' setting. Each ElseIf reads ZimmerNamen(ValueChmbr) again until one name is equal. The 18
      ' names are all different, so the branch order does not change which room is written. A name
      ' that matches none of them reaches the empty outer Else and nothing is stored.
      If ZimmerNamen(ValueChmbr) = "Arbeitszimmer" Then
         ' The keys are compared literally and their spelling is not uniform, so a caller must use
         ' exactly these strings. For example, "TimUp1" uses the short form while the field is
         ' TimeUp1. "TIMLicht1UP" has no underscore while "TIMLicht1_DOWN" has one. "TIM_STATE1"
         ' uses an underscore but writes the field with no suffix. A full room knows 38 keys: 1
         ' DimmCard, 4 timer values, 4 single-use flags, 4 TAST, 1 caption, and 8 each of _UP,
         ' _DOWN and state.
         If VariableTyp = "DimmCard" Then
            ' DimmCard is the only key whose name differs from its field by the "Allowed" suffix.
            ' A search for the key string alone will not find this field.
            Arbeitszimmer.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            ' The key says "TimUp" but the field is spelt TimeUp. The down keys below keep
            ' "TimDown" for both key and field, so renaming one pair does not carry over to the
            ' other.
            Arbeitszimmer.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            ' TimeUp2 is a separate field from TimeUp1, so a "TimUp2" call changes only this one
            ' and leaves TimeUp1, TimDown1 and TimDown2 as they were. With Arbeitszimmer selected
            ' the call makes one room comparison and three key comparisons (DimmCard, TimUp1,
            ' TimUp2) before it stores setNbr here.
            Arbeitszimmer.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            ' Key and field share the spelling TimDown here, unlike the up timers just above.
            Arbeitszimmer.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            ' TimDown2 and TimeUp2 share the number 2 but are written by different calls. Neither
            ' store reads the other field, so the two calls may come in either order. Setting both
            ' needs two calls with the same ValueChmbr.
            Arbeitszimmer.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            ' The key "LDRsingle1" maps to the field LDRsingleUse1. The "Use" part exists only on
            ' the field side.
            Arbeitszimmer.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            ' The ending "single2" appears in both "LDRsingle2" and "TIMsingle2". Only the LDR or
            ' TIM prefix decides whether LDRsingleUse2 or TimsingleUse2 is written. "LDRsingle2"
            ' is the seventh key tested in this block.
            Arbeitszimmer.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            ' The key is written "TIMsingle" in capitals but the field is "Timsingle". Both the
            ' case and the added "Use" differ, so the key cannot be built from the field name by
            ' simple rules.
            Arbeitszimmer.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            ' Under a binary Option Compare, a key sent as "Timsingle2" matches neither this test
            ' nor any other and is dropped. Only a text comparison would let that mixed-case
            ' spelling reach this line.
            Arbeitszimmer.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            ' TAST1 to TAST4 are the four push-button values of the room. Each key writes only its
            ' own number, and the other three keep their previous values.
            Arbeitszimmer.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            ' Zero is stored like any other value. "TAST2" with setNbr = 0 leaves TAST2 at 0, so a
            ' caller cannot pass 0 to mean "keep the old value". The same holds for every numeric
            ' key in every room block.
            Arbeitszimmer.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            ' "TAST3" is the twelfth key tested. With Arbeitszimmer selected that makes 1 + 12 =
            ' 13 string comparisons before this store.
            Arbeitszimmer.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            ' The button keys stop at four. A key such as "TAST5" passes every test in the block,
            ' including the 24 consumer keys below, and ends in the empty Else with nothing
            ' stored.
            Arbeitszimmer.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            ' Only this key uses setText. The caption goes into ButtonSwitchText at index
            ' ValueObjkt, so which button gets the text depends on ValueObjkt at call time, not on
            ' setNbr. Calling with a stale ValueObjkt overwrites the caption of whichever button
            ' that index points to.
            Arbeitszimmer.ButtonSwitchText(ValueObjkt) = setText
         ElseIf VariableTyp = "TIMLicht1UP" Then
            ' The _UP keys for timed consumers have no underscore before "UP" ("TIMLicht1UP"),
            ' while the _DOWN keys further down do ("TIMLicht1_DOWN"). A key built by one pattern
            ' for both will miss one group.
            Arbeitszimmer.TimVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "TIMLicht2UP" Then
            ' For all four TIMLicht UP keys the digit in the key equals the digit in the field.
            ' "TIMLicht2UP" writes TimVerbraucher2_UP and leaves consumers 1, 3 and 4 untouched.
            Arbeitszimmer.TimVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "TIMLicht3UP" Then
            ' "TIMLicht3UP" is key 17. A key written with an underscore, such as "TIMLicht3_UP",
            ' matches neither this test nor "TIMLicht3_DOWN" and is dropped.
            Arbeitszimmer.TimVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "TIMLicht4UP" Then
            ' TimVerbraucher4_UP is the last timed UP field. The next four tests move from the TIM
            ' consumers to the LDR consumers.
            Arbeitszimmer.TimVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "LDRLicht1UP" Then
            ' The LDR _UP keys follow the same no-underscore pattern as the TIM _UP keys.
            ' "LDRLicht1UP" writes LDRVerbraucher1_UP.
            Arbeitszimmer.LDRVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "LDRLicht2UP" Then
            ' "LDRLicht2UP" writes only LDRVerbraucher2_UP. The TIM field with the same number,
            ' TimVerbraucher2_UP, is a different field and keeps its value.
            Arbeitszimmer.LDRVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "LDRLicht3UP" Then
            ' With Arbeitszimmer selected, "LDRLicht3UP" is reached after 1 room comparison and 21
            ' key comparisons, so this store follows 22 tests.
            Arbeitszimmer.LDRVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "LDRLicht4UP" Then
            ' LDRVerbraucher4_UP closes the eight UP keys, which are keys 15 to 22 of the 38.
            Arbeitszimmer.LDRVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "TIMLicht1_DOWN" Then
            ' From here on the key carries an underscore before DOWN, matching the field suffix
            ' _DOWN.
            Arbeitszimmer.TimVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht2_DOWN" Then
            ' "TIMLicht2_DOWN" writes TimVerbraucher2_DOWN. Its neighbours TimVerbraucher2_UP and
            ' the plain TimVerbraucher2 are written only by "TIMLicht2UP" and "TIM_STATE2".
            Arbeitszimmer.TimVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht3_DOWN" Then
            ' This is key 25 of 38. "TIMLicht3DOWN" sent without the underscore matches nothing in
            ' this block. That mirrors the UP keys, where adding an underscore is what makes the
            ' match fail.
            Arbeitszimmer.TimVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht4_DOWN" Then
            ' TimVerbraucher4_DOWN ends the timed DOWN group, which is keys 23 to 26.
            Arbeitszimmer.TimVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht1_DOWN" Then
            ' The LDR _DOWN keys mirror the TIM _DOWN keys one to one. Key number n writes
            ' LDRVerbraucher n _DOWN.
            Arbeitszimmer.LDRVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht2_DOWN" Then
            ' "LDRLicht2_DOWN" is key 28. With Arbeitszimmer selected it is stored after 1 + 28 =
            ' 29 string comparisons.
            Arbeitszimmer.LDRVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht3_DOWN" Then
            ' LDRVerbraucher3_DOWN changes alone. LDRVerbraucher3_UP and LDRVerbraucher3 keep
            ' whatever earlier calls stored in them.
            Arbeitszimmer.LDRVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht4_DOWN" Then
            ' This is the last of the eight DOWN keys, 23 to 30. The eight state keys that follow,
            ' 31 to 38, use "_STATE" and a trailing digit instead of "Licht".
            Arbeitszimmer.LDRVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "TIM_STATE1" Then
            ' "TIM_STATE1" writes TimVerbraucher1, the field with no _UP or _DOWN suffix. So each
            ' timed consumer has three separate fields, and this key touches only the plain one.
            Arbeitszimmer.TimVerbraucher1 = setNbr
         ElseIf VariableTyp = "TIM_STATE2" Then
            ' "TIM_STATE2" writes the plain TimVerbraucher2. Each call stores one field, so giving
            ' all three fields of consumer 2 new values takes three calls: "TIMLicht2UP",
            ' "TIMLicht2_DOWN" and "TIM_STATE2".
            Arbeitszimmer.TimVerbraucher2 = setNbr
         ElseIf VariableTyp = "TIM_STATE3" Then
            ' This is key 33. The digit moves between key forms: in "TIMLicht3UP" it sits in the
            ' middle and in "TIM_STATE3" at the end, yet both keys address consumer 3.
            Arbeitszimmer.TimVerbraucher3 = setNbr
         ElseIf VariableTyp = "TIM_STATE4" Then
            ' TimVerbraucher4 is the last timed field of the block. The four tests after it handle
            ' the LDR state fields.
            Arbeitszimmer.TimVerbraucher4 = setNbr
         ElseIf VariableTyp = "LDR_STATE1" Then
            ' "LDR_STATE1" writes LDRVerbraucher1, the plain field next to LDRVerbraucher1_UP and
            ' LDRVerbraucher1_DOWN. This key leaves those two unchanged.
            Arbeitszimmer.LDRVerbraucher1 = setNbr
         ElseIf VariableTyp = "LDR_STATE2" Then
            ' "LDR_STATE2" is key 36. With Arbeitszimmer selected it is reached after 1 + 36 = 37
            ' string comparisons.
            Arbeitszimmer.LDRVerbraucher2 = setNbr
         ElseIf VariableTyp = "LDR_STATE3" Then
            ' LDRVerbraucher3 is written here and by no other key of this block.
            Arbeitszimmer.LDRVerbraucher3 = setNbr
         ElseIf VariableTyp = "LDR_STATE4" Then
            ' A key not listed above reaches the empty Else. A misspelt or unknown key therefore
            ' leaves every field of the room as it was and raises no error, so the caller gets no
            ' sign that nothing was stored.
            Arbeitszimmer.LDRVerbraucher4 = setNbr
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Küche" Then
         ' The display name "Küche" with umlaut selects the object Kueche. The key table is the
         ' same 38 keys as for Arbeitszimmer, and a change to one room's keys has to be repeated
         ' in every room block.
         If VariableTyp = "DimmCard" Then
            ' With ValueChmbr naming "Küche", the outer chain fails once on "Arbeitszimmer" and
            ' then matches. "DimmCard" is the first key tested, so this store follows 2 + 1 = 3
            ' comparisons.
            Kueche.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            ' "TimUp1" here writes Kueche.TimeUp1 only. The Arbeitszimmer field of the same name
            ' is not touched, because each room block names its own object.
            Kueche.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Kueche.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            ' Example: setNbr = -5 with "TimDown1" stores -5 in Kueche.TimDown1, because no range
            ' check stands between the key match and the store.
            Kueche.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Kueche.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            Kueche.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Kueche.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            Kueche.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Kueche.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            ' "TAST1" for Küche is key 10, reached after 2 + 10 = 12 comparisons.
            Kueche.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Kueche.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Kueche.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            Kueche.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            ' The caption slot is again chosen by ValueObjkt, here inside Kueche.ButtonSwitchText.
            Kueche.ButtonSwitchText(ValueObjkt) = setText
         ElseIf VariableTyp = "TIMLicht1UP" Then
            ' After the caption key this block continues with the 24 consumer keys in the same
            ' order as Arbeitszimmer: TIM UP, LDR UP, TIM DOWN, LDR DOWN, TIM state, LDR state.
            Kueche.TimVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "TIMLicht2UP" Then
            Kueche.TimVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "TIMLicht3UP" Then
            Kueche.TimVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "TIMLicht4UP" Then
            Kueche.TimVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "LDRLicht1UP" Then
            Kueche.LDRVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "LDRLicht2UP" Then
            Kueche.LDRVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "LDRLicht3UP" Then
            Kueche.LDRVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "LDRLicht4UP" Then
            Kueche.LDRVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "TIMLicht1_DOWN" Then
            Kueche.TimVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht2_DOWN" Then
            Kueche.TimVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht3_DOWN" Then
            Kueche.TimVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht4_DOWN" Then
            Kueche.TimVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht1_DOWN" Then
            Kueche.LDRVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht2_DOWN" Then
            Kueche.LDRVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht3_DOWN" Then
            Kueche.LDRVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht4_DOWN" Then
            Kueche.LDRVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "TIM_STATE1" Then
            ' Kueche.TimVerbraucher1 is set only by "TIM_STATE1". "TIMLicht1UP" and
            ' "TIMLicht1_DOWN" write its _UP and _DOWN siblings above.
            Kueche.TimVerbraucher1 = setNbr
         ElseIf VariableTyp = "TIM_STATE2" Then
            Kueche.TimVerbraucher2 = setNbr
         ElseIf VariableTyp = "TIM_STATE3" Then
            Kueche.TimVerbraucher3 = setNbr
         ElseIf VariableTyp = "TIM_STATE4" Then
            Kueche.TimVerbraucher4 = setNbr
         ElseIf VariableTyp = "LDR_STATE1" Then
            Kueche.LDRVerbraucher1 = setNbr
         ElseIf VariableTyp = "LDR_STATE2" Then
            Kueche.LDRVerbraucher2 = setNbr
         ElseIf VariableTyp = "LDR_STATE3" Then
            Kueche.LDRVerbraucher3 = setNbr
         ElseIf VariableTyp = "LDR_STATE4" Then
            ' This is the 38th and last Küche key, costing 2 + 38 = 40 comparisons. An unknown key
            ' sent for Küche costs the same 40 comparisons before it reaches the empty Else.
            Kueche.LDRVerbraucher4 = setNbr
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Esszimmer" Then
         ' "Esszimmer" selects Esszimmer, with the same 38 keys and the same spelling rules as the
         ' first block.
         If VariableTyp = "DimmCard" Then
            ' "Esszimmer" is the third room name tested, so even the first key here is reached
            ' after 3 + 1 = 4 comparisons.
            Esszimmer.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            Esszimmer.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Esszimmer.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            Esszimmer.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Esszimmer.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            ' LDRsingleUse1 is key 6. Esszimmer.LDRsingleUse1 and Esszimmer.TimsingleUse1 (key 8)
            ' are separate stores that never affect each other.
            Esszimmer.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Esszimmer.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            Esszimmer.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Esszimmer.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            Esszimmer.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Esszimmer.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Esszimmer.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            Esszimmer.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            ' With ValueObjkt at 2 the text lands at index 2 of Esszimmer's captions. Moving
            ' ValueObjkt to 3 before the next call fills index 3. setNbr is not read on this path,
            ' so any number may accompany the caption.
            Esszimmer.ButtonSwitchText(ValueObjkt) = setText
         ElseIf VariableTyp = "TIMLicht1UP" Then
            Esszimmer.TimVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "TIMLicht2UP" Then
            Esszimmer.TimVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "TIMLicht3UP" Then
            Esszimmer.TimVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "TIMLicht4UP" Then
            Esszimmer.TimVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "LDRLicht1UP" Then
            Esszimmer.LDRVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "LDRLicht2UP" Then
            Esszimmer.LDRVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "LDRLicht3UP" Then
            Esszimmer.LDRVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "LDRLicht4UP" Then
            Esszimmer.LDRVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "TIMLicht1_DOWN" Then
            Esszimmer.TimVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht2_DOWN" Then
            Esszimmer.TimVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht3_DOWN" Then
            Esszimmer.TimVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht4_DOWN" Then
            ' "TIMLicht4_DOWN" is key 26. For Esszimmer that is 3 + 26 = 29 comparisons before
            ' this store.
            Esszimmer.TimVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht1_DOWN" Then
            Esszimmer.LDRVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht2_DOWN" Then
            Esszimmer.LDRVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht3_DOWN" Then
            Esszimmer.LDRVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht4_DOWN" Then
            Esszimmer.LDRVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "TIM_STATE1" Then
            Esszimmer.TimVerbraucher1 = setNbr
         ElseIf VariableTyp = "TIM_STATE2" Then
            Esszimmer.TimVerbraucher2 = setNbr
         ElseIf VariableTyp = "TIM_STATE3" Then
            Esszimmer.TimVerbraucher3 = setNbr
         ElseIf VariableTyp = "TIM_STATE4" Then
            Esszimmer.TimVerbraucher4 = setNbr
         ElseIf VariableTyp = "LDR_STATE1" Then
            Esszimmer.LDRVerbraucher1 = setNbr
         ElseIf VariableTyp = "LDR_STATE2" Then
            Esszimmer.LDRVerbraucher2 = setNbr
         ElseIf VariableTyp = "LDR_STATE3" Then
            Esszimmer.LDRVerbraucher3 = setNbr
         ElseIf VariableTyp = "LDR_STATE4" Then
            ' This is the last Esszimmer store. A key that misses here has passed 3 + 38 = 41
            ' tests and changes nothing.
            Esszimmer.LDRVerbraucher4 = setNbr
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Wohnzimmer 1" Then
         ' The display name "Wohnzimmer 1" contains a space, while the object is Wohnzimmer1. Only
         ' the display name is compared, so the object name does not need to match it.
         If VariableTyp = "DimmCard" Then
            ' "Wohnzimmer 1" is room 4, so "DimmCard" for it is stored after 4 + 1 = 5
            ' comparisons.
            Wohnzimmer1.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            Wohnzimmer1.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Wohnzimmer1.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            Wohnzimmer1.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Wohnzimmer1.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            Wohnzimmer1.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Wohnzimmer1.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            ' "TIMsingle1" is key 8, reached after 4 + 8 = 12 comparisons. TimsingleUse1 is
            ' distinct from TimsingleUse2, which only "TIMsingle2" writes.
            Wohnzimmer1.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Wohnzimmer1.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            Wohnzimmer1.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Wohnzimmer1.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Wohnzimmer1.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            Wohnzimmer1.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            ' For caption calls only setText and ValueObjkt decide the result. Two calls that
            ' differ only in setNbr leave the same caption.
            Wohnzimmer1.ButtonSwitchText(ValueObjkt) = setText
         ElseIf VariableTyp = "TIMLicht1UP" Then
            Wohnzimmer1.TimVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "TIMLicht2UP" Then
            Wohnzimmer1.TimVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "TIMLicht3UP" Then
            Wohnzimmer1.TimVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "TIMLicht4UP" Then
            Wohnzimmer1.TimVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "LDRLicht1UP" Then
            Wohnzimmer1.LDRVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "LDRLicht2UP" Then
            Wohnzimmer1.LDRVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "LDRLicht3UP" Then
            Wohnzimmer1.LDRVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "LDRLicht4UP" Then
            Wohnzimmer1.LDRVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "TIMLicht1_DOWN" Then
            Wohnzimmer1.TimVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht2_DOWN" Then
            Wohnzimmer1.TimVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht3_DOWN" Then
            Wohnzimmer1.TimVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht4_DOWN" Then
            Wohnzimmer1.TimVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht1_DOWN" Then
            ' "LDRLicht1_DOWN" is key 27. For Wohnzimmer 1 it is stored after 4 + 27 = 31
            ' comparisons.
            Wohnzimmer1.LDRVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht2_DOWN" Then
            Wohnzimmer1.LDRVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht3_DOWN" Then
            Wohnzimmer1.LDRVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht4_DOWN" Then
            Wohnzimmer1.LDRVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "TIM_STATE1" Then
            Wohnzimmer1.TimVerbraucher1 = setNbr
         ElseIf VariableTyp = "TIM_STATE2" Then
            Wohnzimmer1.TimVerbraucher2 = setNbr
         ElseIf VariableTyp = "TIM_STATE3" Then
            Wohnzimmer1.TimVerbraucher3 = setNbr
         ElseIf VariableTyp = "TIM_STATE4" Then
            Wohnzimmer1.TimVerbraucher4 = setNbr
         ElseIf VariableTyp = "LDR_STATE1" Then
            Wohnzimmer1.LDRVerbraucher1 = setNbr
         ElseIf VariableTyp = "LDR_STATE2" Then
            Wohnzimmer1.LDRVerbraucher2 = setNbr
         ElseIf VariableTyp = "LDR_STATE3" Then
            Wohnzimmer1.LDRVerbraucher3 = setNbr
         ElseIf VariableTyp = "LDR_STATE4" Then
            ' The last Wohnzimmer 1 store is reached after 4 + 38 = 42 comparisons.
            Wohnzimmer1.LDRVerbraucher4 = setNbr
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Wohnzimmer 2" Then
         ' "Wohnzimmer 2" with a space selects Wohnzimmer2. The key table is identical to that of
         ' Wohnzimmer 1.
         If VariableTyp = "DimmCard" Then
            ' No call writes two rooms. Storing the same DimmCard value in Wohnzimmer 1 and
            ' Wohnzimmer 2 takes two calls, with ValueChmbr changed in between.
            Wohnzimmer2.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            Wohnzimmer2.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Wohnzimmer2.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            Wohnzimmer2.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Wohnzimmer2.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            Wohnzimmer2.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Wohnzimmer2.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            Wohnzimmer2.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Wohnzimmer2.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            ' "TAST1" for room 5 is stored after 5 + 10 = 15 comparisons. TAST2 to TAST4 of
            ' Wohnzimmer2 stay as they were.
            Wohnzimmer2.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Wohnzimmer2.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Wohnzimmer2.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            Wohnzimmer2.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            ' The caption index comes from ValueObjkt, not from the room position. The same
            ' ValueObjkt value used for Wohnzimmer 1 and Wohnzimmer 2 targets the same index in
            ' two different objects.
            Wohnzimmer2.ButtonSwitchText(ValueObjkt) = setText
         ElseIf VariableTyp = "TIMLicht1UP" Then
            Wohnzimmer2.TimVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "TIMLicht2UP" Then
            Wohnzimmer2.TimVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "TIMLicht3UP" Then
            Wohnzimmer2.TimVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "TIMLicht4UP" Then
            Wohnzimmer2.TimVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "LDRLicht1UP" Then
            Wohnzimmer2.LDRVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "LDRLicht2UP" Then
            Wohnzimmer2.LDRVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "LDRLicht3UP" Then
            Wohnzimmer2.LDRVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "LDRLicht4UP" Then
            Wohnzimmer2.LDRVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "TIMLicht1_DOWN" Then
            Wohnzimmer2.TimVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht2_DOWN" Then
            Wohnzimmer2.TimVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht3_DOWN" Then
            Wohnzimmer2.TimVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht4_DOWN" Then
            Wohnzimmer2.TimVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht1_DOWN" Then
            ' "LDRLicht1_DOWN" writes LDRVerbraucher1_DOWN of Wohnzimmer2 after 5 + 27 = 32
            ' comparisons.
            Wohnzimmer2.LDRVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht2_DOWN" Then
            Wohnzimmer2.LDRVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht3_DOWN" Then
            Wohnzimmer2.LDRVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht4_DOWN" Then
            Wohnzimmer2.LDRVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "TIM_STATE1" Then
            Wohnzimmer2.TimVerbraucher1 = setNbr
         ElseIf VariableTyp = "TIM_STATE2" Then
            Wohnzimmer2.TimVerbraucher2 = setNbr
         ElseIf VariableTyp = "TIM_STATE3" Then
            Wohnzimmer2.TimVerbraucher3 = setNbr
         ElseIf VariableTyp = "TIM_STATE4" Then
            Wohnzimmer2.TimVerbraucher4 = setNbr
         ElseIf VariableTyp = "LDR_STATE1" Then
            Wohnzimmer2.LDRVerbraucher1 = setNbr
         ElseIf VariableTyp = "LDR_STATE2" Then
            Wohnzimmer2.LDRVerbraucher2 = setNbr
         ElseIf VariableTyp = "LDR_STATE3" Then
            Wohnzimmer2.LDRVerbraucher3 = setNbr
         ElseIf VariableTyp = "LDR_STATE4" Then
            ' This is the final Wohnzimmer 2 store, after 5 + 38 = 43 comparisons.
            Wohnzimmer2.LDRVerbraucher4 = setNbr
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Schlafzimmer 1" Then
         ' "Schlafzimmer 1" with a space selects Schlafzimmer1, with the same 38 keys.
         If VariableTyp = "DimmCard" Then
            ' "Schlafzimmer 1" is room 6, so its first key costs 6 + 1 = 7 comparisons.
            Schlafzimmer1.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            Schlafzimmer1.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Schlafzimmer1.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            Schlafzimmer1.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Schlafzimmer1.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            Schlafzimmer1.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Schlafzimmer1.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            Schlafzimmer1.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Schlafzimmer1.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            ' "TAST1" is key 10 and costs 6 + 10 = 16 comparisons for this room.
            Schlafzimmer1.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Schlafzimmer1.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Schlafzimmer1.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            Schlafzimmer1.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            Schlafzimmer1.ButtonSwitchText(ValueObjkt) = setText
         ElseIf VariableTyp = "TIMLicht1UP" Then
            Schlafzimmer1.TimVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "TIMLicht2UP" Then
            Schlafzimmer1.TimVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "TIMLicht3UP" Then
            Schlafzimmer1.TimVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "TIMLicht4UP" Then
            Schlafzimmer1.TimVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "LDRLicht1UP" Then
            ' "LDRLicht1UP" is key 19, the first LDR UP key, reached after 6 + 19 = 25
            ' comparisons.
            Schlafzimmer1.LDRVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "LDRLicht2UP" Then
            Schlafzimmer1.LDRVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "LDRLicht3UP" Then
            Schlafzimmer1.LDRVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "LDRLicht4UP" Then
            Schlafzimmer1.LDRVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "TIMLicht1_DOWN" Then
            Schlafzimmer1.TimVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht2_DOWN" Then
            Schlafzimmer1.TimVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht3_DOWN" Then
            Schlafzimmer1.TimVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht4_DOWN" Then
            Schlafzimmer1.TimVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht1_DOWN" Then
            Schlafzimmer1.LDRVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht2_DOWN" Then
            Schlafzimmer1.LDRVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht3_DOWN" Then
            Schlafzimmer1.LDRVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht4_DOWN" Then
            Schlafzimmer1.LDRVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "TIM_STATE1" Then
            ' "TIM_STATE1" is key 31 and is stored after 6 + 31 = 37 comparisons. It touches only
            ' the plain TimVerbraucher1 of Schlafzimmer1.
            Schlafzimmer1.TimVerbraucher1 = setNbr
         ElseIf VariableTyp = "TIM_STATE2" Then
            Schlafzimmer1.TimVerbraucher2 = setNbr
         ElseIf VariableTyp = "TIM_STATE3" Then
            Schlafzimmer1.TimVerbraucher3 = setNbr
         ElseIf VariableTyp = "TIM_STATE4" Then
            Schlafzimmer1.TimVerbraucher4 = setNbr
         ElseIf VariableTyp = "LDR_STATE1" Then
            Schlafzimmer1.LDRVerbraucher1 = setNbr
         ElseIf VariableTyp = "LDR_STATE2" Then
            Schlafzimmer1.LDRVerbraucher2 = setNbr
         ElseIf VariableTyp = "LDR_STATE3" Then
            Schlafzimmer1.LDRVerbraucher3 = setNbr
         ElseIf VariableTyp = "LDR_STATE4" Then
            ' This is the last Schlafzimmer 1 store, at 6 + 38 = 44 comparisons.
            Schlafzimmer1.LDRVerbraucher4 = setNbr
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Schlafzimmer 2" Then
         ' "Schlafzimmer 2" with a space selects Schlafzimmer2, with the same 38 keys.
         If VariableTyp = "DimmCard" Then
            ' "Schlafzimmer 2" is room 7, so "DimmCard" here follows 7 + 1 = 8 comparisons.
            Schlafzimmer2.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            Schlafzimmer2.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Schlafzimmer2.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            Schlafzimmer2.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Schlafzimmer2.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            Schlafzimmer2.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Schlafzimmer2.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            Schlafzimmer2.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Schlafzimmer2.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            Schlafzimmer2.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Schlafzimmer2.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Schlafzimmer2.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            Schlafzimmer2.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            ' setText is stored as passed into the slot that ValueObjkt names in Schlafzimmer2.
            ' Nothing here trims or checks the text.
            Schlafzimmer2.ButtonSwitchText(ValueObjkt) = setText
         ElseIf VariableTyp = "TIMLicht1UP" Then
            Schlafzimmer2.TimVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "TIMLicht2UP" Then
            Schlafzimmer2.TimVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "TIMLicht3UP" Then
            Schlafzimmer2.TimVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "TIMLicht4UP" Then
            Schlafzimmer2.TimVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "LDRLicht1UP" Then
            Schlafzimmer2.LDRVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "LDRLicht2UP" Then
            Schlafzimmer2.LDRVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "LDRLicht3UP" Then
            Schlafzimmer2.LDRVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "LDRLicht4UP" Then
            Schlafzimmer2.LDRVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "TIMLicht1_DOWN" Then
            ' "TIMLicht1_DOWN" is key 23, the first DOWN key, reached after 7 + 23 = 30
            ' comparisons.
            Schlafzimmer2.TimVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht2_DOWN" Then
            Schlafzimmer2.TimVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht3_DOWN" Then
            Schlafzimmer2.TimVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht4_DOWN" Then
            Schlafzimmer2.TimVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht1_DOWN" Then
            Schlafzimmer2.LDRVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht2_DOWN" Then
            Schlafzimmer2.LDRVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht3_DOWN" Then
            Schlafzimmer2.LDRVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht4_DOWN" Then
            Schlafzimmer2.LDRVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "TIM_STATE1" Then
            Schlafzimmer2.TimVerbraucher1 = setNbr
         ElseIf VariableTyp = "TIM_STATE2" Then
            Schlafzimmer2.TimVerbraucher2 = setNbr
         ElseIf VariableTyp = "TIM_STATE3" Then
            Schlafzimmer2.TimVerbraucher3 = setNbr
         ElseIf VariableTyp = "TIM_STATE4" Then
            Schlafzimmer2.TimVerbraucher4 = setNbr
         ElseIf VariableTyp = "LDR_STATE1" Then
            Schlafzimmer2.LDRVerbraucher1 = setNbr
         ElseIf VariableTyp = "LDR_STATE2" Then
            Schlafzimmer2.LDRVerbraucher2 = setNbr
         ElseIf VariableTyp = "LDR_STATE3" Then
            Schlafzimmer2.LDRVerbraucher3 = setNbr
         ElseIf VariableTyp = "LDR_STATE4" Then
            ' The last Schlafzimmer 2 store follows 7 + 38 = 45 comparisons.
            Schlafzimmer2.LDRVerbraucher4 = setNbr
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Kinderzimmer 1" Then
         ' "Kinderzimmer 1" with a space selects Kinderzimmer1, with the same 38 keys.
         If VariableTyp = "DimmCard" Then
            ' "Kinderzimmer 1" is room 8, so its first key costs 8 + 1 = 9 comparisons.
            Kinderzimmer1.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            Kinderzimmer1.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Kinderzimmer1.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            Kinderzimmer1.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Kinderzimmer1.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            Kinderzimmer1.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Kinderzimmer1.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            Kinderzimmer1.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Kinderzimmer1.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            ' "TAST1" for room 8 costs 8 + 10 = 18 comparisons.
            Kinderzimmer1.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Kinderzimmer1.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Kinderzimmer1.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            Kinderzimmer1.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            Kinderzimmer1.ButtonSwitchText(ValueObjkt) = setText
         ElseIf VariableTyp = "TIMLicht1UP" Then
            Kinderzimmer1.TimVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "TIMLicht2UP" Then
            Kinderzimmer1.TimVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "TIMLicht3UP" Then
            Kinderzimmer1.TimVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "TIMLicht4UP" Then
            Kinderzimmer1.TimVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "LDRLicht1UP" Then
            Kinderzimmer1.LDRVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "LDRLicht2UP" Then
            Kinderzimmer1.LDRVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "LDRLicht3UP" Then
            Kinderzimmer1.LDRVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "LDRLicht4UP" Then
            Kinderzimmer1.LDRVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "TIMLicht1_DOWN" Then
            ' "TIMLicht1_DOWN" writes TimVerbraucher1_DOWN of Kinderzimmer1 after 8 + 23 = 31
            ' comparisons.
            Kinderzimmer1.TimVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht2_DOWN" Then
            Kinderzimmer1.TimVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht3_DOWN" Then
            Kinderzimmer1.TimVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht4_DOWN" Then
            Kinderzimmer1.TimVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht1_DOWN" Then
            Kinderzimmer1.LDRVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht2_DOWN" Then
            Kinderzimmer1.LDRVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht3_DOWN" Then
            Kinderzimmer1.LDRVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht4_DOWN" Then
            Kinderzimmer1.LDRVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "TIM_STATE1" Then
            Kinderzimmer1.TimVerbraucher1 = setNbr
         ElseIf VariableTyp = "TIM_STATE2" Then
            Kinderzimmer1.TimVerbraucher2 = setNbr
         ElseIf VariableTyp = "TIM_STATE3" Then
            Kinderzimmer1.TimVerbraucher3 = setNbr
         ElseIf VariableTyp = "TIM_STATE4" Then
            Kinderzimmer1.TimVerbraucher4 = setNbr
         ElseIf VariableTyp = "LDR_STATE1" Then
            Kinderzimmer1.LDRVerbraucher1 = setNbr
         ElseIf VariableTyp = "LDR_STATE2" Then
            Kinderzimmer1.LDRVerbraucher2 = setNbr
         ElseIf VariableTyp = "LDR_STATE3" Then
            Kinderzimmer1.LDRVerbraucher3 = setNbr
         ElseIf VariableTyp = "LDR_STATE4" Then
            ' This is the final Kinderzimmer 1 store, at 8 + 38 = 46 comparisons.
            Kinderzimmer1.LDRVerbraucher4 = setNbr
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Kinderzimmer 2" Then
         ' "Kinderzimmer 2" with a space selects Kinderzimmer2, with the same 38 keys.
         If VariableTyp = "DimmCard" Then
            ' "Kinderzimmer 2" is room 9. "DimmCard" for it follows 9 + 1 = 10 comparisons.
            Kinderzimmer2.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            Kinderzimmer2.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Kinderzimmer2.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            Kinderzimmer2.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Kinderzimmer2.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            Kinderzimmer2.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Kinderzimmer2.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            Kinderzimmer2.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Kinderzimmer2.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            Kinderzimmer2.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Kinderzimmer2.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Kinderzimmer2.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            Kinderzimmer2.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            ' As in every room block, the caption path reads ValueObjkt. A caller filling several
            ' captions of Kinderzimmer2 keeps ValueChmbr fixed and changes only ValueObjkt between
            ' calls.
            Kinderzimmer2.ButtonSwitchText(ValueObjkt) = setText
         ElseIf VariableTyp = "TIMLicht1UP" Then
            Kinderzimmer2.TimVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "TIMLicht2UP" Then
            Kinderzimmer2.TimVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "TIMLicht3UP" Then
            Kinderzimmer2.TimVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "TIMLicht4UP" Then
            Kinderzimmer2.TimVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "LDRLicht1UP" Then
            Kinderzimmer2.LDRVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "LDRLicht2UP" Then
            Kinderzimmer2.LDRVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "LDRLicht3UP" Then
            Kinderzimmer2.LDRVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "LDRLicht4UP" Then
            Kinderzimmer2.LDRVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "TIMLicht1_DOWN" Then
            Kinderzimmer2.TimVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht2_DOWN" Then
            Kinderzimmer2.TimVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht3_DOWN" Then
            Kinderzimmer2.TimVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht4_DOWN" Then
            Kinderzimmer2.TimVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht1_DOWN" Then
            ' "LDRLicht1_DOWN" is key 27, stored after 9 + 27 = 36 comparisons.
            Kinderzimmer2.LDRVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht2_DOWN" Then
            Kinderzimmer2.LDRVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht3_DOWN" Then
            Kinderzimmer2.LDRVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht4_DOWN" Then
            Kinderzimmer2.LDRVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "TIM_STATE1" Then
            Kinderzimmer2.TimVerbraucher1 = setNbr
         ElseIf VariableTyp = "TIM_STATE2" Then
            Kinderzimmer2.TimVerbraucher2 = setNbr
         ElseIf VariableTyp = "TIM_STATE3" Then
            Kinderzimmer2.TimVerbraucher3 = setNbr
         ElseIf VariableTyp = "TIM_STATE4" Then
            Kinderzimmer2.TimVerbraucher4 = setNbr
         ElseIf VariableTyp = "LDR_STATE1" Then
            Kinderzimmer2.LDRVerbraucher1 = setNbr
         ElseIf VariableTyp = "LDR_STATE2" Then
            Kinderzimmer2.LDRVerbraucher2 = setNbr
         ElseIf VariableTyp = "LDR_STATE3" Then
            Kinderzimmer2.LDRVerbraucher3 = setNbr
         ElseIf VariableTyp = "LDR_STATE4" Then
            ' The last Kinderzimmer 2 store follows 9 + 38 = 47 comparisons.
            Kinderzimmer2.LDRVerbraucher4 = setNbr
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Bad 1" Then
         ' "Bad 1" with a space selects Bad1, with the same 38 keys.
         If VariableTyp = "DimmCard" Then
            ' "Bad 1" is room 10, so its first key is stored after 10 + 1 = 11 comparisons.
            Bad1.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            Bad1.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Bad1.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            Bad1.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Bad1.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            Bad1.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Bad1.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            Bad1.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Bad1.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            Bad1.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Bad1.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Bad1.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            Bad1.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            ' The caption goes into Bad1 at index ValueObjkt. Bad2's captions are untouched even
            ' when ValueObjkt has the same value.
            Bad1.ButtonSwitchText(ValueObjkt) = setText
         ElseIf VariableTyp = "TIMLicht1UP" Then
            Bad1.TimVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "TIMLicht2UP" Then
            Bad1.TimVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "TIMLicht3UP" Then
            Bad1.TimVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "TIMLicht4UP" Then
            Bad1.TimVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "LDRLicht1UP" Then
            Bad1.LDRVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "LDRLicht2UP" Then
            Bad1.LDRVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "LDRLicht3UP" Then
            Bad1.LDRVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "LDRLicht4UP" Then
            Bad1.LDRVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "TIMLicht1_DOWN" Then
            Bad1.TimVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht2_DOWN" Then
            Bad1.TimVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht3_DOWN" Then
            Bad1.TimVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht4_DOWN" Then
            Bad1.TimVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht1_DOWN" Then
            Bad1.LDRVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht2_DOWN" Then
            Bad1.LDRVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht3_DOWN" Then
            Bad1.LDRVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht4_DOWN" Then
            Bad1.LDRVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "TIM_STATE1" Then
            ' "TIM_STATE1" is key 31, reached after 10 + 31 = 41 comparisons.
            Bad1.TimVerbraucher1 = setNbr
         ElseIf VariableTyp = "TIM_STATE2" Then
            Bad1.TimVerbraucher2 = setNbr
         ElseIf VariableTyp = "TIM_STATE3" Then
            Bad1.TimVerbraucher3 = setNbr
         ElseIf VariableTyp = "TIM_STATE4" Then
            Bad1.TimVerbraucher4 = setNbr
         ElseIf VariableTyp = "LDR_STATE1" Then
            Bad1.LDRVerbraucher1 = setNbr
         ElseIf VariableTyp = "LDR_STATE2" Then
            Bad1.LDRVerbraucher2 = setNbr
         ElseIf VariableTyp = "LDR_STATE3" Then
            Bad1.LDRVerbraucher3 = setNbr
         ElseIf VariableTyp = "LDR_STATE4" Then
            ' This is the last Bad 1 store, at 10 + 38 = 48 comparisons.
            Bad1.LDRVerbraucher4 = setNbr
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Bad 2" Then
         ' "Bad 2" with a space selects Bad2, with the same 38 keys.
         If VariableTyp = "DimmCard" Then
            ' "Bad 2" is room 11. "DimmCard" for it follows 11 + 1 = 12 comparisons.
            Bad2.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            Bad2.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Bad2.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            Bad2.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Bad2.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            Bad2.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Bad2.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            Bad2.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Bad2.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            Bad2.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Bad2.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Bad2.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            Bad2.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            ' Only setText reaches Bad2 on this path. The numeric argument is ignored here as in
            ' every caption branch.
            Bad2.ButtonSwitchText(ValueObjkt) = setText
         ElseIf VariableTyp = "TIMLicht1UP" Then
            Bad2.TimVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "TIMLicht2UP" Then
            Bad2.TimVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "TIMLicht3UP" Then
            Bad2.TimVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "TIMLicht4UP" Then
            Bad2.TimVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "LDRLicht1UP" Then
            Bad2.LDRVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "LDRLicht2UP" Then
            Bad2.LDRVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "LDRLicht3UP" Then
            Bad2.LDRVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "LDRLicht4UP" Then
            Bad2.LDRVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "TIMLicht1_DOWN" Then
            Bad2.TimVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht2_DOWN" Then
            Bad2.TimVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht3_DOWN" Then
            Bad2.TimVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht4_DOWN" Then
            Bad2.TimVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht1_DOWN" Then
            Bad2.LDRVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht2_DOWN" Then
            Bad2.LDRVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht3_DOWN" Then
            Bad2.LDRVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht4_DOWN" Then
            Bad2.LDRVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "TIM_STATE1" Then
            Bad2.TimVerbraucher1 = setNbr
         ElseIf VariableTyp = "TIM_STATE2" Then
            Bad2.TimVerbraucher2 = setNbr
         ElseIf VariableTyp = "TIM_STATE3" Then
            Bad2.TimVerbraucher3 = setNbr
         ElseIf VariableTyp = "TIM_STATE4" Then
            Bad2.TimVerbraucher4 = setNbr
         ElseIf VariableTyp = "LDR_STATE1" Then
            ' "LDR_STATE1" is key 35, the first LDR state key, stored after 11 + 35 = 46
            ' comparisons.
            Bad2.LDRVerbraucher1 = setNbr
         ElseIf VariableTyp = "LDR_STATE2" Then
            Bad2.LDRVerbraucher2 = setNbr
         ElseIf VariableTyp = "LDR_STATE3" Then
            Bad2.LDRVerbraucher3 = setNbr
         ElseIf VariableTyp = "LDR_STATE4" Then
            ' The final Bad 2 store follows 11 + 38 = 49 comparisons.
            Bad2.LDRVerbraucher4 = setNbr
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Flur 1" Then
         ' "Flur 1" with a space selects Flur1, with the same 38 keys.
         If VariableTyp = "DimmCard" Then
            ' "Flur 1" is room 12, so its first key costs 12 + 1 = 13 comparisons.
            Flur1.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            Flur1.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Flur1.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            Flur1.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Flur1.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            Flur1.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Flur1.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            Flur1.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Flur1.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            Flur1.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Flur1.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Flur1.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            Flur1.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            ' Flur1 receives the caption at index ValueObjkt. The rule matches the other room
            ' blocks, and only the target object differs.
            Flur1.ButtonSwitchText(ValueObjkt) = setText
         ElseIf VariableTyp = "TIMLicht1UP" Then
            Flur1.TimVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "TIMLicht2UP" Then
            Flur1.TimVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "TIMLicht3UP" Then
            Flur1.TimVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "TIMLicht4UP" Then
            Flur1.TimVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "LDRLicht1UP" Then
            Flur1.LDRVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "LDRLicht2UP" Then
            Flur1.LDRVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "LDRLicht3UP" Then
            Flur1.LDRVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "LDRLicht4UP" Then
            Flur1.LDRVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "TIMLicht1_DOWN" Then
            Flur1.TimVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht2_DOWN" Then
            Flur1.TimVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht3_DOWN" Then
            Flur1.TimVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht4_DOWN" Then
            Flur1.TimVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht1_DOWN" Then
            ' "LDRLicht1_DOWN" for room 12 is stored after 12 + 27 = 39 comparisons.
            Flur1.LDRVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht2_DOWN" Then
            Flur1.LDRVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht3_DOWN" Then
            Flur1.LDRVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht4_DOWN" Then
            Flur1.LDRVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "TIM_STATE1" Then
            Flur1.TimVerbraucher1 = setNbr
         ElseIf VariableTyp = "TIM_STATE2" Then
            Flur1.TimVerbraucher2 = setNbr
         ElseIf VariableTyp = "TIM_STATE3" Then
            Flur1.TimVerbraucher3 = setNbr
         ElseIf VariableTyp = "TIM_STATE4" Then
            Flur1.TimVerbraucher4 = setNbr
         ElseIf VariableTyp = "LDR_STATE1" Then
            Flur1.LDRVerbraucher1 = setNbr
         ElseIf VariableTyp = "LDR_STATE2" Then
            Flur1.LDRVerbraucher2 = setNbr
         ElseIf VariableTyp = "LDR_STATE3" Then
            Flur1.LDRVerbraucher3 = setNbr
         ElseIf VariableTyp = "LDR_STATE4" Then
            ' This is the last Flur 1 store, at 12 + 38 = 50 comparisons.
            Flur1.LDRVerbraucher4 = setNbr
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Flur 2" Then
         ' "Flur 2" with a space selects Flur2, with the same 38 keys.
         If VariableTyp = "DimmCard" Then
            ' "Flur 2" is room 13. "DimmCard" here follows 13 + 1 = 14 comparisons.
            Flur2.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            Flur2.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Flur2.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            Flur2.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Flur2.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            Flur2.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Flur2.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            Flur2.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Flur2.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            Flur2.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Flur2.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Flur2.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            Flur2.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            ' The caption goes to Flur2 at index ValueObjkt, and setNbr is not read.
            Flur2.ButtonSwitchText(ValueObjkt) = setText
         ElseIf VariableTyp = "TIMLicht1UP" Then
            Flur2.TimVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "TIMLicht2UP" Then
            Flur2.TimVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "TIMLicht3UP" Then
            Flur2.TimVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "TIMLicht4UP" Then
            Flur2.TimVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "LDRLicht1UP" Then
            Flur2.LDRVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "LDRLicht2UP" Then
            Flur2.LDRVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "LDRLicht3UP" Then
            Flur2.LDRVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "LDRLicht4UP" Then
            Flur2.LDRVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "TIMLicht1_DOWN" Then
            Flur2.TimVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht2_DOWN" Then
            Flur2.TimVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht3_DOWN" Then
            Flur2.TimVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht4_DOWN" Then
            Flur2.TimVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht1_DOWN" Then
            Flur2.LDRVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht2_DOWN" Then
            Flur2.LDRVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht3_DOWN" Then
            Flur2.LDRVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht4_DOWN" Then
            Flur2.LDRVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "TIM_STATE1" Then
            ' "TIM_STATE1" is key 31. For Flur 2 it is stored after 13 + 31 = 44 comparisons.
            Flur2.TimVerbraucher1 = setNbr
         ElseIf VariableTyp = "TIM_STATE2" Then
            Flur2.TimVerbraucher2 = setNbr
         ElseIf VariableTyp = "TIM_STATE3" Then
            Flur2.TimVerbraucher3 = setNbr
         ElseIf VariableTyp = "TIM_STATE4" Then
            Flur2.TimVerbraucher4 = setNbr
         ElseIf VariableTyp = "LDR_STATE1" Then
            Flur2.LDRVerbraucher1 = setNbr
         ElseIf VariableTyp = "LDR_STATE2" Then
            Flur2.LDRVerbraucher2 = setNbr
         ElseIf VariableTyp = "LDR_STATE3" Then
            Flur2.LDRVerbraucher3 = setNbr
         ElseIf VariableTyp = "LDR_STATE4" Then
            ' The final Flur 2 store follows 13 + 38 = 51 comparisons.
            Flur2.LDRVerbraucher4 = setNbr
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Aussenbeleuchtung" Then
         ' The display name "Aussenbeleuchtung" selects the object Aussenlicht. The two names
         ' share only their start, so searching for one will not find the other. The full 38-key
         ' table applies here.
         If VariableTyp = "DimmCard" Then
            ' "Aussenbeleuchtung" is room 14, so its first key costs 14 + 1 = 15 comparisons.
            Aussenlicht.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            Aussenlicht.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Aussenlicht.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            Aussenlicht.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Aussenlicht.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            Aussenlicht.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Aussenlicht.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            Aussenlicht.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Aussenlicht.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            Aussenlicht.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Aussenlicht.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Aussenlicht.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            Aussenlicht.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            ' The caption lands in Aussenlicht at index ValueObjkt. The display name used for the
            ' room match plays no part in the index.
            Aussenlicht.ButtonSwitchText(ValueObjkt) = setText
         ElseIf VariableTyp = "TIMLicht1UP" Then
            Aussenlicht.TimVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "TIMLicht2UP" Then
            Aussenlicht.TimVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "TIMLicht3UP" Then
            Aussenlicht.TimVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "TIMLicht4UP" Then
            Aussenlicht.TimVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "LDRLicht1UP" Then
            Aussenlicht.LDRVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "LDRLicht2UP" Then
            Aussenlicht.LDRVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "LDRLicht3UP" Then
            Aussenlicht.LDRVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "LDRLicht4UP" Then
            Aussenlicht.LDRVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "TIMLicht1_DOWN" Then
            Aussenlicht.TimVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht2_DOWN" Then
            Aussenlicht.TimVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht3_DOWN" Then
            Aussenlicht.TimVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht4_DOWN" Then
            Aussenlicht.TimVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht1_DOWN" Then
            Aussenlicht.LDRVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht2_DOWN" Then
            Aussenlicht.LDRVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht3_DOWN" Then
            Aussenlicht.LDRVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht4_DOWN" Then
            Aussenlicht.LDRVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "TIM_STATE1" Then
            ' "TIM_STATE1" for room 14 is stored after 14 + 31 = 45 comparisons.
            Aussenlicht.TimVerbraucher1 = setNbr
         ElseIf VariableTyp = "TIM_STATE2" Then
            Aussenlicht.TimVerbraucher2 = setNbr
         ElseIf VariableTyp = "TIM_STATE3" Then
            Aussenlicht.TimVerbraucher3 = setNbr
         ElseIf VariableTyp = "TIM_STATE4" Then
            Aussenlicht.TimVerbraucher4 = setNbr
         ElseIf VariableTyp = "LDR_STATE1" Then
            Aussenlicht.LDRVerbraucher1 = setNbr
         ElseIf VariableTyp = "LDR_STATE2" Then
            Aussenlicht.LDRVerbraucher2 = setNbr
         ElseIf VariableTyp = "LDR_STATE3" Then
            Aussenlicht.LDRVerbraucher3 = setNbr
         ElseIf VariableTyp = "LDR_STATE4" Then
            ' This is the last Aussenlicht store, at 14 + 38 = 52 comparisons.
            Aussenlicht.LDRVerbraucher4 = setNbr
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Zusatz" Then
         ' "Zusatz" accepts only the first 14 keys, from DimmCard to ButtonSwitchText. Any
         ' TIMLicht, LDRLicht, TIM_STATE or LDR_STATE key sent while this room is selected falls
         ' into the empty Else and is dropped without error.
         If VariableTyp = "DimmCard" Then
            ' "Zusatz" is room 15. "DimmCard" for it follows 15 + 1 = 16 comparisons.
            Zusatz.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            Zusatz.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Zusatz.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            Zusatz.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Zusatz.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            ' "LDRsingle1" still works for Zusatz, because the single-use keys lie inside the
            ' first 14. It is stored after 15 + 6 = 21 comparisons.
            Zusatz.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Zusatz.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            Zusatz.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Zusatz.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            Zusatz.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Zusatz.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Zusatz.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            ' "TAST4" is key 13, reached after 15 + 13 = 28 comparisons. A consumer key such as
            ' "TIM_STATE1" sent for Zusatz passes this test and the caption test, 29 comparisons
            ' in all, and then stores nothing.
            Zusatz.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            ' This is the last key handled for Zusatz. None of the 24 consumer keys of the other
            ' rooms are checked in this block.
            Zusatz.ButtonSwitchText(ValueObjkt) = setText
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Torsysteme" Then
         ' The display name "Torsysteme" selects the object Tore. As for Zusatz, only the 14 keys
         ' up to ButtonSwitchText are handled, and every timed or light-sensor consumer key is
         ' ignored here.
         If VariableTyp = "DimmCard" Then
            ' "Torsysteme" is room 16, so "DimmCard" for Tore follows 16 + 1 = 17 comparisons.
            Tore.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            Tore.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Tore.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            Tore.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Tore.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            Tore.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Tore.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            Tore.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Tore.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            ' "TAST1" for Tore costs 16 + 10 = 26 comparisons. The four TAST keys all work here,
            ' because they lie within the first 14 keys.
            Tore.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Tore.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Tore.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            ' "TAST4" is stored after 16 + 13 = 29 comparisons. An unhandled consumer key for Tore
            ' costs 16 + 14 = 30 comparisons before it reaches the empty Else.
            Tore.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            ' This is the last key handled for Tore. The consumer keys end in the empty Else below
            ' and change nothing.
            Tore.ButtonSwitchText(ValueObjkt) = setText
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Zimmer 1" Then
         ' "Zimmer 1" with a space selects Zimmer1, and here the full 38-key table applies again.
         ' Because of that, a caller cannot judge the accepted keys from the room position in the
         ' list.
         If VariableTyp = "DimmCard" Then
            ' "Zimmer 1" is room 17, so its first key costs 17 + 1 = 18 comparisons.
            Zimmer1.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            Zimmer1.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Zimmer1.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            Zimmer1.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Zimmer1.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            Zimmer1.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Zimmer1.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            Zimmer1.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Zimmer1.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            Zimmer1.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Zimmer1.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Zimmer1.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            Zimmer1.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            ' Zimmer1 receives the caption at index ValueObjkt, with setNbr ignored.
            Zimmer1.ButtonSwitchText(ValueObjkt) = setText
         ElseIf VariableTyp = "TIMLicht1UP" Then
            Zimmer1.TimVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "TIMLicht2UP" Then
            Zimmer1.TimVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "TIMLicht3UP" Then
            Zimmer1.TimVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "TIMLicht4UP" Then
            Zimmer1.TimVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "LDRLicht1UP" Then
            Zimmer1.LDRVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "LDRLicht2UP" Then
            Zimmer1.LDRVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "LDRLicht3UP" Then
            Zimmer1.LDRVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "LDRLicht4UP" Then
            Zimmer1.LDRVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "TIMLicht1_DOWN" Then
            Zimmer1.TimVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht2_DOWN" Then
            Zimmer1.TimVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht3_DOWN" Then
            Zimmer1.TimVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht4_DOWN" Then
            Zimmer1.TimVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht1_DOWN" Then
            Zimmer1.LDRVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht2_DOWN" Then
            Zimmer1.LDRVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht3_DOWN" Then
            Zimmer1.LDRVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht4_DOWN" Then
            Zimmer1.LDRVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "TIM_STATE1" Then
            ' "TIM_STATE1" is key 31, stored for Zimmer 1 after 17 + 31 = 48 comparisons.
            Zimmer1.TimVerbraucher1 = setNbr
         ElseIf VariableTyp = "TIM_STATE2" Then
            Zimmer1.TimVerbraucher2 = setNbr
         ElseIf VariableTyp = "TIM_STATE3" Then
            Zimmer1.TimVerbraucher3 = setNbr
         ElseIf VariableTyp = "TIM_STATE4" Then
            Zimmer1.TimVerbraucher4 = setNbr
         ElseIf VariableTyp = "LDR_STATE1" Then
            Zimmer1.LDRVerbraucher1 = setNbr
         ElseIf VariableTyp = "LDR_STATE2" Then
            Zimmer1.LDRVerbraucher2 = setNbr
         ElseIf VariableTyp = "LDR_STATE3" Then
            Zimmer1.LDRVerbraucher3 = setNbr
         ElseIf VariableTyp = "LDR_STATE4" Then
            ' This is the last Zimmer 1 store, at 17 + 38 = 55 comparisons.
            Zimmer1.LDRVerbraucher4 = setNbr
         Else

         End If

      ElseIf ZimmerNamen(ValueChmbr) = "Zimmer 2" Then
         ' "Zimmer 2" is the last room tested. Writing "LDR_STATE4" here costs 18 room-name
         ' comparisons plus 38 key comparisons, the most any call makes.
         If VariableTyp = "DimmCard" Then
            ' "Zimmer 2" is room 18, so even "DimmCard" follows 18 + 1 = 19 comparisons.
            Zimmer2.DimmCardAllowed = setNbr
         ElseIf VariableTyp = "TimUp1" Then
            Zimmer2.TimeUp1 = setNbr
         ElseIf VariableTyp = "TimUp2" Then
            Zimmer2.TimeUp2 = setNbr
         ElseIf VariableTyp = "TimDown1" Then
            Zimmer2.TimDown1 = setNbr
         ElseIf VariableTyp = "TimDown2" Then
            Zimmer2.TimDown2 = setNbr
         ElseIf VariableTyp = "LDRsingle1" Then
            Zimmer2.LDRsingleUse1 = setNbr
         ElseIf VariableTyp = "LDRsingle2" Then
            Zimmer2.LDRsingleUse2 = setNbr
         ElseIf VariableTyp = "TIMsingle1" Then
            Zimmer2.TimsingleUse1 = setNbr
         ElseIf VariableTyp = "TIMsingle2" Then
            Zimmer2.TimsingleUse2 = setNbr
         ElseIf VariableTyp = "TAST1" Then
            Zimmer2.TAST1 = setNbr
         ElseIf VariableTyp = "TAST2" Then
            Zimmer2.TAST2 = setNbr
         ElseIf VariableTyp = "TAST3" Then
            Zimmer2.TAST3 = setNbr
         ElseIf VariableTyp = "TAST4" Then
            Zimmer2.TAST4 = setNbr
         ElseIf VariableTyp = "ButtonSwitchText" Then
            ' The caption goes to Zimmer2 at index ValueObjkt. Of all the caption branches, this
            ' one is reached last in the room chain.
            Zimmer2.ButtonSwitchText(ValueObjkt) = setText
         ElseIf VariableTyp = "TIMLicht1UP" Then
            Zimmer2.TimVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "TIMLicht2UP" Then
            Zimmer2.TimVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "TIMLicht3UP" Then
            Zimmer2.TimVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "TIMLicht4UP" Then
            Zimmer2.TimVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "LDRLicht1UP" Then
            Zimmer2.LDRVerbraucher1_UP = setNbr
         ElseIf VariableTyp = "LDRLicht2UP" Then
            Zimmer2.LDRVerbraucher2_UP = setNbr
         ElseIf VariableTyp = "LDRLicht3UP" Then
            Zimmer2.LDRVerbraucher3_UP = setNbr
         ElseIf VariableTyp = "LDRLicht4UP" Then
            Zimmer2.LDRVerbraucher4_UP = setNbr
         ElseIf VariableTyp = "TIMLicht1_DOWN" Then
            ' "TIMLicht1_DOWN" for Zimmer 2 is stored after 18 + 23 = 41 comparisons.
            Zimmer2.TimVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht2_DOWN" Then
            Zimmer2.TimVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht3_DOWN" Then
            Zimmer2.TimVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "TIMLicht4_DOWN" Then
            Zimmer2.TimVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht1_DOWN" Then
            Zimmer2.LDRVerbraucher1_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht2_DOWN" Then
            Zimmer2.LDRVerbraucher2_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht3_DOWN" Then
            Zimmer2.LDRVerbraucher3_DOWN = setNbr
         ElseIf VariableTyp = "LDRLicht4_DOWN" Then
            Zimmer2.LDRVerbraucher4_DOWN = setNbr
         ElseIf VariableTyp = "TIM_STATE1" Then
            Zimmer2.TimVerbraucher1 = setNbr
         ElseIf VariableTyp = "TIM_STATE2" Then
            Zimmer2.TimVerbraucher2 = setNbr
         ElseIf VariableTyp = "TIM_STATE3" Then
            Zimmer2.TimVerbraucher3 = setNbr
         ElseIf VariableTyp = "TIM_STATE4" Then
            Zimmer2.TimVerbraucher4 = setNbr
         ElseIf VariableTyp = "LDR_STATE1" Then
            Zimmer2.LDRVerbraucher1 = setNbr
         ElseIf VariableTyp = "LDR_STATE2" Then
            Zimmer2.LDRVerbraucher2 = setNbr
         ElseIf VariableTyp = "LDR_STATE3" Then
            ' "LDR_STATE3" is key 37, reached after 18 + 37 = 55 comparisons. LDRVerbraucher3_UP
            ' and LDRVerbraucher3_DOWN of Zimmer2 stay unchanged.
            Zimmer2.LDRVerbraucher3 = setNbr
         ElseIf VariableTyp = "LDR_STATE4" Then
            ' This is the last assignment of the method. A room name matching none of the 18 tests
            ' reaches the empty outer Else below, and the call then stores nothing at all.
            Zimmer2.LDRVerbraucher4 = setNbr
         Else

         End If

      Else

      End If

   End Function

#End Region

End Class
