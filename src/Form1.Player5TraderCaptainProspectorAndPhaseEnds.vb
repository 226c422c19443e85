' Runs the fifth seat's automatic Trader, Captain and Prospector turns, and moves play between
' turns, phases and rounds. The settler, mayor and builder turn routines advance current_player
' through player_order_array, where a 9 in the next entry wraps play back to player 1. When play
' returns to current_role_chooser, the phase ends. The routine then moves on to the next role
' chooser and sets new_governor when that chooser is the governor again. determine_governor
' rotates the governor, reset_for_new_governor brings back taken role cards and adds a bonus count
' to the roles nobody chose, and the matching pN_choose_role routine starts the next pick. All of
' these work on shared Form1 fields such as the goods arrays, gold counters, trading_house_array
' and the Next Turn button.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sells at most one good for player 5, trying Coffee, Tobacco, Sugar, Indigo and Corn in that
    ''' order. The first sale sets p5_traded, which makes every later block's condition fail, so the
    ''' most valuable eligible good is sold. A sale needs a free trading house slot, a unit of the
    ''' good, no copy of it already in the house, and either a passing chance roll or p5 being the
    ''' role chooser.
    ''' </summary>
    Public Sub p5_process_trader()

        log_process_role("p5", "Trader")

        update_summary()

        ' The Next Turn button is hidden here, and nothing in this routine shows it again.
        next_turn_button.Enabled = False
        next_turn_button.Visible = False

        ' These flags are shared fields, so they are cleared first to drop values left over from
        ' an earlier Trader phase.
        p5_ai_done = False
        p5_traded = False
        p5_chose_trader = False

        p5_manned_small_market = False
        p5_manned_large_market = False
        p5_manned_office = False

        trading_house_full = False

        update_player_turn_designations()

        If current_role_chooser_string = "p5" Then
            p5_chose_trader = True
        End If

        ' check_for_building reports through found_building, which is read straight after each
        ' call. The three results are cached in flags so that the Coffee to Indigo blocks do not
        ' repeat the lookup.
        check_for_building(131)
        If found_building = True Then
            p5_manned_small_market = True
        End If

        check_for_building(251)
        If found_building = True Then
            p5_manned_large_market = True
        End If

        check_for_building(241)
        If found_building = True Then
            p5_manned_office = True
        End If

        ' Sales fill the house from slot 0 upward, so a non-zero slot 3 means all four slots are
        ' taken. The flag is computed once, which is enough because at most one sale happens per
        ' call.
        If trading_house_array(3) <> 0 Then
            trading_house_full = True
        End If

        ' already_there is reset before each good's scan, so a match found for one good does not
        ' block the next good.
        already_there = False

        'Coffee
        For counter1 = 0 To 3
            ' Coffee is stored as code 5. Because the office test sits inside the scan, a manned
            ' office leaves already_there False, and a second Coffee may then be sold.
            If trading_house_array(counter1) = 5 And p5_manned_office = False Then
                already_there = True
            End If
        Next

        ' chance_of_action runs before each good is tested, and its outcome is read from chance.
        ' The argument is 90 for Coffee, Tobacco and Sugar, 75 for Indigo and 10 for Corn.
        chance_of_action(90)

        If already_there = False And trading_house_full = False And goods_p5_array(4) > 0 And p5_traded = False And (chance = True Or p5_chose_trader = True) Then

            ' Coffee is held at index 4 of goods_p5_array.
            goods_p5_array(4) = goods_p5_array(4) - 1

            counter1 = 0

            ' Puts the good in the first empty slot, and setting counter1 to 4 ends the loop. Slot
            ' 3 was empty when trading_house_full was computed, so an empty slot is always found
            ' before the loop ends.
            While counter1 <> 4

                If trading_house_array(counter1) = 0 Then
                    trading_house_array(counter1) = 5
                    counter1 = 4
                Else
                    counter1 = counter1 + 1
                End If

            End While

            ' Coffee's base price is 4. The chooser adds 1, a Small Market adds 1 and a Large
            ' Market adds 2, so a chooser with both markets gets 4+1+1+2 = 8.
            counter3 = 4

            ' current_role_chooser_string is compared right after update_player_turn_designations
            ' runs.
            update_player_turn_designations()

            If current_role_chooser_string = "p5" Then
                counter3 = counter3 + 1
            End If

            If p5_manned_small_market = True Then
                counter3 = counter3 + 1
                infobox_building1((p5_name + "'s manned Small Market gave them +1 doubloons for their Coffee sale."), 131)
            End If

            If p5_manned_large_market = True Then
                counter3 = counter3 + 2
                infobox_building1((p5_name + "'s manned Large Market gave them +2 doubloons for their Coffee sale."), 251)
            End If

            ' Only a total of exactly 1 uses the singular wording. Str puts a leading space before
            ' a non-negative number, so "for" + Str(8) reads "for 8".
            If counter3 = 1 Then
                infobox_role(p5_name + " sold their Coffee for 1 doubloon.", "role_trader")
            End If
            If counter3 > 1 Or counter3 < 1 Then
                infobox_role(p5_name + " sold their Coffee for" + Str(counter3) + " doubloons.", "role_trader")
            End If
            ' The gold is credited only after the sale messages have been queued.
            gold_p5 = gold_p5 + counter3

            ' Setting p5_traded stops the Tobacco, Sugar, Indigo and Corn blocks from selling as
            ' well.
            p5_ai_done = True
            p5_traded = True

            update_all_labels()

        End If

        already_there = False

        'Tobacco
        For counter1 = 0 To 3
            ' Tobacco is stored as code 4, and the same office exception applies.
            If trading_house_array(counter1) = 4 And p5_manned_office = False Then
                already_there = True
            End If
        Next

        chance_of_action(90)

        ' Reached only when no Coffee was sold. Tobacco is held at index 3 of goods_p5_array.
        If already_there = False And trading_house_full = False And goods_p5_array(3) > 0 And p5_traded = False And (chance = True Or p5_chose_trader = True) Then

            goods_p5_array(3) = goods_p5_array(3) - 1

            counter1 = 0

            While counter1 <> 4

                If trading_house_array(counter1) = 0 Then
                    trading_house_array(counter1) = 4
                    counter1 = 4
                Else
                    counter1 = counter1 + 1
                End If

            End While

            ' Tobacco's base price is 3. For example, a non-chooser with only a Small Market gets
            ' 3+1 = 4.
            counter3 = 3

            update_player_turn_designations()

            If current_role_chooser_string = "p5" Then
                counter3 = counter3 + 1
            End If

            If p5_manned_small_market = True Then
                counter3 = counter3 + 1
                infobox_building1((p5_name + "'s manned Small Market gave them +1 doubloons for their Tobacco sale."), 131)
            End If

            If p5_manned_large_market = True Then
                counter3 = counter3 + 2
                infobox_building1((p5_name + "'s manned Large Market gave them +2 doubloons for their Tobacco sale."), 251)
            End If

            If counter3 = 1 Then
                infobox_role(p5_name + " sold their Tobacco for 1 doubloon.", "role_trader")
            End If
            If counter3 > 1 Or counter3 < 1 Then
                infobox_role(p5_name + " sold their Tobacco for" + Str(counter3) + " doubloons.", "role_trader")
            End If
            ' Same crediting and blocking steps as the Coffee sale.
            gold_p5 = gold_p5 + counter3

            p5_ai_done = True
            p5_traded = True

            update_all_labels()

        End If

        already_there = False

        'Sugar
        For counter1 = 0 To 3
            ' Sugar is stored as code 2 in the trading house.
            If trading_house_array(counter1) = 2 And p5_manned_office = False Then
                already_there = True
            End If
        Next

        chance_of_action(90)

        ' Sugar is held at index 1 of goods_p5_array and is tried only when neither Coffee nor
        ' Tobacco sold.
        If already_there = False And trading_house_full = False And goods_p5_array(1) > 0 And p5_traded = False And (chance = True Or p5_chose_trader = True) Then

            goods_p5_array(1) = goods_p5_array(1) - 1

            counter1 = 0

            While counter1 <> 4

                If trading_house_array(counter1) = 0 Then
                    trading_house_array(counter1) = 2
                    counter1 = 4
                Else
                    counter1 = counter1 + 1
                End If

            End While

            ' Sugar's base price is 2, so a chooser with no markets gets 2+1 = 3.
            counter3 = 2

            update_player_turn_designations()

            If current_role_chooser_string = "p5" Then
                counter3 = counter3 + 1
            End If

            If p5_manned_small_market = True Then
                counter3 = counter3 + 1
                infobox_building1((p5_name + "'s manned Small Market gave them +1 doubloons for their Sugar sale."), 131)
            End If

            If p5_manned_large_market = True Then
                counter3 = counter3 + 2
                infobox_building1((p5_name + "'s manned Large Market gave them +2 doubloons for their Sugar sale."), 251)
            End If

            If counter3 = 1 Then
                infobox_role(p5_name + " sold their Sugar for 1 doubloon.", "role_trader")
            End If
            If counter3 > 1 Or counter3 < 1 Then
                infobox_role(p5_name + " sold their Sugar for" + Str(counter3) + " doubloons.", "role_trader")
            End If
            gold_p5 = gold_p5 + counter3

            p5_ai_done = True
            p5_traded = True

            update_all_labels()

        End If

        already_there = False


        'Indigo
        For counter1 = 0 To 3
            ' Indigo is stored as code 1 in the trading house.
            If trading_house_array(counter1) = 1 And p5_manned_office = False Then
                already_there = True
            End If
        Next

        ' Indigo's roll uses 75, lower than the 90 used for the three goods above.
        chance_of_action(75)

        ' Indigo is held at index 0 of goods_p5_array.
        If already_there = False And trading_house_full = False And goods_p5_array(0) > 0 And p5_traded = False And (chance = True Or p5_chose_trader = True) Then

            goods_p5_array(0) = goods_p5_array(0) - 1

            counter1 = 0

            While counter1 <> 4

                If trading_house_array(counter1) = 0 Then
                    trading_house_array(counter1) = 1
                    counter1 = 4
                Else
                    counter1 = counter1 + 1
                End If

            End While

            ' Indigo's base price is 1. A chooser with no market gets 2, and a non-chooser with no
            ' market gets exactly 1, which takes the singular message.
            counter3 = 1

            update_player_turn_designations()

            If current_role_chooser_string = "p5" Then
                counter3 = counter3 + 1
            End If

            If p5_manned_small_market = True Then
                counter3 = counter3 + 1
                infobox_building1((p5_name + "'s manned Small Market gave them +1 doubloons for their Indigo sale."), 131)
            End If

            If p5_manned_large_market = True Then
                counter3 = counter3 + 2
                infobox_building1((p5_name + "'s manned Large Market gave them +2 doubloons for their Indigo sale."), 251)
            End If

            If counter3 = 1 Then
                infobox_role(p5_name + " sold their Indigo for 1 doubloon.", "role_trader")
            End If
            If counter3 > 1 Or counter3 < 1 Then
                infobox_role(p5_name + " sold their Indigo for" + Str(counter3) + " doubloons.", "role_trader")
            End If
            gold_p5 = gold_p5 + counter3

            p5_ai_done = True
            p5_traded = True

            update_all_labels()

        End If


        already_there = False

        'Corn
        For counter1 = 0 To 3
            ' Corn is stored as code 3 in the trading house.
            If trading_house_array(counter1) = 3 And p5_manned_office = False Then
                already_there = True
            End If
        Next

        ' Corn's roll uses only 10, but the condition below also accepts a sale when p5 chose
        ' Trader or has either market manned.
        chance_of_action(10)

        ' Corn is held at index 2 of goods_p5_array. Unlike the other goods, a manned market alone
        ' is enough to sell it.
        If already_there = False And goods_p5_array(2) > 0 And p5_traded = False And trading_house_full = False And _
      (p5_chose_trader = True Or p5_manned_small_market = True Or p5_manned_large_market = True Or chance = True) Then

            goods_p5_array(2) = goods_p5_array(2) - 1

            counter1 = 0

            While counter1 <> 4

                If trading_house_array(counter1) = 0 Then
                    trading_house_array(counter1) = 3
                    counter1 = 4
                Else
                    counter1 = counter1 + 1
                End If

            End While

            ' Corn's base price is 0, so with no bonus the total stays 0. The total then goes
            ' through the plural branch as "for 0 doubloons".
            counter3 = 0

            update_player_turn_designations()

            If current_role_chooser_string = "p5" Then
                counter3 = counter3 + 1
            End If

            ' Corn looks up the buildings again through check_for_building instead of using the
            ' cached market flags. The outcomes match unless found_building answers differently
            ' between calls.
            check_for_building(131)
            If found_building = True Then
                counter3 = counter3 + 1
                infobox_building1((p5_name + "'s manned Small Market gave them +1 doubloons for their Corn sale."), 131)
            End If

            check_for_building(251)
            If found_building = True Then
                counter3 = counter3 + 2
                infobox_building1((p5_name + "'s manned Large Market gave them +2 doubloons for their Corn sale."), 251)
            End If

            If counter3 = 1 Then
                infobox_role(p5_name + " sold their Corn for 1 doubloon.", "role_trader")
            End If
            If counter3 > 1 Or counter3 < 1 Then
                infobox_role(p5_name + " sold their Corn for" + Str(counter3) + " doubloons.", "role_trader")
            End If
            gold_p5 = gold_p5 + counter3

            p5_ai_done = True
            p5_traded = True

            update_all_labels()

        End If


        'If p5 did not trade at all
        If p5_traded = False Then
            ' Reached when no good met its conditions, including when the trading house was
            ' already full on entry.
            infobox_role(p5_name + " is not trading this round. Please press Next Turn.", "role_trader")
        End If

        formtitle("p5", "Done performing the Trader role - Turn Over")

    End Sub


    ''' <summary>
    ''' Makes one shipping decision for player 5. calculate_best_captain_points_p5 leaves a method
    ''' in best_shipping_method, named as a good plus shipa, shipb, shipc or wharf. The chain below
    ''' runs the matching ship routine, and the value "null" means no load is possible.
    ''' </summary>
    Public Sub p5_process_captain()

        log_process_role("p5", "Captain")

        update_summary()

        ' Ship cargo is refreshed before the decision and again at the end, so the display shows
        ' the state both before and after loading.
        update_ship_cargo()

        ' These flags and the shipped count are cleared on every call, so each call starts a fresh
        ' decision.
        p5_done_shipping = False
        p5_done_all_shipping = False
        p5_num_shipped = 0
        goods_to_ship = False

        ' Indices 0 to 4 cover Indigo, Sugar, Corn, Tobacco and Coffee. Any positive count means
        ' there is something to ship.
        For counter1 = 0 To 4
            If goods_p5_array(counter1) > 0 Then
                goods_to_ship = True
            End If
        Next

        ' The calculation is skipped when there is nothing to ship. Every branch below also
        ' requires goods_to_ship, so a best_shipping_method left from an earlier call is never
        ' acted on.
        If goods_to_ship = True And p5_done_shipping = False Then
            calculate_best_captain_points_p5()
        End If

        ' Each branch sets p5_done_shipping once its routine runs, so at most one ship routine
        ' runs per call even if the string matched twice.
        If goods_to_ship = True And best_shipping_method = _
        "corn_shipa" And p5_done_shipping = False Then
            ship_corn_via_shipa()
            p5_done_shipping = True
        End If

        If goods_to_ship = True And best_shipping_method = _
        "corn_shipb" And p5_done_shipping = False Then
            ship_corn_via_shipb()
            p5_done_shipping = True
        End If

        If goods_to_ship = True And best_shipping_method = _
        "corn_shipc" And p5_done_shipping = False Then
            ship_corn_via_shipc()
            p5_done_shipping = True
        End If

        If goods_to_ship = True And best_shipping_method = _
        "corn_wharf" And p5_done_shipping = False Then
            ship_corn_via_wharf()
            p5_done_shipping = True
        End If
        '**************************************************************************************************************
        If goods_to_ship = True And best_shipping_method = _
        "indigo_shipa" And p5_done_shipping = False Then
            ship_indigo_via_shipa()
            p5_done_shipping = True
        End If

        If goods_to_ship = True And best_shipping_method = _
        "indigo_shipb" And p5_done_shipping = False Then
            ship_indigo_via_shipb()
            p5_done_shipping = True
        End If

        If goods_to_ship = True And best_shipping_method = _
        "indigo_shipc" And p5_done_shipping = False Then
            ship_indigo_via_shipc()
            p5_done_shipping = True
        End If

        If goods_to_ship = True And best_shipping_method = _
        "indigo_wharf" And p5_done_shipping = False Then
            ship_Indigo_via_wharf()
            p5_done_shipping = True
        End If
        '**************************************************************************************************************
        If goods_to_ship = True And best_shipping_method = _
        "sugar_shipa" And p5_done_shipping = False Then
            ship_sugar_via_shipa()
            p5_done_shipping = True
        End If

        If goods_to_ship = True And best_shipping_method = _
        "sugar_shipb" And p5_done_shipping = False Then
            ship_sugar_via_shipb()
            p5_done_shipping = True
        End If

        If goods_to_ship = True And best_shipping_method = _
        "sugar_shipc" And p5_done_shipping = False Then
            ship_sugar_via_shipc()
            p5_done_shipping = True
        End If

        If goods_to_ship = True And best_shipping_method = _
        "sugar_wharf" And p5_done_shipping = False Then
            ship_sugar_via_wharf()
            p5_done_shipping = True
        End If
        '*************************************************************************************************************

        If goods_to_ship = True And best_shipping_method = _
        "tobacco_shipa" And p5_done_shipping = False Then
            ship_tobacco_via_shipa()
            p5_done_shipping = True
        End If

        If goods_to_ship = True And best_shipping_method = _
        "tobacco_shipb" And p5_done_shipping = False Then
            ship_tobacco_via_shipb()
            p5_done_shipping = True
        End If

        If goods_to_ship = True And best_shipping_method = _
        "tobacco_shipc" And p5_done_shipping = False Then
            ship_tobacco_via_shipc()
            p5_done_shipping = True
        End If

        If goods_to_ship = True And best_shipping_method = _
        "tobacco_wharf" And p5_done_shipping = False Then
            ship_tobacco_via_wharf()
            p5_done_shipping = True
        End If
        '**************************************************************************************************************
        If goods_to_ship = True And best_shipping_method = _
        "coffee_shipa" And p5_done_shipping = False Then
            ship_coffee_via_shipa()
            p5_done_shipping = True
        End If

        If goods_to_ship = True And best_shipping_method = _
        "coffee_shipb" And p5_done_shipping = False Then
            ship_coffee_via_shipb()
            p5_done_shipping = True
        End If

        If goods_to_ship = True And best_shipping_method = _
        "coffee_shipc" And p5_done_shipping = False Then
            ship_coffee_via_shipc()
            p5_done_shipping = True
        End If

        If goods_to_ship = True And best_shipping_method = _
        "coffee_wharf" And p5_done_shipping = False Then
            ship_coffee_via_wharf()
            p5_done_shipping = True
        End If

        ' The only branch that marks all shipping done when goods remain. It sets
        ' p5_done_all_shipping, which the ship branches leave False.
        If p5_done_shipping = False And best_shipping_method = _
        "null" And goods_to_ship = True Then
            p5_done_shipping = True
            p5_done_all_shipping = True
            infobox_role(p5_name + " is not able to ship any more goods. Their turn is over.", "role_captain")
        End If

        ' With no goods at all, player 5 is finished shipping for the whole phase.
        If goods_to_ship = False And p5_done_shipping = False Then
            p5_done_shipping = True
            p5_done_all_shipping = True
            infobox_role(p5_name + " has no goods to ship. Their turn is over.", "role_captain")
        End If

        ' The auto captain button is shown with "Next Shipper Auto" whichever branch ran.
        auto_captain_button.Text = "Next Shipper Auto"
        auto_captain_button.Enabled = True
        auto_captain_button.Visible = True

        formtitle("p5", "Done Shipping - Press Next Shipper")

        update_ship_cargo()

    End Sub


    ''' <summary>
    ''' Only the player who chose this Prospector role gains 1 doubloon. For everyone else the
    ''' routine just updates the title and buttons.
    ''' </summary>
    Public Sub p5_process_prospector1()

        log_process_role("p5", "Prospector1")

        update_summary()

        ' The button is hidden while the role is processed and shown again at the end, so it
        ' cannot be pressed mid-way.
        next_turn_button.Text = "Next Turn"
        next_turn_button.Enabled = False
        next_turn_button.Visible = False

        update_player_turn_designations()

        If current_role_chooser_string = "p5" Then

            infobox_role(p5_name + " is awarded 1 doubloon for prospecting.", "role_prospector1")

            gold_p5 = gold_p5 + 1

        End If

        formtitle("p5", "Prospector Phase - Turn Over")

        next_turn_button.Text = "Next Turn"
        next_turn_button.Enabled = True
        next_turn_button.Visible = True

        update_all_labels()

    End Sub

    ''' <summary>
    ''' Works the same way as p5_process_prospector1 for the second Prospector card, and even uses
    ''' the same "role_prospector1" picture key for its message.
    ''' </summary>
    Public Sub p5_process_prospector2()

        log_process_role("p5", "Prospector2")

        update_summary()

        next_turn_button.Text = "Next Turn"
        next_turn_button.Enabled = False
        next_turn_button.Visible = False

        update_player_turn_designations()

        If current_role_chooser_string = "p5" Then

            infobox_role(p5_name + " is awarded 1 doubloon for prospecting.", "role_prospector1")

            gold_p5 = gold_p5 + 1

        End If

        formtitle("p5", "Prospector Phase - Turn Over")

        next_turn_button.Text = "Next Turn"
        next_turn_button.Enabled = True
        next_turn_button.Visible = True

        update_all_labels()

    End Sub


    ''' <summary>
    ''' A role picture that is still visible means nobody took that role this round, so its
    ''' bonus_roles_array entry grows by 1. A hidden picture is shown again for the new round.
    ''' Indices 0 to 7 follow settler, mayor, builder, craftsman, trader, captain, prospector1 and
    ''' prospector2.
    ''' </summary>
    Public Sub reset_for_new_governor()

        If role_settler_pic.Visible = True Then
            bonus_roles_array(0) = bonus_roles_array(0) + 1
        Else
            role_settler_pic.Visible = True
        End If

        If role_mayor_pic.Visible = True Then
            bonus_roles_array(1) = bonus_roles_array(1) + 1
        Else
            role_mayor_pic.Visible = True
        End If

        If role_builder_pic.Visible = True Then
            bonus_roles_array(2) = bonus_roles_array(2) + 1
        Else
            role_builder_pic.Visible = True
        End If

        If role_craftsman_pic.Visible = True Then
            bonus_roles_array(3) = bonus_roles_array(3) + 1
        Else
            role_craftsman_pic.Visible = True
        End If

        If role_trader_pic.Visible = True Then
            bonus_roles_array(4) = bonus_roles_array(4) + 1
        Else
            role_trader_pic.Visible = True
        End If

        If role_captain_pic.Visible = True Then
            bonus_roles_array(5) = bonus_roles_array(5) + 1
        Else
            role_captain_pic.Visible = True
        End If

        If role_prospector1_pic.Visible = True Then
            bonus_roles_array(6) = bonus_roles_array(6) + 1
        Else
            ' The first Prospector returns only in 4- or 5-player games. With 3 players its hidden
            ' picture stays hidden and earns no bonus.
            If number_of_players = 4 Or number_of_players = 5 Then
                role_prospector1_pic.Visible = True
            End If
        End If

        If role_prospector2_pic.Visible = True Then
            bonus_roles_array(7) = bonus_roles_array(7) + 1
        Else
            ' The second Prospector returns only with 5 players.
            If number_of_players = 5 Then
                role_prospector2_pic.Visible = True
            End If
        End If

        update_summary()

    End Sub


    ''' <summary>
    ''' The first call only clears first_round, so the starting governor keeps the post. Later calls
    ''' pass the governorship on and refresh the role cards.
    ''' </summary>
    Public Sub determine_governor()

        If first_round = False Then

            'If the next in the sequence is to be the first player
            If player_order_array(current_governor + 1) = 9 Then
                ' A 9 in the entry after the governor wraps the governorship back to player 1. For
                ' example, if the entry after player 4 holds 9, governor 4 is followed by governor
                ' 1.
                current_governor = 1
                current_player = current_governor
                current_role_chooser = current_governor
                reset_for_new_governor()
            Else
                ' Unlike the turn routines, this branch adds 1 to the governor number instead of
                ' reading the next value from player_order_array.
                current_governor = current_governor + 1
                current_player = current_governor
                current_role_chooser = current_governor
                reset_for_new_governor()
            End If

        Else
            first_round = False
        End If

        ' All five turn flags are cleared whatever the player count, so every seat starts the
        ' round untaken.
        p1_taken_turn = False
        p2_taken_turn = False
        p3_taken_turn = False
        p4_taken_turn = False
        p5_taken_turn = False

        update_summary()

        ' Only governor 1 gets the role buttons activated and the "you are" wording. The other
        ' governors go straight into their choose_role routine.
        If current_governor = 1 Then
            update_all_labels()
            infobox_role(p1_name + ", you are the new governor. Please choose a role.", "governor")
            log_governor()
            make_role_buttons_active()
            p1_choose_role()
        End If

        If current_governor = 2 Then
            update_all_labels()
            infobox_role(p2_name + " is the new governor.", "governor")
            log_governor()
            p2_choose_role()
        End If

        If current_governor = 3 Then
            update_all_labels()
            infobox_role(p3_name + " is the new governor.", "governor")
            log_governor()
            p3_choose_role()
        End If

        If current_governor = 4 Then
            update_all_labels()
            infobox_role(p4_name + " is the new governor.", "governor")
            log_governor()
            p4_choose_role()
        End If

        If current_governor = 5 Then
            update_all_labels()
            infobox_role(p5_name + " is the new governor.", "governor")
            log_governor()
            p5_choose_role()
        End If

    End Sub

    ''' <summary>
    ''' role_has_been_chosen is set before each choose_role call. If that call changes
    ''' current_player, no later branch in this routine fires as well.
    ''' </summary>
    Public Sub determine_next_role_chooser()

        role_has_been_chosen = False

        If current_player = 1 And role_has_been_chosen = False Then
            Me.Text = p1_name + "'s Turn"
            infobox_nopic("It is now " + p1_name + "'s turn to choose a role.")
            role_has_been_chosen = True
            p1_choose_role()
        End If

        If current_player = 2 And role_has_been_chosen = False Then
            Me.Text = p2_name + "'s Turn"
            infobox_nopic("It is now " + p2_name + "'s turn to choose a role.")
            role_has_been_chosen = True
            p2_choose_role()
        End If

        If current_player = 3 And role_has_been_chosen = False Then
            Me.Text = p3_name + "'s Turn"
            infobox_nopic("It is now " + p3_name + "'s turn to choose a role.")
            role_has_been_chosen = True
            p3_choose_role()
        End If

        If current_player = 4 And role_has_been_chosen = False Then
            Me.Text = p4_name + "'s Turn"
            infobox_nopic("It is now " + p4_name + "'s turn to choose a role.")
            role_has_been_chosen = True
            p4_choose_role()
        End If

        If current_player = 5 And role_has_been_chosen = False Then
            Me.Text = p5_name + "'s Turn"
            infobox_nopic("It is now " + p5_name + "'s turn to choose a role.")
            role_has_been_chosen = True
            p5_choose_role()
        End If

    End Sub

    ''' <summary>
    ''' p1_chose_plantation is cleared before the new plantation tiles are drawn.
    ''' </summary>
    Public Sub end_settler_phase()

        p1_chose_plantation = False

        draw_plantation_tiles()

    End Sub

    Public Sub next_turn_routine_settler()

        ' The entry after current_player names the next player, and 9 there wraps to player 1. For
        ' example, with 3 players and a 9 after player 3, player 3 is followed by 1.
        If player_order_array(current_player + 1) = 9 Then
            current_player = 1
        Else
            current_player = player_order_array(current_player + 1)
        End If

        'End settler phase logic
        If current_player = current_role_chooser Then

            ' Play has come back round to the role chooser, so every player has settled and the
            ' phase closes.
            Me.Text = "End of Settler Phase"
            settler_round = False

            ' Moving one seat further gives the next role chooser for the round.
            If player_order_array(current_player + 1) = 9 Then
                current_player = 1
            Else
                current_player = player_order_array(current_player + 1)
            End If

            current_role_chooser = current_player

            ' If the next chooser would be the governor, every player has picked a role. For
            ' example, with governor 1 and chooser 3 in a 3-player game, the next chooser is 1, so
            ' new_governor is set.
            If current_role_chooser = current_governor Then
                new_governor = True
                new_role_chooser = False
            Else
                new_governor = False
                new_role_chooser = True
            End If

            infobox_role("All players have completed the Settler phase. New plantation tiles will be drawn now.", "role_settler")

            previous_role = "settler"

            ' The button is labelled and enabled here, but end_settler_phase runs immediately, so
            ' the new tiles are drawn before the button is pressed.
            next_turn_button.Text = "End Settler Phase"
            next_turn_button.Enabled = True
            next_turn_button.Visible = True

            end_settler_phase()

        Else

            ' settler_round is still True on this path, so exactly one branch runs, for the player
            ' just reached.
            If current_player = 1 And settler_round = True Then
                formtitle("p1", "Settler Phase")
                p1_process_settler()
            End If
            If current_player = 2 And settler_round = True Then
                formtitle("p2", "Settler Phase")
                p2_process_settler()
            End If
            If current_player = 3 And settler_round = True Then
                formtitle("p3", "Settler Phase")
                p3_process_settler()
            End If
            If current_player = 4 And settler_round = True Then
                formtitle("p4", "Settler Phase")
                p4_process_settler()
            End If
            If current_player = 5 And settler_round = True Then
                formtitle("p5", "Settler Phase")
                p5_process_settler()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Refills the colonist ship with one colonist per empty colonist slot across all players, but
    ''' never fewer than the number of players.
    ''' </summary>
    Public Sub end_mayor_phase()

        new_colonists_needed = 0

        ' empty_colonists_slots_array is read from index 1 through number_of_players.
        For counter1 = 1 To number_of_players
            new_colonists_needed = new_colonists_needed + empty_colonists_slots_array(counter1)

        Next

        'If no new colonists are drawn (answers the case when no players have empty slots) 
        If new_colonists_needed < number_of_players Then
            ' For example, with 4 players and 2 empty slots in total, the need is raised from 2 to
            ' 4.
            new_colonists_needed = number_of_players
        End If

        ' Uses a strict greater-than, so a bank that exactly covers the need empties to 0 without
        ' triggering the game end. With a need of 4 and a bank of 3, the ship gets 3, the bank
        ' drops to 0 and the end is triggered.
        If new_colonists_needed > colonists_bank_num Then
            game_end_triggered_colonists = True
            colonists_ship_num = colonists_bank_num
            colonists_bank_num = 0
            update_all_labels()
            infobox_role("The colonist ship could not be fully refilled. The game end has been triggered.", "colonist_ship")
        Else
            colonists_ship_num = new_colonists_needed
            colonists_bank_num = colonists_bank_num - new_colonists_needed
            update_all_labels()
            infobox_role("The colonist ship has been refilled with" + Str(new_colonists_needed) + " colonists.", "colonist_ship")
        End If

    End Sub

    Public Sub next_turn_routine_mayor()

        ' Plantation and building pictures are deactivated on every player change, including the
        ' one that ends the phase.
        make_plantation_pics_inactive()
        make_building_pics_inactive()

        If player_order_array(current_player + 1) = 9 Then
            current_player = 1
        Else
            current_player = player_order_array(current_player + 1)
        End If

        'End mayor phase logic
        If current_player = current_role_chooser Then

            ' Clearing mayor_round marks the phase as finished before the next role chooser is
            ' found.
            mayor_round = False

            If player_order_array(current_player + 1) = 9 Then
                current_player = 1
            Else
                current_player = player_order_array(current_player + 1)
            End If

            current_role_chooser = current_player

            If current_role_chooser = current_governor Then
                new_governor = True
                new_role_chooser = False
            Else
                new_governor = False
                new_role_chooser = True
            End If

            infobox_role("All players have completed the mayor phase. The colonist ship will be refilled.", "role_mayor")

            previous_role = "mayor"

            next_turn_button.Text = "End Mayor Phase"
            next_turn_button.Enabled = True
            next_turn_button.Visible = True

            ' The ship is refilled as soon as the last player finishes, not when End Mayor Phase
            ' is pressed.
            end_mayor_phase()

        Else

            If current_player = 1 And mayor_round = True Then
                Me.Text = p1_name + "'s Turn - mayor Phase"
                p1_process_mayor()
            End If
            If current_player = 2 And mayor_round = True Then
                Me.Text = p2_name + "'s Turn - mayor Phase"
                p2_process_mayor()
            End If
            If current_player = 3 And mayor_round = True Then
                Me.Text = p3_name + "'s Turn - mayor Phase"
                p3_process_mayor()
            End If
            If current_player = 4 And mayor_round = True Then
                Me.Text = p4_name + "'s Turn - mayor Phase"
                p4_process_mayor()
            End If
            If current_player = 5 And mayor_round = True Then
                Me.Text = p5_name + "'s Turn - mayor Phase"
                p5_process_mayor()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Empty, and next_turn_routine_builder does not call it.
    ''' </summary>
    Public Sub end_builder_phase()

    End Sub

    ''' <summary>
    ''' Follows the same turn-advance and phase-end pattern as the settler and mayor routines, but
    ''' calls no end-of-phase routine.
    ''' </summary>
    Public Sub next_turn_routine_builder()


        If player_order_array(current_player + 1) = 9 Then
            current_player = 1
        Else
            current_player = player_order_array(current_player + 1)
        End If

        'End builder phase logic
        If current_player = current_role_chooser Then

            builder_round = False

            If player_order_array(current_player + 1) = 9 Then
                current_player = 1
            Else
                current_player = player_order_array(current_player + 1)
            End If

            current_role_chooser = current_player

            If current_role_chooser = current_governor Then
                new_governor = True
                new_role_chooser = False
            Else
                new_governor = False
                new_role_chooser = True
            End If

            infobox_role("All players have completed the builder phase.", "role_builder")

            previous_role = "builder"

            next_turn_button.Text = "End Builder Phase"
            next_turn_button.Enabled = True
            next_turn_button.Visible = True

        Else

            If current_player = 1 And builder_round = True Then
                Me.Text = p1_name + "'s Turn - builder Phase"
                ' Only player 1 gets an announcement before the builder turn. The other players'
                ' turns change only the window title.
                infobox_role("It is now " + p1_name + "'s turn to perform the builder role.", "role_builder")
                p1_process_builder()
            End If
            If current_player = 2 And builder_round = True Then
                Me.Text = p2_name + "'s Turn - builder Phase"
                p2_process_builder()
            End If
            If current_player = 3 And builder_round = True Then
                Me.Text = p3_name + "'s Turn - builder Phase"
                p3_process_builder()
            End If
            If current_player = 4 And builder_round = True Then
                Me.Text = p4_name + "'s Turn - builder Phase"
                p4_process_builder()
            End If
            If current_player = 5 And builder_round = True Then
                Me.Text = p5_name + "'s Turn - builder Phase"
                p5_process_builder()
            End If

        End If

    End Sub


    ''' <summary>
    ''' Only retitles the window. Nothing else changes here when the Craftsman phase ends.
    ''' </summary>
    Public Sub end_craftsman_phase()

        Me.Text = "The Craftsman Phase is Over"

    End Sub


End Class
