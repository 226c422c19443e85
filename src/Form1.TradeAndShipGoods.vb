' Handles player 1's clicks on the indigo, sugar, corn and tobacco count labels, either selling
' one barrel into the four-slot trading house or loading that good onto one of three ships. Each
' click handler checks the round flags and sends the click to the trade_ or ship_ routine for its
' good. Goods are indexed in goods_p1_array as indigo 0, sugar 1, corn 2 and tobacco 3. In
' trading_house_array, sugar, corn and tobacco are stored as 2, 3 and 4, and 0 marks an empty
' slot. Every routine reads and writes shared form-level state, and each check_for_building call
' is read back through found_building on the very next line, so the call and its test must stay
' together.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ships all of the player's indigo, or as much as fits, onto the ship that already carries
    ''' indigo. A wharf is offered first if the player owns one. If only an empty ship could take
    ''' the indigo, the form switches to ship-picking mode instead. VP earned is the number of
    ''' barrels loaded, plus one for the captain privilege and one for a harbor.
    ''' </summary>
    Sub ship_indigo()

        ' Called before any of the ship flags or ship arrays below are read.
        update_ship_cargo()
        ' Cleared on every call so that VP from an earlier shipment can never be added a second
        ' time.
        p1_num_shipped = 0
        ' Once p1_done_shipping is set, no more goods can be loaded until something else clears
        ' it.
        If p1_done_shipping = False Then
            ' first make sure that the player doesn't have to pick an empty ship to ship to
            If need_to_pick_ship = False Then
                ' The prompt and a per-good value (10 here, 20, 30 and 40 for the other goods) go
                ' to confirmbox_plant. The answer comes back in the shared confirmed flag, and
                ' declining skips everything below.
                confirmbox_plant("Are you sure you want to ship your Indigo?", 10)
                If confirmed Then
                    ' now check for a wharf
                    check_for_building(361)
                    ' The wharf (building 361) is offered only if the player has indigo and
                    ' p1_used_wharf is still False. ready_to_ship_indigo is raised before
                    ' load_wharf runs. If the player does not use the wharf, the flag stays raised
                    ' and the normal ship path below still runs.
                    If found_building = True And goods_p1_array(0) > 0 And p1_used_wharf = False Then
                        ready_to_ship_indigo = True
                        load_wharf()
                        ' p1_used_wharf is True after load_wharf returns when the wharf took the
                        ' goods. In that case the ordinary load, the VP bonuses and the VP award
                        ' below are all skipped.
                        If p1_used_wharf = True Then
                            Exit Sub
                            'wharf load screen takes care of the rest
                        End If
                    End If
                    ' if you don't have a wharf or choose not to use it
                    If goods_p1_array(0) > 0 And indigo_ship_available = True And indigo_ship_full = False Then
                        ' Reached when a ship already holding indigo is available and not full.
                        ' The goods buttons are disabled first, so no other good can be clicked
                        ' while this one is loaded.
                        make_player_goods_buttons_inactive()
                        ' indigo_shipnum selects the ship array: 1 for shipa, 2 for shipb, 3 for
                        ' shipc. In each array, element 3 is what the goods are measured against
                        ' and element 1 is the amount aboard. Element 0 is the value element 1
                        ' takes when the goods exceed element 3.
                        If indigo_shipnum = 1 Then
                            ' Everything fits, so all the indigo goes aboard and the player keeps
                            ' none. Example: 3 indigo with element 3 at 4 raises element 1 by 3
                            ' and earns 3 VP before bonuses.
                            If goods_p1_array(0) <= shipa_array(3) Then
                                shipa_array(1) += goods_p1_array(0)
                                p1_num_shipped = goods_p1_array(0)
                                goods_p1_array(0) = 0
                                end_shipping_turn_p1()
                            End If
                            ' This is a separate If, not an ElseIf. Once the branch above has
                            ' zeroed the goods, this test becomes 0 > element 3 and fails unless
                            ' element 3 is negative. Overflow example: 5 indigo with element 3 at
                            ' 2 and element 0 at 4 sets element 1 to 4, leaves 3 indigo with the
                            ' player and counts 2 VP.
                            If goods_p1_array(0) > shipa_array(3) Then
                                shipa_array(1) = shipa_array(0)
                                goods_p1_array(0) -= shipa_array(3)
                                p1_num_shipped = shipa_array(3)
                                end_shipping_turn_p1()
                            End If
                        End If
                        ' Same two-step load, against shipb_array, when indigo is on the second
                        ' ship.
                        If indigo_shipnum = 2 Then
                            If goods_p1_array(0) <= shipb_array(3) Then
                                shipb_array(1) += goods_p1_array(0)
                                p1_num_shipped = goods_p1_array(0)
                                goods_p1_array(0) = 0
                                end_shipping_turn_p1()
                            End If
                            If goods_p1_array(0) > shipb_array(3) Then
                                shipb_array(1) = shipb_array(0)
                                goods_p1_array(0) -= shipb_array(3)
                                p1_num_shipped = shipb_array(3)
                                end_shipping_turn_p1()
                            End If
                        End If
                        ' Same two-step load, against shipc_array, for the third ship.
                        If indigo_shipnum = 3 Then
                            If goods_p1_array(0) <= shipc_array(3) Then
                                shipc_array(1) += goods_p1_array(0)
                                p1_num_shipped = goods_p1_array(0)
                                goods_p1_array(0) = 0
                                end_shipping_turn_p1()
                            End If
                            If goods_p1_array(0) > shipc_array(3) Then
                                shipc_array(1) = shipc_array(0)
                                goods_p1_array(0) -= shipc_array(3)
                                p1_num_shipped = shipc_array(3)
                                end_shipping_turn_p1()
                            End If
                        End If
                        ' now check for role bonus VP
                        If current_role_chooser = 1 AndAlso captain_bonus_taken = False Then
                            ' The role chooser gets +1 VP on the first shipment only. Setting
                            ' captain_bonus_taken stops this branch on later calls until something
                            ' else clears the flag.
                            p1_num_shipped += 1
                            captain_bonus_taken = True
                        End If

                        ' now check for harbor
                        check_for_building(351)
                        ' Building 351 adds one more VP to every shipment and has no once-only
                        ' flag. Example: the role chooser with a harbor ships 3 indigo for 3 + 1 +
                        ' 1 = 5 VP.
                        If found_building = True Then
                            p1_num_shipped += 1
                            infobox_building1("Your manned Harbor generated +1 Victory Point for shipping.", 351)
                        End If
                        ' The whole total, barrels plus bonuses, goes into vpchips_p1. This
                        ' happens before update_vp_bank_num_via_shipping runs and before the
                        ' labels are refreshed.
                        vpchips_p1 += p1_num_shipped
                        update_vp_bank_num_via_shipping()
                        make_player_goods_buttons_inactive()
                        make_ship_pics_inactive()
                        ' Str puts a leading space before a non-negative number, which supplies
                        ' the gap after "for" in the message.
                        infobox_role("You shipped your Indigo for" & Str(p1_num_shipped) & " Victory Points", "role_captain")
                        update_all_labels()
                    ElseIf goods_p1_array(0) > 0 And empty_ship_available = True And indigo_ship_available = False And indigo_ship_full = False Then
                        formtitle("p1", "Captain's Phase - Choose a ship to load")
                        make_player_goods_buttons_inactive()
                        make_ship_pics_active()
                        infobox_role("Choose the ship that you want to load with your Indigo", "role_captain")
                        need_to_pick_ship = True
                        ready_to_ship_indigo = True
                    Else
                        ' Also shown when the player has no indigo, because both loading branches
                        ' above require goods_p1_array(0) > 0.
                        infobox_role("There are no ships available to ship Indigo", "role_captain")
                    End If
                End If
            Else
                ' Blocks shipping any good while a ship choice for an earlier good is still
                ' pending.
                MsgBox("You need to choose a ship to load.")
            End If
        Else
            MsgBox("You've already shipped this turn. Your turn is over.")
        End If

    End Sub

    ''' <summary>
    ''' The indigo count label is the only input for both selling and shipping indigo, and the round
    ''' flags decide which action runs. The two tests are independent Ifs, so if both round flags
    ''' were True, the trade would run first and then the shipment.
    ''' </summary>
    Private Sub num_indigo_label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_indigo_label.Click

        If current_player = 1 Then
            If trader_round = True Then
                ' they are trading
                trade_indigo()
            End If
            If captain_round = True Then
                'they are shipping
                ship_indigo()
            End If
        Else
            ' Clicks made during another player's turn are refused here, before any routine runs.
            MsgBox("It's not your turn.")
        End If

    End Sub

    ''' <summary>
    ''' Sells one sugar into the first empty trading-house slot. The price is 2 doubloons, plus 1 if
    ''' player 1 chose the trader role, 1 for building 131 and 2 for building 251. The price is
    ''' worked out once for the confirmation prompt and again at the moment of sale, where the
    ''' building bonuses also show info boxes.
    ''' </summary>
    Sub trade_sugar()
        ' already_there is shared, not local, so it must be cleared before the scan; otherwise a
        ' True left over from an earlier call would block this sale.
        already_there = False

        ' Repeats the turn check already made by the click handler, so the routine also refuses if
        ' it is reached some other way.
        If current_player = 1 Then
            ' p1_traded limits the player to one sale per turn. It is set only when a sale goes
            ' through.
            If p1_traded = False Then
                ' first make sure the player hasn't traded this turn
                ' now see if sugar is already in the trading house
                For counter1 = 0 To 3
                    ' Checks all four slots for sugar's code 2. counter1 is a shared counter, not
                    ' declared in this routine. Its value after the For is not used, because the
                    ' sale loop resets it to 0.
                    If trading_house_array(counter1) = 2 Then
                        already_there = True
                    End If
                Next counter1
                ' now check for a small warehouse and enable extra space if the player has one
                check_for_building(241)
                ' Building 241 lifts the one-of-each-kind rule, so sugar can be sold even when a
                ' sugar is already in the house.
                If found_building = True Then
                    already_there = False
                End If
                If already_there = False Then
                    ' Having at least one sugar is checked only after the house check passes, so a
                    ' full-of-sugar house is reported first.
                    If goods_p1_array(1) > 0 Then
                        ' it's not already in the trading house, they have at least 1 sugar
                        counter3 = 2
                        ' first see if the current role owner is the player, if so, he gets +1 doubloon
                        If current_role_chooser = 1 Then
                            ' Price quoted in the prompt. Example: the trader role chooser with
                            ' building 131 but not 251 is offered 2 + 1 + 1 = 4 doubloons.
                            counter3 += 1
                        End If
                        ' now see if the player has a small market, if so, they get +1 doubloon.
                        check_for_building(131)
                        If found_building = True Then
                            counter3 += 1
                        End If
                        ' now see if the player has a large market, if so, they get +2 doubloons.
                        check_for_building(251)
                        If found_building = True Then
                            counter3 += 2
                        End If
                        ' Str adds a leading space before the price. The player's answer comes
                        ' back in confirmed.
                        confirmbox_role("Are you sure you want to sell Sugar for" & Str(counter3) & " doubloon(s) total?", "role_trader")

                        If confirmed = True Then
                            ' The sale loop walks the slots from 0 and stops at the first empty
                            ' one (value 0). A sugar is taken from the player only when such a
                            ' slot is found.
                            finished = False
                            counter1 = 0
                            While finished = False
                                If trading_house_array(counter1) = 0 Then
                                    ' the house is still open, the player can continue trading
                                    trading_house_array(counter1) = 2
                                    goods_p1_array(1) -= 1
                                    ' recalculate doubloons earned just in case
                                    counter3 = 2
                                    ' first see if the current role owner is the player, if so, he gets +1 doubloon
                                    If current_role_chooser = 1 Then
                                        counter3 += 1
                                    End If
                                    ' now see if the player has a small market, if so, they get +1 doubloon.
                                    check_for_building(131)
                                    If found_building = True Then
                                        counter3 += 1
                                        infobox_building1("Your manned Small Market gave you +1 doubloons for your sugar sale.", 131)
                                    End If
                                    ' now see if the player has a large market, if so, they get +2 doubloons.
                                    check_for_building(251)
                                    If found_building = True Then
                                        counter3 += 2
                                        infobox_building1("Your manned Large Market gave you +2 doubloons for your sugar sale.", 251)
                                    End If
                                    ' A price of exactly 1 gets the singular message and any other
                                    ' value gets the plural. Both branches set p1_traded, so the
                                    ' player cannot make a second sale this turn.
                                    If counter3 = 1 Then
                                        infobox_role("You sold your sugar for 1 doubloon.", "role_trader")
                                        p1_traded = True
                                    End If
                                    If counter3 > 1 Or counter3 < 1 Then
                                        infobox_role("You sold your Sugar for" & Str(counter3) & " doubloons.", "role_trader")
                                        p1_traded = True
                                    End If
                                    finished = True
                                    make_player_goods_buttons_inactive()
                                    formtitle("p1", "Trader Phase - Your Turn is Over")
                                Else
                                    ' Moves to the next slot. When counter1 reaches 4, all slots
                                    ' have been checked and the loop ends before
                                    ' trading_house_array(4) would be read. The price is set to 0,
                                    ' so no gold is added and no sugar is removed.
                                    counter1 += 1
                                    If counter1 = 4 Then
                                        finished = True
                                        counter3 = 0
                                        MsgBox("The Trading House is full. You cannot trade. Your turn is over.")
                                    End If
                                End If
                            End While
                            ' Runs after either outcome. It adds the sale price, or 0 when the
                            ' house was full, and then refreshes the labels.
                            gold_p1 += counter3
                            update_all_labels()
                        End If
                    Else : MsgBox("You don't have any sugar to sell.")
                    End If
                Else
                    ' Shown when sugar is already in a slot and the player lacks building 241.
                    MsgBox("sugar is already in the trading house. Please choose another good to sell.")
                End If
            Else
                MsgBox("You've already sold a good this turn. Your turn is over.")
            End If
        Else
            MsgBox("It's not your turn.")
        End If

    End Sub

    ''' <summary>
    ''' Same flow as ship_indigo, but for sugar. It uses goods_p1_array(1), the sugar_ ship flags,
    ''' sugar_shipnum and ready_to_ship_sugar.
    ''' </summary>
    Sub ship_sugar()

        ' Called ahead of every read of the sugar ship flags and the ship arrays.
        update_ship_cargo()
        ' Cleared on every call, so only this shipment's barrels and bonuses are counted.
        p1_num_shipped = 0
        If p1_done_shipping = False Then
            ' first make sure that the player doesn't have to pick an empty ship to ship to
            If need_to_pick_ship = False Then
                ' The answer arrives in confirmed. Declining leaves all sugar and ship state
                ' untouched.
                confirmbox_plant("Are you sure you want to ship your Sugar?", 20)
                If confirmed Then
                    ' now check for a wharf
                    check_for_building(361)
                    ' The wharf is offered only once: after p1_used_wharf is set, later shipments
                    ' go straight to the normal path.
                    If found_building = True And goods_p1_array(1) > 0 And p1_used_wharf = False Then
                        ready_to_ship_sugar = True
                        load_wharf()
                        ' When the wharf took the sugar, the routine stops here, so no ship load
                        ' or VP award below happens.
                        If p1_used_wharf = True Then
                            Exit Sub
                            'wharf load screen takes care of the rest
                        End If
                    End If
                    ' if you don't have a wharf or choose not to use it
                    If goods_p1_array(1) > 0 And sugar_ship_available = True And sugar_ship_full = False Then
                        ' Reached when a ship already carrying sugar has room. The buttons are
                        ' disabled before loading.
                        make_player_goods_buttons_inactive()
                        If sugar_shipnum = 1 Then
                            If goods_p1_array(1) <= shipa_array(3) Then
                                shipa_array(1) += goods_p1_array(1)
                                p1_num_shipped = goods_p1_array(1)
                                goods_p1_array(1) = 0
                                end_shipping_turn_p1()
                            End If
                            ' Overflow case, reached only when the sugar exceeds element 3.
                            ' Example: 4 sugar with element 3 at 1 leaves 3 sugar, counts 1 VP and
                            ' sets element 1 to element 0.
                            If goods_p1_array(1) > shipa_array(3) Then
                                shipa_array(1) = shipa_array(0)
                                goods_p1_array(1) -= shipa_array(3)
                                p1_num_shipped = shipa_array(3)
                                end_shipping_turn_p1()
                            End If
                        End If
                        ' The second ship, shipb_array, gets the same fit-or-overflow pair of
                        ' tests.
                        If sugar_shipnum = 2 Then
                            If goods_p1_array(1) <= shipb_array(3) Then
                                shipb_array(1) += goods_p1_array(1)
                                p1_num_shipped = goods_p1_array(1)
                                goods_p1_array(1) = 0
                                end_shipping_turn_p1()
                            End If
                            If goods_p1_array(1) > shipb_array(3) Then
                                shipb_array(1) = shipb_array(0)
                                goods_p1_array(1) -= shipb_array(3)
                                p1_num_shipped = shipb_array(3)
                                end_shipping_turn_p1()
                            End If
                        End If
                        ' The third ship, shipc_array, gets the same fit-or-overflow pair of
                        ' tests.
                        If sugar_shipnum = 3 Then
                            If goods_p1_array(1) <= shipc_array(3) Then
                                shipc_array(1) += goods_p1_array(1)
                                p1_num_shipped = goods_p1_array(1)
                                goods_p1_array(1) = 0
                                end_shipping_turn_p1()
                            End If
                            If goods_p1_array(1) > shipc_array(3) Then
                                shipc_array(1) = shipc_array(0)
                                goods_p1_array(1) -= shipc_array(3)
                                p1_num_shipped = shipc_array(3)
                                end_shipping_turn_p1()
                            End If
                        End If
                        ' now check for role bonus VP
                        If current_role_chooser = 1 AndAlso captain_bonus_taken = False Then
                            ' The captain privilege adds one VP and marks itself taken, so a
                            ' second shipment by the role chooser gets no extra point.
                            p1_num_shipped += 1
                            captain_bonus_taken = True
                        End If

                        ' now check for harbor
                        check_for_building(351)
                        ' The harbor point is added on every shipment. Example: 2 sugar by a
                        ' player who is not the role chooser, with a harbor, earns 3 VP.
                        If found_building = True Then
                            p1_num_shipped += 1
                            infobox_building1("Your manned Harbor generated +1 Victory Point for shipping.", 351)
                        End If
                        ' The full total is added to vpchips_p1 before the VP bank update and the
                        ' label refresh run.
                        vpchips_p1 += p1_num_shipped
                        update_vp_bank_num_via_shipping()
                        make_player_goods_buttons_inactive()
                        make_ship_pics_inactive()
                        infobox_role("You shipped your Sugar for" & Str(p1_num_shipped) & " Victory Points", "role_captain")
                        update_all_labels()
                    ElseIf goods_p1_array(1) > 0 And empty_ship_available = True And sugar_ship_available = False And sugar_ship_full = False Then
                        formtitle("p1", "Captain's Phase - Choose a ship to load")
                        make_player_goods_buttons_inactive()
                        make_ship_pics_active()
                        infobox_role("Choose the ship that you want to load with your Sugar", "role_captain")
                        need_to_pick_ship = True
                        ready_to_ship_sugar = True
                    Else
                        ' Also reached with zero sugar, because every branch above requires
                        ' goods_p1_array(1) > 0.
                        infobox_role("There are no ships available to ship Sugar", "role_captain")
                    End If
                End If
            Else
                MsgBox("You need to choose a ship to load.")
            End If
        Else
            MsgBox("You've already shipped this turn. Your turn is over.")
        End If

    End Sub

    ''' <summary>
    ''' The sugar count label decides between trading and shipping sugar from the round flags. Its
    ''' two Ifs do not exclude each other.
    ''' </summary>
    Private Sub num_sugar_label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_sugar_label.Click

        If current_player = 1 Then
            If trader_round = True Then
                ' they are trading
                trade_sugar()
            End If
            If captain_round = True Then
                'they are shipping
                ship_sugar()
            End If
        Else
            MsgBox("It's not your turn.")
        End If

    End Sub

    ''' <summary>
    ''' Sells one corn the same way trade_sugar sells sugar, but the base price is 0 and corn is
    ''' stored as 3 in the trading house. Example: with no bonuses the sale earns nothing. As the
    ''' trader role chooser with building 131, it earns 2.
    ''' </summary>
    Sub trade_corn()
        ' Cleared before the scan, because a True left over in this shared flag would block a
        ' legitimate sale.
        already_there = False

        If current_player = 1 Then
            If p1_traded = False Then
                ' first make sure the player hasn't traded this turn
                ' now see if corn is already in the trading house
                For counter1 = 0 To 3
                    ' Checks all four slots for corn's code 3.
                    If trading_house_array(counter1) = 3 Then
                        already_there = True
                    End If
                Next counter1
                ' now check for a small warehouse and enable extra space if the player has one
                check_for_building(241)
                ' Owning building 241 allows corn to be sold even when corn is already present.
                If found_building = True Then
                    already_there = False
                End If
                If already_there = False Then
                    ' The sale needs at least one corn. The house check above runs first.
                    If goods_p1_array(2) > 0 Then
                        ' it's not already in the trading house, they have at least 1 corn
                        counter3 = 0
                        ' first see if the current role owner is the player, if so, he gets +1 doubloon
                        If current_role_chooser = 1 Then
                            counter3 += 1
                        End If
                        ' now see if the player has a small market, if so, they get +1 doubloon.
                        check_for_building(131)
                        If found_building = True Then
                            counter3 += 1
                        End If
                        ' now see if the player has a large market, if so, they get +2 doubloons.
                        check_for_building(251)
                        If found_building = True Then
                            counter3 += 2
                        End If
                        ' Str adds a leading space before the price. A price of 0 is quoted and,
                        ' if confirmed, still sold.
                        confirmbox_role("Are you sure you want to sell Corn for" & Str(counter3) & " doubloon(s) total?", "role_trader")

                        If confirmed = True Then
                            finished = False
                            ' Starting the slot search at 0 fills the house from its first slot
                            ' onward.
                            counter1 = 0
                            While finished = False
                                If trading_house_array(counter1) = 0 Then
                                    ' the house is still open, the player can continue trading
                                    trading_house_array(counter1) = 3
                                    ' Corn is removed only after an empty slot has taken it, so a
                                    ' full house leaves the player's corn unchanged.
                                    goods_p1_array(2) -= 1
                                    ' recalculate doubloons earned just in case
                                    counter3 = 0
                                    ' first see if the current role owner is the player, if so, he gets +1 doubloon
                                    If current_role_chooser = 1 Then
                                        counter3 += 1
                                    End If
                                    ' now see if the player has a small market, if so, they get +1 doubloon.
                                    check_for_building(131)
                                    If found_building = True Then
                                        counter3 += 1
                                        infobox_building1("Your manned Small Market gave you +1 doubloons for your corn sale.", 131)
                                    End If
                                    ' now see if the player has a large market, if so, they get +2 doubloons.
                                    check_for_building(251)
                                    If found_building = True Then
                                        counter3 += 2
                                        infobox_building1("Your manned Large Market gave you +2 doubloons for your corn sale.", 251)
                                    End If
                                    ' Corn is the good that reaches exactly 1, when the role
                                    ' chooser owns neither market. That gives the singular
                                    ' message. A price of 0 falls into the plural branch below.
                                    If counter3 = 1 Then
                                        infobox_role("You sold your corn for 1 doubloon.", "role_trader")
                                        p1_traded = True
                                    End If
                                    If counter3 > 1 Or counter3 < 1 Then
                                        infobox_role("You sold your corn for" & Str(counter3) & " doubloons.", "role_trader")
                                        p1_traded = True
                                    End If
                                    finished = True
                                    make_player_goods_buttons_inactive()
                                    formtitle("p1", "Trader Phase - Your Turn is Over")
                                Else
                                    ' Moves to the next slot. At 4 the search ends before index 4
                                    ' is read, and the price is zeroed so nothing is paid.
                                    counter1 += 1
                                    If counter1 = 4 Then
                                        finished = True
                                        counter3 = 0
                                        MsgBox("The Trading House is full. You cannot trade. Your turn is over.")
                                    End If
                                End If
                            End While
                            ' Gold grows by the sale price, or by 0 when every slot was taken.
                            gold_p1 += counter3
                            update_all_labels()
                        End If
                    Else : MsgBox("You don't have any corn to sell.")
                    End If
                Else
                    ' Shown when corn is already in the house and building 241 is not owned.
                    MsgBox("corn is already in the trading house. Please choose another good to sell.")
                End If
            Else
                MsgBox("You've already sold a good this turn. Your turn is over.")
            End If
        Else
            MsgBox("It's not your turn.")
        End If

    End Sub

    ''' <summary>
    ''' Same flow as ship_indigo, but for corn. It uses goods_p1_array(2), the corn_ ship flags,
    ''' corn_shipnum and ready_to_ship_corn.
    ''' </summary>
    Sub ship_corn()

        update_ship_cargo()
        ' Reset so a previous shipment's VP is never added again.
        p1_num_shipped = 0
        If p1_done_shipping = False Then
            ' first make sure that the player doesn't have to pick an empty ship to ship to
            If need_to_pick_ship = False Then
                confirmbox_plant("Are you sure you want to ship your Corn?", 30)
                If confirmed Then
                    ' now check for a wharf
                    check_for_building(361)
                    ' The wharf path is tried first whenever it is owned, unused, and the player
                    ' has corn.
                    If found_building = True And goods_p1_array(2) > 0 And p1_used_wharf = False Then
                        ready_to_ship_corn = True
                        load_wharf()
                        ' When the wharf took the corn, the rest of this routine is skipped,
                        ' including the VP award.
                        If p1_used_wharf = True Then
                            Exit Sub
                            'wharf load screen takes care of the rest
                        End If
                    End If
                    ' if you don't have a wharf or choose not to use it
                    If goods_p1_array(2) > 0 And corn_ship_available = True And corn_ship_full = False Then
                        make_player_goods_buttons_inactive()
                        ' corn_shipnum chooses among shipa_array, shipb_array and shipc_array.
                        If corn_shipnum = 1 Then
                            If goods_p1_array(2) <= shipa_array(3) Then
                                shipa_array(1) += goods_p1_array(2)
                                p1_num_shipped = goods_p1_array(2)
                                goods_p1_array(2) = 0
                                end_shipping_turn_p1()
                            End If
                            ' Overflow: the ship's element 1 is set to its element 0, and the corn
                            ' beyond element 3 stays with the player.
                            If goods_p1_array(2) > shipa_array(3) Then
                                shipa_array(1) = shipa_array(0)
                                goods_p1_array(2) -= shipa_array(3)
                                p1_num_shipped = shipa_array(3)
                                end_shipping_turn_p1()
                            End If
                        End If
                        If corn_shipnum = 2 Then
                            If goods_p1_array(2) <= shipb_array(3) Then
                                shipb_array(1) += goods_p1_array(2)
                                p1_num_shipped = goods_p1_array(2)
                                goods_p1_array(2) = 0
                                end_shipping_turn_p1()
                            End If
                            If goods_p1_array(2) > shipb_array(3) Then
                                shipb_array(1) = shipb_array(0)
                                goods_p1_array(2) -= shipb_array(3)
                                p1_num_shipped = shipb_array(3)
                                end_shipping_turn_p1()
                            End If
                        End If
                        If corn_shipnum = 3 Then
                            If goods_p1_array(2) <= shipc_array(3) Then
                                shipc_array(1) += goods_p1_array(2)
                                p1_num_shipped = goods_p1_array(2)
                                goods_p1_array(2) = 0
                                end_shipping_turn_p1()
                            End If
                            If goods_p1_array(2) > shipc_array(3) Then
                                shipc_array(1) = shipc_array(0)
                                goods_p1_array(2) -= shipc_array(3)
                                p1_num_shipped = shipc_array(3)
                                end_shipping_turn_p1()
                            End If
                        End If
                        ' now check for role bonus VP
                        If current_role_chooser = 1 AndAlso captain_bonus_taken = False Then
                            ' This one-time captain point is shared across all goods through
                            ' captain_bonus_taken.
                            p1_num_shipped += 1
                            captain_bonus_taken = True
                        End If

                        ' now check for harbor
                        check_for_building(351)
                        ' A harbor adds one more VP on each shipment, with no limit on how often.
                        If found_building = True Then
                            p1_num_shipped += 1
                            infobox_building1("Your manned Harbor generated +1 Victory Point for shipping.", 351)
                        End If
                        vpchips_p1 += p1_num_shipped
                        update_vp_bank_num_via_shipping()
                        make_player_goods_buttons_inactive()
                        make_ship_pics_inactive()
                        infobox_role("You shipped your Corn for" & Str(p1_num_shipped) & " Victory Points", "role_captain")
                        update_all_labels()
                    ElseIf goods_p1_array(2) > 0 And empty_ship_available = True And corn_ship_available = False And corn_ship_full = False Then
                        formtitle("p1", "Captain's Phase - Choose a ship to load")
                        make_player_goods_buttons_inactive()
                        make_ship_pics_active()
                        infobox_role("Choose the ship that you want to load with your Corn", "role_captain")
                        need_to_pick_ship = True
                        ready_to_ship_corn = True
                    Else
                        ' Also covers a player holding no corn.
                        infobox_role("There are no ships available to ship Corn", "role_captain")
                    End If
                End If
            Else
                MsgBox("You need to choose a ship to load.")
            End If
        Else
            MsgBox("You've already shipped this turn. Your turn is over.")
        End If

    End Sub

    ''' <summary>
    ''' Trader and captain rounds are tested separately. Whichever flag is True decides the action
    ''' for the corn label.
    ''' </summary>
    Private Sub num_corn_label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_corn_label.Click

        If current_player = 1 Then
            If trader_round = True Then
                ' they are trading
                trade_corn()
            End If
            If captain_round = True Then
                'they are shipping
                ship_corn()
            End If
        Else
            MsgBox("It's not your turn.")
        End If

    End Sub

    ''' <summary>
    ''' Sells one tobacco the same way trade_sugar sells sugar, with a base price of 3 and code 4 in
    ''' the trading house. Example: the role chooser with both markets earns 3 + 1 + 1 + 2 = 7
    ''' doubloons.
    ''' </summary>
    Sub trade_tobacco()
        ' The shared flag is cleared first, so only this call's scan can set it.
        already_there = False

        If current_player = 1 Then
            If p1_traded = False Then
                ' first make sure the player hasn't traded this turn
                ' now see if tobacco is already in the trading house
                For counter1 = 0 To 3
                    ' Checks all four slots for tobacco's code 4.
                    If trading_house_array(counter1) = 4 Then
                        already_there = True
                    End If
                Next counter1
                ' now check for a small warehouse and enable extra space if the player has one
                check_for_building(241)
                ' With building 241, tobacco is allowed even if one is already in the house.
                If found_building = True Then
                    already_there = False
                End If
                If already_there = False Then
                    ' At least one tobacco is needed. A repeated-good refusal is reported before
                    ' this check.
                    If goods_p1_array(3) > 0 Then
                        ' it's not already in the trading house, they have at least 1 tobacco
                        counter3 = 3
                        ' first see if the current role owner is the player, if so, he gets +1 doubloon
                        If current_role_chooser = 1 Then
                            counter3 += 1
                        End If
                        ' now see if the player has a small market, if so, they get +1 doubloon.
                        check_for_building(131)
                        If found_building = True Then
                            counter3 += 1
                        End If
                        ' now see if the player has a large market, if so, they get +2 doubloons.
                        check_for_building(251)
                        If found_building = True Then
                            counter3 += 2
                        End If
                        ' Quoted total, which is at least 3. Str supplies the leading space before
                        ' the number.
                        confirmbox_role("Are you sure you want to sell Tobacco for" & Str(counter3) & " doubloon(s) total?", "role_trader")

                        If confirmed = True Then
                            finished = False
                            counter1 = 0
                            While finished = False
                                ' The first slot holding 0 receives the tobacco. Only then does
                                ' the player's stock drop by one.
                                If trading_house_array(counter1) = 0 Then
                                    ' the house is still open, the player can continue trading
                                    trading_house_array(counter1) = 4
                                    goods_p1_array(3) -= 1
                                    ' recalculate doubloons earned just in case
                                    counter3 = 3
                                    ' first see if the current role owner is the player, if so, he gets +1 doubloon
                                    If current_role_chooser = 1 Then
                                        counter3 += 1
                                    End If
                                    ' now see if the player has a small market, if so, they get +1 doubloon.
                                    check_for_building(131)
                                    If found_building = True Then
                                        counter3 += 1
                                        infobox_building1("Your manned Small Market gave you +1 doubloons for your tobacco sale.", 131)
                                    End If
                                    ' now see if the player has a large market, if so, they get +2 doubloons.
                                    check_for_building(251)
                                    If found_building = True Then
                                        counter3 += 2
                                        infobox_building1("Your manned Large Market gave you +2 doubloons for your tobacco sale.", 251)
                                    End If
                                    ' With a base of 3, tobacco always takes the plural message
                                    ' branch. Either branch marks the turn's sale as made.
                                    If counter3 = 1 Then
                                        infobox_role("You sold your tobacco for 1 doubloon.", "role_trader")
                                        p1_traded = True
                                    End If
                                    If counter3 > 1 Or counter3 < 1 Then
                                        infobox_role("You sold your tobacco for" & Str(counter3) & " doubloons.", "role_trader")
                                        p1_traded = True
                                    End If
                                    finished = True
                                    make_player_goods_buttons_inactive()
                                    formtitle("p1", "Trader Phase - Your Turn is Over")
                                Else
                                    ' Advances through the slots. Reaching 4 means the house is
                                    ' full: the loop ends before an out-of-range read and the
                                    ' price becomes 0.
                                    counter1 += 1
                                    If counter1 = 4 Then
                                        finished = True
                                        counter3 = 0
                                        MsgBox("The Trading House is full. You cannot trade. Your turn is over.")
                                    End If
                                End If
                            End While
                            ' Adds the price, or 0 for a full house, to the player's gold and
                            ' refreshes the labels.
                            gold_p1 += counter3
                            update_all_labels()
                        End If
                    Else : MsgBox("You don't have any tobacco to sell.")
                    End If
                Else
                    ' Shown when tobacco is already present and building 241 is not owned.
                    MsgBox("tobacco is already in the trading house. Please choose another good to sell.")
                End If
            Else
                MsgBox("You've already sold a good this turn. Your turn is over.")
            End If
        Else
            MsgBox("It's not your turn.")
        End If

    End Sub

    ''' <summary>
    ''' Same flow as ship_indigo, but for tobacco. It uses goods_p1_array(3), the tobacco_ ship
    ''' flags, tobacco_shipnum and ready_to_ship_tobacco.
    ''' </summary>
    Sub ship_tobacco()
        update_ship_cargo()
        ' Starts the VP count at 0 for this shipment only.
        p1_num_shipped = 0
        If p1_done_shipping = False Then
            ' first make sure that the player doesn't have to pick an empty ship to ship to
            If need_to_pick_ship = False Then
                confirmbox_plant("Are you sure you want to ship your Tobacco?", 40)
                If confirmed Then
                    ' now check for a wharf
                    check_for_building(361)
                    ' The wharf is offered if it is owned and unused. ready_to_ship_tobacco stays
                    ' raised if the wharf is then declined.
                    If found_building = True And goods_p1_array(3) > 0 And p1_used_wharf = False Then
                        ready_to_ship_tobacco = True
                        load_wharf()
                        If p1_used_wharf = True Then
                            Exit Sub
                            'wharf load screen takes care of the rest
                        End If
                    End If
                    ' if you don't have a wharf or choose not to use it
                    If goods_p1_array(3) > 0 And tobacco_ship_available = True And tobacco_ship_full = False Then
                        ' Loading onto the ship that already carries tobacco starts with the
                        ' buttons disabled.
                        make_player_goods_buttons_inactive()
                        If tobacco_shipnum = 1 Then
                            If goods_p1_array(3) <= shipa_array(3) Then
                                shipa_array(1) += goods_p1_array(3)
                                p1_num_shipped = goods_p1_array(3)
                                goods_p1_array(3) = 0
                                end_shipping_turn_p1()
                            End If
                            ' Overflow case. Example: 6 tobacco with element 3 at 3 ships 3 and
                            ' leaves 3 with the player.
                            If goods_p1_array(3) > shipa_array(3) Then
                                shipa_array(1) = shipa_array(0)
                                goods_p1_array(3) -= shipa_array(3)
                                p1_num_shipped = shipa_array(3)
                                end_shipping_turn_p1()
                            End If
                        End If
                        If tobacco_shipnum = 2 Then
                            If goods_p1_array(3) <= shipb_array(3) Then
                                shipb_array(1) += goods_p1_array(3)
                                p1_num_shipped = goods_p1_array(3)
                                goods_p1_array(3) = 0
                                end_shipping_turn_p1()
                            End If
                            If goods_p1_array(3) > shipb_array(3) Then
                                shipb_array(1) = shipb_array(0)
                                goods_p1_array(3) -= shipb_array(3)
                                p1_num_shipped = shipb_array(3)
                                end_shipping_turn_p1()
                            End If
                        End If
                        If tobacco_shipnum = 3 Then
                            If goods_p1_array(3) <= shipc_array(3) Then
                                shipc_array(1) += goods_p1_array(3)
                                p1_num_shipped = goods_p1_array(3)
                                goods_p1_array(3) = 0
                                end_shipping_turn_p1()
                            End If
                            If goods_p1_array(3) > shipc_array(3) Then
                                shipc_array(1) = shipc_array(0)
                                goods_p1_array(3) -= shipc_array(3)
                                p1_num_shipped = shipc_array(3)
                                end_shipping_turn_p1()
                            End If
                        End If
                        ' now check for role bonus VP
                        If current_role_chooser = 1 AndAlso captain_bonus_taken = False Then
                            ' The captain point goes only to the role chooser, and only on the
                            ' first shipment before captain_bonus_taken is set.
                            p1_num_shipped += 1
                            captain_bonus_taken = True
                        End If

                        ' now check for harbor
                        check_for_building(351)
                        ' The harbor point is added on every tobacco shipment.
                        If found_building = True Then
                            p1_num_shipped += 1
                            infobox_building1("Your manned Harbor generated +1 Victory Point for shipping.", 351)
                        End If
                        vpchips_p1 += p1_num_shipped
                        update_vp_bank_num_via_shipping()
                        make_player_goods_buttons_inactive()
                        make_ship_pics_inactive()
                        infobox_role("You shipped your Tobacco for" & Str(p1_num_shipped) & " Victory Points", "role_captain")
                        update_all_labels()
                    ElseIf goods_p1_array(3) > 0 And empty_ship_available = True And tobacco_ship_available = False And tobacco_ship_full = False Then
                        formtitle("p1", "Captain's Phase - Choose a ship to load")
                        make_player_goods_buttons_inactive()
                        make_ship_pics_active()
                        infobox_role("Choose the ship that you want to load with your Tobacco", "role_captain")
                        need_to_pick_ship = True
                        ready_to_ship_tobacco = True
                    Else
                        ' Also reached when the player has no tobacco.
                        infobox_role("There are no ships available to ship Tobacco", "role_captain")
                    End If
                End If
            Else
                MsgBox("You need to choose a ship to load.")
            End If
        Else
            MsgBox("You've already shipped this turn. Your turn is over.")
        End If

    End Sub

    ''' <summary>
    ''' The tobacco count label sends player 1's click to trading or shipping tobacco, whichever
    ''' round flag is True.
    ''' </summary>
    Private Sub num_tobacco_label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_tobacco_label.Click

        If current_player = 1 Then
            If trader_round = True Then
                ' they are trading
                trade_tobacco()
            End If
            If captain_round = True Then
                'they are shipping
                ship_tobacco()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

End Class
