Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.FileIO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Brings the twelve plantation slots on the third player's board in line with
    ''' plantations_p3_array. Both player3_form and the array must be set before the call.
    ''' </summary>
    Public Sub update_plantations_p3_labels()


        ' counter1 is a class-level field shared with the other update methods, and a previous
        ' call leaves it at 11. It must be reset here before the first read.
        counter1 = 0
        ' Element 0 feeds slot1. The zero test runs before any string is built, so an empty entry
        ' never reaches the character indexing below, and an all-zero board touches no picture
        ' file.
        If plantations_p3_array(counter1) = 0 Then
            ' An empty slot is only hidden. The Image it showed before stays assigned until a
            ' later non-empty value replaces it.
            player3_form.plant_p3_slot1.Visible = False
        Else
            ' Str puts a leading space before a non-negative number, so characters 1 and 2 are its
            ' first two digits. For example, 12 becomes " 12" and the path is pic\12.bmp. A
            ' one-digit value has no character 2, so the index throws. Digits after the second are
            ' dropped, so 123 also loads pic\12.bmp. Non-zero entries therefore need exactly two
            ' digits to map one-to-one onto picture files.
            tempstring = "pic/" & Str(plantations_p3_array(counter1))(1) & Str(plantations_p3_array(counter1))(2) & ".bmp"

            ' The path is relative, so it resolves against the process's current directory, not
            ' necessarily the executable's folder. FromFile throws FileNotFoundException when the
            ' picture is missing, and the file stays open while the image is in use.
            player3_form.plant_p3_slot1.Image = replace_image(player3_form.plant_p3_slot1.Image, tempstring)

            ' Visible has to be set on every non-empty pass, because a slot hidden by an earlier
            ' update would otherwise stay hidden.
            player3_form.plant_p3_slot1.Visible = True
        End If

        ' Array element counter1 feeds slot control counter1 + 1. Each increment has to stay
        ' paired with the slot name in the block below it.
        counter1 = counter1 + 1

        ' counter1 is 1 here, so slot2 shows element 1. A zero hides the slot even if an earlier
        ' call showed a picture there, which is how a removed plantation disappears from the
        ' board.
        If plantations_p3_array(counter1) = 0 Then
            player3_form.plant_p3_slot2.Visible = False
        Else
            ' Worked trace: an element of 37 gives the Str text " 37". Character 1 is "3" and
            ' character 2 is "7", so tempstring becomes "pic/37.bmp". Str is evaluated twice, both
            ' times on the same element.
            tempstring = "pic/" & Str(plantations_p3_array(counter1))(1) & Str(plantations_p3_array(counter1))(2) & ".bmp"

            ' The slot's current Image is passed in together with the path, and the image that
            ' replace_image returns becomes the slot's new Image. Anything done with the old image
            ' happens inside that call.
            player3_form.plant_p3_slot2.Image = replace_image(player3_form.plant_p3_slot2.Image, tempstring)

            ' Image is assigned before Visible is set. If building the path or loading the picture
            ' throws, the slot keeps the visibility it already had and is never shown in this pass
            ' without the new picture.
            player3_form.plant_p3_slot2.Visible = True
        End If


        ' Each increment sits between two blocks rather than inside them. Moving or deleting a
        ' block without its increment would shift every later slot onto the wrong element.
        counter1 = counter1 + 1

        ' counter1 is 2 here, so slot3 shows element 2.
        If plantations_p3_array(counter1) = 0 Then
            player3_form.plant_p3_slot3.Visible = False
        Else
            ' tempstring is not declared in this method, so it is shared state that every
            ' non-empty slot overwrites. When the method ends, it holds the path of the last
            ' non-empty slot, or its earlier value if every entry was zero.
            tempstring = "pic/" & Str(plantations_p3_array(counter1))(1) & Str(plantations_p3_array(counter1))(2) & ".bmp"

            player3_form.plant_p3_slot3.Image = replace_image(player3_form.plant_p3_slot3.Image, tempstring)

            player3_form.plant_p3_slot3.Visible = True
        End If


        ' After this increment counter1 is 3.
        counter1 = counter1 + 1

        If plantations_p3_array(counter1) = 0 Then
            player3_form.plant_p3_slot4.Visible = False
        Else
            ' Str formats a negative value with a minus sign instead of a space. So -37 becomes
            ' "-37", characters 1 and 2 are still "3" and "7", and slot4 would load "pic/37.bmp".
            tempstring = "pic/" & Str(plantations_p3_array(counter1))(1) & Str(plantations_p3_array(counter1))(2) & ".bmp"

            player3_form.plant_p3_slot4.Image = replace_image(player3_form.plant_p3_slot4.Image, tempstring)

            player3_form.plant_p3_slot4.Visible = True
        End If


        counter1 = counter1 + 1

        ' If an earlier entry throws, for example a 5 whose Str text " 5" has no character 2, the
        ' method stops there. Slot5 and every later slot keep whatever the previous call left on
        ' the board.
        If plantations_p3_array(counter1) = 0 Then
            player3_form.plant_p3_slot5.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p3_array(counter1))(1) & Str(plantations_p3_array(counter1))(2) & ".bmp"

            player3_form.plant_p3_slot5.Image = replace_image(player3_form.plant_p3_slot5.Image, tempstring)

            player3_form.plant_p3_slot5.Visible = True
        End If


        counter1 = counter1 + 1

        ' counter1 is 5 here, so slot6 shows element 5.
        If plantations_p3_array(counter1) = 0 Then
            player3_form.plant_p3_slot6.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p3_array(counter1))(1) & Str(plantations_p3_array(counter1))(2) & ".bmp"

            player3_form.plant_p3_slot6.Image = replace_image(player3_form.plant_p3_slot6.Image, tempstring)

            player3_form.plant_p3_slot6.Visible = True
        End If


        counter1 = counter1 + 1

        ' counter1 is 6 here, so slot7 shows element 6.
        If plantations_p3_array(counter1) = 0 Then
            player3_form.plant_p3_slot7.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p3_array(counter1))(1) & Str(plantations_p3_array(counter1))(2) & ".bmp"

            player3_form.plant_p3_slot7.Image = replace_image(player3_form.plant_p3_slot7.Image, tempstring)

            player3_form.plant_p3_slot7.Visible = True
        End If


        counter1 = counter1 + 1


        ' counter1 is 7 here, so slot8 shows element 7.
        If plantations_p3_array(counter1) = 0 Then
            player3_form.plant_p3_slot8.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p3_array(counter1))(1) & Str(plantations_p3_array(counter1))(2) & ".bmp"

            player3_form.plant_p3_slot8.Image = replace_image(player3_form.plant_p3_slot8.Image, tempstring)

            player3_form.plant_p3_slot8.Visible = True
        End If


        counter1 = counter1 + 1

        ' counter1 is 8 here, so slot9 shows element 8.
        If plantations_p3_array(counter1) = 0 Then
            player3_form.plant_p3_slot9.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p3_array(counter1))(1) & Str(plantations_p3_array(counter1))(2) & ".bmp"

            player3_form.plant_p3_slot9.Image = replace_image(player3_form.plant_p3_slot9.Image, tempstring)

            player3_form.plant_p3_slot9.Visible = True
        End If

        counter1 = counter1 + 1


        ' counter1 is 9 here, so slot10 shows element 9.
        If plantations_p3_array(counter1) = 0 Then
            player3_form.plant_p3_slot10.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p3_array(counter1))(1) & Str(plantations_p3_array(counter1))(2) & ".bmp"

            player3_form.plant_p3_slot10.Image = replace_image(player3_form.plant_p3_slot10.Image, tempstring)

            player3_form.plant_p3_slot10.Visible = True
        End If

        counter1 = counter1 + 1


        ' counter1 is 10 here, so slot11 shows element 10.
        If plantations_p3_array(counter1) = 0 Then
            player3_form.plant_p3_slot11.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p3_array(counter1))(1) & Str(plantations_p3_array(counter1))(2) & ".bmp"

            player3_form.plant_p3_slot11.Image = replace_image(player3_form.plant_p3_slot11.Image, tempstring)

            player3_form.plant_p3_slot11.Visible = True
        End If

        counter1 = counter1 + 1


        ' Slot12 reads element 11, the last one this method looks at, so anything past index 11 is
        ' ignored. An array whose last index is 10 throws IndexOutOfRangeException here, after
        ' slots 1 to 11 have already been updated.
        If plantations_p3_array(counter1) = 0 Then
            player3_form.plant_p3_slot12.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p3_array(counter1))(1) & Str(plantations_p3_array(counter1))(2) & ".bmp"

            player3_form.plant_p3_slot12.Image = replace_image(player3_form.plant_p3_slot12.Image, tempstring)

            ' The method returns nothing. Its results are visible only on player3_form's slot
            ' controls and in the shared counter1 and tempstring fields.
            player3_form.plant_p3_slot12.Visible = True
        End If


    End Sub
    ''' <summary>
    ''' Brings the twelve plantation slots on the fourth player's board in line with
    ''' plantations_p4_array. It follows the same rules as the third player's update: twelve
    ''' entries, zero for empty, two-digit values for pictures.
    ''' </summary>
    Public Sub update_plantations_p4_labels()


        ' Reset because counter1 is shared, and any earlier update leaves it at 11.
        counter1 = 0
        ' The array read and player4_form are both used in this first step. If either is Nothing,
        ' the method throws NullReferenceException before any slot on the fourth board changes.
        If plantations_p4_array(counter1) = 0 Then
            player4_form.plant_p4_slot1.Visible = False
        Else
            ' Uses the same two-digit file naming as the third player's slots, so a one-digit
            ' value throws here as well.
            tempstring = "pic/" & Str(plantations_p4_array(counter1))(1) & Str(plantations_p4_array(counter1))(2) & ".bmp"

            ' This uses the same replace_image hand-off as the third board: the current Image goes
            ' in, and the returned one is stored on the slot.
            player4_form.plant_p4_slot1.Image = replace_image(player4_form.plant_p4_slot1.Image, tempstring)

            player4_form.plant_p4_slot1.Visible = True
        End If

        ' Because counter1 is reset at the top, this method gives the same result whether it runs
        ' on its own or right after the third player's update.
        counter1 = counter1 + 1

        If plantations_p4_array(counter1) = 0 Then
            player4_form.plant_p4_slot2.Visible = False
        Else
            ' Worked trace: an element of 20 gives " 20" and "pic/20.bmp". A zero digit inside a
            ' value is kept, and only the whole value 0 hides a slot.
            tempstring = "pic/" & Str(plantations_p4_array(counter1))(1) & Str(plantations_p4_array(counter1))(2) & ".bmp"

            player4_form.plant_p4_slot2.Image = replace_image(player4_form.plant_p4_slot2.Image, tempstring)

            player4_form.plant_p4_slot2.Visible = True
        End If


        counter1 = counter1 + 1

        If plantations_p4_array(counter1) = 0 Then
            player4_form.plant_p4_slot3.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p4_array(counter1))(1) & Str(plantations_p4_array(counter1))(2) & ".bmp"

            player4_form.plant_p4_slot3.Image = replace_image(player4_form.plant_p4_slot3.Image, tempstring)

            player4_form.plant_p4_slot3.Visible = True
        End If


        counter1 = counter1 + 1

        ' counter1 is 3 here, so slot4 shows element 3.
        If plantations_p4_array(counter1) = 0 Then
            player4_form.plant_p4_slot4.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p4_array(counter1))(1) & Str(plantations_p4_array(counter1))(2) & ".bmp"

            player4_form.plant_p4_slot4.Image = replace_image(player4_form.plant_p4_slot4.Image, tempstring)

            player4_form.plant_p4_slot4.Visible = True
        End If

        counter1 = counter1 + 1

        If plantations_p4_array(counter1) = 0 Then
            player4_form.plant_p4_slot5.Visible = False
        Else
            ' counter1 is 4 here, so slot5 shows element 4. A failure in an earlier slot of this
            ' method leaves this slot untouched.
            tempstring = "pic/" & Str(plantations_p4_array(counter1))(1) & Str(plantations_p4_array(counter1))(2) & ".bmp"

            player4_form.plant_p4_slot5.Image = replace_image(player4_form.plant_p4_slot5.Image, tempstring)

            player4_form.plant_p4_slot5.Visible = True
        End If

        counter1 = counter1 + 1

        If plantations_p4_array(counter1) = 0 Then
            player4_form.plant_p4_slot6.Visible = False
        Else
            ' The shared tempstring is overwritten again here, so after this method it reflects
            ' the fourth board, not the third.
            tempstring = "pic/" & Str(plantations_p4_array(counter1))(1) & Str(plantations_p4_array(counter1))(2) & ".bmp"

            player4_form.plant_p4_slot6.Image = replace_image(player4_form.plant_p4_slot6.Image, tempstring)

            player4_form.plant_p4_slot6.Visible = True
        End If

        counter1 = counter1 + 1

        If plantations_p4_array(counter1) = 0 Then
            player4_form.plant_p4_slot7.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p4_array(counter1))(1) & Str(plantations_p4_array(counter1))(2) & ".bmp"

            player4_form.plant_p4_slot7.Image = replace_image(player4_form.plant_p4_slot7.Image, tempstring)

            player4_form.plant_p4_slot7.Visible = True
        End If


        counter1 = counter1 + 1


        ' counter1 is 7 here, so slot8 shows element 7.
        If plantations_p4_array(counter1) = 0 Then
            player4_form.plant_p4_slot8.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p4_array(counter1))(1) & Str(plantations_p4_array(counter1))(2) & ".bmp"

            player4_form.plant_p4_slot8.Image = replace_image(player4_form.plant_p4_slot8.Image, tempstring)

            player4_form.plant_p4_slot8.Visible = True
        End If

        counter1 = counter1 + 1

        If plantations_p4_array(counter1) = 0 Then
            player4_form.plant_p4_slot9.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p4_array(counter1))(1) & Str(plantations_p4_array(counter1))(2) & ".bmp"

            player4_form.plant_p4_slot9.Image = replace_image(player4_form.plant_p4_slot9.Image, tempstring)

            player4_form.plant_p4_slot9.Visible = True
        End If

        counter1 = counter1 + 1


        ' counter1 is 9 here, so slot10 shows element 9.
        If plantations_p4_array(counter1) = 0 Then
            player4_form.plant_p4_slot10.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p4_array(counter1))(1) & Str(plantations_p4_array(counter1))(2) & ".bmp"

            player4_form.plant_p4_slot10.Image = replace_image(player4_form.plant_p4_slot10.Image, tempstring)

            player4_form.plant_p4_slot10.Visible = True
        End If

        counter1 = counter1 + 1

        If plantations_p4_array(counter1) = 0 Then
            player4_form.plant_p4_slot11.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p4_array(counter1))(1) & Str(plantations_p4_array(counter1))(2) & ".bmp"

            player4_form.plant_p4_slot11.Image = replace_image(player4_form.plant_p4_slot11.Image, tempstring)

            player4_form.plant_p4_slot11.Visible = True
        End If

        counter1 = counter1 + 1

        ' Slot12 reads element 11, the last element used for the fourth board. Entries past index
        ' 11 are never read.
        If plantations_p4_array(counter1) = 0 Then
            player4_form.plant_p4_slot12.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p4_array(counter1))(1) & Str(plantations_p4_array(counter1))(2) & ".bmp"

            player4_form.plant_p4_slot12.Image = replace_image(player4_form.plant_p4_slot12.Image, tempstring)

            ' Visible is set only after the Image assignment succeeds, the same ordering as every
            ' other slot.
            player4_form.plant_p4_slot12.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Brings the twelve plantation slots on the fifth player's board in line with
    ''' plantations_p5_array. It needs player5_form assigned and at least twelve entries in the
    ''' array.
    ''' </summary>
    Public Sub update_plantations_p5_labels()

        ' Reset because counter1 is shared, and any earlier update leaves it at 11.
        counter1 = 0
        ' The fifth board repeats the same twelve steps with its own array and form. Each method
        ' carries its own copy of those steps, so a change to how one player's slots are drawn is
        ' not picked up by the others.
        If plantations_p5_array(counter1) = 0 Then
            player5_form.plant_p5_slot1.Visible = False
        Else
            ' Uses the same two-digit file naming as the other players' slots.
            tempstring = "pic/" & Str(plantations_p5_array(counter1))(1) & Str(plantations_p5_array(counter1))(2) & ".bmp"

            ' replace_image receives this slot's current Image and the path built just above, and
            ' its result replaces the slot's Image.
            player5_form.plant_p5_slot1.Image = replace_image(player5_form.plant_p5_slot1.Image, tempstring)

            player5_form.plant_p5_slot1.Visible = True
        End If

        ' After this increment counter1 is 1, so the next block pairs element 1 with slot2.
        counter1 = counter1 + 1

        If plantations_p5_array(counter1) = 0 Then
            player5_form.plant_p5_slot2.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p5_array(counter1))(1) & Str(plantations_p5_array(counter1))(2) & ".bmp"

            player5_form.plant_p5_slot2.Image = replace_image(player5_form.plant_p5_slot2.Image, tempstring)

            player5_form.plant_p5_slot2.Visible = True
        End If


        counter1 = counter1 + 1

        If plantations_p5_array(counter1) = 0 Then
            player5_form.plant_p5_slot3.Visible = False
        Else
            ' Worked trace: an element of 61 gives " 61", and slot3 loads "pic/61.bmp".
            tempstring = "pic/" & Str(plantations_p5_array(counter1))(1) & Str(plantations_p5_array(counter1))(2) & ".bmp"

            player5_form.plant_p5_slot3.Image = replace_image(player5_form.plant_p5_slot3.Image, tempstring)

            player5_form.plant_p5_slot3.Visible = True
        End If


        counter1 = counter1 + 1

        If plantations_p5_array(counter1) = 0 Then
            player5_form.plant_p5_slot4.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p5_array(counter1))(1) & Str(plantations_p5_array(counter1))(2) & ".bmp"

            player5_form.plant_p5_slot4.Image = replace_image(player5_form.plant_p5_slot4.Image, tempstring)

            player5_form.plant_p5_slot4.Visible = True
        End If

        counter1 = counter1 + 1

        ' counter1 is 4 here, so slot5 shows element 4.
        If plantations_p5_array(counter1) = 0 Then
            player5_form.plant_p5_slot5.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p5_array(counter1))(1) & Str(plantations_p5_array(counter1))(2) & ".bmp"

            player5_form.plant_p5_slot5.Image = replace_image(player5_form.plant_p5_slot5.Image, tempstring)

            player5_form.plant_p5_slot5.Visible = True
        End If

        counter1 = counter1 + 1

        If plantations_p5_array(counter1) = 0 Then
            player5_form.plant_p5_slot6.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p5_array(counter1))(1) & Str(plantations_p5_array(counter1))(2) & ".bmp"

            player5_form.plant_p5_slot6.Image = replace_image(player5_form.plant_p5_slot6.Image, tempstring)

            player5_form.plant_p5_slot6.Visible = True
        End If

        counter1 = counter1 + 1

        ' counter1 is 6 here, so slot7 shows element 6. Hiding on zero runs on every call, so a
        ' plantation removed from the array vanishes here on the next update.
        If plantations_p5_array(counter1) = 0 Then
            player5_form.plant_p5_slot7.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p5_array(counter1))(1) & Str(plantations_p5_array(counter1))(2) & ".bmp"

            player5_form.plant_p5_slot7.Image = replace_image(player5_form.plant_p5_slot7.Image, tempstring)

            player5_form.plant_p5_slot7.Visible = True
        End If


        counter1 = counter1 + 1


        If plantations_p5_array(counter1) = 0 Then
            player5_form.plant_p5_slot8.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p5_array(counter1))(1) & Str(plantations_p5_array(counter1))(2) & ".bmp"

            player5_form.plant_p5_slot8.Image = replace_image(player5_form.plant_p5_slot8.Image, tempstring)

            player5_form.plant_p5_slot8.Visible = True
        End If

        counter1 = counter1 + 1

        ' counter1 is 8 here, so slot9 shows element 8.
        If plantations_p5_array(counter1) = 0 Then
            player5_form.plant_p5_slot9.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p5_array(counter1))(1) & Str(plantations_p5_array(counter1))(2) & ".bmp"

            player5_form.plant_p5_slot9.Image = replace_image(player5_form.plant_p5_slot9.Image, tempstring)

            player5_form.plant_p5_slot9.Visible = True
        End If

        counter1 = counter1 + 1


        If plantations_p5_array(counter1) = 0 Then
            player5_form.plant_p5_slot10.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p5_array(counter1))(1) & Str(plantations_p5_array(counter1))(2) & ".bmp"

            player5_form.plant_p5_slot10.Image = replace_image(player5_form.plant_p5_slot10.Image, tempstring)

            player5_form.plant_p5_slot10.Visible = True
        End If

        counter1 = counter1 + 1

        ' counter1 is 10 here, so slot11 shows element 10.
        If plantations_p5_array(counter1) = 0 Then
            player5_form.plant_p5_slot11.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p5_array(counter1))(1) & Str(plantations_p5_array(counter1))(2) & ".bmp"

            player5_form.plant_p5_slot11.Image = replace_image(player5_form.plant_p5_slot11.Image, tempstring)

            player5_form.plant_p5_slot11.Visible = True
        End If

        counter1 = counter1 + 1

        ' Slot12 reads element 11, the last element read for the fifth board. A shorter array
        ' throws IndexOutOfRangeException here, after the first eleven slots are already updated.
        If plantations_p5_array(counter1) = 0 Then
            player5_form.plant_p5_slot12.Visible = False
        Else
            tempstring = "pic/" & Str(plantations_p5_array(counter1))(1) & Str(plantations_p5_array(counter1))(2) & ".bmp"

            player5_form.plant_p5_slot12.Image = replace_image(player5_form.plant_p5_slot12.Image, tempstring)

            ' When this line runs, tempstring holds the path loaded for slot12, because it is the
            ' last non-empty slot this method handles.
            player5_form.plant_p5_slot12.Visible = True
        End If

    End Sub

End Class
