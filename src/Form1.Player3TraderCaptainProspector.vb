' Runs the third player's automated turn for the Trader, Captain and Prospector roles on the
' shared game form. It reads and writes form-level state such as p3's goods and gold, the
' four-slot trading house and the current role chooser. The Trader routine tries goods from coffee
' down to corn and sells at most one, because the p3_traded flag blocks every later attempt once a
' sale happens. The Captain routine asks calculate_best_captain_points_p3 for a method string and
' dispatches at most one matching shipping routine, then shows the auto captain button for the
' next shipper. The two Prospector routines pay one doubloon only when p3 chose the role, then
' re-enable Next Turn.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Picks and performs a single sale for p3 with no user input. The price starts at a base per
    ''' good (coffee 4, tobacco 3, sugar 2, indigo 1, corn 0) and adds 1 if p3 chose Trader, 1 for a
    ''' manned Small Market and 2 for a manned Large Market. For example, coffee sold by the chooser
    ''' with only a Small Market manned gives 4 + 1 + 1 = 6 doubloons.
    ''' </summary>
    Sub p3_process_trader()
        log_process_role("p3", "Trader")
        update_summary()
        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        ' These flags are reset on every call so values from an earlier round do not carry over;
        ' p3_traded in particular gates each goods block below.
        p3_ai_done = False
        p3_traded = False
        p3_chose_trader = False
        p3_manned_small_market = False
        p3_manned_large_market = False
        p3_manned_office = False
        trading_house_full = False

        update_player_turn_designations()
        ' Having chosen the role lets p3 sell even when the random check fails, so this flag is
        ' read in every sale condition.
        If current_role_chooser_string = "p3" Then
            p3_chose_trader = True
        End If
        ' check_for_building reports through the shared found_building flag, so each result is
        ' read right after its call, before the next check overwrites it.
        check_for_building(131)

        If found_building = True Then
            p3_manned_small_market = True
        End If

        check_for_building(251)

        If found_building = True Then
            p3_manned_large_market = True
        End If

        check_for_building(241)

        If found_building = True Then
            p3_manned_office = True
        End If

        ' Slots are filled from index 0 upward, so a nonzero value in the last slot means all four
        ' are taken. It is computed once because p3 sells at most once per call.
        If trading_house_array(3) <> 0 Then
            trading_house_full = True
        End If


        'buy coffee
        already_there = False
        ' Coffee is code 5 in the trading house. A manned office (building 241) skips this
        ' duplicate test, so p3 may then sell a kind that is already there.
        counter1 = 0
        While counter1 <= 3


            If trading_house_array(counter1) = 5 And p3_manned_office = False Then
                already_there = True
            End If
            counter1 = counter1 + 1
        End While

        ' The outcome arrives in the shared chance flag. The argument differs per good: 90 for
        ' coffee, tobacco and sugar, 75 for indigo and 10 for corn.
        chance_of_action(90)

        ' Chance only matters when p3 did not choose Trader; the chooser always sells the first
        ' eligible good in this coffee-to-corn order.
        If already_there = False And trading_house_full = False And goods_p3_array(4) > 0 And p3_traded = False And (chance = True Or p3_chose_trader = True) Then

            goods_p3_array(4) = goods_p3_array(4) - 1
            ' Places the good in the first empty slot (value 0), and setting counter1 to 4 ends
            ' the loop. The full check above means an empty slot exists whenever this runs.
            counter1 = 0

            While counter1 <> 4

                If trading_house_array(counter1) = 0 Then
                    trading_house_array(counter1) = 5
                    counter1 = 4
                Else

                    counter1 = counter1 + 1
                End If
            End While
            ' Base coffee price. Designations are refreshed before current_role_chooser_string is
            ' read for the chooser bonus.
            counter3 = 4
            update_player_turn_designations()
            If current_role_chooser_string = "p3" Then
                counter3 = counter3 + 1

            End If
            If p3_manned_small_market = True Then
                counter3 = counter3 + 1
                infobox_building1(p3_name & "'s manned Small Market gave them +1 doubloons for their Coffee sale.", 131)
            End If

            If p3_manned_large_market = True Then
                counter3 = counter3 + 2
                infobox_building1(p3_name & "'s manned Large Market gave them +2 doubloons for their Coffee sale.", 251)
            End If

            ' A total of exactly 1 gets the singular wording, and every other total, including 0,
            ' gets the plural. Str puts a leading space before non-negative numbers, which
            ' supplies the space after "for".
            If counter3 = 1 Then
                infobox_role(p3_name & " sold their Coffee for 1 doubloon.", "role_trader")
            End If

            If counter3 > 1 Or counter3 < 1 Then
                infobox_role(p3_name & " sold their Coffee for" & Str(counter3) & " doubloons.", "role_trader")
            End If
            gold_p3 = gold_p3 + counter3
            ' Marking p3_traded here stops the tobacco, sugar, indigo and corn blocks from also
            ' selling in this call.
            p3_ai_done = True
            p3_traded = True
            update_all_labels()
        End If


        'buy tobacco
        already_there = False
        ' Tobacco is goods_p3_array index 3 and trading house code 4, with a base price of 3.
        counter1 = 0
        While counter1 <= 3

            If trading_house_array(counter1) = 4 And p3_manned_office = False Then
                already_there = True
            End If
            counter1 = counter1 + 1
        End While

        chance_of_action(90)

        If already_there = False And trading_house_full = False And goods_p3_array(3) > 0 And p3_traded = False And (chance = True Or p3_chose_trader = True) Then

            goods_p3_array(3) = goods_p3_array(3) - 1
            counter1 = 0

            While counter1 <> 4

                If trading_house_array(counter1) = 0 Then
                    trading_house_array(counter1) = 4
                    counter1 = 4
                Else

                    counter1 = counter1 + 1
                End If
            End While
            counter3 = 3
            update_player_turn_designations()
            If current_role_chooser_string = "p3" Then
                counter3 = counter3 + 1

            End If
            If p3_manned_small_market = True Then
                counter3 = counter3 + 1
                infobox_building1(p3_name & "'s manned Small Market gave them +1 doubloons for their Tobacco sale.", 131)
            End If

            If p3_manned_large_market = True Then
                counter3 = counter3 + 2
                infobox_building1(p3_name & "'s manned Large Market gave them +2 doubloons for their Tobacco sale.", 251)
            End If

            If counter3 = 1 Then
                infobox_role(p3_name & " sold their Tobacco for 1 doubloon.", "role_trader")
            End If

            If counter3 > 1 Or counter3 < 1 Then
                infobox_role(p3_name & " sold their Tobacco for" & Str(counter3) & " doubloons.", "role_trader")
            End If
            gold_p3 = gold_p3 + counter3
            p3_ai_done = True
            p3_traded = True
            update_all_labels()
        End If


        'buy sugar
        already_there = False
        ' Sugar is goods index 1 and trading house code 2, with a base price of 2.
        counter1 = 0
        While counter1 <= 3


            If trading_house_array(counter1) = 2 And p3_manned_office = False Then
                already_there = True
            End If
            counter1 = counter1 + 1
        End While

        chance_of_action(90)

        If already_there = False And trading_house_full = False And goods_p3_array(1) > 0 And p3_traded = False And (chance = True Or p3_chose_trader = True) Then

            goods_p3_array(1) = goods_p3_array(1) - 1
            counter1 = 0

            While counter1 <> 4

                If trading_house_array(counter1) = 0 Then
                    trading_house_array(counter1) = 2
                    counter1 = 4
                Else

                    counter1 = counter1 + 1
                End If
            End While
            counter3 = 2
            update_player_turn_designations()
            If current_role_chooser_string = "p3" Then
                counter3 = counter3 + 1

            End If
            If p3_manned_small_market = True Then
                counter3 = counter3 + 1
                infobox_building1(p3_name & "'s manned Small Market gave them +1 doubloons for their Sugar sale.", 131)
            End If

            If p3_manned_large_market = True Then
                counter3 = counter3 + 2
                infobox_building1(p3_name & "'s manned Large Market gave them +2 doubloons for their Sugar sale.", 251)
            End If

            If counter3 = 1 Then
                infobox_role(p3_name & " sold their Sugar for 1 doubloon.", "role_trader")
            End If

            If counter3 > 1 Or counter3 < 1 Then
                infobox_role(p3_name & " sold their Sugar for" & Str(counter3) & " doubloons.", "role_trader")
            End If
            gold_p3 = gold_p3 + counter3
            p3_ai_done = True
            p3_traded = True
            update_all_labels()
        End If


        'buy indigo
        already_there = False
        ' Indigo is goods index 0 and trading house code 1, with a base price of 1; its chance
        ' argument is 75 rather than 90.
        counter1 = 0
        While counter1 <= 3

            If trading_house_array(counter1) = 1 And p3_manned_office = False Then
                already_there = True
            End If
            counter1 = counter1 + 1
        End While
        chance_of_action(75)

        If already_there = False And trading_house_full = False And goods_p3_array(0) > 0 And p3_traded = False And (chance = True Or p3_chose_trader = True) Then

            goods_p3_array(0) = goods_p3_array(0) - 1
            counter1 = 0

            While counter1 <> 4

                If trading_house_array(counter1) = 0 Then
                    trading_house_array(counter1) = 1
                    counter1 = 4
                Else

                    counter1 = counter1 + 1
                End If
            End While
            counter3 = 1
            update_player_turn_designations()
            If current_role_chooser_string = "p3" Then
                counter3 = counter3 + 1

            End If
            If p3_manned_small_market = True Then
                counter3 = counter3 + 1
                infobox_building1(p3_name & "'s manned Small Market gave them +1 doubloons for their Indigo sale.", 131)
            End If

            If p3_manned_large_market = True Then
                counter3 = counter3 + 2
                infobox_building1(p3_name & "'s manned Large Market gave them +2 doubloons for their Indigo sale.", 251)
            End If

            If counter3 = 1 Then
                infobox_role(p3_name & " sold their Indigo for 1 doubloon.", "role_trader")
            End If

            If counter3 > 1 Or counter3 < 1 Then
                infobox_role(p3_name & " sold their Indigo for" & Str(counter3) & " doubloons.", "role_trader")
            End If
            gold_p3 = gold_p3 + counter3
            p3_ai_done = True
            p3_traded = True
            update_all_labels()
        End If


        'buy corn
        already_there = False
        ' Corn is goods index 2 and trading house code 3, with a base price of 0.
        counter1 = 0
        While counter1 <= 3

            If trading_house_array(counter1) = 3 And p3_manned_office = False Then
                already_there = True
            End If
            counter1 = counter1 + 1
        End While

        chance_of_action(10)

        ' With a base of 0, corn earns only the chooser and market bonuses. A manned Small or
        ' Large Market alone is enough to sell it here, with no chance result needed.
        If already_there = False And goods_p3_array(2) > 0 And p3_traded = False And trading_house_full = False And (p3_chose_trader = True Or p3_manned_small_market = True Or p3_manned_large_market = True Or chance = True) Then

            goods_p3_array(2) = goods_p3_array(2) - 1
            counter1 = 0

            While counter1 <> 4

                If trading_house_array(counter1) = 0 Then
                    trading_house_array(counter1) = 3
                    counter1 = 4
                Else

                    counter1 = counter1 + 1
                End If
            End While
            ' Example: a non-chooser with both markets manned gets 0 + 1 + 2 = 3. A non-chooser
            ' with neither market reaches this point only through chance and earns 0, reported as
            ' "0 doubloons".
            counter3 = 0
            update_player_turn_designations()
            If current_role_chooser_string = "p3" Then
                counter3 = counter3 + 1

            End If
            ' The markets are checked again through check_for_building rather than read from the
            ' cached flags; the answer still comes back in found_building.
            check_for_building(131)

            If found_building = True Then
                counter3 = counter3 + 1
                infobox_building1(p3_name & "'s manned Small Market gave them +1 doubloons for their Corn sale.", 131)
            End If

            check_for_building(251)

            If found_building = True Then
                counter3 = counter3 + 2
                infobox_building1(p3_name & "'s manned Large Market gave them +2 doubloons for their Corn sale.", 251)
            End If

            If counter3 = 1 Then
                infobox_role(p3_name & " sold their Corn for 1 doubloon.", "role_trader")
            End If

            If counter3 > 1 Or counter3 < 1 Then
                infobox_role(p3_name & " sold their Corn for" & Str(counter3) & " doubloons.", "role_trader")
            End If
            gold_p3 = gold_p3 + counter3
            p3_ai_done = True
            p3_traded = True
            update_all_labels()
        End If

        ' p3_traded stays False only if all five goods blocks declined to sell.
        If p3_traded = False Then
            infobox_role(p3_name & " is not trading this round. Please press Next Turn.", "role_trader")
        End If

        formtitle("p3", "Done performing the Trader role - Turn Over")
    End Sub

    ''' <summary>
    ''' Performs one shipping step for p3, then shows the Next Shipper Auto button so the next
    ''' shipper can be advanced.
    ''' </summary>
    Sub p3_process_captain()
        log_process_role("p3", "Captain")
        update_summary()

        ' The cargo display is refreshed both before and after shipping, so the ships show the
        ' state on entry and the state after this load.
        update_ship_cargo()

        ' p3_done_shipping acts as a one-shot guard: the first matching branch below sets it, and
        ' every later branch then fails. p3_done_all_shipping is set only when p3 has nothing to
        ' ship or no way to ship it.
        p3_done_shipping = False
        p3_done_all_shipping = False
        p3_num_shipped = 0
        goods_to_ship = False
        counter1 = 0


        ' Goods indices 0 to 4 are indigo, sugar, corn, tobacco and coffee, the same mapping the
        ' Trader routine uses.
        counter1 = 0
        While counter1 <= 4

            If goods_p3_array(counter1) > 0 Then
                goods_to_ship = True
            End If
            counter1 = counter1 + 1
        End While


        If goods_to_ship = True And p3_done_shipping = False Then
            ' best_shipping_method is read afterwards. It is compared against strings of the form
            ' good_shipa, good_shipb, good_shipc or good_wharf, and "null" is treated as having no
            ' option.
            calculate_best_captain_points_p3()


        End If


        ' Each branch maps one method string to its shipping routine; because only one string can
        ' match, the order of these checks does not change which routine runs.
        If goods_to_ship = True And best_shipping_method = "corn_shipa" And p3_done_shipping = False Then
            ship_corn_via_shipa()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "corn_shipb" And p3_done_shipping = False Then
            ship_corn_via_shipb()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "corn_shipc" And p3_done_shipping = False Then
            ship_corn_via_shipc()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "corn_wharf" And p3_done_shipping = False Then
            ship_corn_via_wharf()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "indigo_shipa" And p3_done_shipping = False Then
            ship_indigo_via_shipa()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "indigo_shipb" And p3_done_shipping = False Then
            ship_indigo_via_shipb()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "indigo_shipc" And p3_done_shipping = False Then
            ship_indigo_via_shipc()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "indigo_wharf" And p3_done_shipping = False Then
            ship_Indigo_via_wharf()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "sugar_shipa" And p3_done_shipping = False Then
            ship_sugar_via_shipa()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "sugar_shipb" And p3_done_shipping = False Then
            ship_sugar_via_shipb()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "sugar_shipc" And p3_done_shipping = False Then
            ship_sugar_via_shipc()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "sugar_wharf" And p3_done_shipping = False Then
            ship_sugar_via_wharf()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "tobacco_shipa" And p3_done_shipping = False Then
            ship_tobacco_via_shipa()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "tobacco_shipb" And p3_done_shipping = False Then
            ship_tobacco_via_shipb()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "tobacco_shipc" And p3_done_shipping = False Then
            ship_tobacco_via_shipc()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "tobacco_wharf" And p3_done_shipping = False Then
            ship_tobacco_via_wharf()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "coffee_shipa" And p3_done_shipping = False Then
            ship_coffee_via_shipa()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "coffee_shipb" And p3_done_shipping = False Then
            ship_coffee_via_shipb()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "coffee_shipc" And p3_done_shipping = False Then
            ship_coffee_via_shipc()

            p3_done_shipping = True
        End If


        If goods_to_ship = True And best_shipping_method = "coffee_wharf" And p3_done_shipping = False Then
            ship_coffee_via_wharf()

            p3_done_shipping = True
        End If


        ' "null" here means p3 holds goods but no ship or wharf option was found for them.
        If p3_done_shipping = False And best_shipping_method = "null" And goods_to_ship = True Then
            p3_done_shipping = True
            p3_done_all_shipping = True
            infobox_role(p3_name & " is not able to ship any more goods. Their turn is over.", "role_captain")
        End If

        ' With no goods, the calculation above is skipped, so best_shipping_method is not
        ' consulted in this case.
        If goods_to_ship = False And p3_done_shipping = False Then
            p3_done_shipping = True
            p3_done_all_shipping = True
            infobox_role(p3_name & " has no goods to ship. Their turn is over.", "role_captain")
        End If
        ' The same button advances to the next shipper whether p3 shipped or ended its turn.
        auto_captain_button.Text = "Next Shipper Auto"
        auto_captain_button.Enabled = True
        auto_captain_button.Visible = True

        formtitle("p3", "Done Shipping - Press Next Shipper")
        update_ship_cargo()
    End Sub

    ''' <summary>
    ''' Only the role chooser earns the doubloon; for any other player this just ends the turn. Next
    ''' Turn is hidden while processing and shown again at the end for the user to advance.
    ''' </summary>
    Sub p3_process_prospector1()
        log_process_role("p3", "Prospector1")
        update_summary()

        next_turn_button.Text = "Next Turn"

        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        update_player_turn_designations()

        If current_role_chooser_string = "p3" Then
            infobox_role(p3_name & " is awarded 1 doubloon for prospecting.", "role_prospector1")
            gold_p3 = gold_p3 + 1
        End If

        formtitle("p3", "Prospector Phase - Turn Over")
        next_turn_button.Text = "Next Turn"

        next_turn_button.Enabled = True
        next_turn_button.Visible = True
        update_all_labels()
    End Sub

    ''' <summary>
    ''' Behaves like the first prospector routine for the second prospector role, including the
    ''' "role_prospector1" key in its message.
    ''' </summary>
    Sub p3_process_prospector2()
        log_process_role("p3", "Prospector2")
        update_summary()

        next_turn_button.Text = "Next Turn"

        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        update_player_turn_designations()

        If current_role_chooser_string = "p3" Then
            infobox_role(p3_name & " is awarded 1 doubloon for prospecting.", "role_prospector1")
            gold_p3 = gold_p3 + 1
        End If

        formtitle("p3", "Prospector Phase - Turn Over")
        next_turn_button.Text = "Next Turn"

        next_turn_button.Enabled = True
        next_turn_button.Visible = True
        update_all_labels()
    End Sub

End Class
