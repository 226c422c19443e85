' Automates player five's computer-controlled decisions in the Builder and Craftsman roles. It
' reads and writes Form1's shared game state: gold, supply counts, goods arrays and flag fields
' such as p5_ai_done, buyable, chance, found_plantation and found_building. Helper calls report
' their results through those shared flags, and each flag is read right after the call that sets
' it. The builder walks a fixed priority list of candidate buildings and stops at the first block
' that sets p5_ai_done. The craftsman routine grants one extra good only when player five chose
' the role, then brings the next-turn button back.
Option Explicit On

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks at most one building for player five per call, trying candidates in a fixed order.
    ''' Each block runs only while p5_ai_done is still False, so the block order is the priority
    ''' order. Every successful block below, except the large-building call, does the same steps:
    ''' announce, p5_process_building, decrement the supply slot, deduct build_final_cost from
    ''' gold_p5, set p5_ai_done and p5_built, and refresh the labels. p5_built records whether
    ''' something was really built, which can differ from p5_ai_done.
    ''' </summary>
    Public Sub p5_process_builder()
        log_process_role("p5", "Builder")
        update_summary()

        ' The next-turn button is hidden and disabled for the whole AI turn. Nothing in this
        ' method turns it back on, so it is still off when the method returns.
        next_turn_button.Enabled = False
        next_turn_button.Visible = False

        ' Both flags are reset here so results from an earlier role do not suppress this turn's
        ' decisions.
        p5_ai_done = False
        p5_built = False
        If p5_ai_done = False Then

        End If

        ' afford_large and best_building_num, which gate the large-building attempt further down,
        ' are read only after these calls.
        compute_temporary_large_building_score()
        determine_if_afford_large()
        update_player_turn_designations()

        'special initial season building
        If turn_number = 1 And current_role_chooser_string <> "p5" And p5_ai_done = False And builder_round = True Then


            'look for small plantation
            build_available_slot = 0
            ' Only on the first turn, when another player chose Builder and builder_round is set,
            ' the Small Indigo Plant is tried ahead of the large building. The slot must match the
            ' building number because the supply decrement below uses build_available_slot, and
            ' 110 pairs with slot 0.
            build_number = 110
            build_cost = 1
            ' Throughout this method, determine_if_buyable1 is used for the 1xx building numbers,
            ' determine_if_buyable2 for 2xx and determine_if_buyable3 for 3xx. The outcome is read
            ' back from buyable.
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                check_for_plantation1(10)

                ' Without a plantation reported by check_for_plantation1, the small plant is never
                ' built in this block.
                If found_plantation = True Then
                    ' If building 210 is already owned (it is announced as the Indigo Plant
                    ' further down), the build depends on chance_of_action(10). Otherwise chance
                    ' is set True and the plant is built outright.
                    check_for_building3(210)
                    If found_building = True Then
                        'random chance to build
                        chance_of_action(10)

                    Else
                        'random chance to build
                        chance = True

                    End If
                Else
                    ' chance is reset explicitly because it is a shared field and would otherwise
                    ' keep the value left by an earlier call.
                    chance = False
                End If
                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the Small Indigo Plant.", 110)

                    p5_process_building(110)


                    ' Removes one copy from the supply at this slot. Gold is charged
                    ' build_final_cost, not the build_cost passed in above.
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    ' Marking done here makes every later block, including the large-building
                    ' attempt, skip.
                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()

                Else
                End If
            End If
        End If


        'Try building big(ger) value large building
        If p5_ai_done = False And afford_large = True And best_building_num <> 999 Then
            ' Runs only when nothing has been built yet, afford_large is True and
            ' best_building_num is not 999. This block sets no flags itself, so whether the later
            ' blocks still run depends on what p5_process_building_large leaves in p5_ai_done.
            p5_process_building_large(best_building_num)
        End If

        'look for coffee roaster
        If p5_ai_done = False Then
            ' 3xx buildings take supply slots 12 to 17 in the order 310 to 360, so 320 maps to 13.
            build_available_slot = 13
            build_number = 320
            build_cost = 6
            build_name = "Coffee Roaster"
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                'random chance to plantationt
                check_for_plantation1(50)

                ' The Coffee Roaster needs only found_plantation from check_for_plantation1(50).
                ' Unlike the sugar and indigo blocks, there is no owned-building check and no
                ' random roll.
                If found_plantation = True Then
                    chance = True
                Else
                    chance = False
                End If


                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the " & build_name & ".", build_number)
                    p5_process_building(build_number)

                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()

                Else
                End If
            End If
        End If

        'look for tobacco storage
        If p5_ai_done = False Then
            ' Tobacco Storage follows the Coffee Roaster rule with check_for_plantation1(40). It
            ' ranks below the roaster only because the roaster block runs first.
            build_available_slot = 12
            build_number = 310
            build_cost = 5
            build_name = "Tobacco Storage"
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                'random chance to plantationt
                check_for_plantation1(40)

                If found_plantation = True Then
                    chance = True
                Else
                    chance = False
                End If


                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the " & build_name & ".", build_number)
                    p5_process_building(build_number)

                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()

                Else
                End If
            End If
        End If


        'look for small sugar mill
        If p5_ai_done = False Then
            ' Small Sugar Mill: with the plantation found, owning 220 drops the build to
            ' chance_of_action(10), and not owning it builds outright.
            build_available_slot = 1
            build_number = 120
            build_cost = 2
            build_name = "Small Sugar Mill"
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                'random chance to plantationt
                check_for_plantation1(20)

                If found_plantation = True Then
                    check_for_building3(220)
                    If found_building = True Then
                        'random chance to build
                        chance_of_action(10)
                    Else
                        'random chance to build
                        chance = True
                    End If
                Else
                    chance = False
                End If


                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the " & build_name & ".", build_number)
                    p5_process_building(build_number)

                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()

                Else
                End If
            End If
        End If

        'look for big sugar mill
        If p5_ai_done = False Then
            ' The Sugar Mill mirrors the small mill with a milder penalty: owning 120 still allows
            ' a chance_of_action(50) roll instead of 10.
            build_available_slot = 7
            build_number = 220
            build_cost = 4
            build_name = "Sugar Mill"
            determine_if_buyable2(build_available_slot, build_number, build_cost)
            If buyable = True Then
                'random chance to plantationt
                check_for_plantation1(20)

                If found_plantation = True Then
                    check_for_building3(120)
                    If found_building = True Then
                        'random chance to build
                        chance_of_action(50)
                    Else
                        'random chance to build
                        chance = True
                    End If
                Else
                    chance = False
                End If


                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the " & build_name & ".", build_number)
                    p5_process_building(build_number)

                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()

                Else
                End If
            End If
        End If

        'Look for small indigo plant
        If p5_ai_done = False Then
            ' Same logic as the first-turn indigo block, now reached on any turn, but only if
            ' nothing above succeeded.
            build_available_slot = 0
            build_number = 110
            build_cost = 1
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                check_for_plantation1(10)

                If found_plantation = True Then
                    check_for_building3(210)
                    If found_building = True Then
                        'random chance to build
                        chance_of_action(10)

                    Else
                        'random chance to build
                        chance = True

                    End If
                Else
                    chance = False
                End If
                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the Small Indigo Plant.", 110)

                    p5_process_building(110)


                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()

                Else
                End If
            End If
        End If


        'Look for large indigo plant
        If p5_ai_done = False Then
            ' Indigo Plant: owning 110 gives chance_of_action(60), a higher argument than the 10
            ' used for the small plant when this one is owned.
            build_available_slot = 6
            build_number = 210
            build_cost = 3
            determine_if_buyable2(build_available_slot, build_number, build_cost)
            If buyable = True Then
                check_for_plantation1(10)

                If found_plantation = True Then
                    check_for_building3(110)
                    If found_building = True Then
                        'random chance to build
                        chance_of_action(60)

                    Else
                        'random chance to build
                        chance = True

                    End If
                Else
                    chance = False
                End If
                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the Indigo Plant.", 210)
                    p5_process_building(210)

                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()

                Else
                End If
            End If
        End If


        ' Turn designations are refreshed again before the market and later blocks.
        update_player_turn_designations()

        'special builder behavior

        'look for small market
        If p5_ai_done = False Then
            ' The inner block runs only if chance_of_action(25) sets chance and player five did
            ' not pick the role.
            chance_of_action(25)
            If chance = True And current_role_chooser_string <> "p5" Then
                determine_if_buyable1(2, 130, 1)

                ' Requires at least one manned quarry and nothing built yet. The p5_built test
                ' also stops the indigo attempt below from running after a market was built here.
                If buyable = True And num_manned_quarries_p5 >= 1 And p5_built = False Then
                    infobox_building1(p5_name & " built the Small Market.", 130)

                    p5_process_building(130)

                    buildings_available_array(2) = buildings_available_array(2) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()
                End If


                ' Tried even after the market attempt; the p5_built test in its condition keeps
                ' the two from both building.
                determine_if_buyable1(0, 110, 1)

                If buyable = True And num_manned_quarries_p5 >= 1 And p5_built = False Then
                    infobox_building1(p5_name & " built the Small Indigo Plant.", 110)

                    p5_process_building(110)

                    buildings_available_array(0) = buildings_available_array(0) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()

                    p5_ai_done = True
                    p5_built = True
                End If

                ' Entering this inner block without building still sets p5_ai_done, so every later
                ' candidate and both closing fallbacks are skipped and the not-build message is
                ' shown. For example, with no manned quarry and a successful 25 roll, player five
                ' builds nothing this turn even if a Factory was buyable.
                If p5_ai_done = False And p5_built = False Then
                    p5_ai_done = True
                    p5_built = False
                End If

            End If
        End If


        ' Factory: a single chance_of_action(80) roll once it is buyable, with no other
        ' prerequisite.
        If p5_ai_done = False Then
            'look for factory
            build_available_slot = 14
            build_number = 330
            build_cost = 7
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(80)
                If chance = True Then


                    'build!
                    infobox_building1(p5_name & " built the Factory.", 330)

                    p5_process_building(330)

                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If


        ' The Harbor uses the same 80 roll as the Factory but is tried only if the Factory block
        ' did not finish the turn.
        If p5_ai_done = False Then
            'look for harbor
            build_available_slot = 16
            build_number = 350
            build_cost = 8
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(80)
                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the Harbor.", 350)
                    p5_process_building(350)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()

                Else
                End If
            End If
        End If


        If p5_ai_done = False Then
            'look for hospice
            build_available_slot = 8
            build_number = 230
            build_cost = 4
            determine_if_buyable2(build_available_slot, build_number, build_cost)

            If buyable = True Then
                ' The roll depends on plantation count: 8 or fewer uses 50, and 9 or more uses 10.
                If num_plantations_p5 <= 8 Then
                    chance_of_action(50)
                Else
                    chance_of_action(10)
                End If

                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the Hospice.", 230)
                    p5_process_building(230)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()

                Else
                End If
            End If
        End If


        ' Large Market: one chance_of_action(60) roll.
        If p5_ai_done = False Then
            'look for large market
            build_available_slot = 10
            build_number = 250
            build_cost = 5
            determine_if_buyable2(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(60)
                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the Large Market.", 250)
                    p5_process_building(250)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()

                Else
                End If
            End If
        End If

        ' Small Market again, gated only by buyable and a 60 roll, without the manned-quarry
        ' condition used in the earlier market attempt.
        If p5_ai_done = False Then
            'look for second small market
            build_available_slot = 2
            build_number = 130
            build_cost = 1
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(60)
                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the Small Market.", 130)
                    p5_process_building(130)

                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()

                Else
                End If
            End If
        End If

        If p5_ai_done = False Then
            'look for small warehouse
            build_available_slot = 5
            build_number = 160
            build_cost = 3
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                ' Owning building 260 or 261 lowers the Small Warehouse roll to 10; owning neither
                ' gives 60. This uses check_for_building, a different helper from
                ' check_for_building3 above, and both report through found_building.
                check_for_building(260)
                If found_building = True Then

                    'random chance to build
                    chance_of_action(10)
                Else
                    check_for_building(261)
                    If found_building = True Then

                        'random chance to build
                        chance_of_action(10)
                    Else

                        'random chance to build
                        chance_of_action(60)
                    End If
                End If
                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the Small Warehouse.", 160)
                    p5_process_building(160)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()

                Else
                End If
            End If
        End If

        ' Hacienda: one chance_of_action(60) roll.
        If p5_ai_done = False Then
            'look for hacienda
            build_available_slot = 3
            build_number = 140
            build_cost = 2
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(60)
                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the Hacienda.", 140)
                    p5_process_building(140)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()


                Else
                End If
            End If
        End If

        ' Wharf: one chance_of_action(50) roll.
        If p5_ai_done = False Then
            'look for wharf
            build_available_slot = 17
            build_number = 360
            build_cost = 9
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(50)
                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the Wharf.", 360)
                    p5_process_building(360)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()

                Else
                End If
            End If
        End If

        If p5_ai_done = False Then
            'look for large warehouse
            build_available_slot = 11
            build_number = 260
            build_cost = 6
            determine_if_buyable2(build_available_slot, build_number, build_cost)

            If buyable = True Then
                ' Owning 160 or 161 lowers the Large Warehouse roll to 5, otherwise it is 60,
                ' mirroring the small warehouse rule.
                check_for_building(160)
                If found_building = True Then

                    'random chance to build
                    chance_of_action(5)

                Else
                    check_for_building(161)
                    If found_building = True Then

                        'random chance to build
                        chance_of_action(5)
                    Else

                        'random chance to build
                        chance_of_action(60)
                    End If
                End If
                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the Large Warehouse.", 260)
                    p5_process_building(260)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        ' Office: one chance_of_action(30) roll.
        If p5_ai_done = False Then
            'look for office
            build_available_slot = 9
            build_number = 240
            build_cost = 5
            determine_if_buyable2(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(30)
                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the Office.", 240)
                    p5_process_building(240)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        If p5_ai_done = False Then
            'look for construction hut
            build_available_slot = 4
            build_number = 150
            build_cost = 2
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                ' Two or more quarries lower the Construction Hut roll from 30 to 5.
                If num_quarries_p5 >= 2 Then
                    'random chance to build
                    chance_of_action(5)

                Else
                    'random chance to build
                    chance_of_action(30)
                End If
                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the Construction Hut.", 150)
                    p5_process_building(150)

                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        ' The University is the last rolled candidate, with chance_of_action(20).
        If p5_ai_done = False Then
            'look for university
            build_available_slot = 15
            build_number = 340
            build_cost = 8
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(20)
                If chance = True Then
                    'build!
                    infobox_building1(p5_name & " built the University.", 340)
                    p5_process_building(340)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p5 = gold_p5 - build_final_cost

                    p5_ai_done = True
                    p5_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        'Make sure the AI doesn't sit idle
        determine_if_buyable1(2, 130, 1)
        ' Fallback for a turn where every block above declined: a Small Market is bought with no
        ' roll if it is buyable and a manned quarry exists. The p5_ai_done test keeps it from
        ' running after the skip set in the special market block.
        If buyable = True And num_manned_quarries_p5 >= 1 And p5_built = False And p5_ai_done = False Then
            infobox_building1(p5_name & " built the Small Market.", 130)

            p5_process_building(130)

            buildings_available_array(2) = buildings_available_array(2) - 1
            gold_p5 = gold_p5 - build_final_cost

            p5_ai_done = True
            p5_built = True
            update_all_labels()
        End If

        determine_if_buyable1(0, 110, 1)
        ' The second fallback, the Small Indigo Plant, runs only if the market fallback did not
        ' build, because both conditions check p5_built.
        If buyable = True And num_manned_quarries_p5 >= 1 And p5_built = False And p5_ai_done = False Then
            infobox_building1(p5_name & " built the Small Indigo Plant.", 110)

            p5_process_building(110)

            buildings_available_array(0) = buildings_available_array(0) - 1
            gold_p5 = gold_p5 - build_final_cost

            p5_ai_done = True
            p5_built = True
            update_all_labels()
        End If

        ' The message depends on p5_built rather than p5_ai_done, so the special market skip still
        ' reports that nothing was built.
        If p5_built = False Then
            infobox_role(p5_name & " has decided not to build.", "role_builder")
        End If

        formtitle("p5", "Done performing the Builder role - AI BLANK")


    End Sub

    ''' <summary>
    ''' Handles player five in the Craftsman role. The extra-good choice runs only when player five
    ''' is current_role_chooser_string. For any other player, this method only refreshes the display
    ''' and re-enables the next-turn button.
    ''' </summary>
    Public Sub p5_process_craftsman()

        log_process_role("p5", "Craftsman")
        formtitle("p5", "Craftsman Phase")


        ' Here p5_ai_done marks that the single extra good has been taken, so at most one of the
        ' five checks below applies.
        p5_ai_done = False
        update_summary()
        update_player_turn_designations()

        If current_role_chooser_string = "p5" Then
            ' determine_production is called only when player five chose the role, and it runs
            ' before the checks below that read goods_this_turn_p5_array.
            determine_production()
        End If

        If current_role_chooser_string = "p5" Then
            'make sure timing is right


            If goods_this_turn_p5_array(4) > 0 And goods_bank_array(4) > 0 And p5_ai_done = False Then
                ' Exactly one unit moves from the bank to player five, so that good's bank count
                ' plus player five's holding stays the same.
                goods_bank_array(4) = goods_bank_array(4) - 1
                goods_p5_array(4) = goods_p5_array(4) + 1
                p5_ai_done = True
                update_all_labels()
                infobox_role(p5_name & " has chosen Coffee for their extra production good.", "role_craftsman")
            End If
            If goods_this_turn_p5_array(3) > 0 And goods_bank_array(3) > 0 And p5_ai_done = False Then
                goods_bank_array(3) = goods_bank_array(3) - 1
                goods_p5_array(3) = goods_p5_array(3) + 1
                p5_ai_done = True
                update_all_labels()
                infobox_role(p5_name & " has chosen Tobacco for their extra production good.", "role_craftsman")
            End If
            If goods_this_turn_p5_array(1) > 0 And goods_bank_array(1) > 0 And p5_ai_done = False Then
                goods_bank_array(1) = goods_bank_array(1) - 1
                goods_p5_array(1) = goods_p5_array(1) + 1
                p5_ai_done = True
                update_all_labels()
                infobox_role(p5_name & " has chosen Sugar for their extra production good.", "role_craftsman")
            End If
            If goods_this_turn_p5_array(0) > 0 And goods_bank_array(0) > 0 And p5_ai_done = False Then
                goods_bank_array(0) = goods_bank_array(0) - 1
                goods_p5_array(0) = goods_p5_array(0) + 1
                p5_ai_done = True
                update_all_labels()
                infobox_role(p5_name & " has chosen Indigo for their extra production good.", "role_craftsman")
            End If
            If goods_this_turn_p5_array(2) > 0 And goods_bank_array(2) > 0 And p5_ai_done = False Then
                goods_bank_array(2) = goods_bank_array(2) - 1
                goods_p5_array(2) = goods_p5_array(2) + 1
                p5_ai_done = True
                update_all_labels()
                infobox_role(p5_name & " has chosen Corn for their extra production good.", "role_craftsman")
            End If
            If p5_ai_done = False Then
                ' Reached only when no good was taken, which means every good produced this turn
                ' has an empty bank. So the first branch fires whenever anything was produced, and
                ' the Else fires only when nothing was. For example, producing only indigo while
                ' indigo's bank is 0 gives the no-goods-available message.
                If (goods_this_turn_p5_array(0) > 0 Or goods_this_turn_p5_array(1) > 0 Or goods_this_turn_p5_array(2) > 0 Or goods_this_turn_p5_array(3) > 0 Or goods_this_turn_p5_array(4) > 0) And (goods_bank_array(0) = 0 Or goods_bank_array(1) = 0 Or goods_bank_array(2) = 0 Or goods_bank_array(3) = 0 Or goods_bank_array(4) = 0) Then
                    p5_ai_done = True
                    infobox_role("There were no goods available for " & p5_name & " to choose as the extra production good.", "role_craftsman")
                Else
                    infobox_role(p5_name & " produced no goods this turn, so no extra good will be awarded.", "role_craftsman")
                End If

            End If

        End If


        ' The button hidden during the Builder AI turn is labelled, enabled and shown here,
        ' whether or not player five chose the role.
        next_turn_button.Text = "End Craftsman Phase"
        next_turn_button.Enabled = True
        next_turn_button.Visible = True

    End Sub


End Class
