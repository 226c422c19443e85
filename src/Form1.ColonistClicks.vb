Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Plantation slot 7 maps to index 6. A click adds a colonist to an empty plantation, or takes
    ''' one off an occupied plantation, and moves it to or from the idle pool.
    ''' </summary>
    Private Sub plant_p1_slot7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plant_p1_slot7.Click
        ' The flag is a field, so a True left over from an earlier click would block both branches
        ' here.
        finished = False
        ' Only the first player's clicks act, so inside this branch
        ' idle_colonists_array(current_player) always reads and writes index 1.
        If current_player = 1 Then
            ' When it is player 1's turn but not the mayor round, the click does nothing and,
            ' unlike the building handlers, shows no message.
            If mayor_round = True Then

                ' Only the unoccupied values qualify for adding a colonist.
                If finished = False AndAlso (plantations_p1_array(6) = 10 _
                    Or plantations_p1_array(6) = 20 Or plantations_p1_array(6) = 30 Or plantations_p1_array(6) = 40 _
                    Or plantations_p1_array(6) = 50 Or plantations_p1_array(6) = 60) Then
                    ' With no idle colonists, a click on an empty plantation changes nothing. The
                    ' value then does not match the removal test below either.
                    If idle_colonists_array(current_player) > 0 Then
                        ' Raising the units digit from 0 to 1 keeps the tens digit. Example: 40
                        ' with 3 idle becomes 41 with 2 idle, so placed plus idle colonists add up
                        ' to the same number as before.
                        plantations_p1_array(6) = plantations_p1_array(6) + 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                        finished = True
                        ' update_all_labels is called only after a change, so a click that alters
                        ' nothing does not reach it.
                        update_all_labels()
                    Else
                    End If
                End If

                ' Without the finished check, a plantation just raised from 10 to 11 above would
                ' match here and be lowered straight back.
                If finished = False AndAlso (plantations_p1_array(6) = 11 _
                    Or plantations_p1_array(6) = 21 Or plantations_p1_array(6) = 31 Or plantations_p1_array(6) = 41 _
                    Or plantations_p1_array(6) = 51 Or plantations_p1_array(6) = 61) Then

                    ' Removal has no limit on the pool and always succeeds for a code in this
                    ' list. Example: 51 with 0 idle becomes 50 with 1 idle.
                    plantations_p1_array(6) = plantations_p1_array(6) - 1
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                    finished = True
                    update_all_labels()

                End If

                ' Runs after every click in the mayor round, including clicks that changed
                ' nothing.
                determine_p1_mayor_phase_over()

            End If
        Else
            ' This message appears for any click made while another player is current, whatever
            ' the round.
            MsgBox("It's not your turn")
        End If
    End Sub

    ''' <summary>
    ''' Same steps as slot 7, on index 7.
    ''' </summary>
    Private Sub plant_p1_slot8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plant_p1_slot8.Click
        ' This handler reads and writes only index 7 of the plantations. The idle pool it changes
        ' is the one every slot draws on, so a colonist placed here is one fewer for the others.
        finished = False
        If current_player = 1 Then
            If mayor_round = True Then

                ' A value in neither list, such as 0 or 12, passes both tests untouched. The click
                ' then changes nothing, though the phase check at the end still runs.
                If finished = False AndAlso (plantations_p1_array(7) = 10 _
                    Or plantations_p1_array(7) = 20 Or plantations_p1_array(7) = 30 Or plantations_p1_array(7) = 40 _
                    Or plantations_p1_array(7) = 50 Or plantations_p1_array(7) = 60) Then
                    If idle_colonists_array(current_player) > 0 Then
                        ' Example: 10 with 1 idle becomes 11 with 0 idle. A second click finds 11
                        ' in the removal list and gives back 10 with 1 idle, so repeated clicks
                        ' toggle the slot between the two codes.
                        plantations_p1_array(7) = plantations_p1_array(7) + 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                        finished = True
                        update_all_labels()
                    Else
                    End If
                End If

                ' Taking a colonist off never depends on the pool size, so an occupied plantation
                ' can always be emptied.
                If finished = False AndAlso (plantations_p1_array(7) = 11 _
                    Or plantations_p1_array(7) = 21 Or plantations_p1_array(7) = 31 Or plantations_p1_array(7) = 41 _
                    Or plantations_p1_array(7) = 51 Or plantations_p1_array(7) = 61) Then

                    plantations_p1_array(7) = plantations_p1_array(7) - 1
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                    finished = True
                    update_all_labels()

                End If

                ' The phase check is called with no arguments, so any result of this click that it
                ' uses must come from the shared fields changed above.
                determine_p1_mayor_phase_over()

            End If
        Else
            MsgBox("It's not your turn")
        End If
    End Sub

    ''' <summary>
    ''' Same steps as slot 7, on index 8.
    ''' </summary>
    Private Sub plant_p1_slot9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plant_p1_slot9.Click
        ' The reset comes before the turn check, so even a rejected click leaves finished as
        ' False.
        finished = False
        If current_player = 1 Then
            If mayor_round = True Then

                ' finished was set to False just before, so at this point the test depends only on
                ' the value list.
                If finished = False AndAlso (plantations_p1_array(8) = 10 _
                    Or plantations_p1_array(8) = 20 Or plantations_p1_array(8) = 30 Or plantations_p1_array(8) = 40 _
                    Or plantations_p1_array(8) = 50 Or plantations_p1_array(8) = 60) Then
                    If idle_colonists_array(current_player) > 0 Then
                        ' Example: 60 with 2 idle becomes 61 with 1 idle. These handlers only ever
                        ' move the units digit, never the tens digit.
                        plantations_p1_array(8) = plantations_p1_array(8) + 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                        finished = True
                        update_all_labels()
                    Else
                    End If
                End If

                ' Each value here is a value of the add list plus one, so a slot moves between two
                ' codes and never drifts past them.
                If finished = False AndAlso (plantations_p1_array(8) = 11 _
                    Or plantations_p1_array(8) = 21 Or plantations_p1_array(8) = 31 Or plantations_p1_array(8) = 41 _
                    Or plantations_p1_array(8) = 51 Or plantations_p1_array(8) = 61) Then

                    plantations_p1_array(8) = plantations_p1_array(8) - 1
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                    finished = True
                    update_all_labels()

                End If

                ' Reached whether or not the click changed anything, but only when player 1 is
                ' current and the mayor round is on.
                determine_p1_mayor_phase_over()

            End If
        Else
            MsgBox("It's not your turn")
        End If
    End Sub

    ''' <summary>
    ''' Same steps as slot 7, on index 9.
    ''' </summary>
    Private Sub plant_p1_slot10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plant_p1_slot10.Click
        ' Index 9 is the only plantation entry this handler reads or writes.
        finished = False
        If current_player = 1 Then
            If mayor_round = True Then

                ' Both tests read the array afresh, so the second one would see a change made by
                ' the first. The finished flag is what keeps a click to a single change.
                If finished = False AndAlso (plantations_p1_array(9) = 10 _
                    Or plantations_p1_array(9) = 20 Or plantations_p1_array(9) = 30 Or plantations_p1_array(9) = 40 _
                    Or plantations_p1_array(9) = 50 Or plantations_p1_array(9) = 60) Then
                    ' With 0 idle, a 20 stays 20, finished stays False and update_all_labels is
                    ' not called.
                    If idle_colonists_array(current_player) > 0 Then
                        plantations_p1_array(9) = plantations_p1_array(9) + 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                        finished = True
                        update_all_labels()
                    Else
                    End If
                End If

                If finished = False AndAlso (plantations_p1_array(9) = 11 _
                    Or plantations_p1_array(9) = 21 Or plantations_p1_array(9) = 31 Or plantations_p1_array(9) = 41 _
                    Or plantations_p1_array(9) = 51 Or plantations_p1_array(9) = 61) Then

                    ' Example: 21 with 4 idle becomes 20 with 5 idle.
                    plantations_p1_array(9) = plantations_p1_array(9) - 1
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                    finished = True
                    update_all_labels()

                End If

                ' The same call ends every plantation and building handler in the mayor round,
                ' whichever slot was clicked.
                determine_p1_mayor_phase_over()

            End If
        Else
            MsgBox("It's not your turn")
        End If
    End Sub

    ''' <summary>
    ''' Same steps as slot 7, on index 10.
    ''' </summary>
    Private Sub plant_p1_slot11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plant_p1_slot11.Click
        finished = False
        If current_player = 1 Then
            If mayor_round = True Then

                ' The add list holds exactly six codes, 10 through 60 in steps of ten. A code such
                ' as 70 or 71 matches neither list and is left as it is.
                If finished = False AndAlso (plantations_p1_array(10) = 10 _
                    Or plantations_p1_array(10) = 20 Or plantations_p1_array(10) = 30 Or plantations_p1_array(10) = 40 _
                    Or plantations_p1_array(10) = 50 Or plantations_p1_array(10) = 60) Then
                    If idle_colonists_array(current_player) > 0 Then
                        ' Example: 30 with 1 idle becomes 31 with 0 idle. After that, the add
                        ' branch of every other empty plantation finds no idle colonist until one
                        ' is taken off somewhere.
                        plantations_p1_array(10) = plantations_p1_array(10) + 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                        finished = True
                        update_all_labels()
                    Else
                    End If
                End If

                If finished = False AndAlso (plantations_p1_array(10) = 11 _
                    Or plantations_p1_array(10) = 21 Or plantations_p1_array(10) = 31 Or plantations_p1_array(10) = 41 _
                    Or plantations_p1_array(10) = 51 Or plantations_p1_array(10) = 61) Then

                    ' Example: 11 with 0 idle becomes 10 with 1 idle, which frees a colonist for
                    ' another slot.
                    plantations_p1_array(10) = plantations_p1_array(10) - 1
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                    finished = True
                    update_all_labels()

                End If

                ' A click that changed nothing, for example on an unlisted code, still reaches
                ' this call.
                determine_p1_mayor_phase_over()

            End If
        Else
            MsgBox("It's not your turn")
        End If
    End Sub

    ''' <summary>
    ''' Same steps as slot 7, on index 11.
    ''' </summary>
    Private Sub plant_p1_slot12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plant_p1_slot12.Click
        ' This handler works on index 11, the last plantation entry any of these handlers touches.
        finished = False
        If current_player = 1 Then
            If mayor_round = True Then

                If finished = False AndAlso (plantations_p1_array(11) = 10 _
                    Or plantations_p1_array(11) = 20 Or plantations_p1_array(11) = 30 Or plantations_p1_array(11) = 40 _
                    Or plantations_p1_array(11) = 50 Or plantations_p1_array(11) = 60) Then
                    If idle_colonists_array(current_player) > 0 Then
                        ' Example: 50 with 5 idle becomes 51 with 4 idle.
                        plantations_p1_array(11) = plantations_p1_array(11) + 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                        finished = True
                        update_all_labels()
                    Else
                    End If
                End If

                If finished = False AndAlso (plantations_p1_array(11) = 11 _
                    Or plantations_p1_array(11) = 21 Or plantations_p1_array(11) = 31 Or plantations_p1_array(11) = 41 _
                    Or plantations_p1_array(11) = 51 Or plantations_p1_array(11) = 61) Then

                    ' Example: 61 with 2 idle becomes 60 with 3 idle.
                    plantations_p1_array(11) = plantations_p1_array(11) - 1
                    idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                    finished = True
                    update_all_labels()

                End If

                ' Runs only in the mayor round. Outside it this handler ends silently.
                determine_p1_mayor_phase_over()

            End If
        Else
            ' The message box blocks until the player closes it. No array or counter has been
            ' changed at that point.
            MsgBox("It's not your turn")
        End If
    End Sub

    ''' <summary>
    ''' Recounts open colonist places in the buildings of all five players. It then copies the
    ''' totals into the per-player fields, so those fields match the arrays right after this call.
    ''' </summary>
    Public Sub determine_empty_colonists_slots_all()

        ' All five routines reuse the field counter1 and each writes only its own index, 1 to 5,
        ' of empty_colonists_slots_array. They therefore run strictly one after another, and each
        ' leaves counter1 at 20.
        determine_empty_colonists_slots_p1()
        determine_empty_colonists_slots_p2()
        determine_empty_colonists_slots_p3()
        determine_empty_colonists_slots_p4()
        determine_empty_colonists_slots_p5()

        ' The fields are copies taken at this moment. A later change to
        ' empty_colonists_slots_array does not reach them until this routine runs again.
        p1_empty_colonists_slots = empty_colonists_slots_array(1)
        p2_empty_colonists_slots = empty_colonists_slots_array(2)
        p3_empty_colonists_slots = empty_colonists_slots_array(3)
        p4_empty_colonists_slots = empty_colonists_slots_array(4)
        ' Index 0 of empty_colonists_slots_array is neither written nor copied by any of these
        ' routines.
        p5_empty_colonists_slots = empty_colonists_slots_array(5)

    End Sub

    ''' <summary>
    ''' Sums the open colonist places in the first player's buildings. Example: codes 210, 111 and
    ''' 320 give 3 + 0 + 2 = 5. Codes 211 and 312 give 2 + 1 = 3. Full codes such as 213, 322 and
    ''' 161 add nothing.
    ''' </summary>
    Public Sub determine_empty_colonists_slots_p1()

        ' Must start from zero, because every pass below adds to the stored total instead of
        ' writing it.
        empty_colonists_slots_array(1) = 0

        ' counter1 is a field shared by all the counting routines, so each pass sets it first
        ' instead of relying on where an earlier loop left it.
        counter1 = 0
        counter1 = 0
        ' Do ... Loop Until tests after the body, so this visits indexes 0 through 11 exactly
        ' once.
        Do
            ' Codes with exactly one place left: unmanned one-place buildings, 212 and 222, 312,
            ' and 321.
            If buildings_p1_array(counter1) = 110 Or buildings_p1_array(counter1) = 120 Or buildings_p1_array(counter1) = 130 Or buildings_p1_array(counter1) = 140 Or _
               buildings_p1_array(counter1) = 150 Or buildings_p1_array(counter1) = 160 Or buildings_p1_array(counter1) = 212 Or buildings_p1_array(counter1) = 222 Or _
               buildings_p1_array(counter1) = 230 Or buildings_p1_array(counter1) = 240 Or buildings_p1_array(counter1) = 250 Or buildings_p1_array(counter1) = 260 Or _
               buildings_p1_array(counter1) = 312 Or buildings_p1_array(counter1) = 321 Or buildings_p1_array(counter1) = 330 Or buildings_p1_array(counter1) = 340 Or _
               buildings_p1_array(counter1) = 350 Or buildings_p1_array(counter1) = 360 Then
                ' Example: a building list holding 130, 212 and 361 adds 1 + 1 + 0 = 2 in this
                ' pass. 361 is one of the full codes in the click handlers, and it matches no pass
                ' at all.
                empty_colonists_slots_array(1) = empty_colonists_slots_array(1) + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        ' This reset matters. The previous loop left counter1 at 12, so the next loop would start
        ' at index 12, pass 12 without stopping and run beyond the end of the array.
        counter1 = 0
        Do
            ' Codes with two places left: 211, 221 and 311 (one of three taken) and 320 (none of
            ' two taken).
            If buildings_p1_array(counter1) = 211 Or buildings_p1_array(counter1) = 221 Or buildings_p1_array(counter1) = 311 Or buildings_p1_array(counter1) = 320 Then
                ' Example: 221 and 320 add 2 each, giving 4 from this pass.
                empty_colonists_slots_array(1) = empty_colonists_slots_array(1) + 2
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        ' The three value lists have no code in common, so each index adds to the total in at most
        ' one of the three passes.
        counter1 = 0
        Do
            ' Unmanned three-place buildings. Each one adds three.
            If buildings_p1_array(counter1) = 210 Or buildings_p1_array(counter1) = 220 Or buildings_p1_array(counter1) = 310 Then
                ' Example: 220 adds 3 here, while its later codes 221, 222 and 223 add 2, 1 and 0
                ' through the other passes. Each colonist placed lowers the count by one.
                empty_colonists_slots_array(1) = empty_colonists_slots_array(1) + 3
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        ' Indexes 12 to 19 are checked only for the 4xx codes, and indexes 0 to 11 only for the
        ' others. A code stored in the other range is not counted.
        counter1 = 12
        ' Reading up to index 19 needs at least 20 entries in each buildings array. With fewer,
        ' this loop raises an index-out-of-range error.
        Do
            ' Only the five listed codes count. Example: 410, 411 and 450 at indexes 12 to 19 add
            ' 1 + 0 + 1 = 2.
            If buildings_p1_array(counter1) = 410 Or buildings_p1_array(counter1) = 420 Or buildings_p1_array(counter1) = 430 Or buildings_p1_array(counter1) = 440 Or _
               buildings_p1_array(counter1) = 450 Then
                empty_colonists_slots_array(1) = empty_colonists_slots_array(1) + 1
            End If
            ' The loop stops after index 19, because Loop Until tests the value only after the
            ' increment.
            counter1 = counter1 + 1
        Loop Until counter1 = 20

    End Sub

    ''' <summary>
    ''' Same counting as for the first player, over buildings_p2_array, stored at index 2.
    ''' </summary>
    Public Sub determine_empty_colonists_slots_p2()

        ' Only index 2 is reset, so the other players' totals are kept and this routine can
        ' refresh the second player on its own.
        empty_colonists_slots_array(2) = 0

        ' When called from determine_empty_colonists_slots_all, counter1 arrives here at 20 from
        ' the first player's count, and this reset brings it back to the start.
        counter1 = 0
        counter1 = 0
        Do
            If buildings_p2_array(counter1) = 110 Or buildings_p2_array(counter1) = 120 Or buildings_p2_array(counter1) = 130 Or buildings_p2_array(counter1) = 140 Or _
               buildings_p2_array(counter1) = 150 Or buildings_p2_array(counter1) = 160 Or buildings_p2_array(counter1) = 212 Or buildings_p2_array(counter1) = 222 Or _
               buildings_p2_array(counter1) = 230 Or buildings_p2_array(counter1) = 240 Or buildings_p2_array(counter1) = 250 Or buildings_p2_array(counter1) = 260 Or _
               buildings_p2_array(counter1) = 312 Or buildings_p2_array(counter1) = 321 Or buildings_p2_array(counter1) = 330 Or buildings_p2_array(counter1) = 340 Or _
               buildings_p2_array(counter1) = 350 Or buildings_p2_array(counter1) = 360 Then
                empty_colonists_slots_array(2) = empty_colonists_slots_array(2) + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        counter1 = 0
        Do
            ' Example for this player: 211 and 311 add 2 each, so 4 from this pass.
            If buildings_p2_array(counter1) = 211 Or buildings_p2_array(counter1) = 221 Or buildings_p2_array(counter1) = 311 Or buildings_p2_array(counter1) = 320 Then
                empty_colonists_slots_array(2) = empty_colonists_slots_array(2) + 2
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        counter1 = 0
        Do
            ' Example: two 310 entries add 6. No other single code adds more than 3.
            If buildings_p2_array(counter1) = 210 Or buildings_p2_array(counter1) = 220 Or buildings_p2_array(counter1) = 310 Then
                empty_colonists_slots_array(2) = empty_colonists_slots_array(2) + 3
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        ' Starting at 12 skips the entries read by the three passes above. The loop ends after
        ' index 19.
        counter1 = 12
        Do
            If buildings_p2_array(counter1) = 410 Or buildings_p2_array(counter1) = 420 Or buildings_p2_array(counter1) = 430 Or buildings_p2_array(counter1) = 440 Or _
               buildings_p2_array(counter1) = 450 Then
                empty_colonists_slots_array(2) = empty_colonists_slots_array(2) + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 20

    End Sub

    ''' <summary>
    ''' Same counting as for the first player, over buildings_p3_array, stored at index 3.
    ''' </summary>
    Public Sub determine_empty_colonists_slots_p3()

        ' The total is rebuilt from zero on each call, so two calls in a row give the same value
        ' as one.
        empty_colonists_slots_array(3) = 0

        counter1 = 0
        counter1 = 0
        Do
            ' Example: 160, 240 and 350 each add 1 here, giving 3 before the later passes add
            ' anything.
            If buildings_p3_array(counter1) = 110 Or buildings_p3_array(counter1) = 120 Or buildings_p3_array(counter1) = 130 Or buildings_p3_array(counter1) = 140 Or _
               buildings_p3_array(counter1) = 150 Or buildings_p3_array(counter1) = 160 Or buildings_p3_array(counter1) = 212 Or buildings_p3_array(counter1) = 222 Or _
               buildings_p3_array(counter1) = 230 Or buildings_p3_array(counter1) = 240 Or buildings_p3_array(counter1) = 250 Or buildings_p3_array(counter1) = 260 Or _
               buildings_p3_array(counter1) = 312 Or buildings_p3_array(counter1) = 321 Or buildings_p3_array(counter1) = 330 Or buildings_p3_array(counter1) = 340 Or _
               buildings_p3_array(counter1) = 350 Or buildings_p3_array(counter1) = 360 Then
                empty_colonists_slots_array(3) = empty_colonists_slots_array(3) + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        counter1 = 0
        Do
            ' Example: 320 adds 2 here, and after one colonist is placed it becomes 321 and adds 1
            ' in the first pass instead.
            If buildings_p3_array(counter1) = 211 Or buildings_p3_array(counter1) = 221 Or buildings_p3_array(counter1) = 311 Or buildings_p3_array(counter1) = 320 Then
                empty_colonists_slots_array(3) = empty_colonists_slots_array(3) + 2
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        counter1 = 0
        Do
            ' Example: 210 and 310 together add 6.
            If buildings_p3_array(counter1) = 210 Or buildings_p3_array(counter1) = 220 Or buildings_p3_array(counter1) = 310 Then
                empty_colonists_slots_array(3) = empty_colonists_slots_array(3) + 3
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        ' Example: 420 at index 12 and 440 at index 19 add 1 each, giving 2.
        counter1 = 12
        Do
            If buildings_p3_array(counter1) = 410 Or buildings_p3_array(counter1) = 420 Or buildings_p3_array(counter1) = 430 Or buildings_p3_array(counter1) = 440 Or _
               buildings_p3_array(counter1) = 450 Then
                empty_colonists_slots_array(3) = empty_colonists_slots_array(3) + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 20

    End Sub

    ''' <summary>
    ''' Same counting as for the first player, over buildings_p4_array, stored at index 4.
    ''' </summary>
    Public Sub determine_empty_colonists_slots_p4()

        ' Any earlier total stored for the fourth player is discarded here.
        empty_colonists_slots_array(4) = 0

        counter1 = 0
        counter1 = 0
        Do
            ' A list holding only zeros matches no value in any pass and leaves the total at 0.
            If buildings_p4_array(counter1) = 110 Or buildings_p4_array(counter1) = 120 Or buildings_p4_array(counter1) = 130 Or buildings_p4_array(counter1) = 140 Or _
               buildings_p4_array(counter1) = 150 Or buildings_p4_array(counter1) = 160 Or buildings_p4_array(counter1) = 212 Or buildings_p4_array(counter1) = 222 Or _
               buildings_p4_array(counter1) = 230 Or buildings_p4_array(counter1) = 240 Or buildings_p4_array(counter1) = 250 Or buildings_p4_array(counter1) = 260 Or _
               buildings_p4_array(counter1) = 312 Or buildings_p4_array(counter1) = 321 Or buildings_p4_array(counter1) = 330 Or buildings_p4_array(counter1) = 340 Or _
               buildings_p4_array(counter1) = 350 Or buildings_p4_array(counter1) = 360 Then
                empty_colonists_slots_array(4) = empty_colonists_slots_array(4) + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        counter1 = 0
        Do
            ' Example: 311 adds 2 and 312 adds 1 in the pass above, so 313 adds nothing anywhere.
            If buildings_p4_array(counter1) = 211 Or buildings_p4_array(counter1) = 221 Or buildings_p4_array(counter1) = 311 Or buildings_p4_array(counter1) = 320 Then
                empty_colonists_slots_array(4) = empty_colonists_slots_array(4) + 2
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        counter1 = 0
        Do
            ' Example: one 220 and one 221 add 3 here and 2 in the pass above, 5 in all.
            If buildings_p4_array(counter1) = 210 Or buildings_p4_array(counter1) = 220 Or buildings_p4_array(counter1) = 310 Then
                empty_colonists_slots_array(4) = empty_colonists_slots_array(4) + 3
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        ' Indexes 12 to 19 are read only for the five 4xx codes. The three passes above never look
        ' past index 11.
        counter1 = 12
        Do
            If buildings_p4_array(counter1) = 410 Or buildings_p4_array(counter1) = 420 Or buildings_p4_array(counter1) = 430 Or buildings_p4_array(counter1) = 440 Or _
               buildings_p4_array(counter1) = 450 Then
                empty_colonists_slots_array(4) = empty_colonists_slots_array(4) + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 20

    End Sub

    ''' <summary>
    ''' Same counting as for the first player, over buildings_p5_array, stored at index 5.
    ''' </summary>
    Public Sub determine_empty_colonists_slots_p5()

        ' The fifth player's total starts from zero, so it reflects only the array as it is now.
        empty_colonists_slots_array(5) = 0

        counter1 = 0
        counter1 = 0
        Do
            ' A full example for this player: 110, 211, 310 and 322 at indexes 0 to 3 plus 430 at
            ' index 12 give 1 + 2 + 3 + 0 + 1 = 7 over the four passes.
            If buildings_p5_array(counter1) = 110 Or buildings_p5_array(counter1) = 120 Or buildings_p5_array(counter1) = 130 Or buildings_p5_array(counter1) = 140 Or _
               buildings_p5_array(counter1) = 150 Or buildings_p5_array(counter1) = 160 Or buildings_p5_array(counter1) = 212 Or buildings_p5_array(counter1) = 222 Or _
               buildings_p5_array(counter1) = 230 Or buildings_p5_array(counter1) = 240 Or buildings_p5_array(counter1) = 250 Or buildings_p5_array(counter1) = 260 Or _
               buildings_p5_array(counter1) = 312 Or buildings_p5_array(counter1) = 321 Or buildings_p5_array(counter1) = 330 Or buildings_p5_array(counter1) = 340 Or _
               buildings_p5_array(counter1) = 350 Or buildings_p5_array(counter1) = 360 Then
                empty_colonists_slots_array(5) = empty_colonists_slots_array(5) + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        counter1 = 0
        Do
            ' Example: 221 adds 2 here. After one more colonist it becomes 222 and adds 1 through
            ' the first pass.
            If buildings_p5_array(counter1) = 211 Or buildings_p5_array(counter1) = 221 Or buildings_p5_array(counter1) = 311 Or buildings_p5_array(counter1) = 320 Then
                empty_colonists_slots_array(5) = empty_colonists_slots_array(5) + 2
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        counter1 = 0
        Do
            ' Example: 310 adds 3, and after a placed colonist it becomes 311 and adds 2 through
            ' the pass above.
            If buildings_p5_array(counter1) = 210 Or buildings_p5_array(counter1) = 220 Or buildings_p5_array(counter1) = 310 Then
                empty_colonists_slots_array(5) = empty_colonists_slots_array(5) + 3
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        ' The 4xx codes here each add at most 1.
        counter1 = 12
        Do
            If buildings_p5_array(counter1) = 410 Or buildings_p5_array(counter1) = 420 Or buildings_p5_array(counter1) = 430 Or buildings_p5_array(counter1) = 440 Or _
               buildings_p5_array(counter1) = 450 Then
                empty_colonists_slots_array(5) = empty_colonists_slots_array(5) + 1
            End If
            ' counter1 ends at 20, and the next routine to use it sets it again before reading.
            counter1 = counter1 + 1
        Loop Until counter1 = 20

    End Sub

    ''' <summary>
    ''' Building slot 1 maps to index 0. At most one of the three branches below acts on a click:
    ''' fill an empty building, empty a full one, or step a partly filled one.
    ''' </summary>
    Private Sub build_p1_slot1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles build_p1_slot1.Click

        ' Reset because the flag is a field shared by every handler.
        finished = False
        ' The turn is checked before the round, so when both checks fail only the turn message is
        ' shown.
        If current_player = 1 Then

            ' Unlike the plantation handlers, a click outside the mayor round here gives a message
            ' instead of doing nothing.
            If mayor_round = True Then

                If finished = False Then
                    ' Unmanned codes: the building has no colonist yet.
                    If buildings_p1_array(0) = 110 Or buildings_p1_array(0) = 120 Or buildings_p1_array(0) = 130 Or buildings_p1_array(0) = 140 Or _
                       buildings_p1_array(0) = 150 Or buildings_p1_array(0) = 160 Or buildings_p1_array(0) = 210 Or buildings_p1_array(0) = 220 Or _
                       buildings_p1_array(0) = 230 Or buildings_p1_array(0) = 240 Or buildings_p1_array(0) = 250 Or buildings_p1_array(0) = 260 Or _
                       buildings_p1_array(0) = 310 Or buildings_p1_array(0) = 320 Or buildings_p1_array(0) = 330 Or buildings_p1_array(0) = 340 Or _
                       buildings_p1_array(0) = 350 Or buildings_p1_array(0) = 360 Then
                        ' With no idle colonists, the click leaves an unmanned building as it is.
                        ' No later branch matches an unmanned code.
                        If idle_colonists_array(current_player) > 0 Then
                            ' Example: 150 with 2 idle becomes 151 with 1 idle, and 310 becomes
                            ' 311. A code ending in 0 always moves to the same code ending in 1.
                            buildings_p1_array(0) = buildings_p1_array(0) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        End If
                    Else
                    End If
                End If

                ' The finished check keeps a code just raised above, for example 110 to 111, from
                ' being lowered again here.
                If finished = False Then
                    ' Codes at capacity: one-place buildings with their colonist, and 213, 223,
                    ' 313 and 322. Clicking one always returns a colonist to the pool.
                    If buildings_p1_array(0) = 111 Or buildings_p1_array(0) = 121 Or buildings_p1_array(0) = 131 Or buildings_p1_array(0) = 141 Or _
                       buildings_p1_array(0) = 151 Or buildings_p1_array(0) = 161 Or buildings_p1_array(0) = 213 Or buildings_p1_array(0) = 223 Or _
                       buildings_p1_array(0) = 231 Or buildings_p1_array(0) = 241 Or buildings_p1_array(0) = 251 Or buildings_p1_array(0) = 261 Or _
                       buildings_p1_array(0) = 313 Or buildings_p1_array(0) = 322 Or buildings_p1_array(0) = 331 Or buildings_p1_array(0) = 341 Or _
                       buildings_p1_array(0) = 351 Or buildings_p1_array(0) = 361 Then

                        ' Example: 322 becomes 321 and 161 becomes 160, each with one more idle
                        ' colonist. Codes in this list are never raised, since the branch only
                        ' lowers.
                        buildings_p1_array(0) = buildings_p1_array(0) - 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                        finished = True
                        update_all_labels()

                    Else
                    End If
                End If

                ' Partly filled codes. The finished check matters here too: a 213 just lowered to
                ' 212 above would otherwise be raised straight back.
                If finished = False Then
                    If buildings_p1_array(0) = 211 Or buildings_p1_array(0) = 212 Or buildings_p1_array(0) = 221 Or buildings_p1_array(0) = 222 Or _
                       buildings_p1_array(0) = 311 Or buildings_p1_array(0) = 312 Or buildings_p1_array(0) = 321 Then
                        ' A partly filled building always takes another colonist while any remain
                        ' idle. Example with 2 idle: 211 becomes 212 (1 idle), then 213 (0 idle).
                        ' The next click hits the full branch and gives 212 (1 idle).
                        If idle_colonists_array(current_player) > 0 Then
                            ' Example: 220 with 3 idle goes to 221, 222 and 223 (0 idle). The next
                            ' click gives 222 (1 idle) through the full branch, and the click
                            ' after that raises it to 223 again here. With idle colonists left, a
                            ' building moves between its top two codes.
                            buildings_p1_array(0) = buildings_p1_array(0) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        Else
                            ' Lowering a partly filled building happens only when the player has
                            ' no idle colonists.
                            buildings_p1_array(0) = buildings_p1_array(0) - 1
                            ' Example: 212 with 0 idle becomes 211 with 1 idle. The next click
                            ' sees that idle colonist and raises 211 back to 212, so repeated
                            ' clicks here alternate between the two codes.
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                            finished = True
                            update_all_labels()
                        End If
                    Else
                    End If
                End If

                ' Runs after every click in the mayor round, including clicks that changed
                ' nothing.
                determine_p1_mayor_phase_over()

            Else
                ' Shown only with player 1 current. For any other player the turn message below
                ' appears instead.
                MsgBox("It's not the Mayor Phase. You cannot distribute your colonists now.")
            End If

        Else
            ' No array, counter or flag other than finished has been changed when this message
            ' appears.
            MsgBox("It's not your turn.")
        End If

    End Sub

    ''' <summary>
    ''' Same three branches as slot 1, on index 1.
    ''' </summary>
    Private Sub build_p1_slot2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles build_p1_slot2.Click

        ' This handler reads and writes index 1 only. Its branches and value lists are the same as
        ' slot 1's.
        finished = False
        If current_player = 1 Then

            If mayor_round = True Then

                If finished = False Then
                    ' Example: 330 with 0 idle matches here but stays 330. Being unmanned, it
                    ' matches neither later list, so the click changes nothing.
                    If buildings_p1_array(1) = 110 Or buildings_p1_array(1) = 120 Or buildings_p1_array(1) = 130 Or buildings_p1_array(1) = 140 Or _
                       buildings_p1_array(1) = 150 Or buildings_p1_array(1) = 160 Or buildings_p1_array(1) = 210 Or buildings_p1_array(1) = 220 Or _
                       buildings_p1_array(1) = 230 Or buildings_p1_array(1) = 240 Or buildings_p1_array(1) = 250 Or buildings_p1_array(1) = 260 Or _
                       buildings_p1_array(1) = 310 Or buildings_p1_array(1) = 320 Or buildings_p1_array(1) = 330 Or buildings_p1_array(1) = 340 Or _
                       buildings_p1_array(1) = 350 Or buildings_p1_array(1) = 360 Then
                        If idle_colonists_array(current_player) > 0 Then
                            ' Example: 240 with 1 idle becomes 241 with 0 idle.
                            buildings_p1_array(1) = buildings_p1_array(1) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        End If
                    Else
                    End If
                End If

                If finished = False Then
                    If buildings_p1_array(1) = 111 Or buildings_p1_array(1) = 121 Or buildings_p1_array(1) = 131 Or buildings_p1_array(1) = 141 Or _
                       buildings_p1_array(1) = 151 Or buildings_p1_array(1) = 161 Or buildings_p1_array(1) = 213 Or buildings_p1_array(1) = 223 Or _
                       buildings_p1_array(1) = 231 Or buildings_p1_array(1) = 241 Or buildings_p1_array(1) = 251 Or buildings_p1_array(1) = 261 Or _
                       buildings_p1_array(1) = 313 Or buildings_p1_array(1) = 322 Or buildings_p1_array(1) = 331 Or buildings_p1_array(1) = 341 Or _
                       buildings_p1_array(1) = 351 Or buildings_p1_array(1) = 361 Then

                        ' Example: 213 becomes 212. Because finished is now True, the partly
                        ' filled branch below does not raise it again on this click.
                        buildings_p1_array(1) = buildings_p1_array(1) - 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                        finished = True
                        update_all_labels()

                    Else
                    End If
                End If

                If finished = False Then
                    ' 210, 220 and 310 are absent from this list, so the partly filled branch
                    ' never lowers an entry below a code ending in 1.
                    If buildings_p1_array(1) = 211 Or buildings_p1_array(1) = 212 Or buildings_p1_array(1) = 221 Or buildings_p1_array(1) = 222 Or _
                       buildings_p1_array(1) = 311 Or buildings_p1_array(1) = 312 Or buildings_p1_array(1) = 321 Then
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(1) = buildings_p1_array(1) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        Else
                            ' Example: 321 with 0 idle becomes 320 with 1 idle. 320 is unmanned,
                            ' so the next click raises it back to 321 through the first branch.
                            buildings_p1_array(1) = buildings_p1_array(1) - 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                            finished = True
                            update_all_labels()
                        End If
                    Else
                    End If
                End If

                ' Reached after any of the three branches, or after none of them matched.
                determine_p1_mayor_phase_over()

            Else
                ' The building's code and the idle pool are unchanged when this message appears.
                MsgBox("It's not the Mayor Phase. You cannot distribute your colonists now.")
            End If

        Else
            MsgBox("It's not your turn.")
        End If

    End Sub

    ''' <summary>
    ''' Same three branches as slot 1, on index 2.
    ''' </summary>
    Private Sub build_p1_slot3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles build_p1_slot3.Click

        ' This handler reads and writes index 2 only, with the same three branches as slot 1.
        finished = False
        If current_player = 1 Then

            If mayor_round = True Then

                If finished = False Then
                    ' The codes 410 to 450 that the counting routines read at indexes 12 to 19
                    ' appear in none of these lists, so such a code here would never change.
                    If buildings_p1_array(2) = 110 Or buildings_p1_array(2) = 120 Or buildings_p1_array(2) = 130 Or buildings_p1_array(2) = 140 Or _
                       buildings_p1_array(2) = 150 Or buildings_p1_array(2) = 160 Or buildings_p1_array(2) = 210 Or buildings_p1_array(2) = 220 Or _
                       buildings_p1_array(2) = 230 Or buildings_p1_array(2) = 240 Or buildings_p1_array(2) = 250 Or buildings_p1_array(2) = 260 Or _
                       buildings_p1_array(2) = 310 Or buildings_p1_array(2) = 320 Or buildings_p1_array(2) = 330 Or buildings_p1_array(2) = 340 Or _
                       buildings_p1_array(2) = 350 Or buildings_p1_array(2) = 360 Then
                        If idle_colonists_array(current_player) > 0 Then
                            ' Example: 320 with 2 idle becomes 321 with 1 idle. The next click
                            ' raises it to 322 through the partly filled branch.
                            buildings_p1_array(2) = buildings_p1_array(2) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        End If
                    Else
                    End If
                End If

                If finished = False Then
                    If buildings_p1_array(2) = 111 Or buildings_p1_array(2) = 121 Or buildings_p1_array(2) = 131 Or buildings_p1_array(2) = 141 Or _
                       buildings_p1_array(2) = 151 Or buildings_p1_array(2) = 161 Or buildings_p1_array(2) = 213 Or buildings_p1_array(2) = 223 Or _
                       buildings_p1_array(2) = 231 Or buildings_p1_array(2) = 241 Or buildings_p1_array(2) = 251 Or buildings_p1_array(2) = 261 Or _
                       buildings_p1_array(2) = 313 Or buildings_p1_array(2) = 322 Or buildings_p1_array(2) = 331 Or buildings_p1_array(2) = 341 Or _
                       buildings_p1_array(2) = 351 Or buildings_p1_array(2) = 361 Then

                        ' Example: 331 becomes 330 and 313 becomes 312, each with one more idle
                        ' colonist.
                        buildings_p1_array(2) = buildings_p1_array(2) - 1
                        idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                        finished = True
                        update_all_labels()

                    Else
                    End If
                End If

                If finished = False Then
                    ' These seven codes are the only ones that can either rise or fall depending
                    ' on the pool. Every other listed code moves in one direction only.
                    If buildings_p1_array(2) = 211 Or buildings_p1_array(2) = 212 Or buildings_p1_array(2) = 221 Or buildings_p1_array(2) = 222 Or _
                       buildings_p1_array(2) = 311 Or buildings_p1_array(2) = 312 Or buildings_p1_array(2) = 321 Then
                        If idle_colonists_array(current_player) > 0 Then
                            buildings_p1_array(2) = buildings_p1_array(2) + 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) - 1
                            finished = True
                            update_all_labels()
                        Else
                            ' Example: 311 with 0 idle becomes 310 with 1 idle. The next click
                            ' finds 310 in the unmanned list and raises it back to 311.
                            buildings_p1_array(2) = buildings_p1_array(2) - 1
                            idle_colonists_array(current_player) = idle_colonists_array(current_player) + 1
                            finished = True
                            update_all_labels()
                        End If
                    Else
                    End If
                End If

                ' Whatever the branches did, the phase check follows with the arrays already
                ' updated.
                determine_p1_mayor_phase_over()

            Else
                MsgBox("It's not the Mayor Phase. You cannot distribute your colonists now.")
            End If

        Else
            ' Shown whenever another player is current, regardless of the round.
            MsgBox("It's not your turn.")
        End If

    End Sub

End Class
