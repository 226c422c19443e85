''' <summary>
''' Form1's game end, score window and menu actions are driven inside Play.Run: each test sets
''' Form1's fields directly, calls a routine or clicks a menu item, board control or button, and
''' then checks labels, window visibility and positions, the dialog texts collected in p.seen, and
''' the prlog.txt log. The NewGame helper puts the player count on the setup form before Game &gt;
''' New, so the board starts with that many seats. Dialogs shown along the way are answered from
''' what a test queues with p.Answer.
''' </summary>
Public Class GameEndAndMenuTests

    Private Shared Sub NewGame(ByVal p As Play, ByVal players As Integer)
        p.Start()
        p.game.setup_form.num_players_updown.Value = players
        p.game.menu_game_new.PerformClick()
    End Sub

    <Fact>
    Public Sub Last_VP_chip_ends_the_game_at_the_governor_change_and_fills_the_score_window()
        Play.Run(Sub(p)
                     NewGame(p, 4)
                     Dim g As PuertoRico.Form1 = p.game
                     g.vpchips_p1 = 7
                     ' Player 2: manned Guild Hall over cells 0-1, a Small Indigo Plant and an
                     ' Indigo Plant: 4 + 1 + 2 building points, Guild Hall bonus 1 + 2.
                     g.buildings_p2_array(12) = 411
                     ' 999 marks the cells the Guild Hall in spot 12 covers: cells 0 and 1 and the
                     ' column's other spot, 13.
                     g.buildings_p2_array(0) = 999
                     g.buildings_p2_array(1) = 999
                     g.buildings_p2_array(13) = 999
                     g.buildings_p2_array(2) = 111
                     g.buildings_p2_array(3) = 211
                     ' Player 2's total, traced: 10 chips + 7 building points + 3 Guild Hall bonus
                     ' = 20, with the buildings label showing 7 + 3 = 10; the tie breaker 5 is 3
                     ' doubloons plus the 2 goods in goods_p2_array(1).
                     g.vpchips_p2 = 10
                     g.gold_p2 = 3
                     g.goods_p2_array(1) = 2
                     ' Players 3 and 4 (15 and 12) stay below 20, so player 2 alone leads.
                     g.vpchips_p3 = 15
                     g.vpchips_p4 = 12
                     g.current_player = 1
                     g.p1_num_shipped = 3
                     ' Three chips left in the bank and three shipped by player 1 use up the bank,
                     ' which brings the end-triggered message asserted below while the score
                     ' window is still hidden.
                     g.vp_bank_num = 3
                     g.update_vp_bank_num_via_shipping()
                     Assert.False(g.score_form.Visible)
                     ' A governor change with no new role chooser pending sends next_turn_routine
                     ' to the point where the triggered end is acted on and the score window
                     ' opens.
                     g.new_role_chooser = False
                     g.new_governor = True
                     g.next_turn_routine()

                     Assert.Contains("Infonopic: The last Victory Point has been handed out. Victory Points will continue to be handed out, but the game end has been triggered.", p.seen)
                     Assert.True(g.score_form.Visible)
                     Assert.Equal("GAME OVER", g.score_form.Text)
                     Assert.Equal("20", g.score_form.p2_vp_total_label.Text)
                     Assert.Equal("10", g.score_form.p2_vp_buildings_label.Text)
                     Assert.Equal("5", g.score_form.p2_tie_breaker_label.Text)
                     Assert.Equal("7", g.score_form.p1_vp_total_label.Text)
                     ' Only the leader's box is on the top row.
                     Assert.Equal(8, g.score_form.GroupBox2.Top)
                     Assert.Equal(104, g.score_form.GroupBox1.Top)
                     Assert.Equal(104, g.score_form.GroupBox3.Top)
                     Assert.Equal(104, g.score_form.groupbox4.Top)
                     ' A four-player game hides the fifth box.
                     Assert.False(g.score_form.groupbox5.Visible)
                     Assert.False(g.next_turn_button.Visible)
                     ' The log is closed at game end, scores included.
                     Assert.Null(g.sw.BaseStream)
                     Assert.Contains("Player2 VP Total:  20", IO.File.ReadAllText("prlog.txt"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Help_About_and_Rules_show_a_ten_second_info_box()
        Play.Run(Sub(p)
                     p.Start()
                     Dim seconds As String = ""
                     ' Reads the count the box shows before clicking its OK; both Help boxes start
                     ' at 10, while the dialog_box_OK_timer setting still reads 3 after them.
                     p.Answer(New Action(Of Form)(Sub(f)
                                                      seconds = f.Controls.Find("timer_label", True)(0).Text
                                                      Play.Click(f, "OK")
                                                  End Sub))
                     p.game.menu_help_about.PerformClick()
                     p.game.menu_help_rules.PerformClick()
                     Assert.StartsWith("Infonopic: Puerto Rico for Windows v1.3", p.seen(0))
                     Assert.StartsWith("Infonopic: If you don't know the rules", p.seen(1))
                     Assert.Equal("10", seconds)
                     Assert.Equal(3, p.game.dialog_box_OK_timer)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Clicking_board_items_explains_them_in_an_info_box()
        Play.Run(Sub(p)
                     NewGame(p, 3)
                     ' Cleared so the new game's own dialogs don't count; each of the five clicks
                     ' must add exactly one box, in click order.
                     p.seen.Clear()
                     Play.ClickOn(p.game.colonist_ship_pic)
                     Play.ClickOn(p.game.num_colonist_bank_label)
                     Play.ClickOn(p.game.vpremain_label)
                     Play.ClickOn(p.game.governor_pic)
                     Play.ClickOn(p.game.settler_bonus_label)
                     Assert.Equal(5, p.seen.Count)
                     Assert.StartsWith("Inforole: This is the number of colonsits currently on the ship.", p.seen(0))
                     Assert.StartsWith("Inforole: This is the number of colonists remaining in the game.", p.seen(1))
                     Assert.StartsWith("Infonopic: The number of Victory Point Chips remaining.", p.seen(2))
                     Assert.StartsWith("Inforole: When you are the current Governor", p.seen(3))
                     Assert.StartsWith("Infonopic: This is the amount of doubloons you get for choosing this role", p.seen(4))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Close_Text_closes_the_game_log()
        Play.Run(Sub(p)
                     NewGame(p, 3)
                     ' Close Text is a developer button, shown only in developer mode.
                     p.game.Button2.Visible = True
                     ' PerformClick does nothing on a hidden or disabled button, so both are set
                     ' first.
                     p.game.Button2.Enabled = True
                     p.game.Button2.PerformClick()
                     Assert.Null(p.game.sw.BaseStream)
                     Assert.Contains("This will be a 3 player game.", IO.File.ReadAllText("prlog.txt"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub View_menu_shows_again_a_board_closed_with_its_X()
        Play.Run(Sub(p)
                     NewGame(p, 5)
                     Dim board As Form = p.game.player5_form
                     Assert.True(board.Visible)
                     ' Closing with the X hides the board without disposing it, so MenuItem7
                     ' toggles the same form: the first click shows it, the second hides it.
                     board.Close()
                     Assert.False(board.Visible)
                     Assert.False(board.IsDisposed)
                     p.game.MenuItem7.PerformClick()
                     Assert.True(board.Visible)
                     p.game.MenuItem7.PerformClick()
                     Assert.False(board.Visible)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Update_summary_shows_the_summary_window_only_while_summary_on()
        Play.Run(Sub(p)
                     NewGame(p, 3)
                     p.game.update_summary()
                     Assert.False(p.game.summary_form.Visible)
                     p.game.summary_on = True
                     p.game.current_governor = 2
                     ' With summary_on set, the window shows with the governor mark on player 2
                     ' only and no fourth-player labels in a three-player game; closing it with
                     ' its X hides it, and the next update shows it again.
                     p.game.update_summary()
                     Assert.True(p.game.summary_form.Visible)
                     Assert.True(p.game.summary_form.gov2.Visible)
                     Assert.False(p.game.summary_form.gov1.Visible)
                     Assert.False(p.game.summary_form.p4_name_label.Visible)
                     p.game.summary_form.Close()
                     Assert.False(p.game.summary_form.Visible)
                     p.game.update_summary()
                     Assert.True(p.game.summary_form.Visible)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Score_summary_shows_the_scores_and_its_X_gives_the_game_back()
        Play.Run(Sub(p)
                     NewGame(p, 3)
                     p.game.vpchips_p2 = 5
                     ' The score window is closed with its X; afterwards it is hidden and Form1 is
                     ' enabled again, and groupbox4 stays hidden in a three-player game.
                     p.Answer(New Action(Of Form)(Sub(f) f.Close()))
                     p.game.score_summary()
                     Assert.Equal("Score1: VP Total", p.seen(p.seen.Count - 1))
                     Assert.Equal("5", p.game.score_form.p2_vp_total_label.Text)
                     Assert.False(p.game.score_form.groupbox4.Visible)
                     Assert.False(p.game.score_form.Visible)
                     Assert.True(p.game.Enabled)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Infobox_and_confirmbox_building2_show_their_dialogs()
        Play.Run(Sub(p)
                     p.Start()
                     ' The Info1 box gets the heading and details on its two labels and is hidden
                     ' once Play's OK answers it.
                     p.game.infobox("Heading", "Details")
                     Assert.Equal("Heading", p.game.info_form.info_label1.Text)
                     Assert.Equal("Details", p.game.info_form.info_label2.Text)
                     Assert.False(p.game.info_form.Visible)
                     ' Yes and then No answer the two showings in turn; seen(2) is the second
                     ' showing, after the Info1 box and the first one.
                     p.Answer("Yes", "No")
                     p.game.confirmbox_building2("Build the City Hall?", 450)
                     Assert.True(p.game.confirmed)
                     p.game.confirmbox_building2("Build the City Hall?", 450)
                     Assert.False(p.game.confirmed)
                     Assert.Equal("Confirmbuilding2: Build the City Hall?", p.seen(2))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Equal_totals_put_the_higher_tie_breaker_alone_on_top()
        Play.Run(Sub(p)
                     NewGame(p, 3)
                     Dim g As PuertoRico.Form1 = p.game
                     ' Players 1 and 2 both have 5 VP; player 2 has more doubloons.
                     g.vpchips_p1 = 5
                     g.vpchips_p2 = 5
                     g.vpchips_p3 = 2
                     g.gold_p1 = 1
                     g.gold_p2 = 4
                     ' On equal totals the higher tie breaker (4 doubloons against 1) puts player
                     ' 2's box alone on the top row at 8 and player 1's at 104.
                     g.figure_out_winner()
                     Assert.Equal(8, g.score_form.GroupBox2.Top)
                     Assert.Equal(104, g.score_form.GroupBox1.Top)
                 End Sub)
    End Sub

End Class
