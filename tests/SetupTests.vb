''' <summary>
''' Drives the setup dialog and the new-game menu item, then checks the game that results. A dialog
''' reply is handed to p.Answer before the click that opens the dialog. p.seen holds entries
''' prefixed by a form name, and its last entry is matched against the start announcement. The
''' second test shows MenuItem3 opening Setup only before a game has started.
''' </summary>
Public Class SetupTests

    <Fact>
    Public Sub Setup_dialog_gives_the_game_that_was_set_up()
        Play.Run(Sub(p)
                     p.Start()
                     ' The reply sets 4 players, seat 2 and four names, then presses OK; it is
                     ' registered ahead of the MenuItem3 click that brings up the Setup form.
                     p.Answer(New Action(Of Form)(Sub(f)
                                                      Dim s As PuertoRico.Setup = CType(f, PuertoRico.Setup)
                                                      s.num_players_updown.Value = 4
                                                      s.seat_updown.Value = 2
                                                      s.name_human.Text = "Ann"
                                                      s.name_ai1.Text = "Bob"
                                                      s.name_ai2.Text = "Cy"
                                                      s.name_ai3.Text = "Di"
                                                      s.ok_button.PerformClick()
                                                  End Sub))
                     p.game.MenuItem3.PerformClick()
                     ' menu_game_new then starts the game with the values just entered, so the
                     ' last seen entry announces 4 players and Ann in seat 2.
                     p.game.menu_game_new.PerformClick()
                     Assert.StartsWith("Infonopic: This will be a 4 player game. Ann, you are seat number 2.", p.seen(p.seen.Count - 1))
                     Assert.Equal(4, p.game.number_of_players)
                     Assert.Equal({3, 3, 3, 3}, {p.game.gold_p1, p.game.gold_p2, p.game.gold_p3, p.game.gold_p4})
                     ' With 4 players every seat starts with 3 gold, the first entries of ships A,
                     ' B and C read 5, 6 and 7, and only the first prospector picture shows.
                     Assert.Equal({5, 6, 7}, {p.game.shipa_array(0), p.game.shipb_array(0), p.game.shipc_array(0)})
                     Assert.True(p.game.role_prospector1_pic.Visible)
                     Assert.False(p.game.role_prospector2_pic.Visible)
                     ' The three computer names land on the forms for players 2 to 4, and player
                     ' 5's form stays hidden.
                     Assert.Equal({"Bob", "Cy", "Di"}, {p.game.player2_form.Text, p.game.player3_form.Text, p.game.player4_form.Text})
                     Assert.True(p.game.player4_form.Visible)
                     Assert.False(p.game.player5_form.Visible)
                     ' Seat 2 of 4: the governor is player 4 + 2 - 2.
                     Assert.Equal(4, p.game.current_governor)
                     Assert.True(p.game.player4_form.governor_pic.Visible)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Defaults_give_3_players_with_you_in_seat_1_and_Setup_is_refused_once_started()
        Play.Run(Sub(p)
                     p.Start()
                     ' No Setup reply is given, so New uses the defaults: 3 players, player 1 as
                     ' governor, no prospector picture and no fourth player form.
                     p.game.menu_game_new.PerformClick()
                     Assert.StartsWith("Infonopic: This will be a 3 player game. Player 1, you are seat number 1.", p.seen(p.seen.Count - 1))
                     Assert.Equal(3, p.game.number_of_players)
                     Assert.Equal(1, p.game.current_governor)
                     Assert.False(p.game.role_prospector1_pic.Visible)
                     Assert.True(p.game.player3_form.Visible)
                     Assert.False(p.game.player4_form.Visible)

                     ' Once a game is running, MenuItem3 yields an empty message box entry, and no
                     ' entry starting with Setup: appears at all.
                     p.game.MenuItem3.PerformClick()
                     Assert.Equal("MessageBoxForm: ", p.seen(p.seen.Count - 1))
                     Assert.False(p.seen.Exists(Function(s) s.StartsWith("Setup:")))
                 End Sub)
    End Sub

End Class
