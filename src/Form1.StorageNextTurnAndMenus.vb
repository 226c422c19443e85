' Handles the end of the role rounds and the turn flow for the main game form. It covers warehouse
' storage and dumping of goods for seats 4 and 5 when the captain phase closes, emptying ships,
' and closing captain and prospector rounds. It also has the central next_turn_routine dispatcher
' and the menu handlers. The round routines share form-level state: current_player,
' current_role_chooser, the per-role round flags and the goods arrays. When a round ends, its
' routine clears its round flag and sets new_role_chooser or new_governor. The next click on
' next_turn_button runs next_turn_routine, which reads those flags first and then passes control
' to whichever round flag is still on.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs the end-of-captain goods reduction for seat 4 in three stages. First it marks whole
    ''' goods types kept through warehouse slots. Then it keeps one free barrel of one other held
    ''' type, chosen at random. Finally it returns every remaining unprotected barrel to
    ''' goods_bank_array.
    ''' </summary>
    Public Sub process_p4_dumping()
        ' The five stored_ flags and done_dumping are shared form fields, so they must be reset
        ' here or the previous seat's choices would carry over.
        done_dumping = False
        stored_indigo = False
        stored_sugar = False
        stored_corn = False
        stored_tobacco = False
        stored_coffee = False
        ' Building 161 adds one slot and building 261 adds two, so a seat with both gets three
        ' warehouse passes, and a seat with neither gets none.
        slots_to_store = 0
        check_for_building_p4(161)
        If found_building = True Then
            slots_to_store = slots_to_store + 1
        End If
        check_for_building_p4(261)
        If found_building = True Then
            slots_to_store = slots_to_store + 2
        End If
        finished = False
        counter1 = 1
        ' The loop runs slots_to_store times. With slots_to_store = 2, counter1 takes the values 1
        ' and 2 and the loop stops at 3. With 0 slots, counter1 starts at 1 = 0 + 1, so the body
        ' never runs.
        Do Until counter1 = (slots_to_store + 1) Or finished = True
            determine_best_goods_to_store()
            ' A 999 result ends the loop early, but counter1 is still incremented for that pass
            ' and no stored_ flag is set by it.
            If best_storage_type = 999 Then
                finished = True
            End If
            If best_storage_type = 0 Then 'selected indigo
                stored_indigo = True
                infobox_role(p4_name + " is storing all their Indigo in a Warehouse.", "role_captain")
            End If
            If best_storage_type = 1 Then 'selected sugar
                stored_sugar = True
                infobox_role(p4_name + " is storing all their Sugar in a Warehouse.", "role_captain")
            End If
            If best_storage_type = 2 Then 'selected corn
                stored_corn = True
                infobox_role(p4_name + " is storing all their Corn in a Warehouse.", "role_captain")
            End If
            If best_storage_type = 3 Then 'selected tobacco
                stored_tobacco = True
                infobox_role(p4_name + " is storing all their Tobacco in a Warehouse.", "role_captain")
            End If
            If best_storage_type = 4 Then 'selected coffee
                stored_coffee = True
                infobox_role(p4_name + " is storing all their Coffee in a Warehouse.", "role_captain")
            End If
            counter1 = counter1 + 1
        Loop

        ' Skips the free-barrel draw when nothing unprotected is left. For example, a seat holding
        ' only corn that was stored in a warehouse passes every term, because each other type has
        ' a count of 0.
        If (stored_indigo = True Or goods_p4_array(0) = 0) And (stored_sugar = True Or goods_p4_array(1) = 0) And (stored_corn = True Or goods_p4_array(2) = 0) And (stored_tobacco = True Or goods_p4_array(3) = 0) And (stored_coffee = True Or goods_p4_array(4) = 0) Then
            done_dumping = True

        End If
        ' Keeps drawing until a draw lands on a range whose good the player holds and has not
        ' stored. The ranges are above 60 Coffee, 41-59 Tobacco, 31-39 Corn, 21-29 Sugar and
        ' 11-19 Indigo. Draws of 1-10, 20, 30, 40 and 60 match nothing and just draw again.
        Do Until done_dumping = True

            generate_random1(1, 100)
            If random1 > 60 And goods_p4_array(4) > 0 And stored_coffee = False And done_dumping = False Then
                ' Keeps exactly one barrel and sends the rest to the bank. With 5 coffee, 4 go to
                ' goods_bank_array(4) and the seat keeps 1. With exactly 1 coffee, the bank gains
                ' 0. Setting stored_coffee makes the final sweep leave that one barrel alone.
                goods_p4_array(4) = goods_p4_array(4) - 1
                goods_bank_array(4) = goods_bank_array(4) + goods_p4_array(4)
                goods_p4_array(4) = 1
                stored_coffee = True
                done_dumping = True
                infobox_role(p4_name + " is storing a free barrel of Coffee.", "role_captain")
            End If
            If random1 > 40 And random1 < 60 And goods_p4_array(3) > 0 And stored_tobacco = False And done_dumping = False Then
                goods_p4_array(3) = goods_p4_array(3) - 1
                goods_bank_array(3) = goods_bank_array(3) + goods_p4_array(3)
                goods_p4_array(3) = 1
                stored_tobacco = True
                done_dumping = True
                infobox_role(p4_name + " is storing a free barrel of Tobacco.", "role_captain")
            End If
            If random1 > 30 And random1 < 40 And goods_p4_array(2) > 0 And stored_corn = False And done_dumping = False Then
                goods_p4_array(2) = goods_p4_array(2) - 1
                goods_bank_array(2) = goods_bank_array(2) + goods_p4_array(2)
                goods_p4_array(2) = 1
                stored_corn = True
                done_dumping = True
                infobox_role(p4_name + " is storing a free barrel of Corn.", "role_captain")
            End If
            If random1 > 20 And random1 < 30 And goods_p4_array(1) > 0 And stored_sugar = False And done_dumping = False Then
                goods_p4_array(1) = goods_p4_array(1) - 1
                goods_bank_array(1) = goods_bank_array(1) + goods_p4_array(1)
                goods_p4_array(1) = 1
                stored_sugar = True
                done_dumping = True
                infobox_role(p4_name + " is storing a free barrel of Sugar.", "role_captain")
            End If
            If random1 > 10 And random1 < 20 And goods_p4_array(0) > 0 And stored_indigo = False And done_dumping = False Then
                goods_p4_array(0) = goods_p4_array(0) - 1
                goods_bank_array(0) = goods_bank_array(0) + goods_p4_array(0)
                goods_p4_array(0) = 1
                stored_indigo = True
                done_dumping = True
                infobox_role(p4_name + " is storing a free barrel of Indigo.", "role_captain")
            End If

        Loop

        ' Final sweep: each type not protected by a warehouse or the free barrel goes entirely to
        ' the bank. Example: 3 sugar left unstored adds 3 to goods_bank_array(1) and leaves
        ' goods_p4_array(1) at 0. Warehouse types keep their full counts.
        If stored_indigo = False Then
            goods_bank_array(0) = goods_bank_array(0) + goods_p4_array(0)
            goods_p4_array(0) = 0
        End If
        If stored_sugar = False Then
            goods_bank_array(1) = goods_bank_array(1) + goods_p4_array(1)
            goods_p4_array(1) = 0
        End If
        If stored_corn = False Then
            goods_bank_array(2) = goods_bank_array(2) + goods_p4_array(2)
            goods_p4_array(2) = 0
        End If
        If stored_tobacco = False Then
            goods_bank_array(3) = goods_bank_array(3) + goods_p4_array(3)
            goods_p4_array(3) = 0
        End If
        If stored_coffee = False Then
            goods_bank_array(4) = goods_bank_array(4) + goods_p4_array(4)
            goods_p4_array(4) = 0

        End If

        ' Re-shows the button so the next click re-enters next_turn_routine. end_captain_phase has
        ' already hidden nothing here; the caller decides what follows.
        next_turn_button.Text = "End Captain Phase"
        next_turn_button.Enabled = True
        next_turn_button.Visible = True

    End Sub

    ''' <summary>
    ''' Same three-stage storage and dumping as seat 4, using check_for_building_p5, goods_p5_array
    ''' and p5_name. The slot counts and the draw ranges work the same way.
    ''' </summary>
    Public Sub process_p5_dumping()
        done_dumping = False
        stored_indigo = False
        stored_sugar = False
        stored_corn = False
        stored_tobacco = False
        stored_coffee = False
        slots_to_store = 0
        check_for_building_p5(161)
        If found_building = True Then
            slots_to_store = slots_to_store + 1
        End If
        check_for_building_p5(261)
        If found_building = True Then
            slots_to_store = slots_to_store + 2
        End If
        finished = False
        counter1 = 1
        Do Until counter1 = (slots_to_store + 1) Or finished = True
            determine_best_goods_to_store()
            If best_storage_type = 999 Then
                finished = True
            End If
            If best_storage_type = 0 Then 'selected indigo
                stored_indigo = True
                infobox_role(p5_name + " is storing all their Indigo in a Warehouse.", "role_captain")
            End If
            If best_storage_type = 1 Then 'selected sugar
                stored_sugar = True
                infobox_role(p5_name + " is storing all their Sugar in a Warehouse.", "role_captain")
            End If
            If best_storage_type = 2 Then 'selected corn
                stored_corn = True
                infobox_role(p5_name + " is storing all their Corn in a Warehouse.", "role_captain")
            End If
            If best_storage_type = 3 Then 'selected tobacco
                stored_tobacco = True
                infobox_role(p5_name + " is storing all their Tobacco in a Warehouse.", "role_captain")
            End If
            If best_storage_type = 4 Then 'selected coffee
                stored_coffee = True
                infobox_role(p5_name + " is storing all their Coffee in a Warehouse.", "role_captain")
            End If
            counter1 = counter1 + 1
        Loop

        ' If every held type is already protected by a warehouse, the random free-barrel stage is
        ' skipped.
        If (stored_indigo = True Or goods_p5_array(0) = 0) And (stored_sugar = True Or goods_p5_array(1) = 0) And (stored_corn = True Or goods_p5_array(2) = 0) And (stored_tobacco = True Or goods_p5_array(3) = 0) And (stored_coffee = True Or goods_p5_array(4) = 0) Then
            done_dumping = True

        End If
        ' Uses the same number ranges as the seat 4 draw. The loop ends only when a draw hits a
        ' type still held and unstored, and one exists whenever done_dumping is False here.
        Do Until done_dumping = True

            generate_random1(1, 100)
            If random1 > 60 And goods_p5_array(4) > 0 And stored_coffee = False And done_dumping = False Then
                goods_p5_array(4) = goods_p5_array(4) - 1
                goods_bank_array(4) = goods_bank_array(4) + goods_p5_array(4)
                goods_p5_array(4) = 1
                stored_coffee = True
                done_dumping = True
                infobox_role(p5_name + " is storing a free barrel of Coffee.", "role_captain")
            End If
            If random1 > 40 And random1 < 60 And goods_p5_array(3) > 0 And stored_tobacco = False And done_dumping = False Then
                goods_p5_array(3) = goods_p5_array(3) - 1
                goods_bank_array(3) = goods_bank_array(3) + goods_p5_array(3)
                goods_p5_array(3) = 1
                stored_tobacco = True
                done_dumping = True
                infobox_role(p5_name + " is storing a free barrel of Tobacco.", "role_captain")
            End If
            If random1 > 30 And random1 < 40 And goods_p5_array(2) > 0 And stored_corn = False And done_dumping = False Then
                goods_p5_array(2) = goods_p5_array(2) - 1
                goods_bank_array(2) = goods_bank_array(2) + goods_p5_array(2)
                goods_p5_array(2) = 1
                stored_corn = True
                done_dumping = True
                infobox_role(p5_name + " is storing a free barrel of Corn.", "role_captain")
            End If
            If random1 > 20 And random1 < 30 And goods_p5_array(1) > 0 And stored_sugar = False And done_dumping = False Then
                goods_p5_array(1) = goods_p5_array(1) - 1
                goods_bank_array(1) = goods_bank_array(1) + goods_p5_array(1)
                goods_p5_array(1) = 1
                stored_sugar = True
                done_dumping = True
                infobox_role(p5_name + " is storing a free barrel of Sugar.", "role_captain")
            End If
            If random1 > 10 And random1 < 20 And goods_p5_array(0) > 0 And stored_indigo = False And done_dumping = False Then
                goods_p5_array(0) = goods_p5_array(0) - 1
                goods_bank_array(0) = goods_bank_array(0) + goods_p5_array(0)
                goods_p5_array(0) = 1
                stored_indigo = True
                done_dumping = True
                infobox_role(p5_name + " is storing a free barrel of Indigo.", "role_captain")
            End If

        Loop

        ' Everything not protected above goes back to goods_bank_array, so only warehouse types
        ' and the single free barrel remain with the seat.
        If stored_indigo = False Then
            goods_bank_array(0) = goods_bank_array(0) + goods_p5_array(0)
            goods_p5_array(0) = 0
        End If
        If stored_sugar = False Then
            goods_bank_array(1) = goods_bank_array(1) + goods_p5_array(1)
            goods_p5_array(1) = 0
        End If
        If stored_corn = False Then
            goods_bank_array(2) = goods_bank_array(2) + goods_p5_array(2)
            goods_p5_array(2) = 0
        End If
        If stored_tobacco = False Then
            goods_bank_array(3) = goods_bank_array(3) + goods_p5_array(3)
            goods_p5_array(3) = 0
        End If
        If stored_coffee = False Then
            goods_bank_array(4) = goods_bank_array(4) + goods_p5_array(4)
            goods_p5_array(4) = 0

        End If

        next_turn_button.Text = "End Captain Phase"
        next_turn_button.Enabled = True
        next_turn_button.Visible = True

    End Sub

    ''' <summary>
    ''' Closes the captain phase in three steps. Each seat does its storage and dumping in turn
    ''' order, starting from the seat that ends the phase. Then ships that qualify are emptied into
    ''' the bank. Finally the labels are refreshed.
    ''' </summary>
    Public Sub end_captain_phase()
        ' Clears the five storage slots, indexes 0 to 4, for every seat, including seats not in
        ' play.
        For counter1 = 0 To 4
            p1_storage_array(counter1) = 0
            p2_storage_array(counter1) = 0
            p3_storage_array(counter1) = 0
            p4_storage_array(counter1) = 0
            p5_storage_array(counter1) = 0
        Next

        ' Seats not in play are pre-marked as dumped, so the all-five check below can succeed with
        ' three or four players.
        If number_of_players = 3 Then
            p1_dumped = False
            p2_dumped = False
            p3_dumped = False
            p4_dumped = True
            p5_dumped = True

        End If
        If number_of_players = 4 Then
            p1_dumped = False
            p2_dumped = False
            p3_dumped = False
            p4_dumped = False
            p5_dumped = True

        End If
        If number_of_players = 5 Then
            p1_dumped = False
            p2_dumped = False
            p3_dumped = False
            p4_dumped = False
            p5_dumped = False
        End If

        ' The dumping routines use the shared finished flag for their own loops, so this loop
        ' leaves with Exit Do. Each seat dumps as current_player, which they read; the role
        ' chooser is current_player again afterwards.
        current_player_captain = current_player
        ' Each pass sets current_player to the dumping seat, because the dumping routines act on
        ' current_player. The exit test needs all five dumped flags True.
        Do
            current_player = current_player_captain
            'p1 dumping
            If current_player_captain = 1 Then
                process_p1_dumping()

            End If
            'p2 dumping
            If current_player_captain = 2 Then
                process_p2_dumping()
                p2_dumped = True
            End If
            'p3 dumping
            If current_player_captain = 3 Then
                process_p3_dumping()
                p3_dumped = True
            End If
            'p4 dumping
            If current_player_captain = 4 Then
                process_p4_dumping()
                p4_dumped = True
            End If
            'p5 dumping
            If current_player_captain = 5 Then
                process_p5_dumping()
                p5_dumped = True
            End If
            ' After the last seat dumps, the loop leaves here. Otherwise it moves to the next
            ' seat.
            If p1_dumped = True And p2_dumped = True And p3_dumped = True And p4_dumped = True And p5_dumped = True Then
                Exit Do
            Else
                ' A 9 in the order slot after this seat acts as the end marker and wraps back to
                ' seat 1. Otherwise the next seat number is this seat plus one.
                If player_order_array(current_player_captain + 1) = 9 Then
                    current_player_captain = 1
                Else
                    current_player_captain = current_player_captain + 1
                End If

            End If
        Loop
        ' Restores the role chooser as current_player so that next_turn_routine_captain can
        ' advance from it to pick the next chooser.
        current_player = current_role_chooser

        'if any ship is full, send goods to market
        update_ship_cargo()
        ' A ship whose element 3 is 0 returns its element 0 amount to the bank. Element 2 holds a
        ' 1-based goods type, so a value of 3 goes to goods_bank_array(2), the corn slot. Element
        ' 1 is then zeroed.
        If shipa_array(3) = 0 Then
            goods_bank_array(shipa_array(2) - 1) = goods_bank_array(shipa_array(2) - 1) + shipa_array(0)
            shipa_array(1) = 0
        End If
        If shipb_array(3) = 0 Then
            goods_bank_array(shipb_array(2) - 1) = goods_bank_array(shipb_array(2) - 1) + shipb_array(0)
            shipb_array(1) = 0
        End If
        If shipc_array(3) = 0 Then
            goods_bank_array(shipc_array(2) - 1) = goods_bank_array(shipc_array(2) - 1) + shipc_array(0)
            shipc_array(1) = 0
        End If
        ' Refreshes the display after the dumping and ship changes to the shared arrays.
        update_all_labels()


    End Sub

    ''' <summary>
    ''' Moves the captain round to the next seat. If the turn comes back to the role chooser and
    ''' every active seat has finished all shipping, it closes the phase, runs end_captain_phase and
    ''' picks the next role chooser. Otherwise it starts the next seat's captain turn.
    ''' </summary>
    Public Sub next_turn_routine_captain()
        make_player_goods_buttons_inactive()
        ' all_done_all_shipping counts only the seats in play, so the p4 and p5 flags are ignored
        ' in a three-player game.
        all_done_all_shipping = False
        If number_of_players = 3 Then
            If p1_done_all_shipping = True And p2_done_all_shipping = True And p3_done_all_shipping = True Then
                all_done_all_shipping = True
            End If
        End If
        If number_of_players = 4 Then
            If p1_done_all_shipping = True And p2_done_all_shipping = True And p3_done_all_shipping = True And p4_done_all_shipping = True Then
                all_done_all_shipping = True
            End If
        End If
        If number_of_players = 5 Then
            If p1_done_all_shipping = True And p2_done_all_shipping = True And p3_done_all_shipping = True And p4_done_all_shipping = True And p5_done_all_shipping = True Then
                all_done_all_shipping = True
            End If
        End If
        ' Advances through player_order_array. The slot after current_player holds the next seat,
        ' and a 9 there wraps back to seat 1.
        If player_order_array(current_player + 1) = 9 Then
            current_player = 1
        Else
            current_player = player_order_array(current_player + 1)
        End If
        ' Both conditions are needed. Reaching the chooser while some seat can still ship gives
        ' another lap of captain turns instead of ending the phase.
        If current_player = current_role_chooser And all_done_all_shipping = True Then

            captain_round = False
            ' Clears the shipping flags so the next captain round starts fresh. Among the
            ' p*_done_shipping flags, only p1's is reset here.
            p1_done_shipping = False
            p1_done_all_shipping = False
            p2_done_all_shipping = False
            p3_done_all_shipping = False
            p4_done_all_shipping = False
            p5_done_all_shipping = False

            infobox_role("All players have completed the captain phase. Excess goods must be dumped and full ships emptied.", "role_captain")

            previous_role = "captain"

            ' end_captain_phase leaves current_player equal to current_role_chooser, so the
            ' advance just after it starts from the old chooser.
            end_captain_phase()

            autoclick_captain_phase_on = False
            If player_order_array(current_player + 1) = 9 Then
                current_player = 1
            Else
                current_player = player_order_array(current_player + 1)
            End If
            ' The seat after the old chooser becomes the new chooser. If it is the governor,
            ' new_governor is set, so the next next_turn_routine call handles the governor change
            ' before anything else. Otherwise new_role_chooser is set.
            current_role_chooser = current_player
            If current_role_chooser = current_governor Then
                new_governor = True
                new_role_chooser = False
            Else
                new_governor = False
                new_role_chooser = True
            End If

        Else 'new player becomes active player
            ' Sets the form title and hands the turn to the seat's captain routine. Only the
            ' branch matching current_player runs.
            If current_player = 1 Then
                Me.Text = p1_name + "'s Turn - captain Phase"
                p1_process_captain()
            End If
            If current_player = 2 Then
                Me.Text = p2_name + "'s Turn - captain Phase"
                p2_process_captain()
            End If
            If current_player = 3 Then
                Me.Text = p3_name + "'s Turn - captain Phase"
                p3_process_captain()
            End If
            If current_player = 4 Then
                Me.Text = p4_name + "'s Turn - captain Phase"
                p4_process_captain()
            End If
            If current_player = 5 Then
                Me.Text = p5_name + "'s Turn - captain Phase"
                p5_process_captain()
            End If

        End If

    End Sub

    Public Sub end_pros1_phase()

    End Sub

    ''' <summary>
    ''' Ends the first prospector round when it is called while current_player is the role chooser.
    ''' Otherwise it hands the current seat to its prospector routine without advancing
    ''' current_player.
    ''' </summary>
    Public Sub next_turn_routine_pros1()
        If current_player = current_role_chooser Then
            prospector1_round = False
            ' Picks the seat after the chooser as the next chooser, with the same wrap on a 9 in
            ' player_order_array used in the captain routine.
            If player_order_array(current_player + 1) = 9 Then
                current_player = 1
            Else
                current_player = player_order_array(current_player + 1)
            End If
            current_role_chooser = current_player
            If current_role_chooser = current_governor Then
                new_governor = True
                new_role_chooser = False
            Else
                new_governor = False
                new_role_chooser = True
            End If
            infobox_role("All players have completed the Prospector Phase.", "role_prospector1")

            previous_role = "prospector"

            ' Shows the button so the next click runs next_turn_routine, which then sees
            ' new_role_chooser or new_governor.
            next_turn_button.Text = "End Prospector Phase"
            next_turn_button.Enabled = True
            next_turn_button.Visible = True
            end_pros1_phase()
        Else
            ' Only the branch for current_player runs. The title and the optional message are set
            ' before the seat's routine so they are visible during its turn.
            If current_player = 1 Then
                Me.Text = p1_name + "'s Turn - prospector1 Phase"
                If current_role_chooser = 1 Then
                    infobox_role("It is now " + p1_name + "'s turn to perform the prospector1 role.", "role_prospector1")
                End If

                p1_process_prospector1()
            End If
            If current_player = 2 Then
                Me.Text = p2_name + "'s Turn - prospector1 Phase"
                If current_role_chooser = 2 Then
                    infobox_role("It is now " + p2_name + "'s turn to perform the prospector1 role.", "role_prospector1")
                End If

                p2_process_prospector1()
            End If
            If current_player = 3 Then
                Me.Text = p3_name + "'s Turn - prospector1 Phase"
                If current_role_chooser = 3 Then
                    infobox_role("It is now " + p3_name + "'s turn to perform the prospector1 role.", "role_prospector1")
                End If

                p3_process_prospector1()
            End If
            If current_player = 4 Then
                Me.Text = p4_name + "'s Turn - prospector1 Phase"
                If current_role_chooser = 4 Then
                    infobox_role("It is now " + p4_name + "'s turn to perform the prospector1 role.", "role_prospector1")
                End If

                p4_process_prospector1()
            End If
            If current_player = 5 Then
                Me.Text = p5_name + "'s Turn - prospector1 Phase"
                If current_role_chooser = 5 Then
                    infobox_role("It is now " + p5_name + "'s turn to perform the prospector1 role.", "role_prospector1")
                End If

                p5_process_prospector1()
            End If
        End If
    End Sub

    Public Sub end_pros2_phase()

    End Sub

    ''' <summary>
    ''' Same flow as the first prospector round, but it clears prospector2_round and calls the
    ''' prospector2 routines. It still uses the role_prospector1 category for its messages.
    ''' </summary>
    Public Sub next_turn_routine_pros2()

        ' The round closes whenever this is called with current_player equal to the role chooser.
        If current_player = current_role_chooser Then
            prospector2_round = False
            If player_order_array(current_player + 1) = 9 Then
                current_player = 1
            Else
                current_player = player_order_array(current_player + 1)
            End If
            current_role_chooser = current_player
            If current_role_chooser = current_governor Then
                new_governor = True
                new_role_chooser = False
            Else
                new_governor = False
                new_role_chooser = True
            End If

            infobox_role("All players have completed the prospector phase.", "role_prospector1")

            previous_role = "prospector"

            next_turn_button.Text = "End Prospector Phase"
            next_turn_button.Enabled = True
            next_turn_button.Visible = True
            end_pros2_phase()
        Else
            If current_player = 1 Then
                Me.Text = p1_name + "'s Turn - prospector2 Phase"
                If current_role_chooser = 1 Then
                    infobox_role("It is now " + p1_name + "'s turn to perform the prospector2 role.", "role_prospector1")
                End If

                p1_process_prospector2()
            End If
            If current_player = 2 Then
                Me.Text = p2_name + "'s Turn - prospector2 Phase"
                If current_role_chooser = 2 Then
                    infobox_role("It is now " + p2_name + "'s turn to perform the prospector2 role.", "role_prospector1")
                End If

                p2_process_prospector2()
            End If
            If current_player = 3 Then
                Me.Text = p3_name + "'s Turn - prospector2 Phase"
                If current_role_chooser = 3 Then
                    infobox_role("It is now " + p3_name + "'s turn to perform the prospector2 role.", "role_prospector1")
                End If

                p3_process_prospector2()
            End If
            If current_player = 4 Then
                Me.Text = p4_name + "'s Turn - prospector2 Phase"
                If current_role_chooser = 4 Then
                    infobox_role("It is now " + p4_name + "'s turn to perform the prospector2 role.", "role_prospector1")
                End If

                p4_process_prospector2()
            End If
            If current_player = 5 Then
                Me.Text = p5_name + "'s Turn - prospector2 Phase"
                If current_role_chooser = 5 Then
                    infobox_role("It is now " + p5_name + "'s turn to perform the prospector2 role.", "role_prospector1")
                End If

                p5_process_prospector2()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the confirmation prompt only for seat 1 during a trader round before that seat has
    ''' traded.
    ''' </summary>
    Public Sub verify_trader_end()
        If current_player = 1 And trader_round = True And p1_traded = False Then
            confirmbox_role("Are you sure you want to end your turn without trading?", "role_trader")

            If confirmed = True Then
            Else
            End If
        End If

    End Sub


    ''' <summary>
    ''' Central dispatcher, run by each next_turn_button click and called again by itself for
    ''' computer seats. restart_turn_routine marks that a stage has handled this call, so later
    ''' stages are skipped. The order is: new role chooser, then new governor, then the first active
    ''' round among settler, mayor, builder, craftsman, trader, captain, prospector1 and
    ''' prospector2.
    ''' </summary>
    Public Sub next_turn_routine()
        'determine new role chooser
        'if new role chooser becomes governor, end game turn
        'so if current role chooser is governor, end of that turn, go to next races routine
        'routine should be: subturn after governor using chips??, go in turn order
        'go to each player - if settler-round true, call settler round processing for that player... etc.
        'at end of each player's turn call next player's turn routine
        'so when next player is just waiting, abort the routine and restart with new player.

        next_turn_button.Enabled = False
        ' Hides the button while the stages run, so it cannot be clicked into a second,
        ' overlapping pass. Stage routines show it again when they need a click.
        next_turn_button.Visible = False
        restart_turn_routine = False

        If restart_turn_routine = False Then
            ' Clearing new_role_chooser before determine_next_role_chooser runs means a later call
            ' does not pick a chooser twice.
            If new_role_chooser = True Then
                restart_turn_routine = True
                new_role_chooser = False
                determine_next_role_chooser()
            Else
            End If
        End If

        If restart_turn_routine = False Then
            If new_governor = True Then
                restart_turn_routine = True
                new_governor = False
                ' The game-end flags are checked only when a new governor is due, so the game ends
                ' at a governor change and never in the middle of a round.
                If game_end_triggered_colonists = True Or game_end_triggered_buildings = True Or game_end_triggered_victorypoints = True Then
                    game_over_routine()
                Else
                    determine_governor()
                End If
            Else
            End If
        End If

        If restart_turn_routine = False Then
            If settler_round = True Then

                next_turn_routine_settler()
                ' When the next seat is neither the chooser nor seat 1 and the round is still on,
                ' the routine calls itself so computer seats play on without a click. Seat 1 stops
                ' the chain and waits for input.
                If current_player <> current_role_chooser And current_player <> 1 And settler_round = True Then
                    next_turn_routine()

                End If
                ' Once the round flag has been cleared, the button is shown so the next click runs
                ' the new-role-chooser or new-governor stage.
                If settler_round = False Then
                    next_turn_button.Text = "End Settler Phase-x"
                    next_turn_button.Enabled = True
                    next_turn_button.Visible = True

                End If
                restart_turn_routine = True
            Else
            End If
        End If
        If restart_turn_routine = False Then
            If mayor_round = True Then
                next_turn_routine_mayor()
                If current_player <> current_role_chooser And current_player <> 1 And mayor_round = True Then
                    next_turn_routine()
                End If
                If mayor_round = False Then
                    next_turn_button.Text = "End Mayor Phase-x"
                    next_turn_button.Enabled = True
                    next_turn_button.Visible = True
                End If

                restart_turn_routine = True
            Else
            End If
        End If

        If restart_turn_routine = False Then
            If builder_round = True Then
                next_turn_routine_builder()
                If current_player <> current_role_chooser And current_player <> 1 And builder_round = True Then
                    next_turn_routine()
                End If
                If builder_round = False Then
                    next_turn_button.Text = "End Builder Phase-x"
                    next_turn_button.Enabled = True
                    next_turn_button.Visible = True
                End If
                restart_turn_routine = True
            Else
            End If
        End If

        If restart_turn_routine = False Then
            ' Craftsman, captain and both prospector stages handle the next seat and the button
            ' inside their own routines, so only the handled flag is set here.
            If craftsman_round = True Then
                next_turn_routine_craftsman()
                restart_turn_routine = True
            Else
            End If
        End If
        If restart_turn_routine = False Then
            If trader_round = True Then
                next_turn_routine_trader()
                If current_player <> current_role_chooser And current_player <> 1 And trader_round = True Then
                    next_turn_routine()
                End If
                If trader_round = False Then
                    next_turn_button.Text = "End Trader Phase-x"
                    next_turn_button.Enabled = True
                    next_turn_button.Visible = True
                End If
                restart_turn_routine = True
            Else
            End If
        End If

        If restart_turn_routine = False Then
            If captain_round = True Then
                next_turn_routine_captain()
                restart_turn_routine = True
            Else
            End If
        End If
        If restart_turn_routine = False Then

            If prospector1_round = True Then
                next_turn_routine_pros1()
                restart_turn_routine = True
            Else
            End If
        End If
        If restart_turn_routine = False Then

            If prospector2_round = True Then
                next_turn_routine_pros2()
                restart_turn_routine = True
            Else
            End If
        End If

    End Sub

    ''' <summary>
    ''' Counts, for each of the five seats, how many of the 12 plantation slots (indexes 0 to 11)
    ''' hold the value 61. For example, a seat with 61 at indexes 2 and 5 gets a count of 2.
    ''' </summary>
    Public Sub determine_manned_quarries()

        'p1
        num_manned_quarries_p1 = 0
        'purpose of this routine: set variables num_manned_quarries to correct number.
        'step 1
        'set counter1 to 0
        'go until counter1 = 11
        'if planation table count = 61, add 1 to counter
        For counter1 = 0 To 11

            If plantations_p1_array(counter1) = 61 Then
                num_manned_quarries_p1 = num_manned_quarries_p1 + 1
            End If

        Next
        ' Only seat 1's count is copied into buildings_form. The other seats' counts stay in the
        ' form fields of this class.
        buildings_form.num_manned_quarries_p1b = num_manned_quarries_p1

        'p2
        num_manned_quarries_p2 = 0
        For counter1 = 0 To 11

            If plantations_p2_array(counter1) = 61 Then
                num_manned_quarries_p2 = num_manned_quarries_p2 + 1
            End If

        Next

        'p3
        num_manned_quarries_p3 = 0
        For counter1 = 0 To 11

            If plantations_p3_array(counter1) = 61 Then
                num_manned_quarries_p3 = num_manned_quarries_p3 + 1
            End If

        Next

        'p4
        num_manned_quarries_p4 = 0
        For counter1 = 0 To 11

            If plantations_p4_array(counter1) = 61 Then
                num_manned_quarries_p4 = num_manned_quarries_p4 + 1
            End If

        Next

        'p5
        num_manned_quarries_p5 = 0
        For counter1 = 0 To 11

            If plantations_p5_array(counter1) = 61 Then
                num_manned_quarries_p5 = num_manned_quarries_p5 + 1
            End If

        Next

    End Sub

    ''' <summary>
    ''' Runs seat 1's building dialog. It copies seat 1's state into buildings_form, shows the
    ''' dialog modally and reads back gold and built flags. Then it applies a colonist bonus and
    ''' ends seat 1's builder turn if something was built.
    ''' </summary>
    Public Sub build_buildings()

        ' These values must be set before ShowDialog, because the dialog works on its own copies
        ' and this method reads them back afterwards.
        buildings_form.p1_builtb = p1_built
        update_buildings_available_labels()
        buildings_form.gold_p1b = gold_p1
        buildings_form.p1_built_nothingb = p1_built_nothing
        ' The do-not-build button is offered only during seat 1's own turn and only before seat 1
        ' has built.
        If current_player = 1 Then
            If p1_built = False Then
                buildings_form.do_not_build_button.Enabled = True
                buildings_form.do_not_build_button.Visible = True
            Else
                buildings_form.do_not_build_button.Enabled = False
                buildings_form.do_not_build_button.Visible = False
            End If
        Else
            buildings_form.do_not_build_button.Enabled = False
            buildings_form.do_not_build_button.Visible = False
        End If
        determine_manned_quarries()
        ' The bonus flag is set only if building 341 is found and a colonist is available, either
        ' in colonists_bank_num or on the ship.
        check_for_building(341)
        If found_building = True Then
            If colonists_bank_num > 0 Then
                buildings_form.university_bonusb = True
            ElseIf colonists_ship_num > 0 Then
                buildings_form.university_bonusb = True
            Else
                buildings_form.university_bonusb = False
            End If
        Else
            buildings_form.university_bonusb = False
        End If
        ' The builder bonus applies only in a builder round where seat 1 is both the current
        ' player and the role chooser.
        If builder_round = True And current_player = 1 And current_role_chooser = 1 Then
            buildings_form.builder_bonusb = True
        Else
            buildings_form.builder_bonusb = False
        End If
        ' ShowDialog blocks until the dialog closes, so the reads below see what the player chose.
        buildings_form.ShowDialog()
        gold_p1 = buildings_form.gold_p1b
        p1_built = buildings_form.p1_builtb
        p1_built_nothing = buildings_form.p1_built_nothingb
        update_buildings_available_labels2()
        ' Grants the colonist only for a real build in the builder round. p1_built_nothing
        ' excludes the do-not-build choice.
        If current_player = 1 And p1_built = True And processed_builder = False And p1_built_nothing = False And builder_round = True Then
            check_for_building(341)
            If found_building = True Then
                ' Takes the colonist from the bank first and from the ship only when the bank is
                ' empty. If both are 0, no colonist is granted.
                If colonists_bank_num > 0 Then
                    colonists_bank_num = colonists_bank_num - 1
                    infobox_building1("Your manned University granted you a colonist for your building.", 341)
                    colonists_array(1) = colonists_array(1) + 1
                ElseIf colonists_ship_num > 0 Then
                    colonists_ship_num = colonists_ship_num - 1
                    infobox_building1("Your manned University granted you a colonist for your building.", 341)
                    colonists_array(1) = colonists_array(1) + 1
                End If
            End If

            ' Set after the check, so reopening the dialog in the same builder turn does not grant
            ' a second colonist.
            processed_builder = True
        End If
        update_all_labels()

        ' A build during the builder round ends seat 1's turn and advances play at once, without
        ' waiting for a button click.
        If p1_built = True And builder_round = True Then
            formtitle("p1", "Builder Phase - Your turn is over")
            next_turn_routine()
        End If
    End Sub

    ''' <summary>
    ''' Opens the building dialog from the menu. This path goes through the same build_buildings
    ''' steps as during play.
    ''' </summary>
    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        build_buildings()

    End Sub

    Private Sub menu_game_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_game_exit.Click
        ' Calls Close on sw before End, which stops the program at once without running any
        ' further form code.
        sw.Close()
        End
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        ' The player setup dialog is blocked once game_started is True.
        If game_started = True Then
            MsgBox("The game is in progress, you cannot modify the player settings.")
        Else
            setup_form.ShowDialog()
        End If

    End Sub

    Private Sub menu_game_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_game_new.Click
        ' Starts a new game directly, with no confirmation step here.
        start_new_game()
    End Sub

    Private Sub next_turn_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles next_turn_button.Click
        ' Each click runs one full pass of the dispatcher. Computer seats can then chain further
        ' passes on their own.
        next_turn_routine()
    End Sub

End Class
