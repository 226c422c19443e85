Option Explicit On

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------------------------------------Update handler------------------------Update Buildings
    Public Sub update_buildings_p4_labels()

        ' Refreshes all twenty slots in order. Each block reads the array at the cursor and then
        ' advances it by one, so every block depends on the increment before it. Adding, removing
        ' or reordering a block shifts every later slot onto the wrong element.
        counter1 = 0

        ' Both 0 and 999 hide the slot. Hiding does not clear Image, so the previous picture stays
        ' assigned to the control.
        If buildings_p4_array(counter1) = 0 Then
            ' update_buildings_p2_labels and update_buildings_p3_labels write the same tempstring
            ' field. A hidden slot 1 skips path building, so tempstring can still hold a path left
            ' by one of those methods.
            player4_form.build_p4_slot1.Visible = False
        ElseIf buildings_p4_array(counter1) = 999 Then
            ' A 999 is caught before any path is built, so it never requests "pic/999.bmp". Only
            ' four-digit codes from 9990 to 9999 lead to that file.
            player4_form.build_p4_slot1.Visible = False
        Else
            ' Str gives a non-negative number a leading space, so Chars(1) to Chars(3) are its
            ' first three digits. For example, 123 becomes " 123" and then "pic\123.bmp". A shown
            ' code needs at least three digits, because a shorter string has no Chars(3). From a
            ' longer code such as 1234, only "123" is used.
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            ' The relative path resolves against the process working directory, which need not be
            ' the executable's folder. Image.FromFile throws when the file is missing or is not a
            ' valid image. The file stays locked while the Image is in use.
            player4_form.build_p4_slot1.Image = replace_image(player4_form.build_p4_slot1.Image, tempstring)
            ' Visible is set only after replace_image returns, so a throwing load leaves slot 1
            ' with its old Image and old visibility.
            player4_form.build_p4_slot1.Visible = True
        End If
        ' Moves to the next element. Without it, the next block would reread this slot's code.
        counter1 += 1

        If buildings_p4_array(counter1) = 0 Then
            player4_form.build_p4_slot2.Visible = False
        ElseIf buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot2.Visible = False
        Else
            ' The smallest value that loads is 100, which gives " 100" and "pic/100.bmp". A
            ' three-digit negative such as -789 gives "-789", whose characters 1 to 3 are "789",
            ' so it loads the same file as 789.
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            ' replace_image receives slot 2's current Image before the assignment, and its return
            ' value becomes the new Image.
            player4_form.build_p4_slot2.Image = replace_image(player4_form.build_p4_slot2.Image, tempstring)
            player4_form.build_p4_slot2.Visible = True
        End If
        counter1 += 1

        ' With a two-element array, this read at index 2 is the first past the end and throws.
        ' Slots 1 and 2 are already refreshed, and counter1 remains 2.
        If buildings_p4_array(counter1) = 0 Then
            player4_form.build_p4_slot3.Visible = False
        ElseIf buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot3.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            player4_form.build_p4_slot3.Image = replace_image(player4_form.build_p4_slot3.Image, tempstring)
            player4_form.build_p4_slot3.Visible = True
        End If
        counter1 += 1

        ' A hidden slot still uses up its element. If element 2 is 0, slot 3 hides and slot 4
        ' still reads element 3, so empty entries leave gaps rather than shifting later buildings.
        If buildings_p4_array(counter1) = 0 Then
            player4_form.build_p4_slot4.Visible = False
        ElseIf buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot4.Visible = False
        Else
            ' All three Str calls format the same element, and nothing changes the array between
            ' them, so the three characters always come from one string.
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            player4_form.build_p4_slot4.Image = replace_image(player4_form.build_p4_slot4.Image, tempstring)
            player4_form.build_p4_slot4.Visible = True
        End If
        counter1 += 1

        If buildings_p4_array(counter1) = 0 Then
            player4_form.build_p4_slot5.Visible = False
        ElseIf buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot5.Visible = False
        Else
            ' Only 0 and 999 hide a slot. Every other value, including 1 to 99, is sent on to path
            ' building.
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            player4_form.build_p4_slot5.Image = replace_image(player4_form.build_p4_slot5.Image, tempstring)
            player4_form.build_p4_slot5.Visible = True
        End If
        counter1 += 1

        If buildings_p4_array(counter1) = 0 Then
            player4_form.build_p4_slot6.Visible = False
        ElseIf buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot6.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            player4_form.build_p4_slot6.Image = replace_image(player4_form.build_p4_slot6.Image, tempstring)
            player4_form.build_p4_slot6.Visible = True
        End If
        counter1 += 1

        If buildings_p4_array(counter1) = 0 Then
            player4_form.build_p4_slot7.Visible = False
        ElseIf buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot7.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            ' A slot whose code is unchanged since the last call is still loaded again, because no
            ' block compares against the value shown before.
            player4_form.build_p4_slot7.Image = replace_image(player4_form.build_p4_slot7.Image, tempstring)
            player4_form.build_p4_slot7.Visible = True
        End If
        counter1 += 1

        If buildings_p4_array(counter1) = 0 Then
            player4_form.build_p4_slot8.Visible = False
        ElseIf buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot8.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            player4_form.build_p4_slot8.Image = replace_image(player4_form.build_p4_slot8.Image, tempstring)
            player4_form.build_p4_slot8.Visible = True
        End If
        counter1 += 1

        If buildings_p4_array(counter1) = 0 Then
            player4_form.build_p4_slot9.Visible = False
        ElseIf buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot9.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            ' For a code of 618 in element 8, Str gives " 618" and slot 9 loads "pic/618.bmp".
            player4_form.build_p4_slot9.Image = replace_image(player4_form.build_p4_slot9.Image, tempstring)
            player4_form.build_p4_slot9.Visible = True
        End If
        counter1 += 1

        If buildings_p4_array(counter1) = 0 Then
            player4_form.build_p4_slot10.Visible = False
        ElseIf buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot10.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            player4_form.build_p4_slot10.Image = replace_image(player4_form.build_p4_slot10.Image, tempstring)
            player4_form.build_p4_slot10.Visible = True
        End If
        counter1 += 1

        If buildings_p4_array(counter1) = 0 Then
            ' The decision for slot 11 depends only on element 10. It never depends on whether
            ' earlier slots were shown or hidden.
            player4_form.build_p4_slot11.Visible = False
        ElseIf buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot11.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            player4_form.build_p4_slot11.Image = replace_image(player4_form.build_p4_slot11.Image, tempstring)
            player4_form.build_p4_slot11.Visible = True
        End If
        counter1 += 1

        If buildings_p4_array(counter1) = 0 Then
            player4_form.build_p4_slot12.Visible = False
        ElseIf buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot12.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            ' The same control is named on both sides of this assignment, so replace_image sees
            ' whatever Image slot 12 held before this call.
            player4_form.build_p4_slot12.Image = replace_image(player4_form.build_p4_slot12.Image, tempstring)
            player4_form.build_p4_slot12.Visible = True
        End If
        counter1 += 1

        ' From slot 13 on, the two checks are joined with Or, which evaluates both comparisons.
        ' The outcome is the same as the ElseIf form used for the earlier slots.
        If buildings_p4_array(counter1) = 0 Or buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot13.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            player4_form.build_p4_slot13.Image = replace_image(player4_form.build_p4_slot13.Image, tempstring)
            player4_form.build_p4_slot13.Visible = True
        End If
        counter1 += 1

        If buildings_p4_array(counter1) = 0 Or buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot14.Visible = False
        Else
            ' tempstring is overwritten only in shown slots, so after a completed call it holds
            ' the path of the last slot that loaded. For example, it holds slot 14's path if slots
            ' 15 to 20 are all hidden.
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            player4_form.build_p4_slot14.Image = replace_image(player4_form.build_p4_slot14.Image, tempstring)
            player4_form.build_p4_slot14.Visible = True
        End If
        counter1 += 1

        If buildings_p4_array(counter1) = 0 Or buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot15.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            player4_form.build_p4_slot15.Image = replace_image(player4_form.build_p4_slot15.Image, tempstring)
            player4_form.build_p4_slot15.Visible = True
        End If
        counter1 += 1

        If buildings_p4_array(counter1) = 0 Or buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot16.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            player4_form.build_p4_slot16.Image = replace_image(player4_form.build_p4_slot16.Image, tempstring)
            player4_form.build_p4_slot16.Visible = True
        End If
        counter1 += 1

        If buildings_p4_array(counter1) = 0 Or buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot17.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            ' If slots 1 to 16 load and this file is missing, slots 17 to 20 keep their earlier
            ' Image and visibility, and counter1 stays 16.
            player4_form.build_p4_slot17.Image = replace_image(player4_form.build_p4_slot17.Image, tempstring)
            player4_form.build_p4_slot17.Visible = True
        End If
        counter1 += 1

        If buildings_p4_array(counter1) = 0 Or buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot18.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            player4_form.build_p4_slot18.Image = replace_image(player4_form.build_p4_slot18.Image, tempstring)
            player4_form.build_p4_slot18.Visible = True
        End If
        counter1 += 1

        If buildings_p4_array(counter1) = 0 Or buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot19.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            player4_form.build_p4_slot19.Image = replace_image(player4_form.build_p4_slot19.Image, tempstring)
            player4_form.build_p4_slot19.Visible = True
        End If
        counter1 += 1

        ' Slot 20 reads element 19, the highest index used. Elements from index 20 upward are
        ' never read, so extra entries in a longer array have no effect here.
        If buildings_p4_array(counter1) = 0 Or buildings_p4_array(counter1) = 999 Then
            player4_form.build_p4_slot20.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p4_array(counter1)).Chars(1) & Str(buildings_p4_array(counter1)).Chars(2) & Str(buildings_p4_array(counter1)).Chars(3) & ".bmp"
            player4_form.build_p4_slot20.Image = replace_image(player4_form.build_p4_slot20.Image, tempstring)
            ' On success, tempstring is left holding slot 20's path, for example "pic/345.bmp" for
            ' a code of 345. That value persists until another update method writes the shared
            ' field.
            player4_form.build_p4_slot20.Visible = True
        End If
        ' This last increment leaves the cursor at 20, one past the last element read.
        counter1 += 1

    End Sub
End Class
