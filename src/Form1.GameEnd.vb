' Handles end-of-game scoring on the main form, plus the counting and random helpers that the turn
' logic relies on. game_over_routine stops play and sets which score_form group boxes are visible.
' It then calls figure_out_winner, which works out each player's tie-breaker and VP total and
' moves the leaders' boxes into the top row, and finally fills the labels and writes the results
' to the writer sw before closing it. score_summary shows the same figures modally mid-game
' without ranking anyone. update_num_buildings and update_num_plantations recount board arrays and
' set flags that check_for_game_end_triggered announces at most once. Every loop shares the field
' counter1 as its index, so each one resets it before use.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '*************************************************************************************
    '                    FIGURE WINNER'S IDENTITY
    Sub figure_out_winner()

        ' All five name labels are filled whatever the player count; the boxes of unused players
        ' are hidden by the caller, so their text is never seen.
        score_form.p1_name_label.Text = p1_name
        score_form.p2_name_label.Text = p2_name
        score_form.p3_name_label.Text = p3_name
        score_form.p4_name_label.Text = p4_name
        score_form.p5_name_label.Text = p5_name

        'Tie-breaker system
        'The tie-breaker system involves the inclusion of points for goods and doubloons
        'Doubloons are worth 1 point because you spend 1 for each VP chip you buy
        'The scores are only considered if two or more players end up with the same VP total

        p1_tiebreaker = gold_p1

        ' The tie-breaker is gold plus the first five entries of the goods array, so each goods
        ' array needs at least five elements. Example: gold 3 and goods {1,0,2,0,1} give a
        ' tie-breaker of 7.
        counter1 = 0
        Do
            p1_tiebreaker = p1_tiebreaker + goods_p1_array(counter1)
            counter1 = counter1 + 1

        Loop Until counter1 = 5

        p2_tiebreaker = gold_p2
        counter1 = 0
        Do
            p2_tiebreaker = p2_tiebreaker + goods_p2_array(counter1)
            counter1 = counter1 + 1
        Loop Until counter1 = 5

        p3_tiebreaker = gold_p3
        counter1 = 0
        Do
            p3_tiebreaker = p3_tiebreaker + goods_p3_array(counter1)
            counter1 = counter1 + 1
        Loop Until counter1 = 5

        p4_tiebreaker = gold_p4
        counter1 = 0
        Do
            p4_tiebreaker = p4_tiebreaker + goods_p4_array(counter1)
            counter1 = counter1 + 1
        Loop Until counter1 = 5

        p5_tiebreaker = gold_p5
        counter1 = 0
        Do
            p5_tiebreaker = p5_tiebreaker + goods_p5_array(counter1)
            counter1 = counter1 + 1
        Loop Until counter1 = 5

        ' The total is VP chips plus building VP; the tie-breaker sums above are only compared
        ' when two of these totals are equal.
        p1_total_score = vpchips_p1 + vp_buildings_p1
        p2_total_score = vpchips_p2 + vp_buildings_p2
        p3_total_score = vpchips_p3 + vp_buildings_p3
        p4_total_score = vpchips_p4 + vp_buildings_p4
        p5_total_score = vpchips_p5 + vp_buildings_p5

        ' Player 1 is the starting leader, and its box starts in the top row. Each later player is
        ' compared in turn against whoever leads at that point.
        current_best_score = p1_total_score
        current_best_tiebreaker = p1_tiebreaker
        current_winner = "p1"

        'make sure the starting slide shows properly
        score_form.GroupBox1.Location = New Point(72, 8)
        ' Layout rule: boxes at y=8 form the top row for the current leaders, and y=104 pushes a
        ' box down. A strictly higher total, or an equal total with a higher tie-breaker, drops
        ' every earlier box and puts this player alone on top.
        If p2_total_score > current_best_score Or (p2_total_score = current_best_score And p2_tiebreaker > current_best_tiebreaker) Then
            current_best_score = p2_total_score
            current_best_tiebreaker = p2_tiebreaker
            current_winner = "p2"
            ' Each player keeps a fixed column, with x stepping by 144 from 72 to 648; only the y
            ' value changes to show rank.
            score_form.GroupBox1.Location = New Point(72, 104)
            score_form.GroupBox2.Location = New Point(216, 8)
        End If
        ' This check also fires right after the block above has just set this player as leader,
        ' which only re-places the same box. On an equal total and equal tie-breaker the box joins
        ' the top row, and current_winner stays with the earlier player.
        If p2_total_score = current_best_score And p2_tiebreaker = current_best_tiebreaker Then
            score_form.GroupBox2.Location = New Point(216, 8)
        End If
        ' A new sole leader drops every earlier box, including any that had tied for the top
        ' earlier, so only boxes that match the final best score and tie-breaker stay at y=8.
        If p3_total_score > current_best_score Or (p3_total_score = current_best_score And p3_tiebreaker > current_best_tiebreaker) Then
            current_best_score = p3_total_score
            current_best_tiebreaker = p3_tiebreaker
            current_winner = "p3"
            score_form.GroupBox1.Location = New Point(72, 104)
            score_form.GroupBox2.Location = New Point(216, 104)
            score_form.GroupBox3.Location = New Point(360, 8)
        End If
        ' Example: totals 30, 35, 35 with equal tie-breakers. p2 beats 30, so box 1 drops and box 2
        ' rises. p3 equals 35 and joins box 2 on top, while current_winner stays "p2".
        If p3_total_score = current_best_score And p3_tiebreaker = current_best_tiebreaker Then
            score_form.GroupBox3.Location = New Point(360, 8)
        End If
        ' Box 4 is hidden by game_over_routine in a three-player game, so its position only shows
        ' with four or five players.
        If p4_total_score > current_best_score Or (p4_total_score = current_best_score And p4_tiebreaker > current_best_tiebreaker) Then
            current_best_score = p4_total_score
            current_best_tiebreaker = p4_tiebreaker
            current_winner = "p4"
            score_form.GroupBox1.Location = New Point(72, 104)
            score_form.GroupBox2.Location = New Point(216, 104)
            score_form.GroupBox3.Location = New Point(360, 104)
            score_form.groupbox4.Location = New Point(504, 8)
        End If
        If p4_total_score = current_best_score And p4_tiebreaker = current_best_tiebreaker Then
            score_form.groupbox4.Location = New Point(504, 8)
        End If
        ' After this last check, current_winner holds the first player, in seat order, who reached
        ' the final best total and tie-breaker.
        If p5_total_score > current_best_score Or (p5_total_score = current_best_score And p5_tiebreaker > current_best_tiebreaker) Then
            current_best_score = p5_total_score
            current_best_tiebreaker = p5_tiebreaker
            current_winner = "p5"
            score_form.GroupBox1.Location = New Point(72, 104)
            score_form.GroupBox2.Location = New Point(216, 104)
            score_form.GroupBox3.Location = New Point(360, 104)
            score_form.groupbox4.Location = New Point(504, 104)
            score_form.groupbox5.Location = New Point(648, 8)
        End If
        If p5_total_score = current_best_score And p5_tiebreaker = current_best_tiebreaker Then
            score_form.groupbox5.Location = New Point(648, 8)
        End If

    End Sub
    '*************************************************************************************
    '              WHAT HAPPENS WHEN ALL PLAYER STATES ARE FALSE
    Sub game_over_routine()
        ' Hiding the next-turn button and clearing every round flag stops the game from moving on
        ' to another role phase once scoring begins.
        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        settler_round = False
        mayor_round = False
        builder_round = False
        craftsman_round = False
        trader_round = False
        captain_round = False
        prospector1_round = False
        prospector2_round = False
        ' The main form's labels are refreshed before the score window is built, so both show the
        ' same final state.
        update_all_labels()

        ' All boxes are made visible first and then narrowed by player count. A count other than
        ' 3, 4 or 5 leaves all five boxes visible.
        score_form.GroupBox1.Visible = True
        score_form.GroupBox2.Visible = True
        score_form.GroupBox3.Visible = True
        score_form.groupbox4.Visible = True
        score_form.groupbox5.Visible = True
        score_form.Text = "GAME OVER"
        If number_of_players = 3 Then
            score_form.groupbox4.Visible = False
            score_form.groupbox5.Visible = False
        End If
        If number_of_players = 4 Then
            score_form.groupbox4.Visible = True
            score_form.groupbox5.Visible = False
        End If
        If number_of_players = 5 Then
            score_form.groupbox4.Visible = True
            score_form.groupbox5.Visible = True
        End If

        ' This must run before the labels below are filled, because it computes the p1_tiebreaker
        ' to p5_tiebreaker values that they display and log.
        figure_out_winner()

        ' Numbers are assigned straight to Text, which relies on Visual Basic's implicit
        ' conversion to string.
        score_form.p1_vp_total_label.Text = vpchips_p1 + vp_buildings_p1
        score_form.p1_vp_chips_label.Text = vpchips_p1
        score_form.p1_vp_buildings_label.Text = vp_buildings_p1
        score_form.p1_tie_breaker_label.Text = p1_tiebreaker

        ' Str puts a leading space before a non-negative number, so Str(12) is " 12" and the line
        ' reads "Player1 VP Total:  12".
        sw.WriteLine("------------------------------------------------------")
        sw.WriteLine("--------------------GAME OVER-------------------------")
        sw.WriteLine("------------------------------------------------------")
        sw.WriteLine("Player1 VP Total: " & Str(vpchips_p1 + vp_buildings_p1))
        sw.WriteLine("Player1 VP Chips: " & Str(vpchips_p1))
        sw.WriteLine("Player1 VP Buildings: " & Str(vp_buildings_p1))
        sw.WriteLine("Player1 Goods/Doubloons: " & Str(p1_tiebreaker))

        score_form.p2_vp_total_label.Text = vpchips_p2 + vp_buildings_p2
        score_form.p2_vp_chips_label.Text = vpchips_p2
        score_form.p2_vp_buildings_label.Text = vp_buildings_p2
        score_form.p2_tie_breaker_label.Text = p2_tiebreaker
        sw.WriteLine("------------------------------------------------------")
        sw.WriteLine("Player2 VP Total: " & Str(vpchips_p2 + vp_buildings_p2))
        sw.WriteLine("Player2 VP Chips: " & Str(vpchips_p2))
        sw.WriteLine("Player2 VP Buildings: " & Str(vp_buildings_p2))
        sw.WriteLine("Player2 Goods/Doubloons: " & Str(p2_tiebreaker))

        score_form.p3_vp_total_label.Text = vpchips_p3 + vp_buildings_p3
        score_form.p3_vp_chips_label.Text = vpchips_p3
        score_form.p3_vp_buildings_label.Text = vp_buildings_p3
        score_form.p3_tie_breaker_label.Text = p3_tiebreaker
        sw.WriteLine("------------------------------------------------------")
        sw.WriteLine("Player3 VP Total: " & Str(vpchips_p3 + vp_buildings_p3))
        sw.WriteLine("Player3 VP Chips: " & Str(vpchips_p3))
        sw.WriteLine("Player3 VP Buildings: " & Str(vp_buildings_p3))
        sw.WriteLine("Player3 Goods/Doubloons: " & Str(p3_tiebreaker))

        ' Players 4 and 5 are only shown and logged when they are in the game; in smaller games
        ' their labels keep whatever text they already had.
        If number_of_players >= 4 Then
            score_form.p4_vp_total_label.Text = vpchips_p4 + vp_buildings_p4
            score_form.p4_vp_chips_label.Text = vpchips_p4
            score_form.p4_vp_buildings_label.Text = vp_buildings_p4
            score_form.p4_tie_breaker_label.Text = p4_tiebreaker
            sw.WriteLine("------------------------------------------------------")
            sw.WriteLine("Player4 VP Total: " & Str(vpchips_p4 + vp_buildings_p4))
            sw.WriteLine("Player4 VP Chips: " & Str(vpchips_p4))
            sw.WriteLine("Player4 VP Buildings: " & Str(vp_buildings_p4))
            sw.WriteLine("Player4 Goods/Doubloons: " & Str(p4_tiebreaker))
        End If
        If number_of_players = 5 Then
            score_form.p5_vp_total_label.Text = vpchips_p5 + vp_buildings_p5
            score_form.p5_vp_chips_label.Text = vpchips_p5
            score_form.p5_vp_buildings_label.Text = vp_buildings_p5
            score_form.p5_tie_breaker_label.Text = p5_tiebreaker
            sw.WriteLine("------------------------------------------------------")
            sw.WriteLine("Player5 VP Total: " & Str(vpchips_p5 + vp_buildings_p5))
            sw.WriteLine("Player5 VP Chips: " & Str(vpchips_p5))
            sw.WriteLine("Player5 VP Buildings: " & Str(vp_buildings_p5))
            sw.WriteLine("Player5 Goods/Doubloons: " & Str(p5_tiebreaker))
        End If

        sw.WriteLine("************************************************************")
        ' Show is modeless, so this routine goes on at once and closes sw right away. This close
        ' ends the log, so it has to stay after every write above.
        score_form.Show()
        sw.Close()
    End Sub
    '*************************************************************************************
    '                      BUTTON ON RIGHT-SIDE PANEL TIED TO CORRECT WINDOW
    Sub score_summary()
        ' This mid-game summary works out tie-breakers from current gold and goods itself, because
        ' figure_out_winner may not have run yet. It does not rank players or move boxes.
        update_all_labels()
        If number_of_players = 3 Then
            score_form.groupbox4.Visible = False
            score_form.groupbox5.Visible = False
        End If
        If number_of_players = 4 Then
            score_form.groupbox4.Visible = True
            score_form.groupbox5.Visible = False
        End If
        If number_of_players = 5 Then
            score_form.groupbox4.Visible = True
            score_form.groupbox5.Visible = True
        End If

        ' The tie-breaker field is overwritten here, so figure_out_winner and this routine each
        ' leave it matching the state at the moment they ran.
        p1_tiebreaker = gold_p1  'Resets tiebreaker score and then adds current goods
        counter1 = 0
        Do
            p1_tiebreaker = p1_tiebreaker + goods_p1_array(counter1)
            counter1 = counter1 + 1
        Loop Until counter1 = 5
        score_form.p1_vp_total_label.Text = vpchips_p1 + vp_buildings_p1
        score_form.p1_vp_chips_label.Text = vpchips_p1
        score_form.p1_vp_buildings_label.Text = vp_buildings_p1
        score_form.p1_tie_breaker_label.Text = p1_tiebreaker

        p2_tiebreaker = gold_p2
        counter1 = 0
        Do
            p2_tiebreaker = p2_tiebreaker + goods_p2_array(counter1)
            counter1 = counter1 + 1
        Loop Until counter1 = 5
        score_form.p2_vp_total_label.Text = vpchips_p2 + vp_buildings_p2
        score_form.p2_vp_chips_label.Text = vpchips_p2
        score_form.p2_vp_buildings_label.Text = vp_buildings_p2
        score_form.p2_tie_breaker_label.Text = p2_tiebreaker

        p3_tiebreaker = gold_p3
        counter1 = 0
        Do
            p3_tiebreaker = p3_tiebreaker + goods_p3_array(counter1)
            counter1 = counter1 + 1
        Loop Until counter1 = 5
        score_form.p3_vp_total_label.Text = vpchips_p3 + vp_buildings_p3
        score_form.p3_vp_chips_label.Text = vpchips_p3
        score_form.p3_vp_buildings_label.Text = vp_buildings_p3
        score_form.p3_tie_breaker_label.Text = p3_tiebreaker

        ' Players 4 and 5 are computed and labelled even in smaller games; their boxes were hidden
        ' above, so these values are not shown.
        p4_tiebreaker = gold_p4
        counter1 = 0
        Do
            p4_tiebreaker = p4_tiebreaker + goods_p4_array(counter1)
            counter1 = counter1 + 1
        Loop Until counter1 = 5
        score_form.p4_vp_total_label.Text = vpchips_p4 + vp_buildings_p4
        score_form.p4_vp_chips_label.Text = vpchips_p4
        score_form.p4_vp_buildings_label.Text = vp_buildings_p4
        score_form.p4_tie_breaker_label.Text = p4_tiebreaker

        p5_tiebreaker = gold_p5
        counter1 = 0
        Do
            p5_tiebreaker = p5_tiebreaker + goods_p5_array(counter1)
            counter1 = counter1 + 1
        Loop Until counter1 = 5
        score_form.p5_vp_total_label.Text = vpchips_p5 + vp_buildings_p5
        score_form.p5_vp_chips_label.Text = vpchips_p5
        score_form.p5_vp_buildings_label.Text = vp_buildings_p5
        score_form.p5_tie_breaker_label.Text = p5_tiebreaker

        ' ShowDialog blocks until the window is closed, unlike the modeless Show used at game end.
        score_form.ShowDialog()

    End Sub


    '*************************************************************************************
    '                    END OF GAME HELPER FUNCTIONS
    '*************************************************************************************
    Sub check_for_game_end_triggered()
        ' end_announced blocks every announcement once any one has been made. Within a single
        ' call, though, each condition is checked on its own, so several messages can appear
        ' together before the flag stops later calls.
        If end_announced = False Then
            If game_end_triggered_buildings = True Then
                ' Twelve matches the count built by update_num_buildings, where a building in the
                ' larger slots counts as two.
                If num_buildings_p1 = 12 Then
                    infobox_nopic(p1_name & " has occupied all building spots. The game end has been triggered.")
                    end_announced = True
                End If
                If num_buildings_p2 = 12 Then
                    infobox_nopic(p2_name & " has occupied all building spots. The game end has been triggered.")
                    end_announced = True
                End If
                If num_buildings_p3 = 12 Then
                    infobox_nopic(p3_name & " has occupied all building spots. The game end has been triggered.")
                    end_announced = True
                End If
                If num_buildings_p4 = 12 Then
                    infobox_nopic(p4_name & " has occupied all building spots. The game end has been triggered.")
                    end_announced = True
                End If
                If num_buildings_p5 = 12 Then
                    infobox_nopic(p5_name & " has occupied all building spots. The game end has been triggered.")
                    end_announced = True
                End If
            End If
            If game_end_triggered_victorypoints = True Then
                ' This message says VP keep being handed out after the bank runs dry, which is how
                ' vp_bank_num can drop below zero.
                infobox_nopic("The last Victory Point has been handed out. Victory Points will continue to be handed out, but the game end has been triggered.")
                end_announced = True
            End If
            If game_end_triggered_colonists = True Then
                infobox_nopic("The colonist ship could not be fully refilled. The game end has been triggered.")
                end_announced = True
            End If
        End If
        ' A negative bank is shown as 0. For example, -3 displays 0, while 5 displays 5.
        If vp_bank_num < 0 Then
            vpremain_label.Text = 0
        Else
            vpremain_label.Text = vp_bank_num
        End If

    End Sub
    '*************************************************************************************
    '                   THIS HAS BEEN ADDED TO TAKE CARE OF BUILDINGS LARGER THAN 1 BOX
    'All the update_num_buildings code has to update any labels that needs to change that
    'is not automatically changed by returns in the building, plantation, etc. code.
    '********************************************************************************************

    Sub update_num_buildings()
        'this section counts how many built on the board
        num_buildings_p1 = 0
        ' Slots 0 to 11 each add 1 and slots 12 to 19 each add 2, and entries equal to 0 or 999
        ' are skipped. Example: three filled small slots plus one filled slot from 12 to 19 give 3
        ' + 2 = 5.
        counter1 = 0

        counter1 = 0
        Do
            If buildings_p1_array(counter1) <> 0 And buildings_p1_array(counter1) <> 999 Then
                num_buildings_p1 = num_buildings_p1 + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        ' The second loop goes on from index 12 and stops after 19, so every buildings array needs
        ' at least 20 elements.
        counter1 = 12

        Do
            If buildings_p1_array(counter1) <> 0 And buildings_p1_array(counter1) <> 999 Then
                num_buildings_p1 = num_buildings_p1 + 2
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 20

        '***************************************

        counter1 = 0
        num_buildings_p2 = 0
        counter1 = 0
        Do
            If buildings_p2_array(counter1) <> 0 And buildings_p2_array(counter1) <> 999 Then
                num_buildings_p2 = num_buildings_p2 + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        counter1 = 12
        Do
            If buildings_p2_array(counter1) <> 0 And buildings_p2_array(counter1) <> 999 Then
                num_buildings_p2 = num_buildings_p2 + 2
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 20

        '***************************************************************************

        counter1 = 0
        num_buildings_p3 = 0
        counter1 = 0
        Do
            If buildings_p3_array(counter1) <> 0 And buildings_p3_array(counter1) <> 999 Then
                num_buildings_p3 = num_buildings_p3 + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        counter1 = 12
        Do
            If buildings_p3_array(counter1) <> 0 And buildings_p3_array(counter1) <> 999 Then
                num_buildings_p3 = num_buildings_p3 + 2
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 20

        '*************************************************************************************

        counter1 = 0
        num_buildings_p4 = 0
        counter1 = 0
        Do
            If buildings_p4_array(counter1) <> 0 And buildings_p4_array(counter1) <> 999 Then
                num_buildings_p4 = num_buildings_p4 + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        counter1 = 12
        Do
            If buildings_p4_array(counter1) <> 0 And buildings_p4_array(counter1) <> 999 Then
                num_buildings_p4 = num_buildings_p4 + 2
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 20
        '******************************************************************************************
        counter1 = 0
        num_buildings_p5 = 0
        counter1 = 0
        Do
            If buildings_p5_array(counter1) <> 0 And buildings_p5_array(counter1) <> 999 Then
                num_buildings_p5 = num_buildings_p5 + 1
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        counter1 = 12
        Do
            If buildings_p5_array(counter1) <> 0 And buildings_p5_array(counter1) <> 999 Then
                num_buildings_p5 = num_buildings_p5 + 2
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 20

        ' The flag is only ever set to True here and never cleared in this routine. It needs a
        ' count of exactly 12, so a player whose count jumps past 12 does not set it.
        If num_buildings_p1 = 12 Or num_buildings_p2 = 12 Or num_buildings_p3 = 12 Or _
        num_buildings_p4 = 12 Or num_buildings_p5 = 12 Then
            game_end_triggered_buildings = True
        End If

        ' The alerts run only after all five counts and the end flag have been refreshed.
        verification_alerts()
    End Sub
    '*************************************************************************************
    '                   THIS HAS BEEN ADDED TO FIND OUT HOW MANY PLANTATIONS EXIST
    '*************************************************************************************
    Sub update_num_plantations()
        counter1 = 0
        counter3 = plantations_p1_array(counter1)
        num_plantations_p1 = 0
        num_quarries_p1 = 0
        ' Every nonzero entry among the twelve slots counts as a plantation; entries equal to 60
        ' or 61 also count as quarries, so quarries are included in the plantation count too.
        ' Example: {5,60,0,…} gives 2 plantations and 1 quarry.
        counter1 = 0
        Do
            If plantations_p1_array(counter1) <> 0 Then
                num_plantations_p1 = num_plantations_p1 + 1
                If plantations_p1_array(counter1) = 60 Or plantations_p1_array(counter1) = 61 Then
                    num_quarries_p1 = num_quarries_p1 + 1
                End If
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12
        counter1 = 0
        num_plantations_p2 = 0
        num_quarries_p2 = 0
        counter1 = 0
        Do
            If plantations_p2_array(counter1) <> 0 Then
                num_plantations_p2 = num_plantations_p2 + 1
                If plantations_p2_array(counter1) = 60 Or plantations_p2_array(counter1) = 61 Then
                    num_quarries_p2 = num_quarries_p2 + 1
                End If
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12
        counter1 = 0
        num_plantations_p3 = 0
        num_quarries_p3 = 0
        counter1 = 0
        Do
            If plantations_p3_array(counter1) <> 0 Then
                num_plantations_p3 = num_plantations_p3 + 1
                If plantations_p3_array(counter1) = 60 Or plantations_p3_array(counter1) = 61 Then
                    num_quarries_p3 = num_quarries_p3 + 1
                End If
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12
        counter1 = 0
        num_plantations_p4 = 0
        num_quarries_p4 = 0
        counter1 = 0
        Do
            If plantations_p4_array(counter1) <> 0 Then
                num_plantations_p4 = num_plantations_p4 + 1
                If plantations_p4_array(counter1) = 60 Or plantations_p4_array(counter1) = 61 Then
                    num_quarries_p4 = num_quarries_p4 + 1
                End If
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12
        counter1 = 0
        num_plantations_p5 = 0
        num_quarries_p5 = 0
        counter1 = 0
        Do
            If plantations_p5_array(counter1) <> 0 Then
                num_plantations_p5 = num_plantations_p5 + 1
                If plantations_p5_array(counter1) = 60 Or plantations_p5_array(counter1) = 61 Then
                    num_quarries_p5 = num_quarries_p5 + 1
                End If
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 12

        ' As in update_num_buildings, the alerts run after all five players' counts are refreshed.
        verification_alerts()
    End Sub
    '*****************************************************************
    '                    RANDOM PROCESSES
    '*****************************************************************
    Public Sub generate_random1(ByVal low_rand, ByVal high_rand)
        ' Rnd returns a value from 0 up to but not including 1, so Int((high_rand + 1) * Rnd())
        ' gives 0 to high_rand. Draws below low_rand are rejected and redrawn, and the result is
        ' left in the field random1. Example: low 2, high 4 draws 0 to 4 and retries on 0 or 1.
        ' low_rand must not be greater than high_rand, or no draw can pass.
        rand_finished = False
        Do Until rand_finished = True
            Randomize()
            random1 = Int((high_rand + 1) * Rnd() + 0)
            If random1 >= low_rand And random1 <= high_rand Then
                rand_finished = True
            End If
        Loop
    End Sub
    '**************************************************************
    '          CHANCE OF ROLL OF DIE BEING LESS THAN NUM
    '
    Public Sub chance_of_action(ByVal percent_chance)

        'generate roll of die
        Randomize()
        ' random1 is 0 to 99, so chance is True with odds of percent_chance in 100. Example: 30
        ' passes on 0 to 29, which is 30 of the 100 values. A value of 0 never passes, and 100 or
        ' more always passes.
        random1 = Int(100 * Rnd() + 0)
        'chance of being less than
        If random1 < percent_chance Then
            chance = True
        Else
            chance = False
        End If
    End Sub
    '****************************************************************
    '                   SUBROUTINE FOR DISPLAYING MESSAGES
    '***************************************************************
    Public Sub infobox(ByVal infotext1, ByVal infotext2)

        ' Both labels are set before the dialog opens, and ShowDialog keeps the caller waiting
        ' until the message is closed.
        info_form.info_label1.Text = infotext1
        info_form.info_label2.Text = infotext2
        info_form.ShowDialog()

    End Sub
    '*********************************************************************************************************************************

End Class
