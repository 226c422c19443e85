' Decides whether the current player may buy a building and at what price, and hands colonists out
' to players, all through fields shared across the Form1 partial class. The three buy checks
' differ only in the cap on the quarry discount: 2, 3 or 4. Each check resets buyable,
' build_final_cost, discount1 and discount2, then leaves its verdict in buyable and the price in
' build_final_cost. A caller must read those fields after the call and before another check
' overwrites them. distribute_new_colonists moves colonists from the bank and the ship into the
' per-player colonist arrays, fills the mayor1_form labels and opens that form modally.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    'Stuff within sub-----------
    'Stuff within sub-----------



    Public Sub determine_if_buyable2(ByVal avail_index, ByVal buildingnumber, ByVal buildbasecost)
        'Initialize------------------------------------------------
        buyable = False
        ' Together with buyable above, these resets keep a stale price or discount from an earlier
        ' check out of this one. A current_player outside 2 to 5 matches no branch below, so the
        ' call ends with buyable False and a price of 0.
        build_final_cost = 0
        discount1 = 0
        discount2 = 0
        'Initialize------------------------------------------------


        If current_player = 2 Then
            ' found_building is read right after this call for buildingnumber. The purchase is
            ' refused when it is True or when the count at avail_index in
            ' buildings_available_array is 0; otherwise the price checks below decide.
            check_for_building3(buildingnumber)
            If buildings_available_array(avail_index) = 0 Or found_building = True Then
                buyable = False
            Else
                buyable = True
            End If
            If buyable = True Then

                ' The player who chose the current role gets a flat 1 off the price.
                If current_role_chooser = 2 Then
                    discount1 = 1
                Else
                    discount1 = 0
                End If

                ' These independent tests set discount2 to the number of manned quarries, capped
                ' at 2. A negative count matches none of them and keeps the reset 0. Example: 3
                ' quarries gives 2, and 1 quarry gives 1.
                If num_manned_quarries_p2 >= 2 Then
                    discount2 = 2
                End If

                If num_manned_quarries_p2 = 1 Then
                    discount2 = 1
                End If

                If num_manned_quarries_p2 = 0 Then
                    discount2 = 0
                End If
                ' The price is floored at 0 so the discounts never produce a negative cost.
                ' Example: base 5, role chooser, 3 quarries gives 5 - 1 - 2 = 2; base 1, role
                ' chooser, 1 quarry gives -1, stored as 0.
                If buildbasecost - discount1 - discount2 < 0 Then
                    build_final_cost = 0
                Else
                    build_final_cost = buildbasecost - discount1 - discount2
                End If


                ' Affordability is the last gate. buyable ends True only if the slot had stock,
                ' the building was not found, and gold covers the discounted price; equal gold is
                ' enough, so gold 2 against price 2 passes.
                If gold_p2 >= build_final_cost Then
                    buyable = True
                Else
                    buyable = False
                End If

            End If


        End If

        ' This is the same check as for player 2, but the chooser test is against 3 and it uses
        ' player 3's quarry count and gold.
        If current_player = 3 Then
            check_for_building3(buildingnumber)
            If buildings_available_array(avail_index) = 0 Or found_building = True Then
                buyable = False
            Else
                buyable = True
            End If
            If buyable = True Then
                If current_role_chooser = 3 Then
                    discount1 = 1
                Else
                    discount1 = 0
                End If
                ' As for player 2, this caps discount2 at 2 manned quarries.
                If num_manned_quarries_p3 >= 2 Then
                    discount2 = 2
                End If

                If num_manned_quarries_p3 = 1 Then
                    discount2 = 1
                End If

                If num_manned_quarries_p3 = 0 Then
                    discount2 = 0
                End If
                If buildbasecost - discount1 - discount2 < 0 Then
                    build_final_cost = 0
                Else
                    build_final_cost = buildbasecost - discount1 - discount2
                End If


                ' Because build_final_cost is never negative here, a player with 0 gold can still
                ' buy a building whose discounted price floors to 0.
                If gold_p3 >= build_final_cost Then
                    buyable = True
                Else
                    buyable = False
                End If

            End If


        End If

        ' This is player 4's copy of the same check, using num_manned_quarries_p4 and gold_p4.
        If current_player = 4 Then
            check_for_building3(buildingnumber)
            If buildings_available_array(avail_index) = 0 Or found_building = True Then
                buyable = False
            Else
                buyable = True
            End If
            If buyable = True Then
                If current_role_chooser = 4 Then
                    discount1 = 1
                Else
                    discount1 = 0
                End If
                ' As in the other player blocks, this caps the quarry discount at 2.
                If num_manned_quarries_p4 >= 2 Then
                    discount2 = 2
                End If

                If num_manned_quarries_p4 = 1 Then
                    discount2 = 1
                End If

                If num_manned_quarries_p4 = 0 Then
                    discount2 = 0
                End If
                If buildbasecost - discount1 - discount2 < 0 Then
                    build_final_cost = 0
                Else
                    build_final_cost = buildbasecost - discount1 - discount2
                End If


                If gold_p4 >= build_final_cost Then
                    buyable = True
                Else
                    buyable = False
                End If

            End If


        End If

        ' This is player 5's copy of the same check, using num_manned_quarries_p5 and gold_p5.
        If current_player = 5 Then
            check_for_building3(buildingnumber)
            If buildings_available_array(avail_index) = 0 Or found_building = True Then
                buyable = False
            Else
                buyable = True
            End If
            If buyable = True Then
                If current_role_chooser = 5 Then
                    discount1 = 1
                Else
                    discount1 = 0
                End If
                If num_manned_quarries_p5 >= 2 Then
                    discount2 = 2
                End If

                If num_manned_quarries_p5 = 1 Then
                    discount2 = 1
                End If

                If num_manned_quarries_p5 = 0 Then
                    discount2 = 0
                End If
                If buildbasecost - discount1 - discount2 < 0 Then
                    build_final_cost = 0
                Else
                    build_final_cost = buildbasecost - discount1 - discount2
                End If

                ' gold_p5 against the floored price gives the final answer for player 5.
                If gold_p5 >= build_final_cost Then
                    buyable = True
                Else
                    buyable = False
                End If

            End If


        End If

    End Sub

    ''' <summary>
    ''' This is the same check as determine_if_buyable2, except that the quarry discount is the
    ''' number of manned quarries capped at 3 rather than 2. Example: base 8, not the chooser, 4
    ''' quarries gives 8 - 0 - 3 = 5, where the capped-at-2 check would give 6. The parameters have
    ''' no declared type, so the arithmetic on buildbasecost is late-bound.
    ''' </summary>
    Public Sub determine_if_buyable3(ByVal avail_index, ByVal buildingnumber, ByVal buildbasecost)


        'Initialize------------------------------------------------
        buyable = False
        build_final_cost = 0
        discount1 = 0
        discount2 = 0
        'Initialize------------------------------------------------

        If current_player = 2 Then
            check_for_building3(buildingnumber)
            If buildings_available_array(avail_index) = 0 Or found_building = True Then
                buyable = False
            Else
                buyable = True
            End If
            If buyable = True Then

                If current_role_chooser = 2 Then
                    discount1 = 1
                Else
                    discount1 = 0
                End If

                ' These independent Ifs test values that do not overlap, so their order does not
                ' matter. Together they set discount2 to the quarry count capped at 3, and a
                ' negative count keeps 0.
                If num_manned_quarries_p2 >= 3 Then
                    discount2 = 3
                End If

                If num_manned_quarries_p2 = 2 Then
                    discount2 = 2
                End If

                If num_manned_quarries_p2 = 1 Then
                    discount2 = 1
                End If

                If num_manned_quarries_p2 = 0 Then
                    discount2 = 0
                End If
                ' The price is floored at 0 the same way. Example: base 3, role chooser, 3
                ' quarries gives -1, stored as 0.
                If buildbasecost - discount1 - discount2 < 0 Then
                    build_final_cost = 0
                Else
                    build_final_cost = buildbasecost - discount1 - discount2
                End If


                ' buyable is rewritten here, so the earlier True from the stock test survives only
                ' when gold suffices.
                If gold_p2 >= build_final_cost Then
                    buyable = True
                Else
                    buyable = False
                End If

            End If


        End If

        If current_player = 3 Then
            check_for_building3(buildingnumber)
            If buildings_available_array(avail_index) = 0 Or found_building = True Then
                buyable = False
            Else
                buyable = True
            End If
            If buyable = True Then

                If current_role_chooser = 3 Then
                    discount1 = 1
                Else
                    discount1 = 0
                End If
                ' This is player 3's quarry discount, capped at 3 as for player 2.
                If num_manned_quarries_p3 >= 3 Then
                    discount2 = 3
                End If

                If num_manned_quarries_p3 = 2 Then
                    discount2 = 2
                End If

                If num_manned_quarries_p3 = 1 Then
                    discount2 = 1
                End If

                If num_manned_quarries_p3 = 0 Then
                    discount2 = 0
                End If

                If buildbasecost - discount1 - discount2 < 0 Then
                    build_final_cost = 0
                Else
                    build_final_cost = buildbasecost - discount1 - discount2
                End If

                If gold_p3 >= build_final_cost Then
                    buyable = True
                Else
                    buyable = False
                End If

            End If


        End If

        If current_player = 4 Then
            check_for_building3(buildingnumber)
            If buildings_available_array(avail_index) = 0 Or found_building = True Then
                buyable = False
            Else
                buyable = True
            End If
            If buyable = True Then

                If current_role_chooser = 4 Then
                    discount1 = 1
                Else
                    discount1 = 0
                End If
                ' This is player 4's quarry discount, capped at 3.
                If num_manned_quarries_p4 >= 3 Then
                    discount2 = 3
                End If
                If num_manned_quarries_p4 = 2 Then
                    discount2 = 2
                End If

                If num_manned_quarries_p4 = 1 Then
                    discount2 = 1
                End If

                If num_manned_quarries_p4 = 0 Then
                    discount2 = 0
                End If
                If buildbasecost - discount1 - discount2 < 0 Then
                    build_final_cost = 0
                Else
                    build_final_cost = buildbasecost - discount1 - discount2
                End If

                If gold_p4 >= build_final_cost Then
                    buyable = True
                Else
                    buyable = False
                End If

            End If


        End If

        If current_player = 5 Then
            check_for_building3(buildingnumber)
            If buildings_available_array(avail_index) = 0 Or found_building = True Then
                buyable = False
            Else
                buyable = True
            End If
            If buyable = True Then

                If current_role_chooser = 5 Then
                    discount1 = 1
                Else
                    discount1 = 0
                End If
                ' This is player 5's quarry discount, capped at 3.
                If num_manned_quarries_p5 >= 3 Then
                    discount2 = 3
                End If

                If num_manned_quarries_p5 = 2 Then
                    discount2 = 2
                End If

                If num_manned_quarries_p5 = 1 Then
                    discount2 = 1
                End If

                If num_manned_quarries_p5 = 0 Then
                    discount2 = 0
                End If
                If buildbasecost - discount1 - discount2 < 0 Then
                    build_final_cost = 0
                Else
                    build_final_cost = buildbasecost - discount1 - discount2
                End If

                If gold_p5 >= build_final_cost Then
                    buyable = True
                Else
                    buyable = False
                End If

            End If


        End If

    End Sub

    ''' <summary>
    ''' Same check again, with the quarry discount equal to the number of manned quarries, at most
    ''' 4.
    ''' </summary>
    Public Sub determine_if_buyable4(ByVal avail_index, ByVal buildingnumber, ByVal buildbasecost)

        'Initialize------------------------------------------------
        buyable = False
        ' The reset matters because this check uses a different cap; otherwise a result left by a
        ' call to the other checks could carry over.
        build_final_cost = 0
        discount1 = 0
        discount2 = 0
        'Initialize------------------------------------------------

        If current_player = 2 Then
            check_for_building3(buildingnumber)
            If buildings_available_array(avail_index) = 0 Or found_building = True Then
                buyable = False
            Else
                buyable = True
            End If
            If buyable = True Then

                If current_role_chooser = 2 Then
                    discount1 = 1
                Else
                    discount1 = 0
                End If

                ' Quarries 0 to 3 map to themselves, and 4 or more map to 4. Example: base 10,
                ' role chooser, 6 quarries gives 10 - 1 - 4 = 5.
                If num_manned_quarries_p2 >= 4 Then
                    discount2 = 4
                End If
                If num_manned_quarries_p2 = 3 Then
                    discount2 = 3
                End If
                If num_manned_quarries_p2 = 2 Then
                    discount2 = 2
                End If

                If num_manned_quarries_p2 = 1 Then
                    discount2 = 1
                End If

                If num_manned_quarries_p2 = 0 Then
                    discount2 = 0
                End If

                ' With up to 5 off in total, any building with a base of 5 or less can come out
                ' free for a chooser with 4 quarries.
                If buildbasecost - discount1 - discount2 < 0 Then
                    build_final_cost = 0
                Else
                    build_final_cost = buildbasecost - discount1 - discount2
                End If

                ' The final answer for player 2 comes from comparing gold with the already floored
                ' price.
                If gold_p2 >= build_final_cost Then
                    buyable = True
                Else
                    buyable = False
                End If

            End If


        End If

        If current_player = 3 Then
            check_for_building3(buildingnumber)
            If buildings_available_array(avail_index) = 0 Or found_building = True Then
                buyable = False
            Else
                buyable = True
            End If
            If buyable = True Then

                If current_role_chooser = 3 Then
                    discount1 = 1
                Else
                    discount1 = 0
                End If

                ' This is player 3's quarry discount, capped at 4.
                If num_manned_quarries_p3 >= 4 Then
                    discount2 = 4
                End If
                If num_manned_quarries_p3 = 3 Then
                    discount2 = 3
                End If
                If num_manned_quarries_p3 = 2 Then
                    discount2 = 2
                End If

                If num_manned_quarries_p3 = 1 Then
                    discount2 = 1
                End If

                If num_manned_quarries_p3 = 0 Then
                    discount2 = 0
                End If

                If buildbasecost - discount1 - discount2 < 0 Then
                    build_final_cost = 0
                Else
                    build_final_cost = buildbasecost - discount1 - discount2
                End If

                If gold_p3 >= build_final_cost Then
                    buyable = True
                Else
                    buyable = False
                End If

            End If


        End If

        If current_player = 4 Then
            check_for_building3(buildingnumber)
            If buildings_available_array(avail_index) = 0 Or found_building = True Then
                buyable = False
            Else
                buyable = True
            End If
            If buyable = True Then

                If current_role_chooser = 4 Then
                    discount1 = 1
                Else
                    discount1 = 0
                End If

                ' This is player 4's quarry discount, capped at 4.
                If num_manned_quarries_p4 >= 4 Then
                    discount2 = 4
                End If
                If num_manned_quarries_p4 = 3 Then
                    discount2 = 3
                End If
                If num_manned_quarries_p4 = 2 Then
                    discount2 = 2
                End If

                If num_manned_quarries_p4 = 1 Then
                    discount2 = 1
                End If

                If num_manned_quarries_p4 = 0 Then
                    discount2 = 0
                End If

                If buildbasecost - discount1 - discount2 < 0 Then
                    build_final_cost = 0
                Else
                    build_final_cost = buildbasecost - discount1 - discount2
                End If

                If gold_p4 >= build_final_cost Then
                    buyable = True
                Else
                    buyable = False
                End If

            End If


        End If

        If current_player = 5 Then
            check_for_building3(buildingnumber)
            If buildings_available_array(avail_index) = 0 Or found_building = True Then
                buyable = False
            Else
                buyable = True
            End If
            If buyable = True Then

                If current_role_chooser = 5 Then
                    discount1 = 1
                Else
                    discount1 = 0
                End If

                ' This is player 5's quarry discount, capped at 4.
                If num_manned_quarries_p5 >= 4 Then
                    discount2 = 4
                End If
                If num_manned_quarries_p5 = 3 Then
                    discount2 = 3
                End If
                If num_manned_quarries_p5 = 2 Then
                    discount2 = 2
                End If

                If num_manned_quarries_p5 = 1 Then
                    discount2 = 1
                End If

                If num_manned_quarries_p5 = 0 Then
                    discount2 = 0
                End If

                If buildbasecost - discount1 - discount2 < 0 Then
                    build_final_cost = 0
                Else
                    build_final_cost = buildbasecost - discount1 - discount2
                End If

                ' buyable ends True only when all three gates pass for player 5.
                If gold_p5 >= build_final_cost Then
                    buyable = True
                Else
                    buyable = False
                End If

            End If


        End If

    End Sub


    Public Sub distribute_new_colonists()

        ' counter1 is a shared field rather than a local, so this sub overwrites whatever value it
        ' held; its first use is to clear this turn's tally.
        counter1 = 0
        counter1 = 0
        ' Do...Loop Until tests after the body, so indexes 0 through 5 are cleared. Only the
        ' per-turn tally is reset here; idle_colonists_array and colonists_array keep their
        ' running totals.
        Do
            idle_colonists_this_turn_array(counter1) = 0

            counter1 = counter1 + 1
        Loop Until counter1 > 5
        ' Every row gets its name, and every mayor marker is hidden first, so only the current
        ' role chooser's marker shows below, whatever stayed visible from the last showing.
        mayor1_form.p1_name_label.Text = p1_name
        mayor1_form.p2_name_label.Text = p2_name
        mayor1_form.p3_name_label.Text = p3_name
        mayor1_form.p4_name_label.Text = p4_name
        mayor1_form.p5_name_label.Text = p5_name
        mayor1_form.p1_mayor_label.Visible = False
        mayor1_form.p2_mayor_label.Visible = False
        mayor1_form.p3_mayor_label.Visible = False
        mayor1_form.p4_mayor_label.Visible = False
        mayor1_form.p5_mayor_label.Visible = False

        ' The role chooser takes one extra colonist from the bank when the bank has any. It is
        ' added to this turn's tally, the idle count and the overall count alike, so the three
        ' stay in step. With an empty bank the chooser gets no bonus.
        If current_role_chooser = 1 Then
            mayor1_form.p1_mayor_label.Visible = True
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                idle_colonists_this_turn_array(1) = idle_colonists_this_turn_array(1) + 1
                idle_colonists_array(1) = idle_colonists_array(1) + 1
                colonists_array(1) = colonists_array(1) + 1
            End If

        End If

        If current_role_chooser = 2 Then
            mayor1_form.p2_mayor_label.Visible = True
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                idle_colonists_this_turn_array(2) = idle_colonists_this_turn_array(2) + 1
                idle_colonists_array(2) = idle_colonists_array(2) + 1
                colonists_array(2) = colonists_array(2) + 1
            End If

        End If

        If current_role_chooser = 3 Then
            mayor1_form.p3_mayor_label.Visible = True
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                idle_colonists_this_turn_array(3) = idle_colonists_this_turn_array(3) + 1
                idle_colonists_array(3) = idle_colonists_array(3) + 1
                colonists_array(3) = colonists_array(3) + 1
            End If

        End If

        If current_role_chooser = 4 Then
            mayor1_form.p4_mayor_label.Visible = True
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                idle_colonists_this_turn_array(4) = idle_colonists_this_turn_array(4) + 1
                idle_colonists_array(4) = idle_colonists_array(4) + 1
                colonists_array(4) = colonists_array(4) + 1
            End If

        End If

        If current_role_chooser = 5 Then
            mayor1_form.p5_mayor_label.Visible = True
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                idle_colonists_this_turn_array(5) = idle_colonists_this_turn_array(5) + 1
                idle_colonists_array(5) = idle_colonists_array(5) + 1
                colonists_array(5) = colonists_array(5) + 1
            End If

        End If

        ' Ship colonists are dealt one at a time, starting with current_player rather than with
        ' the role chooser.
        counter1 = current_player

        ' Each pass gives one ship colonist to counter1's player and lowers the ship count by one.
        ' A ship count of 0 skips the loop entirely.
        Do While colonists_ship_num <> 0
            idle_colonists_this_turn_array(counter1) = idle_colonists_this_turn_array(counter1) + 1
            idle_colonists_array(counter1) = idle_colonists_array(counter1) + 1
            colonists_array(counter1) = colonists_array(counter1) + 1
            colonists_ship_num = colonists_ship_num - 1
            ' A 9 in player_order_array one past the current index marks the end of the roster, so
            ' dealing wraps back to player 1. Example: three players with 9 at index 4, a ship of
            ' 5, starting at player 2: players 2, 3, 1, 2, 3 receive one each, giving totals of 1,
            ' 2 and 2 for players 1 to 3.
            If player_order_array(counter1 + 1) = 9 Then  'end of roster reached
                counter1 = 1
            Else
                counter1 = counter1 + 1
            End If
        Loop
        ' These totals include the chooser's bank colonist as well as the ship colonists, since
        ' both were added to idle_colonists_this_turn_array.
        mayor1_form.p1_total_label.Text = idle_colonists_this_turn_array(1)
        mayor1_form.p2_total_label.Text = idle_colonists_this_turn_array(2)
        mayor1_form.p3_total_label.Text = idle_colonists_this_turn_array(3)
        mayor1_form.p4_total_label.Text = idle_colonists_this_turn_array(4)
        mayor1_form.p5_total_label.Text = idle_colonists_this_turn_array(5)

        ' Rows for seats beyond number_of_players are hidden. Nothing in this sub makes a row
        ' visible again, so that depends on code outside it.
        If number_of_players = 3 Then
            mayor1_form.p4_name_label.Visible = False
            mayor1_form.p4_total_label.Visible = False
            mayor1_form.p5_name_label.Visible = False
            mayor1_form.p5_total_label.Visible = False
        End If

        If number_of_players = 4 Then
            mayor1_form.p5_name_label.Visible = False
            mayor1_form.p5_total_label.Visible = False
        End If
        If number_of_players = 5 Then

        End If
        ' Labels are refreshed before the dialog opens. ShowDialog is modal, so this sub returns
        ' only after mayor1_form is closed.
        update_all_labels()
        mayor1_form.ShowDialog()

    End Sub

End Class
