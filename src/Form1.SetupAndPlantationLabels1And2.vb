Imports System.Drawing
Imports System.Math
Imports System.Timers
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Picks the three ship pictures and places their cargo slots for 3, 4 or 5 players; any other
    ''' count changes nothing. Each ship's picture number equals the number of slots placed for it.
    ''' These counts match the capacities set in shipa_array(0), shipb_array(0) and shipc_array(0)
    ''' in determine_setup_parameters, so change both together. A slot not placed in the chosen
    ''' branch, such as shipa_slot5 in a three-player game, keeps whatever location it had before.
    ''' </summary>
    Public Sub determine_ship_orientation()

        'Determine ship images and slot positions by number of players.
        If (number_of_players = 3) Then

            shipa_pic.Image = replace_image(shipa_pic.Image, "pic/ship4.bmp")
            shipb_pic.Image = replace_image(shipb_pic.Image, "pic/ship5.bmp")
            shipc_pic.Image = replace_image(shipc_pic.Image, "pic/ship6.bmp")

            ' Slots sit in a grid two wide. Ships a and c use columns 32 pixels apart (512/544,
            ' 692/724), and ship b uses columns 30 apart (600/630). Rows drop by about the same
            ' step.
            shipa_slot1.Location = New Point(512, 116)
            shipa_slot2.Location = New Point(544, 116)
            shipa_slot3.Location = New Point(512, 148)
            shipa_slot4.Location = New Point(544, 148)
            shipb_slot1.Location = New Point(600, 104)
            shipb_slot2.Location = New Point(630, 104)
            shipb_slot3.Location = New Point(600, 134)
            shipb_slot4.Location = New Point(630, 134)
            ' An odd last slot is centred under the pair above it: 614 lies about midway between
            ' 600 and 630.
            shipb_slot5.Location = New Point(614, 166)
            shipc_slot1.Location = New Point(692, 106)
            shipc_slot2.Location = New Point(724, 106)
            shipc_slot3.Location = New Point(692, 138)
            shipc_slot4.Location = New Point(724, 138)
            shipc_slot5.Location = New Point(692, 168)
            shipc_slot6.Location = New Point(724, 168)

        End If

        If (number_of_players = 4) Then

            shipa_pic.Image = replace_image(shipa_pic.Image, "pic/ship5.bmp")
            shipb_pic.Image = replace_image(shipb_pic.Image, "pic/ship6.bmp")
            shipc_pic.Image = replace_image(shipc_pic.Image, "pic/ship7.bmp")

            shipa_slot1.Location = New Point(512, 100)
            shipa_slot2.Location = New Point(544, 100)
            shipa_slot3.Location = New Point(512, 132)
            shipa_slot4.Location = New Point(544, 132)
            ' 528 is exactly midway between 512 and 544, which centres the fifth slot under the
            ' fourth row pair; 708 and 616 below do the same for ships c and b.
            shipa_slot5.Location = New Point(528, 164)
            shipb_slot1.Location = New Point(600, 108)
            shipb_slot2.Location = New Point(630, 108)
            shipb_slot3.Location = New Point(600, 138)
            shipb_slot4.Location = New Point(630, 138)
            shipb_slot5.Location = New Point(600, 168)
            shipb_slot6.Location = New Point(630, 168)
            shipc_slot1.Location = New Point(692, 94)
            shipc_slot2.Location = New Point(724, 94)
            shipc_slot3.Location = New Point(692, 126)
            shipc_slot4.Location = New Point(724, 126)
            shipc_slot5.Location = New Point(692, 156)
            shipc_slot6.Location = New Point(724, 156)
            shipc_slot7.Location = New Point(708, 188)
        End If

        If (number_of_players = 5) Then

            shipa_pic.Image = replace_image(shipa_pic.Image, "pic/ship6.bmp")
            shipb_pic.Image = replace_image(shipb_pic.Image, "pic/ship7.bmp")
            shipc_pic.Image = replace_image(shipc_pic.Image, "pic/ship8.bmp")

            shipa_slot1.Location = New Point(512, 106)
            shipa_slot2.Location = New Point(544, 106)
            shipa_slot3.Location = New Point(512, 138)
            shipa_slot4.Location = New Point(544, 138)
            shipa_slot5.Location = New Point(512, 170)
            shipa_slot6.Location = New Point(544, 170)
            shipb_slot1.Location = New Point(600, 92)
            shipb_slot2.Location = New Point(630, 92)
            shipb_slot3.Location = New Point(600, 122)
            shipb_slot4.Location = New Point(630, 122)
            shipb_slot5.Location = New Point(600, 152)
            shipb_slot6.Location = New Point(630, 152)
            shipb_slot7.Location = New Point(616, 184)
            shipc_slot1.Location = New Point(692, 94)
            shipc_slot2.Location = New Point(724, 94)
            shipc_slot3.Location = New Point(692, 126)
            shipc_slot4.Location = New Point(724, 126)
            shipc_slot5.Location = New Point(692, 156)
            shipc_slot6.Location = New Point(724, 156)
            shipc_slot7.Location = New Point(692, 186)
            shipc_slot8.Location = New Point(724, 186)
        End If

    End Sub

    ''' <summary>
    ''' Starts a new game. turn_number is reset first. The player count, seat and names are read
    ''' from setup_form only after LoadPlayersAndSeat has run, and determine_player_order is called
    ''' after number_of_players and seat_num are set. Only a count of 3, 4 or 5 sets the endowments
    ''' below; any other count leaves them as they were.
    ''' </summary>
    Public Sub determine_setup_parameters()

        'Assign a value to turn number.
        turn_number = 0

        'Obtain setup information through setup form.
        setup_form.LoadPlayersAndSeat()
        number_of_players = setup_form.setup_num_players
        seat_num = setup_form.setup_seat

        ' p1_name comes from the human's name box, and p2_name to p5_name come from the computer
        ' players' boxes in order; seat_num does not affect these assignments.
        p1_name = setup_form.name_human.Text
        p2_name = setup_form.name_ai1.Text
        p3_name = setup_form.name_ai2.Text
        p4_name = setup_form.name_ai3.Text
        p5_name = setup_form.name_ai4.Text

        'Determine the order of play.
        determine_player_order()

        'Depending on the number of players, set-up a series of initial
        'endowments (gold, colonists, vp_bank).

        'Three player game endowments.
        If (number_of_players = 3) Then

            'Set the vp bank parameters.
            vp_bank_num = 75

            'Set the bank and ship colonist parameters.
            colonists_bank_num = 55
            ' The colonist ship starts with one colonist per player. The colonist bank grows by 20
            ' per extra player: 55, 75, 95.
            colonists_ship_num = 3

            'Set the gold parameters.
            gold_p1 = 2
            ' Each player starts with one gold fewer than the number of players: 2 each at three
            ' players, 3 at four, 4 at five.
            gold_p2 = 2
            gold_p3 = 2

            'Set the ship parameters (round 1).
            shipa_array(0) = 4
            ' Round-one capacities make the smallest ship hold one more than the number of
            ' players, and the other two hold one and two more than that. The results are 4/5/6,
            ' 5/6/7 and 6/7/8. These must match the ship pictures and slot counts chosen in
            ' determine_ship_orientation.
            shipb_array(0) = 5
            shipc_array(0) = 6

            'Set the prospector parameters.
            role_prospector1_pic.Visible = False
            ' The number of prospector tiles shown is the player count minus three: none at three
            ' players, one at four, two at five. Both pictures are set in every branch, so the
            ' visibility from an earlier setup does not carry over.
            role_prospector2_pic.Visible = False

        End If

        'Four player game endowments.
        If (number_of_players = 4) Then

            'Set the vp bank parameters.
            vp_bank_num = 100

            'Set the bank and ship colonist parameters.
            colonists_bank_num = 75
            ' The victory point bank is 75, 100 or 122 by player count; these do not follow a
            ' single step.
            colonists_ship_num = 4

            'Set the gold parameters.
            gold_p1 = 3
            gold_p2 = 3
            gold_p3 = 3
            gold_p4 = 3

            'Set the ship parameters (round 1).
            shipa_array(0) = 5
            shipb_array(0) = 6
            shipc_array(0) = 7

            'Set the prospector parameters.
            role_prospector1_pic.Visible = True
            role_prospector2_pic.Visible = False
        End If

        'Five player game endowments.
        If (number_of_players = 5) Then

            'Set the vp bank parameters.
            vp_bank_num = 122

            'Set the bank and ship colonist parameters.
            colonists_bank_num = 95
            colonists_ship_num = 5

            'Set the gold parameters.
            gold_p1 = 4
            gold_p2 = 4
            gold_p3 = 4
            gold_p4 = 4
            gold_p5 = 4

            'Set the ship parameters (round 1).
            shipa_array(0) = 6
            shipb_array(0) = 7
            shipc_array(0) = 8

            'Set the prospector parameters.
            role_prospector1_pic.Visible = True
            role_prospector2_pic.Visible = True
        End If

        ' Runs after number_of_players is fixed, since the ship pictures and slot layout depend
        ' only on it.
        determine_ship_orientation()

        'Store the value of dialog_box_OK_timer for later global access.
        buildings_form.dialog_box_OK_timerb = dialog_box_OK_timer

    End Sub

    ''' <summary>
    ''' Shows player 1's twelve plantation slots from plantations_p1_array(0) to
    ''' plantations_p1_array(11), so the array needs at least twelve elements. Str() puts a leading
    ''' space before a non-negative number, so Chars(1) and Chars(2) are its first two digits. A
    ''' value of 12 gives " 12" and the file "pic\12.bmp". A value must have exactly two digits to
    ''' name its own image. A single digit such as 5 gives " 5", and Chars(2) then throws. A
    ''' three-digit value would use only its first two digits.
    ''' </summary>
    Public Sub update_plantations_p1_labels()
        'Update player 1's plantations labels.

        'Set the counter to its initial value, which will
        'be used to track values within the array(s).
        counter1 = 0

        'Determine whether to display plantation slot 1.
        'If the plantation has not yet been discovered.
        If plantations_p1_array(counter1) = 0 Then
            ' A zero entry means the slot holds no plantation, so the picture is hidden and no
            ' file is read.
            plant_p1_slot1.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p1_array(counter1)).Chars(1) + Str(plantations_p1_array(counter1)).Chars(2) + ".bmp"
            ' Image.FromFile resolves the relative path against the current working directory and
            ' throws FileNotFoundException if the bitmap is missing, so the pic folder must sit in
            ' that directory.
            plant_p1_slot1.Image = replace_image(plant_p1_slot1.Image, tempstring)
            plant_p1_slot1.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 2.
        'If the plantation has not yet been discovered.
        If plantations_p1_array(counter1) = 0 Then
            plant_p1_slot2.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p1_array(counter1)).Chars(1) + Str(plantations_p1_array(counter1)).Chars(2) + ".bmp"
            plant_p1_slot2.Image = replace_image(plant_p1_slot2.Image, tempstring)
            plant_p1_slot2.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 3.
        'If the plantation has not yet been discovered.
        If plantations_p1_array(counter1) = 0 Then
            plant_p1_slot3.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p1_array(counter1)).Chars(1) + Str(plantations_p1_array(counter1)).Chars(2) + ".bmp"
            plant_p1_slot3.Image = replace_image(plant_p1_slot3.Image, tempstring)
            plant_p1_slot3.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 4.
        'If the plantation has not yet been discovered.
        If plantations_p1_array(counter1) = 0 Then
            plant_p1_slot4.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p1_array(counter1)).Chars(1) + Str(plantations_p1_array(counter1)).Chars(2) + ".bmp"
            plant_p1_slot4.Image = replace_image(plant_p1_slot4.Image, tempstring)
            plant_p1_slot4.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 5.
        'If the plantation has not yet been discovered.
        If plantations_p1_array(counter1) = 0 Then
            plant_p1_slot5.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p1_array(counter1)).Chars(1) + Str(plantations_p1_array(counter1)).Chars(2) + ".bmp"
            plant_p1_slot5.Image = replace_image(plant_p1_slot5.Image, tempstring)
            plant_p1_slot5.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 6.
        'If the plantation has not yet been discovered.
        If plantations_p1_array(counter1) = 0 Then
            plant_p1_slot6.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p1_array(counter1)).Chars(1) + Str(plantations_p1_array(counter1)).Chars(2) + ".bmp"
            plant_p1_slot6.Image = replace_image(plant_p1_slot6.Image, tempstring)
            plant_p1_slot6.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 7.
        'If the plantation has not yet been discovered.
        If plantations_p1_array(counter1) = 0 Then
            plant_p1_slot7.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p1_array(counter1)).Chars(1) + Str(plantations_p1_array(counter1)).Chars(2) + ".bmp"
            plant_p1_slot7.Image = replace_image(plant_p1_slot7.Image, tempstring)
            plant_p1_slot7.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 8.
        'If the plantation has not yet been discovered.
        If plantations_p1_array(counter1) = 0 Then
            plant_p1_slot8.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p1_array(counter1)).Chars(1) + Str(plantations_p1_array(counter1)).Chars(2) + ".bmp"
            plant_p1_slot8.Image = replace_image(plant_p1_slot8.Image, tempstring)
            plant_p1_slot8.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 9.
        'If the plantation has not yet been discovered.
        If plantations_p1_array(counter1) = 0 Then
            plant_p1_slot9.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p1_array(counter1)).Chars(1) + Str(plantations_p1_array(counter1)).Chars(2) + ".bmp"
            plant_p1_slot9.Image = replace_image(plant_p1_slot9.Image, tempstring)
            plant_p1_slot9.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 10.
        'If the plantation has not yet been discovered.
        If plantations_p1_array(counter1) = 0 Then
            plant_p1_slot10.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p1_array(counter1)).Chars(1) + Str(plantations_p1_array(counter1)).Chars(2) + ".bmp"
            plant_p1_slot10.Image = replace_image(plant_p1_slot10.Image, tempstring)
            plant_p1_slot10.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 11.
        'If the plantation has not yet been discovered.
        If plantations_p1_array(counter1) = 0 Then
            plant_p1_slot11.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p1_array(counter1)).Chars(1) + Str(plantations_p1_array(counter1)).Chars(2) + ".bmp"
            plant_p1_slot11.Image = replace_image(plant_p1_slot11.Image, tempstring)
            plant_p1_slot11.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 12.
        'If the plantation has not yet been discovered.
        If plantations_p1_array(counter1) = 0 Then
            plant_p1_slot12.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p1_array(counter1)).Chars(1) + Str(plantations_p1_array(counter1)).Chars(2) + ".bmp"
            plant_p1_slot12.Image = replace_image(plant_p1_slot12.Image, tempstring)
            plant_p1_slot12.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Follows the same rules as player 1: twelve entries of plantations_p2_array, zero hides a
    ''' slot, and any other value must have two digits to form "pic\NN.bmp". These pictures live on
    ''' player2_form, not on this form. counter1 and tempstring are shared fields, so this call
    ''' leaves counter1 at 11 and tempstring holding the last file name built.
    ''' </summary>
    Public Sub update_plantations_p2_labels()
        'Update player 2's plantations labels.

        'Set the counter to its initial value, which will
        'be used to track values within the array(s).
        counter1 = 0

        'Determine whether to display plantation slot 1.
        'If the plantation has not yet been discovered.
        If plantations_p2_array(counter1) = 0 Then
            player2_form.plant_p2_slot1.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p2_array(counter1)).Chars(1) + Str(plantations_p2_array(counter1)).Chars(2) + ".bmp"
            player2_form.plant_p2_slot1.Image = replace_image(player2_form.plant_p2_slot1.Image, tempstring)
            player2_form.plant_p2_slot1.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 2.
        'If the plantation has not yet been discovered.
        If plantations_p2_array(counter1) = 0 Then
            player2_form.plant_p2_slot2.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p2_array(counter1)).Chars(1) + Str(plantations_p2_array(counter1)).Chars(2) + ".bmp"
            player2_form.plant_p2_slot2.Image = replace_image(player2_form.plant_p2_slot2.Image, tempstring)
            player2_form.plant_p2_slot2.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 3.
        'If the plantation has not yet been discovered.
        If plantations_p2_array(counter1) = 0 Then
            player2_form.plant_p2_slot3.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p2_array(counter1)).Chars(1) + Str(plantations_p2_array(counter1)).Chars(2) + ".bmp"
            player2_form.plant_p2_slot3.Image = replace_image(player2_form.plant_p2_slot3.Image, tempstring)
            player2_form.plant_p2_slot3.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 4.
        'If the plantation has not yet been discovered.
        If plantations_p2_array(counter1) = 0 Then
            player2_form.plant_p2_slot4.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p2_array(counter1)).Chars(1) + Str(plantations_p2_array(counter1)).Chars(2) + ".bmp"
            player2_form.plant_p2_slot4.Image = replace_image(player2_form.plant_p2_slot4.Image, tempstring)
            player2_form.plant_p2_slot4.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 5.
        'If the plantation has not yet been discovered.
        If plantations_p2_array(counter1) = 0 Then
            player2_form.plant_p2_slot5.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p2_array(counter1)).Chars(1) + Str(plantations_p2_array(counter1)).Chars(2) + ".bmp"
            player2_form.plant_p2_slot5.Image = replace_image(player2_form.plant_p2_slot5.Image, tempstring)
            player2_form.plant_p2_slot5.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 6.
        'If the plantation has not yet been discovered.
        If plantations_p2_array(counter1) = 0 Then
            player2_form.plant_p2_slot6.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p2_array(counter1)).Chars(1) + Str(plantations_p2_array(counter1)).Chars(2) + ".bmp"
            player2_form.plant_p2_slot6.Image = replace_image(player2_form.plant_p2_slot6.Image, tempstring)
            player2_form.plant_p2_slot6.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 7.
        'If the plantation has not yet been discovered.
        If plantations_p2_array(counter1) = 0 Then
            player2_form.plant_p2_slot7.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p2_array(counter1)).Chars(1) + Str(plantations_p2_array(counter1)).Chars(2) + ".bmp"
            player2_form.plant_p2_slot7.Image = replace_image(player2_form.plant_p2_slot7.Image, tempstring)
            player2_form.plant_p2_slot7.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 8.
        'If the plantation has not yet been discovered.
        If plantations_p2_array(counter1) = 0 Then
            player2_form.plant_p2_slot8.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p2_array(counter1)).Chars(1) + Str(plantations_p2_array(counter1)).Chars(2) + ".bmp"
            player2_form.plant_p2_slot8.Image = replace_image(player2_form.plant_p2_slot8.Image, tempstring)
            player2_form.plant_p2_slot8.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 9.
        'If the plantation has not yet been discovered.
        If plantations_p2_array(counter1) = 0 Then
            player2_form.plant_p2_slot9.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p2_array(counter1)).Chars(1) + Str(plantations_p2_array(counter1)).Chars(2) + ".bmp"
            player2_form.plant_p2_slot9.Image = replace_image(player2_form.plant_p2_slot9.Image, tempstring)
            player2_form.plant_p2_slot9.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 10.
        'If the plantation has not yet been discovered.
        If plantations_p2_array(counter1) = 0 Then
            player2_form.plant_p2_slot10.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p2_array(counter1)).Chars(1) + Str(plantations_p2_array(counter1)).Chars(2) + ".bmp"
            player2_form.plant_p2_slot10.Image = replace_image(player2_form.plant_p2_slot10.Image, tempstring)
            player2_form.plant_p2_slot10.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 11.
        'If the plantation has not yet been discovered.
        If plantations_p2_array(counter1) = 0 Then
            player2_form.plant_p2_slot11.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p2_array(counter1)).Chars(1) + Str(plantations_p2_array(counter1)).Chars(2) + ".bmp"
            player2_form.plant_p2_slot11.Image = replace_image(player2_form.plant_p2_slot11.Image, tempstring)
            player2_form.plant_p2_slot11.Visible = True
        End If
        'Increment counter.
        counter1 = counter1 + 1

        'Determine whether to display plantation slot 12.
        'If the plantation has not yet been discovered.
        If plantations_p2_array(counter1) = 0 Then
            player2_form.plant_p2_slot12.Visible = False
        Else
            'Determine the appropriate image to display.
            tempstring = "pic/" + Str(plantations_p2_array(counter1)).Chars(1) + Str(plantations_p2_array(counter1)).Chars(2) + ".bmp"
            player2_form.plant_p2_slot12.Image = replace_image(player2_form.plant_p2_slot12.Image, tempstring)
            player2_form.plant_p2_slot12.Visible = True
        End If

    End Sub

    ' Loads the picture at path, then disposes the image it replaces so its handle and file are released.
    Private Function replace_image(ByVal old_image As Image, ByVal path As String) As Image
        Dim new_image As Image = Image.FromFile(path)
        If old_image IsNot Nothing Then old_image.Dispose()
        Return new_image
    End Function


End Class
