' Runs the computer player's Builder and Craftsman turns by reading and writing form-wide game
' state. The Builder turn walks a fixed list of candidate buildings. For each one it loads the
' shared build_available_slot, build_number and build_cost fields and calls a determine_if_buyable
' helper, which sets buyable. Plantation and building checks, or a chance_of_action roll, then set
' chance. A purchase updates the supply count and gold and sets p2_ai_done, and that flag blocks
' every later candidate. The Craftsman turn runs production only when p2 chose the role, then
' gives at most one extra good in a fixed priority order. Each helper leaves its result in a
' shared flag that is read straight after the call, so the order of calls matters.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'score of 999 means no large buildings are left.
    'afford large is the determiniation of whether player 2 can afford an empty large building, large buildings with production buildings
    ''' <summary>
    ''' This is the computer's Builder turn. It tries one building after another in a fixed order of
    ''' preference, using random rolls, and buys at most one.
    ''' </summary>
    Sub p2_process_builder()
        ' The Next Turn button is disabled and hidden so the human cannot advance while the
        ' computer decides; this method never shows it again.
        log_process_role("p2", "Builder")
        update_summary()
        Next_Turn_Button.Enabled = False
        Next_Turn_Button.Visible = False
        ' Both flags start each Builder turn false. p2_ai_done gates every candidate block below.
        ' p2_built records whether a purchase really happened, which matters because the fallback
        ' block can set p2_ai_done without buying anything.
        p2_ai_done = False
        p2_built = False
        If p2_ai_done = False Then
        End If
        ' These two calls must run before the large-building test further down, which reads
        ' best_building_num and afford_large.
        compute_temporary_large_building_score()
        determine_if_afford_large()
        update_player_turn_designations()
        'build small indigo the first turn
        If turn_number = 1 And current_role_chooser_string <> "p2" And p2_ai_done = False And builder_round = True Then
            ' Each candidate block loads the shared slot, building number and listed cost fields
            ' first, because the buyable helper and the supply decrement both read them.
            build_available_slot = 0
            build_number = 110
            build_cost = 1
            ' Building numbers in the 100s use determine_if_buyable1, the 200s use
            ' determine_if_buyable2 and the 300s use determine_if_buyable3.
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                ' Without plantation 10 the chance is forced false, so there is no build. With it,
                ' a 10% roll applies if building 210 (Indigo Plant) is already owned; otherwise
                ' the build is certain.
                check_for_plantation1(10)
                If found_plantation = True Then
                    check_for_building3(210)
                    If found_building = True Then
                        chance_of_action(10)
                    Else
                        chance = True
                    End If
                Else
                    chance = False
                End If
                If chance = True Then
                    Infobox_Building1(p2_name & " built the Small Indigo Plant.", 110)
                    p2_process_building(110)
                    ' The supply at this slot drops by one. The gold deducted is build_final_cost
                    ' as left by the buyable helper, not the listed build_cost passed in.
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    ' Setting p2_ai_done here makes every later "If p2_ai_done = False" block
                    ' skip, so at most one building is bought in the normal path.
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        'if nothing was built yet, build the best large building if it is affordable
        If p2_ai_done = False And afford_large = True And best_building_num <> 999 Then
            p2_process_building_large(best_building_num)
        End If
        'build coffee roaster if available
        If p2_ai_done = False Then
            ' Coffee Roaster has no random roll: it is bought whenever it is buyable and
            ' plantation 50 is present. build_name is set so the shared message line can name it.
            build_available_slot = 13
            build_number = 320
            build_cost = 6
            build_name = "Coffee Roaster"
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                check_for_plantation1(50)
                If found_plantation = True Then
                    chance = True
                Else
                    chance = False
                End If
                If chance = True Then
                    Infobox_Building1(p2_name & " built the " & build_name & ".", build_number)
                    p2_process_building(build_number)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        'build tobacco storage if available
        If p2_ai_done = False Then
            ' Tobacco Storage follows the same rule as the roaster, keyed on plantation 40 and
            ' with no roll.
            build_available_slot = 12
            build_number = 310
            build_cost = 5
            build_name = "Tobacco Storage"
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                check_for_plantation1(40)
                If found_plantation = True Then
                    chance = True
                Else
                    chance = False
                End If
                If chance = True Then
                    Infobox_Building1(p2_name & " built the " & build_name & ".", build_number)
                    p2_process_building(build_number)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        ' Small Sugar Mill needs plantation 20. It is certain unless building 220 (Sugar Mill) is
        ' already owned, in which case the roll is 10%.
        If p2_ai_done = False Then
            build_available_slot = 1
            build_number = 120
            build_cost = 2
            build_name = "Small Sugar Mill"
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                check_for_plantation1(20)
                If found_plantation = True Then
                    check_for_building3(220)
                    If found_building = True Then
                        chance_of_action(10)
                    Else
                        chance = True
                    End If
                Else
                    chance = False
                End If
                If chance = True Then
                    Infobox_Building1(p2_name & " built the " & build_name & ".", build_number)
                    p2_process_building(build_number)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        'build sugar mill if available if there is a free plantation
        If p2_ai_done = False Then
            ' Sugar Mill is tried only when the small mill was not bought just above. It is
            ' certain without building 120, otherwise a 50% roll.
            build_available_slot = 7
            build_number = 220
            build_cost = 4
            build_name = "Sugar Mill"
            determine_if_buyable2(build_available_slot, build_number, build_cost)
            If buyable = True Then
                check_for_plantation1(20)
                If found_plantation = True Then
                    check_for_building3(120)
                    If found_building = True Then
                        chance_of_action(50)
                    Else
                        chance = True
                    End If
                Else
                    chance = False
                End If
                If chance = True Then
                    Infobox_Building1(p2_name & " built the " & build_name & ".", build_number)
                    p2_process_building(build_number)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        ' This is the same Small Indigo test as the first-turn block, but for any turn. If that
        ' block already built, p2_ai_done skips this one.
        If p2_ai_done = False Then
            build_available_slot = 0
            build_number = 110
            build_cost = 1
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                check_for_plantation1(10)
                If found_plantation = True Then
                    check_for_building3(210)
                    If found_building = True Then
                        chance_of_action(10)
                    Else
                        chance = True
                    End If
                Else
                    chance = False
                End If
                If chance = True Then
                    Infobox_Building1(p2_name & " built the Small Indigo Plant.", 110)
                    p2_process_building(110)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        'build indigo plant if available and chance of action is right
        If p2_ai_done = False Then
            ' Indigo Plant needs plantation 10. It is certain without building 110, otherwise a
            ' 60% roll.
            build_available_slot = 6
            build_number = 210
            build_cost = 3
            determine_if_buyable2(build_available_slot, build_number, build_cost)
            If buyable = True Then
                check_for_plantation1(10)
                If found_plantation = True Then
                    check_for_building3(110)
                    If found_building = True Then
                        chance_of_action(60)
                    Else
                        chance = True
                    End If
                Else
                    chance = False
                End If
                If chance = True Then
                    Infobox_Building1(p2_name & " built the Indigo Plant.", 210)
                    p2_process_building(210)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        ' Player designations are refreshed again before the fallback and the general list, since
        ' a purchase above may have changed them.
        update_player_turn_designations()
        'If the computer still did not build anything.
        If p2_ai_done = False Then
            ' Fallback when no production building was bought: a 25% roll, and only when p2 is not
            ' the role chooser. On success it tries the Small Market, then the Small Indigo Plant,
            ' and each needs at least one manned quarry.
            chance_of_action(25)
            If chance = True And current_role_chooser_string <> "p2" Then
                ' Literal slot, number and cost are passed here instead of the shared fields, so
                ' buildings_available_array is indexed with the same literal slot below.
                determine_if_buyable1(2, 130, 1)
                If buyable = True And num_manned_quarries_p2 >= 1 And p2_built = False Then
                    Infobox_Building1(p2_name & " built the Small Market.", 130)
                    p2_process_building(130)
                    buildings_available_array(2) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                End If
                ' The p2_built test in the next condition stops this second purchase once the
                ' Small Market was bought just above.
                determine_if_buyable1(0, 110, 1)
                If buyable = True And num_manned_quarries_p2 >= 1 And p2_built = False Then
                    Infobox_Building1(p2_name & " built the Small Indigo Plant.", 110)
                    p2_process_building(110)
                    buildings_available_array(0) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                    p2_ai_done = True
                    p2_built = True
                End If
                ' If the 25% roll succeeded but neither building could be bought, p2_ai_done is
                ' still set true. That skips the whole list below and the last-resort attempts, so
                ' the turn ends with no build.
                If p2_ai_done = False And p2_built = False Then
                    p2_ai_done = True
                    p2_built = False
                End If
            End If
        End If


        'build factory if available
        If p2_ai_done = False Then
            ' From here on each candidate is a plain roll, tried in order. Because each one runs
            ' only if every earlier one failed, real odds shrink down the list. For example, if
            ' both are buyable, Factory wins 80%, and Harbor is bought only 20% × 80% = 16% of the
            ' time.
            build_available_slot = 14
            build_number = 330
            build_cost = 7
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(80)
                If chance = True Then
                    Infobox_Building1(p2_name & " built the Factory.", 330)
                    p2_process_building(330)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        'build harbor if available
        If p2_ai_done = False Then
            ' Harbor uses the same 80% roll as the Factory, but is only reached if the Factory was
            ' not bought.
            build_available_slot = 16
            build_number = 350
            build_cost = 8
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(80)
                If chance = True Then
                    Infobox_Building1(p2_name & " built the Harbor.", 350)
                    p2_process_building(350)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        'build hospice if available
        '50% chance with at most 8 plantations, otherwise 10% chance
        If p2_ai_done = False Then
            build_available_slot = 8
            build_number = 230
            build_cost = 4
            determine_if_buyable2(build_available_slot, build_number, build_cost)
            If buyable = True Then
                ' num_plantations_p2 counts all of p2's plantations here, not only the manned
                ' ones.
                If num_plantations_p2 <= 8 Then
                    chance_of_action(50)
                Else
                    chance_of_action(10)
                End If
                If chance = True Then
                    Infobox_Building1(p2_name & " built the Hospice.", 230)
                    p2_process_building(230)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        'build large market if available
        If p2_ai_done = False Then
            ' Large Market is a 60% roll with no ownership checks.
            build_available_slot = 10
            build_number = 250
            build_cost = 5
            determine_if_buyable2(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(60)
                If chance = True Then
                    Infobox_Building1(p2_name & " built the Large Market.", 250)
                    p2_process_building(250)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        'build small market if available
        If p2_ai_done = False Then
            ' Small Market is tried after the Large Market with its own 60% roll, so both can be
            ' buyable while only one is bought.
            build_available_slot = 2
            build_number = 130
            build_cost = 1
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(60)
                If chance = True Then
                    Infobox_Building1(p2_name & " built the Small Market.", 130)
                    p2_process_building(130)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        'build small warehouse if available
        If p2_ai_done = False Then
            build_available_slot = 5
            build_number = 160
            build_cost = 3
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                ' Small Warehouse drops to a 10% roll when building 260 or 261 is already owned;
                ' otherwise it is 60%.
                check_for_building(260)
                If found_building = True Then
                    chance_of_action(10)
                Else
                    check_for_building(261)
                    If found_building = True Then
                        chance_of_action(10)
                    Else
                        chance_of_action(60)
                    End If
                End If
                If chance = True Then
                    Infobox_Building1(p2_name & " built the Small Warehouse.", 160)
                    p2_process_building(160)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        'build hacienda if available
        If p2_ai_done = False Then
            ' Hacienda is a 60% roll with no ownership checks.
            build_available_slot = 3
            build_number = 140
            build_cost = 2
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(60)
                If chance = True Then
                    Infobox_Building1(p2_name & " built the Hacienda.", 140)
                    p2_process_building(140)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        'build wharf if available
        If p2_ai_done = False Then
            ' Wharf is a 50% roll with no ownership checks.
            build_available_slot = 17
            build_number = 360
            build_cost = 9
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(50)
                If chance = True Then
                    Infobox_Building1(p2_name & " built the Wharf.", 360)
                    p2_process_building(360)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        'build large warehouse if available
        If p2_ai_done = False Then
            build_available_slot = 11
            build_number = 260
            build_cost = 6
            determine_if_buyable2(build_available_slot, build_number, build_cost)
            If buyable = True Then
                ' The Large Warehouse mirrors the small-warehouse test. It drops to 5% when
                ' building 160 or 161 is owned, otherwise 60%.
                check_for_building(160)
                If found_building = True Then
                    chance_of_action(5)
                Else
                    check_for_building(161)
                    If found_building = True Then
                        chance_of_action(5)
                    Else
                        chance_of_action(60)
                    End If
                End If
                If chance = True Then
                    Infobox_Building1(p2_name & " built the Large Warehouse.", 260)
                    p2_process_building(260)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        'build office if available
        If p2_ai_done = False Then
            ' Office is a 30% roll.
            build_available_slot = 9
            build_number = 240
            build_cost = 5
            determine_if_buyable2(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(30)
                If chance = True Then
                    Infobox_Building1(p2_name & " built the Office.", 240)
                    p2_process_building(240)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        'build construction hut if available; less likely if the player already has at least 2 quarries
        If p2_ai_done = False Then
            build_available_slot = 4
            build_number = 150
            build_cost = 2
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                ' In numbers: 5% with two or more quarries, 30% otherwise.
                If num_quarries_p2 >= 2 Then
                    chance_of_action(5)
                Else
                    chance_of_action(30)
                End If
                If chance = True Then
                    Infobox_Building1(p2_name & " built the Construction Hut.", 150)
                    p2_process_building(150)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        'build university if available
        If p2_ai_done = False Then
            ' University is last in the list and the least likely, with a 20% roll.
            build_available_slot = 15
            build_number = 340
            build_cost = 8
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(20)
                If chance = True Then
                    Infobox_Building1(p2_name & " built the University.", 340)
                    p2_process_building(340)
                    buildings_available_array(build_available_slot) -= 1
                    gold_p2 = gold_p2 - build_final_cost
                    p2_ai_done = True
                    p2_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        ' Last resort with no roll and no role-chooser test: Small Market, then Small Indigo
        ' Plant, each needing a manned quarry. Both are skipped when p2_ai_done is already true,
        ' including when the fallback forced it true without building.
        determine_if_buyable1(2, 130, 1)
        If buyable = True And num_manned_quarries_p2 >= 1 And p2_built = False And p2_ai_done = False Then
            Infobox_Building1(p2_name & " built the Small Market.", 130)
            p2_process_building(130)
            buildings_available_array(2) -= 1
            gold_p2 = gold_p2 - build_final_cost
            p2_ai_done = True
            p2_built = True
            update_all_labels()
        End If
        determine_if_buyable1(0, 110, 1)
        If buyable = True And num_manned_quarries_p2 >= 1 And p2_built = False And p2_ai_done = False Then
            Infobox_Building1(p2_name & " built the Small Indigo Plant.", 110)
            p2_process_building(110)
            buildings_available_array(0) -= 1
            gold_p2 = gold_p2 - build_final_cost
            p2_ai_done = True
            p2_built = True
            update_all_labels()
        End If
        ' p2_built rather than p2_ai_done decides this message, because p2_ai_done can be true
        ' with nothing bought.
        If p2_built = False Then
            Infobox_Role(p2_name & " has decided not to build.", "role_builder")
        End If

        ' The form title marks the end of the computer's Builder turn.
        formtitle("p2", "Done performing the Builder role - AI BLANK")
    End Sub
    ''' <summary>
    ''' Computer's Craftsman turn. Production and the extra good both happen only when p2 chose the
    ''' role. In every case the method ends by showing the Next Turn button again.
    ''' </summary>
    Sub p2_process_craftsman()
        log_process_role("p2", "Craftsman")
        formtitle("p2", "Craftsman Phase")

        ' Here p2_ai_done means "extra good already taken"; it stops the chain of checks after the
        ' first match.
        p2_ai_done = False
        update_summary()
        update_player_turn_designations()
        ' determine_production must run before the checks below, because they read
        ' goods_this_turn_p2_array for what was produced this turn.
        If current_role_chooser_string = "p2" Then
            determine_production()
        End If
        'Extra Good Computations
        If current_role_chooser_string = "p2" Then
            ' Extra-good priority is index 4 (Coffee), 3 (Tobacco), 1 (Sugar), 0 (Indigo), 2
            ' (Corn). A type qualifies only if p2 produced it this turn and the bank still holds
            ' at least one. For example, if p2 produced sugar and corn and the bank has no sugar,
            ' sugar is skipped, indigo was not produced, and corn is taken.
            If goods_this_turn_p2_array(4) > 0 And goods_bank_array(4) > 0 And p2_ai_done = False Then
                ' The good moves from the bank to p2, so the total number of goods stays the same.
                goods_bank_array(4) -= 1
                goods_p2_array(4) = goods_p2_array(4) + 1
                p2_ai_done = True
                update_all_labels()
                Infobox_Role(p2_name & " has chosen Coffee for their extra production good.", "role_craftsman")
            End If
            If goods_this_turn_p2_array(3) > 0 And goods_bank_array(3) > 0 And p2_ai_done = False Then
                goods_bank_array(3) -= 1
                goods_p2_array(3) = goods_p2_array(3) + 1
                p2_ai_done = True
                update_all_labels()
                Infobox_Role(p2_name & " has chosen Tobacco for their extra production good.", "role_craftsman")
            End If
            If goods_this_turn_p2_array(1) > 0 And goods_bank_array(1) > 0 And p2_ai_done = False Then
                goods_bank_array(1) -= 1
                goods_p2_array(1) = goods_p2_array(1) + 1
                p2_ai_done = True
                update_all_labels()
                Infobox_Role(p2_name & " has chosen Sugar for their extra production good.", "role_craftsman")
            End If
            If goods_this_turn_p2_array(0) > 0 And goods_bank_array(0) > 0 And p2_ai_done = False Then
                goods_bank_array(0) -= 1
                goods_p2_array(0) = goods_p2_array(0) + 1
                p2_ai_done = True
                update_all_labels()
                Infobox_Role(p2_name & " has chosen Indigo for their extra production good.", "role_craftsman")
            End If
            If goods_this_turn_p2_array(2) > 0 And goods_bank_array(2) > 0 And p2_ai_done = False Then
                goods_bank_array(2) -= 1
                goods_p2_array(2) = goods_p2_array(2) + 1
                p2_ai_done = True
                update_all_labels()
                Infobox_Role(p2_name & " has chosen Corn for their extra production good.", "role_craftsman")
            End If
            If p2_ai_done = False Then
                ' This runs only when no extra good was taken. The first message is shown when p2
                ' produced at least one type and at least one bank pile is empty, whichever types
                ' those are; otherwise the second message is shown.
                If (goods_this_turn_p2_array(0) > 0 Or goods_this_turn_p2_array(1) > 0 Or goods_this_turn_p2_array(2) > 0 Or goods_this_turn_p2_array(3) > 0 Or goods_this_turn_p2_array(4) > 0) And (goods_bank_array(0) = 0 Or goods_bank_array(1) = 0 Or goods_bank_array(2) = 0 Or goods_bank_array(3) = 0 Or goods_bank_array(4) = 0) Then
                    p2_ai_done = True
                    Infobox_Role("There were no goods available for " & p2_name & " to choose as the extra production good.", "role_craftsman")
                Else
                    Infobox_Role(p2_name & " produced no goods this turn, so no extra good will be awarded.", "role_craftsman")
                End If
            End If
        End If
        ' The button is relabelled and shown again so the human ends the Craftsman phase, unlike
        ' the Builder turn, which leaves it hidden.
        Next_Turn_Button.Text = "End Craftsman Phase"
        Next_Turn_Button.Enabled = True
        Next_Turn_Button.Visible = True
    End Sub

End Class
