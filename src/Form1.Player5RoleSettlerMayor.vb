' Plays the fifth player's computer turn: p5_choose_role picks a role through a fixed series of
' preference rules, then claims that role's card, bonus gold and round flag. Choosing Settler or
' Mayor hands control to p5_process_settler or p5_process_mayor, which make the player's own moves
' in that phase. Every rule is guarded by need_to_choose_random, so the first rule that fires
' decides the role and all later rules are skipped. The three methods share Form1 fields such as
' role flags, card visibility, the player arrays and the chance flag. Helpers like
' chance_of_action, check_for_plantation and check_for_building must therefore be called just
' before the field they set is read.
Option Explicit On
Option Strict On
Imports System.Drawing.Imaging
Imports System.Object
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Convert
Imports System.Media
Imports Microsoft.VisualBasic.FileIO


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks one role and applies it. The loop ends only when a branch for a still visible role
    ''' card sets p5_finished_choosing_role. If role_choice names a card that is already hidden, no
    ''' branch runs and the whole selection is redone with fresh rolls.
    ''' </summary>
    Sub p5_choose_role()

        ' The turn counter is advanced before any rule runs, so the turn_number = 1 and
        ' turn_number = 2 tests below see the new value.
        turn_number = turn_number + 1
        update_summary()
        update_player_turn_designations()
        determine_empty_colonists_slots_all()
        p5_finished_choosing_role = False

        Do While p5_finished_choosing_role = False

            ' Settler is the fallback. If no rule below fires, role_choice stays "settler" and
            ' need_to_choose_random stays True.
            role_choice = "settler"
            need_to_choose_random = True

            ' The avoid flags are cleared on every pass of the loop, so a flag set during an
            ' earlier pass does not persist into a new attempt.
            dont_choose_settler = False
            dont_choose_mayor = False
            dont_choose_builder = False
            dont_choose_craftsman = False
            dont_choose_trader = False
            dont_choose_captain = False
            dont_choose_prospector1 = False
            dont_choose_prospector2 = False

            ' Each flag is cleared before its helper runs, so it stays False unless that helper
            ' sets it on this pass.
            goods_to_ship = False
            determine_goods_to_ship()

            goods_to_trade = False
            determine_goods_to_trade()


            goods_to_produce = False
            determine_production_p5()

            'First, remove the extra bonus roles (I.e. 3+ poeple prefer not to do them).

            If goods_to_produce = False And need_to_choose_random = True Then
                'if possible, players do not like to be the Craftsman.
                If bonus_roles_array(3) < 2 Then
                    ' Craftsman is avoided only when nothing can be produced and its card carries
                    ' fewer than 2 bonus gold. A card with 2 or more gold stays attractive.
                    dont_choose_craftsman = True
                End If
            End If


            ' Indexes of bonus_roles_array follow the order used when a card is claimed below: 0
            ' Settler, 1 Mayor, 2 Builder, 3 Craftsman, 4 Trader, 5 Captain, 6 and 7 the two
            ' Prospectors.
            If goods_to_ship = False And need_to_choose_random = True Then
                'if possible, players do not like to be the captain.
                If bonus_roles_array(5) < 2 Then
                    dont_choose_captain = True
                End If
            End If
            If goods_to_trade = False And need_to_choose_random = True Then
                'if possible, players do not like to be the trader.
                If bonus_roles_array(4) < 2 Then
                    dont_choose_trader = True
                End If
            End If

            ' With 8 or more plantations and under 2 bonus gold on the card, a
            ' chance_of_action(75) roll decides whether Settler is marked as avoided.
            If num_plantations_p5 >= 8 And need_to_choose_random = True Then
                'If possible, players are unlikely to be the settler if they already have lots of plantations and buildings.
                If bonus_roles_array(0) < 2 Then
                    chance_of_action(75)
                    If chance = True Then
                        dont_choose_settler = True
                    End If
                End If
            End If

            ' No empty colonist slots means a Mayor round gains this player nothing, so Mayor may
            ' be avoided after a chance_of_action(75) roll.
            If p5_empty_colonists_slots = 0 And need_to_choose_random = True Then
                'if possible, players are unlikely to be the mayor if they already have all colonists manned.
                If bonus_roles_array(1) < 2 Then
                    chance_of_action(75)
                    If chance = True Then
                        dont_choose_mayor = True
                    End If
                End If

            End If
            ' check_for_plantation(30) sets found_plantation for a corn tile, code 30, as the "is
            ' choosing Corn" message below uses. Mayor is ruled out without a roll when the only
            ' plantation is not corn and there are no buildings.
            check_for_plantation(30)
            If num_plantations_p5 = 1 And found_plantation = False And num_buildings_p5 = 0 Then
                dont_choose_mayor = True
            End If

            ' Now perform the Settler-style choices.  Too complicated to do "randomly"

            If turn_number = 1 And need_to_choose_random = True Then
                'Player usually chooses the Settler on the first turn if this role is available.
                chance_of_action(90)
                ' chance_of_action(90) has just refreshed the shared chance flag. This turn-1 rule
                ' is the first that can set need_to_choose_random to False, so it overrides every
                ' rule after it.
                If chance = True Then
                    role_choice = "settler"
                    need_to_choose_random = False
                End If
            End If

            If turn_number = 2 And previous_role = "settler" And need_to_choose_random = True Then
                ' found_plantation is refreshed again right here, because the shared flag may have
                ' been changed since the earlier check.
                check_for_plantation(30)
                If found_plantation = True Then 'player got a corn plantation on the previous settler round
                    chance_of_action(90)
                    If chance = True Then
                        role_choice = "mayor" 'player usually chooses Mayor on 2nd round if their settler got a corn plantation
                        need_to_choose_random = False
                    End If
                End If
            End If
            ' Both turn-2 blocks run only after a Settler turn. The found_plantation test makes them
            ' exclusive, so at most one of Mayor or Builder is picked here.
            If turn_number = 2 And previous_role = "settler" And need_to_choose_random = True Then
                check_for_plantation(30)
                If found_plantation = False Then 'player did not get a corn plantation on the previous settler round
                    chance_of_action(90)
                    If chance = True Then
                        role_choice = "builder" 'player usually chooses Builder on 2nd round if their settler did not get a corn plantation
                        need_to_choose_random = False
                    End If
                End If
            End If

            'Now perform all the other Settler choices.

            chance_of_action(90)
            ' Each of these blocks takes a new roll, but all of them also need
            ' need_to_choose_random. So only the first card in this order can win: Builder,
            ' Captain, Craftsman, Mayor, Settler, Trader, then the Prospectors. Builder qualifies
            ' at 2 bonus gold, every other card at 3.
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


            'Now you first try to be the Builder each turn if you have at least 10 doubloons/coins...on average.

            discount1 = 0
            ' The role chooser counts one extra coin toward the Builder threshold. For example, 7
            ' gold plus 1 discount plus 2 manned quarries gives 10, so Builder is taken outright
            ' if its card is still showing.
            If current_role_chooser_string = "p5" Then
                discount1 = 1 'this represents the role chooser's discount in this problem.
            End If

            ' num_manned_quarries_p5 is added to gold, so each manned quarry counts like a coin
            ' toward affording a building.
            If gold_p5 + discount1 + num_manned_quarries_p5 >= 10 And role_builder_pic.Visible = True And need_to_choose_random = True Then
                role_choice = "builder"
                need_to_choose_random = False
            End If


            'Now you try to be the Builder each turn if you have at least 8 doubloons/coins...on average.


            discount1 = 0
            ' discount1 is rebuilt here the same way. The 8-coin test and the two tests after it
            ' use this value.
            If current_role_chooser_string = "p5" Then
                discount1 = 1 'this represents the role chooser's discount in this problem.
            End If
            If gold_p5 + discount1 + num_manned_quarries_p5 >= 8 Then
                'Player often tries to be the Builder if they have at least 8 gold.
                chance_of_action(90)
                If chance = True And role_builder_pic.Visible = True And need_to_choose_random = True Then
                    role_choice = "builder"
                    need_to_choose_random = False
                End If

            End If
            ' At 10 or more, chance is forced False, so the Trader rule cannot fire for a player
            ' who could afford the Builder but found that card taken. Below 10, a fresh roll
            ' decides the Trader rule.
            If gold_p5 + discount1 + num_manned_quarries_p5 >= 10 Then
                chance = False
            End If

            If gold_p5 + discount1 + num_manned_quarries_p5 < 10 Then
                chance_of_action(90)
            End If

            If goods_to_trade = True And role_trader_pic.Visible = True And chance = True And need_to_choose_random = True Then
                role_choice = "trader"
                need_to_choose_random = False
            End If

            ' Captain and Craftsman each take their own roll, 80 and 30. They apply only when
            ' goods can be shipped or produced and the card is still showing.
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

            ' This runs after all the preference rules and before the role is applied. role_choice
            ' is read straight after it returns.
            ai_role_choice_maintenance()


            ' Claiming a card hides the card and its bonus label so it cannot be chosen again this
            ' round. The card's bonus moves into the player's gold and the slot is zeroed. For
            ' example, 3 gold plus a 2-gold bonus gives 5.
            If role_choice = "settler" And role_settler_pic.Visible = True Then
                infobox_role(p5_name & " has chosen the Settler.", "role_settler")
                settler_round = True
                role_settler_pic.Visible = False
                settler_bonus_label.Visible = False
                gold_p5 = gold_p5 + bonus_roles_array(0)
                bonus_roles_array(0) = 0
                log_role_chooser("p5", "Settler")
                p5_process_settler()
                p5_finished_choosing_role = True
            End If
            ' The turn designation is refreshed after each role block. If the turn is now with p5
            ' and that role's round is active, next_turn_routine carries the round on.
            update_player_turn_designations()
            If current_player_string = "p5" And settler_round = True Then
                next_turn_routine()
            End If

            ' The Mayor is claimed the same way as the Settler, moving bonus slot 1 into gold.
            ' p5_process_mayor then places this player's colonists.
            If role_choice = "mayor" And role_mayor_pic.Visible = True Then
                infobox_role(p5_name & " has chosen the Mayor.", "role_mayor")
                mayor_round = True
                role_mayor_pic.Visible = False
                mayor_bonus_label.Visible = False
                gold_p5 = gold_p5 + bonus_roles_array(1)
                bonus_roles_array(1) = 0
                log_role_chooser("p5", "Mayor")

                p5_process_mayor()
                p5_finished_choosing_role = True

            End If
            update_player_turn_designations()
            If current_player_string = "p5" And mayor_round = True Then
                next_turn_routine()
            End If

            ' The Builder takes bonus slot 2. It is followed by the same next_turn_routine check
            ' the Settler and Mayor use.
            If role_choice = "builder" And role_builder_pic.Visible = True Then
                infobox_role(p5_name & " has chosen the Builder.", "role_builder")
                builder_round = True
                role_builder_pic.Visible = False
                builder_bonus_label.Visible = False
                gold_p5 = gold_p5 + bonus_roles_array(2)
                bonus_roles_array(2) = 0
                log_role_chooser("p5", "Builder")
                p5_process_builder()
                p5_finished_choosing_role = True
            End If
            update_player_turn_designations()
            If current_player_string = "p5" And builder_round = True Then
                next_turn_routine()
            End If

            ' The Craftsman takes bonus slot 3. Unlike Settler, Mayor, Builder and Trader, no
            ' designation refresh or next_turn_routine check follows it in this method.
            If role_choice = "craftsman" And role_craftsman_pic.Visible = True Then
                infobox_role(p5_name & " has chosen the Craftsman.", "role_craftsman")
                craftsman_round = True
                role_craftsman_pic.Visible = False
                craftsman_bonus_label.Visible = False
                gold_p5 = gold_p5 + bonus_roles_array(3)
                bonus_roles_array(3) = 0
                log_role_chooser("p5", "Craftsman")
                p5_process_craftsman()
                p5_finished_choosing_role = True
            End If
            ' The Trader takes bonus slot 4. It is the last role here that is followed by the
            ' next_turn_routine check.
            If role_choice = "trader" And role_trader_pic.Visible = True Then
                infobox_role(p5_name & " has chosen the Trader.", "role_trader")
                trader_round = True
                role_trader_pic.Visible = False
                trader_bonus_label.Visible = False
                gold_p5 = gold_p5 + bonus_roles_array(4)
                bonus_roles_array(4) = 0
                log_role_chooser("p5", "Trader")
                p5_process_trader()
                p5_finished_choosing_role = True
            End If
            update_player_turn_designations()
            If current_player_string = "p5" And trader_round = True Then
                next_turn_routine()
            End If

            If role_choice = "captain" And role_captain_pic.Visible = True Then
                infobox_role(p5_name & " has chosen the Captain.", "role_captain")
                ' Every player's wharf-used flag and captain_bonus_taken are reset when a Captain
                ' round starts, before p5_process_captain runs.
                p1_used_wharf = False
                p2_used_wharf = False
                p3_used_wharf = False
                p4_used_wharf = False
                p5_used_wharf = False
                captain_round = True
                role_captain_pic.Visible = False
                captain_bonus_label.Visible = False
                gold_p5 = gold_p5 + bonus_roles_array(5)
                bonus_roles_array(5) = 0
                captain_bonus_taken = False
                log_role_chooser("p5", "Captain")
                p5_process_captain()
                p5_finished_choosing_role = True
            End If

            ' The two Prospector cards only pay out their bonus slot, 6 or 7, and call their own
            ' process routine. No round-continuation check follows them.
            If role_choice = "prospector1" And role_prospector1_pic.Visible = True Then
                infobox_role(p5_name & " has chosen the Prospector.", "role_prospector1")
                prospector1_round = True
                role_prospector1_pic.Visible = False
                pros1_bonus_label.Visible = False
                gold_p5 = gold_p5 + bonus_roles_array(6)
                bonus_roles_array(6) = 0
                log_role_chooser("p5", "Prospector1")
                p5_process_prospector1()
                p5_finished_choosing_role = True
            End If

            If role_choice = "prospector2" And role_prospector2_pic.Visible = True Then
                infobox_role(p5_name & " has chosen the Prospector.", "role_prospector1")
                prospector2_round = True
                role_prospector2_pic.Visible = False
                pros2_bonus_label.Visible = False
                gold_p5 = gold_p5 + bonus_roles_array(7)
                bonus_roles_array(7) = 0
                log_role_chooser("p5", "Prospector2")
                p5_process_prospector2()
                p5_finished_choosing_role = True
            End If

        Loop


    End Sub

    ''' <summary>
    ''' Makes this player's Settler-phase move: it may draw a Hacienda tile, then places at most one
    ''' quarry or plantation. The choice follows a preference chain that stops once p5_ai_done is
    ''' set.
    ''' </summary>
    Sub p5_process_settler()

        log_process_role("p5", "Settler")
        update_summary()
        p5_ai_done = False
        p5_ready_to_end_settler = False
        next_turn_button.Enabled = False
        next_turn_button.Visible = False

        ' All per-round choice flags and crop counts are reset, so values from an earlier Settler
        ' round cannot leak in.
        p5_chose_settler = False
        p5_manned_construction_hut = False
        p5_manned_hospice = False
        p5_manned_hacienda = False
        p5_chose_quarry = False
        p5_chose_corn = False
        p5_chose_random = False
        p5_use_hacienda = False
        p5_num_indigo_plants = 0
        p5_num_sugar_plants = 0
        p5_num_tobacco_plants = 0
        p5_num_coffee_plants = 0

        what_plantations_available()
        update_player_turn_designations()

        ' Only the role chooser gets the Settler privilege. p5_chose_settler is what later allows
        ' a quarry without a Construction Hut.
        If current_role_chooser_string = "p5" Then
            p5_chose_settler = True
        End If

        ' Check if the human and current AI players have a manned Construction hut and/or manned Hacienda.
        check_for_building(151)

        If found_building = True Then
            p5_manned_construction_hut = True
        End If
        check_for_building(231)

        If found_building = True Then
            p5_manned_hospice = True
        End If
        check_for_building(141)

        If found_building = True Then
            p5_manned_hacienda = True

        End If

        ' determine the current player's number of indigo, sugar, tobacco, and coffee plantations.

        counter1 = 0
        ' Scans the 12 plantation slots 0 to 11. A code and that code plus 1 count as the same
        ' crop, so occupied and empty tiles are both counted. For example, slots holding 10, 11
        ' and 20 give 2 indigo and 1 sugar.
        Do
            If plantations_p5_array(counter1) = 10 Or plantations_p5_array(counter1) = 11 Then
                p5_num_indigo_plants = p5_num_indigo_plants + 1
            End If

            If plantations_p5_array(counter1) = 20 Or plantations_p5_array(counter1) = 21 Then
                p5_num_sugar_plants = p5_num_sugar_plants + 1
            End If

            If plantations_p5_array(counter1) = 40 Or plantations_p5_array(counter1) = 41 Then
                p5_num_tobacco_plants = p5_num_tobacco_plants + 1
            End If

            If plantations_p5_array(counter1) = 50 Or plantations_p5_array(counter1) = 51 Then
                p5_num_coffee_plants = p5_num_coffee_plants + 1
            End If

            counter1 = counter1 + 1
        Loop Until counter1 > 11

        ' Determine whether the current player wants to use their manned Hacienda.
        If num_plantations_p5 >= 8 And num_plantations_p5 <= 10 And p5_manned_hacienda = True Then
            'Usually, don't use the Hacienda if you have 8 or more plantations
            chance_of_action(20)
            ' Hacienda use depends on plantation count: 8 to 10 plantations rolls
            ' chance_of_action(20), fewer than 8 rolls 80, and 11 or more never uses it.
            If chance = True Then
                p5_use_hacienda = True
            End If
        End If

        If num_plantations_p5 < 8 And p5_manned_hacienda = True Then
            chance_of_action(80)
            If chance = True Then
                p5_use_hacienda = True
            End If
        End If

        If p5_use_hacienda = True And p5_chose_settler = True And quarry_available = True Then
            p5_chose_quarry = True
            p5_chose_corn = False
        End If

        chance_of_action(10)
        ' A fourth quarry is taken only when corn is not on offer, a quarry is, and a 10 roll
        ' succeeds.
        If (p5_chose_settler = True Or p5_manned_construction_hut = True) And num_quarries_p5 = 3 And corn_available = False And quarry_available = True And chance = True Then
            'If possible, don't take 4th quarry (you can only use 3 to reduce corn VPs and corn production income with them).
            p5_chose_quarry = True
            p5_chose_corn = False
        End If

        chance_of_action(40)
        ' The 2-quarry and under-2-quarry rules test goods_bank_array(5) above 0 rather than
        ' quarry_available. They are skipped whenever corn is on offer.
        If (p5_chose_settler = True Or p5_manned_construction_hut = True) And num_quarries_p5 = 2 And corn_available = False And goods_bank_array(5) > 0 And chance = True Then
            'Usually don't get the 3rd quarry if you already have 2 quarries.
            p5_chose_quarry = True
            p5_chose_corn = False
        End If

        chance_of_action(90)
        If (p5_chose_settler = True Or p5_manned_construction_hut = True) And num_quarries_p5 < 2 And corn_available = False And goods_bank_array(5) > 0 And chance = True Then
            'Almost always don't use the Construction hut on a corn plantation if you already have 0 or 1 quarries.
            p5_chose_quarry = True
            p5_chose_corn = False
        End If

        chance_of_action(90)
        ' On turn 1 the role chooser usually takes a quarry. Players without the Settler privilege
        ' usually take corn if it is available.
        If chance = True And turn_number = 1 And p5_chose_settler = True Then
            p5_chose_quarry = True
            p5_chose_corn = False
            p5_chose_random = False
        End If

        chance_of_action(90)
        If corn_available = True And chance = True And turn_number = 1 And p5_chose_settler = False Then
            p5_chose_quarry = False
            p5_chose_corn = True
            p5_chose_random = False
        End If

        chance_of_action(90)
        ' This block ignores the roll just made. On any turn after the first, with corn available
        ' and no manned Construction Hut, it switches the choice to corn and overrides any earlier
        ' quarry pick.
        If turn_number <> 1 And corn_available = True And p5_manned_construction_hut = False Then
            p5_chose_quarry = False
            p5_chose_corn = True
            p5_chose_random = False
        End If

        ' Now perform the appropriate plantation/plantings for this settler round.
        If num_plantations_p5 < 12 Then
            ' A plantation can be added only while fewer than 12 are held. A Hacienda draw comes
            ' first, and then the normal pick still follows.
            If p5_use_hacienda = True Then
                infobox_building1(p5_name & " is using the Hacienda to get a random plantation.", 141)
                draw_random_plantation_tile()
            End If
            If p5_use_hacienda = False And p5_manned_hacienda = True Then
                infobox_building1(p5_name & " is choosing NOT to use their manned Hacienda.", 141)
            End If


            ' Every placement below tests p5_ai_done, which was cleared at the start. Once a
            ' placement sets it, the rest of the chain is skipped, so the order of these blocks is
            ' the order of preference.
            If p5_chose_quarry = True And p5_chose_settler = True And p5_ai_done = False Then
                infobox_plant(p5_name & " used the Settler bonus to choose a Quarry.", 60)
                p5_place_quarry()
            End If

            ' The Construction Hut path is used only when this player is not the role chooser. The
            ' chooser's quarry goes through the block above.
            If p5_chose_quarry = True And p5_chose_settler = False And p5_manned_construction_hut = True And p5_ai_done = False Then
                infobox_building1(p5_name & " used the Construction Hut to choose a Quarry.", 151)
                p5_place_quarry()
            End If

            ' Corn is placed only if corn_available still holds, so a corn choice with no corn
            ' tile falls through to the crop preferences below.
            If p5_chose_corn = True And corn_available = True And p5_ai_done = False Then
                infobox_plant(p5_name & " is choosing Corn.", 30)
                p5_place_plantation(30)
            End If


            ' A third indigo or sugar tile is taken only with exactly 2 already held and a 20
            ' roll. Otherwise the order is tobacco under 3, sugar under 3, coffee under 2, then
            ' indigo under 3.
            chance_of_action(20)
            If p5_ai_done = False And indigo_available = True And p5_num_indigo_plants = 2 And chance = True Then
                infobox_plant(p5_name & " is choosing Indigo.", 10)
                p5_place_plantation(10)
            End If

            chance_of_action(20)
            If p5_ai_done = False And sugar_available = True And p5_num_sugar_plants = 2 And chance = True Then
                infobox_plant(p5_name & " is choosing Sugar.", 20)
                p5_place_plantation(20)
            End If
            If p5_ai_done = False And tobacco_available = True And p5_num_tobacco_plants < 3 Then
                infobox_plant(p5_name & " is choosing Tobacco.", 40)
                p5_place_plantation(40)
            End If
            If p5_ai_done = False And sugar_available = True And p5_num_sugar_plants < 3 Then
                infobox_plant(p5_name & " is choosing Sugar.", 20)
                p5_place_plantation(20)
            End If
            If p5_ai_done = False And coffee_available = True And p5_num_coffee_plants < 2 Then
                infobox_plant(p5_name & " is choosing Coffee.", 50)
                p5_place_plantation(50)
            End If
            If p5_ai_done = False And indigo_available = True And p5_num_indigo_plants < 3 Then
                infobox_plant(p5_name & " is choosing Indigo.", 10)
                p5_place_plantation(10)
            End If

            ' The last four blocks take any coffee, tobacco, sugar or indigo tile that remains,
            ' without a count limit.
            If p5_ai_done = False And coffee_available = True Then
                infobox_plant(p5_name & " is choosing Coffee.", 50)
                p5_place_plantation(50)
            End If
            If p5_ai_done = False And tobacco_available = True Then
                infobox_plant(p5_name & " is choosing Tobacco.", 40)
                p5_place_plantation(40)
            End If
            If p5_ai_done = False And sugar_available = True Then
                infobox_plant(p5_name & " is choosing Sugar.", 20)
                p5_place_plantation(20)
            End If
            If p5_ai_done = False And indigo_available = True Then
                infobox_plant(p5_name & " is choosing Indigo.", 10)
                p5_place_plantation(10)
            End If

        Else
            ' player cannot get another plantation, and has no manned hacienda.  End settler round immediately.
            infobox_role(p5_name & " already has 12 plantations. " & p5_name & "'s turn is over.", "role_settler")
        End If
        ' update_all_labels and formtitle run on both branches, including the path where 12
        ' plantations already block a pick.
        update_all_labels()
        formtitle("p5", "Done performing the Settler role - ")
    End Sub


    ''' <summary>
    ''' Makes this player's Mayor-phase placement. All colonists are pulled back to idle, then a
    ''' series of fill passes hands them out in priority order. Each pass stops when the idle count
    ''' reaches 0 or p5_ai_done is set.
    ''' </summary>
    Sub p5_process_mayor()

        log_process_role("p5", "Mayor")
        update_summary()
        next_turn_button.Enabled = False
        next_turn_button.Visible = False

        update_player_turn_designations()

        ' New colonists are handed out only when p5 chose the Mayor. Every player's own placement
        ' still runs below.
        If current_role_chooser_string = "p5" Then
            distribute_new_colonists()
        End If
        ' Every colonist is returned to idle first, so the passes below start from empty slots and
        ' can rebuild the whole layout.
        p5_remove_all_colonists_to_idle()

        p5_ai_done = False
        ' With no idle colonists, p5_ai_done is set at once and every guarded pass below is
        ' skipped.
        If idle_colonists_array(current_player) = 0 Then
            p5_ai_done = True
        End If

        ' First STRATEGY:
        ' the artisan/craftsman strategy.

        counter3 = 12
        ' Scans building slots 12 to 19 for the listed values. Each match gains one colonist by
        ' adding 1 to its code and taking 1 from the idle count. For example, 410 becomes 411 and
        ' idle drops from 5 to 4.
        Do Until counter3 = 20 Or idle_colonists_array(current_player) = 0 Or p5_ai_done = True
            If buildings_p5_array(counter3) = 410 Or buildings_p5_array(counter3) = 420 Or buildings_p5_array(counter3) = 430 Or buildings_p5_array(counter3) = 440 Or buildings_p5_array(counter3) = 450 Then
                buildings_p5_array(counter3) = buildings_p5_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p5_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then
                p5_ai_done = True
            End If
            counter3 = counter3 + 1
        Loop

        counter3 = 0
        ' Slots 0 to 10 are scanned once per value, first 350, then 330, then 360. Each matching
        ' slot gets one colonist before the next value is tried.
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p5_ai_done = True
            If buildings_p5_array(counter3) = 350 Then
                buildings_p5_array(counter3) = buildings_p5_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p5_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then
                p5_ai_done = True
            End If
            counter3 = counter3 + 1
        Loop

        counter3 = 0
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p5_ai_done = True
            If buildings_p5_array(counter3) = 330 Then
                buildings_p5_array(counter3) = buildings_p5_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p5_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then
                p5_ai_done = True
            End If

            counter3 = counter3 + 1
        Loop

        counter3 = 0
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p5_ai_done = True
            If buildings_p5_array(counter3) = 360 Then
                buildings_p5_array(counter3) = buildings_p5_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p5_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then
                p5_ai_done = True
            End If

            counter3 = counter3 + 1
        Loop


        ' Only exact code 30 counts, so this is the number of corn tiles with no colonist.
        num_empty_corn_plant_p5 = 0
        counter1 = 0
        Do
            If plantations_p5_array(counter1) = 30 Then
                num_empty_corn_plant_p5 = num_empty_corn_plant_p5 + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 > 11
        ' With an empty corn tile, at least one quarry and 2 or more idle colonists, one corn tile
        ' and one quarry, code 60, are each given a colonist. For example, 5 idle becomes 3.
        If num_empty_corn_plant_p5 >= 1 And num_quarries_p5 >= 1 And idle_colonists_array(current_player) >= 2 Then

            finished = False
            ' Each inner loop ends either when its tile is found and occupied or when the idle
            ' count reaches 0.
            Do Until finished = True
                check_for_plantation(30)
                If found_plantation = True Then
                    plantations_p5_array(plantation_slot) = 31
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                    update_p5_colonists()
                    finished = True
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p5_ai_done = True
                    finished = True
                End If

            Loop

            finished = False
            Do Until finished = True
                check_for_plantation(60)
                If found_plantation = True Then
                    plantations_p5_array(plantation_slot) = 61
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                    update_p5_colonists()
                    finished = True
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p5_ai_done = True
                    finished = True
                End If

            Loop
        End If

        ' Empty corn tiles are counted again, because the pairing step may have occupied one.
        num_empty_corn_plant_p5 = 0
        counter1 = 0
        Do
            If plantations_p5_array(counter1) = 30 Then
                num_empty_corn_plant_p5 = num_empty_corn_plant_p5 + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 > 11
        If idle_colonists_array(current_player) >= 2 And num_empty_corn_plant_p5 >= 2 Then
            'player has 2 empty corn plantations.
            counter3 = 0

            ' Corn tiles are filled one per iteration. The 15-iteration cap ends the loop even
            ' after check_for_plantation stops finding a tile.
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) = 0 Or p5_ai_done = True
                check_for_plantation(30)
                If found_plantation = True Then
                    plantations_p5_array(plantation_slot) = 31
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                    update_p5_colonists()
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p5_ai_done = True
                End If
                counter3 = counter3 + 1

            Loop
        End If

        ' Each production pass runs only while at least 2 colonists are idle.
        ' check_for_coffee_production sets found_coffee_match, and p5_place_matching_production
        ' places the colonists. The 15-iteration cap bounds the pass.
        If idle_colonists_array(current_player) >= 2 And p5_ai_done = False Then
            counter3 = 0
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) < 2 Or p5_ai_done = True
                check_for_coffee_production()
                If found_coffee_match = True Then
                    p5_place_matching_production()
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p5_ai_done = True
                End If
                counter3 = counter3 + 1
            Loop
        End If
        ' Tobacco, sugar and indigo follow coffee in the same pattern, each needing 2 or more idle
        ' colonists.
        If idle_colonists_array(current_player) >= 2 And p5_ai_done = False Then
            counter3 = 0
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) < 2 Or p5_ai_done = True
                check_for_tobacco_production()
                If found_tobacco_match = True Then
                    p5_place_matching_production()
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p5_ai_done = True
                End If
                counter3 = counter3 + 1
            Loop
        End If
        If idle_colonists_array(current_player) >= 2 And p5_ai_done = False Then
            counter3 = 0
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) < 2 Or p5_ai_done = True
                check_for_sugar_production()
                If found_sugar_match = True Then
                    p5_place_matching_production()
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p5_ai_done = True
                End If
                counter3 = counter3 + 1
            Loop
        End If
        If idle_colonists_array(current_player) >= 2 And p5_ai_done = False Then
            counter3 = 0
            Do Until counter3 >= 15 Or idle_colonists_array(current_player) < 2 Or p5_ai_done = True
                check_for_indigo_production()
                If found_indigo_match = True Then
                    p5_place_matching_production()
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p5_ai_done = True
                End If
                counter3 = counter3 + 1
            Loop
        End If

        '  #CORN PRODUCTION - Before, do not move to produce corn using available quarries (causes more trouble than it's worth)
        counter3 = 0
        ' Leftover colonists go to any remaining empty corn tiles. Empty quarries come next, again
        ' capped at 15 iterations.
        Do Until counter3 >= 15 Or idle_colonists_array(current_player) = 0 Or p5_ai_done = True
            check_for_plantation(30)
            If found_plantation = True Then
                plantations_p5_array(plantation_slot) = 31
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p5_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then
                p5_ai_done = True
            End If
            counter3 = counter3 + 1
        Loop

        counter3 = 0
        Do Until counter3 >= 15 Or idle_colonists_array(current_player) = 0 Or p5_ai_done = True
            check_for_plantation(60)
            If found_plantation = True Then
                plantations_p5_array(plantation_slot) = 61
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p5_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then
                p5_ai_done = True
            End If
            counter3 = counter3 + 1
        Loop

        counter3 = 0
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p5_ai_done = True
            ' Only the base codes are listed, so a pass gives each of these buildings at most one
            ' colonist.
            If buildings_p5_array(counter3) = 130 Or buildings_p5_array(counter3) = 140 Or buildings_p5_array(counter3) = 150 Or buildings_p5_array(counter3) = 160 Or buildings_p5_array(counter3) = 230 Or buildings_p5_array(counter3) = 240 Or buildings_p5_array(counter3) = 250 Or buildings_p5_array(counter3) = 260 Or buildings_p5_array(counter3) = 330 Or buildings_p5_array(counter3) = 340 Or buildings_p5_array(counter3) = 350 Or buildings_p5_array(counter3) = 360 Then '#fills all 'large' buildings (4 colonists).
                buildings_p5_array(counter3) = buildings_p5_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p5_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then
                p5_ai_done = True
            End If
            counter3 = counter3 + 1
        Loop


        counter3 = 0
        Do Until counter3 = 11 Or idle_colonists_array(current_player) = 0 Or p5_ai_done = True
            ' Some codes appear with their +1 and +2 forms, for example 310, 311 and 312. A single
            ' pass visits each slot once, so each slot gains at most one colonist per pass.
            If buildings_p5_array(counter3) = 110 Or buildings_p5_array(counter3) = 120 Or buildings_p5_array(counter3) = 210 Or buildings_p5_array(counter3) = 211 Or buildings_p5_array(counter3) = 212 Or buildings_p5_array(counter3) = 220 Or buildings_p5_array(counter3) = 221 Or buildings_p5_array(counter3) = 222 Or buildings_p5_array(counter3) = 310 Or buildings_p5_array(counter3) = 311 Or buildings_p5_array(counter3) = 312 Or buildings_p5_array(counter3) = 320 Or buildings_p5_array(counter3) = 321 Then  '#fills all smaller buildings (3 colonists for craft buildings, 1 for others).
                buildings_p5_array(counter3) = buildings_p5_array(counter3) + 1
                idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                update_p5_colonists()
            End If
            If idle_colonists_array(current_player) = 0 Then
                p5_ai_done = True
            End If
            counter3 = counter3 + 1
        Loop

        ' As a last resort, any colonists still idle go one per empty plantation or quarry tile
        ' across slots 0 to 11. If none are idle, the placement is marked done.
        If idle_colonists_array(current_player) > 0 Then
            counter3 = 0
            Do Until counter3 = 12 Or idle_colonists_array(current_player) = 0 Or p5_ai_done = True
                If plantations_p5_array(counter3) = 10 Or plantations_p5_array(counter3) = 20 Or plantations_p5_array(counter3) = 30 Or plantations_p5_array(counter3) = 40 Or plantations_p5_array(counter3) = 50 Or plantations_p5_array(counter3) = 60 Then '#fills all plantations with extra colonists (the least desirable solution.
                    plantations_p5_array(counter3) = plantations_p5_array(counter3) + 1
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                End If
                If idle_colonists_array(current_player) = 0 Then
                    p5_ai_done = True
                End If
                counter3 = counter3 + 1
            Loop
        Else
            p5_ai_done = True
        End If

        update_all_labels()
        ' The phase-over check runs only after every pass and the label refresh, so it sees the
        ' final colonist layout.
        determine_p5_mayor_phase_over()

        formtitle("p5", "Mayor Phase - Turn Over")


    End Sub

End Class
