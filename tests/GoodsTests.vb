' The craftsman, the trader and the captain, played by player 1.
Public Class GoodsTests

    ' Game > New and Start Game with this many players; in seat 1 player 1 is the governor and
    ' chooses the first role.
    Private Shared Sub NewGame(ByVal p As Play, ByVal players As Integer)
        ' Play.NewGame clicks the cover OK, sets the player count, then presses Game > New and
        ' Start Game, so each test starts from the position the program itself deals rather than
        ' one built by hand.
        p.NewGame(players)
        ' Every test below queues its first "Yes" for the box that asks player 1 to confirm a
        ' role, and that box appears only while player 1 is the one choosing.
        Assert.True(p.game.p1_choosing_role)
    End Sub

    <Fact>
    Public Sub Craftsman_produces_shows_the_yields_and_gives_the_chosen_extra_good()
        Play.Run(Sub(p)
                     NewGame(p, 5)
                     Dim g = p.game
                     ' Plantation and building codes go straight into player 1's board before the
                     ' role is taken; the label checks below show what they yield, one corn and
                     ' one coffee.
                     g.plantations_p1_array(0) = 31
                     g.plantations_p1_array(1) = 51
                     g.buildings_p1_array(0) = 321
                     ' The answer must be queued before the click, because the click opens a modal
                     ' box at once and Play's timer hands that box the next queued answer; with an
                     ' empty queue the box would get OK instead.
                     p.Answer("Yes")
                     Play.ClickOn(g.role_craftsman_pic)
                     Assert.Equal("1", g.craftsman1_form.p1_corn_label.Text)
                     Assert.Equal("1", g.craftsman1_form.p1_coffee_label.Text)
                     Assert.False(g.craftsman1_form.PictureBox2.Visible)
                     ' Goods are indexed 0 indigo, 1 sugar, 2 corn and 4 coffee, as the bank-label
                     ' clicks in the next tests confirm, so this array reads as one corn and one
                     ' coffee produced.
                     Assert.Equal({0, 0, 1, 0, 1}, g.goods_p1_array)
                     ' The bank's coffee count is read right after production so that the extra
                     ' good can be seen leaving it.
                     Assert.Equal(8, g.goods_bank_array(4))
                     p.Answer("Yes")
                     ' The extra good is chosen by clicking the bank's count label for that good;
                     ' coffee moves from 8 to 7 in the bank and from 1 to 2 for the player, so the
                     ' good is moved, not created.
                     Play.ClickOn(g.num_coffee_bank_label)
                     Assert.Equal(2, g.goods_p1_array(4))
                     Assert.Equal(7, g.goods_bank_array(4))
                     Assert.True(g.next_turn_button.Visible)
                     ' Seen holds the type name and Label1 text of every box answered, so this
                     ' check covers every box the run raised, not just the last one.
                     Assert.DoesNotContain(p.seen, Function(b) b.Contains("ALERT"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Extra_good_only_of_a_good_produced_and_only_once()
        Play.Run(Sub(p)
                     NewGame(p, 3)
                     Dim g = p.game
                     ' Only this plantation is set, so corn is the only good the board produces.
                     g.plantations_p1_array(0) = 31
                     p.Answer("Yes")
                     Play.ClickOn(g.role_craftsman_pic)
                     ' Sugar was not produced, so the click is refused; no answer is queued, the
                     ' refusal box takes Play's default OK, and sugar stays at 0.
                     Play.ClickOn(g.num_sugar_bank_label)
                     Assert.Equal(0, g.goods_p1_array(1))
                     p.Answer("Yes")
                     ' The first corn click, confirmed by the queued Yes, grants the extra barrel:
                     ' one produced plus one extra makes 2.
                     Play.ClickOn(g.num_corn_bank_label)
                     ' A second corn click finds the extra good already taken and changes nothing,
                     ' so the count stays at 2.
                     Play.ClickOn(g.num_corn_bank_label)
                     Assert.Equal(2, g.goods_p1_array(2))
                     ' Counting MessageBoxForm entries fixes how many such boxes the whole
                     ' sequence raised, so one prompt too many or too few fails here.
                     Assert.Equal(2, p.seen.FindAll(Function(s) s.StartsWith("MessageBoxForm")).Count)
                     Assert.DoesNotContain(p.seen, Function(b) b.Contains("ALERT"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Factory_pays_by_the_kinds_of_goods_produced()
        Play.Run(Sub(p)
                     NewGame(p, 3)
                     Dim g = p.game
                     ' Four plantations and three buildings are set; the assertion after the role
                     ' shows the yield: two indigo, one corn and one coffee.
                     g.plantations_p1_array(0) = 11
                     g.plantations_p1_array(1) = 11
                     g.plantations_p1_array(2) = 31
                     g.plantations_p1_array(3) = 51
                     g.buildings_p1_array(0) = 212
                     g.buildings_p1_array(1) = 321
                     g.buildings_p1_array(2) = 331
                     ' Gold is read after the deal, so the payment is checked against the starting
                     ' amount.
                     Dim gold As Integer = g.gold_p1
                     p.Answer("Yes")
                     Play.ClickOn(g.role_craftsman_pic)
                     Assert.Equal({2, 0, 1, 0, 1}, g.goods_p1_array)
                     ' Three different goods came out here and two doubloons are expected; the
                     ' second indigo barrel adds no kind, which is the count this check pins.
                     Assert.Equal(gold + 2, g.gold_p1)
                     Assert.DoesNotContain(p.seen, Function(b) b.Contains("ALERT"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Trader_sells_one_good_for_its_price_into_the_trading_house_then_done_trading()
        Play.Run(Sub(p)
                     NewGame(p, 4)
                     Dim g = p.game
                     ' Give also debits the bank, so each good's total between bank and players
                     ' stays the same.
                     p.Give(g.goods_p1_array, 4, 2)
                     Dim gold As Integer = g.gold_p1
                     p.Answer("Yes")
                     Play.ClickOn(g.role_trader_pic)
                     p.Answer("Yes")
                     ' Selling uses the player's own count label for the good, not the bank label
                     ' that the craftsman tests click.
                     Play.ClickOn(g.num_coffee_label)
                     Assert.Equal(gold + 5, g.gold_p1)
                     ' The trading house stores each good sold as its index plus one, so coffee
                     ' (4) shows as 5 and 0 marks a free slot.
                     Assert.Equal({5, 0, 0, 0}, g.trading_house_array)
                     Assert.Equal(1, g.goods_p1_array(4))
                     ' Ending the trade must hide the button, clear trader_round and offer the
                     ' next turn, as the three checks below require.
                     g.done_trading_button.PerformClick()
                     Assert.False(g.done_trading_button.Visible)
                     Assert.False(g.trader_round)
                     Assert.True(g.next_turn_button.Visible)
                     Assert.DoesNotContain(p.seen, Function(b) b.Contains("ALERT"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Markets_add_to_the_price_the_office_sells_a_good_already_there_a_full_house_pays_nothing()
        Play.Run(Sub(p)
                     NewGame(p, 3)
                     Dim g = p.game
                     p.Give(g.goods_p1_array, 0, 1)
                     p.Give(g.goods_p1_array, 4, 1)
                     ' Indigo already sits in the house (index 0 stored as 1); the bank is debited
                     ' so the totals still balance.
                     g.trading_house_array(0) = 1
                     g.goods_bank_array(0) -= 1
                     g.buildings_p1_array(0) = 131
                     g.buildings_p1_array(1) = 251
                     Dim gold As Integer = g.gold_p1
                     p.Answer("Yes")
                     Play.ClickOn(g.role_trader_pic)
                     ' No answer is queued and the player's indigo stays at 1, so with only two
                     ' buildings placed the second indigo is refused.
                     Play.ClickOn(g.num_indigo_label)
                     Assert.Equal(1, g.goods_p1_array(0))
                     ' A third building is placed in the middle of the turn, and with it the same
                     ' indigo sale goes through.
                     g.buildings_p1_array(2) = 241
                     p.Answer("Yes")
                     Play.ClickOn(g.num_indigo_label)
                     ' Gold rises by 5 in all for the indigo sold with these buildings, and the
                     ' house now holds two indigo, {1, 1, 0, 0}.
                     Assert.Equal(gold + 5, g.gold_p1)
                     Assert.Equal({1, 1, 0, 0}, g.trading_house_array)
                     ' Clearing p1_traded lets player 1 sell again in the same phase without
                     ' choosing a new role.
                     g.p1_traded = False
                     ' Slots 2 and 3 get sugar (1 + 1) and corn (2 + 1), each debited from the
                     ' bank, so all four slots are taken.
                     g.trading_house_array(2) = 2
                     g.trading_house_array(3) = 3
                     g.goods_bank_array(1) -= 1
                     g.goods_bank_array(2) -= 1
                     p.Answer("Yes")
                     ' With no free slot the coffee sale pays nothing and the barrel stays; gold
                     ' is still the earlier gold + 5.
                     Play.ClickOn(g.num_coffee_label)
                     Assert.Equal(gold + 5, g.gold_p1)
                     Assert.Equal(1, g.goods_p1_array(4))
                     Assert.DoesNotContain(p.seen, Function(b) b.Contains("ALERT"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Captain_loads_an_empty_ship_scores_with_the_bonus_and_next_shipper_auto_ends_the_phase()
        Play.Run(Sub(p)
                     NewGame(p, 3)
                     Dim g = p.game
                     p.Give(g.goods_p1_array, 2, 3)
                     Dim bank As Integer = g.vp_bank_num
                     p.Answer("Yes")
                     Play.ClickOn(g.role_captain_pic)
                     ' Three answers in turn: confirm the Captain, confirm corn, confirm the empty
                     ' ship b.
                     p.Answer("Yes")
                     Play.ClickOn(g.num_corn_label)
                     p.Answer("Yes")
                     Play.ClickOn(g.shipb_pic)
                     ' A ship array holds an unchanged first entry, then the barrel count, then
                     ' the good as index plus one; three corn (2) give count 3 and good 3.
                     Assert.Equal({5, 3, 3}, g.shipb_array.Take(3).ToArray())
                     Assert.Equal(0, g.goods_p1_array(2))
                     ' Four points: one for each of the three barrels plus one extra, all taken
                     ' from the VP bank as the next check shows.
                     Assert.Equal(4, g.vpchips_p1)
                     Assert.Equal(bank - 4, g.vp_bank_num)
                     ' Player 1 has no corn left, so the automatic captain runs out the phase:
                     ' captain_round clears and the button offers to end it.
                     g.auto_captain_button.PerformClick()
                     Assert.False(g.captain_round)
                     Assert.Equal("End Captain Phase", g.next_turn_button.Text)
                     Assert.DoesNotContain(p.seen, Function(b) b.Contains("ALERT"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Ship_takes_one_kind_of_good_and_the_harbor_adds_a_point()
        Play.Run(Sub(p)
                     NewGame(p, 3)
                     Dim g = p.game
                     p.Give(g.goods_p1_array, 0, 2)
                     p.Give(g.goods_p1_array, 1, 2)
                     ' Ship a is given one corn (count 1, good 2 + 1 = 3) and ship b five indigo
                     ' (count 5, good 0 + 1 = 1), each debited from the bank.
                     g.shipa_array(1) = 1
                     g.shipa_array(2) = 3
                     g.goods_bank_array(2) -= 1
                     g.shipb_array(1) = 5
                     g.shipb_array(2) = 1
                     g.goods_bank_array(0) -= 5
                     g.buildings_p1_array(0) = 351
                     p.Answer("Yes")
                     Play.ClickOn(g.role_captain_pic)
                     p.Answer("Yes")
                     ' Indigo already rides on ship b, whose first entry equals its five barrels,
                     ' so the indigo choice is refused and the player keeps both.
                     Play.ClickOn(g.num_indigo_label)
                     Assert.Equal(2, g.goods_p1_array(0))
                     p.Answer("Yes")
                     Play.ClickOn(g.num_sugar_label)
                     ' Ship a holds corn, so the sugar is refused with no answer queued, and ship
                     ' a stays {4, 1, 3}.
                     Play.ClickOn(g.shipa_pic)
                     Assert.Equal({4, 1, 3}, g.shipa_array.Take(3).ToArray())
                     p.Answer("Yes")
                     ' Empty ship c takes both sugar: count 2, good 1 + 1 = 2.
                     Play.ClickOn(g.shipc_pic)
                     Assert.Equal({6, 2, 2}, g.shipc_array.Take(3).ToArray())
                     Assert.Equal(0, g.goods_p1_array(1))
                     ' Four points: two barrels, one extra as in the previous test, and one more
                     ' from the building set on player 1's board.
                     Assert.Equal(4, g.vpchips_p1)
                     Assert.DoesNotContain(p.seen, Function(b) b.Contains("ALERT"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Loading_a_ship_outside_the_captain_phase_is_refused()
        Play.Run(Sub(p)
                     NewGame(p, 3)
                     Dim g = p.game
                     p.Give(g.goods_p1_array, 2, 2)
                     ' The corn-shipping flag is set by hand, but no Captain was chosen, so
                     ' captain_round stays off.
                     g.ready_to_ship_corn = True
                     Play.ClickOn(g.shipa_pic)
                     Assert.Equal(0, g.shipa_array(1))
                     Assert.Equal(2, g.goods_p1_array(2))
                     ' The refusal arrives as a MessageBoxForm whose Label1 text is empty, and
                     ' neither the ship nor the player's corn changes.
                     Assert.Contains("MessageBoxForm: ", p.seen)
                     Assert.DoesNotContain(p.seen, Function(b) b.Contains("ALERT"))
                 End Sub)
    End Sub

End Class
