Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Builder "
    ''' <summary>
    ''' Builder turn for the AI. Steps run in a fixed priority order, and each is guarded by
    ''' p4_ai_done. The first step that passes its availability test and its roll wins, and the rest
    ''' are skipped, so moving a block changes which building the AI prefers.
    ''' </summary>
    Public Sub p4_process_builder()
        log_process_role("p4", "Builder")

        update_summary()
        ' The next-turn button stays hidden and disabled while the AI decides. This routine does
        ' not turn it back on.
        next_turn_button.Enabled = False : next_turn_button.Visible = False
        ' Both flags are reset here because every step below and the closing message test them.
        p4_ai_done = False
        p4_built = False

        If p4_ai_done = False Then
        End If

        ' These two calls must run before the large-building step, which reads afford_large and
        ' best_building_num.
        compute_temporary_large_building_score()
        determine_if_afford_large()

        'BEGIN BUILDING PHASE 0: The AI will first build some *initial buildings*
        update_player_turn_designations()
        ' The opening Small Indigo Plant is only considered on turn 1, on a Builder round, when
        ' another player chose the role.
        If turn_number = 1 And current_role_chooser_string <> "p4" And p4_ai_done = False And builder_round = True Then

            ' Option!!! First Move: Build the Small Indigo Plant if the AI has an Indigo plantation.
            ' See if the Small Indigo Plant is available.
            build_available_slot = 0
            build_number = 110
            build_cost = 1
            ' Parentheses around each argument make VB pass a copy even to a ByRef parameter, so
            ' the callee cannot change build_available_slot, build_number or build_cost.
            determine_if_buyable1((build_available_slot), (build_number), (build_cost))
            If buyable = True Then
                'Check to see if there is a plantation of the corresponding good available in the AI's city.
                check_for_plantation1(10)

                ' Without an Indigo plantation, chance is forced False so the step fails
                ' regardless of any earlier roll.
                If found_plantation = True Then

                    'Make sure that they don't already have a Large Indigo Plant.
                    check_for_building3(210)

                    If found_building = True Then
                        chance_of_action(10)  ' 10 percent chance if large is built
                    Else
                        chance = True
                    End If
                Else
                    chance = False
                End If


                If chance = True Then

                    infobox_building1(p4_name + " built the Small Indigo Plant.", 110)

                    'p4_process_building() subroutine will process the building for the AI...
                    p4_process_building(110)

                    ' One fewer copy stays in the supply at this slot, e.g. 2 left becomes 1. The
                    ' slot index must match the building just processed.
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1

                    gold_p4 = gold_p4 - build_final_cost
                    ' Setting both flags ends the turn: p4_ai_done blocks later steps, and
                    ' p4_built suppresses the "decided not to build" message.
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If

        ' 999 is the value treated here as no large candidate. This step runs ahead of the Coffee
        ' Roaster, so a chosen large building outranks every later option.
        If p4_ai_done = False And afford_large = True And best_building_num <> 999 Then
            p4_process_building_large(best_building_num)
        End If

        ' Option!!! Second Move: Build the *Coffee Roaster* at 100% of the time if the AI has a Coffee plantation.
        ' See if it is available.
        If p4_ai_done = False Then

            build_available_slot = 13
            build_number = 320
            build_cost = 6
            build_name = "Coffee Roaster"
            ' Variant 1 is used for every 1xx building, 2 for every 2xx and 3 for every 3xx. Keep
            ' that pairing when adding a step.
            determine_if_buyable3((build_available_slot), (build_number), (build_cost))

            If buyable = True Then

                'Check to see if there is a plantation of the corresponding good available in the AI's city.
                check_for_plantation1(50)
                ' No further roll here: with a Coffee plantation, the Roaster is always built when
                ' buyable.
                If found_plantation = True Then
                    chance = True
                Else
                    chance = False
                End If

                If chance = True Then
                    infobox_building1(p4_name + " built the " & build_name & ".", build_number)

                    'p4_process_building() subroutine will process the building for the AI...
                    p4_process_building(build_number)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                Else

                End If
            End If
        End If

        ' Option!!! Second and One-Half Move: Build the *Tobacco Storage* at 100% of the time if the AI has a Tobacco plantation.
        ' See if it is available.
        If p4_ai_done = False Then

            build_available_slot = 12
            build_number = 310
            build_cost = 5
            build_name = "Tobacco Storage"
            determine_if_buyable3((build_available_slot), (build_number), (build_cost))

            If buyable = True Then

                'Check to see if there is a plantation of the corresponding good available in the AI's city.
                check_for_plantation1(40)
                If found_plantation = True Then
                    chance = True
                Else
                    chance = False
                End If

                If chance = True Then
                    infobox_building1(p4_name + " built the " & build_name & ".", build_number)
                    'p4_process_building() subroutine will process the building for the AI...
                    p4_process_building(build_number)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                Else

                End If
            End If
        End If
        ' Option!!! Third Move: Build the Small Sugar Mill if the AI has a Sugar plantation.
        ' See if it is available.
        If p4_ai_done = False Then
            build_available_slot = 1
            build_number = 120
            build_cost = 2
            build_name = "Small Sugar Mill"
            determine_if_buyable1((build_available_slot), (build_number), (build_cost))

            If buyable = True Then

                'Check to see if there is a plantation of the corresponding good available in the AI's city.
                check_for_plantation1(20)

                If found_plantation = True Then

                    'Make sure that they don't already have a Large Sugar Mill.
                    check_for_building3(220)

                    If found_building = True Then
                        chance_of_action(10)  ' 10 percent chance if large is built
                    Else
                        chance = True
                    End If
                Else
                    chance = False
                End If
                If chance = True Then
                    infobox_building1(p4_name + " built the " & build_name & ".", build_number)
                    'p4_process_building() subroutine will process the building for the AI...
                    p4_process_building(build_number)

                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1

                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True

                    update_all_labels()
                Else
                End If
            End If
        End If
        ' Option!!! Fourth Move: Build the *Sugar Mill* if the AI has a Sugar plantation.
        ' See if it is available.
        If p4_ai_done = False Then
            build_available_slot = 7
            build_number = 220
            build_cost = 4
            build_name = "Sugar Mill"
            determine_if_buyable2((build_available_slot), (build_number), (build_cost))

            If buyable = True Then

                'Check to see if there is a plantation of the corresponding good available in the AI's city.
                check_for_plantation1(20)

                If found_plantation = True Then

                    'See if they already have a Small Sugar Mill.
                    check_for_building3(120)

                    ' With a Small Sugar Mill already in place, the large mill is only a 50
                    ' percent pick; without one it is certain.
                    If found_building = True Then
                        chance_of_action(50)  ' 50 percent chance if small is built
                    Else
                        chance = True
                    End If

                Else
                    chance = False
                End If

                If chance = True Then
                    infobox_building1(p4_name + " built the " & build_name & ".", build_number)
                    'p4_process_building() subroutine will process the building for the AI...
                    p4_process_building(build_number)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True

                    update_all_labels()
                Else

                End If

            End If
        End If

        'Fifth Move:
        If p4_ai_done = False Then
            ' Same test as the opening move, but without the turn 1 and role conditions, so it can
            ' fire on any turn.
            build_available_slot = 0
            build_number = 110
            build_cost = 1
            determine_if_buyable1((build_available_slot), (build_number), (build_cost))
            If buyable = True Then
                'Check to see if there is a plantation of the corresponding good available in the AI's city.
                check_for_plantation1(10)

                If found_plantation = True Then

                    'Make sure that they don't already have a Large Indigo Plant.
                    check_for_building3(210)

                    If found_building = True Then
                        chance_of_action(10)  ' 10 percent chance if large is built
                    Else
                        chance = True
                    End If
                Else
                    chance = False
                End If

                If chance = True Then
                    infobox_building1(p4_name + " built the Small Indigo Plant.", 110)
                    p4_process_building(110)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                Else

                End If
            End If
        End If

        ' Option!!! Sixth Move: Build the *Indigo Plant* if the AI has an Indigo plantation, at 60% of the time if a Small Indigo Plant is in the player's city.
        ' See if it is available.
        If p4_ai_done = False Then
            build_available_slot = 6
            build_number = 210
            build_cost = 3
            determine_if_buyable2((build_available_slot), (build_number), (build_cost))
            If buyable = True Then
                'Check to see if there is a plantation of the corresponding good available in the AI's city.
                check_for_plantation1(10)

                If found_plantation = True Then

                    'See if they already have a Small Indigo Plant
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

                    infobox_building1(p4_name + " built the Indigo Plant.", 210)
                    p4_process_building(210)

                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1

                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True

                    update_all_labels()
                Else
                End If

            End If
        End If
        update_player_turn_designations()
        ' Tenth move: try to build the market.
        If p4_ai_done = False Then
            'see if the chance permits to build a building.
            chance_of_action(25)
            'CHECK FOR THOSE MARKETS
            If chance = True And current_role_chooser_string <> "p4" Then
                'Test for Small Market
                determine_if_buyable1(2, 130, 1)
                ' Reached only when the 25 percent roll passed and p4 did not choose the role. It
                ' also needs at least one manned quarry, unlike the later weighted Small Market
                ' step.
                If buyable = True And num_manned_quarries_p4 >= 1 And p4_built = False Then
                    infobox_building1(p4_name + " built the Small Market.", 130)
                    p4_process_building(130)
                    buildings_available_array(2) = buildings_available_array(2) - 1
                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                End If
                'Test for Small Indigo Plant
                determine_if_buyable1(0, 110, 1)
                ' The p4_built = False test stops this from firing when the Small Market was just
                ' bought above.
                If buyable = True And num_manned_quarries_p4 >= 1 And p4_built = False Then
                    infobox_building1(p4_name + " built the Small Indigo Plant.", 110)
                    p4_process_building(110)
                    buildings_available_array(0) = buildings_available_array(0) - 1
                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()

                    p4_ai_done = True
                    p4_built = True
                End If
                'Now let's make sure the AI isn't done!
                If p4_ai_done = False And p4_built = False Then
                    ' If the roll passed but neither market-block building was bought, the turn
                    ' still closes here with p4_built False. The Factory and every later step are
                    ' then skipped, and the "decided not to build" message is shown.
                    p4_ai_done = True : p4_built = False
                End If
            End If
        End If

        ' Option!!! Eighth Move: Build the Factory at a 80% chance if the AI has enough money and, of course, if the 
        ' Factory is available.
        If p4_ai_done = False Then
            'if factory is available...
            build_available_slot = 14
            build_number = 330
            build_cost = 7
            determine_if_buyable3((build_available_slot), (build_number), (build_cost))

            If buyable = True Then

                'see if the chance permits to build the large building.
                chance_of_action(80)

                If chance = True Then
                    infobox_building1(p4_name + " built the Factory.", 330)
                    p4_process_building(330)

                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                Else

                End If
            End If
        End If


        ' Option!!! Eighth Move: Build the Harbor at a 80% chance if the AI has enough money and, of course, if the 
        ' Harbor is available.
        If p4_ai_done = False Then
            'if Harbor is available...
            build_available_slot = 16
            build_number = 350
            build_cost = 8
            determine_if_buyable3((build_available_slot), (build_number), (build_cost))

            If buyable = True Then

                'see if the chance permits to build the large building.
                chance_of_action(80)

                If chance = True Then
                    infobox_building1(p4_name + " built the Harbor.", 350)
                    p4_process_building(350)

                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                Else

                End If
            End If
        End If

        ' Move: Build the Hospice at a 50% chance if the AI has <= 8 plantations, otherwise at 10%.

        If p4_ai_done = False Then
            'if Hospice is available...
            build_available_slot = 8
            build_number = 230
            build_cost = 4
            determine_if_buyable2((build_available_slot), (build_number), (build_cost))

            If buyable = True Then


                ' 8 or fewer plantations gives 50 percent; 9 or more gives 10.
                If num_plantations_p4 <= 8 Then
                    'see if the chance permits to build the large building.
                    chance_of_action(50)
                Else
                    'see if the chance permits to build the large building.
                    chance_of_action(10)
                End If

                If chance = True Then
                    infobox_building1(p4_name + " built the Hospice.", 230)
                    p4_process_building(230)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1

                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                Else

                End If
            End If
        End If

        ' Move: Build the Large Market at a 60% chance if the AI has enough money and, of course, if the 
        ' Large Market is available.
        If p4_ai_done = False Then
            'if Large Market is available...
            build_available_slot = 10
            build_number = 250
            build_cost = 5
            determine_if_buyable2((build_available_slot), (build_number), (build_cost))

            If buyable = True Then

                'see if the chance permits to build the large building.
                chance_of_action(60)

                If chance = True Then
                    infobox_building1(p4_name + " built the Large Market.", 250)
                    p4_process_building(250)

                    'p4_process_building() subroutine will process the building for the AI...
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1

                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                Else

                End If
            End If
        End If

        ' Move: Build the Small Market at a 60% chance if the AI has enough money and, of course, if the 
        ' Small Market is available.
        If p4_ai_done = False Then
            'if Small Market is available...
            build_available_slot = 2
            build_number = 130
            build_cost = 1
            determine_if_buyable1((build_available_slot), (build_number), (build_cost))

            If buyable = True Then


                'see if the chance permits to build the large building.
                chance_of_action(60)
                If chance = True Then
                    infobox_building1(p4_name + " built the Small Market.", 130)
                    p4_process_building(130)

                    'p4_process_building() subroutine will process the building for the AI...
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1

                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                Else

                End If
            End If
        End If

        ' Move: Build the Small Warehouse at a 60% chance (10% if a Large Warehouse is built) if the AI has enough money and, of course, if the 
        ' Small Warehouse is available.
        If p4_ai_done = False Then
            'if Small Warehouse is available...
            build_available_slot = 5
            build_number = 160
            build_cost = 3
            determine_if_buyable1((build_available_slot), (build_number), (build_cost))

            If buyable = True Then

                ' Finding either 260 or 261 lowers the Small Warehouse chance to 10 percent. Only
                ' when neither is found does it get 60.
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
                    infobox_building1(p4_name + " built the Small Warehouse.", 160)
                    p4_process_building(160)
                    'p4_process_building() subroutine will process the building for the AI...
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1

                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                Else

                End If
            End If
        End If

        ' Move: Build the Hacienda at a 60% chance if the AI has enough money and, of course, if the 
        ' Hacienda is available.
        If p4_ai_done = False Then
            'if Hacienda is available...
            build_available_slot = 3
            build_number = 140
            build_cost = 2
            determine_if_buyable1((build_available_slot), (build_number), (build_cost))

            If buyable = True Then


                'see if the chance permits to build the large building.
                chance_of_action(60)

                If chance = True Then
                    infobox_building1(p4_name + " built the Hacienda.", 140)
                    p4_process_building(140)

                    'p4_process_building() subroutine will process the building for the AI...
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1

                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                Else

                End If
            End If
        End If

        ' Move: Build the wharf at a 50% chance if the AI has enough money and, of course, if the 
        ' wharf is available.
        If p4_ai_done = False Then

            build_available_slot = 17
            build_number = 360
            build_cost = 9
            determine_if_buyable3((build_available_slot), (build_number), (build_cost))
            If buyable = True Then

                chance_of_action(50)
                If chance = True Then

                    infobox_building1(p4_name + " built the Wharf.", 360)
                    p4_process_building(360)
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1
                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                Else
                End If
            End If
        End If
        ' Move: Build the Large Warehouse at a 60% chance (5% if a Small Warehouse is built) if the AI has enough money and, of course, if the 
        ' Large Warehouse is available.
        If p4_ai_done = False Then
            'if Large Warehouse is available...
            build_available_slot = 11
            build_number = 260
            build_cost = 6
            determine_if_buyable2((build_available_slot), (build_number), (build_cost))

            If buyable = True Then

                ' Mirror of the Small Warehouse test: finding 160 or 161 drops the chance to 5
                ' percent.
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
                    infobox_building1(p4_name + " built the Large Warehouse.", 260)
                    p4_process_building(260)

                    'p4_process_building() subroutine will process the building for the AI...
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1

                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                Else

                End If
            End If
        End If

        ' Move: Build the Office at a 30% chance if the AI has enough money and, of course, if the 
        ' Office is available.
        If p4_ai_done = False Then
            'if Office is available...
            build_available_slot = 9
            build_number = 240
            build_cost = 5

            determine_if_buyable2((build_available_slot), (build_number), (build_cost))

            If buyable = True Then
                chance_of_action(30)
                'see if the chance permits to build the large building.
                If chance = True Then
                    infobox_building1(p4_name + " built the Office.", 240)
                    p4_process_building(240)

                    'p4_process_building() subroutine will process the building for the AI...
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1

                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                Else

                End If
            End If
        End If

        ' Move: Build the Construction Hut at a 30% chance, or 5% if the AI already has 2 or more quarries.
        If p4_ai_done = False Then
            'if Construction Hut is available...
            build_available_slot = 4
            build_number = 150
            build_cost = 2

            determine_if_buyable1((build_available_slot), (build_number), (build_cost))

            If buyable = True Then

                ' Two or more quarries drops the Construction Hut to 5 percent; fewer gives 30.
                If num_quarries_p4 >= 2 Then
                    chance_of_action(5)
                Else
                    chance_of_action(30)
                End If

                'see if the chance permits to build the large building.
                If chance = True Then
                    infobox_building1(p4_name + " built the Construction Hut.", 150)
                    p4_process_building(150)

                    'p4_process_building() subroutine will process the building for the AI...
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1

                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                Else

                End If
            End If
        End If
        'Move:
        If p4_ai_done = False Then
            'if University is available...
            build_available_slot = 15
            build_number = 340
            build_cost = 8

            determine_if_buyable3((build_available_slot), (build_number), (build_cost))

            If buyable = True Then
                chance_of_action(20)

                'see if the chance permits to build the large building.
                If chance = True Then
                    infobox_building1(p4_name + " built the University.", 340)
                    p4_process_building(340)

                    'p4_process_building() subroutine will process the building for the AI...
                    buildings_available_array(build_available_slot) = buildings_available_array(build_available_slot) - 1

                    gold_p4 = gold_p4 - build_final_cost
                    p4_ai_done = True : p4_built = True
                    update_all_labels()
                Else

                End If
            End If
        End If
        'Let's make sure the AI has built something. Yes, this is a repeat of the code above. Here, we are checking for the AI again so
        'it doesn't build something poorly. Hmmm...
        'Eleventh move: Small Market of course!
        determine_if_buyable1(2, 130, 1)
        ' Fallback after every weighted step failed: Small Market, then Small Indigo Plant. Each
        ' needs a manned quarry and requires that nothing was built or closed yet.
        If buyable = True And num_manned_quarries_p4 >= 1 And p4_built = False And p4_ai_done = False Then
            infobox_building1(p4_name + " built the Small Market.", 130)
            p4_process_building(130)
            buildings_available_array(2) = buildings_available_array(2) - 1
            gold_p4 = gold_p4 - build_final_cost
            p4_ai_done = True : p4_built = True
            update_all_labels()
        End If
        'Eleventh move: Small Indigo Plant if the AI has enough cash.
        determine_if_buyable1(0, 110, 1)
        If buyable = True And num_manned_quarries_p4 >= 1 And p4_built = False And p4_ai_done = False Then
            infobox_building1(p4_name + " built the Small Indigo Plant.", 110)
            p4_process_building(110)
            buildings_available_array(0) = buildings_available_array(0) - 1
            gold_p4 = gold_p4 - build_final_cost
            p4_ai_done = True : p4_built = True
            update_all_labels()
        End If

        'The AI has built nothing.
        If p4_built = False Then
            ' Keys on p4_built, not p4_ai_done, so this message also appears when the market block
            ' closed the turn without buying.
            infobox_role(p4_name + " has decided not to build.", "role_builder")
        End If

        formtitle("p4", "Done performing the Builder role - AI BLANK")
    End Sub
#End Region
#Region " Craftsman "
    ''' <summary>
    ''' Craftsman turn for the AI. Only the role chooser takes an extra good, so production and the
    ''' pick both run only when p4 chose the role.
    ''' </summary>
    Public Sub p4_process_craftsman()
        log_process_role("p4", "Craftsman")
        formtitle("p4", "Craftsman Phase")
        p4_ai_done = False
        update_summary()
        update_player_turn_designations()
        If current_role_chooser_string = "p4" Then
            ' goods_this_turn_p4_array must hold this turn's production before the checks below
            ' read it.
            determine_production()
        End If
        If current_role_chooser_string = "p4" Then
            ' Now we apply the Craftsman rule...
            ' Note that the ORDER of choosing makes THIS AI WEAKER and will serve as a possible MUTATION SITE!
            ' Currently, we take the extra good by PRIORITY.
            ' Add in Coffee
            If goods_this_turn_p4_array(4) > 0 And goods_bank_array(4) > 0 And p4_ai_done = False Then
                ' Priority is Coffee, Tobacco, Sugar, Indigo, Corn. A good qualifies only if the
                ' AI produced it this turn and the bank has at least one left, and the first match
                ' blocks the rest. One unit moves from bank to player, so their combined count for
                ' that good is unchanged.
                goods_bank_array(4) = goods_bank_array(4) - 1 : goods_p4_array(4) = goods_p4_array(4) + 1 : p4_ai_done = True
                update_all_labels()
                infobox_role(p4_name + " has chosen Coffee for their extra production good.", "role_craftsman")
            End If
            ' Add in Tobacco
            If goods_this_turn_p4_array(3) > 0 And goods_bank_array(3) > 0 And p4_ai_done = False Then
                goods_bank_array(3) = goods_bank_array(3) - 1 : goods_p4_array(3) = goods_p4_array(3) + 1 : p4_ai_done = True
                update_all_labels()
                infobox_role(p4_name + " has chosen Tobacco for their extra production good.", "role_craftsman")
            End If
            ' Add in Sugar
            If goods_this_turn_p4_array(1) > 0 And goods_bank_array(1) > 0 And p4_ai_done = False Then
                goods_bank_array(1) = goods_bank_array(1) - 1 : goods_p4_array(1) = goods_p4_array(1) + 1 : p4_ai_done = True
                update_all_labels()
                infobox_role(p4_name + " has chosen Sugar for their extra production good.", "role_craftsman")
            End If
            ' Add in Indigo
            If goods_this_turn_p4_array(0) > 0 And goods_bank_array(0) > 0 And p4_ai_done = False Then
                goods_bank_array(0) = goods_bank_array(0) - 1 : goods_p4_array(0) = goods_p4_array(0) + 1 : p4_ai_done = True
                update_all_labels()
                infobox_role(p4_name + " has chosen Indigo for their extra production good.", "role_craftsman")
            End If
            ' Add in Corn
            If goods_this_turn_p4_array(2) > 0 And goods_bank_array(2) > 0 And p4_ai_done = False Then
                goods_bank_array(2) = goods_bank_array(2) - 1 : goods_p4_array(2) = goods_p4_array(2) + 1 : p4_ai_done = True
                update_all_labels()
                infobox_role(p4_name + " has chosen Corn for their extra production good.", "role_craftsman")
            End If
            If p4_ai_done = False Then
                ' Reaching here with any production means every good produced had an empty bank
                ' slot, so this test is then true. The Else branch only runs when nothing was
                ' produced this turn.
                If (goods_this_turn_p4_array(0) > 0 Or goods_this_turn_p4_array(1) > 0 Or goods_this_turn_p4_array(2) > 0 Or goods_this_turn_p4_array(3) > 0 Or goods_this_turn_p4_array(4) > 0) And (goods_bank_array(0) = 0 Or goods_bank_array(1) = 0 Or goods_bank_array(2) = 0 Or goods_bank_array(3) = 0 Or goods_bank_array(4) = 0) Then
                    p4_ai_done = True
                    infobox_role("There were no goods available for " + p4_name + " to choose as the extra production good.", "role_craftsman")
                Else
                    infobox_role(p4_name + " produced no goods this turn, so no extra good will be awarded.", "role_craftsman")
                End If
            End If
        End If
        ' Runs whether or not p4 was the chooser, so the player can always end the phase.
        next_turn_button.Text = "End Craftsman Phase" : next_turn_button.Enabled = True : next_turn_button.Visible = True
    End Sub
#End Region
End Class
