''' <summary>
''' Checks scoring, colonist placement, shipping and computer building rules. Each test runs inside
''' Play.Run and starts a game with p.NewGame, then overwrites game arrays and flags directly. Only
''' after that does it call a single game routine or simulated click and assert on the resulting
''' state. The state is always replaced before the routine runs, so each routine reads only the
''' values the test set.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub Large_building_in_slot_16_to_19_scores_its_bonus()
        Play.Run(Sub(p)
                     p.NewGame(3)
                     ' Guild Hall in slot 16 and a small indigo plant: 4 + 1 base, +1 bonus.
                     p.game.buildings_p1_array = New Integer(19) {}
                     p.game.buildings_p1_array(0) = 110
                     p.game.buildings_p1_array(16) = 411
                     p.game.calculate_score_p1()
                     Assert.Equal(6, p.game.vp_buildings_p1)
                     ' City Hall in slot 19 counts itself: 4 base, +1 bonus.
                     p.game.buildings_p3_array = New Integer(19) {}
                     p.game.buildings_p3_array(19) = 451
                     p.game.calculate_score_p3()
                     Assert.Equal(5, p.game.vp_buildings_p3)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Colonist_placed_on_a_Fortress_still_counts()
        Play.Run(Sub(p)
                     p.NewGame(3)
                     ' Mayor round with current player 1 makes the click below act as player 1
                     ' placing the one idle colonist.
                     p.game.mayor_round = True
                     p.game.current_player = 1
                     p.game.buildings_p1_array(12) = 430
                     p.game.idle_colonists_array(1) = 1
                     p.game.update_all_labels()
                     ' The control named slot 13 addresses array index 12: the assertions expect
                     ' 430 there to become 431, the idle count to drop from 1 to 0 and player 1's
                     ' colonist count to read 1.
                     Play.ClickOn(p.game.build_p1_slot13)
                     Assert.Equal(431, p.game.buildings_p1_array(12))
                     Assert.Equal(0, p.game.idle_colonists_array(1))
                     Assert.Equal(1, p.game.colonists_array(1))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Fortress_of_player_3_scores_with_player_1_holding_no_colonists()
        Play.Run(Sub(p)
                     p.NewGame(3)
                     p.game.buildings_p3_array = New Integer(19) {}
                     p.game.buildings_p3_array(12) = 431
                     ' Player 1 is given zero colonists while player 3 has six, so the expected 4
                     ' + 2 can only come out if player 3's own count feeds the bonus.
                     p.game.colonists_array(1) = 0
                     p.game.colonists_array(3) = 6
                     p.game.calculate_score_p3()
                     Assert.Equal(4 + 2, p.game.vp_buildings_p3)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Players_3_and_4_ship_to_an_empty_ship_when_ship_A_is_full()
        Play.Run(Sub(p)
                     p.NewGame(4)
                     ' The ship arrays are rebuilt on every pass because player 3's turn loads
                     ' ship C, which would otherwise already be taken when player 4 ships.
                     For player As Integer = 3 To 4
                         ' Ship A full of corn, ships B and C empty; the player holds 2 indigo.
                         p.game.shipa_array = New Integer() {4, 4, 3, 0}
                         p.game.shipb_array = New Integer() {5, 0, 99, 5}
                         p.game.shipc_array = New Integer() {6, 0, 99, 6}
                         ' Bank counts are lowered by the barrels already in play: 2 indigo held
                         ' by the player and 4 corn on ship A.
                         p.game.goods_bank_array(0) = 11 - 2
                         p.game.goods_bank_array(2) = 10 - 4
                         p.game.current_player = player
                         If player = 3 Then
                             p.game.goods_p3_array = New Integer() {2, 0, 0, 0, 0}
                             p.game.p3_process_captain()
                             Assert.Equal(0, p.game.goods_p3_array(0))
                         Else
                             p.game.goods_p4_array = New Integer() {2, 0, 0, 0, 0}
                             p.game.p4_process_captain()
                             Assert.Equal(0, p.game.goods_p4_array(0))
                         End If
                         ' Both passes expect the 2 barrels on ship C rather than ship B, with
                         ' ship C's second entry at 2 and its third changed from 99 to 1.
                         Assert.Equal(2, p.game.shipc_array(1))
                         Assert.Equal(1, p.game.shipc_array(2))
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub Computer_builds_a_production_building_for_its_manned_plantation()
        Play.Run(Sub(p)
                     p.NewGame(3)
                     ' Only the Small Indigo Plant is for sale; player 2 has one manned indigo.
                     For i As Integer = 0 To p.game.buildings_available_array.Length - 1
                         p.game.buildings_available_array(i) = 0
                     Next
                     p.game.buildings_available_array(0) = 1
                     p.game.plantations_p2_array = New Integer(11) {}
                     ' Only index 0 of the 12 plantation entries is filled, and the board starts
                     ' empty, so code 110 can appear only if the routine buys it.
                     p.game.plantations_p2_array(0) = 11
                     p.game.buildings_p2_array = New Integer(19) {}
                     p.game.gold_p2 = 5
                     p.game.num_manned_quarries_p2 = 0
                     p.game.turn_number = 1
                     p.game.builder_round = True
                     ' Player 1 holds the role, so player 2 builds as a player who did not choose
                     ' it.
                     p.game.current_role_chooser_string = "p1"
                     p.game.current_player = 2
                     p.game.p2_process_builder()
                     Assert.Contains(110, p.game.buildings_p2_array)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Computer_owning_an_unmanned_Wharf_does_not_build_another()
        Play.Run(Sub(p)
                     p.NewGame(3)
                     ' Only the Wharf is for sale. Building it is a 50% roll, so try often.
                     For i As Integer = 0 To p.game.buildings_available_array.Length - 1
                         p.game.buildings_available_array(i) = 0
                     Next
                     ' The Wharf is offered at index 17 with a count of 2, so a second copy stays
                     ' available if the routine overlooks the one already owned.
                     p.game.buildings_available_array(17) = 2
                     p.game.buildings_p2_array = New Integer(19) {}
                     ' Code 360 in slot 0, with num_buildings_p2 kept at 1 to match, is player 2's
                     ' existing Wharf.
                     p.game.buildings_p2_array(0) = 360
                     p.game.num_buildings_p2 = 1
                     p.game.current_role_chooser_string = "p2"
                     p.game.current_player = 2
                     ' Gold is refilled to 20 before every try so money never blocks a build; at
                     ' even odds, all twelve rolls would skip with a chance of 1 in 4096 (0.5 to
                     ' the 12th), so a wrong second build would almost surely show.
                     For i As Integer = 1 To 12
                         p.game.gold_p2 = 20
                         p.game.p2_process_builder()
                     Next
                     ' Exactly one of the 20 slots may hold 360 or 361.
                     Assert.Equal(1, p.game.buildings_p2_array.Count(Function(b) b = 360 Or b = 361))
                 End Sub)
    End Sub

End Class
