Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes player 2's twenty building slots from buildings_p2_array in index order, so slot N
    ''' shows element N-1. The array and player2_form must both be set, and the array needs at least
    ''' twenty elements, or the first access past its end throws.
    ''' </summary>
    Sub update_buildings_p2_labels()
        ' Every block below reads the element at counter1 and then advances it by one. Inserting
        ' or reordering blocks shifts which element feeds which slot.
        counter1 = 0
        ' Both empty markers hide the slot without loading anything. The slot's old Image is not
        ' cleared, so showing the slot again without a new Image would reveal the stale picture.
        If buildings_p2_array(counter1) = 0 Then
            ' Slot 1 reads element 0 because counter1 was just reset. Hiding skips path building,
            ' so tempstring keeps whatever path was last built, in this call or an earlier one.
            player2_form.build_p2_slot1.Visible = False
        ElseIf buildings_p2_array(counter1) = 999 Then
            ' A 999 is caught before any path is built, so it never requests "pic/999.bmp". A
            ' four-digit code such as 9990 passes this test and would load "pic/999.bmp", since
            ' only its first three digits are used.
            player2_form.build_p2_slot1.Visible = False
        Else
            ' Str() puts a leading space before a non-negative number, so characters 1 to 3 are
            ' its first three digits. For example, 123 gives " 123", which becomes "pic\123.bmp".
            ' A value below 100 has fewer than four characters, so Chars(3) throws. A value of
            ' 1000 or more is cut to its first three digits.
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            ' The path is relative, so it resolves against the process's current directory rather
            ' than the executable's folder. FromFile throws if the bitmap is missing or
            ' unreadable, and the remaining slots are then left as they were.
            player2_form.build_p2_slot1.Image = replace_image(player2_form.build_p2_slot1.Image, tempstring)
            ' Visibility is set only after the load succeeds, so a failed load never shows a slot
            ' with a missing picture.
            player2_form.build_p2_slot1.Visible = True
        End If

        ' counter1 is also the index into buildings_p2_array for every later block, so slot N
        ' always reads element N-1. For example, slot 7 is reached after six increments and reads
        ' element 6.
        counter1 = counter1 + 1
        ' A hidden slot still uses up its element. If element 1 is 0, slot 2 hides and slot 3
        ' still reads element 2, so empty entries leave gaps instead of shifting later buildings
        ' up.
        If buildings_p2_array(counter1) = 0 Then
            player2_form.build_p2_slot2.Visible = False
        ElseIf buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot2.Visible = False
        Else
            ' The smallest value that loads is 100: Str gives " 100" and the path becomes
            ' "pic/100.bmp". A negative three-digit value such as -123 gives "-123", whose
            ' characters 1 to 3 are also "123", so it loads the same file as 123.
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            ' replace_image receives the control's current Image before the assignment, and its
            ' return value becomes the new Image. If it throws, this slot keeps its old Image and
            ' visibility, and counter1 stays at 1.
            player2_form.build_p2_slot2.Image = replace_image(player2_form.build_p2_slot2.Image, tempstring)
            player2_form.build_p2_slot2.Visible = True
        End If

        counter1 = counter1 + 1
        ' The same test repeats for each slot. Only 0 and 999 hide, so any other value, including
        ' 1 to 99, goes on to path building.
        If buildings_p2_array(counter1) = 0 Then
            player2_form.build_p2_slot3.Visible = False
        ElseIf buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot3.Visible = False
        Else
            ' All three Str calls format the same element, and nothing changes the array between
            ' them, so the three characters always come from one string.
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            player2_form.build_p2_slot3.Image = replace_image(player2_form.build_p2_slot3.Image, tempstring)
            player2_form.build_p2_slot3.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p2_array(counter1) = 0 Then
            player2_form.build_p2_slot4.Visible = False
        ElseIf buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot4.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            player2_form.build_p2_slot4.Image = replace_image(player2_form.build_p2_slot4.Image, tempstring)
            player2_form.build_p2_slot4.Visible = True
        End If

        ' With a four-element array, this read at index 4 is the first past the end and throws.
        ' Slots 1 to 4 are already refreshed, and counter1 remains 4.
        counter1 = counter1 + 1
        If buildings_p2_array(counter1) = 0 Then
            player2_form.build_p2_slot5.Visible = False
        ElseIf buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot5.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            ' tempstring is a shared field rather than a local. Each shown slot overwrites it just
            ' before loading, so no block relies on the value the previous block left.
            player2_form.build_p2_slot5.Image = replace_image(player2_form.build_p2_slot5.Image, tempstring)
            player2_form.build_p2_slot5.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p2_array(counter1) = 0 Then
            player2_form.build_p2_slot6.Visible = False
        ElseIf buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot6.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            player2_form.build_p2_slot6.Image = replace_image(player2_form.build_p2_slot6.Image, tempstring)
            player2_form.build_p2_slot6.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p2_array(counter1) = 0 Then
            player2_form.build_p2_slot7.Visible = False
        ElseIf buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot7.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            player2_form.build_p2_slot7.Image = replace_image(player2_form.build_p2_slot7.Image, tempstring)
            ' A slot whose code has not changed since the last call still goes through
            ' replace_image again, because nothing here compares against the value shown before.
            player2_form.build_p2_slot7.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p2_array(counter1) = 0 Then
            player2_form.build_p2_slot8.Visible = False
        ElseIf buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot8.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            player2_form.build_p2_slot8.Image = replace_image(player2_form.build_p2_slot8.Image, tempstring)
            ' This is the only place in the method that makes slot 8 visible. Every other
            ' assignment to its Visible sets it to False.
            player2_form.build_p2_slot8.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p2_array(counter1) = 0 Then
            player2_form.build_p2_slot9.Visible = False
        ElseIf buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot9.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            player2_form.build_p2_slot9.Image = replace_image(player2_form.build_p2_slot9.Image, tempstring)
            player2_form.build_p2_slot9.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p2_array(counter1) = 0 Then
            ' The decision for slot 10 depends only on element 9. It never depends on whether
            ' earlier slots were shown or hidden.
            player2_form.build_p2_slot10.Visible = False
        ElseIf buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot10.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            player2_form.build_p2_slot10.Image = replace_image(player2_form.build_p2_slot10.Image, tempstring)
            player2_form.build_p2_slot10.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p2_array(counter1) = 0 Then
            player2_form.build_p2_slot11.Visible = False
        ElseIf buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot11.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            ' The same control is named on both sides of this assignment, so replace_image sees
            ' whatever Image slot 11 held before this call.
            player2_form.build_p2_slot11.Image = replace_image(player2_form.build_p2_slot11.Image, tempstring)
            player2_form.build_p2_slot11.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p2_array(counter1) = 0 Then
            player2_form.build_p2_slot12.Visible = False
        ElseIf buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot12.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            player2_form.build_p2_slot12.Image = replace_image(player2_form.build_p2_slot12.Image, tempstring)
            player2_form.build_p2_slot12.Visible = True
        End If

        counter1 = counter1 + 1
        ' This is the same test as the If/ElseIf pair above. Or evaluates both sides, which costs
        ' nothing here since both are plain comparisons.
        If buildings_p2_array(counter1) = 0 Or buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot13.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            player2_form.build_p2_slot13.Image = replace_image(player2_form.build_p2_slot13.Image, tempstring)
            player2_form.build_p2_slot13.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p2_array(counter1) = 0 Or buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot14.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            player2_form.build_p2_slot14.Image = replace_image(player2_form.build_p2_slot14.Image, tempstring)
            player2_form.build_p2_slot14.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p2_array(counter1) = 0 Or buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot15.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            ' For a code of 307 in element 14, Str gives " 307", the characters "3", "0" and "7"
            ' are joined, and slot 15 loads "pic/307.bmp".
            player2_form.build_p2_slot15.Image = replace_image(player2_form.build_p2_slot15.Image, tempstring)
            player2_form.build_p2_slot15.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p2_array(counter1) = 0 Or buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot16.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            player2_form.build_p2_slot16.Image = replace_image(player2_form.build_p2_slot16.Image, tempstring)
            player2_form.build_p2_slot16.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p2_array(counter1) = 0 Or buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot17.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            ' If slots 1 to 16 load and this file is missing, slots 17 to 20 all keep the Image
            ' and visibility they had before the call.
            player2_form.build_p2_slot17.Image = replace_image(player2_form.build_p2_slot17.Image, tempstring)
            player2_form.build_p2_slot17.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p2_array(counter1) = 0 Or buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot18.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            player2_form.build_p2_slot18.Image = replace_image(player2_form.build_p2_slot18.Image, tempstring)
            player2_form.build_p2_slot18.Visible = True
        End If

        counter1 = counter1 + 1
        If buildings_p2_array(counter1) = 0 Or buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot19.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            player2_form.build_p2_slot19.Image = replace_image(player2_form.build_p2_slot19.Image, tempstring)
            player2_form.build_p2_slot19.Visible = True
        End If

        counter1 = counter1 + 1
        ' Slot 20 reads element 19, the highest index this method touches. Elements from index 20
        ' upward are never read, so any extra entries in a longer array are ignored here.
        If buildings_p2_array(counter1) = 0 Or buildings_p2_array(counter1) = 999 Then
            player2_form.build_p2_slot20.Visible = False
        Else
            tempstring = "pic/" & Str(buildings_p2_array(counter1)).Chars(1) & Str(buildings_p2_array(counter1)).Chars(2) & Str(buildings_p2_array(counter1)).Chars(3) & ".bmp"
            player2_form.build_p2_slot20.Image = replace_image(player2_form.build_p2_slot20.Image, tempstring)
            ' When this last load succeeds, tempstring is left holding slot 20's path, for example
            ' "pic/456.bmp" for a code of 456.
            player2_form.build_p2_slot20.Visible = True
        End If

        ' This leaves counter1 at 20. Code reading counter1 after this call sees that value, not
        ' the last slot index.
        counter1 = counter1 + 1
    End Sub

End Class
