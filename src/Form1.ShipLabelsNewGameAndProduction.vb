' Refreshes the main form's ship cargo slots, ship counters and bonus-role labels from shared game
' arrays, starts a new game, moves play past the opening turns, and works out goods production and
' Factory income. All procedures share form-level state such as number_of_players, the ship and
' player arrays, the gold totals and the reusable counter1 to counter3 and tempstring variables,
' so any procedure that uses a counter overwrites the value another one left there. start_new_game
' must run before play: it resets and sets up the game, shows the other players' windows and
' disables every control until Start Game is pressed. determine_production_p1 fills
' goods_ability_p1_array, while determine_factory_production reads the goods_this_turn arrays and
' adds doubloons to the gold totals.
Option Explicit On 

Imports System.IO

Partial Public Class Form1

    Inherits System.Windows.Forms.Form

    '  module level declarations
    '  general levels



#Region "ship and bonus role label procedures"

    ''' <summary>
    ''' Redraws the three ships from shipa_array, shipb_array and shipc_array, where element 1 is
    ''' the number of filled slots, element 2 selects the cargo picture and element 3 is shown as a
    ''' number in Label7 to Label9. Ship a has six slot pictures, ship b seven and ship c eight.
    ''' </summary>
    Sub update_ship_labels()

        ' Ship sizes follow the player count: with 3 players the ships show 4, 5 and 6 slots, with
        ' 4 players 5, 6 and 7, and with 5 players 6, 7 and 8. The fill checks below set Visible
        ' again on every slot, so the final visibility of each slot comes from its cargo count.
        If number_of_players = 3 Then
            shipa_slot5.Visible = False
            shipa_slot6.Visible = False
            shipb_slot6.Visible = False
            shipb_slot7.Visible = False
            shipc_slot7.Visible = False
            shipc_slot8.Visible = False
        End If
        If number_of_players = 4 Then
            shipa_slot5.Visible = True
            shipa_slot6.Visible = False
            shipb_slot6.Visible = True
            shipb_slot7.Visible = False
            shipc_slot7.Visible = True
            shipc_slot8.Visible = False
        End If
        If number_of_players = 5 Then
            shipa_slot5.Visible = True
            shipa_slot6.Visible = True
            shipb_slot6.Visible = True
            shipb_slot7.Visible = True
            shipc_slot7.Visible = True
            shipc_slot8.Visible = True
        End If

        ' Str puts a leading space before a non-negative number, so Chars(1) picks its first
        ' digit, e.g. shipa_array(2) = 3 gives " 3", then "3", and the path "pic/b3.bmp". Only
        ' that one character is used, so a two-digit value would yield just its first digit.
        tempstring = "pic/" & "b" & Str(shipa_array(2)).Chars(1) & ".bmp"
        ' Slot k is filled and shown when the filled count is at least k, so a count of 2 fills
        ' slots 1 and 2 and blanks and hides slots 3 to 6. Every slot is reassigned on each call,
        ' which clears pictures left over from a fuller load.
        If shipa_array(1) >= 1 Then
            shipa_slot1.Image = replace_image(shipa_slot1.Image, tempstring)
            shipa_slot1.Visible = True
        Else
            shipa_slot1.Image = replace_image(shipa_slot1.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipa_slot1.Visible = False
        End If

        If shipa_array(1) >= 2 Then
            shipa_slot2.Image = replace_image(shipa_slot2.Image, tempstring)
            shipa_slot2.Visible = True
        Else
            shipa_slot2.Image = replace_image(shipa_slot2.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipa_slot2.Visible = False
        End If

        If shipa_array(1) >= 3 Then
            shipa_slot3.Image = replace_image(shipa_slot3.Image, tempstring)
            shipa_slot3.Visible = True
        Else
            shipa_slot3.Image = replace_image(shipa_slot3.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipa_slot3.Visible = False
        End If

        If shipa_array(1) >= 4 Then
            shipa_slot4.Image = replace_image(shipa_slot4.Image, tempstring)
            shipa_slot4.Visible = True
        Else
            shipa_slot4.Image = replace_image(shipa_slot4.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipa_slot4.Visible = False
        End If

        If shipa_array(1) >= 5 Then
            shipa_slot5.Image = replace_image(shipa_slot5.Image, tempstring)
            shipa_slot5.Visible = True
        Else
            shipa_slot5.Image = replace_image(shipa_slot5.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipa_slot5.Visible = False
        End If

        If shipa_array(1) >= 6 Then
            shipa_slot6.Image = replace_image(shipa_slot6.Image, tempstring)
            shipa_slot6.Visible = True
        Else
            shipa_slot6.Image = replace_image(shipa_slot6.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipa_slot6.Visible = False
        End If
        ' Same rule for ship b over seven slots, with tempstring rebuilt from shipb_array(2) so
        ' ship b gets its own cargo picture.
        tempstring = "pic/" & "b" & Str(shipb_array(2)).Chars(1) & ".bmp"
        If shipb_array(1) >= 1 Then
            shipb_slot1.Image = replace_image(shipb_slot1.Image, tempstring)
            shipb_slot1.Visible = True
        Else
            shipb_slot1.Image = replace_image(shipb_slot1.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipb_slot1.Visible = False
        End If

        If shipb_array(1) >= 2 Then
            shipb_slot2.Image = replace_image(shipb_slot2.Image, tempstring)
            shipb_slot2.Visible = True
        Else
            shipb_slot2.Image = replace_image(shipb_slot2.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipb_slot2.Visible = False
        End If

        If shipb_array(1) >= 3 Then
            shipb_slot3.Image = replace_image(shipb_slot3.Image, tempstring)
            shipb_slot3.Visible = True
        Else
            shipb_slot3.Image = replace_image(shipb_slot3.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipb_slot3.Visible = False
        End If

        If shipb_array(1) >= 4 Then
            shipb_slot4.Image = replace_image(shipb_slot4.Image, tempstring)
            shipb_slot4.Visible = True
        Else
            shipb_slot4.Image = replace_image(shipb_slot4.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipb_slot4.Visible = False
        End If

        If shipb_array(1) >= 5 Then
            shipb_slot5.Image = replace_image(shipb_slot5.Image, tempstring)
            shipb_slot5.Visible = True
        Else
            shipb_slot5.Image = replace_image(shipb_slot5.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipb_slot5.Visible = False
        End If

        If shipb_array(1) >= 6 Then
            shipb_slot6.Image = replace_image(shipb_slot6.Image, tempstring)
            shipb_slot6.Visible = True
        Else
            shipb_slot6.Image = replace_image(shipb_slot6.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipb_slot6.Visible = False
        End If

        If shipb_array(1) >= 7 Then
            shipb_slot7.Image = replace_image(shipb_slot7.Image, tempstring)
            shipb_slot7.Visible = True
        Else
            shipb_slot7.Image = replace_image(shipb_slot7.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipb_slot7.Visible = False
        End If

        ' Same rule for ship c over eight slots, using the cargo picture chosen by shipc_array(2).
        tempstring = "pic/" & "b" & Str(shipc_array(2)).Chars(1) & ".bmp"
        If shipc_array(1) >= 1 Then
            shipc_slot1.Image = replace_image(shipc_slot1.Image, tempstring)
            shipc_slot1.Visible = True
        Else
            shipc_slot1.Image = replace_image(shipc_slot1.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipc_slot1.Visible = False
        End If

        If shipc_array(1) >= 2 Then
            shipc_slot2.Image = replace_image(shipc_slot2.Image, tempstring)
            shipc_slot2.Visible = True
        Else
            shipc_slot2.Image = replace_image(shipc_slot2.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipc_slot2.Visible = False
        End If

        If shipc_array(1) >= 3 Then
            shipc_slot3.Image = replace_image(shipc_slot3.Image, tempstring)
            shipc_slot3.Visible = True
        Else
            shipc_slot3.Image = replace_image(shipc_slot3.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipc_slot3.Visible = False
        End If

        If shipc_array(1) >= 4 Then
            shipc_slot4.Image = replace_image(shipc_slot4.Image, tempstring)
            shipc_slot4.Visible = True
        Else
            shipc_slot4.Image = replace_image(shipc_slot4.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipc_slot4.Visible = False
        End If

        If shipc_array(1) >= 5 Then
            shipc_slot5.Image = replace_image(shipc_slot5.Image, tempstring)
            shipc_slot5.Visible = True
        Else
            shipc_slot5.Image = replace_image(shipc_slot5.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipc_slot5.Visible = False
        End If

        If shipc_array(1) >= 6 Then
            shipc_slot6.Image = replace_image(shipc_slot6.Image, tempstring)
            shipc_slot6.Visible = True
        Else
            shipc_slot6.Image = replace_image(shipc_slot6.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipc_slot6.Visible = False
        End If

        If shipc_array(1) >= 7 Then
            shipc_slot7.Image = replace_image(shipc_slot7.Image, tempstring)
            shipc_slot7.Visible = True
        Else
            shipc_slot7.Image = replace_image(shipc_slot7.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipc_slot7.Visible = False
        End If

        If shipc_array(1) >= 8 Then
            shipc_slot8.Image = replace_image(shipc_slot8.Image, tempstring)
            shipc_slot8.Visible = True
        Else
            shipc_slot8.Image = replace_image(shipc_slot8.Image, "pic/b0.bmp") 'shows a white square - indicating an empty slot on the ship
            shipc_slot8.Visible = False
        End If

        ' Str adds a leading space for non-negative values, so a value of 4 appears as " 4".
        Label7.Text = Str(shipa_array(3))
        Label8.Text = Str(shipb_array(3))
        Label9.Text = Str(shipc_array(3))

    End Sub

    ''' <summary>
    ''' Shows one label per role from bonus_roles_array, in the order settler, mayor, builder,
    ''' craftsman, trader, captain and the two pros labels for indexes 0 to 7.
    ''' </summary>
    Sub update_bonus_role_labels()

        ' The array values are assigned straight to Text, relying on Visual Basic's implicit
        ' conversion, so a value of 2 shows as "2".
        settler_bonus_label.Text = bonus_roles_array(0)
        mayor_bonus_label.Text = bonus_roles_array(1)
        builder_bonus_label.Text = bonus_roles_array(2)
        craftsman_bonus_label.Text = bonus_roles_array(3)
        trader_bonus_label.Text = bonus_roles_array(4)
        captain_bonus_label.Text = bonus_roles_array(5)
        pros1_bonus_label.Text = bonus_roles_array(6)
        pros2_bonus_label.Text = bonus_roles_array(7)

        ' A zero entry hides its label and any other value shows it, so only roles carrying a
        ' bonus display a number.
        If bonus_roles_array(0) = 0 Then
            settler_bonus_label.Visible = False
        Else : settler_bonus_label.Visible = True
        End If

        If bonus_roles_array(1) = 0 Then
            mayor_bonus_label.Visible = False
        Else : mayor_bonus_label.Visible = True
        End If

        If bonus_roles_array(2) = 0 Then
            builder_bonus_label.Visible = False
        Else : builder_bonus_label.Visible = True
        End If

        If bonus_roles_array(3) = 0 Then
            craftsman_bonus_label.Visible = False
        Else : craftsman_bonus_label.Visible = True
        End If

        If bonus_roles_array(4) = 0 Then
            trader_bonus_label.Visible = False
        Else : trader_bonus_label.Visible = True
        End If

        If bonus_roles_array(5) = 0 Then
            captain_bonus_label.Visible = False
        Else : captain_bonus_label.Visible = True
        End If

        If bonus_roles_array(6) = 0 Then
            pros1_bonus_label.Visible = False
        Else : pros1_bonus_label.Visible = True
        End If

        If bonus_roles_array(7) = 0 Then
            pros2_bonus_label.Visible = False
        Else : pros2_bonus_label.Visible = True
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Calls next_turn_routine repeatedly until player 1 is current, taking the round flags in the
    ''' order settler, mayor, trader and builder, with at most five calls per flag and twenty in
    ''' all.
    ''' </summary>
    Sub starting_round_next_turn_routine()

        ' Both conditions are checked again on every line, so the calls stop as soon as
        ' next_turn_routine makes player 1 current or clears the round flag.
        If current_player <> 1 And settler_round = True Then next_turn_routine()
        If current_player <> 1 And settler_round = True Then next_turn_routine()
        If current_player <> 1 And settler_round = True Then next_turn_routine()
        If current_player <> 1 And settler_round = True Then next_turn_routine()
        If current_player <> 1 And settler_round = True Then next_turn_routine()

        If current_player <> 1 And mayor_round = True Then next_turn_routine()
        If current_player <> 1 And mayor_round = True Then next_turn_routine()
        If current_player <> 1 And mayor_round = True Then next_turn_routine()
        If current_player <> 1 And mayor_round = True Then next_turn_routine()
        If current_player <> 1 And mayor_round = True Then next_turn_routine()

        If current_player <> 1 And trader_round = True Then next_turn_routine()
        If current_player <> 1 And trader_round = True Then next_turn_routine()
        If current_player <> 1 And trader_round = True Then next_turn_routine()
        If current_player <> 1 And trader_round = True Then next_turn_routine()
        If current_player <> 1 And trader_round = True Then next_turn_routine()

        If current_player <> 1 And builder_round = True Then next_turn_routine()
        If current_player <> 1 And builder_round = True Then next_turn_routine()
        If current_player <> 1 And builder_round = True Then next_turn_routine()
        If current_player <> 1 And builder_round = True Then next_turn_routine()
        If current_player <> 1 And builder_round = True Then next_turn_routine()

    End Sub

    ''' <summary>
    ''' Sets up a fresh game and leaves the form waiting for the Start Game button.
    ''' </summary>
    Sub start_new_game()

        ' In a single-line If, every statement after Then joined by colons is conditional, so both
        ' the message and Exit Sub run only when a game is already in progress.
        If game_started = True Then MsgBox("The game has already started - you need to exit the game" & " " & "to start a new one.") : Exit Sub

        ' Order matters: variables are reset before the setup parameters are chosen, and
        ' plantation tiles are shuffled before any are drawn, so the labels refreshed last show
        ' the new state.
        reset_all_variables()
        determine_setup_parameters()
        shuffle_plantation_tiles()
        draw_plantation_tiles()
        debug_setup_variables()
        update_all_labels()

        ' Set only after setup succeeds, this is the flag that blocks a second start above.
        game_started = True

        ' One menu item per other player: 3 players enable MenuItem4 and MenuItem5, 4 players add
        ' MenuItem6 and 5 players add MenuItem7.
        If number_of_players = 3 Then MenuItem4.Enabled = True : MenuItem5.Enabled = True
        If number_of_players = 4 Then MenuItem4.Enabled = True : MenuItem5.Enabled = True : MenuItem6.Enabled = True
        If number_of_players = 5 Then MenuItem4.Enabled = True : MenuItem5.Enabled = True : MenuItem6.Enabled = True : MenuItem7.Enabled = True

        MenuItem8.Enabled = True

        ' The dialog timer is saved in tempinteger, set to 5 for this one message and then
        ' restored, so later dialogs keep their usual setting.
        tempinteger = dialog_box_OK_timer
        dialog_box_OK_timer = 5
        infobox_nopic("This will be a" & Str(number_of_players) & " player game. " & p1_name & ", you are seat number" & Str(seat_num) & ". Feel free to place all the windows where you would like them, then click Start Game when you are ready.")
        dialog_box_OK_timer = tempinteger

        ' Writes a header to the game log through sw, which must already be open before a game
        ' starts.
        sw.WriteLine("************************************************************************")
        sw.Write("New Game Started: ")
        sw.WriteLine(Date.Now)
        sw.WriteLine("   ")
        sw.WriteLine("This will be a" & Str(number_of_players) & " player game. " & p1_name & ", you are seat number" & Str(seat_num))
        sw.WriteLine("   ")

        ' Shows player2_form up to playerN_form for N players, matching the menu items enabled
        ' above.
        If number_of_players = 3 Then player2_form.Visible = True : player3_form.Visible = True
        If number_of_players = 4 Then player2_form.Visible = True : player3_form.Visible = True : player4_form.Visible = True
        If number_of_players = 5 Then player2_form.Visible = True : player3_form.Visible = True : player4_form.Visible = True : player5_form.Visible = True


        ' Brings the main form back to the front after the other player windows are shown.
        Me.Activate()

        ' Every interactive control is disabled so that nothing can be clicked until Start Game is
        ' pressed.
        make_role_buttons_inactive()
        make_settler_buttons_inactive()
        make_player_goods_buttons_inactive()
        make_ship_pics_inactive()
        make_goods_bank_buttons_inactive()
        make_plantation_pics_inactive()
        make_building_pics_inactive()

        start_game_button.Visible = True
        start_game_button.Enabled = True

    End Sub

#Region "production routines for factory and for bonus roles"

    ''' <summary>
    ''' Pays each player who owns building 331 one to five doubloons based on how many of the five
    ''' goods they produced this turn, then refreshes the labels.
    ''' </summary>
    Sub determine_factory_production()

        ' check_for_building_p1 sets the shared found_building flag, which is read straight away
        ' before the next check replaces it.
        check_for_building_p1(331)
        If found_building = True Then
            counter1 = 0
            counter3 = 0
            ' Counts how many of goods 0 to 4 had production above zero this turn, not the total
            ' amount produced.
            For counter2 = 0 To 4
                If goods_this_turn_p1_array(counter2) > 0 Then counter1 = counter1 + 1
            Next counter2
            ' Maps distinct kinds to doubloons: 0 or 1 pays 0, 2 pays 1, 3 pays 2, 4 pays 3 and
            ' all 5 pays 5. For example, producing goods 0, 1 and 3 gives counter1 = 3 and a
            ' payout of 2.
            If counter1 = 0 Then counter3 = 0
            If counter1 = 1 Then counter3 = 0
            If counter1 = 2 Then counter3 = 1
            If counter1 = 3 Then counter3 = 2
            If counter1 = 4 Then counter3 = 3
            If counter1 = 5 Then counter3 = 5
            ' The message appears before the gold is added, and the labels are refreshed
            ' afterwards so the new total shows.
            infobox_building1("Your manned Factory generated" & Str(counter3) & " doubloon(s) for your goods produced.", 331)
            gold_p1 = gold_p1 + counter3
            update_all_labels()
        End If

        ' The same calculation is repeated for players 2 to 5, each with its own goods_this_turn
        ' array and gold total.
        check_for_building_p2(331)
        If found_building = True Then
            counter1 = 0
            counter3 = 0
            For counter2 = 0 To 4
                If goods_this_turn_p2_array(counter2) > 0 Then counter1 = counter1 + 1
            Next counter2
            If counter1 = 0 Then counter3 = 0
            If counter1 = 1 Then counter3 = 0
            If counter1 = 2 Then counter3 = 1
            If counter1 = 3 Then counter3 = 2
            If counter1 = 4 Then counter3 = 3
            If counter1 = 5 Then counter3 = 5
            infobox_building1(p2_name & "'s manned Factory generated" & Str(counter3) & " doubloon(s) for goods produced.", 331)
            gold_p2 = gold_p2 + counter3
            update_all_labels()
        End If

        check_for_building_p3(331)
        If found_building = True Then
            counter1 = 0
            counter3 = 0
            For counter2 = 0 To 4
                If goods_this_turn_p3_array(counter2) > 0 Then counter1 = counter1 + 1
            Next counter2
            If counter1 = 0 Then counter3 = 0
            If counter1 = 1 Then counter3 = 0
            If counter1 = 2 Then counter3 = 1
            If counter1 = 3 Then counter3 = 2
            If counter1 = 4 Then counter3 = 3
            If counter1 = 5 Then counter3 = 5
            infobox_building1(p3_name & "'s manned Factory generated" & Str(counter3) & " doubloon(s) for goods produced.", 331)
            gold_p3 = gold_p3 + counter3
            update_all_labels()
        End If

        check_for_building_p4(331)
        If found_building = True Then
            counter1 = 0
            counter3 = 0
            For counter2 = 0 To 4
                If goods_this_turn_p4_array(counter2) > 0 Then counter1 = counter1 + 1
            Next counter2
            If counter1 = 0 Then counter3 = 0
            If counter1 = 1 Then counter3 = 0
            If counter1 = 2 Then counter3 = 1
            If counter1 = 3 Then counter3 = 2
            If counter1 = 4 Then counter3 = 3
            If counter1 = 5 Then counter3 = 5
            infobox_building1(p4_name & "'s manned Factory generated" & Str(counter3) & " doubloons for goods produced.", 331)
            gold_p4 = gold_p4 + counter3
            update_all_labels()
        End If

        ' Player 5 is checked even in smaller games, with the outcome left to
        ' check_for_building_p5.
        check_for_building_p5(331)
        If found_building = True Then
            counter1 = 0
            counter3 = 0
            For counter2 = 0 To 4
                If goods_this_turn_p5_array(counter2) > 0 Then counter1 = counter1 + 1
            Next counter2
            If counter1 = 0 Then counter3 = 0
            If counter1 = 1 Then counter3 = 0
            If counter1 = 2 Then counter3 = 1
            If counter1 = 3 Then counter3 = 2
            If counter1 = 4 Then counter3 = 3
            If counter1 = 5 Then counter3 = 5
            infobox_building1(p5_name & "'s manned Factory generated" & Str(counter3) & " doubloons for goods produced.", 331)
            gold_p5 = gold_p5 + counter3
            update_all_labels()
        End If

    End Sub

    ''' <summary>
    ''' Each entry of goods_ability_p1_array is the smaller of two numbers: how many of player 1's
    ''' twelve plantation slots hold the matching plantation code, and the total capacity of the
    ''' matching production buildings in the twelve building slots.
    ''' </summary>
    Sub determine_production_p1()

        'this procedure determines how many goods can be produced by p1 with
        'their plantations and buildings and with bonus roles.

        '1 quarry is maxed

        counter1 = 0
        counter2 = 0
        ' Counts plantation slots holding code 11 for goods index 0.
        For counter3 = 0 To 11
            If plantations_p1_array(counter3) = 11 Then counter1 = counter1 + 1
        Next counter3
        ' Buildings 111 and 211 add 1 to capacity, 212 adds 2 and 213 adds 3, so owning 211 and
        ' 212 gives a capacity of 3.
        For counter3 = 0 To 11
            tempstring = Str(plantations_p1_array(counter3))
            If buildings_p1_array(counter3) = 111 Then counter2 = counter2 + 1
            If buildings_p1_array(counter3) = 211 Then counter2 = counter2 + 1
            If buildings_p1_array(counter3) = 212 Then counter2 = counter2 + 2
            If buildings_p1_array(counter3) = 213 Then counter2 = counter2 + 3
        Next counter3
        ' Takes the minimum of plantations and capacity. For example, 3 code-11 plantations with
        ' only building 212 give 2, and 1 plantation with capacity 3 gives 1. When no building is
        ' owned the result is 0.
        If counter1 <= counter2 Then goods_ability_p1_array(0) = counter1
        If counter1 > counter2 Then goods_ability_p1_array(0) = counter2

        '1 corn plantation is maxed

        counter1 = 0
        counter2 = 0
        For counter3 = 0 To 11
            If plantations_p1_array(counter3) = 21 Then counter1 = counter1 + 1
        Next counter3
        For counter3 = 0 To 11
            If buildings_p1_array(counter3) = 121 Then counter2 = counter2 + 1
            If buildings_p1_array(counter3) = 221 Then counter2 = counter2 + 1
            If buildings_p1_array(counter3) = 222 Then counter2 = counter2 + 2
            If buildings_p1_array(counter3) = 223 Then counter2 = counter2 + 3
        Next counter3
        If counter1 <= counter2 Then goods_ability_p1_array(1) = counter1
        If counter1 > counter2 Then goods_ability_p1_array(1) = counter2

        '2 tobacco plantation is maxed - (no buildings that limit tobacco production ability)

        counter1 = 0
        ' Index 2 is only limited by the number of code-31 plantations, so 2 such plantations give
        ' an ability of 2.
        For counter3 = 0 To 11
            If plantations_p1_array(counter3) = 31 Then counter1 = counter1 + 1
        Next counter3
        goods_ability_p1_array(2) = counter1

        '3 copper is maxed

        counter1 = 0
        counter2 = 0
        For counter3 = 0 To 11
            If plantations_p1_array(counter3) = 41 Then counter1 = counter1 + 1
        Next counter3
        ' For index 3, code-41 plantations are limited by buildings 311, 312 and 313, which add 1,
        ' 2 and 3 to capacity.
        For counter3 = 0 To 11
            If buildings_p1_array(counter3) = 311 Then counter2 = counter2 + 1
            If buildings_p1_array(counter3) = 312 Then counter2 = counter2 + 2
            If buildings_p1_array(counter3) = 313 Then counter2 = counter2 + 3
        Next counter3
        If counter1 <= counter2 Then goods_ability_p1_array(3) = counter1
        If counter1 > counter2 Then goods_ability_p1_array(3) = counter2

        '4 sugar is maxed

        counter1 = 0
        counter2 = 0
        For counter3 = 0 To 11
            If plantations_p1_array(counter3) = 51 Then counter1 = counter1 + 1
        Next counter3
        ' For index 4, only buildings 321 and 322 add capacity, adding 1 and 2, so capacity
        ' reaches 3 at most when both are owned once.
        For counter3 = 0 To 11
            If buildings_p1_array(counter3) = 321 Then counter2 = counter2 + 1
            If buildings_p1_array(counter3) = 322 Then counter2 = counter2 + 2
        Next counter3
        If counter1 <= counter2 Then goods_ability_p1_array(4) = counter1
        If counter1 > counter2 Then goods_ability_p1_array(4) = counter2

    End Sub

#End Region


End Class
