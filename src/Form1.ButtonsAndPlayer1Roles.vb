' Gives player 1 the controls for each role phase and uses mouse cursors to show which board
' pictures player 1 may click. The cursor helpers set a Hand or No cursor on fixed groups of
' controls: ship, goods bank, plantation and building slots. Each p1_process routine first logs
' the role and refreshes the summary. It then resets that phase's form-level flags, hides or shows
' next_turn_button and sets the title and info box. The player's later clicks read those flags.
' The craftsman and trader routines share the form fields tempstring and counter1 as scratch
' variables for their scans of the five goods.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Marks every ship picture, ship slot and the wharf as not clickable by giving them the No
    ''' cursor. A WinForms cursor only changes the pointer's look and does not disable the control,
    ''' so click handlers still have to check the phase state themselves.
    ''' </summary>
    Sub make_ship_pics_inactive()
        shipa_pic.Cursor = Cursors.No
        shipb_pic.Cursor = Cursors.No
        shipc_pic.Cursor = Cursors.No
        shipa_slot1.Cursor = Cursors.No
        shipa_slot2.Cursor = Cursors.No
        shipa_slot3.Cursor = Cursors.No
        shipa_slot4.Cursor = Cursors.No
        shipa_slot5.Cursor = Cursors.No
        shipa_slot6.Cursor = Cursors.No
        shipb_slot1.Cursor = Cursors.No
        shipb_slot2.Cursor = Cursors.No
        shipb_slot3.Cursor = Cursors.No
        shipb_slot4.Cursor = Cursors.No
        shipb_slot5.Cursor = Cursors.No
        shipb_slot6.Cursor = Cursors.No
        shipb_slot7.Cursor = Cursors.No
        shipc_slot1.Cursor = Cursors.No
        shipc_slot2.Cursor = Cursors.No
        shipc_slot3.Cursor = Cursors.No
        shipc_slot4.Cursor = Cursors.No
        shipc_slot5.Cursor = Cursors.No
        shipc_slot6.Cursor = Cursors.No
        shipc_slot7.Cursor = Cursors.No
        shipc_slot8.Cursor = Cursors.No
        wharf_pic.Cursor = Cursors.No
    End Sub

    ''' <summary>
    ''' Shows the five goods bank labels as clickable; the craftsman phase uses this so player 1 can
    ''' pick an extra good.
    ''' </summary>
    Sub make_goods_bank_buttons_active()
        num_indigo_bank_label.Cursor = Cursors.Hand
        num_sugar_bank_label.Cursor = Cursors.Hand
        num_corn_bank_label.Cursor = Cursors.Hand
        num_tobacco_bank_label.Cursor = Cursors.Hand
        num_coffee_bank_label.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Gives the five goods bank labels the No cursor again, as the craftsman phase does when there
    ''' is no good to pick.
    ''' </summary>
    Sub make_goods_bank_buttons_inactive()
        num_indigo_bank_label.Cursor = Cursors.No
        num_sugar_bank_label.Cursor = Cursors.No
        num_corn_bank_label.Cursor = Cursors.No
        num_tobacco_bank_label.Cursor = Cursors.No
        num_coffee_bank_label.Cursor = Cursors.No
    End Sub

    ''' <summary>
    ''' Gives all twelve of player 1's plantation slots the Hand cursor; the mayor phase calls this
    ''' so colonists can be moved onto plantations.
    ''' </summary>
    Sub make_plantation_pics_active()
        plant_p1_slot1.Cursor = Cursors.Hand
        plant_p1_slot2.Cursor = Cursors.Hand
        plant_p1_slot3.Cursor = Cursors.Hand
        plant_p1_slot4.Cursor = Cursors.Hand
        plant_p1_slot5.Cursor = Cursors.Hand
        plant_p1_slot6.Cursor = Cursors.Hand
        plant_p1_slot7.Cursor = Cursors.Hand
        plant_p1_slot8.Cursor = Cursors.Hand
        plant_p1_slot9.Cursor = Cursors.Hand
        plant_p1_slot10.Cursor = Cursors.Hand
        plant_p1_slot11.Cursor = Cursors.Hand
        plant_p1_slot12.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Sets the No cursor on the same twelve plantation slots that make_plantation_pics_active
    ''' enables.
    ''' </summary>
    Sub make_plantation_pics_inactive()
        plant_p1_slot1.Cursor = Cursors.No
        plant_p1_slot2.Cursor = Cursors.No
        plant_p1_slot3.Cursor = Cursors.No
        plant_p1_slot4.Cursor = Cursors.No
        plant_p1_slot5.Cursor = Cursors.No
        plant_p1_slot6.Cursor = Cursors.No
        plant_p1_slot7.Cursor = Cursors.No
        plant_p1_slot8.Cursor = Cursors.No
        plant_p1_slot9.Cursor = Cursors.No
        plant_p1_slot10.Cursor = Cursors.No
        plant_p1_slot11.Cursor = Cursors.No
        plant_p1_slot12.Cursor = Cursors.No
    End Sub

    ''' <summary>
    ''' Gives all twenty of player 1's building slots the Hand cursor; the mayor phase calls this
    ''' together with the plantation version.
    ''' </summary>
    Sub make_building_pics_active()
        build_p1_slot1.Cursor = Cursors.Hand
        build_p1_slot2.Cursor = Cursors.Hand
        build_p1_slot3.Cursor = Cursors.Hand
        build_p1_slot4.Cursor = Cursors.Hand
        build_p1_slot5.Cursor = Cursors.Hand
        build_p1_slot6.Cursor = Cursors.Hand
        build_p1_slot7.Cursor = Cursors.Hand
        build_p1_slot8.Cursor = Cursors.Hand
        build_p1_slot9.Cursor = Cursors.Hand
        build_p1_slot10.Cursor = Cursors.Hand
        build_p1_slot11.Cursor = Cursors.Hand
        build_p1_slot12.Cursor = Cursors.Hand
        build_p1_slot13.Cursor = Cursors.Hand
        build_p1_slot14.Cursor = Cursors.Hand
        build_p1_slot15.Cursor = Cursors.Hand
        build_p1_slot16.Cursor = Cursors.Hand
        build_p1_slot17.Cursor = Cursors.Hand
        build_p1_slot18.Cursor = Cursors.Hand
        build_p1_slot19.Cursor = Cursors.Hand
        build_p1_slot20.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' Sets the No cursor on the same twenty building slots that make_building_pics_active enables.
    ''' </summary>
    Sub make_building_pics_inactive()
        build_p1_slot1.Cursor = Cursors.No
        build_p1_slot2.Cursor = Cursors.No
        build_p1_slot3.Cursor = Cursors.No
        build_p1_slot4.Cursor = Cursors.No
        build_p1_slot5.Cursor = Cursors.No
        build_p1_slot6.Cursor = Cursors.No
        build_p1_slot7.Cursor = Cursors.No
        build_p1_slot8.Cursor = Cursors.No
        build_p1_slot9.Cursor = Cursors.No
        build_p1_slot10.Cursor = Cursors.No
        build_p1_slot11.Cursor = Cursors.No
        build_p1_slot12.Cursor = Cursors.No
        build_p1_slot13.Cursor = Cursors.No
        build_p1_slot14.Cursor = Cursors.No
        build_p1_slot15.Cursor = Cursors.No
        build_p1_slot16.Cursor = Cursors.No
        build_p1_slot17.Cursor = Cursors.No
        build_p1_slot18.Cursor = Cursors.No
        build_p1_slot19.Cursor = Cursors.No
        build_p1_slot20.Cursor = Cursors.No
    End Sub

    ''' <summary>
    ''' Starts player 1's role choice by turning on the role buttons and hiding the next turn
    ''' button, so player 1 has to pick a role before the turn can move on.
    ''' </summary>
    Sub p1_choose_role()
        make_role_buttons_active()
        ' turn_number goes up before update_summary runs, so the summary already shows the new
        ' turn.
        turn_number = turn_number + 1
        update_summary()
        next_turn_button.Visible = False
        next_turn_button.Enabled = False
        formtitle("p1", "Choose a role")
        ' The flag is set last, after the buttons and title are ready for the role pick.
        p1_choosing_role = True
    End Sub

    ''' <summary>
    ''' Sets up player 1's settler turn; p1_ready_to_end_settler is cleared so the turn cannot end
    ''' until a plantation or quarry pick sets it again.
    ''' </summary>
    Sub p1_process_settler()
        'in role chooser role
        'out when settler is cleared

        'program role settler for player1
        log_process_role("p1", "Settler")
        update_summary()
        p1_ready_to_end_settler = False 'ready to end settler (plantation or district pick)
        make_settler_buttons_active()
        If plantation_available_array(0) = 0 Then 'if there are no plantations left, turn next turn button on/off
            next_turn_button.Text = "End Turn"
            next_turn_button.Visible = True
            next_turn_button.Enabled = True
        Else
            next_turn_button.Enabled = False
            next_turn_button.Visible = False
        End If
        ' Only the role chooser is offered a quarry in the title; other players get the
        ' plantation-only text plus an info box.
        If current_player = current_role_chooser Then
            formtitle("p1", "Settler Phase - Choose a Plantation or Quarry")
        Else
            infobox_role("Settler Phase - Please choose a plantation", "role_settler")
            formtitle("p1", "Settler Phase - Choose a Plantation")
        End If
        ' The code reads found_building right after this call, so check_for_building must leave
        ' its answer in that field.
        check_for_building(141)         'manned hacienda?
        ' The limit of 12 matches the twelve plantation slots, so a random draw is offered only
        ' while a slot is still free.
        If found_building And num_plantations_p1 < 12 Then
            confirmbox_building1("You have a manned hacienda. Would you like to draw a random plantation?", 141)
            ' If the player declines, nothing happens and the normal plantation pick goes on.
            If confirmed Then   ' you picked yes
                draw_random_plantation_tile()
            Else                'you picked no
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets up player 1's mayor turn: plantation and building slots become clickable before any
    ''' colonists are handed out, and the next turn button starts hidden.
    ''' </summary>
    Sub p1_process_mayor()
        'goes every round
        'in whenever you pick the role
        'out stays active until player ends role
        log_process_role("p1", "Mayor")
        update_summary()
        'modify buttons (next turn, active buttons)
        make_plantation_pics_active()
        make_building_pics_active()
        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        'the role chooser gets the new colonists placed
        If current_role_chooser = 1 Then distribute_new_colonists()
        'allow player to "drag" colonists around
        formtitle("p1", "Mayor Phase - Distribute your colonists")
        infobox_role("New colonists have arrived via ship. Please distribute them to your needs.", "role_mayor")
        'only show the next turn button when we can be done.
        determine_p1_mayor_phase_over()
    End Sub

    ''' <summary>
    ''' Sets up player 1's builder turn; the next turn button stays hidden while build_buildings
    ''' lets player 1 pick a building.
    ''' </summary>
    Sub p1_process_builder()
        log_process_role("p1", "Builder")
        update_summary()
        ' p1 chooses a building
        next_turn_button.Text = "End Turn"
        next_turn_button.Visible = False
        next_turn_button.Enabled = False
        ' The three builder flags are cleared before build_buildings, so values left from an
        ' earlier builder phase cannot count as a build this turn.
        p1_built = False
        p1_built_nothing = False
        processed_builder = False
        formtitle("p1", "Choose a Building to construct")
        infobox_role("Please choose a building to construct.", "role_builder")
        build_buildings()
    End Sub

    ''' <summary>
    ''' Sets up player 1's craftsman turn. Production and the extra good pick only happen when
    ''' player 1 chose the role. When player 1 is only following, neither of the blocks below runs
    ''' and the next turn button stays hidden here.
    ''' </summary>
    Sub p1_process_craftsman()
        log_process_role("p1", "Craftsman")
        update_summary()
        '-determine_production - modify goods_p1_array(5) - looks at p1 plantations
        'goods_this_turn_p1_array(5), goods_bank_array
        '-and determine if there are buildings to apply (assumes they are enabled)
        next_turn_button.Text = "End Turn"
        next_turn_button.Visible = False
        next_turn_button.Enabled = False
        ' Cleared so that an extra good can be picked once in this phase.
        p1_chose_extra_good = False
        If current_role_chooser = 1 Then determine_production()
        ' tempstring works as a two-state flag; it starts at "nogoodstopick" and the scan below
        ' can only switch it to "goodstopick".
        tempstring = "nogoodstopick"
        counter1 = 0
        ' Scans goods indexes 0 to 4. A good counts only if player 1 produced it this turn and the
        ' bank still holds some; for example, 2 produced at index 1 with 3 in the bank gives
        ' "goodstopick", but with 0 in the bank that index does not count.
        Do
            If goods_this_turn_p1_array(counter1) > 0 And goods_bank_array(counter1) > 0 Then tempstring = "goodstopick"
            counter1 = counter1 + 1
        Loop Until counter1 > 4
        'if there are goods available, allow the player to pick a good then end the turn
        If current_role_chooser = 1 And tempstring = "goodstopick" Then
            formtitle("p1", "Craftsman Phase - Choose your extra good")
            make_goods_bank_buttons_active()
            infobox_role("You now need to choose your extra production good. You must choose from the goods you produced this turn.", "role_craftsman")
            next_turn_button.Text = "End Turn"
            next_turn_button.Visible = False
            next_turn_button.Enabled = False
        End If
        'if there are not goods available, end the turn automatically
        If current_role_chooser = 1 And tempstring = "nogoodstopick" Then
            formtitle("p1", "Craftsman Phase - Turn Over")
            make_goods_bank_buttons_inactive()
            infobox_role("There are not any goods in the bank that you can get an extra one from. Your turn is over.", "role_craftsman")
            next_turn_button.Text = "End Turn"
            next_turn_button.Visible = True
            next_turn_button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Sets up player 1's trader turn: the player's goods become clickable, the next turn button is
    ''' swapped for done_trading_button, and p1_traded starts False.
    ''' </summary>
    Sub p1_process_trader()
        'in whenever you pick the role
        log_process_role("p1", "Trader")
        update_summary()
        make_player_goods_buttons_active()
        ' Same flag-string scan as the craftsman phase; one nonzero entry among goods_p1_array
        ' indexes 0 to 4 is enough for "goodstotrade".
        tempstring = "nogoodstotrade"
        counter1 = 0
        Do
            If goods_p1_array(counter1) > 0 Then tempstring = "goodstotrade"
            counter1 = counter1 + 1
        Loop Until counter1 > 4
        ' The office message only appears when element 3 of trading_house_array is zero and player
        ' 1 holds at least one good. It is only a notice and does not change any trading state.
        If trading_house_array(3) = 0 And tempstring = "goodstotrade" Then
            check_for_building(241)         'manned office?
            If found_building Then
                infobox_building1("Your manned Office allows you to sell goods to the trading house that are already there.", 241)
            End If
        End If
        ' Trading ends through done_trading_button, so the next turn button is hidden for the
        ' whole trader phase.
        next_turn_button.Visible = False
        next_turn_button.Enabled = False
        done_trading_button.Visible = True
        done_trading_button.Enabled = True
        p1_traded = False
        formtitle("p1", "Trader Phase - Trade or End Your Turn")
        'trade goods for goods in array until there are no available spaces or the player selects "done trading"
    End Sub

    ''' <summary>
    ''' Sets up player 1's captain turn: the shipping flags are cleared, the shippable goods and
    ''' ship cargo are worked out, and then player 1 either gets the goods buttons or is moved
    ''' straight past shipping.
    ''' </summary>
    Sub p1_process_captain()
        log_process_role("p1", "Captain")
        update_summary()
        ' The five ready flags and the done flags are reset each time, so choices from an earlier
        ' captain phase do not carry over.
        ready_to_ship_indigo = False
        ready_to_ship_sugar = False
        ready_to_ship_corn = False
        ready_to_ship_tobacco = False
        ready_to_ship_coffee = False
        need_to_pick_ship = False
        p1_done_shipping = False
        p1_done_all_shipping = False
        next_turn_button.Text = "Next Shipper"
        next_turn_button.Visible = False
        next_turn_button.Enabled = False
        ' This runs before goods_to_ship is read below, and update_ship_cargo runs before the ship
        ' flags are read.
        determine_goods_to_ship()
        update_ship_cargo()
        ' Checks goods indexes 0 to 4 (indigo, sugar, corn, tobacco, coffee) against their ships.
        ' A good has space if player 1 holds some and a ship for that good exists and is not full.
        space_to_ship = False
        If goods_p1_array(0) > 0 And indigo_ship_available And indigo_ship_full = False Then space_to_ship = True
        If goods_p1_array(1) > 0 And sugar_ship_available And sugar_ship_full = False Then space_to_ship = True
        If goods_p1_array(2) > 0 And corn_ship_available And corn_ship_full = False Then space_to_ship = True
        If goods_p1_array(3) > 0 And tobacco_ship_available And tobacco_ship_full = False Then space_to_ship = True
        If goods_p1_array(4) > 0 And coffee_ship_available And coffee_ship_full = False Then space_to_ship = True
        ' A good can also go onto an empty ship when no ship is carrying it yet; for example, 2
        ' sugar, no sugar ship, one empty ship and sugar not marked full gives space_to_ship True.
        If goods_p1_array(0) > 0 And empty_ship_available And indigo_ship_available = False And indigo_ship_full = False Then space_to_ship = True
        If goods_p1_array(1) > 0 And empty_ship_available And sugar_ship_available = False And sugar_ship_full = False Then space_to_ship = True
        If goods_p1_array(2) > 0 And empty_ship_available And corn_ship_available = False And corn_ship_full = False Then space_to_ship = True
        If goods_p1_array(3) > 0 And empty_ship_available And tobacco_ship_available = False And tobacco_ship_full = False Then space_to_ship = True
        If goods_p1_array(4) > 0 And empty_ship_available And coffee_ship_available = False And coffee_ship_full = False Then space_to_ship = True
        ' A found building lets the goods buttons appear even with no ship space, but
        ' goods_to_ship still has to be True.
        check_for_building(361)         'subcaptains post?
        If (space_to_ship And goods_to_ship) Or (found_building And goods_to_ship) Then
            make_player_goods_buttons_active()
            infobox_role("Please select which goods you want to ship from your resources.", "role_captain")
            formtitle("p1", "Captain Phase - Select Goods to Ship")
            auto_captain_button.Text = "Next Shipper Auto"
            auto_captain_button.Enabled = False
            auto_captain_button.Visible = False
        Else
            make_player_goods_buttons_inactive()
            infobox_role("You have no goods that are able to be shipped.", "role_captain")
            formtitle("p1", "Captain Phase - Your Turn is Over")
            auto_captain_button.Text = "Next Shipper Auto"
            auto_captain_button.Enabled = True
            auto_captain_button.Visible = True
            ' With nothing to ship, player 1's shipping turn is ended at once, and the auto button
            ' above lets the next shippers go on.
            end_shipping_turn_p1()
            p1_done_all_shipping = True
        End If
        update_ship_cargo()
    End Sub

    ''' <summary>
    ''' Runs player 1's prospector turn. Only the role chooser gains 1 doubloon; every case ends
    ''' with the End Turn button shown.
    ''' </summary>
    Sub p1_process_prospector1()
        log_process_role("p1", "Prospector1")
        update_summary()
        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        'check if current_role_chooser, else we are a follower or the pirate attack is on
        If current_role_chooser = 1 Then
            infobox_role("You are awarded 1 doubloon for your prospecting efforts.", "role_prospector1")
            ' The gold is added before update_all_labels at the end, so the labels show the new
            ' total.
            gold_p1 = gold_p1 + 1
        End If
        formtitle("p1", "Prospector Phase - Your turn is over")
        next_turn_button.Text = "End Turn"
        next_turn_button.Enabled = True
        next_turn_button.Visible = True
        update_all_labels()
    End Sub

    ''' <summary>
    ''' Does the same as p1_process_prospector1: only the role chooser gains 1 doubloon, and the End
    ''' Turn button is shown at the end.
    ''' </summary>
    Sub p1_process_prospector2()
        log_process_role("p1", "Prospector2")
        update_summary()
        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        'check if current_role_chooser, else we are a follower or the pirate attack is on
        If current_role_chooser = 1 Then
            infobox_role("You are awarded 1 doubloon for your prospecting efforts.", "role_prospector1")
            gold_p1 = gold_p1 + 1
        End If
        formtitle("p1", "Prospector Phase - Your turn is over")
        next_turn_button.Text = "End Turn"
        next_turn_button.Enabled = True
        next_turn_button.Visible = True
        update_all_labels()
    End Sub

End Class
