' Answers yes/no questions for the current player about trading, shipping and building, writing
' each answer into form-level flags and values rather than returning it. A caller sets
' current_player, calls one routine, then reads goods_to_trade, goods_to_ship, afford_large,
' buyable, build_final_cost or large_build_spot. The routines share form-level scratch variables
' such as counter1, counter2, found_good, found_building, discount1 and discount2.
' check_for_goods_in_trading_house overwrites counter1, so determine_goods_to_trade loops on
' counter2. The trade and ship checks have branches for players 1 to 5, while the build checks
' have branches only for players 2 to 5.
Option Explicit On

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "Non-Buy Routines"

    ''' <summary>
    ''' Sets found_good when any of the four trading house slots, indices 0 to 3, holds tradegood +
    ''' 1. Slots therefore store a good as its goods-array index plus one. It scans all four slots
    ''' without stopping early, never sets found_good back to False after a match, and leaves
    ''' counter1 at 4 for the caller.
    ''' </summary>
    Public Sub check_for_goods_in_trading_house(ByVal tradegood)

        found_good = False
        counter1 = 0
        Do
            ' Example: tradegood 2 matches a slot holding 3. For any non-negative index, tradegood
            ' + 1 is at least 1, so a slot holding 0 never matches.
            If trading_house_array(counter1) = tradegood + 1 Then found_good = True
            counter1 = counter1 + 1
        Loop Until counter1 > 3

    End Sub

#Region "Determine goods needing to be traded, shipped"

    Public Sub determine_goods_to_trade()

        ' Every output is reset first, so a flag from an earlier call or another player cannot
        ' carry over. Afterwards only the current player's office flag can be True.
        goods_to_trade = False
        p1_manned_office = False
        p2_manned_office = False
        p3_manned_office = False
        p4_manned_office = False
        p5_manned_office = False
        trading_house_full = False

        ' Slot 3 is the last of the four slots scanned above, so the house counts as full once
        ' that slot is nonzero. This test assumes slots fill from 0 upward.
        If trading_house_array(3) <> 0 Then trading_house_full = True

        ' Building 241 is looked up for the current player, and the result is read through
        ' found_building right after the call.
        If current_player = 1 Then
            check_for_building(241) 'office
            If found_building = True Then p1_manned_office = True

            ' The loop runs on counter2 because check_for_goods_in_trading_house overwrites
            ' counter1 on every call, so sharing counter1 would corrupt this scan. Indices 0 to 4
            ' cover the five goods.
            counter2 = 0
            Do
                If goods_p1_array(counter2) > 0 Then
                    check_for_goods_in_trading_house(counter2)
                    ' And binds tighter than Or, so this reads (good not in house And not full) Or
                    ' (office And not full). A full house blocks every trade, and an office allows
                    ' a good already in the house. Example: the player holds corn (index 2) and
                    ' slot 0 holds 3. Without the office nothing changes; with it, goods_to_trade
                    ' becomes True. Because the flag is only ever set True, one tradable good is
                    ' enough.
                    If found_good = False And trading_house_full = False Or p1_manned_office = True And trading_house_full = False Then goods_to_trade = True
                End If
                counter2 = counter2 + 1
            Loop Until counter2 > 4
        End If

        ' Players 2 to 5 repeat the player 1 logic on their own goods array and office flag.
        If current_player = 2 Then
            check_for_building(241) 'office
            If found_building = True Then p2_manned_office = True

            counter2 = 0
            Do
                If goods_p2_array(counter2) > 0 Then
                    check_for_goods_in_trading_house(counter2)
                    If found_good = False And trading_house_full = False Or p2_manned_office = True And trading_house_full = False Then goods_to_trade = True
                End If
                counter2 = counter2 + 1
            Loop Until counter2 > 4
        End If

        If current_player = 3 Then
            check_for_building(241) 'office
            If found_building = True Then p3_manned_office = True

            counter2 = 0
            Do
                If goods_p3_array(counter2) > 0 Then
                    check_for_goods_in_trading_house(counter2)
                    If found_good = False And trading_house_full = False Or p3_manned_office = True And trading_house_full = False Then goods_to_trade = True
                End If
                counter2 = counter2 + 1
            Loop Until counter2 > 4
        End If

        If current_player = 4 Then
            check_for_building(241) 'office
            If found_building = True Then p4_manned_office = True

            counter2 = 0
            Do
                If goods_p4_array(counter2) > 0 Then
                    check_for_goods_in_trading_house(counter2)
                    If found_good = False And trading_house_full = False Or p4_manned_office = True And trading_house_full = False Then goods_to_trade = True
                End If
                counter2 = counter2 + 1
            Loop Until counter2 > 4
        End If

        ' Any current_player outside 1 to 5 matches no branch, so every flag keeps the False set
        ' at the top.
        If current_player = 5 Then
            check_for_building(241) 'office
            If found_building = True Then p5_manned_office = True

            counter2 = 0
            Do
                If goods_p5_array(counter2) > 0 Then
                    check_for_goods_in_trading_house(counter2)
                    If found_good = False And trading_house_full = False Or p5_manned_office = True And trading_house_full = False Then goods_to_trade = True
                End If
                counter2 = counter2 + 1
            Loop Until counter2 > 4
        End If
    End Sub

    ''' <summary>
    ''' Sets goods_to_ship when the current player holds at least one good that either fits on a
    ''' ship or could go out through an unused wharf.
    ''' </summary>
    Public Sub determine_goods_to_ship()
        update_ship_cargo()          'determine whether or not the ships can take more corn, tobacco, etc.
        ' This flag is only ever set True below, so any single shippable good is enough.
        goods_to_ship = False

        If current_player = 1 Then

            ' Building 361 is checked once per branch, and that one found_building result serves
            ' all five goods lines that follow.
            check_for_building(361)  'wharf
            ' The goods indices map as 0 indigo, 1 sugar, 2 corn, 3 tobacco and 4 coffee. The
            ' wharf path ignores ship capacity and requires only that p1_used_wharf is False.
            ' Example: a player holds 2 sugar, no ship can take sugar, and the player owns an
            ' unused wharf, so goods_to_ship becomes True.
            If goods_p1_array(0) > 0 And ships_can_take_indigo = True Or goods_p1_array(0) > 0 And found_building = True And p1_used_wharf = False Then goods_to_ship = True
            If goods_p1_array(1) > 0 And ships_can_take_sugar = True Or goods_p1_array(1) > 0 And found_building = True And p1_used_wharf = False Then goods_to_ship = True
            If goods_p1_array(2) > 0 And ships_can_take_corn = True Or goods_p1_array(2) > 0 And found_building = True And p1_used_wharf = False Then goods_to_ship = True
            If goods_p1_array(3) > 0 And ships_can_take_tobacco = True Or goods_p1_array(3) > 0 And found_building = True And p1_used_wharf = False Then goods_to_ship = True
            If goods_p1_array(4) > 0 And ships_can_take_coffee = True Or goods_p1_array(4) > 0 And found_building = True And p1_used_wharf = False Then goods_to_ship = True

        End If

        ' This branch mirrors player 1, using goods_p2_array and p2_used_wharf.
        If current_player = 2 Then

            check_for_building(361)  'wharf
            If goods_p2_array(0) > 0 And ships_can_take_indigo = True Or goods_p2_array(0) > 0 And found_building = True And p2_used_wharf = False Then goods_to_ship = True
            If goods_p2_array(1) > 0 And ships_can_take_sugar = True Or goods_p2_array(1) > 0 And found_building = True And p2_used_wharf = False Then goods_to_ship = True
            If goods_p2_array(2) > 0 And ships_can_take_corn = True Or goods_p2_array(2) > 0 And found_building = True And p2_used_wharf = False Then goods_to_ship = True
            If goods_p2_array(3) > 0 And ships_can_take_tobacco = True Or goods_p2_array(3) > 0 And found_building = True And p2_used_wharf = False Then goods_to_ship = True
            If goods_p2_array(4) > 0 And ships_can_take_coffee = True Or goods_p2_array(4) > 0 And found_building = True And p2_used_wharf = False Then goods_to_ship = True

        End If

        If current_player = 3 Then

            check_for_building(361)  'wharf
            If goods_p3_array(0) > 0 And ships_can_take_indigo = True Or goods_p3_array(0) > 0 And found_building = True And p3_used_wharf = False Then goods_to_ship = True
            If goods_p3_array(1) > 0 And ships_can_take_sugar = True Or goods_p3_array(1) > 0 And found_building = True And p3_used_wharf = False Then goods_to_ship = True
            If goods_p3_array(2) > 0 And ships_can_take_corn = True Or goods_p3_array(2) > 0 And found_building = True And p3_used_wharf = False Then goods_to_ship = True
            If goods_p3_array(3) > 0 And ships_can_take_tobacco = True Or goods_p3_array(3) > 0 And found_building = True And p3_used_wharf = False Then goods_to_ship = True
            If goods_p3_array(4) > 0 And ships_can_take_coffee = True Or goods_p3_array(4) > 0 And found_building = True And p3_used_wharf = False Then goods_to_ship = True

        End If

        If current_player = 4 Then

            check_for_building(361)  'wharf
            If goods_p4_array(0) > 0 And ships_can_take_indigo = True Or goods_p4_array(0) > 0 And found_building = True And p4_used_wharf = False Then goods_to_ship = True
            If goods_p4_array(1) > 0 And ships_can_take_sugar = True Or goods_p4_array(1) > 0 And found_building = True And p4_used_wharf = False Then goods_to_ship = True
            If goods_p4_array(2) > 0 And ships_can_take_corn = True Or goods_p4_array(2) > 0 And found_building = True And p4_used_wharf = False Then goods_to_ship = True
            If goods_p4_array(3) > 0 And ships_can_take_tobacco = True Or goods_p4_array(3) > 0 And found_building = True And p4_used_wharf = False Then goods_to_ship = True
            If goods_p4_array(4) > 0 And ships_can_take_coffee = True Or goods_p4_array(4) > 0 And found_building = True And p4_used_wharf = False Then goods_to_ship = True

        End If

        ' After player 5, no other current_player value has a branch, so goods_to_ship stays False
        ' for any other value.
        If current_player = 5 Then

            check_for_building(361)  'wharf
            If goods_p5_array(0) > 0 And ships_can_take_indigo = True Or goods_p5_array(0) > 0 And found_building = True And p5_used_wharf = False Then goods_to_ship = True
            If goods_p5_array(1) > 0 And ships_can_take_sugar = True Or goods_p5_array(1) > 0 And found_building = True And p5_used_wharf = False Then goods_to_ship = True
            If goods_p5_array(2) > 0 And ships_can_take_corn = True Or goods_p5_array(2) > 0 And found_building = True And p5_used_wharf = False Then goods_to_ship = True
            If goods_p5_array(3) > 0 And ships_can_take_tobacco = True Or goods_p5_array(3) > 0 And found_building = True And p5_used_wharf = False Then goods_to_ship = True
            If goods_p5_array(4) > 0 And ships_can_take_coffee = True Or goods_p5_array(4) > 0 And found_building = True And p5_used_wharf = False Then goods_to_ship = True

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Checks whether the current player can pay for a large building with a base cost of 10. It
    ''' refreshes the quarry counts first because the discount depends on them, then writes
    ''' build_final_cost and afford_large.
    ''' </summary>
    Public Sub determine_if_afford_large()
        determine_manned_quarries()     'fresh quarry counts for the discounts below

        ' The outputs are reset here. For a current_player with no branch below, build_final_cost
        ' stays 0 and afford_large keeps whatever it held before.
        build_final_cost = 0
        discount1 = 0  'role chooser
        discount2 = 0  'quarries

        ' Player 2 gets 1 off when they chose the current role.
        If current_player = 2 Then
            If current_role_chooser = 2 Then
                discount1 = 1
            Else
                discount1 = 0
            End If
            ' Each manned quarry gives 1 off, for up to 4: a count of 4 or more gives 4.
            If num_manned_quarries_p2 = 0 Then discount2 = 0
            If num_manned_quarries_p2 = 1 Then discount2 = 1
            If num_manned_quarries_p2 = 2 Then discount2 = 2
            If num_manned_quarries_p2 = 3 Then discount2 = 3
            If num_manned_quarries_p2 >= 4 Then discount2 = 4
            ' The largest possible discount is 1 + 4 = 5, so the result is never below 5 and the
            ' floor at 0 never applies. Example: a role chooser with 2 manned quarries pays 10 - 1
            ' - 2 = 7.
            If 10 - discount1 - discount2 < 0 Then build_final_cost = 0 Else build_final_cost = 10 - discount1 - discount2

            ' The test uses >=, so exact gold is enough. With 7 gold and a cost of 7, afford_large
            ' becomes True.
            If gold_p2 >= build_final_cost Then afford_large = True Else afford_large = False
        End If

        If current_player = 3 Then
            If current_role_chooser = 3 Then
                discount1 = 1
            Else
                discount1 = 0
            End If
            ' A count of 6 still gives a discount of 4, so a player who is not the role chooser
            ' pays 6. A negative count matches no line and leaves discount2 at 0.
            If num_manned_quarries_p3 = 0 Then discount2 = 0
            If num_manned_quarries_p3 = 1 Then discount2 = 1
            If num_manned_quarries_p3 = 2 Then discount2 = 2
            If num_manned_quarries_p3 = 3 Then discount2 = 3
            If num_manned_quarries_p3 >= 4 Then discount2 = 4
            If 10 - discount1 - discount2 < 0 Then build_final_cost = 0 Else build_final_cost = 10 - discount1 - discount2

            If gold_p3 >= build_final_cost Then afford_large = True Else afford_large = False
        End If

        If current_player = 4 Then
            If current_role_chooser = 4 Then
                discount1 = 1
            Else
                discount1 = 0
            End If
            If num_manned_quarries_p4 = 0 Then discount2 = 0
            If num_manned_quarries_p4 = 1 Then discount2 = 1
            If num_manned_quarries_p4 = 2 Then discount2 = 2
            If num_manned_quarries_p4 = 3 Then discount2 = 3
            If num_manned_quarries_p4 >= 4 Then discount2 = 4
            If 10 - discount1 - discount2 < 0 Then build_final_cost = 0 Else build_final_cost = 10 - discount1 - discount2

            ' Example: player 4 is not the role chooser, has 1 quarry and 8 gold. The cost is 9,
            ' so afford_large becomes False.
            If gold_p4 >= build_final_cost Then afford_large = True Else afford_large = False
        End If

        If current_player = 5 Then
            If current_role_chooser = 5 Then
                discount1 = 1
            Else
                discount1 = 0
            End If
            If num_manned_quarries_p5 = 0 Then discount2 = 0
            If num_manned_quarries_p5 = 1 Then discount2 = 1
            If num_manned_quarries_p5 = 2 Then discount2 = 2
            If num_manned_quarries_p5 = 3 Then discount2 = 3
            If num_manned_quarries_p5 >= 4 Then discount2 = 4
            If 10 - discount1 - discount2 < 0 Then build_final_cost = 0 Else build_final_cost = 10 - discount1 - discount2

            ' Each branch recomputes both discounts, so the values left in discount1 and discount2
            ' belong to the current player only.
            If gold_p5 >= build_final_cost Then afford_large = True Else afford_large = False
        End If

    End Sub

    ''' <summary>
    ''' Reserves the first free place for a large building in player 2's twelve small slots and
    ''' returns its large slot index, 12 to 19, in large_build_spot. The value 99 means no place was
    ''' found and the array is left unchanged. Reserved cells are written as 999.
    ''' </summary>
    Public Sub determine_where_to_build_large_p2()
        'code here understands that the large buildings take up 2 building spots
        large_build_spot = 99
        ' counter1 is a shared form-level variable. The scan covers indices 0 to 11 and stops when
        ' counter1 reaches 12.
        counter1 = 0
        finished = False

        Do Until finished = True Or counter1 = 12
            ' The slot at counter1 is tested for 0 here, and a match at one of the listed starting
            ' indices claims it together with the next slot.
            If buildings_p2_array(counter1) = 0 Then
                If counter1 = 0 Then
                    large_build_spot = 12
                    buildings_p2_array(counter1) = 999
                    buildings_p2_array(counter1 + 1) = 999
                    ' Marking the sibling large slot 13 as 999 keeps it from being chosen later.
                    ' The chosen slot 12 itself is not written here.
                    buildings_p2_array(13) = 999
                    finished = True
                End If
                If counter1 = 1 Then
                    large_build_spot = 13
                    buildings_p2_array(counter1) = 999
                    buildings_p2_array(counter1 + 1) = 999
                    buildings_p2_array(12) = 999
                    finished = True
                End If
                ' Indices 2, 5, 8 and 11 never start a pair. Each group of three offers two starts
                ' that share the middle slot, and their large slots block each other, so each
                ' group holds at most one large building.
                If counter1 = 3 Then
                    large_build_spot = 14
                    buildings_p2_array(counter1) = 999
                    buildings_p2_array(counter1 + 1) = 999
                    buildings_p2_array(15) = 999
                    finished = True
                End If
                If counter1 = 4 Then
                    large_build_spot = 15
                    buildings_p2_array(counter1) = 999
                    buildings_p2_array(counter1 + 1) = 999
                    buildings_p2_array(14) = 999
                    finished = True
                End If
                If counter1 = 6 Then
                    large_build_spot = 16
                    buildings_p2_array(counter1) = 999
                    buildings_p2_array(counter1 + 1) = 999
                    buildings_p2_array(17) = 999
                    finished = True
                End If
                ' Example: slot 6 is filled and slot 7 is empty. The match at 7 gives
                ' large_build_spot 17 and sets slots 7, 8 and 16 to 999.
                If counter1 = 7 Then
                    large_build_spot = 17
                    buildings_p2_array(counter1) = 999
                    buildings_p2_array(counter1 + 1) = 999
                    buildings_p2_array(16) = 999
                    finished = True
                End If
                If counter1 = 9 Then
                    large_build_spot = 18
                    buildings_p2_array(counter1) = 999
                    buildings_p2_array(counter1 + 1) = 999
                    buildings_p2_array(19) = 999
                    finished = True
                End If
                If counter1 = 10 Then
                    large_build_spot = 19
                    buildings_p2_array(counter1) = 999
                    buildings_p2_array(counter1 + 1) = 999
                    buildings_p2_array(18) = 999
                    finished = True
                End If
                ' counter1 advances even after a match. The loop then exits because finished is
                ' True, leaving counter1 one past the claimed index.
                counter1 = counter1 + 1
            Else
                counter1 = counter1 + 1
            End If
        Loop

    End Sub

    ''' <summary>
    ''' This routine runs the same scan as the player 2 version on buildings_p3_array, with 99 again
    ''' meaning no place was found.
    ''' </summary>
    Public Sub determine_where_to_build_large_p3()
        large_build_spot = 99
        counter1 = 0
        finished = False

        Do Until finished = True Or counter1 = 12
            If buildings_p3_array(counter1) = 0 Then
                If counter1 = 0 Then
                    large_build_spot = 12
                    buildings_p3_array(counter1) = 999
                    buildings_p3_array(counter1 + 1) = 999
                    buildings_p3_array(13) = 999
                    finished = True
                End If
                If counter1 = 1 Then
                    large_build_spot = 13
                    buildings_p3_array(counter1) = 999
                    buildings_p3_array(counter1 + 1) = 999
                    buildings_p3_array(12) = 999
                    finished = True
                End If
                ' Example: slots 0 to 2 are filled and slot 3 is empty. The match gives
                ' large_build_spot 14 and sets slots 3, 4 and 15 to 999.
                If counter1 = 3 Then
                    large_build_spot = 14
                    buildings_p3_array(counter1) = 999
                    buildings_p3_array(counter1 + 1) = 999
                    buildings_p3_array(15) = 999
                    finished = True
                End If
                If counter1 = 4 Then
                    large_build_spot = 15
                    buildings_p3_array(counter1) = 999
                    buildings_p3_array(counter1 + 1) = 999
                    buildings_p3_array(14) = 999
                    finished = True
                End If
                If counter1 = 6 Then
                    large_build_spot = 16
                    buildings_p3_array(counter1) = 999
                    buildings_p3_array(counter1 + 1) = 999
                    buildings_p3_array(17) = 999
                    finished = True
                End If
                If counter1 = 7 Then
                    large_build_spot = 17
                    buildings_p3_array(counter1) = 999
                    buildings_p3_array(counter1 + 1) = 999
                    buildings_p3_array(16) = 999
                    finished = True
                End If
                If counter1 = 9 Then
                    large_build_spot = 18
                    buildings_p3_array(counter1) = 999
                    buildings_p3_array(counter1 + 1) = 999
                    buildings_p3_array(19) = 999
                    finished = True
                End If
                If counter1 = 10 Then
                    large_build_spot = 19
                    buildings_p3_array(counter1) = 999
                    buildings_p3_array(counter1 + 1) = 999
                    buildings_p3_array(18) = 999
                    finished = True
                End If
                counter1 = counter1 + 1
            Else
                counter1 = counter1 + 1
            End If
        Loop

    End Sub

    ''' <summary>
    ''' This routine runs the same scan on buildings_p4_array, and it reads and writes only that
    ''' array and the shared scratch variables.
    ''' </summary>
    Public Sub determine_where_to_build_large_p4()
        large_build_spot = 99
        counter1 = 0
        finished = False

        Do Until finished = True Or counter1 = 12
            If buildings_p4_array(counter1) = 0 Then
                If counter1 = 0 Then
                    large_build_spot = 12
                    buildings_p4_array(counter1) = 999
                    buildings_p4_array(counter1 + 1) = 999
                    buildings_p4_array(13) = 999
                    finished = True
                End If
                If counter1 = 1 Then
                    large_build_spot = 13
                    buildings_p4_array(counter1) = 999
                    buildings_p4_array(counter1 + 1) = 999
                    buildings_p4_array(12) = 999
                    finished = True
                End If
                If counter1 = 3 Then
                    large_build_spot = 14
                    buildings_p4_array(counter1) = 999
                    buildings_p4_array(counter1 + 1) = 999
                    buildings_p4_array(15) = 999
                    finished = True
                End If
                If counter1 = 4 Then
                    large_build_spot = 15
                    buildings_p4_array(counter1) = 999
                    buildings_p4_array(counter1 + 1) = 999
                    buildings_p4_array(14) = 999
                    finished = True
                End If
                If counter1 = 6 Then
                    large_build_spot = 16
                    buildings_p4_array(counter1) = 999
                    buildings_p4_array(counter1 + 1) = 999
                    buildings_p4_array(17) = 999
                    finished = True
                End If
                If counter1 = 7 Then
                    large_build_spot = 17
                    buildings_p4_array(counter1) = 999
                    buildings_p4_array(counter1 + 1) = 999
                    buildings_p4_array(16) = 999
                    finished = True
                End If
                If counter1 = 9 Then
                    large_build_spot = 18
                    buildings_p4_array(counter1) = 999
                    buildings_p4_array(counter1 + 1) = 999
                    buildings_p4_array(19) = 999
                    finished = True
                End If
                ' Example: the only empty slot among the starting indices is 10. That gives
                ' large_build_spot 19 and sets slots 10, 11 and 18 to 999.
                If counter1 = 10 Then
                    large_build_spot = 19
                    buildings_p4_array(counter1) = 999
                    buildings_p4_array(counter1 + 1) = 999
                    buildings_p4_array(18) = 999
                    finished = True
                End If
                counter1 = counter1 + 1
            Else
                counter1 = counter1 + 1
            End If
        Loop

    End Sub

    ''' <summary>
    ''' This routine runs the same scan on buildings_p5_array. When every starting slot is nonzero,
    ''' counter1 reaches 12, nothing is written and large_build_spot stays 99.
    ''' </summary>
    Public Sub determine_where_to_build_large_p5()
        large_build_spot = 99
        counter1 = 0
        finished = False

        Do Until finished = True Or counter1 = 12
            If buildings_p5_array(counter1) = 0 Then
                If counter1 = 0 Then
                    large_build_spot = 12
                    buildings_p5_array(counter1) = 999
                    buildings_p5_array(counter1 + 1) = 999
                    buildings_p5_array(13) = 999
                    finished = True
                End If
                If counter1 = 1 Then
                    large_build_spot = 13
                    buildings_p5_array(counter1) = 999
                    buildings_p5_array(counter1 + 1) = 999
                    buildings_p5_array(12) = 999
                    finished = True
                End If
                If counter1 = 3 Then
                    large_build_spot = 14
                    buildings_p5_array(counter1) = 999
                    buildings_p5_array(counter1 + 1) = 999
                    buildings_p5_array(15) = 999
                    finished = True
                End If
                If counter1 = 4 Then
                    large_build_spot = 15
                    buildings_p5_array(counter1) = 999
                    buildings_p5_array(counter1 + 1) = 999
                    buildings_p5_array(14) = 999
                    finished = True
                End If
                If counter1 = 6 Then
                    large_build_spot = 16
                    buildings_p5_array(counter1) = 999
                    buildings_p5_array(counter1 + 1) = 999
                    buildings_p5_array(17) = 999
                    finished = True
                End If
                If counter1 = 7 Then
                    large_build_spot = 17
                    buildings_p5_array(counter1) = 999
                    buildings_p5_array(counter1 + 1) = 999
                    buildings_p5_array(16) = 999
                    finished = True
                End If
                If counter1 = 9 Then
                    large_build_spot = 18
                    buildings_p5_array(counter1) = 999
                    buildings_p5_array(counter1 + 1) = 999
                    buildings_p5_array(19) = 999
                    finished = True
                End If
                If counter1 = 10 Then
                    large_build_spot = 19
                    buildings_p5_array(counter1) = 999
                    buildings_p5_array(counter1 + 1) = 999
                    buildings_p5_array(18) = 999
                    finished = True
                End If
                counter1 = counter1 + 1
            Else
                counter1 = counter1 + 1
            End If
        Loop

    End Sub


    ''' <summary>
    ''' Decides whether the current player may buy the building identified by buildingnumber at
    ''' buildbasecost. avail_index selects its remaining count in buildings_available_array. The
    ''' routine writes buyable and build_final_cost, and it does not refresh the quarry counts, so
    ''' they must already be current.
    ''' </summary>
    Public Sub determine_if_buyable1(ByVal avail_index, ByVal buildingnumber, ByVal buildbasecost)

        buyable = False
        build_final_cost = 0
        discount1 = 0
        discount2 = 0

        If current_player = 2 Then
            check_for_building3(buildingnumber)
            ' A count of 0 means none are left. A found_building of True after check_for_building3
            ' blocks buying a second copy.
            If buildings_available_array(avail_index) = 0 Or found_building = True Then buyable = False Else buyable = True
            If buyable = True Then
                If current_role_chooser = 2 Then
                    discount1 = 1
                Else
                    discount1 = 0
                End If
                ' Any count of 1 or more gives exactly 1 off here, unlike the large building
                ' check, which allows up to 4.
                If num_manned_quarries_p2 >= 1 Then
                    discount2 = 1
                Else
                    discount2 = 0
                End If
                ' The floor at 0 matters for cheap buildings. Example: a base cost of 1, with the
                ' role chooser discount and a manned quarry, gives 1 - 1 - 1 = -1. That becomes 0,
                ' so the building is buyable with no gold.
                If buildbasecost - discount1 - discount2 < 0 Then build_final_cost = 0 Else build_final_cost = buildbasecost - discount1 - discount2

                ' The test uses >=, so a player whose gold exactly equals the final cost can buy.
                If gold_p2 >= build_final_cost Then
                    buyable = True
                Else
                    buyable = False
                End If
            End If
        End If

        If current_player = 3 Then
            check_for_building3(buildingnumber)
            If buildings_available_array(avail_index) = 0 Or found_building = True Then buyable = False Else buyable = True
            If buyable = True Then
                If current_role_chooser = 3 Then
                    discount1 = 1
                Else
                    discount1 = 0
                End If
                If num_manned_quarries_p3 >= 1 Then
                    discount2 = 1
                Else
                    discount2 = 0
                End If
                If buildbasecost - discount1 - discount2 < 0 Then build_final_cost = 0 Else build_final_cost = buildbasecost - discount1 - discount2

                If gold_p3 >= build_final_cost Then
                    buyable = True
                Else
                    buyable = False
                End If
            End If
        End If

        If current_player = 4 Then
            check_for_building3(buildingnumber)
            ' Example: player 4 has 3 gold, the base cost is 5, one discount applies and the count
            ' is above 0. The final cost is 4, so buyable becomes False.
            If buildings_available_array(avail_index) = 0 Or found_building = True Then buyable = False Else buyable = True
            If buyable = True Then
                If current_role_chooser = 4 Then
                    discount1 = 1
                Else
                    discount1 = 0
                End If
                If num_manned_quarries_p4 >= 1 Then
                    discount2 = 1
                Else
                    discount2 = 0
                End If
                If buildbasecost - discount1 - discount2 < 0 Then build_final_cost = 0 Else build_final_cost = buildbasecost - discount1 - discount2

                If gold_p4 >= build_final_cost Then
                    buyable = True
                Else
                    buyable = False
                End If
            End If
        End If

        ' After player 5, any other current_player value has no branch, so buyable stays False and
        ' build_final_cost stays 0.
        If current_player = 5 Then
            check_for_building3(buildingnumber)
            If buildings_available_array(avail_index) = 0 Or found_building = True Then buyable = False Else buyable = True
            If buyable = True Then
                If current_role_chooser = 5 Then
                    discount1 = 1
                Else
                    discount1 = 0
                End If
                If num_manned_quarries_p5 >= 1 Then
                    discount2 = 1
                Else
                    discount2 = 0
                End If
                If buildbasecost - discount1 - discount2 < 0 Then build_final_cost = 0 Else build_final_cost = buildbasecost - discount1 - discount2

                If gold_p5 >= build_final_cost Then
                    buyable = True
                Else
                    buyable = False
                End If
            End If
        End If

    End Sub

#End Region

End Class
