' Player 1 buys a building in the Builder phase through Form1's build_buildings, answering the
' Buildings dialog as a player does: clicking a slot, Build nothing, or closing it.
Public Class BuildingsTests

    <Fact>
    Public Sub Buying_a_small_building_takes_its_cost_fills_the_first_free_cell_and_ends_the_turn()
        Play.Run(Sub(p)
                     p.NewGame()
                     p.game.gold_p1 = 10
                     p.game.buildings_p1_array(0) = 111
                     Choose_builder(p, Slot(14))
                     ' Factory: 7, less 1 for the chooser.
                     Assert.Equal(4, p.game.gold_p1)
                     Assert.Equal(New Integer() {111, 330, 0}, p.game.buildings_p1_array.Take(3).ToArray())
                     Assert.Equal(1, p.game.buildings_available_array(14))
                     Assert.True(p.game.build_p1_slot2.Visible)
                     Assert.True(p.game.p1_built)
                     Assert.False(p.game.p1_built_nothing)
                     Assert.False(p.game.builder_round)
                     Assert.Equal("End Builder Phase-x", p.game.next_turn_button.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Builder_bonus_and_manned_quarries_lower_the_cost_never_below_zero()
        ' Factory (7, up to 3 quarries) as chooser with 2 quarries: 7 - 1 - 2.
        Assert.Equal(4, Spent(1, 2, 14))
        ' University (8, up to 3 quarries) after player 2 chose, with 4 quarries: 8 - 3.
        Assert.Equal(5, Spent(2, 4, 15))
        ' Small Market (1, up to 1 quarry) as chooser with 2 quarries: 1 - 1 - 1 gives 0.
        Assert.Equal(0, Spent(1, 2, 2))
    End Sub

    <Fact>
    Public Sub A_building_the_player_cannot_afford_or_already_owns_is_refused_and_nothing_changes()
        ' Factory costs 6 for the chooser; with 5 doubloons it is refused.
        Refused(5, 0)
        ' A manned Factory (331) is owned, so another is refused even with gold to spare.
        Refused(20, 331)
    End Sub

    <Fact>
    Public Sub A_large_building_takes_two_free_cells_and_marks_the_column()
        Play.Run(Sub(p)
                     p.NewGame()
                     p.game.gold_p1 = 20
                     p.game.buildings_p1_array(0) = 110
                     Choose_builder(p, Slot(20))
                     ' Fortress: 10 less 1. Cell 0 is taken, so it goes in spot 13 (cells 1 and
                     ' 2); both cells and the column's other spot 12 become 999.
                     Assert.Equal(11, p.game.gold_p1)
                     Assert.Equal(New Integer() {110, 999, 999, 0, 0, 0, 0, 0, 0, 0, 0, 0, 999, 430, 0, 0, 0, 0, 0, 0}, p.game.buildings_p1_array)
                     Assert.Equal(0, p.game.buildings_available_array(20))
                     Assert.False(p.game.builder_round)
                 End Sub)
    End Sub

    <Fact>
    Public Sub A_manned_University_gives_a_colonist_for_a_building_but_none_for_building_nothing()
        Play.Run(Sub(p)
                     p.NewGame()
                     p.game.gold_p1 = 10
                     p.game.buildings_p1_array(0) = 341
                     Dim bank As Integer = p.game.colonists_bank_num
                     Choose_builder(p, Slot(5))
                     Assert.Equal(161, p.game.buildings_p1_array(1))
                     Assert.Equal(bank - 1, p.game.colonists_bank_num)
                     Assert.Contains("Infobuilding1: Your manned University granted you a colonist for your building.", p.seen)
                 End Sub)
        Play.Run(Sub(p)
                     p.NewGame()
                     p.game.gold_p1 = 10
                     p.game.buildings_p1_array(0) = 341
                     Dim bank As Integer = p.game.colonists_bank_num
                     Choose_builder(p, New Action(Of Form)(Sub(f) CType(f, PuertoRico.Buildings).do_not_build_button.PerformClick()))
                     Assert.True(p.game.p1_built)
                     Assert.True(p.game.p1_built_nothing)
                     Assert.False(p.game.builder_round)
                     Assert.Equal(10, p.game.gold_p1)
                     Assert.Equal(New Integer() {341, 0}, p.game.buildings_p1_array.Take(2).ToArray())
                     Assert.Equal(bank, p.game.colonists_bank_num)
                     Assert.DoesNotContain("Infobuilding1: Your manned University granted you a colonist for your building.", p.seen)
                 End Sub)
    End Sub

    <Fact>
    Public Sub Outside_the_players_own_builder_turn_nothing_can_be_bought()
        ' View > Buildings while player 1 chooses a role.
        Play.Run(Sub(p)
                     p.NewGame()
                     Browse(p)
                 End Sub)
        ' View > Buildings in the Builder phase on player 2's turn.
        Play.Run(Sub(p)
                     p.NewGame()
                     p.game.p1_choosing_role = False
                     p.game.builder_round = True
                     p.game.current_role_chooser = 2
                     p.game.current_player = 2
                     p.game.p1_built = False
                     Browse(p)
                 End Sub)
    End Sub

    ' Opens View > Buildings with 20 doubloons, clicks the Factory, takes the refusal with OK
    ' and closes the dialog: nothing is bought.
    Private Shared Sub Browse(ByVal p As Play)
        p.game.gold_p1 = 20
        Dim copies() As Integer = CType(p.game.buildings_available_array.Clone(), Integer())
        p.Answer(Slot(14), "OK", Close_box)
        p.game.MenuItem8.PerformClick()
        Assert.Contains("MessageBoxForm: ", p.seen)
        Assert.Equal(20, p.game.gold_p1)
        Assert.Equal(copies, p.game.buildings_available_array)
        Assert.Equal(New Integer(19) {}, p.game.buildings_p1_array)
    End Sub

    ' Player 1 chooses the Builder with this much gold and, in cell 0, this code, clicks the
    ' Factory, takes the refusal with OK and closes the dialog.
    Private Shared Sub Refused(ByVal gold As Integer, ByVal owned As Integer)
        Play.Run(Sub(p)
                     p.NewGame()
                     p.game.gold_p1 = gold
                     p.game.buildings_p1_array(0) = owned
                     Choose_builder(p, Slot(14), "OK", Close_box)
                     Assert.Contains("MessageBoxForm: ", p.seen)
                     Assert.Equal(gold, p.game.gold_p1)
                     Assert.Equal(New Integer() {owned, 0}, p.game.buildings_p1_array.Take(2).ToArray())
                     Assert.Equal(2, p.game.buildings_available_array(14))
                     Assert.False(p.game.p1_built)
                     Assert.True(p.game.builder_round)
                 End Sub)
    End Sub

    ' Doubloons player 1 pays for the building in this slot with this many manned quarries,
    ' as the role chooser (1) or after player 2 chose the Builder (2).
    Private Shared Function Spent(ByVal chooser As Integer, ByVal quarries As Integer, ByVal n As Integer) As Integer
        Dim gold_left As Integer
        Play.Run(Sub(p)
                     p.NewGame()
                     p.game.gold_p1 = 20
                     For i As Integer = 1 To quarries
                         p.game.plantations_p1_array(i) = 61
                     Next
                     If chooser = 1 Then
                         Choose_builder(p, Slot(n))
                     Else
                         Build_after_p2_chose(p, Slot(n))
                     End If
                     Assert.True(p.game.p1_built)
                     gold_left = p.game.gold_p1
                 End Sub)
        Return 20 - gold_left
    End Function

    ' Player 1 takes the Builder role (Yes, then OK to "Please choose a building") and works
    ' the Buildings dialog with the answers given; every box after them gets OK.
    Private Shared Sub Choose_builder(ByVal p As Play, ByVal ParamArray answers() As Object)
        p.Answer("Yes", "OK")
        p.Answer(answers)
        p.game.choose_builder()
    End Sub

    ' Player 1's builder turn after player 2 chose the Builder and player 3 built, as
    ' next_turn_routine_builder and p1_process_builder leave it.
    Private Shared Sub Build_after_p2_chose(ByVal p As Play, ByVal ParamArray answers() As Object)
        p.game.p1_choosing_role = False
        p.game.builder_round = True
        p.game.current_role_chooser = 2
        p.game.current_player = 1
        p.game.p1_built = False
        p.game.p1_built_nothing = False
        p.game.processed_builder = False
        p.Answer(answers)
        p.game.build_buildings()
    End Sub

    Private Shared Function Slot(ByVal n As Integer) As Action(Of Form)
        Return Sub(f) CType(f.Controls("avail_buildings_slot" & n), Button).PerformClick()
    End Function

    Private Shared ReadOnly Close_box As New Action(Of Form)(Sub(f) f.Close())

End Class
