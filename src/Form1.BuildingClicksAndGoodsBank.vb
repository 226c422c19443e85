Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'game setup variables.

    'special function variables.

#Region "Main Game Board Functions"
    ''' <summary>
    ''' Toggles one colonist on building slot 13, which is stored at index 12. A value ending in 0
    ''' is read as empty and gets a colonist from idle; a value ending in 1 is read as manned and
    ''' gives the colonist back. Any value other than the ten listed leaves the slot and idle count
    ''' unchanged. determine_p1_mayor_phase_over still runs on every click during the mayor round,
    ''' even when nothing moved.
    ''' </summary>
    Private Sub build_p1_slot13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles build_p1_slot13.Click
        'button to distribute colonist on player big board.

        'check to see if it is this player's turn.
        If current_player = 1 Then
            'check to see if it is this player's mayor turn.
            If mayor_round = True Then
                'check to see if player has colonist on this slot already.
                finished = False
                ' finished was set False just above, so this block always runs. The flag only
                ' matters for the removal block below.
                If finished = False Then
                    'no colonists on this slot now.
                    If Me.buildings_p1_array(12) = 410 Or Me.buildings_p1_array(12) = 420 Or Me.buildings_p1_array(12) = 430 Or Me.buildings_p1_array(12) = 440 Or Me.buildings_p1_array(12) = 450 Then
                        'check to see if player's mayor has any colonists left to place.
                        'ensures that player puts at least 1 colonist at this, and every, building.
                        If Me.idle_colonists_array(Me.current_player) > 0 Then
                            'can place this colonist.
                            'place this colonist.
                            Me.buildings_p1_array(12) = Me.buildings_p1_array(12) + 1
                            ' This decrement is paired with the slot's +1, so idle plus placed
                            ' colonists stays the same. With no idle colonists left, an empty slot
                            ' is left alone and no message is shown.
                            Me.idle_colonists_array(Me.current_player) = Me.idle_colonists_array(Me.current_player) - 1

                            'set finished = true.
                            finished = True

                            'update all labels.
                            Me.update_all_labels()
                        End If
                    Else
                        'have a colonist on this slot.
                    End If
                End If

                ' This second check must stay guarded by finished. A placement above turns the
                ' slot from 4x0 to 4x1, and without the guard this block would see 4x1 and take
                ' the colonist straight back off, so the click would do nothing.
                If finished = False Then
                    'slot has a colonist and the player wants to get it back.
                    If Me.buildings_p1_array(12) = 411 Or Me.buildings_p1_array(12) = 421 Or Me.buildings_p1_array(12) = 431 Or Me.buildings_p1_array(12) = 441 Or Me.buildings_p1_array(12) = 451 Then
                        'player does have a colonist on this slot and wants to remove it.

                        'remove colonist and add it to player's mayor idle area.
                        Me.buildings_p1_array(12) = Me.buildings_p1_array(12) - 1
                        ' This is the reverse of placement. The slot goes back from 4x1 to 4x0 and
                        ' the colonist returns to idle for player 1, at index 1 rather than 0.
                        Me.idle_colonists_array(Me.current_player) = Me.idle_colonists_array(Me.current_player) + 1

                        'set finished = true.
                        finished = True

                        'update all labels.
                        Me.update_all_labels()
                    Else
                        'there is no colonist on this slot and thus none to remove.
                    End If
                End If


                'check to see if the mayor's phase is over. 
                determine_p1_mayor_phase_over()

            Else
                ' Shown when player 1 clicks a slot outside the mayor round. Slots cannot be
                ' changed then.
                MsgBox("It isn't the Mayor phase. You cannot distribute your colonists now.")
            End If
        Else
            ' No state changes when it is not player 1's turn.
            MsgBox("It isn't your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as the slot 13 handler, for slot 14 at index 13.
    ''' </summary>
    Private Sub build_p1_slot14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles build_p1_slot14.Click
        'button to distribute colonist on player big board.

        'check to see if it is this player's turn.
        If current_player = 1 Then
            'check to see if it is this player's mayor turn.
            If mayor_round = True Then
                'check to see if player has colonist on this slot already.
                finished = False
                If finished = False Then
                    'no colonists on this slot now.
                    If Me.buildings_p1_array(13) = 410 Or Me.buildings_p1_array(13) = 420 Or Me.buildings_p1_array(13) = 430 Or Me.buildings_p1_array(13) = 440 Or Me.buildings_p1_array(13) = 450 Then
                        'check to see if player's mayor has any colonists left to place.
                        'ensures that player puts at least 1 colonist at this, and every, building.
                        If Me.idle_colonists_array(Me.current_player) > 0 Then
                            'can place this colonist.
                            'place this colonist.
                            Me.buildings_p1_array(13) = Me.buildings_p1_array(13) + 1
                            Me.idle_colonists_array(Me.current_player) = Me.idle_colonists_array(Me.current_player) - 1

                            'set finished = true.
                            finished = True

                            'update all labels.
                            Me.update_all_labels()
                        End If
                    Else
                        'have a colonist on this slot.
                    End If
                End If

                ' The finished guard stops a colonist just placed at index 13 from being removed
                ' in the same click.
                If finished = False Then
                    'slot has a colonist and the player wants to get it back.
                    If Me.buildings_p1_array(13) = 411 Or Me.buildings_p1_array(13) = 421 Or Me.buildings_p1_array(13) = 431 Or Me.buildings_p1_array(13) = 441 Or Me.buildings_p1_array(13) = 451 Then
                        'player does have a colonist on this slot and wants to remove it.

                        'remove colonist and add it to player's mayor idle area.
                        Me.buildings_p1_array(13) = Me.buildings_p1_array(13) - 1
                        Me.idle_colonists_array(Me.current_player) = Me.idle_colonists_array(Me.current_player) + 1

                        'set finished = true.
                        finished = True

                        'update all labels.
                        Me.update_all_labels()
                    Else
                        'there is no colonist on this slot and thus none to remove.
                    End If
                End If


                'check to see if the mayor's phase is over. 
                determine_p1_mayor_phase_over()

            Else
                MsgBox("It isn't the Mayor phase. You cannot distribute your colonists now.")
            End If
        Else
            MsgBox("It isn't your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as the slot 13 handler, for slot 15 at index 14.
    ''' </summary>
    Private Sub build_p1_slot15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles build_p1_slot15.Click
        'button to distribute colonist on player big board.

        'check to see if it is this player's turn.
        If current_player = 1 Then
            'check to see if it is this player's mayor turn.
            If mayor_round = True Then
                'check to see if player has colonist on this slot already.
                finished = False
                If finished = False Then
                    'no colonists on this slot now.
                    If Me.buildings_p1_array(14) = 410 Or Me.buildings_p1_array(14) = 420 Or Me.buildings_p1_array(14) = 430 Or Me.buildings_p1_array(14) = 440 Or Me.buildings_p1_array(14) = 450 Then
                        'check to see if player's mayor has any colonists left to place.
                        'ensures that player puts at least 1 colonist at this, and every, building.
                        If Me.idle_colonists_array(Me.current_player) > 0 Then
                            'can place this colonist.
                            'place this colonist.
                            Me.buildings_p1_array(14) = Me.buildings_p1_array(14) + 1
                            Me.idle_colonists_array(Me.current_player) = Me.idle_colonists_array(Me.current_player) - 1

                            'set finished = true.
                            finished = True

                            'update all labels.
                            Me.update_all_labels()
                        End If
                    Else
                        'have a colonist on this slot.
                    End If
                End If

                ' The finished guard stops a colonist just placed at index 14 from being removed
                ' in the same click.
                If finished = False Then
                    'slot has a colonist and the player wants to get it back.
                    If Me.buildings_p1_array(14) = 411 Or Me.buildings_p1_array(14) = 421 Or Me.buildings_p1_array(14) = 431 Or Me.buildings_p1_array(14) = 441 Or Me.buildings_p1_array(14) = 451 Then
                        'player does have a colonist on this slot and wants to remove it.

                        'remove colonist and add it to player's mayor idle area.
                        Me.buildings_p1_array(14) = Me.buildings_p1_array(14) - 1
                        Me.idle_colonists_array(Me.current_player) = Me.idle_colonists_array(Me.current_player) + 1

                        'set finished = true.
                        finished = True

                        'update all labels.
                        Me.update_all_labels()
                    Else
                        'there is no colonist on this slot and thus none to remove.
                    End If
                End If


                'check to see if the mayor's phase is over. 
                determine_p1_mayor_phase_over()

            Else
                MsgBox("It isn't the Mayor phase. You cannot distribute your colonists now.")
            End If
        Else
            MsgBox("It isn't your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as the slot 13 handler, for slot 16 at index 15.
    ''' </summary>
    Private Sub build_p1_slot16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles build_p1_slot16.Click
        'button to distribute colonist on player big board.

        'check to see if it is this player's turn.
        If current_player = 1 Then
            'check to see if it is this player's mayor turn.
            If mayor_round = True Then
                'check to see if player has colonist on this slot already.
                finished = False
                If finished = False Then
                    'no colonists on this slot now.
                    If Me.buildings_p1_array(15) = 410 Or Me.buildings_p1_array(15) = 420 Or Me.buildings_p1_array(15) = 430 Or Me.buildings_p1_array(15) = 440 Or Me.buildings_p1_array(15) = 450 Then
                        'check to see if player's mayor has any colonists left to place.
                        'ensures that player puts at least 1 colonist at this, and every, building.
                        If Me.idle_colonists_array(Me.current_player) > 0 Then
                            'can place this colonist.
                            'place this colonist.
                            Me.buildings_p1_array(15) = Me.buildings_p1_array(15) + 1
                            Me.idle_colonists_array(Me.current_player) = Me.idle_colonists_array(Me.current_player) - 1

                            'set finished = true.
                            finished = True

                            'update all labels.
                            Me.update_all_labels()
                        End If
                    Else
                        'have a colonist on this slot.
                    End If
                End If

                ' The finished guard stops a colonist just placed at index 15 from being removed
                ' in the same click.
                If finished = False Then
                    'slot has a colonist and the player wants to get it back.
                    If Me.buildings_p1_array(15) = 411 Or Me.buildings_p1_array(15) = 421 Or Me.buildings_p1_array(15) = 431 Or Me.buildings_p1_array(15) = 441 Or Me.buildings_p1_array(15) = 451 Then
                        'player does have a colonist on this slot and wants to remove it.

                        'remove colonist and add it to player's mayor idle area.
                        Me.buildings_p1_array(15) = Me.buildings_p1_array(15) - 1
                        Me.idle_colonists_array(Me.current_player) = Me.idle_colonists_array(Me.current_player) + 1

                        'set finished = true.
                        finished = True

                        'update all labels.
                        Me.update_all_labels()
                    Else
                        'there is no colonist on this slot and thus none to remove.
                    End If
                End If


                'check to see if the mayor's phase is over. 
                determine_p1_mayor_phase_over()

            Else
                MsgBox("It isn't the Mayor phase. You cannot distribute your colonists now.")
            End If
        Else
            MsgBox("It isn't your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as the slot 13 handler, for slot 17 at index 16.
    ''' </summary>
    Private Sub build_p1_slot17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles build_p1_slot17.Click
        'button to distribute colonist on player big board.

        'check to see if it is this player's turn.
        If current_player = 1 Then
            'check to see if it is this player's mayor turn.
            If mayor_round = True Then
                'check to see if player has colonist on this slot already.
                finished = False
                If finished = False Then
                    'no colonists on this slot now.
                    If Me.buildings_p1_array(16) = 410 Or Me.buildings_p1_array(16) = 420 Or Me.buildings_p1_array(16) = 430 Or Me.buildings_p1_array(16) = 440 Or Me.buildings_p1_array(16) = 450 Then
                        'check to see if player's mayor has any colonists left to place.
                        'ensures that player puts at least 1 colonist at this, and every, building.
                        If Me.idle_colonists_array(Me.current_player) > 0 Then
                            'can place this colonist.
                            'place this colonist.
                            Me.buildings_p1_array(16) = Me.buildings_p1_array(16) + 1
                            Me.idle_colonists_array(Me.current_player) = Me.idle_colonists_array(Me.current_player) - 1

                            'set finished = true.
                            finished = True

                            'update all labels.
                            Me.update_all_labels()
                        End If
                    Else
                        'have a colonist on this slot.
                    End If
                End If

                ' The finished guard stops a colonist just placed at index 16 from being removed
                ' in the same click.
                If finished = False Then
                    'slot has a colonist and the player wants to get it back.
                    If Me.buildings_p1_array(16) = 411 Or Me.buildings_p1_array(16) = 421 Or Me.buildings_p1_array(16) = 431 Or Me.buildings_p1_array(16) = 441 Or Me.buildings_p1_array(16) = 451 Then
                        'player does have a colonist on this slot and wants to remove it.

                        'remove colonist and add it to player's mayor idle area.
                        Me.buildings_p1_array(16) = Me.buildings_p1_array(16) - 1
                        Me.idle_colonists_array(Me.current_player) = Me.idle_colonists_array(Me.current_player) + 1

                        'set finished = true.
                        finished = True

                        'update all labels.
                        Me.update_all_labels()
                    Else
                        'there is no colonist on this slot and thus none to remove.
                    End If
                End If


                'check to see if the mayor's phase is over. 
                determine_p1_mayor_phase_over()

            Else
                MsgBox("It isn't the Mayor phase. You cannot distribute your colonists now.")
            End If
        Else
            MsgBox("It isn't your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as the slot 13 handler, for slot 18 at index 17.
    ''' </summary>
    Private Sub build_p1_slot18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles build_p1_slot18.Click
        'button to distribute colonist on player big board.

        'check to see if it is this player's turn.
        If current_player = 1 Then
            'check to see if it is this player's mayor turn.
            If mayor_round = True Then
                'check to see if player has colonist on this slot already.
                finished = False
                If finished = False Then
                    'no colonists on this slot now.
                    If Me.buildings_p1_array(17) = 410 Or Me.buildings_p1_array(17) = 420 Or Me.buildings_p1_array(17) = 430 Or Me.buildings_p1_array(17) = 440 Or Me.buildings_p1_array(17) = 450 Then
                        'check to see if player's mayor has any colonists left to place.
                        'ensures that player puts at least 1 colonist at this, and every, building.
                        If Me.idle_colonists_array(Me.current_player) > 0 Then
                            'can place this colonist.
                            'place this colonist.
                            Me.buildings_p1_array(17) = Me.buildings_p1_array(17) + 1
                            Me.idle_colonists_array(Me.current_player) = Me.idle_colonists_array(Me.current_player) - 1

                            'set finished = true.
                            finished = True

                            'update all labels.
                            Me.update_all_labels()
                        End If
                    Else
                        'have a colonist on this slot.
                    End If
                End If

                ' The finished guard stops a colonist just placed at index 17 from being removed
                ' in the same click.
                If finished = False Then
                    'slot has a colonist and the player wants to get it back.
                    If Me.buildings_p1_array(17) = 411 Or Me.buildings_p1_array(17) = 421 Or Me.buildings_p1_array(17) = 431 Or Me.buildings_p1_array(17) = 441 Or Me.buildings_p1_array(17) = 451 Then
                        'player does have a colonist on this slot and wants to remove it.

                        'remove colonist and add it to player's mayor idle area.
                        Me.buildings_p1_array(17) = Me.buildings_p1_array(17) - 1
                        Me.idle_colonists_array(Me.current_player) = Me.idle_colonists_array(Me.current_player) + 1

                        'set finished = true.
                        finished = True

                        'update all labels.
                        Me.update_all_labels()
                    Else
                        'there is no colonist on this slot and thus none to remove.
                    End If
                End If


                'check to see if the mayor's phase is over. 
                determine_p1_mayor_phase_over()

            Else
                MsgBox("It isn't the Mayor phase. You cannot distribute your colonists now.")
            End If
        Else
            MsgBox("It isn't your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as the slot 13 handler, for slot 19 at index 18.
    ''' </summary>
    Private Sub build_p1_slot19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles build_p1_slot19.Click
        'button to distribute colonist on player big board.

        'check to see if it is this player's turn.
        If current_player = 1 Then
            'check to see if it is this player's mayor turn.
            If mayor_round = True Then
                'check to see if player has colonist on this slot already.
                finished = False
                If finished = False Then
                    'no colonists on this slot now.
                    If Me.buildings_p1_array(18) = 410 Or Me.buildings_p1_array(18) = 420 Or Me.buildings_p1_array(18) = 430 Or Me.buildings_p1_array(18) = 440 Or Me.buildings_p1_array(18) = 450 Then
                        'check to see if player's mayor has any colonists left to place.
                        'ensures that player puts at least 1 colonist at this, and every, building.
                        If Me.idle_colonists_array(Me.current_player) > 0 Then
                            'can place this colonist.
                            'place this colonist.
                            Me.buildings_p1_array(18) = Me.buildings_p1_array(18) + 1
                            Me.idle_colonists_array(Me.current_player) = Me.idle_colonists_array(Me.current_player) - 1

                            'set finished = true.
                            finished = True

                            'update all labels.
                            Me.update_all_labels()
                        End If
                    Else
                        'have a colonist on this slot.
                    End If
                End If

                ' The finished guard stops a colonist just placed at index 18 from being removed
                ' in the same click.
                If finished = False Then
                    'slot has a colonist and the player wants to get it back.
                    If Me.buildings_p1_array(18) = 411 Or Me.buildings_p1_array(18) = 421 Or Me.buildings_p1_array(18) = 431 Or Me.buildings_p1_array(18) = 441 Or Me.buildings_p1_array(18) = 451 Then
                        'player does have a colonist on this slot and wants to remove it.

                        'remove colonist and add it to player's mayor idle area.
                        Me.buildings_p1_array(18) = Me.buildings_p1_array(18) - 1
                        Me.idle_colonists_array(Me.current_player) = Me.idle_colonists_array(Me.current_player) + 1

                        'set finished = true.
                        finished = True

                        'update all labels.
                        Me.update_all_labels()
                    Else
                        'there is no colonist on this slot and thus none to remove.
                    End If
                End If


                'check to see if the mayor's phase is over. 
                determine_p1_mayor_phase_over()

            Else
                MsgBox("It isn't the Mayor phase. You cannot distribute your colonists now.")
            End If
        Else
            MsgBox("It isn't your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as the slot 13 handler, for slot 20 at index 19.
    ''' </summary>
    Private Sub build_p1_slot20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles build_p1_slot20.Click
        'button to distribute colonist on player big board.

        'check to see if it is this player's turn.
        If current_player = 1 Then
            'check to see if it is this player's mayor turn.
            If mayor_round = True Then
                'check to see if player has colonist on this slot already.
                finished = False
                If finished = False Then
                    'no colonists on this slot now.
                    If Me.buildings_p1_array(19) = 410 Or Me.buildings_p1_array(19) = 420 Or Me.buildings_p1_array(19) = 430 Or Me.buildings_p1_array(19) = 440 Or Me.buildings_p1_array(19) = 450 Then
                        'check to see if player's mayor has any colonists left to place.
                        'ensures that player puts at least 1 colonist at this, and every, building.
                        If Me.idle_colonists_array(Me.current_player) > 0 Then
                            'can place this colonist.
                            'place this colonist.
                            Me.buildings_p1_array(19) = Me.buildings_p1_array(19) + 1
                            Me.idle_colonists_array(Me.current_player) = Me.idle_colonists_array(Me.current_player) - 1

                            'set finished = true.
                            finished = True

                            'update all labels.
                            Me.update_all_labels()
                        End If
                    Else
                        'have a colonist on this slot.
                    End If
                End If

                ' The finished guard stops a colonist just placed at index 19 from being removed
                ' in the same click.
                If finished = False Then
                    'slot has a colonist and the player wants to get it back.
                    If Me.buildings_p1_array(19) = 411 Or Me.buildings_p1_array(19) = 421 Or Me.buildings_p1_array(19) = 431 Or Me.buildings_p1_array(19) = 441 Or Me.buildings_p1_array(19) = 451 Then
                        'player does have a colonist on this slot and wants to remove it.

                        'remove colonist and add it to player's mayor idle area.
                        Me.buildings_p1_array(19) = Me.buildings_p1_array(19) - 1
                        Me.idle_colonists_array(Me.current_player) = Me.idle_colonists_array(Me.current_player) + 1

                        'set finished = true.
                        finished = True

                        'update all labels.
                        Me.update_all_labels()
                    Else
                        'there is no colonist on this slot and thus none to remove.
                    End If
                End If


                'check to see if the mayor's phase is over. 
                determine_p1_mayor_phase_over()

            Else
                MsgBox("It isn't the Mayor phase. You cannot distribute your colonists now.")
            End If
        Else
            MsgBox("It isn't your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Grants indigo (goods index 0) as the craftsman's extra good. Every condition must hold: it
    ''' is player 1's turn, the craftsman round, player 1 chose the role, no extra good taken yet,
    ''' indigo was produced this turn, and the bank has indigo. Outside the craftsman round the
    ''' click does nothing and shows no message.
    ''' </summary>
    Private Sub num_indigo_bank_label_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_indigo_bank_label.Click
        'button to choose an extra good if player is a craftsman.

        'check to see if it is this player's turn.
        If current_player = 1 Then
            'check to see if it is the role for this player's craftsman.
            If craftsman_round = True Then
                'check to see if this player was the role chooser and is eligible for an extra good.
                If current_role_chooser = 1 Then
                    'this player was the role chooser.
                    'this player must pick an extra good.

                    'check to see if player already picked an extra good.
                    If p1_chose_extra_good = False Then
                        'player hasn't picked an extra good yet.
                        'make sure this player produced indigo this round and can pick it as an extra good.
                        If goods_this_turn_p1_array(0) > 0 Then
                            'player produced indigo this round.
                            'check if any indigo is left in the bank.
                            If goods_bank_array(0) > 0 Then
                                'player is confirming indigo as their extra good.
                                confirmbox_role("Do you want indigo as your extra good?", "role_craftsman")
                                ' The grant goes ahead only when confirmed is True after the
                                ' prompt. On False nothing changes and the player may pick again.
                                If confirmed = True Then
                                    'inactivate make goods in bank buttons.
                                    Me.make_goods_bank_buttons_inactive()

                                    'take 1 indigo from the goods bank and put it in the player's goods storage.
                                    goods_bank_array(0) = goods_bank_array(0) - 1
                                    ' The bank was checked to be above 0, so this takes one from
                                    ' it and gives one to the player. The total of indigo stays
                                    ' the same.
                                    goods_p1_array(0) = goods_p1_array(0) + 1
                                    ' Once True, every bank label click is refused with a message.
                                    ' Nothing in these handlers sets it back to False.
                                    p1_chose_extra_good = True

                                    'update formtitle.
                                    formtitle("p1", "Craftsman Phase - Your Turn is Over")

                                    'reset next turn button text.
                                    Me.next_turn_button.Text = "End Turn"
                                    ' After the extra good is taken, the player's turn is over, so
                                    ' the end turn button is shown and enabled.
                                    Me.next_turn_button.Enabled = True
                                    Me.next_turn_button.Visible = True

                                    'update labels.
                                    Me.update_all_labels()
                                End If
                            Else
                                'there is no indigo in the bank. must choose another good.
                                MsgBox("There is no indigo left. Choose another good.")
                            End If
                        Else
                            'player didn't produce indigo this round. thus they can't choose indigo. 
                            MsgBox("You can't choose indigo, since you didn't produce it this turn.")
                        End If
                    Else
                        'player already chose their extra good. no more choosing can be done.
                        MsgBox("You already chose your extra good. Your turn is over.")
                    End If
                Else
                    'player wasn't the role chooser this round. thus they don't get an extra good. 
                    MsgBox("You were not the role chooser. You can't take an extra good. Your turn is over.")
                End If
            End If
        Else
            ' No state changes when it is not player 1's turn.
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the indigo handler, for sugar at goods index 1.
    ''' </summary>
    Private Sub num_sugar_bank_label_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_sugar_bank_label.Click
        'button to choose an extra good if player is a craftsman.

        'check to see if it is this player's turn.
        If current_player = 1 Then
            'check to see if it is the role for this player's craftsman.
            If craftsman_round = True Then
                'check to see if this player was the role chooser and is eligible for an extra good.
                If current_role_chooser = 1 Then
                    'this player was the role chooser.
                    'this player must pick an extra good.

                    'check to see if player already picked an extra good.
                    If p1_chose_extra_good = False Then
                        'player hasn't picked an extra good yet.
                        'make sure this player produced sugar this round and can pick it as an extra good.
                        If goods_this_turn_p1_array(1) > 0 Then
                            'player produced sugar this round.
                            'check if any sugar is left in the bank.
                            If goods_bank_array(1) > 0 Then
                                'player is confirming sugar as their extra good.
                                confirmbox_role("Do you want sugar as your extra good?", "role_craftsman")
                                If confirmed = True Then
                                    'inactivate make goods in bank buttons.
                                    Me.make_goods_bank_buttons_inactive()

                                    'take 1 sugar from the goods bank and put it in the player's goods storage.
                                    goods_bank_array(1) = goods_bank_array(1) - 1
                                    ' The bank was checked to be above 0, so one sugar moves from
                                    ' bank to player and the total stays the same.
                                    goods_p1_array(1) = goods_p1_array(1) + 1
                                    ' This blocks a second extra good in this round.
                                    p1_chose_extra_good = True

                                    'update formtitle.
                                    formtitle("p1", "Craftsman Phase - Your Turn is Over")

                                    'reset next turn button text.
                                    Me.next_turn_button.Text = "End Turn"
                                    Me.next_turn_button.Enabled = True
                                    Me.next_turn_button.Visible = True

                                    'update labels.
                                    Me.update_all_labels()
                                End If
                            Else
                                'there is no sugar in the bank. must choose another good.
                                MsgBox("There is no sugar left. Choose another good.")
                            End If
                        Else
                            'player didn't produce sugar this round. thus they can't choose sugar. 
                            MsgBox("You can't choose sugar, since you didn't produce it this turn.")
                        End If
                    Else
                        'player already chose their extra good. no more choosing can be done.
                        MsgBox("You already chose your extra good. Your turn is over.")
                    End If
                Else
                    'player wasn't the role chooser this round. thus they don't get an extra good. 
                    MsgBox("You were not the role chooser. You can't take an extra good. Your turn is over.")
                End If
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the indigo handler, for corn at goods index 2.
    ''' </summary>
    Private Sub num_corn_bank_label_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_corn_bank_label.Click
        'button to choose an extra good if player is a craftsman.

        'check to see if it is this player's turn.
        If current_player = 1 Then
            'check to see if it is the role for this player's craftsman.
            If craftsman_round = True Then
                'check to see if this player was the role chooser and is eligible for an extra good.
                If current_role_chooser = 1 Then
                    'this player was the role chooser.
                    'this player must pick an extra good.

                    'check to see if player already picked an extra good.
                    If p1_chose_extra_good = False Then
                        'player hasn't picked an extra good yet.
                        'make sure this player produced corn this round and can pick it as an extra good.
                        If goods_this_turn_p1_array(2) > 0 Then
                            'player produced corn this round.
                            'check if any corn is left in the bank.
                            If goods_bank_array(2) > 0 Then
                                'player is confirming corn as their extra good.
                                confirmbox_role("Do you want corn as your extra good?", "role_craftsman")
                                If confirmed = True Then
                                    'inactivate make goods in bank buttons.
                                    Me.make_goods_bank_buttons_inactive()

                                    'take 1 corn from the goods bank and put it in the player's goods storage.
                                    goods_bank_array(2) = goods_bank_array(2) - 1
                                    ' The bank was checked to be above 0, so one corn moves from
                                    ' bank to player and the total stays the same.
                                    goods_p1_array(2) = goods_p1_array(2) + 1
                                    ' This blocks a second extra good in this round.
                                    p1_chose_extra_good = True

                                    'update formtitle.
                                    formtitle("p1", "Craftsman Phase - Your Turn is Over")

                                    'reset next turn button text.
                                    Me.next_turn_button.Text = "End Turn"
                                    Me.next_turn_button.Enabled = True
                                    Me.next_turn_button.Visible = True

                                    'update labels.
                                    Me.update_all_labels()
                                End If
                            Else
                                'there is no corn in the bank. must choose another good.
                                MsgBox("There is no corn left. Choose another good.")
                            End If
                        Else
                            'player didn't produce corn this round. thus they can't choose corn. 
                            MsgBox("You can't choose corn, since you didn't produce it this turn.")
                        End If
                    Else
                        'player already chose their extra good. no more choosing can be done.
                        MsgBox("You already chose your extra good. Your turn is over.")
                    End If
                Else
                    'player wasn't the role chooser this round. thus they don't get an extra good. 
                    MsgBox("You were not the role chooser. You can't take an extra good. Your turn is over.")
                End If
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the indigo handler, for tobacco at goods index 3.
    ''' </summary>
    Private Sub num_tobacco_bank_label_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_tobacco_bank_label.Click
        'button to choose an extra good if player is a craftsman.

        'check to see if it is this player's turn.
        If current_player = 1 Then
            'check to see if it is the role for this player's craftsman.
            If craftsman_round = True Then
                'check to see if this player was the role chooser and is eligible for an extra good.
                If current_role_chooser = 1 Then
                    'this player was the role chooser.
                    'this player must pick an extra good.

                    'check to see if player already picked an extra good.
                    If p1_chose_extra_good = False Then
                        'player hasn't picked an extra good yet.
                        'make sure this player produced tobacco this round and can pick it as an extra good.
                        If goods_this_turn_p1_array(3) > 0 Then
                            'player produced tobacco this round.
                            'check if any tobacco is left in the bank.
                            If goods_bank_array(3) > 0 Then
                                'player is confirming tobacco as their extra good.
                                confirmbox_role("Do you want tobacco as your extra good?", "role_craftsman")
                                If confirmed = True Then
                                    'inactivate make goods in bank buttons.
                                    Me.make_goods_bank_buttons_inactive()

                                    'take 1 tobacco from the goods bank and put it in the player's goods storage.
                                    goods_bank_array(3) = goods_bank_array(3) - 1
                                    ' The bank was checked to be above 0, so one tobacco moves
                                    ' from bank to player and the total stays the same.
                                    goods_p1_array(3) = goods_p1_array(3) + 1
                                    ' This blocks a second extra good in this round.
                                    p1_chose_extra_good = True

                                    'update formtitle.
                                    formtitle("p1", "Craftsman Phase - Your Turn is Over")

                                    'reset next turn button text.
                                    Me.next_turn_button.Text = "End Turn"
                                    Me.next_turn_button.Enabled = True
                                    Me.next_turn_button.Visible = True

                                    'update labels.
                                    Me.update_all_labels()
                                End If
                            Else
                                'there is no tobacco in the bank. must choose another good.
                                MsgBox("There is no tobacco left. Choose another good.")
                            End If
                        Else
                            'player didn't produce tobacco this round. thus they can't choose tobacco. 
                            MsgBox("You can't choose tobacco, since you didn't produce it this turn.")
                        End If
                    Else
                        'player already chose their extra good. no more choosing can be done.
                        MsgBox("You already chose your extra good. Your turn is over.")
                    End If
                Else
                    'player wasn't the role chooser this round. thus they don't get an extra good. 
                    MsgBox("You were not the role chooser. You can't take an extra good. Your turn is over.")
                End If
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the indigo handler, for coffee at goods index 4.
    ''' </summary>
    Private Sub num_coffee_bank_label_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_coffee_bank_label.Click
        'button to choose an extra good if player is a craftsman.

        'check to see if it is this player's turn.
        If current_player = 1 Then
            'check to see if it is the role for this player's craftsman.
            If craftsman_round = True Then
                'check to see if this player was the role chooser and is eligible for an extra good.
                If current_role_chooser = 1 Then
                    'this player was the role chooser.
                    'this player must pick an extra good.

                    'check to see if player already picked an extra good.
                    If p1_chose_extra_good = False Then
                        'player hasn't picked an extra good yet.
                        'make sure this player produced coffee this round and can pick it as an extra good.
                        If goods_this_turn_p1_array(4) > 0 Then
                            'player produced coffee this round.
                            'check if any coffee is left in the bank.
                            If goods_bank_array(4) > 0 Then
                                'player is confirming coffee as their extra good.
                                confirmbox_role("Do you want coffee as your extra good?", "role_craftsman")
                                If confirmed = True Then
                                    'inactivate make goods in bank buttons.
                                    Me.make_goods_bank_buttons_inactive()

                                    'take 1 coffee from the goods bank.
                                    goods_bank_array(4) = goods_bank_array(4) - 1
                                    ' The player's coffee is added further down, after the button
                                    ' setup, rather than next to the bank decrement. Both happen
                                    ' in the same click, so the bank and player still move by one
                                    ' each.
                                    p1_chose_extra_good = True

                                    'update formtitle.
                                    formtitle("p1", "Craftsman Phase - Your Turn is Over")

                                    'reset next turn button text.
                                    Me.next_turn_button.Text = "End Turn"
                                    Me.next_turn_button.Enabled = True
                                    Me.next_turn_button.Visible = True

                                    'give player one coffee.
                                    goods_p1_array(4) = goods_p1_array(4) + 1

                                    'update labels.
                                    Me.update_all_labels()
                                End If
                            Else
                                'there is no coffee in the bank. must choose another good.
                                MsgBox("There is no coffee left. Choose another good.")
                            End If
                        Else
                            'player didn't produce coffee this round. thus they can't choose coffee. 
                            MsgBox("You can't choose coffee, since you didn't produce it this turn.")
                        End If
                    Else
                        'player already chose their extra good. no more choosing can be done.
                        MsgBox("You already chose your extra good. Your turn is over.")
                    End If
                Else
                    'player wasn't the role chooser this round. thus they don't get an extra good. 
                    MsgBox("You were not the role chooser. You can't take an extra good. Your turn is over.")
                End If
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Marks player 1 as finished shipping this round. Nothing here sets p1_done_shipping back to
    ''' False.
    ''' </summary>
    Public Sub end_shipping_turn_p1()
        'triggers when dock_action sub routine ends for p1.
        Me.p1_done_shipping = True

        'give the player the ability hit the auto shipping button by default.
        Me.auto_captain_button.Text = "Next Shipper Auto"
        ' The auto button is enabled so play can move on to the next shipper.
        Me.auto_captain_button.Enabled = True
        Me.auto_captain_button.Visible = True

        'update formtitle.
        formtitle("p1", "Captain Phase - Done Shipping this Round")

        'update labels.
        Me.update_all_labels()
    End Sub

    ''' <summary>
    ''' Sells one indigo (goods index 0) to the trading house. The price is 1 doubloon, plus 1 if
    ''' player 1 chose the role, plus 1 for building 131, plus 2 for building 251. For example, the
    ''' role chooser with both buildings gets 1+1+1+2 = 5. The price is worked out once for the
    ''' prompt and again after the indigo is placed.
    ''' </summary>
    Public Sub trade_indigo()
        'p1 does this to trade goods.

        'variables.
        already_there = False
        'find if trade action even possible.
        If current_player = 1 Then
            ' p1_traded limits player 1 to one sale per turn. It is set True only when a slot is
            ' actually filled.
            If p1_traded = False Then
                'hasn't traded, check to see if trading good already in house.
                counter1 = 0
                ' The trading house is scanned as four slots, indices 0 to 3. A slot holding 1
                ' counts as indigo already there. The loop does not stop at the first match; once
                ' already_there is True it stays True.
                Do Until counter1 = 4
                    If trading_house_array(counter1) = 1 Then
                        already_there = True
                    End If
                    counter1 = counter1 + 1
                Loop
                'check if has the +1 discount building.
                Call check_for_building(241)
                ' found_building is read straight after each check_for_building call, before the
                ' next call. If building 241 is found, the duplicate check is cancelled and indigo
                ' can be sold even when it is already in the house.
                If found_building = True Then
                    'has the building, so already_there good can be sold.
                    already_there = False
                End If

                ' Here already_there is False when indigo is not in the house, or when building
                ' 241 cancelled the check.
                If already_there = False Then
                    'is not already in trading_house.
                    If goods_p1_array(0) > 0 Then
                        'player has at least one indigo to sell.
                        counter3 = 1

                        'find out how much the good is worth.

                        'check for trader.
                        If current_role_chooser = 1 Then
                            ' This +1 applies only when player 1 chose the role.
                            counter3 = counter3 + 1
                        End If

                        'check for small market.
                        Call check_for_building(131)
                        If found_building = True Then
                            ' The small market adds 1.
                            counter3 = counter3 + 1
                        End If

                        'check for large market.
                        Call check_for_building(251)
                        If found_building = True Then
                            ' The large market adds 2, so both markets together add 3.
                            counter3 = counter3 + 2
                        End If

                        'confirm this indigo sale.
                        confirmbox_role("Are you sure you want to sell Indigo for" + Str(counter3) + " doubloon(s) total?", "role_trader")

                        ' The sale runs only when confirmed is True after the prompt. On False,
                        ' nothing changes and the player may try again.
                        If confirmed = True Then
                            'confirmed. do the sale.

                            'put 1 indigo in the trading_house.
                            finished = False
                            counter1 = 0

                            ' The loop ends in one of two ways: the indigo is placed in the first
                            ' slot holding 0, or the scan passes slot 3 and finds the house full.
                            ' The player is only told the house is full after confirming the sale.
                            Do Until finished = True
                                'remove 1 indigo from player's goods and place in trading house.
                                If trading_house_array(counter1) = 0 Then
                                    'found an open building slot.
                                    'place trading good in trading house.
                                    trading_house_array(counter1) = 1
                                    'remove 1 trading good from player's goods.
                                    goods_p1_array(0) = goods_p1_array(0) - 1
                                    'reset counter3
                                    'find out how much the good is worth.
                                    counter3 = 1

                                    'check for trader.
                                    If current_role_chooser = 1 Then
                                        ' The price is rebuilt from scratch here, so it matches
                                        ' the figure shown in the prompt unless the role chooser
                                        ' or the buildings changed in between. Only this second
                                        ' pass shows the building messages.
                                        counter3 = counter3 + 1
                                    End If

                                    'check for small market.
                                    Call check_for_building(131)
                                    ' Same +1 as the prompt figure. The message is shown only when
                                    ' the building is found.
                                    If found_building = True Then
                                        counter3 = counter3 + 1
                                        Call infobox_building1("Your manned Small Market gave you +1 doubloons for your indigo sale.", 131)
                                    End If

                                    'check for large market.
                                    Call check_for_building(251)
                                    ' Same +2 as the prompt figure.
                                    If found_building = True Then
                                        counter3 = counter3 + 2
                                        Call infobox_building1("Your manned Large Market gave you +2 doubloons for your indigo sale.", 251)
                                    End If


                                    'give feedback to player about amount of gold gained.
                                    If counter3 = 1 Then
                                        ' The singular wording is used only for the base price
                                        ' with no bonuses.
                                        Call infobox_role("You sold your indigo for 1 doubloon.", "role_trader")
                                        Me.p1_traded = True
                                    End If
                                    ' counter3 starts at 1 and only grows, so this branch covers
                                    ' prices 2 to 5. Both branches set p1_traded, which stops a
                                    ' second sale in the same turn.
                                    If counter3 > 1 Or counter3 < 1 Then
                                        Call infobox_role("You sold your indigo for" + Str(counter3) + " doubloons.", "role_trader")
                                        Me.p1_traded = True
                                    End If

                                    'set finished to true.
                                    finished = True

                                    'inactivate all player goods sell buttons.
                                    Me.make_player_goods_buttons_inactive()

                                    'update formtitle.
                                    formtitle("p1", "Trader Phase - Your Turn is Over")
                                Else
                                    'slot taken. check the next trading slot.
                                    counter1 = counter1 + 1
                                    ' Index 3 is the last slot. Reaching 4 means every slot was
                                    ' non-zero, so the loop ends without a sale and p1_traded
                                    ' stays False.
                                    If counter1 = 4 Then
                                        finished = True
                                        'trading_house is full.
                                        MsgBox("The Trading House is full. You cannot trade. Your turn is over.")
                                    End If
                                End If
                            Loop

                            'place gold total from goods sale in gold_p1.
                            If Me.p1_traded = True Then
                                ' p1_traded was False when this call began (checked at 878), so
                                ' True here means a slot was found during this call. When the
                                ' house is full, no gold is paid and the player keeps the indigo.
                                Me.gold_p1 = Me.gold_p1 + counter3
                            End If

                            'update all labels.
                            Me.update_all_labels()
                        End If
                    Else
                        'player has no indigo to sell.
                        MsgBox("You don't have any indigo to sell.")
                    End If
                Else
                    ' Reached only when indigo is in the house and building 241 was not found.
                    MsgBox("Indigo is already in the trading house. Please choose another good to sell.")
                End If
            Else
                'has traded already this turn.
                MsgBox("You've already sold a good this turn. Your turn is over.")
            End If
        Else
            ' No state changes when it is not player 1's turn.
            MsgBox("It's not your turn.")
        End If
    End Sub
#End Region
End Class
