Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ';zinteger for building number
    ';zstring for building name

#Region "P3 Builder"

    ''' <summary>
    ''' The order of the blocks is the priority order. The first block whose tests pass builds, pays
    ''' and sets p3_ai_done, which skips every later block.
    ''' </summary>
    Public Sub p3_process_builder()
        ' The log entry and the summary refresh come before any decision, so they describe p3's
        ' state as it stood when the builder turn began.
        log_process_role("p3", "Builder")
        update_summary()
        ' The next-turn button stays hidden for the whole builder turn; this method never shows it
        ' again.
        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        ' Both flags must start False. Every block tests p3_ai_done, and the closing message tests
        ' p3_built.
        p3_ai_done = False
        p3_built = False

        If p3_ai_done = False Then
        End If

        ' These calls come before any build so that afford_large and best_building_num are ready
        ' for the large-building step below.
        compute_temporary_large_building_score()
        determine_if_afford_large()
        ' Turn designations are refreshed here, before the opening-move test reads
        ' current_role_chooser_string. They are refreshed again between the production-building
        ' blocks and the quarry block.
        update_player_turn_designations()
        ' Opening move: on turn 1, when another player chose Builder, the Small Indigo Plant is
        ' tried before anything else. builder_round must also be True.
        If turn_number = 1 And current_role_chooser_string <> "p3" And p3_ai_done = False And builder_round = True Then
            'Example
            '{determine_if_buyable}
            build_available_slot = 0
            '{num}
            build_number = 110
            '{cost}
            build_cost = 1
            ' Most buy blocks share this shape: a buyable test, a need test on owned plantations,
            ' and a priority test that lowers the chance when the paired building is already
            ' owned. Payment follows.
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            ' buyable is a shared field that the determine_if_buyable call just above sets. Every
            ' block reads it right after its own call, so the call must come first or the block
            ' would act on the previous block's answer.
            If buyable = True Then
                '{need}
                check_for_plantation1(10)
                ' found_plantation is read from the shared field that check_for_plantation1 fills.
                ' Example: with no plantation 10 owned, chance is forced False, the block ends
                ' with p3_ai_done still False, and the next block runs.
                If found_plantation = True Then
                    '{priority}
                    check_for_building3(210)
                    ' When building 210 is already owned, chance_of_action(10) decides. Otherwise
                    ' chance is set True outright, so the build is certain once the buyable and
                    ' need tests pass.
                    If found_building = True Then
                        chance_of_action(10)
                    Else
                        chance = True
                    End If
                Else
                    chance = False
                End If
                ' Every path inside buyable = True assigns chance before this test, so no value
                ' left over from an earlier draw can decide this block.
                If chance = True Then
                    ' The message is shown before p3_process_building changes any state. The
                    ' building number is passed so the info box can refer to the same building.
                    infobox_building1(p3_name & " built the Small Indigo Plant.", 110)
                    ' p3_process_building receives only the building number. The supply slot
                    ' decrement and the gold deduction are done here in the caller after it
                    ' returns, so both steps must stay paired with each build call.
                    p3_process_building(110)
                    ' Payment takes one copy from the supply slot and build_final_cost gold.
                    ' build_final_cost is not assigned in this method, so it holds what the
                    ' earlier calls left. Example: gold_p3 6 with build_final_cost 1 leaves 5.
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    ' Setting p3_ai_done makes every later block skip, so at most one building
                    ' comes from the ordinary blocks. p3_built is what the closing message tests.
                    p3_ai_done = True
                    p3_built = True
                    ' Labels are refreshed only after gold and supply have changed, so the display
                    ' shows the post-purchase values.
                    update_all_labels()
                Else
                End If
            End If
        End If

        ' 999 is compared as a marker. When best_building_num equals it, or afford_large is False,
        ' this step is skipped. Nothing here sets p3_ai_done or p3_built after the call, so later
        ' blocks still run unless p3_process_building_large changes those fields.
        If p3_ai_done = False And afford_large = True And best_building_num <> 999 Then
            ' The large-building step sits after the opening move and before all ordinary blocks.
            ' Its inputs, afford_large and best_building_num, come from the three calls made
            ' before the opening move.
            p3_process_building_large(best_building_num)
        End If

        ' In every build pair in this method, the slot follows the building number: slot =
        ' (hundreds digit − 1) × 6 + (tens digit − 1). Example: 320 gives (3 − 1) × 6 + (2 − 1) =
        ' 13, which is the slot used here.
        If p3_ai_done = False Then
            Rem Coffee Roaster
            '{determine_if_buyable}
            build_available_slot = 13
            '{num}
            build_number = 320
            '{cost}
            build_cost = 6
            build_name = "Coffee Roaster"
            ' In this method, determine_if_buyable1 is called for building numbers 110 to 160,
            ' determine_if_buyable2 for 210 to 260, and determine_if_buyable3 for 310 to 360.
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                '{need}
                check_for_plantation1(50)
                If found_plantation = True Then
                    ' There is no priority test and no draw. Whenever the Coffee Roaster is
                    ' buyable and plantation 50 is owned, it is built for certain, ahead of every
                    ' block below.
                    chance = True
                Else
                    chance = False
                End If
                If chance = True Then
                    ' This block uses the build_name and build_number set above, while several
                    ' later blocks repeat the name and number as literals.
                    infobox_building1(p3_name & " built the " & build_name & ".", build_number)
                    p3_process_building(build_number)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        ' This block has the same shape as the Coffee Roaster: certain when buyable and plantation
        ' 40 is owned. Its slot is 12, since (3 − 1) × 6 + (1 − 1) = 12.
        If p3_ai_done = False Then
            Rem Tobacco Storage
            build_available_slot = 12
            build_number = 310
            build_cost = 5
            build_name = "Tobacco Storage"
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                '{need}
                check_for_plantation1(40)
                If found_plantation = True Then
                    chance = True
                Else
                    chance = False
                End If
                If chance = True Then
                    infobox_building1(p3_name & " built the " & build_name & ".", build_number)
                    p3_process_building(build_number)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        ' The Small Sugar Mill mirrors the Small Indigo Plant. It needs plantation 20, and owning
        ' the larger mill 220 reduces it to a chance_of_action(10) draw.
        If p3_ai_done = False Then
            '{small sugar mill}
            build_available_slot = 1
            build_number = 120
            build_cost = 2
            build_name = "Small Sugar Mill"
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                '{need}
                check_for_plantation1(20)
                If found_plantation = True Then
                    '{priority}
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
                    infobox_building1(p3_name & " built the " & build_name & ".", build_number)
                    p3_process_building(build_number)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        ' The Sugar Mill comes after the Small Sugar Mill, so it is reached only when the small
        ' one was not buyable, its need failed, or its draw failed.
        If p3_ai_done = False Then
            '{sugar mill (5)}
            build_available_slot = 7
            build_number = 220
            build_cost = 4
            build_name = "Sugar Mill"
            determine_if_buyable2(build_available_slot, build_number, build_cost)
            If buyable = True Then
                '{need}
                check_for_plantation1(20)
                If found_plantation = True Then
                    '{priority}
                    check_for_building3(120)
                    If found_building = True Then
                        ' The Sugar Mill uses a higher chance argument (50) than the Small Sugar
                        ' Mill (10) when the other mill is already owned.
                        chance_of_action(50)
                    Else
                        chance = True
                    End If
                Else
                    chance = False
                End If
                If chance = True Then
                    infobox_building1(p3_name & " built the " & build_name & ".", build_number)
                    p3_process_building(build_number)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        ' This repeats the opening block without the turn-1, chooser and builder_round conditions,
        ' so the Small Indigo Plant can be taken on any turn once every earlier block has passed.
        If p3_ai_done = False Then
            '{small indigo plant}
            build_available_slot = 0
            build_number = 110
            build_cost = 1
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                '{need}
                check_for_plantation1(10)
                If found_plantation = True Then
                    '{priority}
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
                    infobox_building1(p3_name & " built the Small Indigo Plant.", 110)
                    p3_process_building(110)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        ' build_name is not assigned in this block. The message and the build call use the literal
        ' name and 210, so the block does not depend on that field.
        If p3_ai_done = False Then
            '{indigo plant}
            build_available_slot = 6
            build_number = 210
            build_cost = 3
            determine_if_buyable2(build_available_slot, build_number, build_cost)
            If buyable = True Then
                '{need}
                check_for_plantation1(10)
                If found_plantation = True Then
                    '{priority}
                    check_for_building3(110)
                    If found_building = True Then
                        ' With the Small Indigo Plant 110 already owned, the argument is 60,
                        ' against 10 for the small plant when 210 is owned.
                        chance_of_action(60)
                    Else
                        chance = True
                    End If
                Else
                    chance = False
                End If
                If chance = True Then
                    infobox_building1(p3_name & " built the Indigo Plant.", 210)
                    p3_process_building(210)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If


        ' This second refresh comes after the production-building blocks, just before the quarry
        ' block tests current_role_chooser_string again.
        update_player_turn_designations()


        ' The quarry block makes its own draw first. When the draw fails or p3 chose the role, it
        ' changes nothing and the blocks below continue. When the draw succeeds and another player
        ' chose Builder, the turn ends inside this block: either one of its two buildings is
        ' built, or its closing test sets p3_ai_done.
        If p3_ai_done = False Then
            Rem Quarry
            Call chance_of_action(25)
            If chance = True And current_role_chooser_string <> "p3" Then
                '{small market}
                determine_if_buyable1(2, 130, 1)
                If buyable = True Then
                    ' The Small Market is tried before the Small Indigo Plant. Once one is built
                    ' p3_built is True, so the second is skipped.
                    If num_manned_quarries_p3 >= 1 And p3_built = False Then
                        infobox_building1(p3_name & " built the Small Market.", 130)
                        p3_process_building(130)
                        buildings_available_array(2) = buildings_available_array(2) - 1
                        gold_p3 = gold_p3 - build_final_cost
                        p3_ai_done = True
                        p3_built = True
                        update_all_labels()
                    End If
                End If
                '{small indigo plant}
                determine_if_buyable1(0, 110, 1)
                If buyable = True Then
                    ' Both buildings here require at least one manned quarry. Example: with
                    ' num_manned_quarries_p3 = 0, neither is built, and the closing test ends the
                    ' turn without a building.
                    If num_manned_quarries_p3 >= 1 And p3_built = False Then
                        infobox_building1(p3_name & " built the Small Indigo Plant.", 110)
                        p3_process_building(110)
                        buildings_available_array(0) = buildings_available_array(0) - 1
                        gold_p3 = gold_p3 - build_final_cost
                        p3_ai_done = True
                        p3_built = True
                        update_all_labels()
                        p3_ai_done = True
                        p3_built = True
                    End If
                End If
                ' Setting p3_ai_done without building skips all later blocks. p3_built stays
                ' False, so the "not to build" message still shows.
                If p3_ai_done = False And p3_built = False Then
                    p3_ai_done = True
                    p3_built = False
                End If
            End If
            Rem End Quarry
        End If


        ' The Factory and the Harbor draw with the same argument of 80. The Factory is tried
        ' first, so the Harbor is reached only when the Factory was not buyable or its draw
        ' failed.
        If p3_ai_done = False Then
            '{factory}
            build_available_slot = 14
            build_number = 330
            build_cost = 7
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                ' The Factory and Harbor have no need or priority test, only the buyable check and
                ' a chance draw.
                chance_of_action(80)
                If chance = True Then
                    infobox_building1(p3_name & " built the Factory.", 330)
                    p3_process_building(330)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        ' The Harbor uses slot 16, since (3 − 1) × 6 + (5 − 1) = 16.
        If p3_ai_done = False Then
            '{harbor}
            build_available_slot = 16
            build_number = 350
            build_cost = 8
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(80)
                If chance = True Then
                    infobox_building1(p3_name & " built the Harbor.", 350)
                    p3_process_building(350)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        ' The Hospice is the first building-number-200 block after the quarry step. Its argument
        ' depends only on num_plantations_p3, not on any other owned building.
        If p3_ai_done = False Then
            '{hospice}
            build_available_slot = 8
            build_number = 230
            build_cost = 4
            determine_if_buyable2(build_available_slot, build_number, build_cost)
            If buyable = True Then
                ' The Hospice is favoured while p3 has at most 8 plantations. With 9 or more, the
                ' draw argument drops from 50 to 10.
                If num_plantations_p3 <= 8 Then
                    chance_of_action(50)
                Else
                    chance_of_action(10)
                End If
                If chance = True Then
                    infobox_building1(p3_name & " built the Hospice.", 230)
                    p3_process_building(230)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        ' Both the Large Market and the Small Market below draw with argument 60 and have no
        ' ownership test, so owning one does not lower the other's chance.
        If p3_ai_done = False Then
            '{large market}
            build_available_slot = 10
            build_number = 250
            build_cost = 5
            determine_if_buyable2(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(60)
                If chance = True Then
                    infobox_building1(p3_name & " built the Large Market.", 250)
                    p3_process_building(250)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        ' This Small Market block needs no quarry, unlike the quarry-block and fallback versions
        ' of the same building.
        If p3_ai_done = False Then
            '{small market}
            build_available_slot = 2
            build_number = 130
            build_cost = 1
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(60)
                If chance = True Then
                    infobox_building1(p3_name & " built the Small Market.", 130)
                    p3_process_building(130)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        If p3_ai_done = False Then
            '{small warehouse}
            build_available_slot = 5
            build_number = 160
            build_cost = 3
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                ' Owning building 260 or 261 lowers the argument from 60 to 10. The Large
                ' Warehouse below mirrors this with 160 and 161, dropping to 5.
                check_for_building(260)
                ' Building 260 is checked first, and 261 only when 260 is not owned. Either one
                ' gives the reduced argument of 10.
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
                    infobox_building1(p3_name & " built the Small Warehouse.", 160)
                    p3_process_building(160)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        ' The Hacienda has a flat argument of 60, with no need or ownership test.
        If p3_ai_done = False Then
            '{hacienda}
            build_available_slot = 3
            build_number = 140
            build_cost = 2
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(60)
                If chance = True Then
                    infobox_building1(p3_name & " built the Hacienda.", 140)
                    p3_process_building(140)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        ' The Wharf uses slot 17 = (3 − 1) × 6 + (6 − 1), the last slot reached in this method.
        If p3_ai_done = False Then
            '{wharf}
            build_available_slot = 17
            build_number = 360
            build_cost = 9
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(50)
                If chance = True Then
                    infobox_building1(p3_name & " built the Wharf.", 360)
                    p3_process_building(360)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        If p3_ai_done = False Then
            '{large warehouse}
            build_available_slot = 11
            build_number = 260
            build_cost = 6
            determine_if_buyable2(build_available_slot, build_number, build_cost)
            If buyable = True Then
                ' Owning 160, or failing that 161, gives argument 5. Owning neither gives 60, the
                ' same as the Small Warehouse's unreduced value.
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
                    infobox_building1(p3_name & " built the Large Warehouse.", 260)
                    p3_process_building(260)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If


        ';zoffice
        If p3_ai_done = False Then
            ' The Office has a flat argument of 30 and comes after both warehouses in priority.
            build_available_slot = 9
            build_number = 240
            build_cost = 5
            determine_if_buyable2(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(30)
                If chance = True Then
                    infobox_building1(p3_name & " built the Office.", 240)
                    p3_process_building(240)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        If p3_ai_done = False Then
            ';zconstruction hut
            build_available_slot = 4
            build_number = 150
            build_cost = 2
            determine_if_buyable1(build_available_slot, build_number, build_cost)
            If buyable = True Then
                ' With 2 or more quarries, the Construction Hut draw argument drops from 30 to 5.
                If num_quarries_p3 >= 2 Then
                    chance_of_action(5)
                Else
                    chance_of_action(30)
                End If
                If chance = True Then
                    infobox_building1(p3_name & " built the Construction Hut.", 150)
                    p3_process_building(150)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If


        ' The University, with argument 20, is the last chance-based block. When its draw fails,
        ' only the no-draw fallback below can still build.
        If p3_ai_done = False Then
            '{university}
            build_available_slot = 15
            build_number = 340
            build_cost = 8
            determine_if_buyable3(build_available_slot, build_number, build_cost)
            If buyable = True Then
                chance_of_action(20)
                If chance = True Then
                    infobox_building1(p3_name & " built the University.", 340)
                    p3_process_building(340)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p3 = gold_p3 - build_final_cost
                    p3_ai_done = True
                    p3_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If


        ' Fallback after all chance-based blocks: with at least one manned quarry and nothing
        ' built yet, the Small Market and then the Small Indigo Plant are built without a draw.
        ' These run outside any p3_ai_done block, so the guards sit in the inner test.
        determine_if_buyable1(2, 130, 1)
        ' The fallback is reachable with p3_ai_done False only when every draw above failed and
        ' the quarry block did not end the turn, that is, its own draw failed or p3 chose Builder.
        ' determine_if_buyable1 still runs when p3_ai_done is True, but the inner guard then
        ' blocks the build.
        If buyable = True Then
            If num_manned_quarries_p3 >= 1 And p3_built = False And p3_ai_done = False Then
                infobox_building1(p3_name & " built the Small Market.", 130)
                p3_process_building(130)
                buildings_available_array(2) = buildings_available_array(2) - 1
                gold_p3 = gold_p3 - build_final_cost
                p3_ai_done = True
                p3_built = True
                update_all_labels()
            End If
        End If
        determine_if_buyable1(0, 110, 1)
        If buyable = True Then
            ' The Small Indigo Plant is built here only when the Small Market just above was not,
            ' because that build sets p3_built and p3_ai_done.
            If num_manned_quarries_p3 >= 1 And p3_built = False And p3_ai_done = False Then
                infobox_building1(p3_name & " built the Small Indigo Plant.", 110)
                p3_process_building(110)
                buildings_available_array(0) = buildings_available_array(0) - 1
                gold_p3 = gold_p3 - build_final_cost
                p3_ai_done = True
                p3_built = True
                update_all_labels()
            End If
        End If


        ' p3_built, not p3_ai_done, decides this message, because the quarry block can finish the
        ' turn without building.
        If p3_built = False Then
            ' This runs both when every block passed and when the quarry block ended the turn
            ' without a build.
            infobox_role(p3_name & " has decided not to build.", "role_builder")

        End If
        ' The title update runs on every path through the method, whether or not anything was
        ' built.
        formtitle("p3", "Done performing the Builder role - AI BLANK")
    End Sub
#End Region

#Region "P3 Craftsman"

    ''' <summary>
    ''' Only the player who chose Craftsman gets the extra good. For any other chooser, this method
    ''' only logs, refreshes and re-enables the next-turn button.
    ''' </summary>
    Public Sub p3_process_craftsman()
        ' The log entry and the title are set on every call, whether or not p3 chose the role.
        log_process_role("p3", "Craftsman")
        formtitle("p3", "Craftsman Phase")
        ' The reset is needed because the builder turn can leave p3_ai_done True, and every
        ' extra-good block below is gated on it being False.
        p3_ai_done = False

        update_summary()
        update_player_turn_designations()

        If current_role_chooser_string = "p3" Then
            ' Production runs here only when p3 is the chooser.
            determine_production()
        End If

        ' This repeats the chooser test, so everything inside runs only after determine_production
        ' has filled this turn's production.
        If current_role_chooser_string = "p3" Then
            ';zcoffee
            If goods_this_turn_p3_array(4) > 0 And goods_bank_array(4) > 0 And p3_ai_done = False Then
                ' One unit moves from goods_bank_array to goods_p3_array, so the combined count of
                ' that good is unchanged.
                goods_bank_array(4) = goods_bank_array(4) - 1
                goods_p3_array(4) = goods_p3_array(4) + 1
                ' Setting the flag stops every later block, so p3 receives at most one extra good
                ' per Craftsman phase.
                p3_ai_done = True
                update_all_labels()
                infobox_role(p3_name & " has chosen Coffee for their extra production good.", "role_craftsman")
            End If
            ';ztobacco
            If goods_this_turn_p3_array(3) > 0 And goods_bank_array(3) > 0 And p3_ai_done = False Then
                goods_bank_array(3) = goods_bank_array(3) - 1
                goods_p3_array(3) = goods_p3_array(3) + 1
                p3_ai_done = True
                update_all_labels()
                infobox_role(p3_name & " has chosen Tobacco for their extra production good.", "role_craftsman")
            End If
            ';zsugar
            If goods_this_turn_p3_array(1) > 0 And goods_bank_array(1) > 0 And p3_ai_done = False Then
                goods_bank_array(1) = goods_bank_array(1) - 1
                goods_p3_array(1) = goods_p3_array(1) + 1
                p3_ai_done = True
                update_all_labels()
                infobox_role(p3_name & " has chosen Sugar for their extra production good.", "role_craftsman")
            End If
            ';zindigo
            If goods_this_turn_p3_array(0) > 0 And goods_bank_array(0) > 0 And p3_ai_done = False Then
                goods_bank_array(0) = goods_bank_array(0) - 1
                goods_p3_array(0) = goods_p3_array(0) + 1
                p3_ai_done = True
                update_all_labels()
                infobox_role(p3_name & " has chosen Indigo for their extra production good.", "role_craftsman")
            End If
            ';zcorn
            If goods_this_turn_p3_array(2) > 0 And goods_bank_array(2) > 0 And p3_ai_done = False Then
                goods_bank_array(2) = goods_bank_array(2) - 1
                goods_p3_array(2) = goods_p3_array(2) + 1
                p3_ai_done = True
                update_all_labels()
                infobox_role(p3_name & " has chosen Corn for their extra production good.", "role_craftsman")
            End If
            ' This point is reached only when no block above gave a good.
            If p3_ai_done = False Then
                ' If p3 produced anything but got no extra good, every produced kind had an empty
                ' bank, so some bank entry is 0 and the first message applies. With no production
                ' at all, the second message applies.
                If (goods_this_turn_p3_array(0) > 0 Or goods_this_turn_p3_array(1) > 0 Or goods_this_turn_p3_array(2) > 0 Or goods_this_turn_p3_array(3) > 0 Or goods_this_turn_p3_array(4) > 0) And (goods_bank_array(0) = 0 Or goods_bank_array(1) = 0 Or goods_bank_array(2) = 0 Or goods_bank_array(3) = 0 Or goods_bank_array(4) = 0) Then
                    ' Only this branch sets p3_ai_done. The no-production branch below leaves it
                    ' False.
                    p3_ai_done = True
                    infobox_role("There were no goods available for " & p3_name & " to choose as the extra production good.", "role_craftsman")
                Else
                    infobox_role(p3_name & " produced no goods this turn, so no extra good will be awarded.", "role_craftsman")

                End If
            End If
        End If

        ' The button hidden during the builder turn is shown again here so the phase can be ended.
        next_turn_button.Text = "End Craftsman Phase"
        ' The button is re-enabled and shown on every path, including when another player chose
        ' the role and none of the production code ran.
        next_turn_button.Enabled = True
        next_turn_button.Visible = True
    End Sub
#End Region


End Class
