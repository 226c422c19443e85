' Refreshes twenty picture boxes that show player one's building slots from the form's
' buildings_p1_array, with element N-1 driving build_p1_slotN. The form fields counter1 and
' tempstring act as shared scratch state: counter1 walks indices 0 through 19, and tempstring
' carries the bitmap path built for each slot. That path is handed to replace_image together with
' the box's current image. Slots holding 0 or 999 are hidden, and any other value is shown with
' the image named after the first three characters following position 0 of its Str text. The same
' block is repeated once per slot, so changing the display rule means changing all twenty copies.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region


    ''' <summary>
    ''' Needs buildings_p1_array to have at least twenty elements, since each block reads its
    ''' element without a bounds check and the last read is index 19. Every call sets the visibility
    ''' of all twenty boxes, so calling it after any change to the array brings the whole row in
    ''' line with the array.
    ''' </summary>
    Sub update_buildings_p1_labels()

        ' Reset to zero on entry so the walk starts at the first element no matter where an
        ' earlier use of this shared counter left it.
        counter1 = 0

        ' Both 0 and 999 hide the box without touching its Image, so a hidden slot keeps whatever
        ' picture it last had until a later value replaces it.
        If buildings_p1_array(counter1) = 0 Then
            build_p1_slot1.Visible = False
        ElseIf buildings_p1_array(counter1) = 999 Then
            build_p1_slot1.Visible = False
        Else
            ' Str gives a non-negative number a leading space, so characters 1 to 3 are its first
            ' three digits: 123 becomes " 123" and the path pic/123.bmp, while 1234 becomes "
            ' 1234" and also gives pic/123.bmp. The text must have at least four characters, or
            ' indexing position 3 throws.
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            ' The box's current image is passed in and the returned image is stored back, so
            ' replace_image sees both the old picture and the new path.
            build_p1_slot1.Image = replace_image(build_p1_slot1.Image, Me.tempstring) ' picture stuff
            build_p1_slot1.Visible = True
        End If

        ' Advancing the counter between blocks is what ties each box to its own element: slot 2
        ' reads index 1, and so on up to slot 20 at index 19.
        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Then
            build_p1_slot2.Visible = False
        ElseIf buildings_p1_array(counter1) = 999 Then
            build_p1_slot2.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot2.Image = replace_image(build_p1_slot2.Image, Me.tempstring) ' picture stuff
            build_p1_slot2.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Then
            build_p1_slot3.Visible = False
        ElseIf buildings_p1_array(counter1) = 999 Then
            build_p1_slot3.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot3.Image = replace_image(build_p1_slot3.Image, Me.tempstring) ' picture stuff
            build_p1_slot3.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Then
            build_p1_slot4.Visible = False
        ElseIf buildings_p1_array(counter1) = 999 Then
            build_p1_slot4.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot4.Image = replace_image(build_p1_slot4.Image, Me.tempstring) ' picture stuff
            build_p1_slot4.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Then
            build_p1_slot5.Visible = False
        ElseIf buildings_p1_array(counter1) = 999 Then
            build_p1_slot5.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot5.Image = replace_image(build_p1_slot5.Image, Me.tempstring) ' picture stuff
            build_p1_slot5.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Then
            build_p1_slot6.Visible = False
        ElseIf buildings_p1_array(counter1) = 999 Then
            build_p1_slot6.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot6.Image = replace_image(build_p1_slot6.Image, Me.tempstring) ' picture stuff
            build_p1_slot6.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Then
            build_p1_slot7.Visible = False
        ElseIf buildings_p1_array(counter1) = 999 Then
            build_p1_slot7.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot7.Image = replace_image(build_p1_slot7.Image, Me.tempstring) ' picture stuff
            build_p1_slot7.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Then
            build_p1_slot8.Visible = False
        ElseIf buildings_p1_array(counter1) = 999 Then
            build_p1_slot8.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot8.Image = replace_image(build_p1_slot8.Image, Me.tempstring) ' picture stuff
            build_p1_slot8.Visible = True
        End If

        counter1 = counter1 + 1

        ' tempstring is overwritten only in slots that are shown. After the method returns, it
        ' holds the path of the last visible slot, or whatever an earlier caller left in it if
        ' none are shown.
        If buildings_p1_array(counter1) = 0 Then
            build_p1_slot9.Visible = False
        ElseIf buildings_p1_array(counter1) = 999 Then
            build_p1_slot9.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot9.Image = replace_image(build_p1_slot9.Image, Me.tempstring) ' picture stuff
            build_p1_slot9.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Then
            build_p1_slot10.Visible = False
        ElseIf buildings_p1_array(counter1) = 999 Then
            build_p1_slot10.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot10.Image = replace_image(build_p1_slot10.Image, Me.tempstring) ' picture stuff
            build_p1_slot10.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Then
            build_p1_slot11.Visible = False
        ElseIf buildings_p1_array(counter1) = 999 Then
            build_p1_slot11.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot11.Image = replace_image(build_p1_slot11.Image, Me.tempstring) ' picture stuff
            build_p1_slot11.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Then
            build_p1_slot12.Visible = False
        ElseIf buildings_p1_array(counter1) = 999 Then
            build_p1_slot12.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot12.Image = replace_image(build_p1_slot12.Image, Me.tempstring) ' picture stuff
            build_p1_slot12.Visible = True
        End If

        counter1 = counter1 + 1

        ' From this slot on, the two hidden markers are tested with a single Or. VB's Or evaluates
        ' both comparisons, which makes no difference here because each is a plain array read, and
        ' the outcome matches the ElseIf form used for slots 1 to 12.
        If buildings_p1_array(counter1) = 0 Or buildings_p1_array(counter1) = 999 Then
            build_p1_slot13.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot13.Image = replace_image(build_p1_slot13.Image, Me.tempstring) ' picture stuff
            build_p1_slot13.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Or buildings_p1_array(counter1) = 999 Then
            build_p1_slot14.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot14.Image = replace_image(build_p1_slot14.Image, Me.tempstring) ' picture stuff
            build_p1_slot14.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Or buildings_p1_array(counter1) = 999 Then
            build_p1_slot15.Visible = False
        Else
            ' For a negative value Str puts the minus sign at position 0, so -123 gives "-123" and
            ' still maps to pic/123.bmp, the same image as 123.
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot15.Image = replace_image(build_p1_slot15.Image, Me.tempstring) ' picture stuff
            build_p1_slot15.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Or buildings_p1_array(counter1) = 999 Then
            build_p1_slot16.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot16.Image = replace_image(build_p1_slot16.Image, Me.tempstring) ' picture stuff
            build_p1_slot16.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Or buildings_p1_array(counter1) = 999 Then
            build_p1_slot17.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot17.Image = replace_image(build_p1_slot17.Image, Me.tempstring) ' picture stuff
            build_p1_slot17.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Or buildings_p1_array(counter1) = 999 Then
            build_p1_slot18.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot18.Image = replace_image(build_p1_slot18.Image, Me.tempstring) ' picture stuff
            build_p1_slot18.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Or buildings_p1_array(counter1) = 999 Then
            build_p1_slot19.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot19.Image = replace_image(build_p1_slot19.Image, Me.tempstring) ' picture stuff
            build_p1_slot19.Visible = True
        End If

        counter1 = counter1 + 1

        If buildings_p1_array(counter1) = 0 Or buildings_p1_array(counter1) = 999 Then
            build_p1_slot20.Visible = False
        Else
            Me.tempstring = "pic/" & Str(buildings_p1_array(counter1))(1) & Str(buildings_p1_array(counter1))(2) & Str(buildings_p1_array(counter1))(3) & ".bmp"
            build_p1_slot20.Image = replace_image(build_p1_slot20.Image, Me.tempstring) ' picture stuff
            build_p1_slot20.Visible = True
        End If

        ' Leaves counter1 at 20, one past the last index read; nothing later in this method uses
        ' that value.
        counter1 = counter1 + 1

    End Sub

End Class
