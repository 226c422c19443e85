Option Strict On

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Opponent's Trader turn. It sells at most one good to the trading house, trying the dearest
    ''' good first, and adds the role and market bonuses to gold_p2.
    ''' </summary>
    Sub p2_process_trader()

        log_process_role("p2", "Trader")
        update_summary()
        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        ' These are form fields that keep their values between rounds, so each one is reset before
        ' this turn's checks use it.
        p2_ai_done = False
        p2_traded = False
        p2_chose_trader = False
        p2_manned_small_market = False
        p2_manned_large_market = False
        p2_manned_office = False
        trading_house_full = False
        update_player_turn_designations()

        'lets see who chose trader
        If current_role_chooser_string = "p2" Then
            p2_chose_trader = True
        End If

        'lets see if p2 is manning a small market
        Call check_for_building(131)
        If found_building = True Then
            p2_manned_small_market = True
        End If

        'lets see if p2 is manning a large market
        Call check_for_building(251)
        If found_building = True Then
            p2_manned_large_market = True
        End If

        'lets see if p2 is manning an office
        Call check_for_building(241)
        If found_building = True Then
            p2_manned_office = True
        End If

        ' Slots fill from index 0 upward, so a nonzero last slot means all four are taken. This is
        ' read only once, before any sale, which is enough because at most one sale happens per
        ' call.
        If trading_house_array(3) <> 0 Then
            trading_house_full = True
        End If

        'does the trading house already have coffee in it? if so, don't add another
        '../max 1 good per player
        already_there = False
        counter1 = 0
        Do
            ' Codes in trading_house_array are 5 coffee, 4 tobacco, 2 sugar, 1 indigo, 3 corn and
            ' 0 for an empty slot. With a manned office the duplicate test never fires, so p2 may
            ' sell a good the house already holds.
            If trading_house_array(counter1) = 5 And p2_manned_office = False Then
                already_there = True
            End If
            counter1 = counter1 + 1
        Loop Until counter1 > 3

        ' chance is rolled again before each good, and cheaper goods get a smaller argument. A
        ' player who did not pick Trader is less keen to sell low-value goods.
        Call chance_of_action(90)

        ' Goods are tried from most to least valuable. Once one sale is made, p2_traded shuts out
        ' every later good. Index 4 of goods_p2_array holds coffee. The Trader chooser always
        ' sells if able, and anyone else depends on the chance roll.
        If already_there = False And trading_house_full = False And goods_p2_array(4) > 0 And p2_traded = False And _
                    (chance = True Or p2_chose_trader = True) Then

            'since we are checking for a goods, we know this player is allowed to trade it
            ' and only 1 per turn is allowed

            'now we process the trade.  we do this simply by
            '1/reducing the number of this good by 1 to the array
            '2/adding the good to the first available space in the trading house (join) array

            'first lets do the array stuff....
            goods_p2_array(4) = goods_p2_array(4) - 1
            counter1 = 0
            ' Setting counter1 to 4 ends the loop once the good is placed. If no slot were empty,
            ' the good would leave goods_p2_array without being placed. The trading_house_full
            ' test above is what keeps that from happening.
            Do While counter1 <> 4
                If trading_house_array(counter1) = 0 Then
                    trading_house_array(counter1) = 5
                    counter1 = 4
                Else
                    counter1 = counter1 + 1
                End If
            Loop
            ' Coffee's base price is 4. The chooser adds 1, a Small Market adds 1 and a Large
            ' Market adds 2. For example, a chooser with both markets gets 4+1+1+2 = 8.
            counter3 = 4
            'lets check to see if we are going to have an extra 1 doubloon
            'this will be added to the bonus from the market if the player
            '../is the trader or the market manager
            update_player_turn_designations()
            If current_role_chooser_string = "p2" Then
                counter3 = counter3 + 1
            End If
            If p2_manned_small_market = True Then
                counter3 = counter3 + 1
                infobox_building1(p2_name & "'s manned Small Market gave them +1 doubloons for their Coffee sale.", 131)
            End If
            If p2_manned_large_market = True Then
                counter3 = counter3 + 2
                infobox_building1(p2_name & "'s manned Large Market gave them +2 doubloons for their Coffee sale.", 251)
            End If


            If counter3 = 1 Then
                infobox_role(p2_name & " sold their Coffee for 1 doubloon.", "role_trader")
            End If
            ' Any price other than 1 uses the plural wording, including 0 for an unboosted corn
            ' sale. Str puts a leading space before a non-negative number, so no space is needed
            ' after "for".
            If counter3 > 1 Or counter3 < 1 Then
                infobox_role(p2_name & " sold their Coffee for" & Str(counter3) & " doubloons.", "role_trader")
            End If
            'update gold
            gold_p2 = gold_p2 + counter3
            p2_ai_done = True
            p2_traded = True
            update_all_labels()
        End If

        'does the trading house already have Tobacco in it? if so, don't add another
        '../max 1 good per player
        already_there = False
        counter1 = 0
        Do
            If trading_house_array(counter1) = 4 And p2_manned_office = False Then
                already_there = True
            End If
            counter1 = counter1 + 1
        Loop Until counter1 > 3

        Call chance_of_action(90)

        If already_there = False And trading_house_full = False And goods_p2_array(3) > 0 And p2_traded = False And _
                    (chance = True Or p2_chose_trader = True) Then

            'since we are checking for a goods, we know this player is allowed to trade it
            ' and only 1 per turn is allowed

            'now we process the trade.  we do this simply by
            '1/reducing the number of this good by 1 to the array
            '2/adding the good to the first available space in the trading house (join) array

            'first lets do the array stuff....
            goods_p2_array(3) = goods_p2_array(3) - 1
            'check to see if first join array space is empty
            counter1 = 0
            Do While counter1 <> 4
                If trading_house_array(counter1) = 0 Then
                    trading_house_array(counter1) = 4
                    counter1 = 4
                Else
                    counter1 = counter1 + 1
                End If
            Loop
            ' Tobacco's base price is 3, with the same bonuses. For example, the chooser with only
            ' a Small Market gets 3+1+1 = 5.
            counter3 = 3
            'lets check to see if we are going to have an extra 1 doubloon
            'this will be added to the bonus from the market if the player
            '../is the trader or the market manager
            update_player_turn_designations()
            If current_role_chooser_string = "p2" Then
                counter3 = counter3 + 1
            End If
            If p2_manned_small_market = True Then
                counter3 = counter3 + 1
                infobox_building1(p2_name & "'s manned Small Market gave them +1 doubloons for their Tobacco sale.", 131)
            End If
            If p2_manned_large_market = True Then
                counter3 = counter3 + 2
                infobox_building1(p2_name & "'s manned Large Market gave them +2 doubloons for their Tobacco sale.", 251)
            End If

            If counter3 = 1 Then
                infobox_role(p2_name & " sold their Tobacco for 1 doubloon.", "role_trader")
            End If
            If counter3 > 1 Or counter3 < 1 Then
                infobox_role(p2_name & " sold their Tobacco for" & Str(counter3) & " doubloons.", "role_trader")
            End If
            'update gold
            gold_p2 = gold_p2 + counter3
            p2_ai_done = True
            p2_traded = True
            update_all_labels()
        End If

        'does the trading house already have Sugar in it? if so, don't add another
        '../max 1 good per player.
        '../unfortunately, it is possible that 2 players may both trade tobacco on
        '../ the same round, depending upon their choice of roles and timing

        already_there = False
        counter1 = 0
        Do
            If trading_house_array(counter1) = 2 And p2_manned_office = False Then
                already_there = True
            End If
            counter1 = counter1 + 1
        Loop Until counter1 > 3

        Call chance_of_action(90)

        If already_there = False And trading_house_full = False And goods_p2_array(1) > 0 And p2_traded = False And _
                    (chance = True Or p2_chose_trader = True) Then

            'since we are checking for a goods, we know this player is allowed to trade it
            ' and only 1 per turn is allowed

            'now we process the trade.  we do this simply by
            '1/reducing the number of this good by 1 to the array
            '2/adding the good to the first available space in the trading house (join) array

            'first lets do the array stuff....
            goods_p2_array(1) = goods_p2_array(1) - 1
            'check to see if first join array space is empty
            counter1 = 0
            Do While counter1 <> 4
                If trading_house_array(counter1) = 0 Then
                    trading_house_array(counter1) = 2
                    counter1 = 4
                Else
                    counter1 = counter1 + 1
                End If
            Loop
            ' Sugar's base price is 2. A non-chooser with no market gets just 2.
            counter3 = 2
            'lets check to see if we are going to have an extra 1 doubloon
            'this will be added to the bonus from the market if the player
            '../is the trader or the market manager
            update_player_turn_designations()
            If current_role_chooser_string = "p2" Then
                counter3 = counter3 + 1
            End If
            If p2_manned_small_market = True Then
                counter3 = counter3 + 1
                infobox_building1(p2_name & "'s manned Small Market gave them +1 doubloons for their Sugar sale.", 131)
            End If
            If p2_manned_large_market = True Then
                counter3 = counter3 + 2
                infobox_building1(p2_name & "'s manned Large Market gave them +2 doubloons for their Sugar sale.", 251)
            End If


            If counter3 = 1 Then
                infobox_role(p2_name & " sold their Sugar for 1 doubloon.", "role_trader")
            End If
            If counter3 > 1 Or counter3 < 1 Then
                infobox_role(p2_name & " sold their Sugar for" & Str(counter3) & " doubloons.", "role_trader")
            End If
            'update gold
            gold_p2 = gold_p2 + counter3
            p2_ai_done = True

            p2_traded = True
            update_all_labels()
        End If

        'does the trading house already have Indigo in it? if so, dont add it again
        'max 1 good per player
        already_there = False
        counter1 = 0
        Do
            If trading_house_array(counter1) = 1 And p2_manned_office = False Then
                already_there = True
            End If
            counter1 = counter1 + 1
        Loop Until counter1 > 3

        Call chance_of_action(75)

        If already_there = False And trading_house_full = False And goods_p2_array(0) > 0 And p2_traded = False And _
                    (chance = True Or p2_chose_trader = True) Then

            'since we are checking for a goods, we know this player is allowed to trade it
            ' and only 1 per turn is allowed

            'now we process the trade.  we do this simply by
            '1/reducing the number of this good by 1 to the array
            '2/adding the good to the first available space in the trading house (join) array

            'first lets do the array stuff....
            goods_p2_array(0) = goods_p2_array(0) - 1
            'check to see if first join array space is empty
            counter1 = 0
            Do While counter1 <> 4
                If trading_house_array(counter1) = 0 Then
                    trading_house_array(counter1) = 1
                    counter1 = 4
                Else
                    counter1 = counter1 + 1
                End If
            Loop
            ' Indigo's base price is 1. With only a Large Market it sells for 1+2 = 3.
            counter3 = 1
            'lets check to see if we are going to have an extra 1 doubloon
            'this will be added to the bonus from the market if the player
            '../is the trader or the market manager
            update_player_turn_designations()
            If current_role_chooser_string = "p2" Then
                counter3 = counter3 + 1
            End If
            If p2_manned_small_market = True Then
                counter3 = counter3 + 1
                infobox_building1(p2_name & "'s manned Small Market gave them +1 doubloons for their Indigo sale.", 131)
            End If
            If p2_manned_large_market = True Then
                counter3 = counter3 + 2
                infobox_building1(p2_name & "'s manned Large Market gave them +2 doubloons for their Indigo sale.", 251)
            End If


            If counter3 = 1 Then
                infobox_role(p2_name & " sold their Indigo for 1 doubloon.", "role_trader")
            End If
            If counter3 > 1 Or counter3 < 1 Then
                infobox_role(p2_name & " sold their Indigo for" & Str(counter3) & " doubloons.", "role_trader")
            End If
            'update gold
            gold_p2 = gold_p2 + counter3
            p2_ai_done = True
            p2_traded = True
            update_all_labels()
        End If

        'does the trading house already have Corn in it? if so, don't add another
        '../max 1 good per player
        already_there = False
        counter1 = 0
        Do
            If trading_house_array(counter1) = 3 And p2_manned_office = False Then
                already_there = True
            End If
            counter1 = counter1 + 1
        Loop Until counter1 > 3

        Call chance_of_action(10)

        ' Corn is also sold whenever p2 mans either market, because corn earns nothing without a
        ' bonus. The low chance roll only matters for a player with neither the role nor a market.
        If already_there = False And goods_p2_array(2) > 0 And p2_traded = False And trading_house_full = False And _
                    (p2_chose_trader = True Or p2_manned_small_market = True Or p2_manned_large_market = True Or chance = True) Then
            'since we are checking for a goods, we know this player is allowed to trade it
            ' and only 1 per turn is allowed

            'now we process the trade.  we do this simply by
            '1/reducing the number of this good by 1 to the array
            '2/adding the good to the first available space in the trading house (join) array

            'first lets do the array stuff....
            goods_p2_array(2) = goods_p2_array(2) - 1
            'check to see if first join array space is empty
            counter1 = 0
            Do While counter1 <> 4
                If trading_house_array(counter1) = 0 Then
                    trading_house_array(counter1) = 3
                    counter1 = 4
                Else
                    counter1 = counter1 + 1
                End If
            Loop
            ' Corn's base price is 0, so the payout comes only from the bonuses below. For
            ' example, the chooser with no market gets 1.
            counter3 = 0
            'lets check to see if we are going to have an extra 1 doubloon
            'this will be added to the bonus from the market if the player
            '../is the trader or the market manager
            update_player_turn_designations()
            If current_role_chooser_string = "p2" Then
                counter3 = counter3 + 1
            End If
            ' The markets are checked again here through check_for_building rather than through
            ' the flags set at the top. Both use the same check_for_building calls.
            Call check_for_building(131)
            If found_building = True Then
                counter3 = counter3 + 1
                infobox_building1(p2_name & "'s manned Small Market gave them +1 doubloons for their Corn sale.", 131)
            End If
            Call check_for_building(251)
            If found_building = True Then
                counter3 = counter3 + 2
                infobox_building1(p2_name & "'s manned Large Market gave them +2 doubloons for their Corn sale.", 251)
            End If
            If counter3 = 1 Then
                infobox_role(p2_name & " sold their Corn for 1 doubloon.", "role_trader")
            End If
            If counter3 > 1 Or counter3 < 1 Then
                infobox_role(p2_name & " sold their Corn for" & Str(counter3) & " doubloons.", "role_trader")
            End If
            'update gold
            gold_p2 = gold_p2 + counter3
            p2_ai_done = True
            p2_traded = True
            update_all_labels()
        End If
        'end trader code
        If p2_traded = False Then
            infobox_role(p2_name & " is not trading this round. Please press Next Turn.", "role_trader")
        End If
        formtitle("p2", "Done performing the Trader role - Turn Over")
    End Sub

    ''' <summary>
    ''' Opponent's Captain turn. It makes at most one shipment per call, using the method
    ''' calculate_best_captain_points_p2 picks.
    ''' </summary>
    Sub p2_process_captain()
        log_process_role("p2", "Captain")
        update_summary()
        update_ship_cargo()
        p2_done_shipping = False
        p2_done_all_shipping = False
        p2_num_shipped = 0
        goods_to_ship = False
        counter1 = 0
        'does the p2 have any goods to ship
        counter1 = 0
        ' Indices 0 to 4 cover all five goods. Any positive count means there is something to try
        ' shipping.
        Do
            If goods_p2_array(counter1) > 0 Then
                goods_to_ship = True
            End If
            counter1 = counter1 + 1
        Loop Until counter1 > 4

        'now, what is the most efficient way to ship?
        If goods_to_ship = True And p2_done_shipping = False Then
            Call calculate_best_captain_points_p2()
        End If
        'is the best way by corn
        If goods_to_ship = True And best_shipping_method = "corn_shipa" And p2_done_shipping = False Then
            Call ship_corn_via_shipa()
            p2_done_shipping = True
        End If
        If goods_to_ship = True And best_shipping_method = "corn_shipb" And p2_done_shipping = False Then
            Call ship_corn_via_shipb()
            p2_done_shipping = True
        End If
        If goods_to_ship = True And best_shipping_method = "corn_shipc" And p2_done_shipping = False Then
            Call ship_corn_via_shipc()
            p2_done_shipping = True
        End If
        If goods_to_ship = True And best_shipping_method = "corn_wharf" And p2_done_shipping = False Then
            Call ship_corn_via_wharf()
            p2_done_shipping = True
        End If
        'is the best way by indigo
        If goods_to_ship = True And best_shipping_method = "indigo_shipa" And p2_done_shipping = False Then
            Call ship_indigo_via_shipa()
            p2_done_shipping = True
        End If
        If goods_to_ship = True And best_shipping_method = "indigo_shipb" And p2_done_shipping = False Then
            Call ship_indigo_via_shipb()
            p2_done_shipping = True
        End If
        If goods_to_ship = True And best_shipping_method = "indigo_shipc" And p2_done_shipping = False Then
            Call ship_indigo_via_shipc()
            p2_done_shipping = True
        End If
        If goods_to_ship = True And best_shipping_method = "indigo_wharf" And p2_done_shipping = False Then
            Call ship_Indigo_via_wharf()
            p2_done_shipping = True
        End If
        'is the best way by sugar
        If goods_to_ship = True And best_shipping_method = "sugar_shipa" And p2_done_shipping = False Then
            Call ship_sugar_via_shipa()
            p2_done_shipping = True
        End If
        If goods_to_ship = True And best_shipping_method = "sugar_shipb" And p2_done_shipping = False Then
            Call ship_sugar_via_shipb()
            p2_done_shipping = True
        End If
        If goods_to_ship = True And best_shipping_method = "sugar_shipc" And p2_done_shipping = False Then
            Call ship_sugar_via_shipc()
            p2_done_shipping = True
        End If
        If goods_to_ship = True And best_shipping_method = "sugar_wharf" And p2_done_shipping = False Then
            Call ship_sugar_via_wharf()
            p2_done_shipping = True
        End If
        'is the best way by tobacco
        If goods_to_ship = True And best_shipping_method = "tobacco_shipa" And p2_done_shipping = False Then
            Call ship_tobacco_via_shipa()
            p2_done_shipping = True
        End If
        If goods_to_ship = True And best_shipping_method = "tobacco_shipb" And p2_done_shipping = False Then
            Call ship_tobacco_via_shipb()
            p2_done_shipping = True
        End If
        If goods_to_ship = True And best_shipping_method = "tobacco_shipc" And p2_done_shipping = False Then
            Call ship_tobacco_via_shipc()
            p2_done_shipping = True
        End If
        If goods_to_ship = True And best_shipping_method = "tobacco_wharf" And p2_done_shipping = False Then
            Call ship_tobacco_via_wharf()
            p2_done_shipping = True
        End If
        If goods_to_ship = True And best_shipping_method = "coffee_shipa" And p2_done_shipping = False Then
            Call ship_coffee_via_shipa()
            p2_done_shipping = True
        End If
        If goods_to_ship = True And best_shipping_method = "coffee_shipb" And p2_done_shipping = False Then
            Call ship_coffee_via_shipb()
            p2_done_shipping = True
        End If
        If goods_to_ship = True And best_shipping_method = "coffee_shipc" And p2_done_shipping = False Then
            Call ship_coffee_via_shipc()
            p2_done_shipping = True
        End If
        If goods_to_ship = True And best_shipping_method = "coffee_wharf" And p2_done_shipping = False Then
            Call ship_coffee_via_wharf()
            p2_done_shipping = True
        End If

        'lastly, if the p2 has no more goods to ship
        If p2_done_shipping = False And best_shipping_method = "null" And goods_to_ship = True Then
            p2_done_shipping = True
            ' p2_done_all_shipping is set only when p2 cannot ship or has nothing to ship. After a
            ' successful shipment it stays False so p2 may ship again on the next pass.
            p2_done_all_shipping = True
            infobox_role(p2_name & " is not able to ship any more goods. Their turn is over.", "role_captain")
        End If
        If goods_to_ship = False And p2_done_shipping = False Then
            p2_done_shipping = True
            p2_done_all_shipping = True
            infobox_role(p2_name & " has no goods to ship. Their turn is over.", "role_captain")
        End If
        ' The auto button is relabelled and shown on every path, so the next shipper can always be
        ' advanced after this call.
        auto_captain_button.Text = "Next Shipper Auto"
        auto_captain_button.Enabled = True
        auto_captain_button.Visible = True
        formtitle("p2", "Done Shipping - Press Next Shipper")
        ' Cargo is refreshed again so the display includes whatever this call loaded.
        update_ship_cargo()
    End Sub

    ''' <summary>
    ''' Prospector turn. It pays 1 doubloon to p2 only if p2 took the role. Prospector2 below runs
    ''' the same steps.
    ''' </summary>
    Sub p2_process_prospector1()

        log_process_role("p2", "Prospector1")
        update_summary()
        next_turn_button.Text = "Next Turn"
        ' Next Turn is hidden while the turn is processed and shown again at the end as the way to
        ' continue.
        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        update_player_turn_designations()
        ' Only the player who took the role gets the doubloon. For anyone else this call only
        ' updates the title, buttons and labels.
        If current_role_chooser_string = "p2" Then
            infobox_role(p2_name & " is awarded 1 doubloon for prospecting.", "role_prospector1")
            gold_p2 = gold_p2 + 1
        End If
        formtitle("p2", "Prospector Phase - Turn Over")
        next_turn_button.Text = "Next Turn"
        next_turn_button.Enabled = True
        next_turn_button.Visible = True
        ' Labels are refreshed last so gold_p2 shows the prospecting doubloon.
        update_all_labels()
    End Sub

    Sub p2_process_prospector2()

        log_process_role("p2", "Prospector2")
        update_summary()
        next_turn_button.Text = "Next Turn"
        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        update_player_turn_designations()
        If current_role_chooser_string = "p2" Then
            infobox_role(p2_name & " is awarded 1 doubloon for prospecting.", "role_prospector1")
            gold_p2 = gold_p2 + 1
        End If
        formtitle("p2", "Prospector Phase - Turn Over")
        next_turn_button.Text = "Next Turn"
        next_turn_button.Enabled = True
        next_turn_button.Visible = True
        ' Labels are refreshed last so gold_p2 shows the prospecting doubloon.
        update_all_labels()
    End Sub

End Class
