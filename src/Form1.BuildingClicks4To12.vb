' Handles clicks on player one's building slots four through twelve during the Mayor phase, where
' each click moves one colonist between the player's idle pool and the clicked building. Every
' handler follows the same path. It rejects the click unless it is player one's turn and
' mayor_round is set. It then tests the slot's code in buildings_p1_array against three fixed
' value lists in order, and changes that code and idle_colonists_array together. Finally it
' refreshes the display through update_all_labels and calls determine_p1_mayor_phase_over. The
' shared finished field links the three tests so that at most one change happens per click.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Player 1 build slot click events 4-12"
    ''' <summary>
    ''' Slot four reads and writes buildings_p1_array(3), since each handler here uses the array
    ''' index one below its slot number. The last digit of the stored code counts the colonists
    ''' placed there. A click on a code ending in 0 adds one if any are idle. A click on a code at
    ''' its ceiling removes one. A click on a partly filled code adds one when colonists are idle
    ''' and otherwise removes one.
    ''' </summary>
    Private Sub build_p1_slot4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles build_p1_slot4.Click
        ' finished is a form-level field shared by all slot handlers, so it is cleared before the
        ' tests. A True left over from an earlier click would skip every test, and the click would
        ' only reach determine_p1_mayor_phase_over.
        finished = False
        ' Only player one may use these slots. Because current_player also selects the entry of
        ' idle_colonists_array used below, that entry is index 1 whenever the body runs.
        If current_player = 1 Then                  ' Player Turn
            If mayor_round = True Then
                If finished = False Then
                    ' Empty codes: the eighteen listed values ending in 0. With at least one idle
                    ' colonist the code rises by one, so 120 with 2 idle becomes 121 with 1 idle.
                    ' With none idle, finished stays False, but the later lists hold no value
                    ' ending in 0, so nothing changes.
                    If buildings_p1_array(3) = 110 Or buildings_p1_array(3) = 120 Or buildings_p1_array(3) = 130 Or buildings_p1_array(3) = 140 Or buildings_p1_array(3) = 150 Or buildings_p1_array(3) = 160 Or _
                    buildings_p1_array(3) = 210 Or buildings_p1_array(3) = 220 Or buildings_p1_array(3) = 230 Or buildings_p1_array(3) = 240 Or buildings_p1_array(3) = 250 Or buildings_p1_array(3) = 260 Or _
                    buildings_p1_array(3) = 310 Or buildings_p1_array(3) = 320 Or buildings_p1_array(3) = 330 Or buildings_p1_array(3) = 340 Or buildings_p1_array(3) = 350 Or buildings_p1_array(3) = 360 Then
                        ' This guard keeps the idle count from going below zero. Every add step in
                        ' these handlers is guarded the same way.
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(3) = buildings_p1_array(3) + 1
                            ' The code and the idle count move by one in opposite directions, so
                            ' placed plus idle colonists stays the same across the click.
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            ' Setting finished here stops the next test from undoing this step:
                            ' 110 has just become 111, and 111 is in the removal list below.
                            finished = True
                            ' Labels are refreshed right after the change and before the phase
                            ' check runs, so the display already shows the new code and idle
                            ' count.
                            update_all_labels()
                        End If
                    End If
                End If
                If finished = False Then
                    ' Full codes are the highest values the add steps can reach from each empty
                    ' code, for example 111 from 110, 213 from 210 and 322 from 320. A click on
                    ' one always removes a colonist, so repeated clicks on a one-colonist slot
                    ' toggle it between its x0 and x1 codes.
                    If buildings_p1_array(3) = 111 Or buildings_p1_array(3) = 121 Or buildings_p1_array(3) = 131 Or buildings_p1_array(3) = 141 Or buildings_p1_array(3) = 151 Or buildings_p1_array(3) = 161 Or _
                    buildings_p1_array(3) = 213 Or buildings_p1_array(3) = 223 Or buildings_p1_array(3) = 231 Or buildings_p1_array(3) = 241 Or buildings_p1_array(3) = 251 Or buildings_p1_array(3) = 261 Or _
                    buildings_p1_array(3) = 313 Or buildings_p1_array(3) = 322 Or buildings_p1_array(3) = 331 Or buildings_p1_array(3) = 341 Or buildings_p1_array(3) = 351 Or buildings_p1_array(3) = 361 Then
                        ' No idle check is needed on removal. Only codes at their ceiling reach
                        ' this step, so the code cannot drop below its x0 base.
                        buildings_p1_array(3) = buildings_p1_array(3) - 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                        ' Without this flag, 213 lowered to 212 would match the partial list next
                        ' and, with idle colonists available, be raised straight back to 213.
                        finished = True
                        update_all_labels()
                    End If
                End If
                If finished = False Then
                    ' Partly filled codes: 211, 212, 221, 222, 311, 312 and 321. Only the 210,
                    ' 220, 310 and 320 groups reach these codes. They have room for more
                    ' colonists, so the direction of the change depends on the idle pool.
                    If buildings_p1_array(3) = 211 Or buildings_p1_array(3) = 212 Or buildings_p1_array(3) = 221 Or buildings_p1_array(3) = 222 Or _
                    buildings_p1_array(3) = 311 Or buildings_p1_array(3) = 312 Or buildings_p1_array(3) = 321 Then
                        ' With idle colonists the slot fills further. For example, 311 with 2 idle
                        ' becomes 312 with 1 idle.
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(3) = buildings_p1_array(3) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        Else
                            ' With no idle colonists the click takes one back instead. The
                            ' returned colonist makes the pool non-zero, so the next click on the
                            ' same slot adds it again: 212 with 0 idle becomes 211 with 1 idle,
                            ' then 212 with 0 idle.
                            buildings_p1_array(3) = buildings_p1_array(3) - 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                ' This runs after every Mayor-phase click on this slot, including clicks that
                ' changed nothing, such as an empty code with no idle colonists or a code found in
                ' none of the lists.
                determine_p1_mayor_phase_over()
            Else
                ' Outside the Mayor phase the slot code and idle count are left untouched, and the
                ' phase check is not called.
                MsgBox("It's not the Mayor Phase. You cannot distribute your colonists now.")
            End If
        Else
            ' A click while another player is current only shows this message. The only state it
            ' changes is finished, which the first line has cleared.
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Applies the same three-test distribution as slot four to buildings_p1_array(4). The handlers
    ''' keep no local state. They share only the form fields finished, current_player and
    ''' mayor_round, plus the two arrays.
    ''' </summary>
    Private Sub build_p1_slot5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles build_p1_slot5.Click
        ' finished is cleared even when the turn or phase checks below fail, so it is False after
        ' any rejected click.
        finished = False
        If current_player = 1 Then                  ' Player Turn
            If mayor_round = True Then
                If finished = False Then
                    ' For this slot, code 150 with 1 idle becomes 151 with 0 idle. A second click
                    ' finds 151 in the removal list and restores 150 with 1 idle.
                    If buildings_p1_array(4) = 110 Or buildings_p1_array(4) = 120 Or buildings_p1_array(4) = 130 Or buildings_p1_array(4) = 140 Or buildings_p1_array(4) = 150 Or buildings_p1_array(4) = 160 Or _
                    buildings_p1_array(4) = 210 Or buildings_p1_array(4) = 220 Or buildings_p1_array(4) = 230 Or buildings_p1_array(4) = 240 Or buildings_p1_array(4) = 250 Or buildings_p1_array(4) = 260 Or _
                    buildings_p1_array(4) = 310 Or buildings_p1_array(4) = 320 Or buildings_p1_array(4) = 330 Or buildings_p1_array(4) = 340 Or buildings_p1_array(4) = 350 Or buildings_p1_array(4) = 360 Then
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(4) = buildings_p1_array(4) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                If finished = False Then
                    ' No code appears in more than one of the three lists. The finished flag is
                    ' therefore needed only to keep a code that was just changed from matching a
                    ' later list in the same click.
                    If buildings_p1_array(4) = 111 Or buildings_p1_array(4) = 121 Or buildings_p1_array(4) = 131 Or buildings_p1_array(4) = 141 Or buildings_p1_array(4) = 151 Or buildings_p1_array(4) = 161 Or _
                    buildings_p1_array(4) = 213 Or buildings_p1_array(4) = 223 Or buildings_p1_array(4) = 231 Or buildings_p1_array(4) = 241 Or buildings_p1_array(4) = 251 Or buildings_p1_array(4) = 261 Or _
                    buildings_p1_array(4) = 313 Or buildings_p1_array(4) = 322 Or buildings_p1_array(4) = 331 Or buildings_p1_array(4) = 341 Or buildings_p1_array(4) = 351 Or buildings_p1_array(4) = 361 Then
                        buildings_p1_array(4) = buildings_p1_array(4) - 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                        finished = True
                        update_all_labels()
                    End If
                End If
                If finished = False Then
                    If buildings_p1_array(4) = 211 Or buildings_p1_array(4) = 212 Or buildings_p1_array(4) = 221 Or buildings_p1_array(4) = 222 Or _
                    buildings_p1_array(4) = 311 Or buildings_p1_array(4) = 312 Or buildings_p1_array(4) = 321 Then
                        ' Whichever branch runs, this test always changes the code, so a click on
                        ' a partly filled code never ends without a change.
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(4) = buildings_p1_array(4) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        Else
                            buildings_p1_array(4) = buildings_p1_array(4) - 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                ' The phase check sees the updated arrays, because every change above is written
                ' before this call.
                determine_p1_mayor_phase_over()
            Else
                MsgBox("It's not the Mayor Phase. You cannot distribute your colonists now.")
            End If
        Else
            MsgBox("It's not your turn.")
        End If

    End Sub

    ''' <summary>
    ''' Slot six drives buildings_p1_array(5) through the same empty, full and partial tests. The
    ''' only difference from the other handlers is the index.
    ''' </summary>
    Private Sub build_p1_slot6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles build_p1_slot6.Click
        finished = False
        If current_player = 1 Then                  ' Player Turn
            If mayor_round = True Then
                If finished = False Then
                    ' A code of 0, or any value missing from all three lists, matches no test, so
                    ' the click leaves both the slot and the idle count as they were.
                    If buildings_p1_array(5) = 110 Or buildings_p1_array(5) = 120 Or buildings_p1_array(5) = 130 Or buildings_p1_array(5) = 140 Or buildings_p1_array(5) = 150 Or buildings_p1_array(5) = 160 Or _
                    buildings_p1_array(5) = 210 Or buildings_p1_array(5) = 220 Or buildings_p1_array(5) = 230 Or buildings_p1_array(5) = 240 Or buildings_p1_array(5) = 250 Or buildings_p1_array(5) = 260 Or _
                    buildings_p1_array(5) = 310 Or buildings_p1_array(5) = 320 Or buildings_p1_array(5) = 330 Or buildings_p1_array(5) = 340 Or buildings_p1_array(5) = 350 Or buildings_p1_array(5) = 360 Then
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(5) = buildings_p1_array(5) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                If finished = False Then
                    If buildings_p1_array(5) = 111 Or buildings_p1_array(5) = 121 Or buildings_p1_array(5) = 131 Or buildings_p1_array(5) = 141 Or buildings_p1_array(5) = 151 Or buildings_p1_array(5) = 161 Or _
                    buildings_p1_array(5) = 213 Or buildings_p1_array(5) = 223 Or buildings_p1_array(5) = 231 Or buildings_p1_array(5) = 241 Or buildings_p1_array(5) = 251 Or buildings_p1_array(5) = 261 Or _
                    buildings_p1_array(5) = 313 Or buildings_p1_array(5) = 322 Or buildings_p1_array(5) = 331 Or buildings_p1_array(5) = 341 Or buildings_p1_array(5) = 351 Or buildings_p1_array(5) = 361 Then
                        buildings_p1_array(5) = buildings_p1_array(5) - 1
                        ' Returning a colonist has no upper limit here; the idle entry simply
                        ' grows by one.
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                        finished = True
                        update_all_labels()
                    End If
                End If
                If finished = False Then
                    If buildings_p1_array(5) = 211 Or buildings_p1_array(5) = 212 Or buildings_p1_array(5) = 221 Or buildings_p1_array(5) = 222 Or _
                    buildings_p1_array(5) = 311 Or buildings_p1_array(5) = 312 Or buildings_p1_array(5) = 321 Then
                        ' Filling a 210 slot from 3 idle takes three clicks: 210 to 211 through
                        ' the empty list, then 211 to 212 and 212 to 213 through this branch,
                        ' leaving 0 idle.
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(5) = buildings_p1_array(5) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        Else
                            buildings_p1_array(5) = buildings_p1_array(5) - 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                ' When the click is accepted, the phase check is reached on every path, whichever
                ' of the three tests matched or none.
                determine_p1_mayor_phase_over()
            Else
                MsgBox("It's not the Mayor Phase. You cannot distribute your colonists now.")
            End If
        Else
            MsgBox("It's not your turn.")
        End If

    End Sub

    ''' <summary>
    ''' Slot seven works on buildings_p1_array(6). A click adds, removes or toggles a colonist
    ''' according to which list the current code falls in.
    ''' </summary>
    Private Sub build_p1_slot7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles build_p1_slot7.Click
        finished = False
        If current_player = 1 Then                  ' Player Turn
            If mayor_round = True Then
                If finished = False Then
                    ' The 230 to 260 and 330 to 360 groups go straight from x0 to x1 and then
                    ' count as full. Only the 210, 220, 310 and 320 groups pass through the
                    ' partial list.
                    If buildings_p1_array(6) = 110 Or buildings_p1_array(6) = 120 Or buildings_p1_array(6) = 130 Or buildings_p1_array(6) = 140 Or buildings_p1_array(6) = 150 Or buildings_p1_array(6) = 160 Or _
                    buildings_p1_array(6) = 210 Or buildings_p1_array(6) = 220 Or buildings_p1_array(6) = 230 Or buildings_p1_array(6) = 240 Or buildings_p1_array(6) = 250 Or buildings_p1_array(6) = 260 Or _
                    buildings_p1_array(6) = 310 Or buildings_p1_array(6) = 320 Or buildings_p1_array(6) = 330 Or buildings_p1_array(6) = 340 Or buildings_p1_array(6) = 350 Or buildings_p1_array(6) = 360 Then
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(6) = buildings_p1_array(6) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                If finished = False Then
                    ' For the 320 group the ceiling is 322, not 323, so 322 sits in this list
                    ' while 321 sits in the partial list.
                    If buildings_p1_array(6) = 111 Or buildings_p1_array(6) = 121 Or buildings_p1_array(6) = 131 Or buildings_p1_array(6) = 141 Or buildings_p1_array(6) = 151 Or buildings_p1_array(6) = 161 Or _
                    buildings_p1_array(6) = 213 Or buildings_p1_array(6) = 223 Or buildings_p1_array(6) = 231 Or buildings_p1_array(6) = 241 Or buildings_p1_array(6) = 251 Or buildings_p1_array(6) = 261 Or _
                    buildings_p1_array(6) = 313 Or buildings_p1_array(6) = 322 Or buildings_p1_array(6) = 331 Or buildings_p1_array(6) = 341 Or buildings_p1_array(6) = 351 Or buildings_p1_array(6) = 361 Then
                        buildings_p1_array(6) = buildings_p1_array(6) - 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                        finished = True
                        update_all_labels()
                    End If
                End If
                If finished = False Then
                    If buildings_p1_array(6) = 211 Or buildings_p1_array(6) = 212 Or buildings_p1_array(6) = 221 Or buildings_p1_array(6) = 222 Or _
                    buildings_p1_array(6) = 311 Or buildings_p1_array(6) = 312 Or buildings_p1_array(6) = 321 Then
                        ' The idle entry is read again here rather than reused from the first
                        ' test. The first test did not change it, because it only changes when
                        ' that test matches.
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(6) = buildings_p1_array(6) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        Else
                            buildings_p1_array(6) = buildings_p1_array(6) - 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                ' This call follows every accepted Mayor-phase click, even when the slot code was
                ' rejected by every list.
                determine_p1_mayor_phase_over()
            Else
                MsgBox("It's not the Mayor Phase. You cannot distribute your colonists now.")
            End If
        Else
            MsgBox("It's not your turn.")
        End If

    End Sub

    ''' <summary>
    ''' Slot eight uses buildings_p1_array(7) under the same rules as its neighbours.
    ''' </summary>
    Private Sub build_p1_slot8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles build_p1_slot8.Click
        finished = False
        If current_player = 1 Then                  ' Player Turn
            If mayor_round = True Then
                If finished = False Then
                    If buildings_p1_array(7) = 110 Or buildings_p1_array(7) = 120 Or buildings_p1_array(7) = 130 Or buildings_p1_array(7) = 140 Or buildings_p1_array(7) = 150 Or buildings_p1_array(7) = 160 Or _
                    buildings_p1_array(7) = 210 Or buildings_p1_array(7) = 220 Or buildings_p1_array(7) = 230 Or buildings_p1_array(7) = 240 Or buildings_p1_array(7) = 250 Or buildings_p1_array(7) = 260 Or _
                    buildings_p1_array(7) = 310 Or buildings_p1_array(7) = 320 Or buildings_p1_array(7) = 330 Or buildings_p1_array(7) = 340 Or buildings_p1_array(7) = 350 Or buildings_p1_array(7) = 360 Then
                        ' If this guard fails, finished remains False and the two later tests run,
                        ' but neither matches a code ending in 0, so the click has no effect on
                        ' the arrays.
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(7) = buildings_p1_array(7) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                If finished = False Then
                    ' Removal here needs no idle count, so a full slot can always be emptied by
                    ' one step, even when the pool already holds colonists.
                    If buildings_p1_array(7) = 111 Or buildings_p1_array(7) = 121 Or buildings_p1_array(7) = 131 Or buildings_p1_array(7) = 141 Or buildings_p1_array(7) = 151 Or buildings_p1_array(7) = 161 Or _
                    buildings_p1_array(7) = 213 Or buildings_p1_array(7) = 223 Or buildings_p1_array(7) = 231 Or buildings_p1_array(7) = 241 Or buildings_p1_array(7) = 251 Or buildings_p1_array(7) = 261 Or _
                    buildings_p1_array(7) = 313 Or buildings_p1_array(7) = 322 Or buildings_p1_array(7) = 331 Or buildings_p1_array(7) = 341 Or buildings_p1_array(7) = 351 Or buildings_p1_array(7) = 361 Then
                        buildings_p1_array(7) = buildings_p1_array(7) - 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                        finished = True
                        update_all_labels()
                    End If
                End If
                If finished = False Then
                    If buildings_p1_array(7) = 211 Or buildings_p1_array(7) = 212 Or buildings_p1_array(7) = 221 Or buildings_p1_array(7) = 222 Or _
                    buildings_p1_array(7) = 311 Or buildings_p1_array(7) = 312 Or buildings_p1_array(7) = 321 Then
                        ' 221 with 1 idle becomes 222 with 0 idle; a further click finds no idle
                        ' colonist and lowers it back to 221.
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(7) = buildings_p1_array(7) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        Else
                            buildings_p1_array(7) = buildings_p1_array(7) - 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                ' Calling this after every accepted click lets the phase check react to the latest
                ' colonist totals.
                determine_p1_mayor_phase_over()
            Else
                MsgBox("It's not the Mayor Phase. You cannot distribute your colonists now.")
            End If
        Else
            MsgBox("It's not your turn.")
        End If

    End Sub

    ''' <summary>
    ''' Slot nine reads and writes buildings_p1_array(8), using the same code lists and the same
    ''' order of tests as the other handlers.
    ''' </summary>
    Private Sub build_p1_slot9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles build_p1_slot9.Click
        finished = False
        If current_player = 1 Then                  ' Player Turn
            If mayor_round = True Then
                If finished = False Then
                    ' Example: 340 with 4 idle becomes 341 with 3 idle. The next click on this
                    ' slot removes that colonist instead of adding another.
                    If buildings_p1_array(8) = 110 Or buildings_p1_array(8) = 120 Or buildings_p1_array(8) = 130 Or buildings_p1_array(8) = 140 Or buildings_p1_array(8) = 150 Or buildings_p1_array(8) = 160 Or _
                    buildings_p1_array(8) = 210 Or buildings_p1_array(8) = 220 Or buildings_p1_array(8) = 230 Or buildings_p1_array(8) = 240 Or buildings_p1_array(8) = 250 Or buildings_p1_array(8) = 260 Or _
                    buildings_p1_array(8) = 310 Or buildings_p1_array(8) = 320 Or buildings_p1_array(8) = 330 Or buildings_p1_array(8) = 340 Or buildings_p1_array(8) = 350 Or buildings_p1_array(8) = 360 Then
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(8) = buildings_p1_array(8) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                If finished = False Then
                    If buildings_p1_array(8) = 111 Or buildings_p1_array(8) = 121 Or buildings_p1_array(8) = 131 Or buildings_p1_array(8) = 141 Or buildings_p1_array(8) = 151 Or buildings_p1_array(8) = 161 Or _
                    buildings_p1_array(8) = 213 Or buildings_p1_array(8) = 223 Or buildings_p1_array(8) = 231 Or buildings_p1_array(8) = 241 Or buildings_p1_array(8) = 251 Or buildings_p1_array(8) = 261 Or _
                    buildings_p1_array(8) = 313 Or buildings_p1_array(8) = 322 Or buildings_p1_array(8) = 331 Or buildings_p1_array(8) = 341 Or buildings_p1_array(8) = 351 Or buildings_p1_array(8) = 361 Then
                        ' The decrement and the idle increment happen together, so the player's
                        ' total colonist count is kept.
                        buildings_p1_array(8) = buildings_p1_array(8) - 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                        finished = True
                        update_all_labels()
                    End If
                End If
                If finished = False Then
                    If buildings_p1_array(8) = 211 Or buildings_p1_array(8) = 212 Or buildings_p1_array(8) = 221 Or buildings_p1_array(8) = 222 Or _
                    buildings_p1_array(8) = 311 Or buildings_p1_array(8) = 312 Or buildings_p1_array(8) = 321 Then
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(8) = buildings_p1_array(8) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        Else
                            ' This branch lets a partly filled slot give back a colonist when the
                            ' pool is empty, so colonists can still be moved between buildings
                            ' once all are placed.
                            buildings_p1_array(8) = buildings_p1_array(8) - 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                ' Reached once per accepted click, after at most one change to this slot.
                determine_p1_mayor_phase_over()
            Else
                MsgBox("It's not the Mayor Phase. You cannot distribute your colonists now.")
            End If
        Else
            MsgBox("It's not your turn.")
        End If

    End Sub

    ''' <summary>
    ''' Slot ten operates on buildings_p1_array(9) with the identical empty, full and partial code
    ''' handling.
    ''' </summary>
    Private Sub build_p1_slot10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles build_p1_slot10.Click
        finished = False
        If current_player = 1 Then                  ' Player Turn
            If mayor_round = True Then
                If finished = False Then
                    ' The first test only acts when the slot is empty and a colonist is idle;
                    ' otherwise control falls through to the removal and partial tests.
                    If buildings_p1_array(9) = 110 Or buildings_p1_array(9) = 120 Or buildings_p1_array(9) = 130 Or buildings_p1_array(9) = 140 Or buildings_p1_array(9) = 150 Or buildings_p1_array(9) = 160 Or _
                    buildings_p1_array(9) = 210 Or buildings_p1_array(9) = 220 Or buildings_p1_array(9) = 230 Or buildings_p1_array(9) = 240 Or buildings_p1_array(9) = 250 Or buildings_p1_array(9) = 260 Or _
                    buildings_p1_array(9) = 310 Or buildings_p1_array(9) = 320 Or buildings_p1_array(9) = 330 Or buildings_p1_array(9) = 340 Or buildings_p1_array(9) = 350 Or buildings_p1_array(9) = 360 Then
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(9) = buildings_p1_array(9) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                If finished = False Then
                    If buildings_p1_array(9) = 111 Or buildings_p1_array(9) = 121 Or buildings_p1_array(9) = 131 Or buildings_p1_array(9) = 141 Or buildings_p1_array(9) = 151 Or buildings_p1_array(9) = 161 Or _
                    buildings_p1_array(9) = 213 Or buildings_p1_array(9) = 223 Or buildings_p1_array(9) = 231 Or buildings_p1_array(9) = 241 Or buildings_p1_array(9) = 251 Or buildings_p1_array(9) = 261 Or _
                    buildings_p1_array(9) = 313 Or buildings_p1_array(9) = 322 Or buildings_p1_array(9) = 331 Or buildings_p1_array(9) = 341 Or buildings_p1_array(9) = 351 Or buildings_p1_array(9) = 361 Then
                        ' For example 261 becomes 260 and the idle count rises by one, freeing
                        ' that colonist for another slot's click.
                        buildings_p1_array(9) = buildings_p1_array(9) - 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                        finished = True
                        update_all_labels()
                    End If
                End If
                If finished = False Then
                    If buildings_p1_array(9) = 211 Or buildings_p1_array(9) = 212 Or buildings_p1_array(9) = 221 Or buildings_p1_array(9) = 222 Or _
                    buildings_p1_array(9) = 311 Or buildings_p1_array(9) = 312 Or buildings_p1_array(9) = 321 Then
                        ' 312 with 1 idle becomes 313 with 0 idle. That code is then in the full
                        ' list, so the next click removes a colonist regardless of the pool.
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(9) = buildings_p1_array(9) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        Else
                            buildings_p1_array(9) = buildings_p1_array(9) - 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                ' The phase check runs here after the label refresh, so both always observe the
                ' same updated values.
                determine_p1_mayor_phase_over()
            Else
                MsgBox("It's not the Mayor Phase. You cannot distribute your colonists now.")
            End If
        Else
            MsgBox("It's not your turn.")
        End If

    End Sub

    ''' <summary>
    ''' Slot eleven maps to buildings_p1_array(10) and follows the same click rules as the other
    ''' slots.
    ''' </summary>
    Private Sub build_p1_slot11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles build_p1_slot11.Click
        finished = False
        If current_player = 1 Then                  ' Player Turn
            If mayor_round = True Then
                If finished = False Then
                    ' The 160 group is the last single-colonist group of the first hundred; 160
                    ' with 1 idle becomes 161 with 0 idle.
                    If buildings_p1_array(10) = 110 Or buildings_p1_array(10) = 120 Or buildings_p1_array(10) = 130 Or buildings_p1_array(10) = 140 Or buildings_p1_array(10) = 150 Or buildings_p1_array(10) = 160 Or _
                    buildings_p1_array(10) = 210 Or buildings_p1_array(10) = 220 Or buildings_p1_array(10) = 230 Or buildings_p1_array(10) = 240 Or buildings_p1_array(10) = 250 Or buildings_p1_array(10) = 260 Or _
                    buildings_p1_array(10) = 310 Or buildings_p1_array(10) = 320 Or buildings_p1_array(10) = 330 Or buildings_p1_array(10) = 340 Or buildings_p1_array(10) = 350 Or buildings_p1_array(10) = 360 Then
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(10) = buildings_p1_array(10) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                If finished = False Then
                    If buildings_p1_array(10) = 111 Or buildings_p1_array(10) = 121 Or buildings_p1_array(10) = 131 Or buildings_p1_array(10) = 141 Or buildings_p1_array(10) = 151 Or buildings_p1_array(10) = 161 Or _
                    buildings_p1_array(10) = 213 Or buildings_p1_array(10) = 223 Or buildings_p1_array(10) = 231 Or buildings_p1_array(10) = 241 Or buildings_p1_array(10) = 251 Or buildings_p1_array(10) = 261 Or _
                    buildings_p1_array(10) = 313 Or buildings_p1_array(10) = 322 Or buildings_p1_array(10) = 331 Or buildings_p1_array(10) = 341 Or buildings_p1_array(10) = 351 Or buildings_p1_array(10) = 361 Then
                        ' Removal from a full code never depends on the idle count, so this path
                        ' runs even when the pool is zero.
                        buildings_p1_array(10) = buildings_p1_array(10) - 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                        finished = True
                        update_all_labels()
                    End If
                End If
                If finished = False Then
                    If buildings_p1_array(10) = 211 Or buildings_p1_array(10) = 212 Or buildings_p1_array(10) = 221 Or buildings_p1_array(10) = 222 Or _
                    buildings_p1_array(10) = 311 Or buildings_p1_array(10) = 312 Or buildings_p1_array(10) = 321 Then
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(10) = buildings_p1_array(10) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        Else
                            ' With the pool empty, 222 falls to 221 and the idle count becomes 1.
                            buildings_p1_array(10) = buildings_p1_array(10) - 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                ' The phase check is reached whether or not the code changed, so it must tolerate
                ' clicks that changed nothing.
                determine_p1_mayor_phase_over()
            Else
                MsgBox("It's not the Mayor Phase. You cannot distribute your colonists now.")
            End If
        Else
            MsgBox("It's not your turn.")
        End If

    End Sub

    ''' <summary>
    ''' Slot twelve uses buildings_p1_array(11), the highest index in this file, so the array must
    ''' hold at least twelve entries or the first read throws IndexOutOfRangeException.
    ''' </summary>
    Private Sub build_p1_slot12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles build_p1_slot12.Click
        finished = False
        If current_player = 1 Then                  ' Player Turn
            If mayor_round = True Then
                If finished = False Then
                    ' As in every slot, only one colonist moves per click; a slot with a higher
                    ' ceiling needs one click per colonist.
                    If buildings_p1_array(11) = 110 Or buildings_p1_array(11) = 120 Or buildings_p1_array(11) = 130 Or buildings_p1_array(11) = 140 Or buildings_p1_array(11) = 150 Or buildings_p1_array(11) = 160 Or _
                    buildings_p1_array(11) = 210 Or buildings_p1_array(11) = 220 Or buildings_p1_array(11) = 230 Or buildings_p1_array(11) = 240 Or buildings_p1_array(11) = 250 Or buildings_p1_array(11) = 260 Or _
                    buildings_p1_array(11) = 310 Or buildings_p1_array(11) = 320 Or buildings_p1_array(11) = 330 Or buildings_p1_array(11) = 340 Or buildings_p1_array(11) = 350 Or buildings_p1_array(11) = 360 Then
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(11) = buildings_p1_array(11) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                If finished = False Then
                    If buildings_p1_array(11) = 111 Or buildings_p1_array(11) = 121 Or buildings_p1_array(11) = 131 Or buildings_p1_array(11) = 141 Or buildings_p1_array(11) = 151 Or buildings_p1_array(11) = 161 Or _
                    buildings_p1_array(11) = 213 Or buildings_p1_array(11) = 223 Or buildings_p1_array(11) = 231 Or buildings_p1_array(11) = 241 Or buildings_p1_array(11) = 251 Or buildings_p1_array(11) = 261 Or _
                    buildings_p1_array(11) = 313 Or buildings_p1_array(11) = 322 Or buildings_p1_array(11) = 331 Or buildings_p1_array(11) = 341 Or buildings_p1_array(11) = 351 Or buildings_p1_array(11) = 361 Then
                        ' 351 returns to 350 and the idle count goes up by one, undoing the add
                        ' step from the first test.
                        buildings_p1_array(11) = buildings_p1_array(11) - 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                        finished = True
                        update_all_labels()
                    End If
                End If
                If finished = False Then
                    If buildings_p1_array(11) = 211 Or buildings_p1_array(11) = 212 Or buildings_p1_array(11) = 221 Or buildings_p1_array(11) = 222 Or _
                    buildings_p1_array(11) = 311 Or buildings_p1_array(11) = 312 Or buildings_p1_array(11) = 321 Then
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(11) = buildings_p1_array(11) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        Else
                            ' 321 with no idle colonists returns to 320 and the idle count becomes
                            ' 1; the next click would raise it back to 321.
                            buildings_p1_array(11) = buildings_p1_array(11) - 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                            finished = True
                            update_all_labels()
                        End If
                    End If
                End If
                ' This is the last step of each accepted click in this slot, after any change and
                ' the label refresh.
                determine_p1_mayor_phase_over()
            Else
                ' This message leaves the slot and idle count unchanged outside the Mayor phase.
                MsgBox("It's not the Mayor Phase. You cannot distribute your colonists now.")
            End If
        Else
            ' Clicks by other players stop here without changing either array.
            MsgBox("It's not your turn.")
        End If

    End Sub
#End Region

End Class
