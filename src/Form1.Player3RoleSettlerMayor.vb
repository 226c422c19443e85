' Runs the third player's computer turn for picking a role, and carries out two of the roles it
' can pick. p3_choose_role weighs the game state (goods on hand, plantations, gold, bonuses piled
' on each role, turn number) through a chain of flag checks and random draws on the shared chance
' flag. It then pays out the picked role's bonus and hands off to the matching p3_process_*
' routine. p3_process_settler chooses plantation or quarry tiles by a fixed preference order.
' p3_process_mayor pulls all of the player's colonists back to idle and places them again by
' priority. All state lives in form-level fields and arrays shared with the other player routines,
' so these methods read and write the same counters, round flags and role pictures as the rest of
' the turn logic.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "AI Role Choice "
#Region "Roles Logic"
    ''' <summary>
    ''' Advances the turn counter, then repeats a full evaluation until one role is actually
    ''' processed. Each pass starts from a default of "settler", and the first rule that fires
    ''' claims role_choice by clearing need_to_choose_random. Every later rule tests that flag, so
    ''' rule order is the priority order. If the claimed role's picture is already hidden, no
    ''' dispatch block fires and p3_finished_choosing_role stays False. The whole pass then runs
    ''' again with fresh random draws.
    ''' </summary>
    Public Sub p3_choose_role()
        turn_number += 1
        update_summary()

        update_player_turn_designations()
        determine_empty_colonists_slots_all()
        p3_finished_choosing_role = False
        Do While p3_finished_choosing_role = False

            '=== initialize choice values===
            role_choice = "settler"
            need_to_choose_random = True

            '=== Initialize ability to choose roles ===
            dont_choose_settler = False
            dont_choose_mayor = False
            dont_choose_builder = False
            dont_choose_craftsman = False
            dont_choose_trader = False
            dont_choose_captain = False
            dont_choose_prospector1 = False
            dont_choose_prospector2 = False

            '=== What goods are available? ===
            goods_to_ship = False
            determine_goods_to_ship()
            goods_to_trade = False
            determine_goods_to_trade()
            goods_to_produce = False
            determine_production_p3()

            '=== Can I even choose these roles?  ===
            If goods_to_produce = False And need_to_choose_random = True Then
                If bonus_roles_array(3) < 2 Then
                    dont_choose_craftsman = True
                End If
            End If
            If goods_to_ship = False And need_to_choose_random = True Then
                If bonus_roles_array(5) < 2 Then
                    dont_choose_captain = True
                End If
            End If
            If goods_to_trade = False And need_to_choose_random = True Then
                If bonus_roles_array(4) < 2 Then
                    dont_choose_trader = True
                End If
            End If
            ' Settler and mayor are ruled out only on a 75 draw, so they stay possible even with 8
            ' or more plantations or no empty colonist slot.
            If num_plantations_p3 >= 8 And need_to_choose_random = True Then
                If bonus_roles_array(0) < 2 Then
                    chance_of_action(75)
                    If chance = True Then dont_choose_settler = True
                End If
            End If
            If p3_empty_colonists_slots = 0 And need_to_choose_random = True Then
                If bonus_roles_array(1) < 2 Then
                    chance_of_action(75)
                    If chance = True Then dont_choose_mayor = True
                End If
            End If


            check_for_plantation(30)        'Corn
            ' As the mayor code below uses it, found_plantation reports whether a slot still holds
            ' an unmanned corn (30). With a single plantation that is not unmanned corn and no
            ' buildings, mayor is ruled out without any draw.
            If num_plantations_p3 = 1 And found_plantation = False And num_buildings_p3 = 0 Then dont_choose_mayor = True


            '=== Stage 1: Random Role Choices  ===
            If turn_number = 1 And need_to_choose_random = True Then
                chance_of_action(90)
                If chance = True Then
                    role_choice = "settler"
                    need_to_choose_random = False
                End If
            End If
            ' The two turn-2 blocks test found_plantation in opposite ways, so at most one of them
            ' can set the choice.
            If turn_number = 2 And previous_role = "settler" And need_to_choose_random = True Then
                check_for_plantation(30)        'Corn
                ' On turn 2 after a settler turn, an unmanned corn tile steers the choice toward
                ' mayor; the next block steers toward builder when there is none.
                If found_plantation = True Then
                    chance_of_action(90)
                    If chance = True Then
                        role_choice = "mayor"
                        need_to_choose_random = False
                    End If
                End If
            End If
            If turn_number = 2 And previous_role = "settler" And need_to_choose_random = True Then
                check_for_plantation(30)        'Corn
                If found_plantation = False Then
                    chance_of_action(90)
                    If chance = True Then
                        role_choice = "builder"
                        need_to_choose_random = False
                    End If
                End If
            End If

            ' Each draw in this block is made on every pass even when a choice already exists; it
            ' only counts while need_to_choose_random is still True. Builder qualifies at a bonus
            ' of 2 and every other role at 3, and the role's picture must still be visible.
            chance_of_action(90)
            If role_builder_pic.Visible = True And bonus_roles_array(2) >= 2 And chance = True And need_to_choose_random = True Then
                role_choice = "builder"
                need_to_choose_random = False
            End If
            chance_of_action(90)
            If role_captain_pic.Visible = True And bonus_roles_array(5) >= 3 And chance = True And need_to_choose_random = True Then
                role_choice = "captain"
                need_to_choose_random = False
            End If
            chance_of_action(90)
            If role_craftsman_pic.Visible = True And bonus_roles_array(3) >= 3 And chance = True And need_to_choose_random = True Then
                role_choice = "craftsman"
                need_to_choose_random = False
            End If
            chance_of_action(90)
            If role_mayor_pic.Visible = True And bonus_roles_array(1) >= 3 And chance = True And need_to_choose_random = True Then
                role_choice = "mayor"
                need_to_choose_random = False
            End If
            chance_of_action(90)
            If role_settler_pic.Visible = True And bonus_roles_array(0) >= 3 And chance = True And need_to_choose_random = True Then
                role_choice = "settler"
                need_to_choose_random = False
            End If
            chance_of_action(90)
            If role_trader_pic.Visible = True And bonus_roles_array(4) >= 3 And chance = True And need_to_choose_random = True Then
                role_choice = "trader"
                need_to_choose_random = False
            End If
            chance_of_action(90)
            If role_prospector1_pic.Visible = True And bonus_roles_array(6) >= 3 And chance = True And need_to_choose_random = True Then
                role_choice = "prospector1"
                need_to_choose_random = False
            End If
            chance_of_action(90)
            If role_prospector2_pic.Visible = True And bonus_roles_array(7) >= 3 And chance = True And need_to_choose_random = True Then
                role_choice = "prospector2"
                need_to_choose_random = False
            End If

            '=== Stage 2: Does the AI have what they need without a random role choice? ===
            discount1 = 0
            If current_role_chooser_string = "p3" Then
                discount1 = 1
            End If
            If gold_p3 + discount1 + num_manned_quarries_p3 >= 10 Then
                If role_builder_pic.Visible = True And need_to_choose_random = True Then
                    role_choice = "builder"
                    need_to_choose_random = False
                End If
            End If


            ' discount1 is recomputed the same way; the threshold of 8 gives builder a second,
            ' random chance.
            discount1 = 0
            If current_role_chooser_string = "p3" Then
                discount1 = 1
            End If
            If gold_p3 + discount1 + num_manned_quarries_p3 >= 8 Then
                chance_of_action(90)
                If chance = True And role_builder_pic.Visible = True And need_to_choose_random = True Then
                    role_choice = "builder"
                    need_to_choose_random = False
                End If
            End If

            ' At 10 or more, chance is forced False so the trader rule below cannot fire. This
            ' only matters when the builder picture is hidden, since otherwise the 10 rule above
            ' has already claimed builder.
            If gold_p3 + discount1 + num_manned_quarries_p3 >= 10 Then
                chance = False
            End If

            ' Below 10, a fresh 90 draw decides whether trader can be taken.
            If gold_p3 + discount1 + num_manned_quarries_p3 < 10 Then
                chance_of_action(90)
            End If

            If goods_to_trade = True And role_trader_pic.Visible = True And chance = True And need_to_choose_random = True Then
                role_choice = "trader"
                need_to_choose_random = False
            End If
            ' Captain needs an 80 draw and craftsman a 30 draw, and each needs goods for it as set
            ' by the determine_* helpers above.
            chance_of_action(80)
            If goods_to_ship = True And role_captain_pic.Visible = True And chance = True And need_to_choose_random = True Then
                role_choice = "captain"
                need_to_choose_random = False
            End If
            chance_of_action(30)
            If goods_to_produce = True And role_craftsman_pic.Visible = True And chance = True And need_to_choose_random = True Then
                role_choice = "craftsman"
                need_to_choose_random = False
            End If

            ' Dispatch below reads role_choice only after this call, so whatever it leaves there
            ' is the role that gets played.
            ai_role_choice_maintenance()
            ' Each dispatch block follows the same steps. It announces the role and sets its round
            ' flag. It hides the role picture and bonus label; the hidden picture is how this code
            ' tests whether a role is still available. It moves the role's bonus into gold_p3,
            ' logs the chooser, runs the role and ends the loop.
            If role_choice = "settler" Then
                If role_settler_pic.Visible = True Then
                    infobox_role(p3_name & " has chosen the Settler.", "role_settler")
                    settler_round = True
                    role_settler_pic.Visible = False
                    settler_bonus_label.Visible = False
                    ' The bonus is added to gold_p3 and its slot is zeroed. Example: a settler
                    ' bonus of 2 adds 2 gold and leaves 0 behind, so it pays out once.
                    gold_p3 += bonus_roles_array(0)
                    bonus_roles_array(0) = 0
                    log_role_chooser("p3", "Settler")      'record the player as the role chooser

                    p3_process_settler()
                    p3_finished_choosing_role = True
                End If
            End If
            update_player_turn_designations()
            ' This check reads the global settler_round flag, not role_choice, so it runs on any
            ' pass where that flag is already set. It calls next_turn_routine only while the
            ' refreshed turn designations still point at p3.
            If current_player_string = "p3" And settler_round = True Then
                next_turn_routine()             'if not another player's turn
            End If

            If role_choice = "mayor" Then
                If role_mayor_pic.Visible = True Then
                    infobox_role(p3_name & " has chosen the Mayor.", "role_mayor")
                    mayor_round = True
                    role_mayor_pic.Visible = False
                    mayor_bonus_label.Visible = False
                    gold_p3 += bonus_roles_array(1)
                    bonus_roles_array(1) = 0
                    log_role_chooser("p3", "Mayor")      'record the player as the role chooser

                    p3_process_mayor()
                    p3_finished_choosing_role = True
                End If
            End If

            update_player_turn_designations()

            ' Same turn-advance check, keyed on mayor_round.
            If current_player_string = "p3" And mayor_round = True Then
                next_turn_routine()             'if not another player's turn
            End If


            If role_choice = "builder" Then
                If role_builder_pic.Visible = True Then
                    infobox_role(p3_name & " has chosen the Builder.", "role_builder")
                    builder_round = True
                    role_builder_pic.Visible = False
                    builder_bonus_label.Visible = False
                    gold_p3 += bonus_roles_array(2)
                    bonus_roles_array(2) = 0
                    log_role_chooser("p3", "Builder")

                    p3_process_builder()
                    p3_finished_choosing_role = True
                End If
            End If
            update_player_turn_designations()
            ' Same turn-advance check, keyed on builder_round.
            If current_player_string = "p3" And builder_round = True Then
                next_turn_routine()
            End If

            ' Craftsman, captain and both prospectors get no next_turn_routine check in this
            ' method after they are processed.
            If role_choice = "craftsman" Then
                If role_craftsman_pic.Visible = True Then
                    infobox_role(p3_name & " has chosen the Craftsman.", "role_craftsman")
                    craftsman_round = True
                    role_craftsman_pic.Visible = False
                    craftsman_bonus_label.Visible = False
                    gold_p3 += bonus_roles_array(3)
                    bonus_roles_array(3) = 0
                    log_role_chooser("p3", "Craftsman")      'record the player as the role chooser

                    p3_process_craftsman()
                    p3_finished_choosing_role = True
                End If
            End If

            If role_choice = "trader" Then
                If role_trader_pic.Visible = True Then
                    infobox_role(p3_name & " has chosen the Trader.", "role_trader")
                    trader_round = True
                    role_trader_pic.Visible = False
                    trader_bonus_label.Visible = False
                    gold_p3 += bonus_roles_array(4)
                    bonus_roles_array(4) = 0
                    log_role_chooser("p3", "Trader")      'record the player as the role chooser

                    p3_process_trader()
                    p3_finished_choosing_role = True
                End If
            End If
            update_player_turn_designations()
            ' Same turn-advance check, keyed on trader_round.
            If current_player_string = "p3" And trader_round = True Then
                next_turn_routine()
            End If

            If role_choice = "captain" Then
                If role_captain_pic.Visible = True Then
                    infobox_role(p3_name & " has chosen the Captain.", "role_captain")
                    ' The wharf-used flags of all five players and captain_bonus_taken are cleared
                    ' before p3_process_captain runs, so the captain phase starts with none of
                    ' them set.
                    p1_used_wharf = False
                    p2_used_wharf = False
                    p3_used_wharf = False
                    p4_used_wharf = False
                    p5_used_wharf = False
                    captain_round = True
                    role_captain_pic.Visible = False
                    captain_bonus_label.Visible = False
                    gold_p3 += bonus_roles_array(5)
                    bonus_roles_array(5) = 0
                    captain_bonus_taken = False
                    log_role_chooser("p3", "Captain")      'record the player as the role chooser

                    p3_process_captain()
                    p3_finished_choosing_role = True
                End If
            End If

            If role_choice = "prospector1" Then
                If role_prospector1_pic.Visible = True Then
                    infobox_role(p3_name & " has chosen the Prospector.", "role_prospector1")
                    prospector1_round = True
                    role_prospector1_pic.Visible = False
                    pros1_bonus_label.Visible = False
                    gold_p3 += bonus_roles_array(6)
                    bonus_roles_array(6) = 0
                    log_role_chooser("p3", "Prospector1")      'record the player as the role chooser

                    p3_process_prospector1()
                    p3_finished_choosing_role = True
                End If
            End If
            If role_choice = "prospector2" Then
                If role_prospector2_pic.Visible = True Then
                    infobox_role(p3_name & " has chosen the Prospector.", "role_prospector1")
                    prospector2_round = True
                    role_prospector2_pic.Visible = False
                    pros2_bonus_label.Visible = False
                    gold_p3 += bonus_roles_array(7)
                    bonus_roles_array(7) = 0
                    log_role_chooser("p3", "Prospector2")      'record the player as the role chooser

                    p3_process_prospector2()
                    p3_finished_choosing_role = True
                End If
            End If
        Loop
    End Sub
#End Region
#Region "Processing The Chosen Roles"
    ''' <summary>
    ''' Chooses p3's tiles for the settler phase. It resets the per-phase flags and tallies the crop
    ''' types already owned. A run of rules then sets the hacienda and quarry/corn preferences,
    ''' where a later rule overwrites the flags of an earlier one. Finally it tries placements in a
    ''' fixed preference order.
    ''' </summary>
    Public Sub p3_process_settler()
        log_process_role("p3", "Settler")
        update_summary()
        p3_ai_done = False
        p3_ready_to_end_settler = False
        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        p3_chose_settler = False
        p3_manned_construction_hut = False
        p3_manned_hospice = False
        p3_manned_hacienda = False
        p3_chose_quarry = False
        p3_chose_corn = False
        p3_chose_random = False
        p3_use_hacienda = False
        ' The crop counts are rebuilt from the plantation array every phase, so they start at zero
        ' here.
        p3_num_indigo_plants = 0
        p3_num_sugar_plants = 0
        p3_num_tobacco_plants = 0
        p3_num_coffee_plants = 0

        what_plantations_available()
        update_player_turn_designations()

        '=== Choose Settler ===
        If current_role_chooser_string = "p3" Then
            p3_chose_settler = True
        End If

        '=== Does the AI Have Any Manned Buildings that lead to a Settler Choice? ===
        check_for_building(151)
        If found_building = True Then
            p3_manned_construction_hut = True
        End If
        check_for_building(231)
        If found_building = True Then
            p3_manned_hospice = True
        End If
        check_for_building(141)
        If found_building = True Then
            p3_manned_hacienda = True
        End If

        '=== Get Plantations ===
        counter1 = 0
        Do
            If plantations_p3_array(counter1) = 10 Or plantations_p3_array(counter1) = 11 Then
                p3_num_indigo_plants += 1
            End If
            If plantations_p3_array(counter1) = 20 Or plantations_p3_array(counter1) = 21 Then
                p3_num_sugar_plants += 1
            End If
            If plantations_p3_array(counter1) = 40 Or plantations_p3_array(counter1) = 41 Then
                p3_num_tobacco_plants += 1
            End If
            If plantations_p3_array(counter1) = 50 Or plantations_p3_array(counter1) = 51 Then
                p3_num_coffee_plants += 1
            End If
            counter1 += 1
        Loop Until counter1 = 12

        '=== Using the Hacienda Choice ===
        If num_plantations_p3 >= 8 And num_plantations_p3 <= 10 And p3_manned_hacienda = True Then
            chance_of_action(20)
            If chance = True Then p3_use_hacienda = True
        End If
        If num_plantations_p3 < 8 And p3_manned_hacienda = True Then
            chance_of_action(80)
            If chance = True Then p3_use_hacienda = True
        End If
        ' If the Hacienda is used, p3 is the chooser and a quarry is on offer, the pick becomes a
        ' quarry.
        If p3_use_hacienda = True And p3_chose_settler = True And quarry_available = True Then
            p3_chose_quarry = True
            p3_chose_corn = False
        End If

        '=== Add Quarry or Corn Options ===
        chance_of_action(10)
        If (p3_chose_settler = True Or p3_manned_construction_hut = True) And num_quarries_p3 = 3 And corn_available = False And quarry_available = True And chance = True Then
            p3_chose_quarry = True
            p3_chose_corn = False
        End If
        chance_of_action(40)
        If (p3_chose_settler = True Or p3_manned_construction_hut = True) And num_quarries_p3 = 2 And corn_available = False And goods_bank_array(5) > 0 And chance = True Then
            p3_chose_quarry = True
            p3_chose_corn = False
        End If
        chance_of_action(90)
        If (p3_chose_settler = True Or p3_manned_construction_hut = True) And num_quarries_p3 < 2 And corn_available = False And goods_bank_array(5) > 0 And chance = True Then
            p3_chose_quarry = True
            p3_chose_corn = False
        End If

        ' On turn one these rules override the ones above. The chooser takes a quarry on a 90
        ' draw, and a non-chooser takes corn on a 90 draw when corn is available.
        chance_of_action(90)
        If chance = True And turn_number = 1 And p3_chose_settler = True Then
            p3_chose_quarry = True
            p3_chose_corn = False
            p3_chose_random = False
        End If
        chance_of_action(90)

        If corn_available = True And chance = True And turn_number = 1 And p3_chose_settler = False Then
            p3_chose_quarry = False
            p3_chose_corn = True
            p3_chose_random = False
        End If
        chance_of_action(90)
        ' After turn one, available corn replaces any quarry pick unless a Construction Hut is
        ' manned. This rule does not depend on a draw.
        If turn_number <> 1 And corn_available = True And p3_manned_construction_hut = False Then
            p3_chose_quarry = False
            p3_chose_corn = True
            p3_chose_random = False
        End If

        '=== Establish Phase One Actions ===
        If num_plantations_p3 < 12 Then
            ' Unlike every placement below, the Hacienda draw is not gated on p3_ai_done.
            If p3_use_hacienda = True Then
                infobox_building1(p3_name & " is using the Hacienda to get a random plantation.", 141)
                draw_random_plantation_tile()
            End If
            If p3_use_hacienda = False And p3_manned_hacienda = True Then
                infobox_building1(p3_name & " is choosing NOT to use their manned Hacienda.", 141)
            End If
            ' Every placement from here on requires p3_ai_done to still be False, so the order of
            ' these blocks is the order of preference.
            If p3_chose_quarry = True And p3_chose_settler = True And p3_ai_done = False Then
                infobox_plant(p3_name & " used the Settler bonus to choose a Quarry.", 60)
                p3_place_quarry()
            End If
            If p3_chose_quarry = True And p3_chose_settler = False And p3_manned_construction_hut = True And p3_ai_done = False Then
                infobox_building1(p3_name & " used the Construction Hut to choose a Quarry.", 151)
                p3_place_quarry()
            End If
            If p3_chose_corn = True And corn_available = True And p3_ai_done = False Then
                infobox_plant(p3_name & " is choosing Corn.", 30)
                p3_place_plantation(30)
            End If

            '=== Establish Phase 2 Actions  ===
            chance_of_action(20)
            If p3_ai_done = False And indigo_available = True And p3_num_indigo_plants = 2 Then
                If chance = True Then
                    infobox_plant(p3_name & " is choosing Indigo.", 10)
                    p3_place_plantation(10)
                End If
            End If
            chance_of_action(20)
            If p3_ai_done = False And sugar_available = True And p3_num_sugar_plants = 2 Then
                If chance = True Then
                    infobox_plant(p3_name & " is choosing Sugar.", 20)
                    p3_place_plantation(20)
                End If
            End If
            If p3_ai_done = False And tobacco_available = True And p3_num_tobacco_plants < 3 Then
                infobox_plant(p3_name & " is choosing Tobacco.", 40)
                p3_place_plantation(40)
            End If
            If p3_ai_done = False And sugar_available = True And p3_num_sugar_plants < 3 Then
                infobox_plant(p3_name & " is choosing Sugar.", 20)
                p3_place_plantation(20)
            End If
            If p3_ai_done = False And coffee_available = True And p3_num_coffee_plants < 2 Then
                infobox_plant(p3_name & " is choosing Coffee.", 50)
                p3_place_plantation(50)
            End If
            If p3_ai_done = False And indigo_available = True And p3_num_indigo_plants < 3 Then
                infobox_plant(p3_name & " is choosing Indigo.", 10)
                p3_place_plantation(10)
            End If
            If p3_ai_done = False And coffee_available = True Then
                infobox_plant(p3_name & " is choosing Coffee.", 50)
                p3_place_plantation(50)
            End If
            If p3_ai_done = False And tobacco_available = True Then
                infobox_plant(p3_name & " is choosing Tobacco.", 40)
                p3_place_plantation(40)
            End If
            If p3_ai_done = False And sugar_available = True Then
                infobox_plant(p3_name & " is choosing Sugar.", 20)
                p3_place_plantation(20)
            End If
            If p3_ai_done = False And indigo_available = True Then
                infobox_plant(p3_name & " is choosing Indigo.", 10)
                p3_place_plantation(10)
            End If
        Else
            infobox_role(p3_name & " already has 12 plantations. " & p3_name & "'s turn is over.", "role_settler")
        End If
        update_all_labels()
        formtitle("p3", "Done performing the Settler role - ")
    End Sub
#End Region
    ''' <summary>
    ''' Runs p3's mayor phase. The role chooser first receives new colonists. Then every p3 colonist
    ''' is pulled back to idle and placed again one at a time by a fixed priority list, with each
    ''' placement taking one from idle_colonists_array(current_player). The idle count is indexed by
    ''' current_player while the arrays written are p3's, so current_player must refer to p3 when
    ''' this runs.
    ''' </summary>
    Public Sub p3_process_mayor()
        log_process_role("p3", "Mayor")
        update_summary()
        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        update_player_turn_designations()


        '=== Distribute 2 New Colonists ===
        If current_role_chooser_string = "p3" Then
            distribute_new_colonists()
        End If

        '=== Determine All Idle Colonists ===
        p3_remove_all_colonists_to_idle()

        '=== AI Plantation And Production Check ===
        p3_ai_done = False
        ' ===Idle Colonist and AI Check===
        If idle_colonists_array(current_player) = 0 Then p3_ai_done = True


        '=== Check Buildings In Priority Order By AI Points ===
        counter3 = 12
        Do Until counter3 = 20 Or idle_colonists_array(current_player) = 0 Or p3_ai_done = True
            If buildings_p3_array(counter3) = 410 Or buildings_p3_array(counter3) = 420 Or buildings_p3_array(counter3) = 430 Or buildings_p3_array(counter3) = 440 Or buildings_p3_array(counter3) = 450 Then
                buildings_p3_array(counter3) += 1
                idle_colonists_array(current_player) -= 1
                update_p3_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then p3_ai_done = True
            counter3 += 1
        Loop


        ' The next three scans cover slots 0 through 10 for code 350, then 330, then 360, one full
        ' pass per code, so every 350 is served before any 330.
        counter3 = 0
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p3_ai_done = True
            If buildings_p3_array(counter3) = 350 Then
                buildings_p3_array(counter3) += 1
                idle_colonists_array(current_player) -= 1
                update_p3_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then p3_ai_done = True
            counter3 += 1
        Loop

        counter3 = 0
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p3_ai_done = True
            If buildings_p3_array(counter3) = 330 Then
                buildings_p3_array(counter3) += 1
                idle_colonists_array(current_player) -= 1
                update_p3_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then p3_ai_done = True
            counter3 += 1
        Loop

        counter3 = 0
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p3_ai_done = True
            If buildings_p3_array(counter3) = 360 Then
                buildings_p3_array(counter3) += 1
                idle_colonists_array(current_player) -= 1
                update_p3_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then p3_ai_done = True
            counter3 += 1
        Loop

        'next priority for corn plantations
        num_empty_corn_plant_p3 = 0
        counter1 = 0
        Do
            If plantations_p3_array(counter1) = 30 Then
                num_empty_corn_plant_p3 += 1
            End If
            counter1 += 1
        Loop Until counter1 > 11

        If num_empty_corn_plant_p3 >= 1 And num_quarries_p3 >= 1 And idle_colonists_array(current_player) >= 2 Then
            finished = False
            ' Each inner loop runs until a slot is found or colonists run out;
            ' check_for_plantation leaves the found index in plantation_slot.
            Do Until finished = True
                check_for_plantation(30)        'Corn
                If found_plantation = True Then
                    plantations_p3_array(plantation_slot) = 31       'set corn to manned
                    idle_colonists_array(current_player) -= 1   'subtract a worker
                    update_p3_colonists()
                    finished = True
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p3_ai_done = True
                    finished = True
                End If

            Loop

            finished = False
            Do Until finished = True
                check_for_plantation(60)          'Quarry
                If found_plantation = True Then
                    plantations_p3_array(plantation_slot) = 61       'set Quarry to manned
                    idle_colonists_array(current_player) -= 1   'subtract a worker
                    update_p3_colonists()
                    finished = True
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p3_ai_done = True
                    finished = True
                End If

            Loop
        End If

        'next priority for corn plantations when at least 2 are empty
        num_empty_corn_plant_p3 = 0
        counter1 = 0
        Do
            If plantations_p3_array(counter1) = 30 Then
                num_empty_corn_plant_p3 += 1
            End If
            counter1 += 1
        Loop Until counter1 > 11

        If idle_colonists_array(current_player) >= 2 And num_empty_corn_plant_p3 >= 2 Then
            counter3 = 0
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) = 0 Or p3_ai_done = True
                check_for_plantation(30)                        'Corn
                If found_plantation = True Then
                    plantations_p3_array(plantation_slot) = 31       'set corn to manned
                    idle_colonists_array(current_player) -= 1
                    update_p3_colonists()
                End If
                If idle_colonists_array(current_player) = 0 Then p3_ai_done = True
                counter3 += 1
            Loop
        End If

        'Check For matched productions
        'if there are enough idle players
        If idle_colonists_array(current_player) >= 2 And p3_ai_done = False Then
            counter3 = 0
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) < 2 Or p3_ai_done = True
                check_for_coffee_production()                     'Coffee
                If found_coffee_match = True Then
                    p3_place_matching_production()
                End If
                If idle_colonists_array(current_player) = 0 Then p3_ai_done = True
                counter3 += 1
            Loop
        End If

        'if there are enough idle players

        If idle_colonists_array(current_player) >= 2 And p3_ai_done = False Then
            counter3 = 0
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) < 2 Or p3_ai_done = True
                check_for_tobacco_production()                     'Tobacco
                If found_tobacco_match = True Then
                    p3_place_matching_production()
                End If
                If idle_colonists_array(current_player) = 0 Then p3_ai_done = True
                counter3 += 1
            Loop
        End If
        'if there are enough idle players

        If idle_colonists_array(current_player) >= 2 And p3_ai_done = False Then
            counter3 = 0
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) < 2 Or p3_ai_done = True
                check_for_sugar_production()                     'Sugar
                If found_sugar_match = True Then
                    p3_place_matching_production()
                End If

                If idle_colonists_array(current_player) = 0 Then p3_ai_done = True
                counter3 += 1
            Loop
        End If

        'if there are enough idle players

        If idle_colonists_array(current_player) >= 2 And p3_ai_done = False Then
            counter3 = 0
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) < 2 Or p3_ai_done = True
                check_for_indigo_production()                     'Indigo
                If found_indigo_match = True Then
                    p3_place_matching_production()
                End If

                If idle_colonists_array(current_player) = 0 Then p3_ai_done = True
                counter3 += 1
            Loop
        End If

        '=== Fill in the Open Slots with What's Available Now - First Plantations then unmanned buildings ===

        'check empty corn plants
        counter3 = 0
        Do Until counter3 >= 15 Or idle_colonists_array(current_player) = 0 Or p3_ai_done = True
            check_for_plantation(30)           'Corn
            If found_plantation = True Then
                plantations_p3_array(plantation_slot) = 31      'set corn to manned
                idle_colonists_array(current_player) -= 1
                update_p3_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then p3_ai_done = True
            counter3 += 1
        Loop


        'check empty Quarry plants
        counter3 = 0
        Do Until counter3 >= 15 Or idle_colonists_array(current_player) = 0 Or p3_ai_done = True
            check_for_plantation(60)        'Quarry
            If found_plantation = True Then
                plantations_p3_array(plantation_slot) = 61       'set Quarry to manned
                idle_colonists_array(current_player) -= 1
                update_p3_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then p3_ai_done = True
            counter3 += 1
        Loop


        'check unmanned buildings
        counter3 = 0
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p3_ai_done = True
            If buildings_p3_array(counter3) = 130 Or buildings_p3_array(counter3) = 140 Or buildings_p3_array(counter3) = 150 Or buildings_p3_array(counter3) = 160 Or buildings_p3_array(counter3) = 230 Or buildings_p3_array(counter3) = 240 Or buildings_p3_array(counter3) = 250 Or buildings_p3_array(counter3) = 260 Or buildings_p3_array(counter3) = 330 Or buildings_p3_array(counter3) = 340 Or buildings_p3_array(counter3) = 350 Or buildings_p3_array(counter3) = 360 Then
                buildings_p3_array(counter3) += 1
                idle_colonists_array(current_player) -= 1
                update_p3_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then p3_ai_done = True
            counter3 += 1
        Loop

        'large and small production buildings
        counter3 = 0
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p3_ai_done = True
            If buildings_p3_array(counter3) = 110 Or buildings_p3_array(counter3) = 120 Or buildings_p3_array(counter3) = 210 Or buildings_p3_array(counter3) = 211 Or buildings_p3_array(counter3) = 212 Or buildings_p3_array(counter3) = 220 Or buildings_p3_array(counter3) = 221 Or buildings_p3_array(counter3) = 222 Or buildings_p3_array(counter3) = 310 Or buildings_p3_array(counter3) = 311 Or buildings_p3_array(counter3) = 312 Or buildings_p3_array(counter3) = 320 Or buildings_p3_array(counter3) = 321 Then
                buildings_p3_array(counter3) += 1
                idle_colonists_array(current_player) -= 1
                update_p3_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then p3_ai_done = True
            counter3 += 1
        Loop


        'lastly, fill in any remaining plantations
        If idle_colonists_array(current_player) > 0 Then
            counter3 = 0
            Do Until counter3 = 12 Or idle_colonists_array(current_player) = 0 Or p3_ai_done = True
                If plantations_p3_array(counter3) = 10 Or plantations_p3_array(counter3) = 20 Or plantations_p3_array(counter3) = 30 Or plantations_p3_array(counter3) = 40 Or plantations_p3_array(counter3) = 50 Or plantations_p3_array(counter3) = 60 Then
                    plantations_p3_array(counter3) += 1
                    idle_colonists_array(current_player) -= 1
                End If
                If idle_colonists_array(current_player) = 0 Then p3_ai_done = True
                counter3 += 1
            Loop
        Else
            p3_ai_done = True
        End If

        update_all_labels()
        ' determine_p3_mayor_phase_over runs after the labels are refreshed, so it sees every
        ' placement made above.
        determine_p3_mayor_phase_over()

        formtitle("p3", "Mayor Phase - Turn Over")
    End Sub

#End Region

End Class
