Imports System.Collections.Generic

Public Class DialogTests

    <Fact>
    Public Sub Choosing_a_role_asks_Yes_or_No_first()
        Play.Run(Sub(p)
                     p.NewGame()
                     Assert.True(p.game.p1_choosing_role)
                     ' Two doubloons on the Settler card (entry 0) let the test see them named in
                     ' the confirm text, still in place after No, and paid to player 1 after Yes,
                     ' which empties the entry.
                     p.game.bonus_roles_array(0) = 2
                     Dim gold As Integer = p.game.gold_p1

                     ' No must leave everything as before: player 1 still choosing, no Settler
                     ' phase, the card and its bonus label still shown, and no gold paid.
                     p.Answer("No")
                     Play.ClickOn(p.game.role_settler_pic)
                     Assert.StartsWith("Confirmrole: You chose the Settler (and the 2 doubloons on it)", p.seen(p.seen.Count - 1))
                     Assert.True(p.game.p1_choosing_role)
                     Assert.False(p.game.settler_round)
                     Assert.True(p.game.role_settler_pic.Visible)
                     Assert.True(p.game.settler_bonus_label.Visible)
                     Assert.Equal(gold, p.game.gold_p1)

                     p.Answer("Yes")
                     Play.ClickOn(p.game.role_settler_pic)
                     Assert.False(p.game.p1_choosing_role)
                     Assert.True(p.game.settler_round)
                     Assert.False(p.game.role_settler_pic.Visible)
                     Assert.Equal(gold + 2, p.game.gold_p1)
                     Assert.Equal(0, p.game.bonus_roles_array(0))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Every_confirm_box_closed_with_its_X_answers_No_even_after_a_Yes()
        Play.Run(Sub(p)
                     p.Start()
                     ' Each box is shown twice, answered Yes and then closed with its X; the
                     ' second check proves that closing sets confirmed to False instead of keeping
                     ' the Yes from the first showing.
                     Dim shows As Action() = {Sub() p.game.confirmbox_nopic("a"),
                                              Sub() p.game.confirmbox_role("b", "role_settler"),
                                              Sub() p.game.confirmbox_plant("c", 10),
                                              Sub() p.game.confirmbox_building1("d", 141),
                                              Sub() p.game.confirmbox_building2("e", 410)}
                     For Each show As Action In shows
                         p.Answer("Yes")
                         show()
                         Assert.True(p.game.confirmed)
                         p.Answer(New Action(Of Form)(Sub(f) f.Close()))
                         show()
                         ' On failure the message is the last dialog text seen, which names the
                         ' box that kept its Yes.
                         Assert.False(p.game.confirmed, p.seen(p.seen.Count - 1))
                     Next
                 End Sub)
    End Sub

    <Fact>
    Public Sub Info_boxes_count_down_and_close_themselves()
        Play.Run(Sub(p)
                     p.Start()
                     ' A one-second count: each box should show 1 when first seen, end at 0 and
                     ' close itself in about a second; the 0.8 to 2.5 second window leaves room
                     ' for timer ticks.
                     p.game.dialog_box_OK_timer = 1
                     ' Leaves the box alone for up to 3 seconds, noting the count it shows; then Play clicks OK.
                     Dim counts As New List(Of String)
                     Dim started As Date
                     ' Declared as Nothing first so the lambda can queue itself again: while under
                     ' 3 seconds have passed since the box opened, each call leaves one more wait
                     ' as the next answer instead of OK.
                     Dim wait As Action(Of Form) = Nothing
                     wait = Sub(f)
                                counts.Add(f.Controls.Find("timer_label", True)(0).Text)
                                If (Date.Now - started).TotalSeconds < 3 Then p.Answer(wait)
                            End Sub
                     ' boxes(i) is the form that shows(i) opens, so the checks after each showing
                     ' look at the right box.
                     Dim boxes As Form() = {p.game.infonopic_form, p.game.inforole_form, p.game.infoplant_form, p.game.infobuilding1_form, p.game.infobuilding2_form}
                     ' The Settler card, clicked while no role is being chosen, describes itself.
                     Dim shows As Action() = {Sub() p.game.infobox_nopic("a"),
                                              Sub() Play.ClickOn(p.game.role_settler_pic),
                                              Sub() p.game.infobox_plant("b", 10),
                                              Sub() p.game.infobox_building1("c", 111),
                                              Sub() p.game.infobox_building2("d", 410)}
                     For i As Integer = 0 To 4
                         counts.Clear()
                         ' Cleared before each box so a wait still queued from the previous box
                         ' cannot answer this one.
                         p.answers.Clear()
                         p.Answer(wait)
                         started = Date.Now
                         shows(i)()
                         Dim seconds As Double = (Date.Now - started).TotalSeconds
                         Assert.True(seconds > 0.8 And seconds < 2.5, boxes(i).Name & " closed after " & seconds)
                         Assert.Equal("1", counts(0))
                         Assert.Equal("0", boxes(i).Controls.Find("timer_label", True)(0).Text)
                         Assert.False(boxes(i).Visible)
                     Next
                     ' Leaves no wait queued once the loop ends.
                     p.answers.Clear()
                 End Sub)
    End Sub

    <Fact>
    Public Sub OK_closes_an_info_box_at_once_and_stops_its_count()
        Play.Run(Sub(p)
                     p.Start()
                     Dim started As Date = Date.Now
                     ' Nothing is queued, so Play answers OK at once; the count, which starts at
                     ' 10 for this box, is stopped before its label ever ticks.
                     p.game.menu_help_about.PerformClick()
                     Assert.True((Date.Now - started).TotalSeconds < 2)
                     Assert.StartsWith("Infonopic: Puerto Rico for Windows", p.seen(p.seen.Count - 1))
                     Assert.False(p.game.infonopic_form.infonopic_timer1.Enabled)
                     Assert.Equal("10", p.game.infonopic_form.timer_label.Text)
                     ' Info1, which has no count, waits for its OK.
                     p.game.infobox("a", "b")
                     ' Info1 is recorded with no text after the colon, and the OK hides it.
                     Assert.Equal("Info1: ", p.seen(p.seen.Count - 1))
                     Assert.False(p.game.info_form.Visible)
                 End Sub)
    End Sub

End Class
