' Works out player 2's best shipping move when goods go out by ship. It uses three ships and a
' wharf. Each ship array holds capacity at index 0, amount loaded at 1, a good code at 2 (1
' indigo, 2 sugar, 3 corn, 4 tobacco, 5 coffee, 99 empty) and free room at 3. update_ship_cargo
' turns the ship arrays into per-good flags and ship numbers. calculate_best_captain_points_p2
' then scores every good against each ship and the wharf, and calculate_best_captain_pointsb_p2
' picks the highest score as a "good_ship" or "good_wharf" string in best_shipping_method. All of
' these methods talk only through shared form fields, so they must run in that order.
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds every cargo flag and ship number from the three ship arrays. It also fills in free
    ''' room (index 3) and marks unloaded ships with code 99. The scoring methods below depend on
    ''' these results.
    ''' </summary>
    Public Sub update_ship_cargo()
        ' Each flag and ship number starts cleared on every call, because the blocks below only
        ' ever set a value to True or to a ship number. Without this reset, a ship that was
        ' emptied or filled since the last call would leave old values behind.
        indigo_shipnum = 0
        sugar_shipnum = 0
        corn_shipnum = 0
        tobacco_shipnum = 0
        coffee_shipnum = 0

        indigo_ship_available = False
        sugar_ship_available = False
        corn_ship_available = False
        tobacco_ship_available = False
        coffee_ship_available = False

        indigo_ship_full = False
        sugar_ship_full = False
        corn_ship_full = False
        tobacco_ship_full = False
        coffee_ship_full = False
        empty_ship_available = False

        ships_can_take_indigo = False
        ships_can_take_sugar = False
        ships_can_take_corn = False
        ships_can_take_tobacco = False
        ships_can_take_coffee = False

        shipa_empty = False
        shipb_empty = False
        shipc_empty = False
        ' "null" is the string the rest of the code checks for when no ship is empty.
        ' biggest_empty_ship is always compared as text, never tested for Nothing.
        biggest_empty_ship = "null"

        ' Free room is capacity minus the amount held. A ship of capacity 7 holding 5 gets 2, and
        ' a full ship gets 0.
        shipa_array(3) = shipa_array(0) - shipa_array(1)
        shipb_array(3) = shipb_array(0) - shipb_array(1)
        shipc_array(3) = shipc_array(0) - shipc_array(1)

        ' A ship holding nothing gets code 99 whatever good code it had before. An unloaded ship
        ' therefore counts as empty and no longer counts for its old good. Every later check for
        ' 99 depends on this step.
        If shipa_array(1) = 0 Then
            shipa_array(2) = 99
        End If

        If shipb_array(1) = 0 Then
            shipb_array(2) = 99
        End If

        If shipc_array(1) = 0 Then
            shipc_array(2) = 99
        End If

        'ships are full at any value of whats in the ship, and the value that it can hold minus the value that is being held
        'is 0; determines whether a ship is at full capactiy for any of the goods
        If shipa_array(2) = 1 And shipa_array(3) = 0 Then
            indigo_ship_full = True
        End If
        If shipa_array(2) = 2 And shipa_array(3) = 0 Then
            sugar_ship_full = True
        End If
        If shipa_array(2) = 3 And shipa_array(3) = 0 Then
            corn_ship_full = True
        End If
        If shipa_array(2) = 4 And shipa_array(3) = 0 Then
            tobacco_ship_full = True
        End If
        If shipa_array(2) = 5 And shipa_array(3) = 0 Then
            coffee_ship_full = True
        End If

        ' These full flags are kept per good, not per ship. Any one of the three ships that holds
        ' a good with no free room sets that good's flag.
        If shipb_array(2) = 1 And shipb_array(3) = 0 Then
            indigo_ship_full = True
        End If
        If shipb_array(2) = 2 And shipb_array(3) = 0 Then
            sugar_ship_full = True
        End If
        If shipb_array(2) = 3 And shipb_array(3) = 0 Then
            corn_ship_full = True
        End If
        If shipb_array(2) = 4 And shipb_array(3) = 0 Then
            tobacco_ship_full = True
        End If
        If shipb_array(2) = 5 And shipb_array(3) = 0 Then
            coffee_ship_full = True
        End If

        If shipc_array(2) = 1 And shipc_array(3) = 0 Then
            indigo_ship_full = True
        End If
        If shipc_array(2) = 2 And shipc_array(3) = 0 Then
            sugar_ship_full = True
        End If
        If shipc_array(2) = 3 And shipc_array(3) = 0 Then
            corn_ship_full = True
        End If
        If shipc_array(2) = 4 And shipc_array(3) = 0 Then
            tobacco_ship_full = True
        End If
        If shipc_array(2) = 5 And shipc_array(3) = 0 Then
            coffee_ship_full = True
        End If

        'determines the total amount of ships, and also which ships have cargo
        'ship 1=shipa, 2=shipb, 3=shipc

        If shipa_array(2) = 1 And shipa_array(1) > 0 Then
            'find out which ship has indigo
            indigo_shipnum = 1
        End If
        ' The ships are checked in the order a, b, c, so if two ships hold the same good the later
        ' ship's number wins. This pass counts full ships too. A good sitting on a full ship still
        ' gets a ship number, which later stops it from also taking the empty ship.
        If shipb_array(2) = 1 And shipb_array(1) > 0 Then
            'find out which ship has indigo
            indigo_shipnum = 2
        End If
        If shipc_array(2) = 1 And shipc_array(1) > 0 Then
            'find out which ship has indigo
            indigo_shipnum = 3
        End If

        If shipa_array(2) = 2 And shipa_array(1) > 0 Then

            'find out which ship has sugar
            sugar_shipnum = 1
        End If
        If shipb_array(2) = 2 And shipb_array(1) > 0 Then

            'find out which ship has sugar
            sugar_shipnum = 2
        End If
        If shipc_array(2) = 2 And shipc_array(1) > 0 Then

            'find out which ship has sugar
            sugar_shipnum = 3
        End If

        If shipa_array(2) = 3 And shipa_array(1) > 0 Then
            'find out which ship has corn
            corn_shipnum = 1
        End If
        If shipb_array(2) = 3 And shipb_array(1) > 0 Then
            'find out which ship has corn
            corn_shipnum = 2
        End If
        If shipc_array(2) = 3 And shipc_array(1) > 0 Then
            'find out which ship has corn
            corn_shipnum = 3
        End If

        If shipa_array(2) = 4 And shipa_array(1) > 0 Then
            'find out which ship has tobacco
            tobacco_shipnum = 1
        End If
        If shipb_array(2) = 4 And shipb_array(1) > 0 Then
            'find out which ship has tobacco
            tobacco_shipnum = 2
        End If
        If shipc_array(2) = 4 And shipc_array(1) > 0 Then
            'find out which ship has tobacco
            tobacco_shipnum = 3
        End If

        If shipa_array(2) = 5 And shipa_array(1) > 0 Then
            'find out which ship has coffee
            coffee_shipnum = 1
        End If
        If shipb_array(2) = 5 And shipb_array(1) > 0 Then
            'find out which ship has coffee
            coffee_shipnum = 2
        End If
        If shipc_array(2) = 5 And shipc_array(1) > 0 Then
            'find out which ship has coffee
            coffee_shipnum = 3
        End If

        'Determines if there is ship space for each item of cargo and which shipa, determine ship availablity
        If shipa_array(2) = 1 And shipa_array(1) > 0 And shipa_array(1) < shipa_array(0) Then
            ' A ship is available for its good only when it holds at least one unit and less than
            ' its capacity. Here the ship number is set again, so among ships with room the last
            ' one checked wins, overriding any full ship noted above. For example, if ship a holds
            ' indigo and is full while ship b holds indigo with room, indigo_shipnum ends as 2.
            indigo_shipnum = 1
            indigo_ship_available = True
        End If

        If shipa_array(2) = 2 And shipa_array(1) > 0 And shipa_array(1) < shipa_array(0) Then
            sugar_shipnum = 1
            sugar_ship_available = True
        End If

        If shipa_array(2) = 3 And shipa_array(1) > 0 And shipa_array(1) < shipa_array(0) Then
            corn_shipnum = 1
            corn_ship_available = True
        End If

        If shipa_array(2) = 4 And shipa_array(1) > 0 And shipa_array(1) < shipa_array(0) Then
            tobacco_shipnum = 1
            tobacco_ship_available = True
        End If

        If shipa_array(2) = 5 And shipa_array(1) > 0 And shipa_array(1) < shipa_array(0) Then
            coffee_shipnum = 1
            coffee_ship_available = True
        End If

        ' Code 99 was only given above to ships holding 0, so this marks exactly the unloaded
        ' ships.
        If shipa_array(2) = 99 Then
            empty_ship_available = True
            shipa_empty = True
        End If

        If shipb_array(2) = 1 And shipb_array(1) > 0 And shipb_array(1) < shipb_array(0) Then
            indigo_shipnum = 2
            indigo_ship_available = True
        End If

        If shipb_array(2) = 2 And shipb_array(1) > 0 And shipb_array(1) < shipb_array(0) Then
            sugar_shipnum = 2
            sugar_ship_available = True
        End If

        If shipb_array(2) = 3 And shipb_array(1) > 0 And shipb_array(1) < shipb_array(0) Then
            corn_shipnum = 2
            corn_ship_available = True
        End If

        If shipb_array(2) = 4 And shipb_array(1) > 0 And shipb_array(1) < shipb_array(0) Then
            tobacco_shipnum = 2
            tobacco_ship_available = True
        End If

        If shipb_array(2) = 5 And shipb_array(1) > 0 And shipb_array(1) < shipb_array(0) Then
            coffee_shipnum = 2
            coffee_ship_available = True
        End If

        If shipb_array(2) = 99 Then
            empty_ship_available = True
            shipb_empty = True
        End If

        If shipc_array(2) = 1 And shipc_array(1) > 0 And shipc_array(1) < shipc_array(0) Then
            indigo_shipnum = 3
            indigo_ship_available = True
        End If

        If shipc_array(2) = 2 And shipc_array(1) > 0 And shipc_array(1) < shipc_array(0) Then
            sugar_shipnum = 3
            sugar_ship_available = True
        End If

        If shipc_array(2) = 3 And shipc_array(1) > 0 And shipc_array(1) < shipc_array(0) Then
            corn_shipnum = 3
            corn_ship_available = True
        End If

        If shipc_array(2) = 4 And shipc_array(1) > 0 And shipc_array(1) < shipc_array(0) Then
            tobacco_shipnum = 3
            tobacco_ship_available = True
        End If

        If shipc_array(2) = 5 And shipc_array(1) > 0 And shipc_array(1) < shipc_array(0) Then
            coffee_shipnum = 3
            coffee_ship_available = True
        End If

        If shipc_array(2) = 99 Then
            empty_ship_available = True
            shipc_empty = True
        End If

        ' The choice looks only at the three empty flags and tries shipc first, then shipb, then
        ' shipa. Capacities at index 0 are not compared here, so with ships b and c both empty the
        ' result is "shipc" whatever their sizes.
        If shipc_empty = True Then
            biggest_empty_ship = "shipc"
        ElseIf shipb_empty = True Then
            biggest_empty_ship = "shipb"
        ElseIf shipa_empty = True Then
            biggest_empty_ship = "shipa"
        Else : biggest_empty_ship = "null"
        End If

        ' A good can be shipped if one of two things is true. Either a ship already carrying it
        ' has room, or an empty ship exists and no ship (not even a full one) carries it. For
        ' example, with indigo on a full ship a and ship c empty, indigo_shipnum is 1 and
        ' indigo_ship_available is False, so ships_can_take_indigo stays False.
        If (empty_ship_available = True And indigo_shipnum <> 1 And indigo_shipnum <> 2 And indigo_shipnum <> 3) Or indigo_ship_available = True Then
            ships_can_take_indigo = True
        End If
        If (empty_ship_available = True And sugar_shipnum <> 1 And sugar_shipnum <> 2 And sugar_shipnum <> 3) Or sugar_ship_available = True Then
            ships_can_take_sugar = True
        End If
        If (empty_ship_available = True And corn_shipnum <> 1 And corn_shipnum <> 2 And corn_shipnum <> 3) Or corn_ship_available = True Then
            ships_can_take_corn = True
        End If
        If (empty_ship_available = True And tobacco_shipnum <> 1 And tobacco_shipnum <> 2 And tobacco_shipnum <> 3) Or tobacco_ship_available = True Then
            ships_can_take_tobacco = True
        End If
        If (empty_ship_available = True And coffee_shipnum <> 1 And coffee_shipnum <> 2 And coffee_shipnum <> 3) Or coffee_ship_available = True Then
            ships_can_take_coffee = True
        End If

        ' This runs last, once every flag and ship number above has been set for the current ship
        ' arrays.
        verification_alerts()
    End Sub

    ''' <summary>
    ''' Clears all twenty scores, one per good for each ship and the wharf.
    ''' calculate_best_captain_points_p2 only writes the scores whose conditions hold, so a score
    ''' from an earlier call stays in place unless this runs before it.
    ''' </summary>
    Public Sub reset_captain_ai_variables()
        indigo_points_shipa = 0
        indigo_points_shipb = 0
        indigo_points_shipc = 0
        indigo_points_wharf = 0

        sugar_points_shipa = 0
        sugar_points_shipb = 0
        sugar_points_shipc = 0
        sugar_points_wharf = 0

        corn_points_shipa = 0
        corn_points_shipb = 0
        corn_points_shipc = 0
        corn_points_wharf = 0

        tobacco_points_shipa = 0
        tobacco_points_shipb = 0
        tobacco_points_shipc = 0
        tobacco_points_wharf = 0

        coffee_points_shipa = 0
        coffee_points_shipb = 0
        coffee_points_shipc = 0
        coffee_points_wharf = 0

    End Sub

    ''' <summary>
    ''' Scores each good player 2 holds against each ship and the wharf. Here "points" means how
    ''' many units would be shipped. It then hands the scores to calculate_best_captain_pointsb_p2
    ''' for the final choice.
    ''' </summary>
    Public Sub calculate_best_captain_points_p2()
        ' The ship numbers, availability flags and free room at index 3 must be current before
        ' scoring, because every branch below reads them.
        update_ship_cargo()

        ' The score is the smaller of the ship's free room and the goods held. With ship a of
        ' capacity 6 holding 2 indigo (free room 4), holding 5 indigo scores 4 and holding 3
        ' scores 3. The ship number alone is not enough, because a full ship also gets a ship
        ' number; the availability flag keeps full ships out.
        If indigo_shipnum = 1 And indigo_ship_available = True Then
            If shipa_array(3) >= goods_p2_array(0) Then
                indigo_points_shipa = goods_p2_array(0)
            Else : indigo_points_shipa = shipa_array(3)
            End If
        End If

        If indigo_shipnum = 2 And indigo_ship_available = True Then
            If shipb_array(3) >= goods_p2_array(0) Then
                indigo_points_shipb = goods_p2_array(0)
            Else : indigo_points_shipb = shipb_array(3)
            End If
        End If

        If indigo_shipnum = 3 And indigo_ship_available = True Then
            If shipc_array(3) >= goods_p2_array(0) Then
                indigo_points_shipc = goods_p2_array(0)
            Else : indigo_points_shipc = shipc_array(3)
            End If
        End If

        ' The preferred empty ship likewise scores the smaller of its free room and the goods held,
        ' so an empty ship of capacity 6 scores 1 when only 1 indigo is held. Only that one empty
        ' ship gets a score, and none is given while a ship of this good is full.
        If indigo_ship_full = False And biggest_empty_ship = "shipa" Then
            ' The empty ship is scored here even when another ship already carries indigo with
            ' room. Both ships can then hold a score, but calculate_best_captain_pointsb_p2 looks
            ' at the empty-ship score only when indigo_ship_available is False.
            indigo_points_shipa = If(shipa_array(3) >= goods_p2_array(0), goods_p2_array(0), shipa_array(3))
        End If

        If indigo_ship_full = False And biggest_empty_ship = "shipb" Then
            indigo_points_shipb = If(shipb_array(3) >= goods_p2_array(0), goods_p2_array(0), shipb_array(3))
        End If

        If indigo_ship_full = False And biggest_empty_ship = "shipc" Then
            indigo_points_shipc = If(shipc_array(3) >= goods_p2_array(0), goods_p2_array(0), shipc_array(3))
        End If

        ' Goods in goods_p2_array sit one index below their ship code: 0 indigo, 1 sugar, 2 corn,
        ' 3 tobacco, 4 coffee. So sugar (code 2) is read from index 1.
        If sugar_shipnum = 1 And sugar_ship_available = True Then
            If shipa_array(3) >= goods_p2_array(1) Then
                sugar_points_shipa = goods_p2_array(1)
            Else : sugar_points_shipa = shipa_array(3)
            End If
        End If

        If sugar_shipnum = 2 And sugar_ship_available = True Then
            If shipb_array(3) >= goods_p2_array(1) Then
                sugar_points_shipb = goods_p2_array(1)
            Else : sugar_points_shipb = shipb_array(3)
            End If
        End If

        If sugar_shipnum = 3 And sugar_ship_available = True Then
            If shipc_array(3) >= goods_p2_array(1) Then
                sugar_points_shipc = goods_p2_array(1)
            Else : sugar_points_shipc = shipc_array(3)
            End If
        End If

        If sugar_ship_full = False And biggest_empty_ship = "shipa" Then
            sugar_points_shipa = If(shipa_array(3) >= goods_p2_array(1), goods_p2_array(1), shipa_array(3))
        End If

        If sugar_ship_full = False And biggest_empty_ship = "shipb" Then
            sugar_points_shipb = If(shipb_array(3) >= goods_p2_array(1), goods_p2_array(1), shipb_array(3))
        End If

        If sugar_ship_full = False And biggest_empty_ship = "shipc" Then
            sugar_points_shipc = If(shipc_array(3) >= goods_p2_array(1), goods_p2_array(1), shipc_array(3))
        End If

        'Corn
        If corn_shipnum = 1 And corn_ship_available = True Then
            ' Corn is code 3 on the ships and index 2 in goods_p2_array. The same
            ' smaller-of-room-and-holding rule applies.
            If shipa_array(3) >= goods_p2_array(2) Then
                corn_points_shipa = goods_p2_array(2)
            Else : corn_points_shipa = shipa_array(3)
            End If
        End If

        If corn_shipnum = 2 And corn_ship_available = True Then
            If shipb_array(3) >= goods_p2_array(2) Then
                corn_points_shipb = goods_p2_array(2)
            Else : corn_points_shipb = shipb_array(3)
            End If
        End If

        If corn_shipnum = 3 And corn_ship_available = True Then
            If shipc_array(3) >= goods_p2_array(2) Then
                corn_points_shipc = goods_p2_array(2)
            Else : corn_points_shipc = shipc_array(3)
            End If
        End If

        ' Like the other goods, the empty-ship corn score is skipped once any ship holding corn is
        ' full.
        If corn_ship_full = False And biggest_empty_ship = "shipa" Then
            corn_points_shipa = If(shipa_array(3) >= goods_p2_array(2), goods_p2_array(2), shipa_array(3))
        End If

        If corn_ship_full = False And biggest_empty_ship = "shipb" Then
            corn_points_shipb = If(shipb_array(3) >= goods_p2_array(2), goods_p2_array(2), shipb_array(3))
        End If

        If corn_ship_full = False And biggest_empty_ship = "shipc" Then
            corn_points_shipc = If(shipc_array(3) >= goods_p2_array(2), goods_p2_array(2), shipc_array(3))
        End If

        'Tobacco
        If tobacco_shipnum = 1 And tobacco_ship_available = True Then
            ' Tobacco is code 4 on the ships and index 3 in goods_p2_array.
            If shipa_array(3) >= goods_p2_array(3) Then
                tobacco_points_shipa = goods_p2_array(3)
            Else : tobacco_points_shipa = shipa_array(3)
            End If
        End If

        If tobacco_shipnum = 2 And tobacco_ship_available = True Then
            If shipb_array(3) >= goods_p2_array(3) Then
                tobacco_points_shipb = goods_p2_array(3)
            Else : tobacco_points_shipb = shipb_array(3)
            End If
        End If

        If tobacco_shipnum = 3 And tobacco_ship_available = True Then
            If shipc_array(3) >= goods_p2_array(3) Then
                tobacco_points_shipc = goods_p2_array(3)
            Else : tobacco_points_shipc = shipc_array(3)
            End If
        End If

        If tobacco_ship_full = False And biggest_empty_ship = "shipa" Then
            tobacco_points_shipa = If(shipa_array(3) >= goods_p2_array(3), goods_p2_array(3), shipa_array(3))
        End If

        If tobacco_ship_full = False And biggest_empty_ship = "shipb" Then
            tobacco_points_shipb = If(shipb_array(3) >= goods_p2_array(3), goods_p2_array(3), shipb_array(3))
        End If

        If tobacco_ship_full = False And biggest_empty_ship = "shipc" Then
            tobacco_points_shipc = If(shipc_array(3) >= goods_p2_array(3), goods_p2_array(3), shipc_array(3))
        End If

        'Coffee
        If coffee_shipnum = 1 And coffee_ship_available = True Then
            ' Coffee is code 5 on the ships and index 4 in goods_p2_array.
            If shipa_array(3) >= goods_p2_array(4) Then
                coffee_points_shipa = goods_p2_array(4)
            Else : coffee_points_shipa = shipa_array(3)
            End If
        End If

        If coffee_shipnum = 2 And coffee_ship_available = True Then
            If shipb_array(3) >= goods_p2_array(4) Then
                coffee_points_shipb = goods_p2_array(4)
            Else : coffee_points_shipb = shipb_array(3)
            End If
        End If

        If coffee_shipnum = 3 And coffee_ship_available = True Then
            If shipc_array(3) >= goods_p2_array(4) Then
                coffee_points_shipc = goods_p2_array(4)
            Else : coffee_points_shipc = shipc_array(3)
            End If
        End If

        If coffee_ship_full = False And biggest_empty_ship = "shipa" Then
            coffee_points_shipa = If(shipa_array(3) >= goods_p2_array(4), goods_p2_array(4), shipa_array(3))
        End If

        If coffee_ship_full = False And biggest_empty_ship = "shipb" Then
            coffee_points_shipb = If(shipb_array(3) >= goods_p2_array(4), goods_p2_array(4), shipb_array(3))
        End If

        If coffee_ship_full = False And biggest_empty_ship = "shipc" Then
            coffee_points_shipc = If(shipc_array(3) >= goods_p2_array(4), goods_p2_array(4), shipc_array(3))
        End If

        'this looks at the case if captain is played
        corn_points_wharf = goods_p2_array(2)
        ' Wharf scores are the full amount held, with no capacity limit. Holding 7 corn gives
        ' corn_points_wharf 7 even if no ship could take more than 2.
        indigo_points_wharf = goods_p2_array(0)
        sugar_points_wharf = goods_p2_array(1)
        tobacco_points_wharf = goods_p2_array(3)
        coffee_points_wharf = goods_p2_array(4)

        ' The chooser reads the scores just written and the flags set by update_ship_cargo, so it
        ' has to run after both.
        calculate_best_captain_pointsb_p2()

    End Sub

    ''' <summary>
    ''' Picks the single highest ship score and writes it to current_best_score and
    ''' best_shipping_method. If no ship move qualifies, it falls back to the wharf. Goods are tried
    ''' in the order corn, indigo, sugar, tobacco, coffee, and each good's ships in the order a, b,
    ''' c.
    ''' </summary>
    Public Sub calculate_best_captain_pointsb_p2()

        ' Starting from "null" and 0 lets the wharf fallback below detect that no ship move was
        ' found.
        best_shipping_method = "null"
        current_best_score = 0

        ' This first candidate takes its score without a comparison, because nothing has been
        ' chosen yet. Every later candidate must be strictly greater, so ties go to the earlier
        ' one. Corn 3 on ship a then beats coffee 3 on ship c.
        If goods_p2_array(2) > 0 And corn_ship_available = True And corn_shipnum = 1 And ships_can_take_corn = True Then
            current_best_score = corn_points_shipa
            best_shipping_method = "corn_shipa"

        End If

        If goods_p2_array(2) > 0 And corn_ship_available = True And corn_shipnum = 2 And ships_can_take_corn = True And corn_points_shipb > current_best_score Then
            current_best_score = corn_points_shipb
            best_shipping_method = "corn_shipb"
        End If

        If goods_p2_array(2) > 0 And corn_ship_available = True And corn_shipnum = 3 And ships_can_take_corn = True And corn_points_shipc > current_best_score Then
            current_best_score = corn_points_shipc
            best_shipping_method = "corn_shipc"
        End If

        ' The empty-ship branches apply only when no ship carrying the good has room. Because
        ' ships_can_take_corn must also be True, they also need corn to be on no ship at all. Corn
        ' on a full ship is therefore never sent to the empty ship.
        If goods_p2_array(2) > 0 And corn_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_corn = True And corn_points_shipa > current_best_score Then

            current_best_score = corn_points_shipa
            best_shipping_method = "corn_shipa"
        End If

        If goods_p2_array(2) > 0 And corn_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_corn = True And corn_points_shipb > current_best_score Then

            current_best_score = corn_points_shipb
            best_shipping_method = "corn_shipb"
        End If

        If goods_p2_array(2) > 0 And corn_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_corn = True And corn_points_shipc > current_best_score Then

            current_best_score = corn_points_shipc
            best_shipping_method = "corn_shipc"
        End If

        ' Indigo replaces the current choice only with a strictly higher score. For example, corn
        ' scoring 2 and indigo scoring 2 leaves corn chosen.
        If goods_p2_array(0) > 0 And indigo_ship_available = True And indigo_shipnum = 1 And ships_can_take_indigo = True And indigo_points_shipa > current_best_score Then
            current_best_score = indigo_points_shipa
            best_shipping_method = "indigo_shipa"
        End If
        If goods_p2_array(0) > 0 And indigo_ship_available = True And indigo_shipnum = 2 And ships_can_take_indigo = True And indigo_points_shipb > current_best_score Then
            current_best_score = indigo_points_shipb
            best_shipping_method = "indigo_shipb"
        End If

        If goods_p2_array(0) > 0 And indigo_ship_available = True And indigo_shipnum = 3 And ships_can_take_indigo = True And indigo_points_shipc > current_best_score Then
            current_best_score = indigo_points_shipc
            best_shipping_method = "indigo_shipc"
        End If

        ' Same rule as for corn. The empty ship is used only when no ship carries indigo, and
        ' biggest_empty_ship decides which array's free room was scored.
        If goods_p2_array(0) > 0 And indigo_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_indigo = True And indigo_points_shipa > current_best_score Then

            current_best_score = indigo_points_shipa
            best_shipping_method = "indigo_shipa"
        End If

        If goods_p2_array(0) > 0 And indigo_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_indigo = True And indigo_points_shipb > current_best_score Then

            current_best_score = indigo_points_shipb
            best_shipping_method = "indigo_shipb"
        End If

        If goods_p2_array(0) > 0 And indigo_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_indigo = True And indigo_points_shipc > current_best_score Then

            current_best_score = indigo_points_shipc
            best_shipping_method = "indigo_shipc"
        End If

        ' Sugar is read from goods_p2_array index 1, in line with the index mapping used when
        ' scoring.
        If goods_p2_array(1) > 0 And sugar_ship_available = True And sugar_shipnum = 1 And ships_can_take_sugar = True And sugar_points_shipa > current_best_score Then
            current_best_score = sugar_points_shipa
            best_shipping_method = "sugar_shipa"
        End If

        If goods_p2_array(1) > 0 And sugar_ship_available = True And sugar_shipnum = 2 And ships_can_take_sugar = True And sugar_points_shipb > current_best_score Then
            current_best_score = sugar_points_shipb
            best_shipping_method = "sugar_shipb"
        End If

        If goods_p2_array(1) > 0 And sugar_ship_available = True And sugar_shipnum = 3 And ships_can_take_sugar = True And sugar_points_shipc > current_best_score Then
            current_best_score = sugar_points_shipc
            best_shipping_method = "sugar_shipc"
        End If

        If goods_p2_array(1) > 0 And sugar_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_sugar = True And sugar_points_shipa > current_best_score Then

            current_best_score = sugar_points_shipa
            best_shipping_method = "sugar_shipa"
        End If

        If goods_p2_array(1) > 0 And sugar_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_sugar = True And sugar_points_shipb > current_best_score Then

            current_best_score = sugar_points_shipb
            best_shipping_method = "sugar_shipb"
        End If

        If goods_p2_array(1) > 0 And sugar_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_sugar = True And sugar_points_shipc > current_best_score Then

            current_best_score = sugar_points_shipc
            best_shipping_method = "sugar_shipc"
        End If

        ' Tobacco candidates follow the same strictly-greater rule, so they win only by beating
        ' every corn, indigo and sugar score already seen.
        If goods_p2_array(3) > 0 And tobacco_ship_available = True And tobacco_shipnum = 1 And ships_can_take_tobacco = True And tobacco_points_shipa > current_best_score Then
            current_best_score = tobacco_points_shipa
            best_shipping_method = "tobacco_shipa"
        End If

        If goods_p2_array(3) > 0 And tobacco_ship_available = True And tobacco_shipnum = 2 And ships_can_take_tobacco = True And tobacco_points_shipb > current_best_score Then
            current_best_score = tobacco_points_shipb
            best_shipping_method = "tobacco_shipb"
        End If

        If goods_p2_array(3) > 0 And tobacco_ship_available = True And tobacco_shipnum = 3 And ships_can_take_tobacco = True And tobacco_points_shipc > current_best_score Then
            current_best_score = tobacco_points_shipc
            best_shipping_method = "tobacco_shipc"
        End If

        If goods_p2_array(3) > 0 And tobacco_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_tobacco = True And tobacco_points_shipa > current_best_score Then

            current_best_score = tobacco_points_shipa
            best_shipping_method = "tobacco_shipa"
        End If

        If goods_p2_array(3) > 0 And tobacco_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_tobacco = True And tobacco_points_shipb > current_best_score Then

            current_best_score = tobacco_points_shipb
            best_shipping_method = "tobacco_shipb"
        End If

        If goods_p2_array(3) > 0 And tobacco_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_tobacco = True And tobacco_points_shipc > current_best_score Then

            current_best_score = tobacco_points_shipc
            best_shipping_method = "tobacco_shipc"
        End If

        ' Coffee is checked last, so it wins a tie with no earlier good.
        If goods_p2_array(4) > 0 And coffee_ship_available = True And coffee_shipnum = 1 And ships_can_take_coffee = True And coffee_points_shipa > current_best_score Then
            current_best_score = coffee_points_shipa
            best_shipping_method = "coffee_shipa"
        End If

        If goods_p2_array(4) > 0 And coffee_ship_available = True And coffee_shipnum = 2 And ships_can_take_coffee = True And coffee_points_shipb > current_best_score Then
            current_best_score = coffee_points_shipb
            best_shipping_method = "coffee_shipb"
        End If

        If goods_p2_array(4) > 0 And coffee_ship_available = True And coffee_shipnum = 3 And ships_can_take_coffee = True And coffee_points_shipc > current_best_score Then
            current_best_score = coffee_points_shipc
            best_shipping_method = "coffee_shipc"
        End If

        If goods_p2_array(4) > 0 And coffee_ship_available = False And biggest_empty_ship = "shipa" And ships_can_take_coffee = True And coffee_points_shipa > current_best_score Then

            current_best_score = coffee_points_shipa
            best_shipping_method = "coffee_shipa"
        End If

        If goods_p2_array(4) > 0 And coffee_ship_available = False And biggest_empty_ship = "shipb" And ships_can_take_coffee = True And coffee_points_shipb > current_best_score Then

            current_best_score = coffee_points_shipb
            best_shipping_method = "coffee_shipb"
        End If

        If goods_p2_array(4) > 0 And coffee_ship_available = False And biggest_empty_ship = "shipc" And ships_can_take_coffee = True And coffee_points_shipc > current_best_score Then

            current_best_score = coffee_points_shipc
            best_shipping_method = "coffee_shipc"
        End If

        ' The wharf is considered only when no ship move qualified. A ship move, even one scoring
        ' 1, is always kept over a larger wharf score.
        If best_shipping_method = "null" Then
            ' found_building is read right after this call, and every wharf branch below depends
            ' on it. When it is False none of them runs, so the result stays "null" with a score
            ' of 0.
            check_for_building((361))
            ' Corn again takes its score without a comparison. This is safe because
            ' current_best_score is still 0 when no ship move was chosen.
            If goods_p2_array(2) > 0 And found_building = True Then
                current_best_score = corn_points_wharf
                best_shipping_method = "corn_wharf"
            End If
            ' The remaining wharf goods must strictly beat the current score. With 4 corn and 4
            ' coffee, "corn_wharf" is kept.
            If goods_p2_array(0) > 0 And found_building = True Then
                If indigo_points_wharf > current_best_score Then
                    current_best_score = indigo_points_wharf
                    best_shipping_method = "indigo_wharf"
                End If
            End If
            If goods_p2_array(1) > 0 And found_building = True Then
                If sugar_points_wharf > current_best_score Then
                    current_best_score = sugar_points_wharf
                    best_shipping_method = "sugar_wharf"
                End If
            End If
            If goods_p2_array(3) > 0 And found_building = True Then
                If tobacco_points_wharf > current_best_score Then
                    current_best_score = tobacco_points_wharf
                    best_shipping_method = "tobacco_wharf"
                End If
            End If
            ' Coffee is last, so it is chosen only if it holds strictly more than every other good
            ' player 2 has.
            If goods_p2_array(4) > 0 And found_building = True Then
                If coffee_points_wharf > current_best_score Then
                    current_best_score = coffee_points_wharf
                    best_shipping_method = "coffee_wharf"
                End If
            End If
        End If

    End Sub

End Class
