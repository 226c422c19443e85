''' <summary>
''' Tests how goods are stored at the end of the Captain phase. The human player stores through the
''' Storage1 dialog and computer players through their own routines. Each test starts a game with
''' Captain_phase_end, hands out goods with p.Give and supplies dialog replies built by Tick. It
''' then calls end_captain_phase or process_p2_dumping and checks what each player kept and what the
''' bank holds.
''' </summary>
Public Class StorageTests

    ' A started game at the end of its Captain phase, with no goods or buildings on any board.
    Private Shared Sub Captain_phase_end(ByVal p As Play, ByVal chooser As Integer)
        ' NewGame gets no player count here; the same seat is written as chooser and current
        ' player, and the computer-warehouse test expects current_player to be back on that seat
        ' afterwards.
        p.NewGame()
        p.game.captain_round = True
        p.game.current_role_chooser = chooser
        p.game.current_player = chooser
    End Sub

    ' Ticks the named options of the storage dialog, then its close button.
    Private Shared Function Tick(ByVal ParamArray names() As String) As Action(Of Form)
        Return Sub(f)
                   For Each name As String In names
                       ' Controls.Find searches nested containers because its second argument is
                       ' True; an unknown name returns an empty array, so indexing it throws.
                       CType(f.Controls.Find(name, True)(0), CheckBox).Checked = True
                   Next
                   ' Close is pressed only after every named box is ticked, since the dialog keeps
                   ' that button hidden until an option is chosen.
                   CType(f, PuertoRico.Storage1).storage_close_button.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub Player1_keeps_the_warehouse_good_and_one_barrel_and_the_rest_goes_to_the_bank()
        Play.Run(Sub(p)
                     Captain_phase_end(p, 1)
                     p.game.buildings_p1_array(0) = 161
                     ' Two barrels at index 0 and three at index 2: with the warehouse, index 0
                     ' stays whole at 2 while index 2 drops to one barrel, and the bank entry at
                     ' index 2 ends at 9.
                     p.Give(p.game.goods_p1_array, 0, 2)
                     p.Give(p.game.goods_p1_array, 2, 3)
                     p.Answer(Tick("indigo2", "corn1"))
                     p.game.end_captain_phase()
                     Assert.Equal(New Integer() {2, 0, 1, 0, 0}, p.game.goods_p1_array)
                     Assert.Equal(9, p.game.goods_bank_array(2))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Without_a_warehouse_only_one_barrel_of_one_good_is_kept()
        Play.Run(Sub(p)
                     Captain_phase_end(p, 1)
                     p.Give(p.game.goods_p1_array, 0, 2)
                     p.Give(p.game.goods_p1_array, 2, 3)
                     p.Answer(Tick("corn1", "indigo1"))
                     p.game.end_captain_phase()
                     ' Without a warehouse the second group box is hidden; of the 2 plus 3 barrels
                     ' only one at index 0 survives, and both bank entries end at 10.
                     Assert.False(p.game.storage_form.GroupBox2.Visible)
                     Assert.Equal(New Integer() {1, 0, 0, 0, 0}, p.game.goods_p1_array)
                     Assert.Equal(10, p.game.goods_bank_array(0))
                     Assert.Equal(10, p.game.goods_bank_array(2))
                 End Sub)
    End Sub

    <Fact>
    Public Sub The_close_button_stays_hidden_until_an_option_is_ticked()
        Play.Run(Sub(p)
                     Dim shown As New List(Of Boolean)
                     Captain_phase_end(p, 1)
                     p.Give(p.game.goods_p1_array, 2, 3)
                     p.Answer(New Action(Of Form)(Sub(f)
                                                      Dim box As PuertoRico.Storage1 = CType(f, PuertoRico.Storage1)
                                                      ' Pressing close before anything is ticked must
                                                      ' leave the dialog visible with the button hidden;
                                                      ' the list records that, then the button's state
                                                      ' after corn1 is ticked.
                                                      box.storage_close_button.PerformClick()
                                                      shown.Add(box.Visible)
                                                      shown.Add(box.storage_close_button.Visible)
                                                      Tick("corn1")(f)
                                                      shown.Add(box.storage_close_button.Visible)
                                                  End Sub))
                     p.game.end_captain_phase()
                     Assert.Equal(New Boolean() {True, False, True}, shown.ToArray())
                     Assert.False(p.game.storage_form.Visible)
                 End Sub)
    End Sub

    ' Player 2 chose the captain and has an empty Small Warehouse, player 3 has one and tobacco,
    ' player 1 dumps last.
    <Fact>
    Public Sub A_computer_warehouse_keeps_its_own_good_and_later_seats_still_lose_their_extra_goods()
        Play.Run(Sub(p)
                     Captain_phase_end(p, 2)
                     p.game.buildings_p2_array(0) = 161
                     p.game.buildings_p3_array(0) = 161
                     p.Give(p.game.goods_p3_array, 3, 4)
                     p.Give(p.game.goods_p1_array, 2, 3)
                     ' An "OK" reply is supplied together with the ticks for player 1's storage
                     ' dialog.
                     p.Answer("OK", Tick("corn1"))
                     p.game.end_captain_phase()
                     ' Player 3's warehouse keeps all 4 barrels at index 3, player 1 keeps one of
                     ' its three at index 2, and the turn returns to the chooser, player 2.
                     Assert.Equal(New Integer() {0, 0, 0, 4, 0}, p.game.goods_p3_array)
                     Assert.Equal(New Integer() {0, 0, 1, 0, 0}, p.game.goods_p1_array)
                     Assert.Equal(9, p.game.goods_bank_array(2))
                     Assert.Equal(2, p.game.current_player)
                 End Sub)
    End Sub

    ' Player 2's Large Warehouse has two slots: each keeps a kind of its own, whole.
    <Fact>
    Public Sub A_computer_large_warehouse_keeps_two_kinds()
        Play.Run(Sub(p)
                     Captain_phase_end(p, 2)
                     p.game.buildings_p2_array(0) = 261
                     p.Give(p.game.goods_p2_array, 0, 3)
                     p.Give(p.game.goods_p2_array, 1, 2)
                     ' The computer routine is called directly with no dialog, and both kinds, 3
                     ' barrels at index 0 and 2 at index 1, must survive whole.
                     p.game.process_p2_dumping()
                     Assert.Equal(New Integer() {3, 2, 0, 0, 0}, p.game.goods_p2_array)
                 End Sub)
    End Sub

End Class
