' Runs the second player's computer turn. p2_choose_role picks a role through a fixed cascade of
' rule checks and random rolls, pays the gold stacked on that role, hides the role on the board
' and hands off to the matching p2_process_* routine. p2_process_settler decides which plantation
' tile or quarry to take and places it. p2_process_mayor pulls every colonist back to idle and
' reassigns them in a fixed priority order. All three work only through shared Form1 fields
' (turn_number, role_choice, chance, found_plantation, found_building, idle_colonists_array and
' the per-player arrays), so each helper call must set the field that the next test reads.
Imports System.Data.OleDb
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " P2 Methods "

    ''' <summary>
    ''' Chooses and carries out a role for player 2, incrementing turn_number once per call before
    ''' the choice loop starts. Each candidate rule applies only while need_to_choose_random is
    ''' still True, so the first rule that fires wins and the order of the blocks is the priority
    ''' order. The surrounding While repeats the whole evaluation, with fresh random rolls, until
    ''' one of the role branches below actually takes a role whose picture is still visible.
    ''' </summary>
    Sub p2_choose_role()
        turn_number = turn_number + 1

        update_summary()

        update_player_turn_designations()
        determine_empty_colonists_slots_all()

        ' The loop ends only when a role branch below sets this flag. If the chosen role's picture
        ' is already hidden, no branch fires and every rule is re-rolled on the next pass.
        p2_finished_choosing_role = False

        While p2_finished_choosing_role = False

            ' Defaults for each pass: settler is the fallback choice, and every rule below may
            ' claim the choice only while need_to_choose_random stays True.
            role_choice = "settler"
            need_to_choose_random = True
            ' This method only sets these exclusion flags, all cleared again on every pass; it
            ' never reads them itself.
            dont_choose_settler = False
            dont_choose_mayor = False
            dont_choose_builder = False
            dont_choose_craftsman = False
            dont_choose_trader = False
            dont_choose_captain = False
            dont_choose_prospector1 = False
            dont_choose_prospector2 = False


            ' Each determine_* helper may switch its flag to True, so the flag is reset to False
            ' right before the call that decides it.
            goods_to_ship = False
            determine_goods_to_ship()

            goods_to_trade = False
            determine_goods_to_trade()

            goods_to_produce = False
            determine_production_p2()

            ' Indexes 0 to 7 of bonus_roles_array hold the gold lying on settler, mayor, builder,
            ' craftsman, trader, captain, prospector1 and prospector2, as the payout branches
            ' below show. A role with nothing to do is excluded only while its bonus is below 2.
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

            ' With 8 or more plantations, settler may be excluded, and only when its bonus is
            ' under 2 and the roll on chance succeeds.
            If num_plantations_p2 >= 8 And need_to_choose_random = True Then
                If bonus_roles_array(0) < 2 Then
                    chance_of_action(75)
                    If chance = True Then
                        dont_choose_settler = True
                    End If
                End If
            End If

            If p2_empty_colonists_slots = 0 And need_to_choose_random = True Then
                If bonus_roles_array(1) < 2 Then
                    chance_of_action(75)
                    If chance = True Then
                        dont_choose_mayor = True
                    End If
                End If
            End If

            ' Code 30 is the corn plantation, matching the Corn message in the settler routine.
            ' With exactly one plantation that is not corn and no buildings, mayor is always
            ' excluded, with no roll and no check of need_to_choose_random.
            check_for_plantation(30)
            If num_plantations_p2 = 1 And found_plantation = False And num_buildings_p2 = 0 Then
                dont_choose_mayor = True
            End If

            ' On the first turn settler is usually claimed outright, which stops every later rule
            ' from applying on this pass.
            If turn_number = 1 And need_to_choose_random = True Then
                chance_of_action(90)
                If chance = True Then
                    role_choice = "settler"
                    need_to_choose_random = False
                End If
            End If

            ' On turn 2 after a settler turn, mayor is preferred when a corn plantation exists and
            ' builder when none exists. The corn check is repeated in each block because other
            ' calls may change found_plantation in between.
            If turn_number = 2 And previous_role = "settler" And need_to_choose_random = True Then
                check_for_plantation(30)
                If found_plantation = True Then
                    chance_of_action(90)
                    If chance = True Then
                        role_choice = "mayor"
                        need_to_choose_random = False
                    End If
                End If
            End If

            If turn_number = 2 And previous_role = "settler" And need_to_choose_random = True Then
                check_for_plantation(30)
                If found_plantation = False Then
                    chance_of_action(90)
                    If chance = True Then
                        role_choice = "builder"
                        need_to_choose_random = False
                    End If
                End If
            End If

            ' Each role with a bonus of 3 or more, or 2 or more for builder, is claimed after its
            ' own fresh roll. They are tested in the order builder, captain, craftsman, mayor,
            ' settler, trader, prospector1, prospector2.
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


            ' discount1 adds 1 to the player's spending power only when player 2 is the current
            ' role chooser.
            discount1 = 0

            If current_role_chooser_string = "p2" Then
                discount1 = 1
            End If


            ' Example: 7 gold, discount 1 and 2 manned quarries give 10, so builder is taken with
            ' no roll. A total of 8 or 9 needs the roll below.
            If gold_p2 + discount1 + num_manned_quarries_p2 >= 10 Then
                If role_builder_pic.Visible = True And need_to_choose_random = True Then
                    role_choice = "builder"
                    need_to_choose_random = False
                End If
            End If

            ' discount1 is recomputed here, and the value set here is also used by the tests that
            ' follow.
            discount1 = 0

            If current_role_chooser_string = "p2" Then
                discount1 = 1
            End If


            If gold_p2 + discount1 + num_manned_quarries_p2 >= 8 Then
                chance_of_action(90)
                If chance = True And role_builder_pic.Visible = True And need_to_choose_random = True Then
                    role_choice = "builder"
                    need_to_choose_random = False
                End If
            End If

            ' A player who could afford a total of 10 or more gets chance forced to False, so the
            ' trader test below cannot fire for them. Below 10, chance is re-rolled so that trader
            ' gets its own try.
            If gold_p2 + discount1 + num_manned_quarries_p2 >= 10 Then
                chance = False
            End If

            If gold_p2 + discount1 + num_manned_quarries_p2 < 10 Then
                chance_of_action(90)
            End If

            If goods_to_trade = True And role_trader_pic.Visible = True And chance = True And need_to_choose_random = True Then
                role_choice = "trader"
                need_to_choose_random = False
            End If

            ' Captain and craftsman each get their own roll, and each is considered only if its
            ' goods flag was set earlier in this pass.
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

            ' Called after every rule has written role_choice and the exclusion flags, and before
            ' any branch below acts on them.
            ai_role_choice_maintenance()


            ' Every role branch follows the same steps: announce, mark the round flag, hide the
            ' role picture and its bonus label, pay the stacked bonus into gold_p2 and zero it,
            ' log, run the role's process routine, then end the choice loop.
            If role_choice = "settler" Then
                If role_settler_pic.Visible = True Then
                    infobox_role(p2_name & " has chosen the Settler.", "role_settler")

                    settler_round = True

                    role_settler_pic.Visible = False
                    settler_bonus_label.Visible = False

                    gold_p2 = gold_p2 + bonus_roles_array(0)
                    bonus_roles_array(0) = 0

                    log_role_chooser("p2", "Settler")
                    p2_process_settler()

                    p2_finished_choosing_role = True

                End If
            End If

            ' Turn designations are refreshed before each hand-off test, because the process
            ' routine just run may have changed whose turn it is.
            update_player_turn_designations()

            ' The hand-off to next_turn_routine happens only for settler, mayor, builder and
            ' trader, and only if the refreshed current player is still p2 and that round is
            ' active.
            If current_player_string = "p2" And settler_round = True Then
                next_turn_routine()
            End If

            If role_choice = "mayor" Then
                If role_mayor_pic.Visible = True Then
                    infobox_role(p2_name & " has chosen the Mayor.", "role_mayor")

                    mayor_round = True

                    role_mayor_pic.Visible = False
                    mayor_bonus_label.Visible = False

                    gold_p2 = gold_p2 + bonus_roles_array(1)
                    bonus_roles_array(1) = 0

                    log_role_chooser("p2", "Mayor")
                    p2_process_mayor()

                    p2_finished_choosing_role = True

                End If
            End If

            update_player_turn_designations()

            If current_player_string = "p2" And mayor_round = True Then
                next_turn_routine()
            End If

            If role_choice = "builder" Then
                If role_builder_pic.Visible = True Then
                    infobox_role(p2_name & " has chosen the Builder.", "role_builder")

                    builder_round = True

                    role_builder_pic.Visible = False
                    builder_bonus_label.Visible = False

                    gold_p2 = gold_p2 + bonus_roles_array(2)
                    bonus_roles_array(2) = 0

                    log_role_chooser("p2", "Builder")
                    p2_process_builder()

                    p2_finished_choosing_role = True

                End If
            End If

            update_player_turn_designations()

            If current_player_string = "p2" And builder_round = True Then
                next_turn_routine()
            End If

            If role_choice = "craftsman" Then
                If role_craftsman_pic.Visible = True Then
                    infobox_role(p2_name & " has chosen the Craftsman.", "role_craftsman")

                    craftsman_round = True

                    role_craftsman_pic.Visible = False
                    craftsman_bonus_label.Visible = False

                    gold_p2 = gold_p2 + bonus_roles_array(3)
                    bonus_roles_array(3) = 0

                    log_role_chooser("p2", "Craftsman")
                    p2_process_craftsman()

                    p2_finished_choosing_role = True

                End If
            End If

            If role_choice = "trader" Then
                If role_trader_pic.Visible = True Then
                    infobox_role(p2_name & " has chosen the Trader.", "role_trader")

                    trader_round = True

                    role_trader_pic.Visible = False
                    trader_bonus_label.Visible = False

                    gold_p2 = gold_p2 + bonus_roles_array(4)
                    bonus_roles_array(4) = 0

                    log_role_chooser("p2", "Trader")
                    p2_process_trader()

                    p2_finished_choosing_role = True

                End If
            End If

            update_player_turn_designations()

            If current_player_string = "p2" And trader_round = True Then
                next_turn_routine()
            End If

            If role_choice = "captain" Then
                If role_captain_pic.Visible = True Then
                    infobox_role(p2_name & " has chosen the Captain.", "role_captain")

                    ' Every player's wharf flag is cleared before the captain phase begins.
                    p1_used_wharf = False
                    p2_used_wharf = False
                    p3_used_wharf = False
                    p4_used_wharf = False
                    p5_used_wharf = False

                    captain_round = True

                    role_captain_pic.Visible = False
                    captain_bonus_label.Visible = False

                    gold_p2 = gold_p2 + bonus_roles_array(5)
                    bonus_roles_array(5) = 0

                    ' captain_bonus_taken is cleared before p2_process_captain runs.
                    captain_bonus_taken = False

                    log_role_chooser("p2", "Captain")
                    p2_process_captain()

                    p2_finished_choosing_role = True

                End If
            End If

            If role_choice = "prospector1" Then
                If role_prospector1_pic.Visible = True Then
                    infobox_role(p2_name & " has chosen the Prospector.", "role_prospector1")

                    prospector1_round = True

                    role_prospector1_pic.Visible = False
                    pros1_bonus_label.Visible = False

                    gold_p2 = gold_p2 + bonus_roles_array(6)
                    bonus_roles_array(6) = 0

                    log_role_chooser("p2", "Prospector1")
                    p2_process_prospector1()

                    p2_finished_choosing_role = True

                End If
            End If

            If role_choice = "prospector2" Then
                If role_prospector2_pic.Visible = True Then
                    ' The prospector2 branch passes the same picture key as prospector1.
                    infobox_role(p2_name & " has chosen the Prospector.", "role_prospector1")

                    prospector2_round = True

                    role_prospector2_pic.Visible = False
                    pros2_bonus_label.Visible = False

                    gold_p2 = gold_p2 + bonus_roles_array(7)
                    bonus_roles_array(7) = 0

                    log_role_chooser("p2", "Prospector2")
                    p2_process_prospector2()

                    p2_finished_choosing_role = True

                End If
            End If

        End While

    End Sub

    ''' <summary>
    ''' Performs the settler action for player 2. It resets the per-action flags, reads which tiles
    ''' are available and which buildings the player has manned, decides between quarry, corn or a
    ''' crop, and then places at most one chosen tile, plus a random one if the hacienda is used.
    ''' Because the later decision rules overwrite the earlier ones, the last matching rule decides
    ''' between quarry and corn.
    ''' </summary>
    Sub p2_process_settler()

        log_process_role("p2", "Settler")
        update_summary()

        ' p2_ai_done starts False here, and every placement test below is guarded by it being
        ' still False.
        p2_ai_done = False

        p2_ready_to_end_settler = False

        next_turn_button.Enabled = False
        next_turn_button.Visible = False

        p2_chose_settler = False
        p2_manned_construction_hut = False
        p2_manned_hospice = False
        p2_manned_hacienda = False

        p2_chose_quarry = False
        p2_chose_corn = False
        p2_chose_random = False

        p2_use_hacienda = False

        p2_num_indigo_plants = 0
        p2_num_sugar_plants = 0
        p2_num_tobacco_plants = 0
        p2_num_coffee_plants = 0

        ' This call refreshes the *_available flags, including quarry_available and
        ' corn_available, which the decisions below read.
        what_plantations_available()

        update_player_turn_designations()

        ' Only the player who chose the role gets the settler privilege, the quarry option,
        ' tracked in p2_chose_settler.
        If current_role_chooser_string = "p2" Then
            p2_chose_settler = True
        End If

        ' check_for_building reports through the shared found_building field, so each result is
        ' read immediately after its call. Code 151 is the Construction Hut and 141 is the
        ' Hacienda, as the later messages show.
        check_for_building(151)
        If found_building = True Then
            p2_manned_construction_hut = True
        End If

        check_for_building(231)
        If found_building = True Then
            p2_manned_hospice = True
        End If

        check_for_building(141)
        If found_building = True Then
            p2_manned_hacienda = True
        End If

        ' Counts each crop over all 12 plantation slots, with each crop code counted whether it
        ' ends in 0 or in 1. Example: codes 10, 11 and 40 give 2 indigo and 1 tobacco.
        For counter1 = 0 To 11
            If plantations_p2_array(counter1) = 10 Or plantations_p2_array(counter1) = 11 Then
                p2_num_indigo_plants = p2_num_indigo_plants + 1
            End If

            If plantations_p2_array(counter1) = 20 Or plantations_p2_array(counter1) = 21 Then
                p2_num_sugar_plants = p2_num_sugar_plants + 1
            End If

            If plantations_p2_array(counter1) = 40 Or plantations_p2_array(counter1) = 41 Then
                p2_num_tobacco_plants = p2_num_tobacco_plants + 1
            End If

            If plantations_p2_array(counter1) = 50 Or plantations_p2_array(counter1) = 51 Then
                p2_num_coffee_plants = p2_num_coffee_plants + 1
            End If
        Next

        ' A manned hacienda is used on a roll that is less likely at 8 to 10 plantations than
        ' under 8. At 11 or more it is never used, because neither test covers it.
        If num_plantations_p2 >= 8 And num_plantations_p2 <= 10 And p2_manned_hacienda = True Then
            chance_of_action(20)
            If chance = True Then
                p2_use_hacienda = True
            End If
        End If

        If num_plantations_p2 < 8 And p2_manned_hacienda = True Then
            chance_of_action(80)
            If chance = True Then
                p2_use_hacienda = True
            End If
        End If

        ' Using the hacienda as the role chooser leads to choosing a quarry when one is available.
        If p2_use_hacienda = True And p2_chose_settler = True And quarry_available = True Then
            p2_chose_quarry = True
            p2_chose_corn = False
        End If

        ' Quarry rules depend on how many quarries the player already has, 3, 2 or fewer than 2,
        ' and each applies only when corn is not available. The rules for 2 or fewer check
        ' goods_bank_array(5) instead of quarry_available.
        chance_of_action(10)
        If (p2_chose_settler = True Or p2_manned_construction_hut = True) _
            And num_quarries_p2 = 3 And corn_available = False And quarry_available = True And chance = True Then
            p2_chose_quarry = True
            p2_chose_corn = False
        End If

        chance_of_action(40)
        If (p2_chose_settler = True Or p2_manned_construction_hut = True) _
            And num_quarries_p2 = 2 And corn_available = False And goods_bank_array(5) > 0 And chance = True Then
            p2_chose_quarry = True
            p2_chose_corn = False
        End If

        chance_of_action(90)
        If (p2_chose_settler = True Or p2_manned_construction_hut = True) _
            And num_quarries_p2 < 2 And corn_available = False _
            And goods_bank_array(5) > 0 And chance = True Then
            p2_chose_quarry = True
            p2_chose_corn = False
        End If

        ' On turn 1, the role chooser usually takes a quarry, while other players usually take
        ' corn if corn is available.
        chance_of_action(90)
        If chance = True And turn_number = 1 And p2_chose_settler = True Then
            p2_chose_quarry = True
            p2_chose_corn = False
            p2_chose_random = False
        End If

        chance_of_action(90)
        If corn_available = True And chance = True And turn_number = 1 And p2_chose_settler = False Then
            p2_chose_quarry = False
            p2_chose_corn = True
            p2_chose_random = False
        End If

        chance_of_action(90)
        ' After turn 1, available corn replaces any earlier quarry decision unless the player has
        ' a manned Construction Hut. This rule does not read chance.
        If turn_number <> 1 And corn_available = True And p2_manned_construction_hut = False Then
            p2_chose_quarry = False
            p2_chose_corn = True
            p2_chose_random = False
        End If


        ' Placement happens only below the 12-slot limit that the plantation arrays allow.
        If num_plantations_p2 < 12 Then

            ' The hacienda draw is not guarded by p2_ai_done, so a normal choice can still follow
            ' it in the same action.
            If p2_use_hacienda = True Then
                infobox_building1(p2_name & " is using the Hacienda to get a random plantation.", 141)
                draw_random_plantation_tile()
            End If

            If p2_use_hacienda = False And p2_manned_hacienda = True Then
                infobox_building1(p2_name & " is choosing NOT to use their manned Hacienda.", 141)
            End If

            ' The quarry is taken through the settler privilege if the player chose the role,
            ' otherwise through a manned Construction Hut.
            If p2_chose_quarry = True And p2_chose_settler = True And p2_ai_done = False Then
                infobox_plant(p2_name & " used the Settler bonus to choose a Quarry.", 60)
                p2_place_quarry()
            End If

            If p2_chose_quarry = True And p2_chose_settler = False And p2_manned_construction_hut = True And p2_ai_done = False Then
                infobox_building1(p2_name & " used the Construction Hut to choose a Quarry.", 151)
                p2_place_quarry()
            End If

            If p2_chose_corn = True And corn_available = True And p2_ai_done = False Then
                infobox_plant(p2_name & " is choosing Corn.", 30)
                p2_place_plantation(30)
            End If

            ' Indigo or sugar is topped up with a random roll when the player has exactly 2 of
            ' that crop, before the fixed preferences below.
            chance_of_action(20)
            If p2_ai_done = False And indigo_available = True And p2_num_indigo_plants = 2 And chance = True Then
                infobox_plant(p2_name & " is choosing Indigo.", 10)
                p2_place_plantation(10)
            End If

            chance_of_action(20)
            If p2_ai_done = False And sugar_available = True And p2_num_sugar_plants = 2 And chance = True Then
                infobox_plant(p2_name & " is choosing Sugar.", 20)
                p2_place_plantation(20)
            End If


            ' Fixed preference order: tobacco under 3, sugar under 3, coffee under 2, indigo under
            ' 3, then any available coffee, tobacco, sugar or indigo. Each test runs only while
            ' p2_ai_done is still False, so their order is the order of preference.
            If p2_ai_done = False And tobacco_available = True And p2_num_tobacco_plants < 3 Then
                infobox_plant(p2_name & " is choosing Tobacco.", 40)
                p2_place_plantation(40)
            End If

            If p2_ai_done = False And sugar_available = True And p2_num_sugar_plants < 3 Then
                infobox_plant(p2_name & " is choosing Sugar.", 20)
                p2_place_plantation(20)
            End If

            If p2_ai_done = False And coffee_available = True And p2_num_coffee_plants < 2 Then
                infobox_plant(p2_name & " is choosing Coffee.", 50)
                p2_place_plantation(50)
            End If

            If p2_ai_done = False And indigo_available = True And p2_num_indigo_plants < 3 Then
                infobox_plant(p2_name & " is choosing Indigo.", 10)
                p2_place_plantation(10)
            End If


            If p2_ai_done = False And coffee_available = True Then
                infobox_plant(p2_name & " is choosing Coffee.", 50)
                p2_place_plantation(50)
            End If

            If p2_ai_done = False And tobacco_available = True Then
                infobox_plant(p2_name & " is choosing Tobacco.", 40)
                p2_place_plantation(40)
            End If

            If p2_ai_done = False And sugar_available = True Then
                infobox_plant(p2_name & " is choosing Sugar.", 20)
                p2_place_plantation(20)
            End If

            If p2_ai_done = False And indigo_available = True Then
                infobox_plant(p2_name & " is choosing Indigo.", 10)
                p2_place_plantation(10)
            End If

        Else
            infobox_role(p2_name & " already has 12 plantations. " & p2_name & "'s turn is over.", "role_settler")
        End If


        ' Labels are refreshed once, after every placement has been made.
        update_all_labels()

        formtitle("p2", "Done performing the Settler role - ")
    End Sub

    ''' <summary>
    ''' Performs the mayor action for player 2. It returns all of the player's colonists to idle,
    ''' then spends them one at a time in a fixed priority order: buildings with certain codes, corn
    ''' paired with a quarry, corn, crop-and-production matches, quarries, more building codes and
    ''' finally any empty plantation. Placing a colonist always adds 1 to the slot's code and
    ''' subtracts 1 from idle_colonists_array(current_player), so a code ending in 0 marks an empty
    ''' slot. Every loop also stops once p2_ai_done is set or the idle count reaches 0.
    ''' </summary>
    Sub p2_process_mayor()

        log_process_role("p2", "Mayor")
        update_summary()

        next_turn_button.Enabled = False
        next_turn_button.Visible = False

        update_player_turn_designations()

        ' New colonists are given out only when player 2 is the role chooser, and this happens
        ' before the colonists are pulled back, so they join the idle pool.
        If current_role_chooser_string = "p2" Then
            distribute_new_colonists()
        End If

        ' Every colonist is returned to idle first so that the whole placement below starts from
        ' empty slots.
        p2_remove_all_colonists_to_idle()

        p2_ai_done = False

        ' idle_colonists_array is indexed by current_player, which relies on the turn designation
        ' refreshed above pointing at player 2.
        If idle_colonists_array(current_player) = 0 Then
            p2_ai_done = True
        End If

        ' Only building slots 12 to 19 are scanned here. Each empty building with code 410, 420,
        ' 430, 440 or 450 gets one colonist.
        counter3 = 12
        Do Until counter3 = 20 Or idle_colonists_array(current_player) = 0 Or p2_ai_done = True
            If buildings_p2_array(counter3) = 410 Or buildings_p2_array(counter3) = 420 Or buildings_p2_array(counter3) = 430 _
                Or buildings_p2_array(counter3) = 440 Or buildings_p2_array(counter3) = 450 Then
                buildings_p2_array(counter3) = buildings_p2_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p2_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then
                p2_ai_done = True
            End If
            counter3 = counter3 + 1
        Loop


        ' Building codes 350, 330 and 360 are filled in that order, each in its own pass. These
        ' loops stop when counter3 reaches 11, so slot 11 is not scanned.
        counter3 = 0
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p2_ai_done = True
            If buildings_p2_array(counter3) = 350 Then
                buildings_p2_array(counter3) = buildings_p2_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p2_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then
                p2_ai_done = True
            End If
            counter3 = counter3 + 1
        Loop

        counter3 = 0
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p2_ai_done = True
            If buildings_p2_array(counter3) = 330 Then
                buildings_p2_array(counter3) = buildings_p2_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p2_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then
                p2_ai_done = True
            End If
            counter3 = counter3 + 1
        Loop


        counter3 = 0
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p2_ai_done = True
            If buildings_p2_array(counter3) = 360 Then
                buildings_p2_array(counter3) = buildings_p2_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p2_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then
                p2_ai_done = True
            End If
            counter3 = counter3 + 1
        Loop

        ' Empty corn plantations (code 30) are counted again because the loops above do not touch
        ' plantations.
        num_empty_corn_plant_p2 = 0

        For counter1 = 0 To 11
            If plantations_p2_array(counter1) = 30 Then
                num_empty_corn_plant_p2 = num_empty_corn_plant_p2 + 1
            End If
        Next

        ' With at least one empty corn, at least one quarry and 2 or more idle colonists, one corn
        ' (30 becomes 31) is manned, then one quarry (60 becomes 61). Each inner loop exits once a
        ' colonist is placed or the idle count reaches 0.
        If num_empty_corn_plant_p2 >= 1 And num_quarries_p2 >= 1 And idle_colonists_array(current_player) >= 2 Then

            finished = False


            While finished = False
                check_for_plantation(30)
                If found_plantation = True Then
                    plantations_p2_array(plantation_slot) = 31
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                    update_p2_colonists()
                    finished = True
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p2_ai_done = True
                    finished = True
                End If
            End While


            finished = False


            While finished = False
                check_for_plantation(60)
                If found_plantation = True Then
                    plantations_p2_array(plantation_slot) = 61
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                    update_p2_colonists()
                    finished = True
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p2_ai_done = True
                    finished = True
                End If
            End While
        End If

        ' Corn is recounted after the pairing above, which may have manned one corn.
        num_empty_corn_plant_p2 = 0

        For counter1 = 0 To 11
            If plantations_p2_array(counter1) = 30 Then
                num_empty_corn_plant_p2 = num_empty_corn_plant_p2 + 1
            End If
        Next

        ' With 2 or more empty corn and 2 or more idle colonists, up to 15 attempts each man one
        ' more empty corn.
        If idle_colonists_array(current_player) >= 2 And num_empty_corn_plant_p2 >= 2 Then
            counter3 = 0
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) = 0 Or p2_ai_done = True
                check_for_plantation(30)
                If found_plantation = True Then
                    plantations_p2_array(plantation_slot) = 31
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                    update_p2_colonists()
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p2_ai_done = True
                End If
                counter3 = counter3 + 1
            Loop
        End If


        ' Each crop, in the order coffee, tobacco, sugar, indigo, is matched with its production
        ' building while 2 or more colonists remain. A single match is expected to use 2
        ' colonists, and each crop gets at most 15 attempts.
        If idle_colonists_array(current_player) >= 2 And p2_ai_done = False Then

            counter3 = 0
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) < 2 Or p2_ai_done = True
                check_for_coffee_production()
                If found_coffee_match = True Then
                    p2_place_matching_production()
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p2_ai_done = True
                End If
                counter3 = counter3 + 1
            Loop
        End If

        If idle_colonists_array(current_player) >= 2 And p2_ai_done = False Then

            counter3 = 0
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) < 2 Or p2_ai_done = True
                check_for_tobacco_production()
                If found_tobacco_match = True Then
                    p2_place_matching_production()
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p2_ai_done = True
                End If
                counter3 = counter3 + 1
            Loop
        End If

        If idle_colonists_array(current_player) >= 2 And p2_ai_done = False Then
            counter3 = 0
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) < 2 Or p2_ai_done = True
                check_for_sugar_production()
                If found_sugar_match = True Then
                    p2_place_matching_production()
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p2_ai_done = True
                End If
                counter3 = counter3 + 1
            Loop
        End If

        If idle_colonists_array(current_player) >= 2 And p2_ai_done = False Then

            counter3 = 0
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) < 2 Or p2_ai_done = True
                check_for_indigo_production()
                If found_indigo_match = True Then
                    p2_place_matching_production()
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p2_ai_done = True
                End If
                counter3 = counter3 + 1
            Loop

        End If


        ' Leftover colonists go first to any remaining empty corn, then to empty quarries, with up
        ' to 15 attempts each.
        counter3 = 0
        Do Until counter3 >= 15 Or idle_colonists_array(current_player) = 0 Or p2_ai_done = True
            check_for_plantation(30)
            If found_plantation = True Then
                plantations_p2_array(plantation_slot) = 31
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p2_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then
                p2_ai_done = True
            End If
            counter3 = counter3 + 1
        Loop


        counter3 = 0
        Do Until counter3 >= 15 Or idle_colonists_array(current_player) = 0 Or p2_ai_done = True
            check_for_plantation(60)
            If found_plantation = True Then
                plantations_p2_array(plantation_slot) = 61
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p2_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then
                p2_ai_done = True
            End If
            counter3 = counter3 + 1
        Loop

        ' Then one colonist goes to each building in slots 0 to 10 whose code is in this list. One
        ' pass adds at most one colonist per slot.
        counter3 = 0
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p2_ai_done = True
            If buildings_p2_array(counter3) = 130 Or buildings_p2_array(counter3) = 140 Or buildings_p2_array(counter3) = 150 _
                Or buildings_p2_array(counter3) = 160 Or buildings_p2_array(counter3) = 230 Or buildings_p2_array(counter3) = 240 _
                Or buildings_p2_array(counter3) = 250 Or buildings_p2_array(counter3) = 260 Or buildings_p2_array(counter3) = 330 _
                Or buildings_p2_array(counter3) = 340 Or buildings_p2_array(counter3) = 350 Or buildings_p2_array(counter3) = 360 Then
                buildings_p2_array(counter3) = buildings_p2_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p2_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then
                p2_ai_done = True
            End If
            counter3 = counter3 + 1
        Loop

        ' This list also includes codes ending in 1 or 2. Example: a slot holding 210 becomes 211
        ' in this pass and is not revisited, while a slot already at 211 becomes 212.
        counter3 = 0
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p2_ai_done = True
            If buildings_p2_array(counter3) = 110 Or buildings_p2_array(counter3) = 120 Or buildings_p2_array(counter3) = 210 _
                Or buildings_p2_array(counter3) = 211 Or buildings_p2_array(counter3) = 212 Or buildings_p2_array(counter3) = 220 _
                Or buildings_p2_array(counter3) = 221 Or buildings_p2_array(counter3) = 222 Or buildings_p2_array(counter3) = 310 _
                Or buildings_p2_array(counter3) = 311 Or buildings_p2_array(counter3) = 312 Or buildings_p2_array(counter3) = 320 _
                Or buildings_p2_array(counter3) = 321 Then
                buildings_p2_array(counter3) = buildings_p2_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p2_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then
                p2_ai_done = True
            End If
            counter3 = counter3 + 1
        Loop


        ' Anything left goes to each empty plantation code (10, 20, 30, 40, 50 or 60) in slot
        ' order, one per slot. This loop does not call update_p2_colonists; the display is
        ' refreshed only by update_all_labels below.
        If idle_colonists_array(current_player) > 0 Then
            counter3 = 0
            Do Until counter3 = 12 Or idle_colonists_array(current_player) = 0 Or p2_ai_done = True
                If plantations_p2_array(counter3) = 10 Or plantations_p2_array(counter3) = 20 Or plantations_p2_array(counter3) = 30 _
                    Or plantations_p2_array(counter3) = 40 Or plantations_p2_array(counter3) = 50 Or plantations_p2_array(counter3) = 60 Then
                    plantations_p2_array(counter3) = plantations_p2_array(counter3) + 1
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p2_ai_done = True
                End If
                counter3 = counter3 + 1
            Loop
        Else
            p2_ai_done = True
        End If


        update_all_labels()

        ' The decision on whether the mayor phase is over is made after every placement is done
        ' and the labels are refreshed.
        determine_p2_mayor_phase_over()


        formtitle("p2", "Mayor Phase - Turn Over")
    End Sub

#End Region


End Class
