Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub p4_choose_role()
        turn_number = turn_number + 1
        update_summary()

        update_player_turn_designations()
        determine_empty_colonists_slots_all()
        p4_finished_choosing_role = False

        ' Repeats until one branch below takes a role whose picture is still visible. If no rule
        ' fires and the Settler is already gone, the pass commits nothing and is rolled again.
        While p4_finished_choosing_role = False

            role_choice = "settler"
            ' Each rule below tests need_to_choose_random and clears it when it picks, so the
            ' first rule that fires wins. The order of these blocks is the order of priority.
            need_to_choose_random = True

            ' Vetoes are reset on every pass because the loop can repeat with new rolls.
            dont_choose_settler = False
            dont_choose_mayor = False
            dont_choose_builder = False
            dont_choose_craftsman = False
            dont_choose_trader = False
            dont_choose_captain = False
            dont_choose_prospector1 = False
            dont_choose_prospector2 = False

            goods_to_ship = False
            determine_goods_to_ship()
            goods_to_trade = False
            determine_goods_to_trade()
            goods_to_produce = False
            determine_production_p4()

            'DON"T CHOOSE CRAFTSMAN IF YOU CAN'T MAKE ANY MONEY
            If goods_to_produce = False And need_to_choose_random = True Then
                ' Index map for bonus_roles_array, as used when each role is taken below: 0
                ' Settler, 1 Mayor, 2 Builder, 3 Craftsman, 4 Trader, 5 Captain, 6 and 7 the two
                ' Prospectors. A bonus of 2 or more lifts this veto.
                If bonus_roles_array(3) < 2 Then
                    dont_choose_craftsman = True
                End If

            End If

            'DON't CHOOSE CAPTAIN IF YOU CAN'T SHIP ANY GOODS
            If goods_to_ship = False And need_to_choose_random = True Then
                If bonus_roles_array(5) < 2 Then
                    dont_choose_captain = True
                End If

            End If

            'DON'T CHOOSE TRADER IF YOU CAN'T TRADE ANY GOODS
            If goods_to_trade = False And need_to_choose_random = True Then
                If bonus_roles_array(4) < 2 Then
                    dont_choose_trader = True
                End If

            End If

            'DON'T CHOOSE SETTLER IF YOU HAVE 8 PLANTATIONS OR MORE (only if no bonus)
            If num_plantations_p4 >= 8 And need_to_choose_random = True Then
                If bonus_roles_array(0) < 2 Then
                    chance_of_action(75)

                    If chance = True Then
                        dont_choose_settler = True
                    End If

                End If

            End If

            'DON"T CHOOSE MAYOR IF YOU HAVE NO EMPTY COLONIST SLOTS
            If p4_empty_colonists_slots = 0 And need_to_choose_random = True Then
                If bonus_roles_array(1) < 2 Then
                    chance_of_action(75)

                    If chance = True Then
                        dont_choose_mayor = True
                    End If

                End If

            End If

            'DON"T CHOOSE MAYOR IF YOU ONLY HAVE ONE PLANTATION AND 
            'NO BUILDINGS
            check_for_plantation(30)

            ' Not random. One plantation, no tile found by check_for_plantation(30), and no
            ' buildings always vetoes the Mayor.
            If num_plantations_p4 = 1 And found_plantation = False And num_buildings_p4 = 0 Then
                dont_choose_mayor = True
            End If

            'RANDOMLY CHOOSE SETTLER ON FIRST TURN..
            If turn_number = 1 And need_to_choose_random = True Then
                chance_of_action(90)

                If chance = True Then
                    role_choice = "settler"
                    need_to_choose_random = False
                End If

            End If

            'RANDOMLY CHOOSE MAYOR *IF* YOU CHOOSE THE SETTLER ON TURN 1 AND YOU FOUND
            'A CORN PLANTATION AREADY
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

            'RANDOMLY CHOOSE BUILDER *IF* YOU CHOOSE THE SETTLER ON TURN 1 AND YOU DIDN'T
            'FIND A CORN PLANTATION AREADY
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

            'ALWAYS CHOOSE BUILDER IF YOU HAVE THE BONUS
            chance_of_action(90)

            ' The Builder is forced with a bonus of 2. The other forced picks below need 3.
            If role_builder_pic.Visible = True And bonus_roles_array(2) >= 2 And chance = True And need_to_choose_random = True Then
                role_choice = "builder"
                need_to_choose_random = False
            End If

            'ALWAYS CHOOSE CAPTAIN IF YOU HAVE THE BONUS
            chance_of_action(90)

            If role_captain_pic.Visible = True And bonus_roles_array(5) >= 3 And chance = True And need_to_choose_random = True Then
                role_choice = "captain"
                need_to_choose_random = False
            End If

            'ALWAYS CHOOSE CRAFTSMAN IF YOU HAVE THE BONUS
            chance_of_action(90)

            If role_craftsman_pic.Visible = True And bonus_roles_array(3) >= 3 And chance = True And need_to_choose_random = True Then
                role_choice = "craftsman"
                need_to_choose_random = False
            End If

            'ALWAYS CHOOSE MAYOR IF YOU HAVE THE BONUS
            chance_of_action(90)

            If role_mayor_pic.Visible = True And bonus_roles_array(1) >= 3 And chance = True And need_to_choose_random = True Then
                role_choice = "mayor"
                need_to_choose_random = False
            End If

            'ALWAYS CHOOSE SETTLER IF YOU HAVE THE BONUS
            chance_of_action(90)

            If role_settler_pic.Visible = True And bonus_roles_array(0) >= 3 And chance = True And need_to_choose_random = True Then
                role_choice = "settler"
                need_to_choose_random = False
            End If

            'ALWAYS CHOOSE TRADER IF YOU HAVE THE BONUS
            chance_of_action(90)

            If role_trader_pic.Visible = True And bonus_roles_array(4) >= 3 And chance = True And need_to_choose_random = True Then
                role_choice = "trader"
                need_to_choose_random = False
            End If

            'ALWAYS CHOOSE PROSPECTOR IF YOU HAVE THE BONUS
            chance_of_action(90)

            If role_prospector1_pic.Visible = True And bonus_roles_array(6) >= 3 And chance = True And need_to_choose_random = True Then
                role_choice = "prospector1"
                need_to_choose_random = False
            End If

            'ALWAYS CHOOSE PROSPECTOR IF YOU HAVE THE BONUS
            chance_of_action(90)

            If role_prospector2_pic.Visible = True And bonus_roles_array(7) >= 3 And chance = True And need_to_choose_random = True Then
                role_choice = "prospector2"
                need_to_choose_random = False
            End If

            ' The role chooser counts one extra unit toward the building threshold. For example, 7
            ' gold plus 1 for choosing plus 2 manned quarries gives 10, which takes the Builder
            ' outright. A total of 8 or 9 goes to the 90 roll below.
            discount1 = 0

            If current_role_chooser_string = "p4" Then
                discount1 = 1
            End If

            'ALWAYS CHOOSE BUILDER IF IT IS IMMEDIATELY AFFORDABLE
            If gold_p4 + discount1 + num_manned_quarries_p4 >= 10 Then
                If role_builder_pic.Visible = True And need_to_choose_random = True Then
                    role_choice = "builder"
                    need_to_choose_random = False
                End If

            End If

            discount1 = 0

            If current_role_chooser_string = "p4" Then
                discount1 = 1
            End If

            'MAYBE CHOOSE BUILDER IF IT IS NEARLY AFFORDABLE
            If gold_p4 + discount1 + num_manned_quarries_p4 >= 8 Then
                chance_of_action(90)

                If chance = True And role_builder_pic.Visible = True And need_to_choose_random = True Then
                    role_choice = "builder"
                    need_to_choose_random = False
                End If

            End If

            'CYCLE RANDOMNESS FOR NEXT LINE IF NEARLY AFFORDABLE
            If gold_p4 + discount1 + num_manned_quarries_p4 >= 10 Then
                chance = False
            End If

            If gold_p4 + discount1 + num_manned_quarries_p4 < 10 Then
                chance_of_action(90)
            End If

            'CHOOSE TRADER IF THERE IS A GOOD TO TRADE
            If goods_to_trade = True And role_trader_pic.Visible = True And chance = True And need_to_choose_random = True Then
                role_choice = "trader"
                need_to_choose_random = False
            End If

            'CHOOSE CAPTAIN IF THERE IS A GOOD TO SHIP
            chance_of_action(80)

            If goods_to_ship = True And role_captain_pic.Visible = True And chance = True And need_to_choose_random = True Then
                role_choice = "captain"
                need_to_choose_random = False
            End If

            'CHOOSE CRAFTSMAN IF THERE ARE GOODS TO PRODUCE
            chance_of_action(30)

            If goods_to_produce = True And role_craftsman_pic.Visible = True And chance = True And need_to_choose_random = True Then
                role_choice = "craftsman"
                need_to_choose_random = False
            End If

            ai_role_choice_maintenance()

            If role_choice = "settler" Then
                If role_settler_pic.Visible = True Then
                    infobox_role(p4_name & " has chosen the Settler.", "role_settler")
                    settler_round = True
                    role_settler_pic.Visible = False
                    settler_bonus_label.Visible = False
                    ' The role's accumulated bonus is paid to p4 and its pile emptied. Every role
                    ' branch below repeats this pattern.
                    gold_p4 = gold_p4 + bonus_roles_array(0)
                    bonus_roles_array(0) = 0
                    log_role_chooser("p4", "Settler")
                    p4_process_settler()
                    p4_finished_choosing_role = True
                End If

            End If

            update_player_turn_designations()

            ' If the designations leave p4 as current player after its Settler turn, the turn is
            ' advanced. Mayor, Builder and Trader do the same; Craftsman, Captain and the
            ' Prospectors do not.
            If current_player_string = "p4" And settler_round = True Then
                next_turn_routine()
            End If

            If role_choice = "mayor" Then
                If role_mayor_pic.Visible = True Then
                    infobox_role(p4_name & " has chosen the Mayor.", "role_mayor")
                    mayor_round = True
                    role_mayor_pic.Visible = False
                    mayor_bonus_label.Visible = False
                    gold_p4 = gold_p4 + bonus_roles_array(1)
                    bonus_roles_array(1) = 0
                    log_role_chooser("p4", "Mayor")
                    p4_process_mayor()
                    p4_finished_choosing_role = True
                End If

            End If

            update_player_turn_designations()

            If current_player_string = "p4" And mayor_round = True Then
                next_turn_routine()
            End If

            If role_choice = "builder" Then
                If role_builder_pic.Visible = True Then
                    infobox_role(p4_name & " has chosen the Builder.", "role_builder")
                    builder_round = True
                    role_builder_pic.Visible = False
                    builder_bonus_label.Visible = False
                    gold_p4 = gold_p4 + bonus_roles_array(2)
                    bonus_roles_array(2) = 0
                    log_role_chooser("p4", "Builder")
                    p4_process_builder()
                    p4_finished_choosing_role = True
                End If

            End If

            update_player_turn_designations()

            If current_player_string = "p4" And builder_round = True Then
                next_turn_routine()
            End If

            If role_choice = "craftsman" Then
                If role_craftsman_pic.Visible = True Then
                    infobox_role(p4_name & " has chosen the Craftsman.", "role_craftsman")
                    craftsman_round = True
                    role_craftsman_pic.Visible = False
                    craftsman_bonus_label.Visible = False
                    gold_p4 = gold_p4 + bonus_roles_array(3)
                    bonus_roles_array(3) = 0
                    log_role_chooser("p4", "Craftsman")
                    p4_process_craftsman()
                    p4_finished_choosing_role = True
                End If

            End If

            If role_choice = "trader" Then
                If role_trader_pic.Visible = True Then
                    infobox_role(p4_name & " has chosen the Trader.", "role_trader")
                    trader_round = True
                    role_trader_pic.Visible = False
                    trader_bonus_label.Visible = False
                    gold_p4 = gold_p4 + bonus_roles_array(4)
                    bonus_roles_array(4) = 0
                    log_role_chooser("p4", "Trader")
                    p4_process_trader()
                    p4_finished_choosing_role = True
                End If

            End If

            update_player_turn_designations()

            If current_player_string = "p4" And trader_round = True Then
                next_turn_routine()
            End If

            If role_choice = "captain" Then
                If role_captain_pic.Visible = True Then
                    infobox_role(p4_name & " has chosen the Captain.", "role_captain")
                    ' Wharf use is cleared for all five players before p4 ships, at the start of
                    ' every Captain phase.
                    p1_used_wharf = False
                    p2_used_wharf = False
                    p3_used_wharf = False
                    p4_used_wharf = False
                    p5_used_wharf = False
                    captain_round = True
                    role_captain_pic.Visible = False
                    captain_bonus_label.Visible = False
                    gold_p4 = gold_p4 + bonus_roles_array(5)
                    bonus_roles_array(5) = 0
                    captain_bonus_taken = False
                    log_role_chooser("p4", "Captain")
                    p4_process_captain()
                    p4_finished_choosing_role = True
                End If

            End If

            If role_choice = "prospector1" Then
                If role_prospector1_pic.Visible = True Then
                    infobox_role(p4_name & " has chosen the Prospector.", "role_prospector1")
                    prospector1_round = True
                    role_prospector1_pic.Visible = False
                    pros1_bonus_label.Visible = False
                    gold_p4 = gold_p4 + bonus_roles_array(6)
                    bonus_roles_array(6) = 0
                    log_role_chooser("p4", "Prospector1")
                    p4_process_prospector1()
                    p4_finished_choosing_role = True

                End If

            End If

            If role_choice = "prospector2" Then
                If role_prospector2_pic.Visible = True Then
                    infobox_role(p4_name & " has chosen the Prospector.", "role_prospector1")
                    prospector2_round = True
                    role_prospector2_pic.Visible = False
                    pros2_bonus_label.Visible = False
                    gold_p4 = gold_p4 + bonus_roles_array(7)
                    bonus_roles_array(7) = 0
                    log_role_chooser("p4", "Prospector2")
                    p4_process_prospector2()
                    p4_finished_choosing_role = True

                End If

            End If

        End While

    End Sub
    Public Sub p4_process_settler()

        'PROCESS SETTLER SELECTION

        log_process_role("p4", "Settler")

        update_summary()

        p4_ai_done = False
        p4_ready_to_end_settler = False

        next_turn_button.Enabled = False
        next_turn_button.Visible = False

        ' These are shared fields, so they are reset on every call. Otherwise the previous Settler
        ' phase would carry over.
        p4_chose_settler = False
        p4_manned_construction_hut = False
        p4_manned_hospice = False
        p4_manned_hacienda = False
        p4_chose_quarry = False
        p4_chose_corn = False
        p4_chose_random = False
        p4_use_hacienda = False

        p4_num_indigo_plants = 0
        p4_num_sugar_plants = 0
        p4_num_tobacco_plants = 0
        p4_num_coffee_plants = 0

        what_plantations_available()

        update_player_turn_designations()

        'set stuff and did P4 choose the settler?
        If current_role_chooser_string = "p4" Then
            p4_chose_settler = True
        End If

        'is there a Construction Hut?
        check_for_building(151)
        If found_building = True Then
            p4_manned_construction_hut = True
        End If

        'is there a Hospice?
        check_for_building(231)
        If found_building = True Then
            p4_manned_hospice = True
        End If

        'is there a Hacienda? might they like to use it?
        check_for_building(141)

        If found_building = True Then
            p4_manned_hacienda = True
        End If

        'count number of different plant types each player has
        counter1 = 0

        Do

            ' Plantation codes use the tens digit for the crop: 10 indigo, 20 sugar, 30 corn, 40
            ' tobacco, 50 coffee, 60 quarry. A ones digit of 1 marks a manned tile, so both forms
            ' are counted. Slots run from 0 to 11.
            If plantations_p4_array(counter1) = 10 Or plantations_p4_array(counter1) = 11 Then
                p4_num_indigo_plants = p4_num_indigo_plants + 1
            End If

            If plantations_p4_array(counter1) = 20 Or plantations_p4_array(counter1) = 21 Then
                p4_num_sugar_plants = p4_num_sugar_plants + 1
            End If

            If plantations_p4_array(counter1) = 40 Or plantations_p4_array(counter1) = 41 Then
                p4_num_tobacco_plants = p4_num_tobacco_plants + 1
            End If

            If plantations_p4_array(counter1) = 50 Or plantations_p4_array(counter1) = 51 Then
                p4_num_coffee_plants = p4_num_coffee_plants + 1
            End If

            counter1 = counter1 + 1

        Loop Until counter1 > 11

        'BELOW SEGMENT RANDOMLY DRAWS ONE PLANTATION WHICH MIGHT BE USED

        'IF YOU HAVE A HACIENDA AND CHOSE THE SETTLER AND YOU 
        'HAVE BETWEEN 8 AND 10 PLANTATIONS, YOU MIGHT GET 
        'ANOTHER PLANTATION TO CHOOSE FROM
        If num_plantations_p4 >= 8 And num_plantations_p4 <= 10 And p4_manned_hacienda = True Then
            ' Hacienda use is rolled at 20 with 8 to 10 plantations. Below 8 the roll is 80, and
            ' with 11 or more it is never used.
            chance_of_action(20)

            If chance = True Then
                p4_use_hacienda = True
            End If

        End If

        'IF YOU HAVE A HACIENDA AND CHOSE THE SETTLER AND YOU HAVE 7 OR FEWER
        'PLANTATIONS, YOU MIGHT GET ANOTHER PLANTATION TO CHOOSE FROM
        If num_plantations_p4 < 8 And p4_manned_hacienda = True Then
            chance_of_action(80)

            If chance = True Then
                p4_use_hacienda = True
            End If

        End If

        'YOU *DEFINITELY* CHOOSE THE QUARRY YOU DREW FROM
        'THE HACIENDA (IF YOU CHOSE THE SETTLER AND A 
        'QUARRY IS AVAILABLE)
        If p4_use_hacienda = True And p4_chose_settler = True And quarry_available = True Then
            ' A hacienda draw turns the Settler's own pick into a quarry, but the corn rules below
            ' can still override it.
            p4_chose_quarry = True
            p4_chose_corn = False
        End If

        'HACIENDA OR NO, SOME MANNED CONSTRUCTION HUT OR
        'SETTLER STUFF
        'IF YOU DIDN'T MAN A CONSTRUCTION HUT BUT CHOSE THE SETTLER,
        'AND IF YOU HAVE 3 QUARRIES, YOU PROBABLY WON'T
        'CHOOSE CORN EVEN IF IT IS AVAILABLE

        chance_of_action(10)
        ' Later rules overwrite earlier ones. The quarry rules run from 3 quarries down to fewer
        ' than 2, then the first-turn rules and the corn rule can replace them.
        If (p4_chose_settler = True Or p4_manned_construction_hut = True) And num_quarries_p4 = 3 And corn_available = False And quarry_available = True And chance = True Then
            p4_chose_quarry = True
            p4_chose_corn = False
        End If

        'IF YOU DIDN'T MAN A CONSTRUCTION HUT BUT CHOSE THE SETTLER,
        'AND IF YOU HAVE 2 QUARRIES YOU MIGHT CHOOSE A THIRD
        'IF CORN ISN'T AVAILABLE

        chance_of_action(40)
        If (p4_chose_settler = True Or p4_manned_construction_hut = True) And num_quarries_p4 = 2 And corn_available = False And goods_bank_array(5) > 0 And chance = True Then
            p4_chose_quarry = True
            p4_chose_corn = False
        End If

        'IF YOU DIDN'T MAN A CONSTRUCTION HUT BUT CHOSE THE SETTLER, 
        'AND IF YOU HAVE LESS THAN 2 QUARRIES YOU MIGHT CHOOSE A QUARRY
        'IF CORN ISN'T AVAILABLE

        chance_of_action(90)
        If (p4_chose_settler = True Or p4_manned_construction_hut = True) And num_quarries_p4 < 2 And corn_available = False And goods_bank_array(5) > 0 And chance = True Then
            p4_chose_quarry = True
            p4_chose_corn = False
        End If

        'IF IT'S THE FIRST TURN AND YOU CHOSE THE SETTLER,
        'CHOOSE A QUARRY
        chance_of_action(90)
        If chance = True And turn_number = 1 And p4_chose_settler = True Then
            p4_chose_quarry = True
            p4_chose_corn = False
            p4_chose_random = False
        End If

        'IF IT'S THE FIRST TURN AND YOU DIDN'T CHOOSE THE SETTLER,
        'CHOOSE CORN IF ANY IS AVAILABLE
        chance_of_action(90)
        If corn_available = True And chance = True And turn_number = 1 And p4_chose_settler = False Then
            p4_chose_quarry = False
            p4_chose_corn = True
            p4_chose_random = False
        End If

        'IF IT"S NOT THE FIRST TURN AND YOU DIDN'T MAN CONSTRUCTION HUT,
        'CHOOSE CORN IF ANY IS AVAILABLE
        chance_of_action(90)
        ' The roll made just above is not part of this test. After the first turn, corn therefore
        ' always replaces any quarry pick when corn is available and no Construction Hut is
        ' manned.
        If turn_number <> 1 And corn_available = True And p4_manned_construction_hut = False Then
            p4_chose_quarry = False
            p4_chose_corn = True
            p4_chose_random = False
        End If

        'NEXT, CHOOSE BASED ON A SPECIFIC HEIRARCHY

        'do you have fewer than twelve plantations?
        If num_plantations_p4 < 12 Then

            'DO YOU USE HACIENDA?
            If p4_use_hacienda = True Then
                ' Reached only with fewer than 12 plantations, the number of slots in
                ' plantations_p4_array. The hacienda tile is drawn before the regular pick.
                infobox_building1(p4_name & " is using the Hacienda to get a random plantation.", 141)
                draw_random_plantation_tile()
            End If

            If p4_use_hacienda = False And p4_manned_hacienda = True Then
                infobox_building1(p4_name & " is choosing NOT to use their manned Hacienda.", 141)
            End If

            'choose quarry?
            If p4_chose_quarry = True And p4_chose_settler = True And p4_ai_done = False Then
                ' Every placement below checks p4_ai_done, so these blocks form a fixed order of
                ' preference.
                infobox_plant(p4_name & " used the Settler bonus to choose a Quarry.", 60)
                p4_place_quarry()
            End If

            'choose quarry?
            If p4_chose_quarry = True And p4_chose_settler = False And p4_manned_construction_hut = True And p4_ai_done = False Then
                infobox_building1(p4_name & " used the Construction Hut to choose a Quarry.", 151)
                p4_place_quarry()
            End If

            'choose corn?
            If p4_chose_corn = True And corn_available = True And p4_ai_done = False Then
                infobox_plant(p4_name & " is choosing Corn.", 30)
                p4_place_plantation(30)
            End If

            chance_of_action(20)

            'CHOOSE INDIGO?
            If p4_ai_done = False And indigo_available = True And p4_num_indigo_plants = 2 And chance = True Then
                infobox_plant(p4_name & " is choosing Indigo.", 10)
                p4_place_plantation(10)
            End If

            chance_of_action(20)

            'CHOOSE SUGAR?
            If p4_ai_done = False And sugar_available = True And p4_num_sugar_plants = 2 And chance = True Then
                infobox_plant(p4_name & " is choosing Sugar.", 20)
                p4_place_plantation(20)
            End If

            'choose a tobacco if you have fewer than 3 tobaccos and tobacco is available
            If p4_ai_done = False And tobacco_available = True And p4_num_tobacco_plants < 3 Then
                ' After corn and the rolled picks, the order is: tobacco up to 3, sugar up to 3,
                ' coffee up to 2, indigo up to 3. After that comes any coffee, tobacco, sugar,
                ' then indigo.
                infobox_plant(p4_name & " is choosing Tobacco.", 40)
                p4_place_plantation(40)
            End If

            'CHOOSE SUGAR?
            If p4_ai_done = False And sugar_available = True And p4_num_sugar_plants < 3 Then
                infobox_plant(p4_name & " is choosing Sugar.", 20)
                p4_place_plantation(20)
            End If

            'choose a coffee if you have fewer than 2 coffees and coffee is available
            If p4_ai_done = False And coffee_available = True And p4_num_coffee_plants < 2 Then
                infobox_plant(p4_name & " is choosing Coffee.", 50)
                p4_place_plantation(50)
            End If

            'CHOOSE INDIGO?
            If p4_ai_done = False And indigo_available = True And p4_num_indigo_plants < 3 Then
                infobox_plant(p4_name & " is choosing Indigo.", 10)
                p4_place_plantation(10)
            End If

            'choose a coffee if coffee is available
            If p4_ai_done = False And coffee_available = True Then
                infobox_plant(p4_name & " is choosing Coffee.", 50)
                p4_place_plantation(50)
            End If

            'choose a tobacco if  tobacco is available
            If p4_ai_done = False And tobacco_available = True Then
                infobox_plant(p4_name & " is choosing Tobacco.", 40)
                p4_place_plantation(40)
            End If

            'choose a SUGAR if  SUGAR is available
            If p4_ai_done = False And sugar_available = True Then
                infobox_plant(p4_name & " is choosing Sugar.", 20)
                p4_place_plantation(20)
            End If

            'choose a INDIGO if  INDIGO is available
            If p4_ai_done = False And indigo_available = True Then
                infobox_plant(p4_name & " is choosing Indigo.", 10)
                p4_place_plantation(10)
            End If

        Else
            infobox_role(p4_name & " already has 12 plantations. " & p4_name & "'s turn is over.", "role_settler")
        End If

        'END SETTLER AND FINALIZE
        update_all_labels()

        formtitle("p4", "Done performing the Settler role - ")
    End Sub

    ''' <summary>
    ''' Mayor phase for p4. Colonists are pulled back to idle, then placed in a fixed order: slots
    ''' 12 to 19, the quarry-manned buildings, a corn and quarry pair, spare corn, crop matches,
    ''' remaining corn and quarries, town hall buildings, production buildings, and finally any
    ''' empty tile.
    ''' </summary>
    Public Sub p4_process_mayor()
        'process mayor
        log_process_role("p4", "Mayor")
        update_summary()
        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        update_player_turn_designations()

        If current_role_chooser_string = "p4" Then
            ' New colonists are handed out only when p4 took the Mayor.
            distribute_new_colonists()
        End If

        ' Every colonist returns to idle first, so the placement below starts from unmanned tiles
        ' and buildings. Each loop stops as soon as idle colonists run out.
        p4_remove_all_colonists_to_idle()
        p4_ai_done = False

        ' With no idle colonists after the pull-back, every placement loop below is skipped.
        If idle_colonists_array(current_player) = 0 Then
            p4_ai_done = True
        End If

        'FIRST PUT COLONISTS INTO COLONIST PRODUCTION
        counter3 = 12

        Do Until counter3 = 20 Or idle_colonists_array(current_player) = 0 Or p4_ai_done = True

            ' Slots 12 to 19 hold codes 410 to 450. Each one takes one colonist, and its code
            ' rises by 1.
            If buildings_p4_array(counter3) = 410 Or buildings_p4_array(counter3) = 420 Or buildings_p4_array(counter3) = 430 Or buildings_p4_array(counter3) = 440 Or buildings_p4_array(counter3) = 450 Then
                buildings_p4_array(counter3) = buildings_p4_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p4_colonists()
            End If

            If idle_colonists_array(current_player) = 0 Then
                p4_ai_done = True
            End If

            counter3 = counter3 + 1
        Loop

        'NEXT PUT COLONISTS INTO QUARRY-MANNED LOCATIONS
        'TB MANNED WITH QUARRIES ONLY
        counter3 = 0

        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p4_ai_done = True

            ' This loop and the next two scan building slots 0 to 10 only, in the order 350, 330,
            ' 360.
            If buildings_p4_array(counter3) = 350 Then

                buildings_p4_array(counter3) = buildings_p4_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p4_colonists()
            End If

            If idle_colonists_array(current_player) = 0 Then
                p4_ai_done = True
            End If

            counter3 = counter3 + 1
        Loop

        counter3 = 0

        'MONUMENT MANNED WITH QUARRIES ONLY
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p4_ai_done = True

            If buildings_p4_array(counter3) = 330 Then
                buildings_p4_array(counter3) = buildings_p4_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p4_colonists()
            End If

            If idle_colonists_array(current_player) = 0 Then
                p4_ai_done = True
            End If

            counter3 = counter3 + 1
        Loop

        counter3 = 0

        'SMITHY MANNED WITH QUARRIES ONLY
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p4_ai_done = True

            If buildings_p4_array(counter3) = 360 Then
                buildings_p4_array(counter3) = buildings_p4_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p4_colonists()
            End If

            If idle_colonists_array(current_player) = 0 Then
                p4_ai_done = True
            End If

            counter3 = counter3 + 1
        Loop

        'MAYBE PUT COLONISTS ON CORN AND QUARRY
        num_empty_corn_plant_p4 = 0

        counter1 = 0

        'REFRESH THE NUMBER OF EMPTY CORN PLANTATIONS FOR P4

        Do

            If plantations_p4_array(counter1) = 30 Then
                num_empty_corn_plant_p4 = num_empty_corn_plant_p4 + 1
            End If

            counter1 = counter1 + 1

        Loop Until counter1 > 11

        'TWO CONDITIONS DECIDE WHETHER WE WANT TO DO THIS
        'NO PLANTATIONS SLOTS ON THE BOARD AND QUARRIES IN THE BOARD
        'WASTE of COLONISTS WHEN WE TRY TO PLACE CORN AND HAVE NO PLANTATIONS OR VICE VERSA

        'CONDITION 1
        'There are at least 2 idle colonists, (at least) one empty corn plantation slot exists AND I HAVE AT LEAST ONE QUARRY
        'PLACE CORN ON BOARD
        If num_empty_corn_plant_p4 >= 1 And num_quarries_p4 >= 1 And idle_colonists_array(current_player) >= 2 Then

            'CHOOSE THE CORN TILE
            finished = False

            ' Two idle colonists are needed so that one goes to corn and one to a quarry. Because
            ' an empty corn tile was counted, this loop ends on its first pass.
            While finished = False
                check_for_plantation(30)

                If found_plantation = True Then
                    plantations_p4_array(plantation_slot) = 31
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                    update_p4_colonists()
                    finished = True
                End If

                If idle_colonists_array(current_player) = 0 Then
                    p4_ai_done = True
                    finished = True
                End If

            End While

            'PLACE THE QUARRY ON BOARD
            finished = False

            ' This loop ends only when check_for_plantation(60) finds an unmanned quarry or idle
            ' colonists reach zero. The corn step above always leaves at least one idle colonist,
            ' so entering this block requires at least one quarry tile still coded 60.
            While finished = False
                check_for_plantation(60)

                If found_plantation = True Then
                    plantations_p4_array(plantation_slot) = 61
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                    update_p4_colonists()
                    finished = True
                End If

                If idle_colonists_array(current_player) = 0 Then
                    p4_ai_done = True
                    finished = True
                End If

            End While
        End If

        'NEXT IF NOT ALREADY DONE: MAYBE PUT COLONISTS ON CORN
        'THERE ARE AT LEAST TWO CORN PLANTATIONS AND TWO COLONISTS
        num_empty_corn_plant_p4 = 0

        counter1 = 0

        'REFRESH THE NUMBER OF EMPTY CORN PLANTATIONS FOR P4

        Do

            If plantations_p4_array(counter1) = 30 Then
                num_empty_corn_plant_p4 = num_empty_corn_plant_p4 + 1
            End If

            counter1 = counter1 + 1

        Loop Until counter1 > 11


        'FILL AS MANY CORN PLANTATIONS AS YOU CAN
        If idle_colonists_array(current_player) >= 2 And num_empty_corn_plant_p4 >= 2 Then

            counter3 = 0

            ' At most 15 passes, each manning one empty corn tile. The number of empty tiles ends
            ' it sooner.
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) = 0 Or p4_ai_done = True
                check_for_plantation(30)

                If found_plantation = True Then
                    plantations_p4_array(plantation_slot) = 31
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                    update_p4_colonists()
                End If

                If idle_colonists_array(current_player) = 0 Then
                    p4_ai_done = True
                End If

                counter3 = counter3 + 1
            Loop
        End If

        'NEXT LOOK FOR COFFEE PRODUCTION AND COFFEE PLANTATION SLOTS
        'THERE ARE ALSO TWO IDLE COFFEE AND TWO COLONISTS
        If idle_colonists_array(current_player) >= 2 And p4_ai_done = False Then

            counter3 = 0

            ' Each match attempt needs at least two idle colonists, so this loop stops once fewer
            ' than two remain. Tobacco, sugar and indigo below follow the same rule.
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) < 2 Or p4_ai_done = True
                check_for_coffee_production()

                If found_coffee_match = True Then
                    p4_place_matching_production()
                End If

                If idle_colonists_array(current_player) = 0 Then
                    p4_ai_done = True
                End If

                counter3 = counter3 + 1
            Loop

        End If

        'NEXT LOOK FOR TOBACCO PRODUCTION AND TOBACCO PLANTATION SLOTS
        'THERE ARE ALSO TWO IDLE TOBACCO AND TWO COLONISTS
        If idle_colonists_array(current_player) >= 2 And p4_ai_done = False Then

            counter3 = 0

            Do Until counter3 >= 15 Or idle_colonists_array(current_player) < 2 Or p4_ai_done = True
                check_for_tobacco_production()

                If found_tobacco_match = True Then
                    p4_place_matching_production()
                End If

                If idle_colonists_array(current_player) = 0 Then
                    p4_ai_done = True
                End If

                counter3 = counter3 + 1
            Loop
        End If

        'NEXT LOOK FOR SUGAR PRODUCTION AND SUGAR PLANTATION SLOTS
        'THERE ARE ALSO TWO IDLE SUGAR AND TWO COLONISTS
        If idle_colonists_array(current_player) >= 2 And p4_ai_done = False Then

            counter3 = 0

            Do Until counter3 >= 15 Or idle_colonists_array(current_player) < 2 Or p4_ai_done = True
                check_for_sugar_production()

                If found_sugar_match = True Then
                    p4_place_matching_production()
                End If

                If idle_colonists_array(current_player) = 0 Then
                    p4_ai_done = True
                End If

                counter3 = counter3 + 1
            Loop
        End If

        'NEXT LOOK FOR INDIGO PRODUCTION AND INDIGO PLANTATION SLOTS
        'THERE ARE ALSO TWO IDLE COLONISTS
        If idle_colonists_array(current_player) >= 2 And p4_ai_done = False Then
            'indigo
            counter3 = 0

            Do Until counter3 >= 15 Or idle_colonists_array(current_player) < 2 Or p4_ai_done = True
                check_for_indigo_production()

                If found_indigo_match = True Then
                    p4_place_matching_production()
                End If

                If idle_colonists_array(current_player) = 0 Then
                    p4_ai_done = True
                End If

                counter3 = counter3 + 1
            Loop
        End If

        'NEXT FILL OUT PLANTATION SLOTS
        counter3 = 0

        'CORN
        'DIVIDING LOGIC DICTATES WE *PROBABLY* WANT TO DO THIS EVEN IF
        'WE ARE ABLE TO PUT CORN ON WANTED COLONY PRODUCTION BUILDINGS
        Do Until counter3 >= 15 Or idle_colonists_array(current_player) = 0 Or p4_ai_done = True
            check_for_plantation(30)

            If found_plantation = True Then
                plantations_p4_array(plantation_slot) = 31
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p4_colonists()
            End If

            If idle_colonists_array(current_player) = 0 Then
                p4_ai_done = True
            End If

            counter3 = counter3 + 1
        Loop

        'QUARRY
        'DIVIDING LOGIC DICTATES WE *PROBABLY* WANT TO DO THIS EVEN IF
        'WE ARE ABLE TO PUT QUARRIES ON WANTED COLONY PRODUCTION BUILDINGS

        counter3 = 0

        Do Until counter3 >= 15 Or idle_colonists_array(current_player) = 0 Or p4_ai_done = True
            check_for_plantation(60)

            If found_plantation = True Then
                plantations_p4_array(plantation_slot) = 61
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p4_colonists()
            End If

            If idle_colonists_array(current_player) = 0 Then
                p4_ai_done = True
            End If

            counter3 = counter3 + 1
        Loop

        'then put colonists on unmanned buildings. Start with manned Town Hall buildings
        counter3 = 0

        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p4_ai_done = True

            'LOOK FOR TOWN HALL BUILDINGS (130-160; 230-260; 330-360) THAT  NEED A COLONIST
            If buildings_p4_array(counter3) = 130 Or buildings_p4_array(counter3) = 140 Or buildings_p4_array(counter3) = 150 Or buildings_p4_array(counter3) = 160 Or buildings_p4_array(counter3) = 230 Or buildings_p4_array(counter3) = 240 Or buildings_p4_array(counter3) = 250 Or buildings_p4_array(counter3) = 260 Or buildings_p4_array(counter3) = 330 Or buildings_p4_array(counter3) = 340 Or buildings_p4_array(counter3) = 350 Or buildings_p4_array(counter3) = 360 Then
                ' The ones digit counts colonists, and only the empty codes listed are accepted.
                ' Each of these buildings takes exactly one colonist here.
                buildings_p4_array(counter3) = buildings_p4_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p4_colonists()
            End If

            If idle_colonists_array(current_player) = 0 Then
                p4_ai_done = True
            End If

            counter3 = counter3 + 1
        Loop


        'then put colonists on unmanned buildings. Next fill buildings
        counter3 = 0

        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p4_ai_done = True

            'LOOK FOR COLONY PRODUCTION BUILDINGS (110-120; 210-212; 220-222; 310-312; 320-321) THAT NEED A COLONIST
            If buildings_p4_array(counter3) = 110 Or buildings_p4_array(counter3) = 120 Or buildings_p4_array(counter3) = 210 Or buildings_p4_array(counter3) = 211 Or buildings_p4_array(counter3) = 212 Or buildings_p4_array(counter3) = 220 Or buildings_p4_array(counter3) = 221 Or buildings_p4_array(counter3) = 222 Or buildings_p4_array(counter3) = 310 Or buildings_p4_array(counter3) = 311 Or buildings_p4_array(counter3) = 312 Or buildings_p4_array(counter3) = 320 Or buildings_p4_array(counter3) = 321 Then
                ' Accepted codes stop one below capacity. For example, 210 to 212 fill up to 213,
                ' 320 and 321 up to 322, and 110 and 120 up to 111 and 121.
                buildings_p4_array(counter3) = buildings_p4_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p4_colonists()
            End If

            If idle_colonists_array(current_player) = 0 Then
                p4_ai_done = True
            End If

            counter3 = counter3 + 1
        Loop

        'NEXT PUT COLONISTS ON ANYTHING ELSE, IF POSSIBLE
        If idle_colonists_array(current_player) > 0 Then
            counter3 = 0

            Do Until counter3 = 12 Or idle_colonists_array(current_player) = 0 Or p4_ai_done = True

                ' Last resort: any unmanned plantation or quarry in slots 0 to 11, in slot order.
                ' update_p4_colonists is not called inside this loop; labels are refreshed once by
                ' update_all_labels below.
                If plantations_p4_array(counter3) = 10 Or plantations_p4_array(counter3) = 20 Or plantations_p4_array(counter3) = 30 Or plantations_p4_array(counter3) = 40 Or plantations_p4_array(counter3) = 50 Or plantations_p4_array(counter3) = 60 Then

                    plantations_p4_array(counter3) = plantations_p4_array(counter3) + 1
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                End If

                If idle_colonists_array(current_player) = 0 Then
                    p4_ai_done = True
                End If

                counter3 = counter3 + 1
            Loop

        Else
            p4_ai_done = True
        End If

        'end mayor

        update_all_labels()
        determine_p4_mayor_phase_over()

        formtitle("p4", "Mayor Phase - Turn Over")

    End Sub

End Class
