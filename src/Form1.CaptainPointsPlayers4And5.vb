' Works out which good to ship and where, for the goods counted in goods_p4_array and
' goods_p5_array, by comparing point values kept in shared Form1 fields.
' calculate_best_captain_points_p5 calls update_ship_cargo, fills every good's per-ship and wharf
' points from goods_p5_array and the ship arrays, and then calls calculate_best_captain_pointsb_p5
' to pick the highest. calculate_best_captain_pointsb_p4 only does the picking, for
' goods_p4_array, so the *_points_* fields it reads must already hold suitable values when it
' runs. Both pickers leave their answer in best_shipping_method, a string such as "sugar_shipb" or
' "coffee_wharf", and in current_best_score, and fall back to "null" and 0 when no option
' qualifies.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses the highest-scoring shipping option for the goods in goods_p4_array without
    ''' computing any points itself; it reads the corn_, indigo_, sugar_, tobacco_ and coffee_
    ''' points fields as they stand, so whatever last wrote them decides the result. Goods are tried
    ''' in the order corn, indigo, sugar, tobacco, coffee, then the wharf only if no ship was
    ''' chosen.
    ''' </summary>
    Sub calculate_best_captain_pointsb_p4()
        ' The literal string "null" is the no-choice marker, not Nothing; the wharf step at the
        ' end tests for exactly this text, so changing it here means changing that test too.
        best_shipping_method = "null"
        ' Starting from 0 means every later test, which uses a strict greater-than, needs at least
        ' 1 point to replace the current choice.
        current_best_score = 0
        'corn
        'corn_ship_available, corn_ship_full, corn_shipnum, corn_points_shipa, corn_points_shipb and corn_points_shipc, ships_can_take_corn.
        'indigo
        'indigo_ship_available, indigo_ship_full, indigo_shipnum, indigo_points_shipa, indigo_points_shipb and indigo_points_shipc, ships_can_take_indigo
        'sugar
        'sugar_ship_available, sugar_ship_full, sugar_shipnum, sugar_points_shipa, sugar_points_shipb and sugar_points_shipc, ships_can_take_sugar
        'tobacco
        'tobacco_ship_available, tobacco_ship_full, tobacco_shipnum, tobacco_points_shipa, tobacco_points_shipb and tobacco_points_shipc, ships_can_take_tobacco
        'coffee
        'coffee_ship_available, coffee_ship_full, coffee_shipnum, coffee_points_shipa, coffee_points_shipb and coffee_points_shipc, ships_can_take_coffee
        'corn_points_wharf, indigo_points_wharf, sugar_points_wharf, tobacco_points_wharf and coffee_points_wharf
        'start with corn as it gives most points
        'goods_p4_array(0): indigo
        'goods_p4_array(1): sugar
        'goods_p4_array(2): corn
        'goods_p4_array(3): tobacco
        'goods_p4_array(4): coffee
        'goods_p5_array(0): indigo
        'goods_p5_array(1): sugar
        'goods_p5_array(2): corn
        'goods_p5_array(3): tobacco
        'goods_p5_array(4): coffee
        'check corn
        If goods_p4_array(2) > 0 And corn_ship_available = True And corn_shipnum = 1 And ships_can_take_corn = True Then
            ' Unlike every other ship test, this one has no comparison with current_best_score, so
            ' when corn has its own ship numbered 1 the method becomes "corn_shipa" even if
            ' corn_points_shipa is 0, and that non-"null" value then keeps the wharf step from
            ' running.
            current_best_score = corn_points_shipa
            best_shipping_method = "corn_shipa"
        End If
        ' The strict greater-than keeps the earlier choice on a tie: with corn_points_shipa
        ' already 3, corn_points_shipb of 3 changes nothing. Only one of the three shipnum tests
        ' can match, since corn_shipnum holds a single value.
        If goods_p4_array(2) > 0 And corn_ship_available = True And corn_shipnum = 2 And ships_can_take_corn = True And corn_points_shipb > current_best_score Then
            current_best_score = corn_points_shipb
            best_shipping_method = "corn_shipb"
        End If
        If goods_p4_array(2) > 0 And corn_ship_available = True And corn_shipnum = 3 And ships_can_take_corn = True And corn_points_shipc > current_best_score Then
            current_best_score = corn_points_shipc
            best_shipping_method = "corn_shipc"
        End If
        ' When corn has no ship of its own, the only ship tried is the one named by
        ' biggest_empty_ship; because that is one string, at most one of these three tests can
        ' pass.
        If goods_p4_array(2) > 0 And corn_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_corn = True And corn_points_shipa > current_best_score Then
            current_best_score = corn_points_shipa
            best_shipping_method = "corn_shipa"
        End If
        If goods_p4_array(2) > 0 And corn_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_corn = True And corn_points_shipb > current_best_score Then
            current_best_score = corn_points_shipb
            best_shipping_method = "corn_shipb"
        End If
        If goods_p4_array(2) > 0 And corn_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_corn = True And corn_points_shipc > current_best_score Then
            current_best_score = corn_points_shipc
            best_shipping_method = "corn_shipc"

        End If

        'check indigo
        If goods_p4_array(0) > 0 And indigo_ship_available = True And indigo_shipnum = 1 And ships_can_take_indigo = True And indigo_points_shipa > current_best_score Then
            ' Indigo is counted at index 0 of the goods array, not in the order the goods are
            ' checked. Because corn is tested first, indigo must beat the corn score strictly:
            ' corn 2 and indigo 2 leaves "corn_shipa".
            current_best_score = indigo_points_shipa
            best_shipping_method = "indigo_shipa"
        End If
        If goods_p4_array(0) > 0 And indigo_ship_available = True And indigo_shipnum = 2 And ships_can_take_indigo = True And indigo_points_shipb > current_best_score Then
            current_best_score = indigo_points_shipb
            best_shipping_method = "indigo_shipb"
        End If
        If goods_p4_array(0) > 0 And indigo_ship_available = True And indigo_shipnum = 3 And ships_can_take_indigo = True And indigo_points_shipc > current_best_score Then
            current_best_score = indigo_points_shipc
            best_shipping_method = "indigo_shipc"
        End If
        ' As with corn, a good whose own ship is unavailable is offered only the ship named in
        ' biggest_empty_ship, with the same points field the shipnum test for that ship would use.
        If goods_p4_array(0) > 0 And indigo_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_indigo = True And indigo_points_shipa > current_best_score Then
            current_best_score = indigo_points_shipa
            best_shipping_method = "indigo_shipa"
        End If
        If goods_p4_array(0) > 0 And indigo_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_indigo = True And indigo_points_shipb > current_best_score Then
            current_best_score = indigo_points_shipb
            best_shipping_method = "indigo_shipb"
        End If
        If goods_p4_array(0) > 0 And indigo_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_indigo = True And indigo_points_shipc > current_best_score Then
            current_best_score = indigo_points_shipc
            best_shipping_method = "indigo_shipc"
        End If


        'check sugar
        If goods_p4_array(1) > 0 And sugar_ship_available = True And sugar_shipnum = 1 And ships_can_take_sugar = True And sugar_points_shipa > current_best_score Then
            ' Sugar is held at index 1; it is third in the check order, so it replaces a corn or
            ' indigo choice only with strictly more points.
            current_best_score = sugar_points_shipa
            best_shipping_method = "sugar_shipa"
        End If
        If goods_p4_array(1) > 0 And sugar_ship_available = True And sugar_shipnum = 2 And ships_can_take_sugar = True And sugar_points_shipb > current_best_score Then
            current_best_score = sugar_points_shipb
            best_shipping_method = "sugar_shipb"
        End If
        If goods_p4_array(1) > 0 And sugar_ship_available = True And sugar_shipnum = 3 And ships_can_take_sugar = True And sugar_points_shipc > current_best_score Then
            current_best_score = sugar_points_shipc
            best_shipping_method = "sugar_shipc"
        End If
        ' A stale sugar_points_shipa from an earlier call would be used here as is, because this
        ' picker does not recompute the fields.
        If goods_p4_array(1) > 0 And sugar_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_sugar = True And sugar_points_shipa > current_best_score Then
            current_best_score = sugar_points_shipa
            best_shipping_method = "sugar_shipa"
        End If
        If goods_p4_array(1) > 0 And sugar_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_sugar = True And sugar_points_shipb > current_best_score Then
            current_best_score = sugar_points_shipb
            best_shipping_method = "sugar_shipb"
        End If
        If goods_p4_array(1) > 0 And sugar_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_sugar = True And sugar_points_shipc > current_best_score Then
            current_best_score = sugar_points_shipc
            best_shipping_method = "sugar_shipc"
        End If

        'check tobacco

        If goods_p4_array(3) > 0 And tobacco_ship_available = True And tobacco_shipnum = 1 And ships_can_take_tobacco = True And tobacco_points_shipa > current_best_score Then
            ' Tobacco is read from index 3; as with the other goods, the six tests share
            ' goods_p4_array(3) > 0, so a count of 0 or less skips tobacco entirely.
            current_best_score = tobacco_points_shipa
            best_shipping_method = "tobacco_shipa"
        End If
        If goods_p4_array(3) > 0 And tobacco_ship_available = True And tobacco_shipnum = 2 And ships_can_take_tobacco = True And tobacco_points_shipb > current_best_score Then
            current_best_score = tobacco_points_shipb
            best_shipping_method = "tobacco_shipb"
        End If
        If goods_p4_array(3) > 0 And tobacco_ship_available = True And tobacco_shipnum = 3 And ships_can_take_tobacco = True And tobacco_points_shipc > current_best_score Then
            current_best_score = tobacco_points_shipc
            best_shipping_method = "tobacco_shipc"
        End If
        ' Every operand of these And expressions is evaluated, because And does not short-circuit;
        ' this has no effect since all operands are plain field reads and string comparisons.
        If goods_p4_array(3) > 0 And tobacco_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_tobacco = True And tobacco_points_shipa > current_best_score Then
            current_best_score = tobacco_points_shipa
            best_shipping_method = "tobacco_shipa"
        End If
        If goods_p4_array(3) > 0 And tobacco_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_tobacco = True And tobacco_points_shipb > current_best_score Then
            current_best_score = tobacco_points_shipb
            best_shipping_method = "tobacco_shipb"
        End If
        If goods_p4_array(3) > 0 And tobacco_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_tobacco = True And tobacco_points_shipc > current_best_score Then
            current_best_score = tobacco_points_shipc
            best_shipping_method = "tobacco_shipc"
        End If

        'check coffee

        If goods_p4_array(4) > 0 And coffee_ship_available = True And coffee_shipnum = 1 And ships_can_take_coffee = True And coffee_points_shipa > current_best_score Then
            ' Coffee, at index 4, is checked last, so it is chosen only when its points exceed
            ' every earlier candidate: corn 3 and coffee 4 gives "coffee_shipa" when coffee uses
            ' shipa.
            current_best_score = coffee_points_shipa
            best_shipping_method = "coffee_shipa"
        End If
        If goods_p4_array(4) > 0 And coffee_ship_available = True And coffee_shipnum = 2 And ships_can_take_coffee = True And coffee_points_shipb > current_best_score Then
            current_best_score = coffee_points_shipb
            best_shipping_method = "coffee_shipb"
        End If
        If goods_p4_array(4) > 0 And coffee_ship_available = True And coffee_shipnum = 3 And ships_can_take_coffee = True And coffee_points_shipc > current_best_score Then
            current_best_score = coffee_points_shipc
            best_shipping_method = "coffee_shipc"
        End If
        ' A biggest_empty_ship value other than "shipa", "shipb" or "shipc" makes all three of
        ' these tests fail.
        If goods_p4_array(4) > 0 And coffee_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_coffee = True And coffee_points_shipa > current_best_score Then
            current_best_score = coffee_points_shipa
            best_shipping_method = "coffee_shipa"
        End If
        If goods_p4_array(4) > 0 And coffee_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_coffee = True And coffee_points_shipb > current_best_score Then
            current_best_score = coffee_points_shipb
            best_shipping_method = "coffee_shipb"
        End If
        If goods_p4_array(4) > 0 And coffee_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_coffee = True And coffee_points_shipc > current_best_score Then
            current_best_score = coffee_points_shipc
            best_shipping_method = "coffee_shipc"
        End If

        'check wharf
        If best_shipping_method = "null" Then
            ' The wharf is considered only when no ship test set a method. found_building is read
            ' right after check_for_building(361), so the call has to stay ahead of the five tests
            ' that use it.
            check_for_building(361)
            ' As with the first corn ship test, corn at the wharf is taken without comparing
            ' points, so even corn_points_wharf of 0 gives "corn_wharf".
            If goods_p4_array(2) > 0 And found_building = True Then
                current_best_score = corn_points_wharf
                best_shipping_method = "corn_wharf"
            End If
            ' Each wharf test repeats found_building = True; when it is False none of the five
            ' pass and the result stays "null" with 0.
            If goods_p4_array(0) > 0 And found_building = True And indigo_points_wharf > current_best_score Then
                current_best_score = indigo_points_wharf
                best_shipping_method = "indigo_wharf"
            End If
            If goods_p4_array(1) > 0 And found_building = True And sugar_points_wharf > current_best_score Then
                current_best_score = sugar_points_wharf
                best_shipping_method = "sugar_wharf"
            End If
            If goods_p4_array(3) > 0 And found_building = True And tobacco_points_wharf > current_best_score Then
                current_best_score = tobacco_points_wharf
                best_shipping_method = "tobacco_wharf"
            End If
            ' Coffee at the wharf wins only with strictly more points than the good already chosen
            ' there, so ties keep the earlier good.
            If goods_p4_array(4) > 0 And found_building = True And coffee_points_wharf > current_best_score Then
                current_best_score = coffee_points_wharf
                best_shipping_method = "coffee_wharf"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the points fields for goods_p5_array and then hands over to
    ''' calculate_best_captain_pointsb_p5, so callers get a choice from a single call, unlike the p4
    ''' picker, which relies on points already in place.
    ''' </summary>
    Sub calculate_best_captain_points_p5()
        'this is like calculate_best_captain_pointsb but generates the score of each possibility in case condition 1
        'the code will  pick the best score and transfers to p5.
        'first, we need to calculate the points that can be gained by each possibility
        update_ship_cargo()
        'indigo
        If indigo_shipnum = 1 And indigo_ship_available = True Then
            ' update_ship_cargo has run before any ship array is read here. A ship's points are
            ' the smaller of its index 3 value and the goods held: shipa_array(3) of 4 with 6
            ' indigo gives 4, with 3 indigo gives 3.
            If shipa_array(3) >= goods_p5_array(0) Then
                indigo_points_shipa = goods_p5_array(0)
            Else
                indigo_points_shipa = shipa_array(3)
            End If
        End If
        ' Only the ship matching indigo_shipnum is written; the other two indigo points fields
        ' keep whatever an earlier call left in them.
        If indigo_shipnum = 2 And indigo_ship_available = True Then
            If shipb_array(3) >= goods_p5_array(0) Then
                indigo_points_shipb = goods_p5_array(0)
            Else
                indigo_points_shipb = shipb_array(3)
            End If
        End If
        If indigo_shipnum = 3 And indigo_ship_available = True Then
            If shipc_array(3) >= goods_p5_array(0) Then
                indigo_points_shipc = goods_p5_array(0)
            Else
                indigo_points_shipc = shipc_array(3)
            End If
        End If
        ' For the biggest empty ship the points are likewise the smaller of index 3 and goods
        ' held: 5 with 2 indigo gives 2. These tests run after the shipnum tests, so for the same
        ' ship they replace that value.
        If indigo_ship_full = False And biggest_empty_ship = "shipa" Then
            indigo_points_shipa = If(shipa_array(3) >= goods_p5_array(0), goods_p5_array(0), shipa_array(3))
        End If
        ' These three tests compare biggest_empty_ship with distinct strings, so at most one
        ' indigo field is replaced per call.
        If indigo_ship_full = False And biggest_empty_ship = "shipb" Then
            indigo_points_shipb = If(shipb_array(3) >= goods_p5_array(0), goods_p5_array(0), shipb_array(3))
        End If
        If indigo_ship_full = False And biggest_empty_ship = "shipc" Then
            indigo_points_shipc = If(shipc_array(3) >= goods_p5_array(0), goods_p5_array(0), shipc_array(3))
        End If
        'sugar
        If sugar_shipnum = 1 And sugar_ship_available = True Then
            ' Sugar uses goods_p5_array(1). The >= test picks the goods count on equality, which
            ' is the same number as index 3, so the result is the minimum either way.
            If shipa_array(3) >= goods_p5_array(1) Then
                sugar_points_shipa = goods_p5_array(1)
            Else
                sugar_points_shipa = shipa_array(3)
            End If
        End If
        If sugar_shipnum = 2 And sugar_ship_available = True Then
            If shipb_array(3) >= goods_p5_array(1) Then
                sugar_points_shipb = goods_p5_array(1)
            Else
                sugar_points_shipb = shipb_array(3)
            End If
        End If
        If sugar_shipnum = 3 And sugar_ship_available = True Then
            If shipc_array(3) >= goods_p5_array(1) Then
                sugar_points_shipc = goods_p5_array(1)
            Else
                sugar_points_shipc = shipc_array(3)
            End If
        End If
        ' Unlike the picker, which asks whether the good's ship is unavailable, this step asks
        ' whether it is not full, so the two conditions can differ for the same ship.
        If sugar_ship_full = False And biggest_empty_ship = "shipa" Then
            sugar_points_shipa = If(shipa_array(3) >= goods_p5_array(1), goods_p5_array(1), shipa_array(3))
        End If
        If sugar_ship_full = False And biggest_empty_ship = "shipb" Then
            sugar_points_shipb = If(shipb_array(3) >= goods_p5_array(1), goods_p5_array(1), shipb_array(3))
        End If
        If sugar_ship_full = False And biggest_empty_ship = "shipc" Then
            sugar_points_shipc = If(shipc_array(3) >= goods_p5_array(1), goods_p5_array(1), shipc_array(3))
        End If

        'corn
        If corn_shipnum = 1 And corn_ship_available = True Then
            ' Corn is held at index 2 of goods_p5_array; its per-ship points follow the same
            ' smaller-of-two rule, for example shipc_array(3) of 5 with 7 corn gives 5.
            If shipa_array(3) >= goods_p5_array(2) Then
                corn_points_shipa = goods_p5_array(2)
            Else
                corn_points_shipa = shipa_array(3)
            End If
        End If
        If corn_shipnum = 2 And corn_ship_available = True Then
            If shipb_array(3) >= goods_p5_array(2) Then
                corn_points_shipb = goods_p5_array(2)
            Else
                corn_points_shipb = shipb_array(3)
            End If
        End If
        If corn_shipnum = 3 And corn_ship_available = True Then
            If shipc_array(3) >= goods_p5_array(2) Then
                corn_points_shipc = goods_p5_array(2)
            Else
                corn_points_shipc = shipc_array(3)
            End If
        End If
        ' Running after the shipnum tests, this replaces a corn value already written for the same
        ' ship when corn_ship_full is False.
        If corn_ship_full = False And biggest_empty_ship = "shipa" Then
            corn_points_shipa = If(shipa_array(3) >= goods_p5_array(2), goods_p5_array(2), shipa_array(3))
        End If
        If corn_ship_full = False And biggest_empty_ship = "shipb" Then
            corn_points_shipb = If(shipb_array(3) >= goods_p5_array(2), goods_p5_array(2), shipb_array(3))
        End If
        If corn_ship_full = False And biggest_empty_ship = "shipc" Then
            corn_points_shipc = If(shipc_array(3) >= goods_p5_array(2), goods_p5_array(2), shipc_array(3))
        End If
        'tobacco
        If tobacco_shipnum = 1 And tobacco_ship_available = True Then
            ' Here both arrays are indexed with 3, but they hold different things: shipa_array(3)
            ' is the ship's value and goods_p5_array(3) is the tobacco count.
            If shipa_array(3) >= goods_p5_array(3) Then
                tobacco_points_shipa = goods_p5_array(3)
            Else
                tobacco_points_shipa = shipa_array(3)
            End If
        End If
        If tobacco_shipnum = 2 And tobacco_ship_available = True Then
            If shipb_array(3) >= goods_p5_array(3) Then
                tobacco_points_shipb = goods_p5_array(3)
            Else
                tobacco_points_shipb = shipb_array(3)
            End If
        End If
        If tobacco_shipnum = 3 And tobacco_ship_available = True Then
            If shipc_array(3) >= goods_p5_array(3) Then
                tobacco_points_shipc = goods_p5_array(3)
            Else
                tobacco_points_shipc = shipc_array(3)
            End If
        End If
        ' A goods count of 0 gives 0 points here, and the picker then skips tobacco anyway through
        ' its goods_p5_array(3) > 0 test.
        If tobacco_ship_full = False And biggest_empty_ship = "shipa" Then
            tobacco_points_shipa = If(shipa_array(3) >= goods_p5_array(3), goods_p5_array(3), shipa_array(3))
        End If
        If tobacco_ship_full = False And biggest_empty_ship = "shipb" Then
            tobacco_points_shipb = If(shipb_array(3) >= goods_p5_array(3), goods_p5_array(3), shipb_array(3))
        End If
        If tobacco_ship_full = False And biggest_empty_ship = "shipc" Then
            tobacco_points_shipc = If(shipc_array(3) >= goods_p5_array(3), goods_p5_array(3), shipc_array(3))
        End If
        'coffee

        If coffee_shipnum = 1 And coffee_ship_available = True Then
            ' Coffee, at index 4, is computed last, but the order of computation does not matter:
            ' each field is written only from its own ship and good, and nothing here compares
            ' goods.
            If shipa_array(3) >= goods_p5_array(4) Then
                coffee_points_shipa = goods_p5_array(4)
            Else
                coffee_points_shipa = shipa_array(3)
            End If
        End If
        If coffee_shipnum = 2 And coffee_ship_available = True Then
            If shipb_array(3) >= goods_p5_array(4) Then
                coffee_points_shipb = goods_p5_array(4)
            Else
                coffee_points_shipb = shipb_array(3)
            End If
        End If
        If coffee_shipnum = 3 And coffee_ship_available = True Then
            If shipc_array(3) >= goods_p5_array(4) Then
                coffee_points_shipc = goods_p5_array(4)
            Else
                coffee_points_shipc = shipc_array(3)
            End If
        End If
        ' When coffee's own ship is the biggest empty ship, both this test and the shipnum test
        ' above write the same field with the same formula, so the value does not change.
        If coffee_ship_full = False And biggest_empty_ship = "shipa" Then
            coffee_points_shipa = If(shipa_array(3) >= goods_p5_array(4), goods_p5_array(4), shipa_array(3))
        End If
        If coffee_ship_full = False And biggest_empty_ship = "shipb" Then
            coffee_points_shipb = If(shipb_array(3) >= goods_p5_array(4), goods_p5_array(4), shipb_array(3))
        End If
        If coffee_ship_full = False And biggest_empty_ship = "shipc" Then
            coffee_points_shipc = If(shipc_array(3) >= goods_p5_array(4), goods_p5_array(4), shipc_array(3))
        End If
        'wharf
        corn_points_wharf = goods_p5_array(2)
        ' Wharf points are the whole goods count with no limit from a ship: 6 corn gives
        ' corn_points_wharf 6. These are set on every call, unlike the per-ship fields.
        indigo_points_wharf = goods_p5_array(0)
        sugar_points_wharf = goods_p5_array(1)
        tobacco_points_wharf = goods_p5_array(3)
        coffee_points_wharf = goods_p5_array(4)
        ' The picker runs last so that it compares the values just written; called earlier, it
        ' would choose from values left by a previous call.
        calculate_best_captain_pointsb_p5()

    End Sub


    ''' <summary>
    ''' Same selection as calculate_best_captain_pointsb_p4 but reading goods_p5_array, so both
    ''' pickers write the same result fields, and whichever runs later overwrites the other's
    ''' answer.
    ''' </summary>
    Sub calculate_best_captain_pointsb_p5()
        ' Resetting to "null" and 0 on every call keeps a previous player's choice from surviving
        ' when no test below passes.
        best_shipping_method = "null"
        current_best_score = 0
        'start with corn as it gives most points
        'goods_p4_array(0): indigo
        'goods_p4_array(1): sugar
        'goods_p4_array(2): corn
        'goods_p4_array(3): tobacco
        'goods_p4_array(4): coffee
        'goods_p5_array(0): indigo
        'goods_p5_array(1): sugar
        'goods_p5_array(2): corn
        'goods_p5_array(3): tobacco
        'goods_p5_array(4): coffee
        'check corn
        If goods_p5_array(2) > 0 And corn_ship_available = True And corn_shipnum = 1 And ships_can_take_corn = True Then
            ' This first corn test also has no comparison with the running score, so a matching
            ' corn ship is chosen even with 0 points, and that stops the wharf step from running.
            current_best_score = corn_points_shipa
            best_shipping_method = "corn_shipa"
        End If
        If goods_p5_array(2) > 0 And corn_ship_available = True And corn_shipnum = 2 And ships_can_take_corn = True And corn_points_shipb > current_best_score Then
            current_best_score = corn_points_shipb
            best_shipping_method = "corn_shipb"
        End If
        If goods_p5_array(2) > 0 And corn_ship_available = True And corn_shipnum = 3 And ships_can_take_corn = True And corn_points_shipc > current_best_score Then
            current_best_score = corn_points_shipc
            best_shipping_method = "corn_shipc"
        End If
        ' When corn's own ship is unavailable, only biggest_empty_ship is tried; the fields it
        ' reads were set by calculate_best_captain_points_p5 only if corn_ship_full was False.
        If goods_p5_array(2) > 0 And corn_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_corn = True And corn_points_shipa > current_best_score Then
            current_best_score = corn_points_shipa
            best_shipping_method = "corn_shipa"
        End If
        If goods_p5_array(2) > 0 And corn_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_corn = True And corn_points_shipb > current_best_score Then
            current_best_score = corn_points_shipb
            best_shipping_method = "corn_shipb"
        End If
        If goods_p5_array(2) > 0 And corn_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_corn = True And corn_points_shipc > current_best_score Then
            current_best_score = corn_points_shipc
            best_shipping_method = "corn_shipc"
        End If

        'check indigo
        If goods_p5_array(0) > 0 And indigo_ship_available = True And indigo_shipnum = 1 And ships_can_take_indigo = True And indigo_points_shipa > current_best_score Then
            ' The goods are checked in the order corn, indigo, sugar, tobacco, coffee with a
            ' strict greater-than, so on equal points the earlier good in that order keeps the
            ' choice.
            current_best_score = indigo_points_shipa
            best_shipping_method = "indigo_shipa"
        End If
        If goods_p5_array(0) > 0 And indigo_ship_available = True And indigo_shipnum = 2 And ships_can_take_indigo = True And indigo_points_shipb > current_best_score Then
            current_best_score = indigo_points_shipb
            best_shipping_method = "indigo_shipb"
        End If
        If goods_p5_array(0) > 0 And indigo_ship_available = True And indigo_shipnum = 3 And ships_can_take_indigo = True And indigo_points_shipc > current_best_score Then
            current_best_score = indigo_points_shipc
            best_shipping_method = "indigo_shipc"
        End If
        If goods_p5_array(0) > 0 And indigo_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_indigo = True And indigo_points_shipa > current_best_score Then
            current_best_score = indigo_points_shipa
            best_shipping_method = "indigo_shipa"
        End If
        If goods_p5_array(0) > 0 And indigo_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_indigo = True And indigo_points_shipb > current_best_score Then
            current_best_score = indigo_points_shipb
            best_shipping_method = "indigo_shipb"
        End If
        If goods_p5_array(0) > 0 And indigo_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_indigo = True And indigo_points_shipc > current_best_score Then
            current_best_score = indigo_points_shipc
            best_shipping_method = "indigo_shipc"
        End If

        'check sugar
        If goods_p5_array(1) > 0 And sugar_ship_available = True And sugar_shipnum = 1 And ships_can_take_sugar = True And sugar_points_shipa > current_best_score Then
            ' Sugar must strictly beat any corn or indigo choice: indigo at 2 and sugar at 3 on
            ' its ship gives "sugar_shipX" with score 3.
            current_best_score = sugar_points_shipa
            best_shipping_method = "sugar_shipa"
        End If
        If goods_p5_array(1) > 0 And sugar_ship_available = True And sugar_shipnum = 2 And ships_can_take_sugar = True And sugar_points_shipb > current_best_score Then
            current_best_score = sugar_points_shipb
            best_shipping_method = "sugar_shipb"
        End If
        If goods_p5_array(1) > 0 And sugar_ship_available = True And sugar_shipnum = 3 And ships_can_take_sugar = True And sugar_points_shipc > current_best_score Then
            current_best_score = sugar_points_shipc
            best_shipping_method = "sugar_shipc"
        End If
        If goods_p5_array(1) > 0 And sugar_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_sugar = True And sugar_points_shipa > current_best_score Then
            current_best_score = sugar_points_shipa
            best_shipping_method = "sugar_shipa"
        End If
        If goods_p5_array(1) > 0 And sugar_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_sugar = True And sugar_points_shipb > current_best_score Then
            current_best_score = sugar_points_shipb
            best_shipping_method = "sugar_shipb"
        End If
        If goods_p5_array(1) > 0 And sugar_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_sugar = True And sugar_points_shipc > current_best_score Then
            current_best_score = sugar_points_shipc
            best_shipping_method = "sugar_shipc"
        End If

        'check tobacco
        If goods_p5_array(3) > 0 And tobacco_ship_available = True And tobacco_shipnum = 1 And ships_can_take_tobacco = True And tobacco_points_shipa > current_best_score Then
            ' The tobacco count of 0 or less fails all six tests, so tobacco points left over from
            ' an earlier call have no effect.
            current_best_score = tobacco_points_shipa
            best_shipping_method = "tobacco_shipa"
        End If
        If goods_p5_array(3) > 0 And tobacco_ship_available = True And tobacco_shipnum = 2 And ships_can_take_tobacco = True And tobacco_points_shipb > current_best_score Then
            current_best_score = tobacco_points_shipb
            best_shipping_method = "tobacco_shipb"
        End If
        If goods_p5_array(3) > 0 And tobacco_ship_available = True And tobacco_shipnum = 3 And ships_can_take_tobacco = True And tobacco_points_shipc > current_best_score Then
            current_best_score = tobacco_points_shipc
            best_shipping_method = "tobacco_shipc"
        End If
        If goods_p5_array(3) > 0 And tobacco_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_tobacco = True And tobacco_points_shipa > current_best_score Then
            current_best_score = tobacco_points_shipa
            best_shipping_method = "tobacco_shipa"
        End If
        If goods_p5_array(3) > 0 And tobacco_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_tobacco = True And tobacco_points_shipb > current_best_score Then
            current_best_score = tobacco_points_shipb
            best_shipping_method = "tobacco_shipb"
        End If
        If goods_p5_array(3) > 0 And tobacco_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_tobacco = True And tobacco_points_shipc > current_best_score Then
            current_best_score = tobacco_points_shipc
            best_shipping_method = "tobacco_shipc"
        End If

        'check coffee

        If goods_p5_array(4) > 0 And coffee_ship_available = True And coffee_shipnum = 1 And ships_can_take_coffee = True And coffee_points_shipa > current_best_score Then
            ' Coffee is tested last, and a win here is the final ship answer, since the wharf
            ' block that follows runs only when nothing has been chosen.
            current_best_score = coffee_points_shipa
            best_shipping_method = "coffee_shipa"
        End If
        If goods_p5_array(4) > 0 And coffee_ship_available = True And coffee_shipnum = 2 And ships_can_take_coffee = True And coffee_points_shipb > current_best_score Then
            current_best_score = coffee_points_shipb
            best_shipping_method = "coffee_shipb"
        End If
        If goods_p5_array(4) > 0 And coffee_ship_available = True And coffee_shipnum = 3 And ships_can_take_coffee = True And coffee_points_shipc > current_best_score Then
            current_best_score = coffee_points_shipc
            best_shipping_method = "coffee_shipc"
        End If
        If goods_p5_array(4) > 0 And coffee_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_coffee = True And coffee_points_shipa > current_best_score Then
            current_best_score = coffee_points_shipa
            best_shipping_method = "coffee_shipa"
        End If
        If goods_p5_array(4) > 0 And coffee_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_coffee = True And coffee_points_shipb > current_best_score Then
            current_best_score = coffee_points_shipb
            best_shipping_method = "coffee_shipb"
        End If
        If goods_p5_array(4) > 0 And coffee_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_coffee = True And coffee_points_shipc > current_best_score Then
            current_best_score = coffee_points_shipc
            best_shipping_method = "coffee_shipc"
        End If

        'check wharf
        If best_shipping_method = "null" Then
            ' Reached only when every ship test failed; found_building is read after this call, so
            ' the order must stay.
            check_for_building(361)
            ' Corn at the wharf is taken without comparing points, so with any corn held and
            ' found_building True the method becomes at least "corn_wharf".
            If goods_p5_array(2) > 0 And found_building = True Then
                current_best_score = corn_points_wharf
                best_shipping_method = "corn_wharf"
            End If
            ' With 2 corn and 4 indigo held, corn sets 2 and indigo replaces it with 4, giving
            ' "indigo_wharf".
            If goods_p5_array(0) > 0 And found_building = True And indigo_points_wharf > current_best_score Then
                current_best_score = indigo_points_wharf
                best_shipping_method = "indigo_wharf"
            End If
            If goods_p5_array(1) > 0 And found_building = True And sugar_points_wharf > current_best_score Then
                current_best_score = sugar_points_wharf
                best_shipping_method = "sugar_wharf"
            End If
            If goods_p5_array(3) > 0 And found_building = True And tobacco_points_wharf > current_best_score Then
                current_best_score = tobacco_points_wharf
                best_shipping_method = "tobacco_wharf"
            End If
            ' Each later wharf test needs strictly more points, so with found_building True the
            ' result is the first good in check order having the largest count.
            If goods_p5_array(4) > 0 And found_building = True And coffee_points_wharf > current_best_score Then
                current_best_score = coffee_points_wharf
                best_shipping_method = "coffee_wharf"
            End If
        End If

    End Sub

End Class
