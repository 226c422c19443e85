' Ends the craftsman and trader phases and handles the end-of-captain storage step, where goods a
' player cannot keep go back to the shared goods bank. The turn routines walk the seats through
' player_order_array, where 9 marks the end and play wraps to seat 1. When the turn returns to
' current_role_chooser, they pick the next chooser, set the new_governor and new_role_chooser
' flags and call the phase-end routine. Player 1 stores goods through the modal storage_form
' dialog. Players 2 and 3 choose automatically: they fill warehouse slots through
' determine_best_goods_to_store and then keep one free barrel picked at random. All of this runs
' on shared form fields such as current_player, counter1, counter3, found_building and random1, so
' current_player must be set before the storage routines run.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Either closes the craftsman phase or hands the current seat to that player's craftsman
    ''' routine. Unlike the trader routine, it does not advance current_player first. It acts on
    ''' whichever seat is current when called, and finding that seat equal to current_role_chooser
    ''' ends the phase.
    ''' </summary>
    Public Sub next_turn_routine_craftsman()
        ' The phase ends here, and the seat after the chooser becomes the next role chooser.
        If current_player = current_role_chooser Then
            craftsman_round = False
            ' The entry at current_player + 1 gives the following seat, and 9 means there is none,
            ' so play wraps to seat 1. If current_player is 5 and entry 6 holds 9, the turn goes
            ' to seat 1.
            If player_order_array(current_player + 1) = 9 Then
                current_player = 1
            Else
                current_player = player_order_array(current_player + 1)
            End If
            ' The new chooser is the seat reached by that single advance, so the rotation of
            ' choosers moves one seat per phase.
            current_role_chooser = current_player
            'Check for begin new governor round
            If current_role_chooser = current_governor Then
                new_governor = True
                new_role_chooser = False
            Else
                new_governor = False
                new_role_chooser = True
            End If
            ' The message, previous_role and button are all set before end_craftsman_phase, which
            ' runs last before the early exit.
            infobox_role("The Craftsman Phase has completed.", "role_craftsman")
            previous_role = "craftsman"
            Me.next_turn_button.Text = "End Craftsman Phase"
            Me.next_turn_button.Enabled = True
            Me.next_turn_button.Visible = True
            end_craftsman_phase()
            Exit Sub
        End If
        ' Seat 1 is handled only while craftsman_round is True. Seats 2 to 5 always run their
        ' process routine, and only the title and message depend on the chooser and the flag.
        If current_player = 1 And craftsman_round Then
            Me.Text = p1_name & "'s Turn - craftsman Phase"
            infobox_role("It is now " & p1_name & "'s turn to perform the craftsman role.", "role_craftsman")
            p1_process_craftsman()
        End If
        If current_player = 2 Then
            ' The title and message appear only when this seat is the chooser during the round.
            ' Other visits to this seat run its routine without them.
            If current_role_chooser = 2 And craftsman_round Then
                Me.Text = p2_name & "'s Turn - craftsman Phase"
                infobox_role("It is now " & p2_name & "'s turn to perform the craftsman role.", "role_craftsman")
            End If
            p2_process_craftsman()
        End If
        If current_player = 3 Then
            If current_role_chooser = 3 And craftsman_round Then
                Me.Text = p3_name & "'s Turn - craftsman Phase"
                infobox_role("It is now " & p3_name & "'s turn to perform the craftsman role.", "role_craftsman")
            End If
            p3_process_craftsman()
        End If
        If current_player = 4 Then
            If current_role_chooser = 4 And craftsman_round Then
                Me.Text = p4_name & "'s Turn - craftsman Phase"
                infobox_role("It is now " & p4_name & "'s turn to perform the craftsman role.", "role_craftsman")
            End If
            p4_process_craftsman()
        End If
        If current_player = 5 Then
            If current_role_chooser = 5 And craftsman_round Then
                Me.Text = p5_name & "'s Turn - craftsman Phase"
                infobox_role("It is now " & p5_name & "'s turn to perform the craftsman role.", "role_craftsman")
            End If
            p5_process_craftsman()
        End If
    End Sub

    ''' <summary>
    ''' Empties the trading house back into the goods bank, but only once the house is full.
    ''' </summary>
    Public Sub end_trader_phase()
        'add trading house goods to goods bank
        If trading_house_array(3) <> 0 Then 'yes we full
            infobox_role("The Trading House is full. It will now be emptied.", "role_trader")
            For counter1 = 0 To 3
                If trading_house_array(counter1) <> 0 Then
                    ' Slots hold a good code from 1 to 5, with 0 for empty, so the bank index is
                    ' the code minus one. A slot holding 5 adds one barrel to goods_bank_array(4).
                    ' Clearing each slot after its move leaves all four at 0.
                    goods_bank_array(trading_house_array(counter1) - 1) = goods_bank_array(trading_house_array(counter1) - 1) + 1
                    trading_house_array(counter1) = 0
                End If
            Next
        End If
        ' Labels refresh whether or not the house was emptied.
        update_all_labels()
    End Sub

    ''' <summary>
    ''' Advances to the next seat before anything else, so the seat it leaves has already had its
    ''' turn. The phase ends when the turn comes back to the chooser. Trace with seats 1 to 3,
    ''' chooser 2, and entry 4 holding 9: seat 2 moves to 3, seat 3 wraps to 1, and seat 1 moves to
    ''' 2, which ends the phase and makes seat 3 the next chooser.
    ''' </summary>
    Public Sub next_turn_routine_trader()
        If player_order_array(current_player + 1) = 9 Then
            current_player = 1
        Else
            current_player = player_order_array(current_player + 1)
        End If
        If current_player = current_role_chooser Then
            trader_round = False
            ' A second advance moves past the old chooser to the seat that picks the next role.
            If player_order_array(current_player + 1) = 9 Then
                current_player = 1
            Else
                current_player = player_order_array(current_player + 1)
            End If
            current_role_chooser = current_player
            'Check for begin new governor round
            If current_role_chooser = current_governor Then
                new_governor = True
                new_role_chooser = False
            Else
                new_governor = False
                new_role_chooser = True
            End If
            infobox_role("All players have completed the trader phase.", "role_trader")
            ' Goods buttons are turned off before end_trader_phase checks for a full house.
            make_player_goods_buttons_inactive()
            previous_role = "trader"
            Me.next_turn_button.Text = "End Trader Phase"
            Me.next_turn_button.Enabled = True
            Me.next_turn_button.Visible = True
            end_trader_phase()
            Exit Sub
        End If
        ' Only seat 1 gets an info message. Every seat's routine runs only while trader_round is
        ' True.
        If current_player = 1 And trader_round Then
            Me.Text = p1_name & "'s Turn - trader Phase"
            infobox_role("It is now " & p1_name & "'s turn to perform the trader role.", "role_trader")
            p1_process_trader()
        End If
        If current_player = 2 And trader_round Then
            Me.Text = p2_name & "'s Turn - trader Phase"
            p2_process_trader()
        End If
        If current_player = 3 And trader_round Then
            Me.Text = p3_name & "'s Turn - trader Phase"
            p3_process_trader()
        End If
        If current_player = 4 And trader_round Then
            Me.Text = p4_name & "'s Turn - trader Phase"
            p4_process_trader()
        End If
        If current_player = 5 And trader_round Then
            Me.Text = p5_name & "'s Turn - trader Phase"
            p5_process_trader()
        End If
    End Sub

    ''' <summary>
    ''' Shows player 1's storage choices in storage_form, then applies them. Goods with no chosen
    ''' storage all go to the bank, a single-barrel choice keeps one barrel, and a warehouse choice
    ''' keeps all of that good.
    ''' </summary>
    Public Sub process_p1_dumping()
        ' Every box starts unchecked and hidden. A good the player holds none of can never be
        ' picked, and a tick from an earlier call cannot carry into this one.
        storage_form.indigo1.Checked = False
        storage_form.indigo2.Checked = False
        storage_form.indigo3.Checked = False
        storage_form.indigo4.Checked = False
        storage_form.sugar1.Checked = False
        storage_form.sugar2.Checked = False
        storage_form.sugar3.Checked = False
        storage_form.sugar4.Checked = False
        storage_form.corn1.Checked = False
        storage_form.corn2.Checked = False
        storage_form.corn3.Checked = False
        storage_form.corn4.Checked = False
        storage_form.tobacco1.Checked = False
        storage_form.tobacco2.Checked = False
        storage_form.tobacco3.Checked = False
        storage_form.tobacco4.Checked = False
        storage_form.coffee1.Checked = False
        storage_form.coffee2.Checked = False
        storage_form.coffee3.Checked = False
        storage_form.coffee4.Checked = False
        storage_form.indigo1.Visible = False
        storage_form.indigo2.Visible = False
        storage_form.indigo3.Visible = False
        storage_form.indigo4.Visible = False
        storage_form.sugar1.Visible = False
        storage_form.sugar2.Visible = False
        storage_form.sugar3.Visible = False
        storage_form.sugar4.Visible = False
        storage_form.corn1.Visible = False
        storage_form.corn2.Visible = False
        storage_form.corn3.Visible = False
        storage_form.corn4.Visible = False
        storage_form.tobacco1.Visible = False
        storage_form.tobacco2.Visible = False
        storage_form.tobacco3.Visible = False
        storage_form.tobacco4.Visible = False
        storage_form.coffee1.Visible = False
        storage_form.coffee2.Visible = False
        storage_form.coffee3.Visible = False
        storage_form.coffee4.Visible = False
        ' The labels show current barrel counts in index order: 0 indigo, 1 sugar, 2 corn, 3
        ' tobacco, 4 coffee, the same order the storage codes use below.
        storage_form.indigo_label.Text = goods_p1_array(0)
        storage_form.sugar_label.Text = goods_p1_array(1)
        storage_form.corn_label.Text = goods_p1_array(2)
        storage_form.tobacco_label.Text = goods_p1_array(3)
        storage_form.coffee_label.Text = goods_p1_array(4)
        storage_form.GroupBox2.Visible = False
        storage_form.GroupBox3.Visible = False
        storage_form.GroupBox4.Visible = False
        ' Set visibility of dumping options based on personal buildings.
        check_for_building_p1(161)
        If found_building Then
            storage_form.GroupBox2.Visible = True
        Else
            storage_form.GroupBox2.Visible = False
        End If
        check_for_building_p1(261)
        If found_building Then
            storage_form.GroupBox3.Visible = True
            storage_form.GroupBox4.Visible = True
        Else
            storage_form.GroupBox3.Visible = False
            storage_form.GroupBox4.Visible = False
        End If
        ' Any good with at least one barrel shows all four of its boxes. Which groups can actually
        ' be used still depends on the group visibility set above.
        If goods_p1_array(0) > 0 Then
            storage_form.indigo1.Visible = True
            storage_form.indigo2.Visible = True
            storage_form.indigo3.Visible = True
            storage_form.indigo4.Visible = True
        End If
        If goods_p1_array(1) > 0 Then
            storage_form.sugar1.Visible = True
            storage_form.sugar2.Visible = True
            storage_form.sugar3.Visible = True
            storage_form.sugar4.Visible = True
        End If
        If goods_p1_array(2) > 0 Then
            storage_form.corn1.Visible = True
            storage_form.corn2.Visible = True
            storage_form.corn3.Visible = True
            storage_form.corn4.Visible = True
        End If
        If goods_p1_array(3) > 0 Then
            storage_form.tobacco1.Visible = True
            storage_form.tobacco2.Visible = True
            storage_form.tobacco3.Visible = True
            storage_form.tobacco4.Visible = True
        End If
        If goods_p1_array(4) > 0 Then
            storage_form.coffee1.Visible = True
            storage_form.coffee2.Visible = True
            storage_form.coffee3.Visible = True
            storage_form.coffee4.Visible = True
        End If
        ' With no goods the dialog is skipped and every box stays unchecked, so the loop below
        ' moves nothing to the bank.
        If goods_p1_array(0) = 0 And goods_p1_array(1) = 0 And goods_p1_array(2) = 0 And goods_p1_array(3) = 0 And goods_p1_array(4) = 0 Then
            infobox_role("You have no goods to store. Please click End Turn.", "role_captain")
            Me.auto_captain_button.Text = "Next Shipper Auto"
            Me.auto_captain_button.Enabled = False
            Me.auto_captain_button.Visible = False
            Me.next_turn_button.Text = "End Captain Turn"
            Me.next_turn_button.Enabled = True
            Me.next_turn_button.Visible = True
        Else
            'Disable End Turn button
            storage_form.storage_close_button.Enabled = False
            storage_form.storage_close_button.Visible = False
            storage_form.ShowDialog()
        End If
        ' Boxes are read in order 1 to 4 for each good, so a later checked box overwrites an
        ' earlier one. With indigo1 and indigo3 both checked, p1_storage_array(0) ends at 2. Box 1
        ' means keep one barrel, and boxes 2 to 4 mean keep all.
        If storage_form.indigo1.Checked Then
            p1_storage_array(0) = 1
            infobox_role("You stored 1 barrel of Indigo.", "role_captain")
        End If
        If storage_form.indigo2.Checked Then
            p1_storage_array(0) = 2
            infobox_building1("You stored all of your Indigo in your Small Warehouse.", 161)
        End If
        If storage_form.indigo3.Checked Then
            p1_storage_array(0) = 2
            infobox_building1("You stored all of your Indigo in your Large Warehouse.", 261)
        End If
        If storage_form.indigo4.Checked Then
            p1_storage_array(0) = 2
            infobox_building1("You stored all of your Indigo in your Large Warehouse.", 261)
        End If
        If storage_form.sugar1.Checked Then
            p1_storage_array(1) = 1
            infobox_role("You stored 1 barrel of Sugar.", "role_captain")
        End If
        If storage_form.sugar2.Checked Then
            p1_storage_array(1) = 2
            infobox_building1("You stored all of your Sugar in your Small Warehouse.", 161)
        End If
        If storage_form.sugar3.Checked Then
            p1_storage_array(1) = 2
            infobox_building1("You stored all of your Sugar in your Large Warehouse.", 261)
        End If
        If storage_form.sugar4.Checked Then
            p1_storage_array(1) = 2
            infobox_building1("You stored all of your Sugar in your Large Warehouse.", 261)
        End If
        If storage_form.corn1.Checked Then
            p1_storage_array(2) = 1
            infobox_role("You stored 1 barrel of Corn.", "role_captain")
        End If
        If storage_form.corn2.Checked Then
            p1_storage_array(2) = 2
            infobox_building1("You stored all of your Corn in your Small Warehouse.", 161)
        End If
        If storage_form.corn3.Checked Then
            p1_storage_array(2) = 2
            infobox_building1("You stored all of your Corn in your Large Warehouse.", 261)
        End If
        If storage_form.corn4.Checked Then
            p1_storage_array(2) = 2
            infobox_building1("You stored all of your Corn in your Large Warehouse.", 261)
        End If
        If storage_form.tobacco1.Checked Then
            p1_storage_array(3) = 1
            infobox_role("You stored 1 barrel of Tobacco.", "role_captain")
        End If
        If storage_form.tobacco2.Checked Then
            p1_storage_array(3) = 2
            infobox_building1("You stored all of your Tobacco in your Small Warehouse.", 161)
        End If
        If storage_form.tobacco3.Checked Then
            p1_storage_array(3) = 2
            infobox_building1("You stored all of your Tobacco in your Large Warehouse.", 261)
        End If
        If storage_form.tobacco4.Checked Then
            p1_storage_array(3) = 2
            infobox_building1("You stored all of your Tobacco in your Large Warehouse.", 261)
        End If
        If storage_form.coffee1.Checked Then
            p1_storage_array(4) = 1
            infobox_role("You stored 1 barrel of Coffee.", "role_captain")
        End If
        If storage_form.coffee2.Checked Then
            p1_storage_array(4) = 2
            infobox_building1("You stored all of your Coffee in your Small Warehouse.", 161)
        End If
        If storage_form.coffee3.Checked Then
            p1_storage_array(4) = 2
            infobox_building1("You stored all of your Coffee in your Large Warehouse.", 261)
        End If
        If storage_form.coffee4.Checked Then
            p1_storage_array(4) = 2
            infobox_building1("You stored all of your Coffee in your Large Warehouse.", 261)
        End If
        ' Codes in p1_storage_array decide each good: 0 sends every barrel to the bank, 1 keeps
        ' one, and 2 keeps them all. With 4 sugar and code 1, 3 barrels go to the bank and 1 stays
        ' with the player.
        For counter1 = 0 To 4
            If p1_storage_array(counter1) = 0 Then
                goods_bank_array(counter1) = goods_bank_array(counter1) + goods_p1_array(counter1)
                goods_p1_array(counter1) = 0
            End If
            If p1_storage_array(counter1) = 1 Then
                ' Keep 1 barrel of this good in storage
                goods_bank_array(counter1) = goods_bank_array(counter1) + (goods_p1_array(counter1) - 1)
                goods_p1_array(counter1) = 1
            End If
            If p1_storage_array(counter1) = 2 Then
                ' The player had a warehouse for this good so he gets to keep them all
            End If
        Next counter1
        ' p1_dumped marks the storage step as done. The final button text is End Captain Phase,
        ' even when the no-goods branch above set End Captain Turn.
        p1_dumped = True
        Me.auto_captain_button.Text = "Next Shipper Auto"
        Me.auto_captain_button.Enabled = False
        Me.auto_captain_button.Visible = False
        Me.next_turn_button.Text = "End Captain Phase"
        Me.next_turn_button.Enabled = True
        Me.next_turn_button.Visible = True
    End Sub

    ''' <summary>
    ''' Picks the good with the most barrels for current_player 2 to 5, leaving its index in
    ''' best_storage_type and its count in best_storage_qty. The strict &gt; keeps the lowest index
    ''' on a tie: with 3 sugar and 3 coffee, sugar (1) wins. A good already stored this turn is
    ''' skipped, so each warehouse slot takes a different good. 999 remains when every count is
    ''' zero or stored, or when current_player is not 2 to 5. It loops on counter3, not counter1,
    ''' because it is called from inside counter1 loops.
    ''' </summary>
    Public Sub determine_best_goods_to_store()
        best_storage_type = 999
        best_storage_qty = 0
        If current_player = 2 Then
            For counter3 = 0 To 4
                If goods_p2_array(counter3) > best_storage_qty And Not is_good_stored(counter3) Then
                    best_storage_type = counter3
                    best_storage_qty = goods_p2_array(counter3)
                End If
            Next counter3
        End If
        If current_player = 3 Then
            For counter3 = 0 To 4
                If goods_p3_array(counter3) > best_storage_qty And Not is_good_stored(counter3) Then
                    best_storage_type = counter3
                    best_storage_qty = goods_p3_array(counter3)
                End If
            Next counter3
        End If
        If current_player = 4 Then
            For counter3 = 0 To 4
                If goods_p4_array(counter3) > best_storage_qty And Not is_good_stored(counter3) Then
                    best_storage_type = counter3
                    best_storage_qty = goods_p4_array(counter3)
                End If
            Next counter3
        End If
        If current_player = 5 Then
            For counter3 = 0 To 4
                If goods_p5_array(counter3) > best_storage_qty And Not is_good_stored(counter3) Then
                    best_storage_type = counter3
                    best_storage_qty = goods_p5_array(counter3)
                End If
            Next counter3
        End If
    End Sub

    ''' <summary>
    ''' Maps a good index to its stored_ flag. Any index outside 0 to 4 counts as not stored.
    ''' </summary>
    Private Function is_good_stored(ByVal good_index As Integer) As Boolean
        Select Case good_index
            Case 0
                Return stored_indigo
            Case 1
                Return stored_sugar
            Case 2
                Return stored_corn
            Case 3
                Return stored_tobacco
            Case 4
                Return stored_coffee
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Automatic storage for player 2. Each warehouse slot keeps one whole good, then one free
    ''' barrel of another good is kept at random, and everything else goes to the bank.
    ''' determine_best_goods_to_store reads current_player, so it must be 2 here or no slot is
    ''' filled.
    ''' </summary>
    Public Sub process_p2_dumping()
        ' The stored_ flags and done_dumping are shared fields, reset here so choices from another
        ' player's call do not carry over.
        done_dumping = False
        stored_indigo = False
        stored_sugar = False
        stored_corn = False
        stored_tobacco = False
        stored_coffee = False
        ' Building 161 gives one slot and 261 gives two, so slots_to_store ranges from 0 to 3.
        slots_to_store = 0
        check_for_building_p2(161)
        If found_building Then
            slots_to_store = slots_to_store + 1
        End If
        check_for_building_p2(261)
        If found_building Then
            slots_to_store = slots_to_store + 2
        End If
        'Determine best type to store now.
        finished = False
        ' Each pass takes the unstored good with the most barrels. finished is set when nothing is
        ' left and is checked at the start of the next pass. Trace with 261 only and indigo 2,
        ' corn 5, coffee 5: pass 1 picks corn, and pass 2 picks coffee because corn is now
        ' skipped. Indigo goes on to the free-barrel step.
        For counter1 = 1 To slots_to_store
            If finished Then Exit For
            determine_best_goods_to_store()
            If best_storage_type = 999 Then
                finished = True
            End If
            If best_storage_type = 0 Then
                stored_indigo = True
                infobox_role(p2_name & " is storing all their Indigo in a Warehouse.", "role_captain")
            End If
            If best_storage_type = 1 Then
                stored_sugar = True
                infobox_role(p2_name & " is storing all their Sugar in a Warehouse.", "role_captain")
            End If
            If best_storage_type = 2 Then
                stored_corn = True
                infobox_role(p2_name & " is storing all their Corn in a Warehouse.", "role_captain")
            End If
            If best_storage_type = 3 Then
                stored_tobacco = True
                infobox_role(p2_name & " is storing all their Tobacco in a Warehouse.", "role_captain")
            End If
            If best_storage_type = 4 Then
                stored_coffee = True
                infobox_role(p2_name & " is storing all their Coffee in a Warehouse.", "role_captain")
            End If
        Next counter1
        ' When every good is either warehoused or empty, there is nothing left for a free barrel,
        ' so the random loop is skipped. Otherwise at least one unstored good has barrels and
        ' every good owns a band, so some draw eventually hits.
        If (stored_indigo Or goods_p2_array(0) = 0) And (stored_sugar Or goods_p2_array(1) = 0) And (stored_corn Or goods_p2_array(2) = 0) And (stored_tobacco Or goods_p2_array(3) = 0) And (stored_coffee Or goods_p2_array(4) = 0) Then
            done_dumping = True
        End If
        Do Until done_dumping
            generate_random1(1, 100)
            ' Bands on the draw: above 60 keeps coffee, 41 to 59 tobacco, 31 to 39 corn, 21 to 29
            ' sugar, 11 to 19 indigo. A draw of exactly 60, 40, 30 or 20, or of 10 and below,
            ' matches no band. Neither does a band whose good has no barrels or is already
            ' stored. In both cases the loop draws again, and it only ends on a hit. Each test
            ' also checks Not done_dumping, since all five Ifs run after a hit and only one free
            ' barrel may be kept per pass.
            If random1 > 60 And goods_p2_array(4) > 0 And Not stored_coffee And Not done_dumping Then
                ' The count is decremented first so the bank gets all but one barrel. 4 coffee
                ' becomes 3, the bank gains 3, and the player keeps 1. Setting stored_coffee keeps
                ' that barrel out of the dump below.
                goods_p2_array(4) = goods_p2_array(4) - 1
                goods_bank_array(4) = goods_bank_array(4) + goods_p2_array(4)
                goods_p2_array(4) = 1
                stored_coffee = True
                done_dumping = True
                infobox_role(p2_name & " is storing a free barrel of Coffee.", "role_captain")
            End If
            If random1 > 40 And random1 < 60 And goods_p2_array(3) > 0 And Not stored_tobacco And Not done_dumping Then
                goods_p2_array(3) = goods_p2_array(3) - 1
                goods_bank_array(3) = goods_bank_array(3) + goods_p2_array(3)
                goods_p2_array(3) = 1
                stored_tobacco = True
                done_dumping = True
                infobox_role(p2_name & " is storing a free barrel of Tobacco.", "role_captain")
            End If
            If random1 > 30 And random1 < 40 And goods_p2_array(2) > 0 And Not stored_corn And Not done_dumping Then
                goods_p2_array(2) = goods_p2_array(2) - 1
                goods_bank_array(2) = goods_bank_array(2) + goods_p2_array(2)
                goods_p2_array(2) = 1
                stored_corn = True
                done_dumping = True
                infobox_role(p2_name & " is storing a free barrel of Corn.", "role_captain")
            End If
            If random1 > 20 And random1 < 30 And goods_p2_array(1) > 0 And Not stored_sugar And Not done_dumping Then
                goods_p2_array(1) = goods_p2_array(1) - 1
                goods_bank_array(1) = goods_bank_array(1) + goods_p2_array(1)
                goods_p2_array(1) = 1
                stored_sugar = True
                done_dumping = True
                infobox_role(p2_name & " is storing a free barrel of Sugar.", "role_captain")
            End If
            If random1 > 10 And random1 < 20 And goods_p2_array(0) > 0 And Not stored_indigo And Not done_dumping Then
                goods_p2_array(0) = goods_p2_array(0) - 1
                goods_bank_array(0) = goods_bank_array(0) + goods_p2_array(0)
                goods_p2_array(0) = 1
                stored_indigo = True
                done_dumping = True
                infobox_role(p2_name & " is storing a free barrel of Indigo.", "role_captain")
            End If
        Loop
        'Dump any goods not yet stored
        If Not stored_indigo Then
            goods_bank_array(0) = goods_bank_array(0) + goods_p2_array(0)
            goods_p2_array(0) = 0
        End If
        If Not stored_sugar Then
            goods_bank_array(1) = goods_bank_array(1) + goods_p2_array(1)
            goods_p2_array(1) = 0
        End If
        If Not stored_corn Then
            goods_bank_array(2) = goods_bank_array(2) + goods_p2_array(2)
            goods_p2_array(2) = 0
        End If
        If Not stored_tobacco Then
            goods_bank_array(3) = goods_bank_array(3) + goods_p2_array(3)
            goods_p2_array(3) = 0
        End If
        If Not stored_coffee Then
            goods_bank_array(4) = goods_bank_array(4) + goods_p2_array(4)
            goods_p2_array(4) = 0
        End If
        ' The button is re-enabled only after all of the player's goods have been settled.
        Me.next_turn_button.Text = "End Captain Phase"
        Me.next_turn_button.Enabled = True
        Me.next_turn_button.Visible = True
    End Sub

    ''' <summary>
    ''' Runs the same steps as process_p2_dumping on player 3's arrays and name, so
    ''' determine_best_goods_to_store needs current_player at 3.
    ''' </summary>
    Public Sub process_p3_dumping()
        done_dumping = False
        stored_indigo = False
        stored_sugar = False
        stored_corn = False
        stored_tobacco = False
        stored_coffee = False
        slots_to_store = 0
        check_for_building_p3(161)
        If found_building Then
            slots_to_store = slots_to_store + 1
        End If
        check_for_building_p3(261)
        If found_building Then
            slots_to_store = slots_to_store + 2
        End If
        'Determine best type to store now.
        finished = False
        ' Each pass warehouses the largest unstored good, with the same tie rule and early finish
        ' as player 2's loop.
        For counter1 = 1 To slots_to_store
            If finished Then Exit For
            determine_best_goods_to_store()
            If best_storage_type = 999 Then
                finished = True
            End If
            If best_storage_type = 0 Then
                stored_indigo = True
                infobox_role(p3_name & " is storing all their Indigo in a Warehouse.", "role_captain")
            End If
            If best_storage_type = 1 Then
                stored_sugar = True
                infobox_role(p3_name & " is storing all their Sugar in a Warehouse.", "role_captain")
            End If
            If best_storage_type = 2 Then
                stored_corn = True
                infobox_role(p3_name & " is storing all their Corn in a Warehouse.", "role_captain")
            End If
            If best_storage_type = 3 Then
                stored_tobacco = True
                infobox_role(p3_name & " is storing all their Tobacco in a Warehouse.", "role_captain")
            End If
            If best_storage_type = 4 Then
                stored_coffee = True
                infobox_role(p3_name & " is storing all their Coffee in a Warehouse.", "role_captain")
            End If
        Next counter1
        ' If every good is warehoused or empty, the free-barrel draw is skipped, since no draw
        ' could ever hit.
        If (stored_indigo Or goods_p3_array(0) = 0) And (stored_sugar Or goods_p3_array(1) = 0) And (stored_corn Or goods_p3_array(2) = 0) And (stored_tobacco Or goods_p3_array(3) = 0) And (stored_coffee Or goods_p3_array(4) = 0) Then
            done_dumping = True
        End If
        ' Draws use the same bands as player 2's loop, and only a hit on an unstored good with
        ' barrels ends it.
        Do Until done_dumping
            generate_random1(1, 100)
            If random1 > 60 And goods_p3_array(4) > 0 And Not stored_coffee And Not done_dumping Then
                ' As for player 2, 4 coffee leaves 3 in the bank and 1 with the player, and the
                ' flag shields that barrel from the dump.
                goods_p3_array(4) = goods_p3_array(4) - 1
                goods_bank_array(4) = goods_bank_array(4) + goods_p3_array(4)
                goods_p3_array(4) = 1
                stored_coffee = True
                done_dumping = True
                infobox_role(p3_name & " is storing a free barrel of Coffee.", "role_captain")
            End If
            If random1 > 40 And random1 < 60 And goods_p3_array(3) > 0 And Not stored_tobacco And Not done_dumping Then
                goods_p3_array(3) = goods_p3_array(3) - 1
                goods_bank_array(3) = goods_bank_array(3) + goods_p3_array(3)
                goods_p3_array(3) = 1
                stored_tobacco = True
                done_dumping = True
                infobox_role(p3_name & " is storing a free barrel of Tobacco.", "role_captain")
            End If
            If random1 > 30 And random1 < 40 And goods_p3_array(2) > 0 And Not stored_corn And Not done_dumping Then
                goods_p3_array(2) = goods_p3_array(2) - 1
                goods_bank_array(2) = goods_bank_array(2) + goods_p3_array(2)
                goods_p3_array(2) = 1
                stored_corn = True
                done_dumping = True
                infobox_role(p3_name & " is storing a free barrel of Corn.", "role_captain")
            End If
            If random1 > 20 And random1 < 30 And goods_p3_array(1) > 0 And Not stored_sugar And Not done_dumping Then
                goods_p3_array(1) = goods_p3_array(1) - 1
                goods_bank_array(1) = goods_bank_array(1) + goods_p3_array(1)
                goods_p3_array(1) = 1
                stored_sugar = True
                done_dumping = True
                infobox_role(p3_name & " is storing a free barrel of Sugar.", "role_captain")
            End If
            If random1 > 10 And random1 < 20 And goods_p3_array(0) > 0 And Not stored_indigo And Not done_dumping Then
                goods_p3_array(0) = goods_p3_array(0) - 1
                goods_bank_array(0) = goods_bank_array(0) + goods_p3_array(0)
                goods_p3_array(0) = 1
                stored_indigo = True
                done_dumping = True
                infobox_role(p3_name & " is storing a free barrel of Indigo.", "role_captain")
            End If
        Loop
        'Dump any goods not yet stored
        If Not stored_indigo Then
            goods_bank_array(0) = goods_bank_array(0) + goods_p3_array(0)
            goods_p3_array(0) = 0
        End If
        If Not stored_sugar Then
            goods_bank_array(1) = goods_bank_array(1) + goods_p3_array(1)
            goods_p3_array(1) = 0
        End If
        If Not stored_corn Then
            goods_bank_array(2) = goods_bank_array(2) + goods_p3_array(2)
            goods_p3_array(2) = 0
        End If
        If Not stored_tobacco Then
            goods_bank_array(3) = goods_bank_array(3) + goods_p3_array(3)
            goods_p3_array(3) = 0
        End If
        If Not stored_coffee Then
            goods_bank_array(4) = goods_bank_array(4) + goods_p3_array(4)
            goods_p3_array(4) = 0
        End If
        ' The button is re-enabled only after player 3's goods are settled.
        Me.next_turn_button.Text = "End Captain Phase"
        Me.next_turn_button.Enabled = True
        Me.next_turn_button.Visible = True
    End Sub

End Class
