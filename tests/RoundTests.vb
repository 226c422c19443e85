' New game and Start, role choice, settler, mayor, prospector, the computer players' turns and
' the end of a round. Player 1 sits in seat 1, so it is the first governor.
Public Class RoundTests

    ' Answers every box as a player who always agrees and builds nothing.
    Private Shared Sub Agree(ByVal p As Play)
        ' Clearing first drops any answers left from earlier steps, so the next box is sure to get
        ' one of these.
        p.answers.Clear()
        For i As Integer = 1 To 40
            ' Forty answers cover the boxes one move can raise; each is an Action(Of Form) so it
            ' can inspect the box it gets.
            p.Answer(New Action(Of Form)(Sub(f)
                                             If TypeOf f Is PuertoRico.Buildings Then
                                                 ' The build dialog is declined rather than answered
                                                 ' with a button text, so player 1 never spends gold.
                                                 CType(f, PuertoRico.Buildings).do_not_build_button.PerformClick()
                                             Else
                                                 ' Yes is chosen when a yes_button exists anywhere in
                                                 ' the box, otherwise OK; Play.Click fails the test
                                                 ' if that text is not on a visible button.
                                                 Play.Click(f, If(f.Controls.Find("yes_button", True).Length > 0, "Yes", "OK"))
                                             End If
                                         End Sub))
        Next
    End Sub

    ' Player 1's plainest move in another player's phase: the first plantation, else whatever
    ' button ends the turn.
    Private Shared Sub PlayerOneMoves(ByVal p As Play)
        Dim g As PuertoRico.Form1 = p.game
        Agree(p)
        ' A plantation is picked only during player 1's settler turn, before the pick and while no
        ' end-turn button is offered.
        If g.settler_round And g.current_player = 1 And Not g.p1_chose_plantation And Not g.next_turn_button.Visible Then
            ' The first visible face-up plantation picture, found by its name prefix.
            Play.ClickOn(g.Controls.OfType(Of PictureBox)().First(Function(c) c.Name.StartsWith("plantation_available_slot") And c.Visible))
        ElseIf g.done_trading_button.Visible Then
            g.done_trading_button.PerformClick()
        ElseIf g.next_turn_button.Visible Then
            g.next_turn_button.PerformClick()
        Else
            g.auto_captain_button.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Each row gives players, gold per player, colonists in the bank, VP in the bank and the
    ''' smallest ship's label text with its leading space.
    ''' </summary>
    <Theory>
    <InlineData(3, 2, 55, 75, " 4")>
    <InlineData(4, 3, 75, 100, " 5")>
    <InlineData(5, 4, 95, 122, " 6")>
    Public Sub New_game_and_Start_deal_the_endowments_and_the_governor_chooses(ByVal players As Integer, ByVal gold As Integer, ByVal bank As Integer, ByVal vp As Integer, ByVal smallest_ship As String)
        Play.Run(Sub(p)
                     p.NewGame(players)
                     Dim g As PuertoRico.Form1 = p.game
                     ' All five seats are checked; seats beyond the player count must hold 0 gold.
                     Assert.Equal(New Integer() {gold, gold, gold, If(players > 3, gold, 0), If(players > 4, gold, 0)}, New Integer() {g.gold_p1, g.gold_p2, g.gold_p3, g.gold_p4, g.gold_p5})
                     Assert.Equal(bank, g.colonists_bank_num)
                     ' The colonist ship starts with one colonist for each player.
                     Assert.Equal(players, g.colonists_ship_num)
                     Assert.Equal(vp, g.vp_bank_num)
                     Assert.Equal(smallest_ship, g.Label7.Text)
                     ' The face-up row is dealt with one plantation more than there are players.
                     Assert.Equal(players + 1, g.plantation_available_array.Count(Function(t) t <> 0))
                     Assert.Equal(New Boolean() {True, True, players > 3, players > 4}, New Boolean() {g.player2_form.Visible, g.player3_form.Visible, g.player4_form.Visible, g.player5_form.Visible})
                     Assert.Equal(New Boolean() {True, True, players > 3, players > 4}, New Boolean() {g.MenuItem4.Enabled, g.MenuItem5.Enabled, g.MenuItem6.Enabled, g.MenuItem7.Enabled})
                     Assert.Equal(CStr(gold), g.player3_form.gold_label.Text)
                     Assert.Equal(New Boolean() {players > 3, players > 4}, New Boolean() {g.role_prospector1_pic.Visible, g.role_prospector2_pic.Visible})
                     Assert.False(g.start_game_button.Visible)
                     Assert.Equal(1, g.current_governor)
                     Assert.True(g.p1_choosing_role)
                     Assert.True(g.governor_pic.Visible)
                     ' The last box answered must be the one naming player 1 the first governor.
                     Assert.EndsWith("Player 1, you are the new governor. Please choose a role.", p.seen.Last())
                 End Sub)
    End Sub

    <Fact>
    Public Sub Choosing_a_role_asks_first_pays_its_doubloons_and_other_cards_only_explain_themselves()
        Play.Run(Sub(p)
                     p.NewGame(3)
                     Dim g As PuertoRico.Form1 = p.game
                     ' Entry 4 is the Trader's bonus, shown by trader_bonus_label and reset on the
                     ' pick; update_all_labels makes the label show the preset 2.
                     g.bonus_roles_array(4) = 2
                     g.update_all_labels()
                     ' "No" declines the card: it stays face up with its bonus, and gold stays at
                     ' the starting 2.
                     p.Answer("No")
                     Play.ClickOn(g.role_trader_pic)
                     Assert.True(g.p1_choosing_role)
                     Assert.True(g.role_trader_pic.Visible)
                     Assert.True(g.trader_bonus_label.Visible)
                     Assert.Equal(2, g.gold_p1)

                     p.Answer("Yes")
                     Play.ClickOn(g.role_trader_pic)
                     ' Gold 4 is the starting 2 plus the card's 2 bonus doubloons, which leave the
                     ' card.
                     Assert.Equal(4, g.gold_p1)
                     Assert.Equal(0, g.bonus_roles_array(4))
                     Assert.True(g.trader_round)
                     Assert.False(g.role_trader_pic.Visible)
                     Assert.True(g.done_trading_button.Visible)

                     ' A second card clicked once the role is chosen only shows what it does.
                     Play.ClickOn(g.role_settler_pic)
                     ' With a role already chosen, a second card only opens an Inforole box
                     ' (default OK) and starts no phase.
                     Assert.StartsWith("Inforole: The Settler", p.seen.Last())
                     Assert.False(g.settler_round)
                     Assert.True(g.trader_round)
                     Assert.True(g.role_settler_pic.Visible)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Settler_plantation_lands_on_the_board_and_leaves_the_face_up_row()
        Play.Run(Sub(p)
                     p.NewGame(3)
                     Dim g As PuertoRico.Form1 = p.game
                     ' The first tile in the row is remembered so it can be found on player 1's
                     ' board after the pick.
                     Dim tile As Integer = g.plantation_available_array(0)
                     Dim row_after_pick As Integer = -1
                     ' The first box after the pick is player 2's settler turn.
                     p.Answer("Yes", "Yes", New Action(Of Form)(Sub(f)
                                                                    row_after_pick = g.plantation_available_array(0)
                                                                    Play.Click(f, "OK")
                                                                End Sub))
                     Play.ClickOn(g.role_settler_pic)
                     Play.ClickOn(g.plantation_available_slot1)
                     ' The picked slot is already cleared to 0 before the computer players act.
                     Assert.Equal(0, row_after_pick)
                     Assert.Equal(tile, g.plantations_p1_array(1))
                     Assert.True(g.plant_p1_slot2.Visible)
                     ' Both computer players settled, the phase ended and the row was dealt again.
                     Assert.False(g.settler_round)
                     ' Each computer board ends the phase with 2 plantations, and the row is dealt
                     ' again to four, one more than the three players.
                     Assert.Equal(2, g.num_plantations_p2)
                     Assert.Equal(2, g.num_plantations_p3)
                     Assert.Equal(4, g.plantation_available_array.Count(Function(t) t <> 0))
                     Assert.Equal("End Settler Phase-x", g.next_turn_button.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Settler_quarry_with_a_manned_Hospice_comes_with_a_colonist()
        Play.Run(Sub(p)
                     p.NewGame(3)
                     Dim g As PuertoRico.Form1 = p.game
                     ' A building is placed first; clicking PictureBox1 takes the quarry.
                     g.buildings_p1_array(0) = 231
                     p.Answer("Yes", "Yes")
                     Play.ClickOn(g.role_settler_pic)
                     Play.ClickOn(g.PictureBox1)
                     ' The quarry lands as 61, one more than the 60 an unmanned quarry gets in a
                     ' later test, with the colonist.
                     Assert.Equal(61, g.plantations_p1_array(1))
                     ' The quarry bank drops to 7 and the colonist bank from 55 to 54 for the
                     ' colonist it brought.
                     Assert.Equal(7, g.goods_bank_array(5))
                     Assert.Equal(54, g.colonists_bank_num)
                     Assert.Contains("Infobuilding1: Your Hospice has granted you a colonist for your quarry.", p.seen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Settler_Hacienda_draws_an_extra_plantation_before_the_pick()
        Play.Run(Sub(p)
                     p.NewGame(3)
                     Dim g As PuertoRico.Form1 = p.game
                     g.buildings_p1_array(0) = 141
                     p.Answer("Yes", "Yes")
                     Play.ClickOn(g.role_settler_pic)
                     ' Choosing the role alone already raises player 1 to 2 plantations and leaves
                     ' the phase open for the normal pick.
                     Assert.Equal(2, g.num_plantations_p1)
                     Assert.True(g.plant_p1_slot2.Visible)
                     Assert.True(g.settler_round)
                     p.Answer("Yes")
                     Play.ClickOn(g.plantation_available_slot1)
                     ' The pick then makes 3, the extra draw and the pick together.
                     Assert.Equal(3, g.num_plantations_p1)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Settler_quarry_needs_the_role_or_a_Construction_Hut()
        Play.Run(Sub(p)
                     p.NewGame(3)
                     Dim g As PuertoRico.Form1 = p.game
                     ' Player 3 chose the Settler; player 1 settles after it.
                     g.p1_choosing_role = False
                     g.settler_round = True
                     g.current_role_chooser = 3
                     Play.ClickOn(g.PictureBox1)
                     ' With no answer queued the refusal takes OK and the slot stays empty.
                     Assert.Equal("Infoplant: You are not allowed to choose a quarry.", p.seen.Last())
                     Assert.Equal(0, g.plantations_p1_array(1))

                     g.buildings_p1_array(0) = 151
                     ' OK and Yes for the two boxes this click raises with the building in place.
                     p.Answer("OK", "Yes")
                     Play.ClickOn(g.PictureBox1)
                     ' 60 here: the quarry comes without a colonist.
                     Assert.Equal(60, g.plantations_p1_array(1))
                     Assert.Contains("Infobuilding1: Your manned Construction Hut allowed you to choose a quarry.", p.seen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Settler_with_twelve_plantations_ends_the_turn_from_the_quarry_too()
        Play.Run(Sub(p)
                     p.NewGame(3)
                     Dim g As PuertoRico.Form1 = p.game
                     ' Slots 1 to 11 plus the slot 0 already dealt make twelve plantations.
                     For i As Integer = 1 To 11
                         g.plantations_p1_array(i) = 20
                     Next
                     ' Labels and counts are refreshed so the program sees the full board.
                     g.update_all_labels()
                     p.Answer("Yes")
                     Play.ClickOn(g.role_settler_pic)
                     ' The quarry click, not a plantation click, must end the turn when the board
                     ' is full.
                     Play.ClickOn(g.PictureBox1)
                     Assert.Contains("Infonopic: You already have 12 plantations. You cannot take another. Your turn is over.", p.seen)
                     Assert.False(g.settler_round)
                     ' The turn passed on, and player 3 settled before the phase ended.
                     Assert.Equal(2, g.num_plantations_p3)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Mayor_hands_out_colonists_that_move_on_and_off_by_clicking()
        Play.Run(Sub(p)
                     p.NewGame(3)
                     Dim g As PuertoRico.Form1 = p.game
                     ' One building is placed with no colonist, and labels are refreshed before
                     ' the Mayor.
                     g.buildings_p1_array(0) = 110
                     g.update_all_labels()
                     Dim total As String = ""
                     ' The total is read off the Mayor1 form while it is open, before OK closes
                     ' it.
                     p.Answer("Yes", New Action(Of Form)(Sub(f)
                                                             total = CType(f, PuertoRico.Mayor1).p1_total_label.Text
                                                             Play.Click(f, "OK")
                                                         End Sub))
                     Play.ClickOn(g.role_mayor_pic)
                     ' One colonist from the bank for the Mayor, one from the ship of three.
                     Assert.Equal("2", total)
                     ' idle_colonists_array is indexed by player number; player 1 holds the two
                     ' colonists.
                     Assert.Equal(2, g.idle_colonists_array(1))
                     Assert.False(g.next_turn_button.Visible)

                     Play.ClickOn(g.build_p1_slot1)
                     ' Each click on the building adds 1 to its code and uses an idle colonist,
                     ' and placing one makes the end button appear.
                     Assert.Equal(111, g.buildings_p1_array(0))
                     Assert.True(g.next_turn_button.Visible)
                     Play.ClickOn(g.build_p1_slot1)
                     ' A second click takes the colonist back: code 110, two idle again, button
                     ' hidden.
                     Assert.Equal(110, g.buildings_p1_array(0))
                     Assert.Equal(2, g.idle_colonists_array(1))
                     Assert.False(g.next_turn_button.Visible)
                     Play.ClickOn(g.build_p1_slot1)
                     Play.ClickOn(g.plant_p1_slot1)
                     ' With both placed the plantation gains 1 too, no colonist is idle and the
                     ' button reads Done Distributing.
                     Assert.Equal(11, g.plantations_p1_array(0))
                     Assert.Equal(0, g.idle_colonists_array(1))
                     Assert.Equal("Done Distributing", g.next_turn_button.Text)

                     ' The computer players place theirs and the ship is refilled for three.
                     g.next_turn_button.PerformClick()
                     Assert.False(g.mayor_round)
                     Assert.Equal(3, g.colonists_ship_num)
                     ' The bank was 54 after the Mayor's extra colonist; refilling the ship with
                     ' three leaves 51.
                     Assert.Equal(51, g.colonists_bank_num)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Prospector_takes_one_doubloon_besides_the_card_bonus()
        Play.Run(Sub(p)
                     p.NewGame(4)
                     Dim g As PuertoRico.Form1 = p.game
                     ' Entry 6 is the bonus on the first Prospector card.
                     g.bonus_roles_array(6) = 1
                     p.Answer("Yes")
                     Play.ClickOn(g.role_prospector1_pic)
                     ' With four players the start is 3 gold; 1 bonus plus 1 doubloon gives 5, and
                     ' the label shows it.
                     Assert.Equal(5, g.gold_p1)
                     Assert.Equal("5", g.gold_label.Text)
                     Assert.Equal("End Turn", g.next_turn_button.Text)
                     g.next_turn_button.PerformClick()
                     Assert.False(g.prospector1_round)
                     Assert.Equal(2, g.current_role_chooser)
                     ' Ending the turn adds no more gold and hands the next role choice to player
                     ' 2.
                     Assert.Equal(5, g.gold_p1)
                 End Sub)
    End Sub

    <Theory>
    <InlineData(3)>
    <InlineData(4)>
    <InlineData(5)>
    Public Sub Computer_players_take_their_roles_and_the_governor_passes(ByVal players As Integer)
        Play.Run(Sub(p)
                     p.NewGame(players)
                     Dim g As PuertoRico.Form1 = p.game
                     ' Player 2 and 3 plantations, buildings and gold, in one string; these seats
                     ' exist for every player count.
                     Dim boards As Func(Of String) = Function() String.Join(",", g.plantations_p2_array) & String.Join(",", g.plantations_p3_array) & String.Join(",", g.buildings_p2_array) & String.Join(",", g.buildings_p3_array) & g.gold_p2 & "," & g.gold_p3
                     Dim before As String = boards()
                     p.Answer("Yes")
                     ' Player 1 takes the Trader and stops trading at once, leaving the rest of
                     ' the round to the computer players.
                     Play.ClickOn(g.role_trader_pic)
                     g.done_trading_button.PerformClick()
                     ' At most 100 moves, so a stuck round ends the loop and fails the asserts
                     ' below instead of hanging.
                     For i As Integer = 1 To 100
                         If g.current_governor <> 1 Then Exit For
                         PlayerOneMoves(p)
                     Next
                     Assert.Equal(2, g.current_governor)
                     Assert.True(g.player2_form.governor_pic.Visible)
                     Assert.False(g.governor_pic.Visible)
                     ' The boards changed, so the computer players took roles and acted.
                     Assert.NotEqual(before, boards())
                     Assert.Equal(CStr(g.gold_p2), g.player2_form.gold_label.Text)
                     ' Player 3's board shows exactly as many plantation pictures as its
                     ' plantation count.
                     Assert.Equal(g.num_plantations_p3, g.player3_form.Controls.OfType(Of PictureBox)().Count(Function(c) c.Name.StartsWith("plant_p3_slot") And c.Visible))
                     ' View > Player 3 hides the board and shows it again.
                     g.MenuItem5.PerformClick()
                     Assert.False(g.player3_form.Visible)
                     g.MenuItem5.PerformClick()
                     Assert.True(g.player3_form.Visible)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Computer_builder_counts_its_manned_quarry_and_takes_the_building_from_its_own_supply()
        Play.Run(Sub(p)
                     p.NewGame(3)
                     Dim g As PuertoRico.Form1 = p.game
                     ' Player 1 chose the Builder; player 2 has no doubloons but a manned quarry,
                     ' so only a Small Market (cost 1) is free for it.
                     g.p1_choosing_role = False
                     g.builder_round = True
                     g.current_player = 2
                     g.plantations_p2_array(1) = 61
                     g.buildings_available_array(0) = 0
                     ' Its several ways to the Small Market are chosen by chance, so try a few times.
                     For i As Integer = 1 To 8
                         g.gold_p2 = 0
                         g.buildings_p2_array(0) = 0
                         g.buildings_available_array(2) = 2
                         g.update_all_labels()
                         ' The expected supply is the current one with only entry 2 reduced from 2
                         ' to 1.
                         Dim supply() As Integer = CType(g.buildings_available_array.Clone(), Integer())
                         supply(2) = 1
                         g.p2_process_builder()
                         ' The building is taken as 130 into slot 0, unmanned.
                         Assert.Equal(130, g.buildings_p2_array(0))
                         Assert.Equal(supply, g.buildings_available_array)
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub Computer_University_mans_a_new_building_only_when_a_colonist_is_left()
        Play.Run(Sub(p)
                     p.NewGame(5)
                     Dim g As PuertoRico.Form1 = p.game
                     ' Indexed by player number, so entries 0 and 1 are Nothing.
                     Dim boards()() As Integer = {Nothing, Nothing, g.buildings_p2_array, g.buildings_p3_array, g.buildings_p4_array, g.buildings_p5_array}
                     ' With the bank and the ship both empty, no colonist is left to give.
                     g.colonists_bank_num = 0
                     g.colonists_ship_num = 0
                     For player As Integer = 2 To 5
                         ' Slot 5 on each computer board is given the building the test name
                         ' refers to.
                         boards(player)(5) = 341
                         Dim colonists As Integer = g.colonists_array(player)
                         g.current_player = player
                         ' CallByName builds the method name from the player number,
                         ' p2_process_building to p5_process_building.
                         CallByName(g, "p" & player & "_process_building", CallType.Method, 110)
                         ' The new building stays unmanned, 110, and the player's colonists stay
                         ' as they were.
                         Assert.Equal(110, boards(player)(0))
                         Assert.Equal(colonists, g.colonists_array(player))
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub End_of_round_pays_the_unchosen_roles_and_passes_the_governor()
        Play.Run(Sub(p)
                     p.NewGame(3)
                     Dim g As PuertoRico.Form1 = p.game
                     ' Settler, builder and trader were taken this round.
                     g.p1_choosing_role = False
                     g.role_settler_pic.Visible = False
                     g.role_builder_pic.Visible = False
                     g.role_trader_pic.Visible = False
                     g.bonus_roles_array(1) = 1
                     g.new_governor = True
                     Dim bonus() As Integer = Nothing
                     Dim cards() As Boolean = Nothing
                     ' The box naming the new governor comes before player 2 chooses.
                     p.Answer(New Action(Of Form)(Sub(f)
                                                      bonus = CType(g.bonus_roles_array.Clone(), Integer())
                                                      cards = New Boolean() {g.role_settler_pic.Visible, g.role_builder_pic.Visible, g.role_trader_pic.Visible, g.role_prospector1_pic.Visible}
                                                      Play.Click(f, "OK")
                                                  End Sub))
                     g.next_turn_routine()
                     Assert.Contains("Inforole: Player 2 is the new governor.", p.seen)
                     ' Three entries rise by one, entry 1 from its preset 1 to 2; the rest stay 0.
                     Assert.Equal(New Integer() {0, 2, 0, 1, 0, 1, 0, 0}, bonus)
                     ' The three taken cards are face up again, and the first Prospector stays
                     ' hidden in a three-player game.
                     Assert.Equal(New Boolean() {True, True, True, False}, cards)
                     Assert.Equal(2, g.current_governor)
                     Assert.True(g.player2_form.governor_pic.Visible)
                     Assert.False(g.governor_pic.Visible)
                 End Sub)
    End Sub

End Class
