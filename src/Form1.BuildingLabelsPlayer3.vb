Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows player three's buildings. Element i of buildings_p3_array drives build_p3_slot(i+1)
    ''' for indices 0 through 19. The array must hold at least 20 elements and player3_form must be
    ''' set, or this throws partway with the earlier slots already updated.
    ''' </summary>
    Public Sub update_buildings_p3_labels()

        ' counter1 is a shared public field. It is reset here and left at 20 when the method
        ' returns, so other code reading it afterwards sees that value.
        counter1 = 0

        ' Both 0 and 999 mean the slot shows nothing. Hiding only changes Visible, so the previous
        ' Image stays on the control.
        If buildings_p3_array(counter1) = 0 Then
            ' Hiding slot 1 skips the path step, so tempstring keeps its value from whichever slot
            ' or earlier call last set it.
            player3_form.build_p3_slot1.Visible = False

        ElseIf buildings_p3_array(counter1) = 999 Then
            ' A 999 is tested before path building, so it never requests "pic/999.bmp". A code
            ' such as 9991 would still request that same file.
            player3_form.build_p3_slot1.Visible = False

        Else
            ' Str puts a leading space before a non-negative number, so characters 1 to 3 are its
            ' first three digits. For 123, Str gives " 123" and the path becomes "pic\123.bmp". A
            ' value below 100 is too short and Chars(3) throws. A value of 1000 or more keeps only
            ' its first three digits, so 1234 loads "pic\123.bmp". A negative value starts with
            ' "-" instead of a space, so -12 gives "-12" and Chars(3) throws.
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            ' The relative path is resolved against the process's current directory, not the
            ' program's folder. A missing or unreadable file throws here, and the remaining slots
            ' are not updated. FromFile keeps the file locked while the image is alive.
            player3_form.build_p3_slot1.Image = replace_image(player3_form.build_p3_slot1.Image, tempstring)
            ' Visible is set only after replace_image returns, so when the load throws, slot 1
            ' keeps both its old Image and its old visibility.
            player3_form.build_p3_slot1.Visible = True
        End If

        ' Step to the next array element before each slot, so the slot number is always counter1
        ' plus one.
        counter1 = counter1 + 1

        ' With a one-element array, this read at index 1 is past the end and throws. Slot 1 is
        ' already refreshed, and counter1 remains 1.
        If buildings_p3_array(counter1) = 0 Then
            player3_form.build_p3_slot2.Visible = False

        ElseIf buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot2.Visible = False

        Else
            ' A code of 100 is the smallest that loads, giving " 100" and then "pic/100.bmp". A
            ' three-digit negative such as -456 gives "-456", whose characters 1 to 3 are "456",
            ' so it loads the same file as 456.
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            ' replace_image receives slot 2's current Image before the assignment, and only its
            ' return value is stored here.
            player3_form.build_p3_slot2.Image = replace_image(player3_form.build_p3_slot2.Image, tempstring)
            player3_form.build_p3_slot2.Visible = True
        End If

        counter1 = counter1 + 1

        ' A hidden slot still uses up its element. If element 1 is 999, slot 2 hides and slot 3
        ' still reads element 2, so later buildings stay in their own slots.
        If buildings_p3_array(counter1) = 0 Then
            player3_form.build_p3_slot3.Visible = False

        ElseIf buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot3.Visible = False

        Else
            ' The three Str calls all format the same element, and nothing between them changes
            ' the array, so the characters always come from one string.
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            player3_form.build_p3_slot3.Image = replace_image(player3_form.build_p3_slot3.Image, tempstring)
            player3_form.build_p3_slot3.Visible = True
        End If

        counter1 = counter1 + 1

        ' The test is the same for every slot. Only 0 and 999 hide, and every other value,
        ' including 1 to 99, is sent on to path building.
        If buildings_p3_array(counter1) = 0 Then
            player3_form.build_p3_slot4.Visible = False

        ElseIf buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot4.Visible = False

        Else
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            player3_form.build_p3_slot4.Image = replace_image(player3_form.build_p3_slot4.Image, tempstring)
            player3_form.build_p3_slot4.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p3_array(counter1) = 0 Then
            player3_form.build_p3_slot5.Visible = False

        ElseIf buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot5.Visible = False

        Else
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            ' tempstring is a shared field, not a local. Each shown slot overwrites it just before
            ' loading, so no block relies on what the previous block stored.
            player3_form.build_p3_slot5.Image = replace_image(player3_form.build_p3_slot5.Image, tempstring)
            player3_form.build_p3_slot5.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p3_array(counter1) = 0 Then
            player3_form.build_p3_slot6.Visible = False

        ElseIf buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot6.Visible = False

        Else
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            ' A slot showing the same code as on the previous call is loaded again, because no
            ' block compares against the value shown before.
            player3_form.build_p3_slot6.Image = replace_image(player3_form.build_p3_slot6.Image, tempstring)
            player3_form.build_p3_slot6.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p3_array(counter1) = 0 Then
            player3_form.build_p3_slot7.Visible = False

        ElseIf buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot7.Visible = False

        Else
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            player3_form.build_p3_slot7.Image = replace_image(player3_form.build_p3_slot7.Image, tempstring)
            player3_form.build_p3_slot7.Visible = True
        End If

        counter1 = counter1 + 1

        ' The decision for slot 8 depends only on element 7. It never depends on whether earlier
        ' slots were shown or hidden.
        If buildings_p3_array(counter1) = 0 Then
            player3_form.build_p3_slot8.Visible = False

        ElseIf buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot8.Visible = False

        Else
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            player3_form.build_p3_slot8.Image = replace_image(player3_form.build_p3_slot8.Image, tempstring)
            player3_form.build_p3_slot8.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p3_array(counter1) = 0 Then
            player3_form.build_p3_slot9.Visible = False

        ElseIf buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot9.Visible = False

        Else
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            ' For a code of 250 in element 8, Str gives " 250" and slot 9 loads "pic/250.bmp".
            player3_form.build_p3_slot9.Image = replace_image(player3_form.build_p3_slot9.Image, tempstring)
            player3_form.build_p3_slot9.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p3_array(counter1) = 0 Then
            player3_form.build_p3_slot10.Visible = False

        ElseIf buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot10.Visible = False

        Else
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            player3_form.build_p3_slot10.Image = replace_image(player3_form.build_p3_slot10.Image, tempstring)
            player3_form.build_p3_slot10.Visible = True
        End If
        counter1 = counter1 + 1

        If buildings_p3_array(counter1) = 0 Then
            player3_form.build_p3_slot11.Visible = False

        ElseIf buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot11.Visible = False

        Else
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            ' The same control appears on both sides of this assignment, so replace_image sees the
            ' Image slot 11 held before this call, whether a hidden slot left it there or an
            ' earlier load set it.
            player3_form.build_p3_slot11.Image = replace_image(player3_form.build_p3_slot11.Image, tempstring)
            player3_form.build_p3_slot11.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p3_array(counter1) = 0 Then
            player3_form.build_p3_slot12.Visible = False

        ElseIf buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot12.Visible = False

        Else
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            player3_form.build_p3_slot12.Image = replace_image(player3_form.build_p3_slot12.Image, tempstring)
            player3_form.build_p3_slot12.Visible = True
        End If

        counter1 = counter1 + 1

        ' These are the same two hidden values as in the earlier slots, written as one condition.
        ' Or evaluates both comparisons, which changes nothing for plain integer reads.
        If buildings_p3_array(counter1) = 0 Or buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot13.Visible = False


        Else
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            player3_form.build_p3_slot13.Image = replace_image(player3_form.build_p3_slot13.Image, tempstring)
            player3_form.build_p3_slot13.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p3_array(counter1) = 0 Or buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot14.Visible = False


        Else
            ' tempstring is overwritten only in shown slots, so after a completed call it holds
            ' the path of the last slot that loaded. For example, it holds slot 14's path if slots
            ' 15 to 20 are all hidden.
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            player3_form.build_p3_slot14.Image = replace_image(player3_form.build_p3_slot14.Image, tempstring)
            player3_form.build_p3_slot14.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p3_array(counter1) = 0 Or buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot15.Visible = False


        Else
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            player3_form.build_p3_slot15.Image = replace_image(player3_form.build_p3_slot15.Image, tempstring)
            player3_form.build_p3_slot15.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p3_array(counter1) = 0 Or buildings_p3_array(counter1) = 999 Then
            ' A 0 or 999 in element 15 hides slot 16 even if an earlier call showed it.
            player3_form.build_p3_slot16.Visible = False


        Else
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            player3_form.build_p3_slot16.Image = replace_image(player3_form.build_p3_slot16.Image, tempstring)
            player3_form.build_p3_slot16.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p3_array(counter1) = 0 Or buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot17.Visible = False


        Else
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            ' If slots 1 to 16 load and the file for this slot is missing, slots 17 to 20 all keep
            ' their earlier Image and visibility, and counter1 stays 16.
            player3_form.build_p3_slot17.Image = replace_image(player3_form.build_p3_slot17.Image, tempstring)
            player3_form.build_p3_slot17.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p3_array(counter1) = 0 Or buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot18.Visible = False


        Else
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            player3_form.build_p3_slot18.Image = replace_image(player3_form.build_p3_slot18.Image, tempstring)
            player3_form.build_p3_slot18.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p3_array(counter1) = 0 Or buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot19.Visible = False


        Else
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            player3_form.build_p3_slot19.Image = replace_image(player3_form.build_p3_slot19.Image, tempstring)
            player3_form.build_p3_slot19.Visible = True
        End If

        counter1 = counter1 + 1

        ' Slot 20 reads element 19, the highest index used. Elements from index 20 upward are
        ' never read, so extra entries in a longer array have no effect here.
        If buildings_p3_array(counter1) = 0 Or buildings_p3_array(counter1) = 999 Then
            player3_form.build_p3_slot20.Visible = False


        Else
            tempstring = "pic/" & Str(buildings_p3_array(counter1)).Chars(1) & Str(buildings_p3_array(counter1)).Chars(2) & Str(buildings_p3_array(counter1)).Chars(3) & ".bmp"
            player3_form.build_p3_slot20.Image = replace_image(player3_form.build_p3_slot20.Image, tempstring)
            ' On success, tempstring is left holding slot 20's path, such as "pic/512.bmp" for a
            ' code of 512.
            player3_form.build_p3_slot20.Visible = True
        End If
        counter1 = counter1 + 1

    End Sub

End Class
