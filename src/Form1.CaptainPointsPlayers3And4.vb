' Scores each shipping option for players 3 and 4 and picks the best one, leaving the choice in
' best_shipping_method and its points in current_best_score. calculate_best_captain_points_p3 and
' calculate_best_captain_points_p4 first call update_ship_cargo. For each of the five crops they
' then set a per-ship score: the smaller of the goods the player holds and element 3 of that
' ship's array. They also set a wharf score equal to all goods of the crop, then call the matching
' selection method, which walks the options in a fixed order and keeps the highest score. Scores,
' flags and results are Form1 fields shared by both players, so a ship score that the current call
' does not write keeps its earlier value.
Option Strict Off
Option Explicit On
Partial Public Class Form1
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Player 3's scoring pass. As the assignments below show, goods_p3_array is indexed per crop
    ''' as 0 indigo, 1 sugar, 2 corn, 3 tobacco and 4 coffee.
    ''' </summary>
    Sub calculate_best_captain_points_p3()
        ' Called before any ship field is read, so every score below depends on the ship state as
        ' it stands after this call; moving it further down would score some crops against
        ' different ship state than others.
        update_ship_cargo()
        ' indigo_shipnum picks the single ship scored here: 1 for shipa, 2 for shipb, 3 for shipc.
        ' Only that ship's indigo field is written, and the other two indigo ship fields keep
        ' whatever they held before, possibly a value from player 4's pass.
        If indigo_shipnum = 1 And indigo_ship_available = True Then
            ' The score is the smaller of element 3 of the ship array and the goods held. Example:
            ' shipa_array(3) = 4 with 6 indigo gives 4, and with 2 indigo gives 2. When both are
            ' equal the goods branch runs, which yields the same number.
            If shipa_array(3) >= goods_p3_array(0) Then
                indigo_points_shipa = goods_p3_array(0)
            Else
                indigo_points_shipa = shipa_array(3)
            End If
        End If
        If indigo_shipnum = 2 And indigo_ship_available = True Then
            If shipb_array(3) >= goods_p3_array(0) Then
                indigo_points_shipb = goods_p3_array(0)
            Else
                indigo_points_shipb = shipb_array(3)
            End If
        End If
        ' With indigo_shipnum outside 1 to 3, or indigo_ship_available False, none of these three
        ' blocks writes anything.
        If indigo_shipnum = 3 And indigo_ship_available = True Then
            If shipc_array(3) >= goods_p3_array(0) Then
                indigo_points_shipc = goods_p3_array(0)
            Else
                indigo_points_shipc = shipc_array(3)
            End If
        End If
        ' These checks run after the capped scores for the crop. When the crop's ship is not full,
        ' the score for the biggest empty ship is overwritten here, capped by the goods held in
        ' the same way.
        If indigo_ship_full = False And biggest_empty_ship = "shipa" Then
            ' The If operator takes the same minimum as the block form above. This test ignores
            ' indigo_shipnum, so when biggest_empty_ship names the ship indigo already uses, the
            ' value is recomputed to the same number.
            indigo_points_shipa = If(shipa_array(3) >= goods_p3_array(0), goods_p3_array(0), shipa_array(3))
        End If
        If indigo_ship_full = False And biggest_empty_ship = "shipb" Then
            indigo_points_shipb = If(shipb_array(3) >= goods_p3_array(0), goods_p3_array(0), shipb_array(3))
        End If
        If indigo_ship_full = False And biggest_empty_ship = "shipc" Then
            indigo_points_shipc = If(shipc_array(3) >= goods_p3_array(0), goods_p3_array(0), shipc_array(3))
        End If
        ' Sugar repeats the indigo pattern on goods_p3_array(1). Only the ship named by
        ' sugar_shipnum is written, and only while sugar_ship_available is True.
        If sugar_shipnum = 1 And sugar_ship_available = True Then
            If shipa_array(3) >= goods_p3_array(1) Then
                sugar_points_shipa = goods_p3_array(1)
            Else
                sugar_points_shipa = shipa_array(3)
            End If
        End If
        If sugar_shipnum = 2 And sugar_ship_available = True Then
            If shipb_array(3) >= goods_p3_array(1) Then
                sugar_points_shipb = goods_p3_array(1)
            Else
                sugar_points_shipb = shipb_array(3)
            End If
        End If
        If sugar_shipnum = 3 And sugar_ship_available = True Then
            If shipc_array(3) >= goods_p3_array(1) Then
                sugar_points_shipc = goods_p3_array(1)
            Else
                sugar_points_shipc = shipc_array(3)
            End If
        End If
        ' While sugar_ship_full is False, the sugar score of the ship named in biggest_empty_ship
        ' is overwritten whatever sugar_shipnum says. If biggest_empty_ship names none of the
        ' three ships, nothing changes.
        If sugar_ship_full = False And biggest_empty_ship = "shipa" Then
            sugar_points_shipa = If(shipa_array(3) >= goods_p3_array(1), goods_p3_array(1), shipa_array(3))
        End If
        If sugar_ship_full = False And biggest_empty_ship = "shipb" Then
            sugar_points_shipb = If(shipb_array(3) >= goods_p3_array(1), goods_p3_array(1), shipb_array(3))
        End If
        If sugar_ship_full = False And biggest_empty_ship = "shipc" Then
            sugar_points_shipc = If(shipc_array(3) >= goods_p3_array(1), goods_p3_array(1), shipc_array(3))
        End If
        ' Corn uses goods_p3_array(2), with the same cap by element 3 of the chosen ship's array.
        If corn_shipnum = 1 And corn_ship_available = True Then
            If shipa_array(3) >= goods_p3_array(2) Then
                corn_points_shipa = goods_p3_array(2)
            Else
                corn_points_shipa = shipa_array(3)
            End If
        End If
        If corn_shipnum = 2 And corn_ship_available = True Then
            If shipb_array(3) >= goods_p3_array(2) Then
                corn_points_shipb = goods_p3_array(2)
            Else
                corn_points_shipb = shipb_array(3)
            End If
        End If
        If corn_shipnum = 3 And corn_ship_available = True Then
            If shipc_array(3) >= goods_p3_array(2) Then
                corn_points_shipc = goods_p3_array(2)
            Else
                corn_points_shipc = shipc_array(3)
            End If
        End If
        ' Corn's overwrite for the biggest empty ship, gated by corn_ship_full rather than
        ' corn_ship_available.
        If corn_ship_full = False And biggest_empty_ship = "shipa" Then
            corn_points_shipa = If(shipa_array(3) >= goods_p3_array(2), goods_p3_array(2), shipa_array(3))
        End If
        If corn_ship_full = False And biggest_empty_ship = "shipb" Then
            corn_points_shipb = If(shipb_array(3) >= goods_p3_array(2), goods_p3_array(2), shipb_array(3))
        End If
        If corn_ship_full = False And biggest_empty_ship = "shipc" Then
            corn_points_shipc = If(shipc_array(3) >= goods_p3_array(2), goods_p3_array(2), shipc_array(3))
        End If
        ' Tobacco uses goods_p3_array(3). Example: shipnum 2, shipb_array(3) = 3 and 5 tobacco
        ' held gives tobacco_points_shipb = 3.
        If tobacco_shipnum = 1 And tobacco_ship_available = True Then
            If shipa_array(3) >= goods_p3_array(3) Then
                tobacco_points_shipa = goods_p3_array(3)
            Else
                tobacco_points_shipa = shipa_array(3)
            End If
        End If
        If tobacco_shipnum = 2 And tobacco_ship_available = True Then
            If shipb_array(3) >= goods_p3_array(3) Then
                tobacco_points_shipb = goods_p3_array(3)
            Else
                tobacco_points_shipb = shipb_array(3)
            End If
        End If
        If tobacco_shipnum = 3 And tobacco_ship_available = True Then
            If shipc_array(3) >= goods_p3_array(3) Then
                tobacco_points_shipc = goods_p3_array(3)
            Else
                tobacco_points_shipc = shipc_array(3)
            End If
        End If
        ' Tobacco's overwrite for the biggest empty ship, using the same minimum rule.
        If tobacco_ship_full = False And biggest_empty_ship = "shipa" Then
            tobacco_points_shipa = If(shipa_array(3) >= goods_p3_array(3), goods_p3_array(3), shipa_array(3))
        End If
        If tobacco_ship_full = False And biggest_empty_ship = "shipb" Then
            tobacco_points_shipb = If(shipb_array(3) >= goods_p3_array(3), goods_p3_array(3), shipb_array(3))
        End If
        If tobacco_ship_full = False And biggest_empty_ship = "shipc" Then
            tobacco_points_shipc = If(shipc_array(3) >= goods_p3_array(3), goods_p3_array(3), shipc_array(3))
        End If
        ' Coffee uses goods_p3_array(4), the last crop index read here.
        If coffee_shipnum = 1 And coffee_ship_available = True Then
            If shipa_array(3) >= goods_p3_array(4) Then
                coffee_points_shipa = goods_p3_array(4)
            Else
                coffee_points_shipa = shipa_array(3)
            End If
        End If
        If coffee_shipnum = 2 And coffee_ship_available = True Then
            If shipb_array(3) >= goods_p3_array(4) Then
                coffee_points_shipb = goods_p3_array(4)
            Else
                coffee_points_shipb = shipb_array(3)
            End If
        End If
        If coffee_shipnum = 3 And coffee_ship_available = True Then
            If shipc_array(3) >= goods_p3_array(4) Then
                coffee_points_shipc = goods_p3_array(4)
            Else
                coffee_points_shipc = shipc_array(3)
            End If
        End If
        ' Coffee's overwrite for the biggest empty ship. After it, every ship score for player 3
        ' that this call touches is in place.
        If coffee_ship_full = False And biggest_empty_ship = "shipa" Then
            coffee_points_shipa = If(shipa_array(3) >= goods_p3_array(4), goods_p3_array(4), shipa_array(3))
        End If
        If coffee_ship_full = False And biggest_empty_ship = "shipb" Then
            coffee_points_shipb = If(shipb_array(3) >= goods_p3_array(4), goods_p3_array(4), shipb_array(3))
        End If
        If coffee_ship_full = False And biggest_empty_ship = "shipc" Then
            coffee_points_shipc = If(shipc_array(3) >= goods_p3_array(4), goods_p3_array(4), shipc_array(3))
        End If
        ' Wharf scores are the full count held with no ship cap, so 6 corn gives corn_points_wharf
        ' = 6 even where a ship would cap it at 4. Unlike the ship scores, all five are set on
        ' every call.
        corn_points_wharf = goods_p3_array(2)
        indigo_points_wharf = goods_p3_array(0)
        sugar_points_wharf = goods_p3_array(1)
        tobacco_points_wharf = goods_p3_array(3)
        coffee_points_wharf = goods_p3_array(4)
        ' Selection only reads the fields set above, so it has to run after all of them.
        calculate_best_captain_pointsb_p3()
    End Sub
    ''' <summary>
    ''' Picks player 3's choice from the scores already set. It writes best_shipping_method as
    ''' "&lt;crop&gt;_&lt;ship&gt;" or "&lt;crop&gt;_wharf" and current_best_score as that option's
    ''' points. Called on its own, it reuses whatever values the score fields hold.
    ''' </summary>
    Sub calculate_best_captain_pointsb_p3()
        ' "null" is the marker the wharf branch at the end tests for, and it survives only if no
        ' ship check passes. Resetting the score to 0 lets the first strict comparison accept any
        ' positive score.
        best_shipping_method = "null"
        current_best_score = 0
        ' This first corn check has no score comparison. With corn held, corn available,
        ' corn_shipnum = 1 and ships_can_take_corn True, it always takes corn_shipa at this point,
        ' even when corn_points_shipa is 0, and the wharf branch is then skipped.
        If goods_p3_array(2) > 0 And corn_ship_available = True And corn_shipnum = 1 And ships_can_take_corn = True Then
            current_best_score = corn_points_shipa
            best_shipping_method = "corn_shipa"
        End If
        ' Every later check needs a strictly higher score, so ties keep the earlier option. The
        ' order is corn, indigo, sugar, tobacco, coffee, and within a crop shipa, shipb, shipc.
        ' Example: corn scoring 3 on shipb and coffee scoring 3 on shipc leaves "corn_shipb".
        If goods_p3_array(2) > 0 And corn_ship_available = True And corn_shipnum = 2 And ships_can_take_corn = True And corn_points_shipb > current_best_score Then
            current_best_score = corn_points_shipb
            best_shipping_method = "corn_shipb"
        End If
        If goods_p3_array(2) > 0 And corn_ship_available = True And corn_shipnum = 3 And ships_can_take_corn = True And corn_points_shipc > current_best_score Then
            current_best_score = corn_points_shipc
            best_shipping_method = "corn_shipc"
        End If

        ' When corn's own ship is not available, the score of the ship named in biggest_empty_ship
        ' is offered instead. That score comes from the corn_ship_full = False blocks of the
        ' scoring pass. If those blocks did not run on this call, the field holds its earlier
        ' value.
        If goods_p3_array(2) > 0 And corn_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_corn = True And corn_points_shipa > current_best_score Then
            current_best_score = corn_points_shipa
            best_shipping_method = "corn_shipa"
        End If

        ' ships_can_take_corn gates every corn option, available ship or not; this method only
        ' reads it.
        If goods_p3_array(2) > 0 And corn_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_corn = True And corn_points_shipb > current_best_score Then
            current_best_score = corn_points_shipb
            best_shipping_method = "corn_shipb"
        End If

        If goods_p3_array(2) > 0 And corn_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_corn = True And corn_points_shipc > current_best_score Then
            current_best_score = corn_points_shipc
            best_shipping_method = "corn_shipc"
        End If

        ' Indigo options start here and must beat whatever corn left in current_best_score.
        If goods_p3_array(0) > 0 And indigo_ship_available = True And indigo_shipnum = 1 And ships_can_take_indigo = True And indigo_points_shipa > current_best_score Then
            current_best_score = indigo_points_shipa
            best_shipping_method = "indigo_shipa"
        End If
        If goods_p3_array(0) > 0 And indigo_ship_available = True And indigo_shipnum = 2 And ships_can_take_indigo = True And indigo_points_shipb > current_best_score Then
            current_best_score = indigo_points_shipb
            best_shipping_method = "indigo_shipb"
        End If
        If goods_p3_array(0) > 0 And indigo_ship_available = True And indigo_shipnum = 3 And ships_can_take_indigo = True And indigo_points_shipc > current_best_score Then
            current_best_score = indigo_points_shipc
            best_shipping_method = "indigo_shipc"
        End If

        ' Indigo's fallback to the biggest empty ship, used when indigo_ship_available is False.
        If goods_p3_array(0) > 0 And indigo_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_indigo = True And indigo_points_shipa > current_best_score Then
            current_best_score = indigo_points_shipa
            best_shipping_method = "indigo_shipa"
        End If

        If goods_p3_array(0) > 0 And indigo_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_indigo = True And indigo_points_shipb > current_best_score Then
            current_best_score = indigo_points_shipb
            best_shipping_method = "indigo_shipb"
        End If

        If goods_p3_array(0) > 0 And indigo_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_indigo = True And indigo_points_shipc > current_best_score Then
            current_best_score = indigo_points_shipc
            best_shipping_method = "indigo_shipc"
        End If

        ' Sugar options, compared against the best corn or indigo score so far.
        If goods_p3_array(1) > 0 And sugar_ship_available = True And sugar_shipnum = 1 And ships_can_take_sugar = True And sugar_points_shipa > current_best_score Then
            current_best_score = sugar_points_shipa
            best_shipping_method = "sugar_shipa"
        End If
        If goods_p3_array(1) > 0 And sugar_ship_available = True And sugar_shipnum = 2 And ships_can_take_sugar = True And sugar_points_shipb > current_best_score Then
            current_best_score = sugar_points_shipb
            best_shipping_method = "sugar_shipb"
        End If
        If goods_p3_array(1) > 0 And sugar_ship_available = True And sugar_shipnum = 3 And ships_can_take_sugar = True And sugar_points_shipc > current_best_score Then
            current_best_score = sugar_points_shipc
            best_shipping_method = "sugar_shipc"
        End If

        ' Sugar's fallback to the biggest empty ship, mirroring corn and indigo.
        If goods_p3_array(1) > 0 And sugar_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_sugar = True And sugar_points_shipa > current_best_score Then
            current_best_score = sugar_points_shipa
            best_shipping_method = "sugar_shipa"
        End If

        If goods_p3_array(1) > 0 And sugar_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_sugar = True And sugar_points_shipb > current_best_score Then
            current_best_score = sugar_points_shipb
            best_shipping_method = "sugar_shipb"
        End If

        If goods_p3_array(1) > 0 And sugar_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_sugar = True And sugar_points_shipc > current_best_score Then
            current_best_score = sugar_points_shipc
            best_shipping_method = "sugar_shipc"
        End If


        ' Tobacco options. Example: a best of 2 so far and tobacco_points_shipa = 4 on tobacco's
        ' own ship replaces the choice with "tobacco_shipa" and a score of 4.
        If goods_p3_array(3) > 0 And tobacco_ship_available = True And tobacco_shipnum = 1 And ships_can_take_tobacco = True And tobacco_points_shipa > current_best_score Then
            current_best_score = tobacco_points_shipa
            best_shipping_method = "tobacco_shipa"
        End If
        If goods_p3_array(3) > 0 And tobacco_ship_available = True And tobacco_shipnum = 2 And ships_can_take_tobacco = True And tobacco_points_shipb > current_best_score Then
            current_best_score = tobacco_points_shipb
            best_shipping_method = "tobacco_shipb"
        End If
        If goods_p3_array(3) > 0 And tobacco_ship_available = True And tobacco_shipnum = 3 And ships_can_take_tobacco = True And tobacco_points_shipc > current_best_score Then
            current_best_score = tobacco_points_shipc
            best_shipping_method = "tobacco_shipc"
        End If

        ' Tobacco's fallback to the biggest empty ship.
        If goods_p3_array(3) > 0 And tobacco_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_tobacco = True And tobacco_points_shipa > current_best_score Then
            current_best_score = tobacco_points_shipa
            best_shipping_method = "tobacco_shipa"
        End If

        If goods_p3_array(3) > 0 And tobacco_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_tobacco = True And tobacco_points_shipb > current_best_score Then
            current_best_score = tobacco_points_shipb
            best_shipping_method = "tobacco_shipb"
        End If

        If goods_p3_array(3) > 0 And tobacco_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_tobacco = True And tobacco_points_shipc > current_best_score Then
            current_best_score = tobacco_points_shipc
            best_shipping_method = "tobacco_shipc"
        End If

        ' Coffee is checked last, so it wins only with a score strictly above every earlier
        ' option.
        If goods_p3_array(4) > 0 And coffee_ship_available = True And coffee_shipnum = 1 And ships_can_take_coffee = True And coffee_points_shipa > current_best_score Then
            current_best_score = coffee_points_shipa
            best_shipping_method = "coffee_shipa"
        End If
        If goods_p3_array(4) > 0 And coffee_ship_available = True And coffee_shipnum = 2 And ships_can_take_coffee = True And coffee_points_shipb > current_best_score Then
            current_best_score = coffee_points_shipb
            best_shipping_method = "coffee_shipb"
        End If
        If goods_p3_array(4) > 0 And coffee_ship_available = True And coffee_shipnum = 3 And ships_can_take_coffee = True And coffee_points_shipc > current_best_score Then
            current_best_score = coffee_points_shipc
            best_shipping_method = "coffee_shipc"
        End If

        ' Coffee's fallback to the biggest empty ship, the last ship check before the wharf.
        If goods_p3_array(4) > 0 And coffee_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_coffee = True And coffee_points_shipa > current_best_score Then
            current_best_score = coffee_points_shipa
            best_shipping_method = "coffee_shipa"
        End If

        If goods_p3_array(4) > 0 And coffee_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_coffee = True And coffee_points_shipb > current_best_score Then
            current_best_score = coffee_points_shipb
            best_shipping_method = "coffee_shipb"
        End If

        If goods_p3_array(4) > 0 And coffee_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_coffee = True And coffee_points_shipc > current_best_score Then
            current_best_score = coffee_points_shipc
            best_shipping_method = "coffee_shipc"
        End If

        ' Wharf options are weighed only when no ship option was taken. A ship score of 1
        ' therefore beats a wharf score of 6.
        If best_shipping_method = "null" Then
            ' The answer is read from found_building, and every wharf check below requires it to
            ' be True.
            check_for_building(361)
            ' Corn is taken without a score test. current_best_score is still 0 here, and
            ' corn_points_wharf is positive whenever goods_p3_array(2) > 0, so the outcome matches
            ' what a strict test would give.
            If goods_p3_array(2) > 0 And found_building = True Then
                current_best_score = corn_points_wharf
                best_shipping_method = "corn_wharf"
            End If
            ' Later crops replace the wharf choice only with strictly more goods, so 2 corn and 2
            ' indigo leave "corn_wharf". With found_building False or no goods at all,
            ' best_shipping_method stays "null" and the score stays 0.
            If goods_p3_array(0) > 0 And found_building = True And indigo_points_wharf > current_best_score Then
                current_best_score = indigo_points_wharf
                best_shipping_method = "indigo_wharf"
            End If
            If goods_p3_array(1) > 0 And found_building = True And sugar_points_wharf > current_best_score Then
                current_best_score = sugar_points_wharf
                best_shipping_method = "sugar_wharf"
            End If
            If goods_p3_array(3) > 0 And found_building = True And tobacco_points_wharf > current_best_score Then
                current_best_score = tobacco_points_wharf
                best_shipping_method = "tobacco_wharf"
            End If
            If goods_p3_array(4) > 0 And found_building = True And coffee_points_wharf > current_best_score Then
                current_best_score = coffee_points_wharf
                best_shipping_method = "coffee_wharf"
            End If
        End If


    End Sub
	''' <summary>
	''' Player 4's copy of the scoring pass, reading goods_p4_array with the same crop indices. It
	''' writes the same shared score fields as player 3's pass, so whichever pass ran last decides
	''' what they hold.
	''' </summary>
	Sub calculate_best_captain_points_p4()
        ' Called first for the same reason as in player 3's pass: every score below reads ship
        ' state as it stands after this call.
        update_ship_cargo()
		' Only the ship named by indigo_shipnum gets an indigo score, capped by element 3 of that
		' ship's array.
		If indigo_shipnum = 1 And indigo_ship_available = True Then
            If shipa_array(3) >= goods_p4_array(0) Then
                indigo_points_shipa = goods_p4_array(0)
            Else
                indigo_points_shipa = shipa_array(3)
            End If
		End If
		If indigo_shipnum = 2 And indigo_ship_available = True Then
            If shipb_array(3) >= goods_p4_array(0) Then
                indigo_points_shipb = goods_p4_array(0)
            Else
                indigo_points_shipb = shipb_array(3)
            End If
		End If
		If indigo_shipnum = 3 And indigo_ship_available = True Then
            If shipc_array(3) >= goods_p4_array(0) Then
                indigo_points_shipc = goods_p4_array(0)
            Else
                indigo_points_shipc = shipc_array(3)
            End If
		End If
        ' Example: biggest_empty_ship = "shipc", indigo_ship_full False, shipc_array(3) = 5 and 3
        ' indigo held gives indigo_points_shipc = 3.
        If indigo_ship_full = False And biggest_empty_ship = "shipa" Then
            indigo_points_shipa = If(shipa_array(3) >= goods_p4_array(0), goods_p4_array(0), shipa_array(3))
        End If
        If indigo_ship_full = False And biggest_empty_ship = "shipb" Then
            indigo_points_shipb = If(shipb_array(3) >= goods_p4_array(0), goods_p4_array(0), shipb_array(3))
        End If
        If indigo_ship_full = False And biggest_empty_ship = "shipc" Then
            indigo_points_shipc = If(shipc_array(3) >= goods_p4_array(0), goods_p4_array(0), shipc_array(3))
        End If

		' Sugar for player 4 reads goods_p4_array(1), with the same one-ship rule as indigo.
		If sugar_shipnum = 1 And sugar_ship_available = True Then
            If shipa_array(3) >= goods_p4_array(1) Then
                sugar_points_shipa = goods_p4_array(1)
            Else
                sugar_points_shipa = shipa_array(3)
            End If
		End If

		If sugar_shipnum = 2 And sugar_ship_available = True Then
            If shipb_array(3) >= goods_p4_array(1) Then
                sugar_points_shipb = goods_p4_array(1)
            Else
                sugar_points_shipb = shipb_array(3)
            End If
		End If

		If sugar_shipnum = 3 And sugar_ship_available = True Then
            If shipc_array(3) >= goods_p4_array(1) Then
                sugar_points_shipc = goods_p4_array(1)
            Else
                sugar_points_shipc = shipc_array(3)
            End If
		End If
        ' Sugar's overwrite for the biggest empty ship, independent of sugar_shipnum.
        If sugar_ship_full = False And biggest_empty_ship = "shipa" Then
            sugar_points_shipa = If(shipa_array(3) >= goods_p4_array(1), goods_p4_array(1), shipa_array(3))
        End If
        If sugar_ship_full = False And biggest_empty_ship = "shipb" Then
            sugar_points_shipb = If(shipb_array(3) >= goods_p4_array(1), goods_p4_array(1), shipb_array(3))
        End If
        If sugar_ship_full = False And biggest_empty_ship = "shipc" Then
            sugar_points_shipc = If(shipc_array(3) >= goods_p4_array(1), goods_p4_array(1), shipc_array(3))
        End If


		' Corn for player 4 reads goods_p4_array(2).
		If corn_shipnum = 1 And corn_ship_available = True Then
            If shipa_array(3) >= goods_p4_array(2) Then
                corn_points_shipa = goods_p4_array(2)
            Else
                corn_points_shipa = shipa_array(3)
            End If
		End If
		If corn_shipnum = 2 And corn_ship_available = True Then
            If shipb_array(3) >= goods_p4_array(2) Then
                corn_points_shipb = goods_p4_array(2)
            Else
                corn_points_shipb = shipb_array(3)
            End If
		End If
		If corn_shipnum = 3 And corn_ship_available = True Then
            If shipc_array(3) >= goods_p4_array(2) Then
                corn_points_shipc = goods_p4_array(2)
            Else
                corn_points_shipc = shipc_array(3)
            End If
		End If
        ' Corn's overwrite for the biggest empty ship.
        If corn_ship_full = False And biggest_empty_ship = "shipa" Then
            corn_points_shipa = If(shipa_array(3) >= goods_p4_array(2), goods_p4_array(2), shipa_array(3))
        End If
        If corn_ship_full = False And biggest_empty_ship = "shipb" Then
            corn_points_shipb = If(shipb_array(3) >= goods_p4_array(2), goods_p4_array(2), shipb_array(3))
        End If
        If corn_ship_full = False And biggest_empty_ship = "shipc" Then
            corn_points_shipc = If(shipc_array(3) >= goods_p4_array(2), goods_p4_array(2), shipc_array(3))
        End If

		' Tobacco for player 4 reads goods_p4_array(3).
		If tobacco_shipnum = 1 And tobacco_ship_available = True Then
            If shipa_array(3) >= goods_p4_array(3) Then
                tobacco_points_shipa = goods_p4_array(3)
            Else
                tobacco_points_shipa = shipa_array(3)
            End If
		End If
		If tobacco_shipnum = 2 And tobacco_ship_available = True Then
            If shipb_array(3) >= goods_p4_array(3) Then
                tobacco_points_shipb = goods_p4_array(3)
            Else
                tobacco_points_shipb = shipb_array(3)
            End If
		End If
		If tobacco_shipnum = 3 And tobacco_ship_available = True Then
            If shipc_array(3) >= goods_p4_array(3) Then
                tobacco_points_shipc = goods_p4_array(3)
            Else
                tobacco_points_shipc = shipc_array(3)
            End If
		End If
        ' Tobacco's overwrite for the biggest empty ship.
        If tobacco_ship_full = False And biggest_empty_ship = "shipa" Then
            tobacco_points_shipa = If(shipa_array(3) >= goods_p4_array(3), goods_p4_array(3), shipa_array(3))
        End If
        If tobacco_ship_full = False And biggest_empty_ship = "shipb" Then
            tobacco_points_shipb = If(shipb_array(3) >= goods_p4_array(3), goods_p4_array(3), shipb_array(3))
        End If
        If tobacco_ship_full = False And biggest_empty_ship = "shipc" Then
            tobacco_points_shipc = If(shipc_array(3) >= goods_p4_array(3), goods_p4_array(3), shipc_array(3))
        End If

		' Coffee for player 4 reads goods_p4_array(4).
		If coffee_shipnum = 1 And coffee_ship_available = True Then
            If shipa_array(3) >= goods_p4_array(4) Then
                coffee_points_shipa = goods_p4_array(4)
            Else
                coffee_points_shipa = shipa_array(3)
            End If
		End If
		If coffee_shipnum = 2 And coffee_ship_available = True Then
            If shipb_array(3) >= goods_p4_array(4) Then
                coffee_points_shipb = goods_p4_array(4)
            Else
                coffee_points_shipb = shipb_array(3)
            End If
		End If
		If coffee_shipnum = 3 And coffee_ship_available = True Then
            If shipc_array(3) >= goods_p4_array(4) Then
                coffee_points_shipc = goods_p4_array(4)
            Else
                coffee_points_shipc = shipc_array(3)
            End If
		End If
        ' Coffee's overwrite for the biggest empty ship, which completes player 4's ship scores.
        If coffee_ship_full = False And biggest_empty_ship = "shipa" Then
            coffee_points_shipa = If(shipa_array(3) >= goods_p4_array(4), goods_p4_array(4), shipa_array(3))
        End If
        If coffee_ship_full = False And biggest_empty_ship = "shipb" Then
            coffee_points_shipb = If(shipb_array(3) >= goods_p4_array(4), goods_p4_array(4), shipb_array(3))
        End If
        If coffee_ship_full = False And biggest_empty_ship = "shipc" Then
            coffee_points_shipc = If(shipc_array(3) >= goods_p4_array(4), goods_p4_array(4), shipc_array(3))
        End If

		' Wharf scores for player 4 are the full goods counts with no ship cap, set on every call.
		corn_points_wharf = goods_p4_array(2)
		indigo_points_wharf = goods_p4_array(0)
		sugar_points_wharf = goods_p4_array(1)
		tobacco_points_wharf = goods_p4_array(3)
		coffee_points_wharf = goods_p4_array(4)
		' Selection for player 4 runs last, once every score field it reads has been set.
		calculate_best_captain_pointsb_p4()
	End Sub

End Class
