' Recounts the colonists of players 4 and 5 and refreshes the labels and pictures of all five
' player windows, the plantation and trading-house slots and the building market from shared
' form-level fields. update_all_labels is the entry point that draws everything in a fixed order,
' and each per-player routine copies counts into labels and shows the governor marker only for
' current_governor. The building market lives on buildings_form, which holds its own copies of the
' available-buildings and player 1 buildings arrays. update_buildings_available_labels pushes
' those copies to it, update_buildings_available_labels2 pulls them back, and both end by
' redrawing the slots. The loops share the counter1 field, so no routine here calls another inside
' a loop.
Imports System.Drawing.Color
Imports System.Drawing
Imports System.Drawing.Bitmap

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds colonists_array(4) from scratch on each call rather than adjusting it, so the count
    ''' stays correct whatever changed since the last one. Example: buildings holding 111 and 212,
    ''' plantations holding 11 and 21, and 2 idle colonists give 1 + 2 + 1 + 1 + 2 = 7.
    ''' </summary>
    Public Sub update_p4_colonists()

        'this subroutine counts how many colonists computer (player 4) has
        'colonists are stored in an array

        colonists_array(4) = 0

        ' counter1 is a shared form field, and Loop Until tests after the body, so indexes 0 to 19
        ' are read and buildings_p4_array needs at least 20 slots.
        counter1 = 0
        Do
            ' Each building code in this list adds one colonist; a code named in none of the three
            ' lists, including an empty slot, adds nothing.
            If buildings_p4_array(counter1) = 111 Or buildings_p4_array(counter1) = 121 Or buildings_p4_array(counter1) = 131 Or buildings_p4_array(counter1) = 141 Or buildings_p4_array(counter1) = 151 Or buildings_p4_array(counter1) = 161 Or buildings_p4_array(counter1) = 211 Or buildings_p4_array(counter1) = 221 Or buildings_p4_array(counter1) = 231 Or buildings_p4_array(counter1) = 241 Or buildings_p4_array(counter1) = 251 Or buildings_p4_array(counter1) = 261 Or buildings_p4_array(counter1) = 311 Or buildings_p4_array(counter1) = 321 Or buildings_p4_array(counter1) = 331 Or buildings_p4_array(counter1) = 341 Or buildings_p4_array(counter1) = 351 Or buildings_p4_array(counter1) = 361 Or buildings_p4_array(counter1) = 411 Or buildings_p4_array(counter1) = 421 Or buildings_p4_array(counter1) = 431 Or buildings_p4_array(counter1) = 441 Or buildings_p4_array(counter1) = 451 Then
                colonists_array(4) = colonists_array(4) + 1
            End If
            If buildings_p4_array(counter1) = 212 Or buildings_p4_array(counter1) = 222 Or buildings_p4_array(counter1) = 312 Or buildings_p4_array(counter1) = 322 Then
                colonists_array(4) = colonists_array(4) + 2
            End If
            ' The three tests are separate Ifs, not ElseIf, but no code appears in more than one
            ' list, so a slot is counted at most once.
            If buildings_p4_array(counter1) = 213 Or buildings_p4_array(counter1) = 223 Or buildings_p4_array(counter1) = 313 Then
                colonists_array(4) = colonists_array(4) + 3
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 20

        ' Plantation slots 0 to 11 are read, and only the six listed codes add a colonist, one
        ' each.
        counter1 = 0
        Do
            If plantations_p4_array(counter1) = 11 Or plantations_p4_array(counter1) = 21 Or plantations_p4_array(counter1) = 31 Or plantations_p4_array(counter1) = 41 Or plantations_p4_array(counter1) = 51 Or plantations_p4_array(counter1) = 61 Then
                colonists_array(4) = colonists_array(4) + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        ' Idle colonists are added last, so the total covers placed and unplaced colonists alike.
        colonists_array(4) = colonists_array(4) + idle_colonists_array(4)
        verification_alerts()

    End Sub

    ''' <summary>
    ''' Does the same counting as update_p4_colonists for player 5, using buildings_p5_array,
    ''' plantations_p5_array and idle_colonists_array(5). A change to the code lists has to be made
    ''' in both routines, or the two players' counts will follow different rules.
    ''' </summary>
    Public Sub update_p5_colonists()

        'this subroutine counts how many colonists computer (player 5) has
        'colonists are stored in an array


        colonists_array(5) = 0

        counter1 = 0
        Do
            If buildings_p5_array(counter1) = 111 Or buildings_p5_array(counter1) = 121 Or buildings_p5_array(counter1) = 131 Or buildings_p5_array(counter1) = 141 Or buildings_p5_array(counter1) = 151 Or buildings_p5_array(counter1) = 161 Or buildings_p5_array(counter1) = 211 Or buildings_p5_array(counter1) = 221 Or buildings_p5_array(counter1) = 231 Or buildings_p5_array(counter1) = 241 Or buildings_p5_array(counter1) = 251 Or buildings_p5_array(counter1) = 261 Or buildings_p5_array(counter1) = 311 Or buildings_p5_array(counter1) = 321 Or buildings_p5_array(counter1) = 331 Or buildings_p5_array(counter1) = 341 Or buildings_p5_array(counter1) = 351 Or buildings_p5_array(counter1) = 361 Or buildings_p5_array(counter1) = 411 Or buildings_p5_array(counter1) = 421 Or buildings_p5_array(counter1) = 431 Or buildings_p5_array(counter1) = 441 Or buildings_p5_array(counter1) = 451 Then
                colonists_array(5) = colonists_array(5) + 1
            End If
            If buildings_p5_array(counter1) = 212 Or buildings_p5_array(counter1) = 222 Or buildings_p5_array(counter1) = 312 Or buildings_p5_array(counter1) = 322 Then
                colonists_array(5) = colonists_array(5) + 2
            End If
            If buildings_p5_array(counter1) = 213 Or buildings_p5_array(counter1) = 223 Or buildings_p5_array(counter1) = 313 Then
                colonists_array(5) = colonists_array(5) + 3
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 20

        counter1 = 0
        Do
            If plantations_p5_array(counter1) = 11 Or plantations_p5_array(counter1) = 21 Or plantations_p5_array(counter1) = 31 Or plantations_p5_array(counter1) = 41 Or plantations_p5_array(counter1) = 51 Or plantations_p5_array(counter1) = 61 Then
                colonists_array(5) = colonists_array(5) + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        colonists_array(5) = colonists_array(5) + idle_colonists_array(5)
        verification_alerts()

    End Sub

    ''' <summary>
    ''' Player 1's window is this form itself (Me). Besides the player's own numbers, it also shows
    ''' shared board state: bank goods, the colonist ship and bank, bonus roles, ships, the trading
    ''' house and the available plantations.
    ''' </summary>
    Public Sub update_p1_labels()

        'this subroutine draws the player 1 window

        Me.vp_chips_label.Text = vpchips_p1
        ' The total shown is chip VP plus building VP. vp_buildings_p1 is read as it stands, so it
        ' must be current before this runs. Numbers are assigned straight to Text and converted
        ' implicitly.
        Me.vp_total_label.Text = vpchips_p1 + vp_buildings_p1
        Me.gold_label.Text = gold_p1

        Me.num_indigo_label.Text = goods_p1_array(0)
        Me.num_sugar_label.Text = goods_p1_array(1)
        Me.num_corn_label.Text = goods_p1_array(2)
        Me.num_tobacco_label.Text = goods_p1_array(3)
        Me.num_coffee_label.Text = goods_p1_array(4)

        ' goods_bank_array is read at six indexes, with index 5 going to the quarry label, while
        ' the player goods arrays are read only at 0 to 4.
        Me.num_indigo_bank_label.Text = goods_bank_array(0)
        Me.num_sugar_bank_label.Text = goods_bank_array(1)
        Me.num_corn_bank_label.Text = goods_bank_array(2)
        Me.num_tobacco_bank_label.Text = goods_bank_array(3)
        Me.num_coffee_bank_label.Text = goods_bank_array(4)
        Me.num_quarry_bank_label.Text = goods_bank_array(5)

        Me.idle_colonists_label.Text = idle_colonists_array(1)
        ' The colonist ship and colonist bank are single shared counts, shown only on player 1's
        ' window.
        Me.num_colonist_ship_label.Text = colonists_ship_num
        Me.num_colonist_bank_label.Text = colonists_bank_num

        Call update_bonus_role_labels()

        Call update_ship_labels()
        Call update_tradehouse_labels()

        Call update_plantation_available_labels()
        Call update_plantations_p1_labels()
        Call update_buildings_p1_labels()

        ' Only the window whose player number equals current_governor shows the governor picture,
        ' so across the five update routines exactly one marker is visible when current_governor
        ' is 1 to 5.
        If current_governor = 1 Then
            Me.governor_pic.Visible = True
        Else
            Me.governor_pic.Visible = False
        End If

        ' The wharf picture is only set during a captain round, so outside one it keeps whatever
        ' visibility it last had. It shows when check_for_building_p1(361) sets found_building and
        ' p1_used_wharf is still False.
        If captain_round = True Then
            Call check_for_building_p1(361)
            If found_building = True Then
                If p1_used_wharf = False Then
                    Me.wharf_pic.Visible = True
                Else
                    Me.wharf_pic.Visible = False
                End If
            Else
                Me.wharf_pic.Visible = False
            End If
        End If


        tempinteger = colonists_array(1)
        ' Str() puts a leading space before a non-negative number, so the label text starts with a
        ' space; for example, 5 shows as " 5".
        Me.Label10.Text = Str(colonists_array(1))


        verification_alerts()

    End Sub

    ''' <summary>
    ''' Player 2's window is the separate player2_form. It shows only that player's own values, not
    ''' the shared bank and board labels that update_p1_labels draws.
    ''' </summary>
    Public Sub update_p2_labels()

        'this subroutine draws the player 2 window

        player2_form.Text = p2_name

        Call update_plantations_p2_labels()
        Call update_buildings_p2_labels()

        player2_form.vp_chips_label.Text = vpchips_p2
        player2_form.vp_total_label.Text = vpchips_p2 + vp_buildings_p2
        player2_form.gold_label.Text = gold_p2

        player2_form.num_indigo_label.Text = goods_p2_array(0)
        player2_form.num_sugar_label.Text = goods_p2_array(1)
        player2_form.num_corn_label.Text = goods_p2_array(2)
        player2_form.num_tobacco_label.Text = goods_p2_array(3)
        player2_form.num_coffee_label.Text = goods_p2_array(4)

        player2_form.idle_colonists_label.Text = idle_colonists_array(2)

        If current_governor = 2 Then
            player2_form.governor_pic.Visible = True
        Else
            player2_form.governor_pic.Visible = False
        End If

        verification_alerts()

    End Sub

    ''' <summary>
    ''' Same layout as update_p2_labels, applied to player 3 and player3_form.
    ''' </summary>
    Public Sub update_p3_labels()

        'this subroutine draws the player 3 window

        player3_form.Text = p3_name

        Call update_plantations_p3_labels()
        Call update_buildings_p3_labels()

        player3_form.vp_chips_label.Text = vpchips_p3
        player3_form.vp_total_label.Text = vpchips_p3 + vp_buildings_p3
        player3_form.gold_label.Text = gold_p3

        player3_form.num_indigo_label.Text = goods_p3_array(0)
        player3_form.num_sugar_label.Text = goods_p3_array(1)
        player3_form.num_corn_label.Text = goods_p3_array(2)
        player3_form.num_tobacco_label.Text = goods_p3_array(3)
        player3_form.num_coffee_label.Text = goods_p3_array(4)

        player3_form.idle_colonists_label.Text = idle_colonists_array(3)

        If current_governor = 3 Then
            player3_form.governor_pic.Visible = True
        Else
            player3_form.governor_pic.Visible = False
        End If

        verification_alerts()

    End Sub

    ''' <summary>
    ''' Same layout as update_p2_labels, applied to player 4 and player4_form.
    ''' </summary>
    Public Sub update_p4_labels()

        'this subroutine draws the player 4 window

        player4_form.Text = p4_name

        Call update_plantations_p4_labels()
        Call update_buildings_p4_labels()

        player4_form.vp_chips_label.Text = vpchips_p4
        player4_form.vp_total_label.Text = vpchips_p4 + vp_buildings_p4
        player4_form.gold_label.Text = gold_p4

        player4_form.num_indigo_label.Text = goods_p4_array(0)
        player4_form.num_sugar_label.Text = goods_p4_array(1)
        player4_form.num_corn_label.Text = goods_p4_array(2)
        player4_form.num_tobacco_label.Text = goods_p4_array(3)
        player4_form.num_coffee_label.Text = goods_p4_array(4)

        player4_form.idle_colonists_label.Text = idle_colonists_array(4)

        If current_governor = 4 Then
            player4_form.governor_pic.Visible = True
        Else
            player4_form.governor_pic.Visible = False
        End If

        verification_alerts()

    End Sub

    ''' <summary>
    ''' Same layout as update_p2_labels, applied to player 5 and player5_form.
    ''' </summary>
    Public Sub update_p5_labels()

        'this subroutine draws the player 5 window

        player5_form.Text = p5_name

        Call update_plantations_p5_labels()
        Call update_buildings_p5_labels()

        player5_form.vp_chips_label.Text = vpchips_p5
        player5_form.vp_total_label.Text = vpchips_p5 + vp_buildings_p5
        player5_form.gold_label.Text = gold_p5

        player5_form.num_indigo_label.Text = goods_p5_array(0)
        player5_form.num_sugar_label.Text = goods_p5_array(1)
        player5_form.num_corn_label.Text = goods_p5_array(2)
        player5_form.num_tobacco_label.Text = goods_p5_array(3)
        player5_form.num_coffee_label.Text = goods_p5_array(4)

        player5_form.idle_colonists_label.Text = idle_colonists_array(5)

        If current_governor = 5 Then
            player5_form.governor_pic.Visible = True
        Else
            player5_form.governor_pic.Visible = False
        End If

        verification_alerts()

    End Sub

    ''' <summary>
    ''' The player windows only copy fields, so whatever calculate_score and update_ship_cargo
    ''' change is shown in this same pass. Moving those two calls after the windows would leave
    ''' those labels one update behind.
    ''' </summary>
    Public Sub update_all_labels()

        'this subroutine draws the 5 player windows
        'the num array go like this:
        'goods, buildings, plantations, plantations_avail, buildings_avail, tradehouse

        Call calculate_score()
        Call update_ship_cargo()

        Call update_p1_labels()
        Call update_p2_labels()
        Call update_p3_labels()
        Call update_p4_labels()
        Call update_p5_labels()

        Call update_buildings_available_labels()

        Call update_num_buildings()
        Call update_num_plantations()

        ' The game-end check runs after every window and count has been redrawn, so the board on
        ' screen shows the state it is checking.
        Call check_for_game_end_triggered()

        Call update_player_turn_designations()
        Call update_summary()

    End Sub

    ''' <summary>
    ''' Each of the six slots is hidden when its value is 0; otherwise its picture is loaded from a
    ''' file named by the value's digits. Str() adds a leading space, so Chars(1) and Chars(2) are
    ''' the first two digits: 23 gives " 23" and then "pic/23.bmp". A nonzero value needs at least
    ''' two digits for Chars(2) to exist.
    ''' </summary>
    Public Sub update_plantation_available_labels()

        If plantation_available_array(0) <> 0 Then
            tempstring = "pic/" + Str(plantation_available_array(0)).Chars(1) + Str(plantation_available_array(0)).Chars(2) + ".bmp"
            plantation_available_slot1.Visible = True
            ' The slot's current image is passed to replace_image along with the new path, and the
            ' result becomes the slot's image.
            plantation_available_slot1.Image = replace_image(plantation_available_slot1.Image, tempstring)
        Else
            plantation_available_slot1.Visible = False
        End If

        If plantation_available_array(1) <> 0 Then
            tempstring = "pic/" + Str(plantation_available_array(1)).Chars(1) + Str(plantation_available_array(1)).Chars(2) + ".bmp"
            plantation_available_slot2.Visible = True
            plantation_available_slot2.Image = replace_image(plantation_available_slot2.Image, tempstring)
        Else
            plantation_available_slot2.Visible = False
        End If

        If plantation_available_array(2) <> 0 Then
            tempstring = "pic/" + Str(plantation_available_array(2)).Chars(1) + Str(plantation_available_array(2)).Chars(2) + ".bmp"
            plantation_available_slot3.Visible = True
            plantation_available_slot3.Image = replace_image(plantation_available_slot3.Image, tempstring)
        Else
            plantation_available_slot3.Visible = False
        End If

        If plantation_available_array(3) <> 0 Then
            tempstring = "pic/" + Str(plantation_available_array(3)).Chars(1) + Str(plantation_available_array(3)).Chars(2) + ".bmp"
            plantation_available_slot4.Visible = True
            plantation_available_slot4.Image = replace_image(plantation_available_slot4.Image, tempstring)
        Else
            plantation_available_slot4.Visible = False
        End If

        If plantation_available_array(4) <> 0 Then
            tempstring = "pic/" + Str(plantation_available_array(4)).Chars(1) + Str(plantation_available_array(4)).Chars(2) + ".bmp"
            plantation_available_slot5.Visible = True
            plantation_available_slot5.Image = replace_image(plantation_available_slot5.Image, tempstring)
        Else
            plantation_available_slot5.Visible = False
        End If

        If plantation_available_array(5) <> 0 Then
            tempstring = "pic/" + Str(plantation_available_array(5)).Chars(1) + Str(plantation_available_array(5)).Chars(2) + ".bmp"
            plantation_available_slot6.Visible = True
            plantation_available_slot6.Image = replace_image(plantation_available_slot6.Image, tempstring)
        Else
            plantation_available_slot6.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Shows each of the 23 market slots on buildings_form when its count in
    ''' buildings_available_array is above zero, and hides it otherwise, so a zero or negative count
    ''' both hide the slot. Slot number N matches array index N.
    ''' </summary>
    Public Sub draw_buildings_available_labels()

        If buildings_available_array(0) > 0 Then
            buildings_form.avail_buildings_slot0.Visible = True
        Else
            buildings_form.avail_buildings_slot0.Visible = False
        End If
        If buildings_available_array(1) > 0 Then
            buildings_form.avail_buildings_slot1.Visible = True
        Else
            buildings_form.avail_buildings_slot1.Visible = False
        End If
        If buildings_available_array(2) > 0 Then
            buildings_form.avail_buildings_slot2.Visible = True
        Else
            buildings_form.avail_buildings_slot2.Visible = False
        End If
        If buildings_available_array(3) > 0 Then
            buildings_form.avail_buildings_slot3.Visible = True
        Else
            buildings_form.avail_buildings_slot3.Visible = False
        End If
        If buildings_available_array(4) > 0 Then
            buildings_form.avail_buildings_slot4.Visible = True
        Else
            buildings_form.avail_buildings_slot4.Visible = False
        End If
        If buildings_available_array(5) > 0 Then
            buildings_form.avail_buildings_slot5.Visible = True
        Else
            buildings_form.avail_buildings_slot5.Visible = False
        End If
        If buildings_available_array(6) > 0 Then
            buildings_form.avail_buildings_slot6.Visible = True
        Else
            buildings_form.avail_buildings_slot6.Visible = False
        End If
        If buildings_available_array(7) > 0 Then
            buildings_form.avail_buildings_slot7.Visible = True
        Else
            buildings_form.avail_buildings_slot7.Visible = False
        End If
        If buildings_available_array(8) > 0 Then
            buildings_form.avail_buildings_slot8.Visible = True
        Else
            buildings_form.avail_buildings_slot8.Visible = False
        End If
        If buildings_available_array(9) > 0 Then
            buildings_form.avail_buildings_slot9.Visible = True
        Else
            buildings_form.avail_buildings_slot9.Visible = False
        End If
        If buildings_available_array(10) > 0 Then
            buildings_form.avail_buildings_slot10.Visible = True
        Else
            buildings_form.avail_buildings_slot10.Visible = False
        End If
        If buildings_available_array(11) > 0 Then
            buildings_form.avail_buildings_slot11.Visible = True
        Else
            buildings_form.avail_buildings_slot11.Visible = False
        End If
        If buildings_available_array(12) > 0 Then
            buildings_form.avail_buildings_slot12.Visible = True
        Else
            buildings_form.avail_buildings_slot12.Visible = False
        End If
        If buildings_available_array(13) > 0 Then
            buildings_form.avail_buildings_slot13.Visible = True
        Else
            buildings_form.avail_buildings_slot13.Visible = False
        End If
        If buildings_available_array(14) > 0 Then
            buildings_form.avail_buildings_slot14.Visible = True
        Else
            buildings_form.avail_buildings_slot14.Visible = False
        End If
        If buildings_available_array(15) > 0 Then
            buildings_form.avail_buildings_slot15.Visible = True
        Else
            buildings_form.avail_buildings_slot15.Visible = False
        End If
        If buildings_available_array(16) > 0 Then
            buildings_form.avail_buildings_slot16.Visible = True
        Else
            buildings_form.avail_buildings_slot16.Visible = False
        End If
        If buildings_available_array(17) > 0 Then
            buildings_form.avail_buildings_slot17.Visible = True
        Else
            buildings_form.avail_buildings_slot17.Visible = False
        End If
        If buildings_available_array(18) > 0 Then
            buildings_form.avail_buildings_slot18.Visible = True
        Else
            buildings_form.avail_buildings_slot18.Visible = False
        End If
        If buildings_available_array(19) > 0 Then
            buildings_form.avail_buildings_slot19.Visible = True
        Else
            buildings_form.avail_buildings_slot19.Visible = False
        End If
        If buildings_available_array(20) > 0 Then
            buildings_form.avail_buildings_slot20.Visible = True
        Else
            buildings_form.avail_buildings_slot20.Visible = False
        End If
        If buildings_available_array(21) > 0 Then
            buildings_form.avail_buildings_slot21.Visible = True
        Else
            buildings_form.avail_buildings_slot21.Visible = False
        End If
        If buildings_available_array(22) > 0 Then
            buildings_form.avail_buildings_slot22.Visible = True
        Else
            buildings_form.avail_buildings_slot22.Visible = False
        End If

        verification_alerts()

    End Sub

    ''' <summary>
    ''' Pushes the current player, the role chooser, the builder-round flag, and copies of the
    ''' market and player 1 buildings arrays into buildings_form, which works on its own copies.
    ''' Only player 1's buildings are copied. The routine ends by redrawing the market slots.
    ''' </summary>
    Public Sub update_buildings_available_labels()

        buildings_form.current_playerb = current_player
        buildings_form.current_role_chooserb = current_role_chooser
        ' Both branches give builder_roundb the same value as builder_round.
        If builder_round = True Then
            buildings_form.builder_roundb = True
        Else
            buildings_form.builder_roundb = False
        End If


        ' Indexes 0 to 22 are copied, so both arrays need at least 23 slots.
        counter1 = 0
        Do
            buildings_form.buildings_available_array2(counter1) = buildings_available_array(counter1)
            counter1 = counter1 + 1
        Loop Until counter1 = 23

        ' Indexes 0 to 19 are copied, matching the 20 building slots the colonist counts read.
        counter1 = 0
        Do
            buildings_form.buildings_p1_arrayb(counter1) = buildings_p1_array(counter1)
            counter1 = counter1 + 1
        Loop Until counter1 = 20

        verification_alerts()

        Call draw_buildings_available_labels()

    End Sub

    ''' <summary>
    ''' Does the reverse of update_buildings_available_labels: it pulls the market counts and player
    ''' 1 buildings back from buildings_form, overwriting this form's arrays, and then redraws the
    ''' slots. Calling it without an earlier push copies back whatever the form's arrays hold.
    ''' </summary>
    Public Sub update_buildings_available_labels2()

        counter1 = 0
        Do
            buildings_available_array(counter1) = buildings_form.buildings_available_array2(counter1)
            counter1 = counter1 + 1
        Loop Until counter1 = 23

        counter1 = 0
        Do
            buildings_p1_array(counter1) = buildings_form.buildings_p1_arrayb(counter1)
            counter1 = counter1 + 1
        Loop Until counter1 = 20

        verification_alerts()

        Call draw_buildings_available_labels()

    End Sub


    ''' <summary>
    ''' Sets the four trading-house pictures from trading_house_array(0) to (3), one file per slot,
    ''' each replacing the slot's current image through replace_image.
    ''' </summary>
    Public Sub update_tradehouse_labels()

        ' Only the first digit after Str()'s leading space goes into the file name. For example, 4
        ' gives "pic\b4.bmp". There is no empty-slot check, so a zero also loads a file,
        ' "pic/b0.bmp", which must exist.
        tempstring = "pic/b" + Str(trading_house_array(0)).Chars(1) + ".bmp"
        tradehouse_slot1.Image = replace_image(tradehouse_slot1.Image, tempstring)

        tempstring = "pic/b" + Str(trading_house_array(1)).Chars(1) + ".bmp"
        tradehouse_slot2.Image = replace_image(tradehouse_slot2.Image, tempstring)

        tempstring = "pic/b" + Str(trading_house_array(2)).Chars(1) + ".bmp"
        tradehouse_slot3.Image = replace_image(tradehouse_slot3.Image, tempstring)

        tempstring = "pic/b" + Str(trading_house_array(3)).Chars(1) + ".bmp"
        tradehouse_slot4.Image = replace_image(tradehouse_slot4.Image, tempstring)

    End Sub


End Class
