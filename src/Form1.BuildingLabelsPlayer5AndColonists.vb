Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows player 5's building tiles in slots 1 to 20 from indices 0 to 19 of buildings_p5_array,
    ''' so the array needs at least 20 elements. Codes 0 and 999 hide the slot, and any other code
    ''' loads its picture.
    ''' </summary>
    Sub update_buildings_p5_labels()
        ' counter1 is a shared field rather than a local, so it is set here and then raised by one
        ' before each later slot. That makes slot N read index N − 1.
        counter1 = 0
        ' Both hiding codes are tested before the Else, because the Else branch builds a file path
        ' from whatever value reaches it.
        If buildings_p5_array(counter1) = 0 Then
            ' Hiding only clears Visible and leaves the slot's old Image assigned. A slot that
            ' later gets a real code has its picture replaced at that point.
            player5_form.build_p5_slot1.Visible = False
        ElseIf buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot1.Visible = False
        Else
            ' Str puts a leading space before a positive number, so characters 1 to 3 are its
            ' first three digits. For example, 212 gives " 212" and the path "pic\212.bmp". Codes
            ' need at least three digits, or Chars(3) is out of range.
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            ' The path is relative, so it resolves against the current working directory.
            ' Image.FromFile throws if the bitmap is missing or unreadable, and it keeps the file
            ' open while the image is alive.
            player5_form.build_p5_slot1.Image = replace_image(player5_form.build_p5_slot1.Image, tempstring)
            ' Visible is set after the image assignment. If replace_image throws, execution never
            ' reaches this line, so the slot keeps the visibility it had before.
            player5_form.build_p5_slot1.Visible = True
        End If


        ' Every later block repeats the same three cases for the next index. The blocks differ
        ' only in which slot control they write to.
        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Then
            player5_form.build_p5_slot2.Visible = False
        ElseIf buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot2.Visible = False
        Else
            ' Codes above 999 keep only their first three digits: 1234 gives " 1234" and the path
            ' "pic/123.bmp". A negative code such as -12 gives "-12" with no leading space, so
            ' Chars(3) throws.
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            ' replace_image is passed the slot's current image together with the path, and
            ' whatever it returns becomes the slot's new image.
            player5_form.build_p5_slot2.Image = replace_image(player5_form.build_p5_slot2.Image, tempstring)
            player5_form.build_p5_slot2.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Then
            player5_form.build_p5_slot3.Visible = False
        ElseIf buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot3.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot3.Image = replace_image(player5_form.build_p5_slot3.Image, tempstring)
            player5_form.build_p5_slot3.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Then
            player5_form.build_p5_slot4.Visible = False
        ElseIf buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot4.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot4.Image = replace_image(player5_form.build_p5_slot4.Image, tempstring)
            player5_form.build_p5_slot4.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Then
            player5_form.build_p5_slot5.Visible = False
        ElseIf buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot5.Visible = False
        Else
            ' tempstring is also a shared field, overwritten by each slot that loads a picture.
            ' After the routine ends it holds the path of the last slot that was not hidden, or an
            ' earlier value if every slot was hidden.
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot5.Image = replace_image(player5_form.build_p5_slot5.Image, tempstring)
            player5_form.build_p5_slot5.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Then
            player5_form.build_p5_slot6.Visible = False
        ElseIf buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot6.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot6.Image = replace_image(player5_form.build_p5_slot6.Image, tempstring)
            player5_form.build_p5_slot6.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Then
            player5_form.build_p5_slot7.Visible = False
        ElseIf buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot7.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot7.Image = replace_image(player5_form.build_p5_slot7.Image, tempstring)
            player5_form.build_p5_slot7.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Then
            player5_form.build_p5_slot8.Visible = False
        ElseIf buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot8.Visible = False
        Else
            ' Str is called three times on the same array element, so all three characters come
            ' from one number. A code of 100 loads "pic/100.bmp", because only exactly 0 and 999
            ' hide a slot.
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot8.Image = replace_image(player5_form.build_p5_slot8.Image, tempstring)
            player5_form.build_p5_slot8.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Then
            player5_form.build_p5_slot9.Visible = False
        ElseIf buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot9.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot9.Image = replace_image(player5_form.build_p5_slot9.Image, tempstring)
            player5_form.build_p5_slot9.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Then
            player5_form.build_p5_slot10.Visible = False
        ElseIf buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot10.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot10.Image = replace_image(player5_form.build_p5_slot10.Image, tempstring)
            player5_form.build_p5_slot10.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Then
            player5_form.build_p5_slot11.Visible = False
        ElseIf buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot11.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot11.Image = replace_image(player5_form.build_p5_slot11.Image, tempstring)
            player5_form.build_p5_slot11.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Then
            player5_form.build_p5_slot12.Visible = False
        ElseIf buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot12.Visible = False
        Else
            ' The twelfth slot reads index 11. Slots 1 to 12 use the ElseIf form and slots 13 to
            ' 20 use Or, with identical outcomes for every code.
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot12.Image = replace_image(player5_form.build_p5_slot12.Image, tempstring)
            player5_form.build_p5_slot12.Visible = True
        End If

        counter1 = counter1 + 1
        ' This gives the same result as the ElseIf form used for the earlier slots. Or evaluates
        ' both sides, which does no harm here.
        If buildings_p5_array(counter1) = 0 Or buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot13.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot13.Image = replace_image(player5_form.build_p5_slot13.Image, tempstring)
            player5_form.build_p5_slot13.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Or buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot14.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            ' As in the earlier slots, the path depends only on the code's first three characters
            ' after the sign position, so two slots with the same code load the same file.
            player5_form.build_p5_slot14.Image = replace_image(player5_form.build_p5_slot14.Image, tempstring)
            player5_form.build_p5_slot14.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Or buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot15.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot15.Image = replace_image(player5_form.build_p5_slot15.Image, tempstring)
            player5_form.build_p5_slot15.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Or buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot16.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot16.Image = replace_image(player5_form.build_p5_slot16.Image, tempstring)
            player5_form.build_p5_slot16.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Or buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot17.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot17.Image = replace_image(player5_form.build_p5_slot17.Image, tempstring)
            player5_form.build_p5_slot17.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Or buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot18.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot18.Image = replace_image(player5_form.build_p5_slot18.Image, tempstring)
            player5_form.build_p5_slot18.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Or buildings_p5_array(counter1) = 999 Then
            player5_form.build_p5_slot19.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot19.Image = replace_image(player5_form.build_p5_slot19.Image, tempstring)
            player5_form.build_p5_slot19.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p5_array(counter1) = 0 Or buildings_p5_array(counter1) = 999 Then
            ' Slot 20 reads index 19, the last element this routine needs.
            player5_form.build_p5_slot20.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p5_array(counter1)).Chars(1) & Str(buildings_p5_array(counter1)).Chars(2) & Str(buildings_p5_array(counter1)).Chars(3) & ".bmp"
            player5_form.build_p5_slot20.Image = replace_image(player5_form.build_p5_slot20.Image, tempstring)
            ' As with every other slot, Visible becomes True only once the image has been
            ' assigned.
            player5_form.build_p5_slot20.Visible = True
        End If
        ' Leaves counter1 at 20.
        counter1 = counter1 + 1


    End Sub
    ''' <summary>
    ''' Recounts every player in turn, 1 to 5. Alerts are re-checked after each player, not once at
    ''' the end.
    ''' </summary>
    Sub update_all_colonists()
        ' update_p1_colonists, update_p2_colonists and update_p3_colonists each write only their
        ' own entry of colonists_array (1, 2 and 3). Changing their order does not change those
        ' totals. It only changes which totals verification_alerts sees as already recounted.
        update_p1_colonists()
        update_p2_colonists()
        update_p3_colonists()
        update_p4_colonists()
        ' Player 5 is recounted last, so by the time its own routine runs, players 1 to 4 already
        ' hold their new totals.
        update_p5_colonists()
    End Sub
    ''' <summary>
    ''' Recounts player 1's colonists from zero into colonists_array(1): staffed buildings, then
    ''' worked plantations, then idle colonists. For example, buildings 212 and 111, one plantation
    ''' coded 11 and 2 idle colonists give 2 + 1 + 1 + 2 = 6.
    ''' </summary>
    Sub update_p1_colonists()

        ' Every source below is added onto this total, so without the reset each call would add to
        ' the old count.
        colonists_array(1) = 0

        ' This reset matters because counter1 is shared. update_buildings_p5_labels leaves it at
        ' 20, and each recount leaves it at 12, so a stale value would skip slots or read past the
        ' end.
        counter1 = 0
        ' Loop Until tests after the body, so indices 0 to 19 are read and buildings_p1_array
        ' needs at least 20 elements.
        Do
            ' Only the codes listed in these three tests count, and each adds the number in its
            ' last digit: 1 here, 2 in the next test, 3 in the one after. Any other code,
            ' including 0 and 999, adds nothing.
            If buildings_p1_array(counter1) = 111 Or buildings_p1_array(counter1) = 121 Or buildings_p1_array(counter1) = 131 Or _
                buildings_p1_array(counter1) = 141 Or buildings_p1_array(counter1) = 151 Or buildings_p1_array(counter1) = 161 Or _
                buildings_p1_array(counter1) = 211 Or buildings_p1_array(counter1) = 221 Or buildings_p1_array(counter1) = 231 Or _
                buildings_p1_array(counter1) = 241 Or buildings_p1_array(counter1) = 251 Or buildings_p1_array(counter1) = 261 Or _
                buildings_p1_array(counter1) = 311 Or buildings_p1_array(counter1) = 321 Or buildings_p1_array(counter1) = 331 Or _
                buildings_p1_array(counter1) = 341 Or buildings_p1_array(counter1) = 351 Or buildings_p1_array(counter1) = 361 Or _
                buildings_p1_array(counter1) = 411 Or buildings_p1_array(counter1) = 421 Or buildings_p1_array(counter1) = 431 Or _
                buildings_p1_array(counter1) = 441 Or buildings_p1_array(counter1) = 451 Then

                ' Each code in this list means one colonist. For example, 261 adds 1, while 262 is
                ' not in any list and adds nothing.
                colonists_array(1) = colonists_array(1) + 1

            End If

            If buildings_p1_array(counter1) = 212 Or buildings_p1_array(counter1) = 222 Or buildings_p1_array(counter1) = 312 Or _
                buildings_p1_array(counter1) = 322 Then

                ' Codes 212, 222, 312 and 322 each add two. One slot coded 222 raises the total by
                ' 2.
                colonists_array(1) = colonists_array(1) + 2

            End If

            If buildings_p1_array(counter1) = 213 Or buildings_p1_array(counter1) = 223 Or buildings_p1_array(counter1) = 313 Then

                ' The three tests are separate Ifs rather than ElseIf, but no code appears in more
                ' than one list. A slot therefore adds at most 3, and twenty slots all coded 213
                ' would give 60.
                colonists_array(1) = colonists_array(1) + 3

            End If

            ' After index 19 is read, counter1 becomes 20 and the loop stops. It is then reset
            ' before the plantation loop.
            counter1 = counter1 + 1
        Loop Until counter1 > 19

        ' Indices 0 to 11 are read, so plantations_p1_array needs at least 12 elements. Only codes
        ' 11, 21, 31, 41, 51 and 61 add a colonist.
        counter1 = 0
        Do
            ' Only the six listed codes add a colonist. 11 adds one, while 10, 12 or 71 add
            ' nothing, so twelve plantations contribute at most 12.
            If plantations_p1_array(counter1) = 11 Or plantations_p1_array(counter1) = 21 Or plantations_p1_array(counter1) = 31 Or _
                plantations_p1_array(counter1) = 41 Or plantations_p1_array(counter1) = 51 Or plantations_p1_array(counter1) = 61 Then

                colonists_array(1) = colonists_array(1) + 1

            End If
            ' After index 11 is read, counter1 becomes 12. It still holds 12 when
            ' verification_alerts is called below.
            counter1 = counter1 + 1
        Loop Until counter1 > 11


        ' Idle colonists are added after the buildings and plantations, and they are added as
        ' stored, with no check on their value.
        colonists_array(1) = colonists_array(1) + idle_colonists_array(1)

        ' Alerts run right after this player's total is stored. When called from
        ' update_all_colonists, the totals of players recounted later still hold their previous
        ' values at this point.
        verification_alerts()
    End Sub
    ''' <summary>
    ''' Same rules and array sizes as update_p1_colonists, applied to player 2's arrays and stored
    ''' in colonists_array(2).
    ''' </summary>
    Sub update_p2_colonists()

        ' This reset has the same purpose as in player 1's routine. Without it, a second call
        ' would add player 2's colonists on top of the previous total.
        colonists_array(2) = 0
        counter1 = 0
        Do
            ' This is the same code list as player 1's, written out again. A change to which codes
            ' count has to be repeated in each player's routine to keep the totals consistent.
            If buildings_p2_array(counter1) = 111 Or buildings_p2_array(counter1) = 121 Or buildings_p2_array(counter1) = 131 Or _
                buildings_p2_array(counter1) = 141 Or buildings_p2_array(counter1) = 151 Or buildings_p2_array(counter1) = 161 Or _
                buildings_p2_array(counter1) = 211 Or buildings_p2_array(counter1) = 221 Or buildings_p2_array(counter1) = 231 Or _
                buildings_p2_array(counter1) = 241 Or buildings_p2_array(counter1) = 251 Or buildings_p2_array(counter1) = 261 Or _
                buildings_p2_array(counter1) = 311 Or buildings_p2_array(counter1) = 321 Or buildings_p2_array(counter1) = 331 Or _
                buildings_p2_array(counter1) = 341 Or buildings_p2_array(counter1) = 351 Or buildings_p2_array(counter1) = 361 Or _
                buildings_p2_array(counter1) = 411 Or buildings_p2_array(counter1) = 421 Or buildings_p2_array(counter1) = 431 Or _
                buildings_p2_array(counter1) = 441 Or buildings_p2_array(counter1) = 451 Then

                colonists_array(2) = colonists_array(2) + 1

            End If

            If buildings_p2_array(counter1) = 212 Or buildings_p2_array(counter1) = 222 Or buildings_p2_array(counter1) = 312 Or _
                buildings_p2_array(counter1) = 322 Then

                ' For example, one building coded 312 raises colonists_array(2) by 2.
                colonists_array(2) = colonists_array(2) + 2

            End If

            If buildings_p2_array(counter1) = 213 Or buildings_p2_array(counter1) = 223 Or buildings_p2_array(counter1) = 313 Then

                ' Codes 213, 223 and 313 each add three. As with player 1, no code in this list
                ' appears in the other two.
                colonists_array(2) = colonists_array(2) + 3

            End If

            counter1 = counter1 + 1
        Loop Until counter1 > 19

        ' counter1 is 20 after the building loop, so it has to go back to 0 before the twelve
        ' plantation slots are read.
        counter1 = 0
        Do
            If plantations_p2_array(counter1) = 11 Or plantations_p2_array(counter1) = 21 Or plantations_p2_array(counter1) = 31 Or _
                plantations_p2_array(counter1) = 41 Or plantations_p2_array(counter1) = 51 Or plantations_p2_array(counter1) = 61 Then

                colonists_array(2) = colonists_array(2) + 1

            End If
            counter1 = counter1 + 1
        Loop Until counter1 > 11



        ' For example, building 213, plantation 31 and 2 idle colonists give 3 + 1 + 2 = 6 in
        ' colonists_array(2).
        colonists_array(2) = colonists_array(2) + idle_colonists_array(2)
        ' As with player 1, this check sees player 2's new total before player 3 is recounted.
        verification_alerts()

    End Sub
    ''' <summary>
    ''' Same rules and array sizes as update_p1_colonists, applied to player 3's arrays and stored
    ''' in colonists_array(3).
    ''' </summary>
    Sub update_p3_colonists()

        ' Only entry 3 is cleared, so the totals of the other players are untouched by this
        ' routine.
        colonists_array(3) = 0
        counter1 = 0
        Do
            ' The lists and point values match players 1 and 2. Indices 0 to 19 of
            ' buildings_p3_array are read, so it needs at least 20 elements.
            If buildings_p3_array(counter1) = 111 Or buildings_p3_array(counter1) = 121 Or buildings_p3_array(counter1) = 131 Or _
                buildings_p3_array(counter1) = 141 Or buildings_p3_array(counter1) = 151 Or buildings_p3_array(counter1) = 161 Or _
                buildings_p3_array(counter1) = 211 Or buildings_p3_array(counter1) = 221 Or buildings_p3_array(counter1) = 231 Or _
                buildings_p3_array(counter1) = 241 Or buildings_p3_array(counter1) = 251 Or buildings_p3_array(counter1) = 261 Or _
                buildings_p3_array(counter1) = 311 Or buildings_p3_array(counter1) = 321 Or buildings_p3_array(counter1) = 331 Or _
                buildings_p3_array(counter1) = 341 Or buildings_p3_array(counter1) = 351 Or buildings_p3_array(counter1) = 361 Or _
                buildings_p3_array(counter1) = 411 Or buildings_p3_array(counter1) = 421 Or buildings_p3_array(counter1) = 431 Or _
                buildings_p3_array(counter1) = 441 Or buildings_p3_array(counter1) = 451 Then

                colonists_array(3) = colonists_array(3) + 1

            End If

            If buildings_p3_array(counter1) = 212 Or buildings_p3_array(counter1) = 222 Or buildings_p3_array(counter1) = 312 Or _
                buildings_p3_array(counter1) = 322 Then

                colonists_array(3) = colonists_array(3) + 2

            End If

            If buildings_p3_array(counter1) = 213 Or buildings_p3_array(counter1) = 223 Or buildings_p3_array(counter1) = 313 Then

                ' A slot coded 223 adds three here. Codes 0 and 999 match none of the three tests,
                ' so empty or hidden slots add nothing.
                colonists_array(3) = colonists_array(3) + 3

            End If

            counter1 = counter1 + 1
        Loop Until counter1 > 19

        counter1 = 0
        Do
            ' Indices 0 to 11 are read, so plantations_p3_array needs at least 12 elements. Only
            ' codes 11, 21, 31, 41, 51 and 61 add a colonist.
            If plantations_p3_array(counter1) = 11 Or plantations_p3_array(counter1) = 21 Or plantations_p3_array(counter1) = 31 Or _
                plantations_p3_array(counter1) = 41 Or plantations_p3_array(counter1) = 51 Or plantations_p3_array(counter1) = 61 Then

                colonists_array(3) = colonists_array(3) + 1

            End If
            counter1 = counter1 + 1
        Loop Until counter1 > 11


        ' Idle colonists are added as stored, just as for players 1 and 2.
        colonists_array(3) = colonists_array(3) + idle_colonists_array(3)

        ' This check sees player 3's new total, while players 4 and 5 still hold their previous
        ' values when this routine is called from update_all_colonists.
        verification_alerts()


    End Sub

End Class
