' Answers questions about the current player's holdings: whether a building or plantation code is
' present and in which slot, which plantation tiles are on offer, whether a crop can be produced,
' and a provisional score for each large building. Every method reports through shared form fields
' rather than return values. These fields include found_building, found_plantation, building_slot,
' plantation_slot, the *_available flags, the found_*_match flags and the *_score fields. Callers
' must read them right after the call, before another check overwrites them. The per-player scans
' choose the array for player 1 to 5 from current_player, and any other value leaves their result
' at its reset value. The production checks chain a plantation check with building checks, and the
' large-building chooser runs its five score methods before comparing their results.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Sets found_building when any of the current player's 20 building slots holds the query code
    ''' or one of the three codes above it. For a query of 210, slots holding 210, 211, 212 or 213
    ''' all match. No slot number is recorded, and a current_player outside 1 to 5 leaves
    ''' found_building False.
    ''' </summary>
    Sub check_for_building3(ByVal buildingquery)
        ' Reset first so a result from an earlier query never carries over, because the loops
        ' below only ever set it True.
        found_building = False

        If current_player = 1 Then
            For counter1 = 0 To 19
                If buildings_p1_array(counter1) = buildingquery Or _
                    buildings_p1_array(counter1) = buildingquery + 1 Or _
                    buildings_p1_array(counter1) = buildingquery + 2 Or _
                    buildings_p1_array(counter1) = buildingquery + 3 Then
                    found_building = True
                End If
            Next
        End If
        If current_player = 2 Then
            For counter1 = 0 To 19
                If buildings_p2_array(counter1) = buildingquery Or _
                    buildings_p2_array(counter1) = buildingquery + 1 Or _
                    buildings_p2_array(counter1) = buildingquery + 2 Or _
                    buildings_p2_array(counter1) = buildingquery + 3 Then
                    found_building = True
                End If
            Next
        End If
        If current_player = 3 Then
            For counter1 = 0 To 19
                If buildings_p3_array(counter1) = buildingquery Or _
                    buildings_p3_array(counter1) = buildingquery + 1 Or _
                    buildings_p3_array(counter1) = buildingquery + 2 Or _
                    buildings_p3_array(counter1) = buildingquery + 3 Then
                    found_building = True
                End If
            Next
        End If
        If current_player = 4 Then
            For counter1 = 0 To 19
                If buildings_p4_array(counter1) = buildingquery Or _
                    buildings_p4_array(counter1) = buildingquery + 1 Or _
                    buildings_p4_array(counter1) = buildingquery + 2 Or _
                    buildings_p4_array(counter1) = buildingquery + 3 Then
                    found_building = True
                End If
            Next
        End If
        If current_player = 5 Then
            For counter1 = 0 To 19
                If buildings_p5_array(counter1) = buildingquery Or _
                    buildings_p5_array(counter1) = buildingquery + 1 Or _
                    buildings_p5_array(counter1) = buildingquery + 2 Or _
                    buildings_p5_array(counter1) = buildingquery + 3 Then
                    found_building = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Exact-match search of the current player's 12 plantation slots. Scanning from slot 11 down
    ''' to 0 means the last assignment wins, so plantation_slot ends as the lowest-numbered matching
    ''' slot: with matches in slots 2 and 7 it ends as 2. When nothing matches, plantation_slot
    ''' keeps whatever value it held before, so callers must test found_plantation first.
    ''' </summary>
    Sub check_for_plantation(ByVal buildingquery)
        found_plantation = False

        If current_player = 1 Then
            For counter1 = 11 To 0 Step -1
                If plantations_p1_array(counter1) = buildingquery Then
                    found_plantation = True
                    plantation_slot = counter1
                End If
            Next
        End If
        If current_player = 2 Then
            For counter1 = 11 To 0 Step -1
                If plantations_p2_array(counter1) = buildingquery Then
                    found_plantation = True
                    plantation_slot = counter1
                End If
            Next
        End If
        If current_player = 3 Then
            For counter1 = 11 To 0 Step -1
                If plantations_p3_array(counter1) = buildingquery Then
                    found_plantation = True
                    plantation_slot = counter1
                End If
            Next
        End If
        If current_player = 4 Then
            For counter1 = 11 To 0 Step -1
                If plantations_p4_array(counter1) = buildingquery Then
                    found_plantation = True
                    plantation_slot = counter1
                End If
            Next
        End If
        If current_player = 5 Then
            For counter1 = 11 To 0 Step -1
                If plantations_p5_array(counter1) = buildingquery Then
                    found_plantation = True
                    plantation_slot = counter1
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Like check_for_plantation, but a plantation also matches when its code is one above the
    ''' query.
    ''' </summary>
    Sub check_for_plantation1(ByVal buildingquery)
        ' Same slot rule as check_for_plantation: the downward scan leaves plantation_slot at the
        ' lowest matching slot, and it is unchanged when no slot matches.
        found_plantation = False

        If current_player = 1 Then
            For counter1 = 11 To 0 Step -1
                ' For example, a query of 30 matches a plantation coded 30 or 31, so the unmanned
                ' code also finds a manned plantation.
                If plantations_p1_array(counter1) = buildingquery Or _
                    plantations_p1_array(counter1) = buildingquery + 1 Then
                    found_plantation = True
                    plantation_slot = counter1
                End If
            Next
        End If
        If current_player = 2 Then
            For counter1 = 11 To 0 Step -1
                If plantations_p2_array(counter1) = buildingquery Or _
                    plantations_p2_array(counter1) = buildingquery + 1 Then
                    found_plantation = True
                    plantation_slot = counter1
                End If
            Next
        End If
        If current_player = 3 Then
            For counter1 = 11 To 0 Step -1
                If plantations_p3_array(counter1) = buildingquery Or _
                    plantations_p3_array(counter1) = buildingquery + 1 Then
                    found_plantation = True
                    plantation_slot = counter1
                End If
            Next
        End If
        If current_player = 4 Then
            For counter1 = 11 To 0 Step -1
                If plantations_p4_array(counter1) = buildingquery Or _
                    plantations_p4_array(counter1) = buildingquery + 1 Then
                    found_plantation = True
                    plantation_slot = counter1
                End If
            Next
        End If
        If current_player = 5 Then
            For counter1 = 11 To 0 Step -1
                If plantations_p5_array(counter1) = buildingquery Or _
                    plantations_p5_array(counter1) = buildingquery + 1 Then
                    found_plantation = True
                    plantation_slot = counter1
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Exact-match search of player 1's 20 building slots, regardless of current_player. The upward
    ''' scan leaves building_slot at the highest-numbered match, e.g. 14 when slots 3 and 14 both
    ''' hold the code. building_slot is not reset, so it means something only when found_building is
    ''' True.
    ''' </summary>
    Sub check_for_building_p1(ByVal buildingquery)
        found_building = False

        For counter1 = 0 To 19
            If buildings_p1_array(counter1) = buildingquery Then
                found_building = True
                building_slot = counter1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same search as check_for_building_p1 over player 2's buildings; the p3, p4 and p5 versions
    ''' below differ only in the array they read.
    ''' </summary>
    Sub check_for_building_p2(ByVal buildingquery)
        found_building = False

        For counter1 = 0 To 19
            If buildings_p2_array(counter1) = buildingquery Then
                found_building = True
                building_slot = counter1
            End If
        Next

    End Sub
    Sub check_for_building_p3(ByVal buildingquery)
        found_building = False

        For counter1 = 0 To 19
            If buildings_p3_array(counter1) = buildingquery Then
                found_building = True
                building_slot = counter1
            End If
        Next

    End Sub
    Sub check_for_building_p4(ByVal buildingquery)
        found_building = False

        For counter1 = 0 To 19
            If buildings_p4_array(counter1) = buildingquery Then
                found_building = True
                building_slot = counter1
            End If
        Next

    End Sub
    Sub check_for_building_p5(ByVal buildingquery)
        found_building = False

        For counter1 = 0 To 19
            If buildings_p5_array(counter1) = buildingquery Then
                found_building = True
                building_slot = counter1
            End If
        Next

    End Sub
    ''' <summary>
    ''' Rebuilds the offer flags from the six slots of plantation_available_array, matching codes
    ''' 10, 20, 30, 40 and 50 to indigo, sugar, corn, tobacco and coffee. Every flag and slot is
    ''' reset before the scan, so a crop absent from the offer reads False with slot 99. Because the
    ''' scan runs upward, a code offered twice reports its later slot: with corn in slots 1 and 4,
    ''' corn_available_slot is 4.
    ''' </summary>
    Sub what_plantations_available()
        indigo_available = False
        indigo_available_slot = 99
        sugar_available = False
        sugar_available_slot = 99
        corn_available = False
        corn_available_slot = 99
        tobacco_available = False
        tobacco_available_slot = 99
        coffee_available = False
        coffee_available_slot = 99
        ' quarry_available has no slot field; it depends only on goods_bank_array(5) below, not on
        ' the six offer slots.
        quarry_available = False

        For counter1 = 0 To 5
            If plantation_available_array(counter1) = 10 Then
                indigo_available = True
                indigo_available_slot = counter1
            End If
            If plantation_available_array(counter1) = 20 Then
                sugar_available = True
                sugar_available_slot = counter1
            End If
            If plantation_available_array(counter1) = 30 Then
                corn_available = True
                corn_available_slot = counter1
            End If
            If plantation_available_array(counter1) = 40 Then
                tobacco_available = True
                tobacco_available_slot = counter1
            End If
            If plantation_available_array(counter1) = 50 Then
                coffee_available = True
                coffee_available_slot = counter1
            End If
        Next

        ' Any count above zero makes a quarry available; zero or a negative count leaves it False.
        If goods_bank_array(5) > 0 Then
            quarry_available = True
        End If

    End Sub

    ''' <summary>
    ''' Sets found_indigo_match when the current player has a plantation coded exactly 10 together
    ''' with one of the buildings 110, 210, 211 or 212, tried in that order. Each block runs only
    ''' while no match has been found, so the search stops at the first building that pairs with the
    ''' plantation. found_plantation, plantation_slot and found_building are left as that last
    ''' attempt set them.
    ''' </summary>
    Sub check_for_indigo_production()
        found_indigo_match = False
        If found_indigo_match = False Then
            ' check_for_plantation matches exact codes, so only a plantation coded 10 qualifies
            ' here; one coded 11 does not.
            check_for_plantation(10)
            check_for_building(110)
            ' A match needs both fields True after the pair of calls. Finding the plantation
            ' without the building, or the reverse, moves on to the next building code.
            If found_plantation = True And found_building = True Then
                found_indigo_match = True
            End If
        End If
        If found_indigo_match = False Then
            check_for_plantation(10)
            check_for_building(210)
            If found_plantation = True And found_building = True Then
                found_indigo_match = True
            End If
        End If
        If found_indigo_match = False Then
            check_for_plantation(10)
            check_for_building(211)
            If found_plantation = True And found_building = True Then
                found_indigo_match = True
            End If
        End If
        If found_indigo_match = False Then
            check_for_plantation(10)
            check_for_building(212)
            If found_plantation = True And found_building = True Then
                found_indigo_match = True
            End If
        End If


    End Sub

    ''' <summary>
    ''' Same pairing as check_for_indigo_production, for a plantation coded 20 with building 120,
    ''' 220, 221 or 222; the first building that pairs wins.
    ''' </summary>
    Sub check_for_sugar_production()
        found_sugar_match = False
        If found_sugar_match = False Then
            check_for_plantation(20)
            check_for_building(120)
            If found_plantation = True And found_building = True Then
                found_sugar_match = True
            End If
        End If
        If found_sugar_match = False Then
            check_for_plantation(20)
            check_for_building(220)
            If found_plantation = True And found_building = True Then
                found_sugar_match = True
            End If
        End If
        If found_sugar_match = False Then
            check_for_plantation(20)
            check_for_building(221)
            If found_plantation = True And found_building = True Then
                found_sugar_match = True
            End If
        End If
        If found_sugar_match = False Then
            check_for_plantation(20)
            check_for_building(222)
            If found_plantation = True And found_building = True Then
                found_sugar_match = True
            End If
        End If

    End Sub


    ''' <summary>
    ''' Tobacco pairing tries three codes only: plantation 40 with building 310, 311 or 312, in that
    ''' order.
    ''' </summary>
    Sub check_for_tobacco_production()
        found_tobacco_match = False
        If found_tobacco_match = False Then
            check_for_plantation(40)
            check_for_building(310)
            If found_plantation = True And found_building = True Then
                found_tobacco_match = True
            End If
        End If
        If found_tobacco_match = False Then
            check_for_plantation(40)
            check_for_building(311)
            If found_plantation = True And found_building = True Then
                found_tobacco_match = True
            End If
        End If
        If found_tobacco_match = False Then
            check_for_plantation(40)
            check_for_building(312)
            If found_plantation = True And found_building = True Then
                found_tobacco_match = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Coffee pairing: plantation 50 with building 320 or 321. found_coffee_match stays False if
    ''' neither pairs, and also when current_player is outside 1 to 5, since the plantation check
    ''' then finds nothing.
    ''' </summary>
    Sub check_for_coffee_production()
        found_coffee_match = False
        If found_coffee_match = False Then
            check_for_plantation(50)
            check_for_building(320)
            If found_plantation = True And found_building = True Then
                found_coffee_match = True
            End If
        End If
        If found_coffee_match = False Then
            check_for_plantation(50)
            check_for_building(321)
            If found_plantation = True And found_building = True Then
                found_coffee_match = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the shared six-slot offer rather than a player's holdings, and reuses
    ''' found_plantation for the answer, so it overwrites any result left by check_for_plantation.
    ''' Only a query of 30 records a slot, in corn_available_slot, as the last matching slot. Other
    ''' codes set the flag alone, and a corn query that finds nothing leaves corn_available_slot
    ''' unchanged.
    ''' </summary>
    Sub check_available_plant(ByVal buildingquery)
        found_plantation = False
        For counter1 = 0 To 5
            If plantation_available_array(counter1) = buildingquery Then
                found_plantation = True
                If buildingquery = 30 Then
                    corn_available_slot = counter1
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Writes the form caption from a player tag "p1" to "p5" and a phrase: "p2" with "Build" gives
    ''' p2_name followed by "'s turn - Build". Any other tag leaves the caption as it was.
    ''' </summary>
    Sub formtitle(ByVal whichplayer, ByVal titletext)
        If whichplayer = "p1" Then
            Me.Text = p1_name + "'s turn - " + titletext
        End If
        If whichplayer = "p2" Then
            Me.Text = p2_name + "'s turn - " + titletext
        End If
        If whichplayer = "p3" Then
            Me.Text = p3_name + "'s turn - " + titletext
        End If
        If whichplayer = "p4" Then
            Me.Text = p4_name + "'s turn - " + titletext
        End If
        If whichplayer = "p5" Then
            Me.Text = p5_name + "'s turn - " + titletext
        End If

    End Sub

    ''' <summary>
    ''' Runs the five score methods, then picks among large buildings still in stock, where
    ''' buildings_available_array entries 18 to 22 map to codes 410, 420, 430, 440 and 450. The
    ''' choice and its score are left in best_building_num and current_best_score.
    ''' </summary>
    Sub compute_temporary_large_building_score()
        compute_temporary_guild_hall_score()
        compute_temporary_residence_score()
        compute_temporary_fortress_score()
        compute_temporary_customs_house_score()
        compute_temporary_city_hall_score()
        ' These starting values remain when no large building is available, so best_building_num
        ' staying 999 means nothing was chosen.
        best_building_num = 999
        current_best_score = 0
        ' The guild hall is taken whenever it is available, even with a score of 0, because this
        ' block does not compare scores.
        If buildings_available_array(18) > 0 Then
            current_best_score = guild_hall_score
            best_building_num = 410
        End If
        ' Later buildings must score strictly more than the current best, so ties keep the earlier
        ' one: with guild hall 5 and residence 5 both available, 410 stays. If the guild hall is
        ' unavailable, a score of 0 cannot beat the starting 0. So with only the fortress in stock
        ' at score 0, the result is still 999.
        If buildings_available_array(19) > 0 And residence_score > current_best_score Then
            current_best_score = residence_score
            best_building_num = 420
        End If
        If buildings_available_array(20) > 0 And fortress_score > current_best_score Then
            current_best_score = fortress_score
            best_building_num = 430
        End If
        If buildings_available_array(21) > 0 And customs_house_score > current_best_score Then
            current_best_score = customs_house_score
            best_building_num = 440
        End If
        If buildings_available_array(22) > 0 And city_hall_score > current_best_score Then
            current_best_score = city_hall_score
            best_building_num = 450
        End If
    End Sub
    ''' <summary>
    ''' Guild hall count for the current player: 1 point for each slot holding 110, 111, 120 or 121,
    ''' and 2 points for each slot holding one of the larger codes listed below. Buildings 110, 211
    ''' and 321 give 1 + 2 + 2 = 5. It loops on counter1x, a field separate from the counter1 used
    ''' by the check_for_ methods, so running it leaves counter1 untouched.
    ''' </summary>
    Sub compute_temporary_guild_hall_score()
        ' Reset so the score is always a fresh count; a current_player outside 1 to 5 leaves it at
        ' 0.
        guild_hall_score = 0
        If current_player = 1 Then
            For counter1x = 0 To 19
                If buildings_p1_array(counter1x) = 110 Or buildings_p1_array(counter1x) = 111 Or _
                    buildings_p1_array(counter1x) = 120 Or buildings_p1_array(counter1x) = 121 Then
                    guild_hall_score += 1
                End If
                'large buildings
                If buildings_p1_array(counter1x) = 210 Or buildings_p1_array(counter1x) = 211 Or _
                    buildings_p1_array(counter1x) = 212 Or buildings_p1_array(counter1x) = 213 Or _
                    buildings_p1_array(counter1x) = 220 Or buildings_p1_array(counter1x) = 221 Or _
                    buildings_p1_array(counter1x) = 222 Or buildings_p1_array(counter1x) = 223 Or _
                    buildings_p1_array(counter1x) = 310 Or buildings_p1_array(counter1x) = 311 Or _
                    buildings_p1_array(counter1x) = 312 Or buildings_p1_array(counter1x) = 313 Or _
                    buildings_p1_array(counter1x) = 320 Or buildings_p1_array(counter1x) = 321 Or _
                    buildings_p1_array(counter1x) = 322 Then
                    guild_hall_score += 2
                End If

            Next
        End If

        ' The blocks for players 2 to 5 repeat the player 1 count against their own building
        ' arrays.
        If current_player = 2 Then
            For counter1x = 0 To 19
                If buildings_p2_array(counter1x) = 110 Or buildings_p2_array(counter1x) = 111 Or _
                    buildings_p2_array(counter1x) = 120 Or buildings_p2_array(counter1x) = 121 Then
                    guild_hall_score += 1
                End If
                'large buildings
                If buildings_p2_array(counter1x) = 210 Or buildings_p2_array(counter1x) = 211 Or _
                    buildings_p2_array(counter1x) = 212 Or buildings_p2_array(counter1x) = 213 Or _
                    buildings_p2_array(counter1x) = 220 Or buildings_p2_array(counter1x) = 221 Or _
                    buildings_p2_array(counter1x) = 222 Or buildings_p2_array(counter1x) = 223 Or _
                    buildings_p2_array(counter1x) = 310 Or buildings_p2_array(counter1x) = 311 Or _
                    buildings_p2_array(counter1x) = 312 Or buildings_p2_array(counter1x) = 313 Or _
                    buildings_p2_array(counter1x) = 320 Or buildings_p2_array(counter1x) = 321 Or _
                    buildings_p2_array(counter1x) = 322 Then
                    guild_hall_score += 2
                End If

            Next
        End If

        If current_player = 3 Then
            For counter1x = 0 To 19
                If buildings_p3_array(counter1x) = 110 Or buildings_p3_array(counter1x) = 111 Or _
                    buildings_p3_array(counter1x) = 120 Or buildings_p3_array(counter1x) = 121 Then
                    guild_hall_score += 1
                End If
                'large buildings
                If buildings_p3_array(counter1x) = 210 Or buildings_p3_array(counter1x) = 211 Or _
                    buildings_p3_array(counter1x) = 212 Or buildings_p3_array(counter1x) = 213 Or _
                    buildings_p3_array(counter1x) = 220 Or buildings_p3_array(counter1x) = 221 Or _
                    buildings_p3_array(counter1x) = 222 Or buildings_p3_array(counter1x) = 223 Or _
                    buildings_p3_array(counter1x) = 310 Or buildings_p3_array(counter1x) = 311 Or _
                    buildings_p3_array(counter1x) = 312 Or buildings_p3_array(counter1x) = 313 Or _
                    buildings_p3_array(counter1x) = 320 Or buildings_p3_array(counter1x) = 321 Or _
                    buildings_p3_array(counter1x) = 322 Then
                    guild_hall_score += 2
                End If

            Next
        End If

        If current_player = 4 Then
            For counter1x = 0 To 19
                If buildings_p4_array(counter1x) = 110 Or buildings_p4_array(counter1x) = 111 Or _
                    buildings_p4_array(counter1x) = 120 Or buildings_p4_array(counter1x) = 121 Then
                    guild_hall_score += 1
                End If
                'large buildings
                If buildings_p4_array(counter1x) = 210 Or buildings_p4_array(counter1x) = 211 Or _
                    buildings_p4_array(counter1x) = 212 Or buildings_p4_array(counter1x) = 213 Or _
                    buildings_p4_array(counter1x) = 220 Or buildings_p4_array(counter1x) = 221 Or _
                    buildings_p4_array(counter1x) = 222 Or buildings_p4_array(counter1x) = 223 Or _
                    buildings_p4_array(counter1x) = 310 Or buildings_p4_array(counter1x) = 311 Or _
                    buildings_p4_array(counter1x) = 312 Or buildings_p4_array(counter1x) = 313 Or _
                    buildings_p4_array(counter1x) = 320 Or buildings_p4_array(counter1x) = 321 Or _
                    buildings_p4_array(counter1x) = 322 Then
                    guild_hall_score += 2
                End If

            Next
        End If

        If current_player = 5 Then
            For counter1x = 0 To 19
                If buildings_p5_array(counter1x) = 110 Or buildings_p5_array(counter1x) = 111 Or _
                    buildings_p5_array(counter1x) = 120 Or buildings_p5_array(counter1x) = 121 Then
                    guild_hall_score += 1
                End If
                'large buildings
                If buildings_p5_array(counter1x) = 210 Or buildings_p5_array(counter1x) = 211 Or _
                    buildings_p5_array(counter1x) = 212 Or buildings_p5_array(counter1x) = 213 Or _
                    buildings_p5_array(counter1x) = 220 Or buildings_p5_array(counter1x) = 221 Or _
                    buildings_p5_array(counter1x) = 222 Or buildings_p5_array(counter1x) = 223 Or _
                    buildings_p5_array(counter1x) = 310 Or buildings_p5_array(counter1x) = 311 Or _
                    buildings_p5_array(counter1x) = 312 Or buildings_p5_array(counter1x) = 313 Or _
                    buildings_p5_array(counter1x) = 320 Or buildings_p5_array(counter1x) = 321 Or _
                    buildings_p5_array(counter1x) = 322 Then
                    guild_hall_score += 2
                End If

            Next
        End If


    End Sub
    ''' <summary>
    ''' Maps the current player's plantation count to a score: 9 or fewer gives 4, while 10, 11 and
    ''' 12 give 5, 6 and 7. A count above 12 matches no branch and leaves the score 0, as does a
    ''' current_player outside 1 to 5.
    ''' </summary>
    Sub compute_temporary_residence_score()
        residence_score = 0
        If current_player = 1 Then
            If num_plantations_p1 <= 9 Then
                residence_score += 4
            End If
            If num_plantations_p1 = 10 Then
                residence_score += 5
            End If
            If num_plantations_p1 = 11 Then
                residence_score += 6
            End If
            If num_plantations_p1 = 12 Then
                residence_score += 7
            End If
        End If
        If current_player = 2 Then
            If num_plantations_p2 <= 9 Then
                residence_score += 4
            End If
            If num_plantations_p2 = 10 Then
                residence_score += 5
            End If
            If num_plantations_p2 = 11 Then
                residence_score += 6
            End If
            If num_plantations_p2 = 12 Then
                residence_score += 7
            End If
        End If
        If current_player = 3 Then
            If num_plantations_p3 <= 9 Then
                residence_score += 4
            End If
            If num_plantations_p3 = 10 Then
                residence_score += 5
            End If
            If num_plantations_p3 = 11 Then
                residence_score += 6
            End If
            If num_plantations_p3 = 12 Then
                residence_score += 7
            End If
        End If
        If current_player = 4 Then
            If num_plantations_p4 <= 9 Then
                residence_score += 4
            End If
            If num_plantations_p4 = 10 Then
                residence_score += 5
            End If
            If num_plantations_p4 = 11 Then
                residence_score += 6
            End If
            If num_plantations_p4 = 12 Then
                residence_score += 7
            End If
        End If
        If current_player = 5 Then
            If num_plantations_p5 <= 9 Then
                residence_score += 4
            End If
            If num_plantations_p5 = 10 Then
                residence_score += 5
            End If
            If num_plantations_p5 = 11 Then
                residence_score += 6
            End If
            If num_plantations_p5 = 12 Then
                residence_score += 7
            End If
        End If

    End Sub
    ''' <summary>
    ''' Scores one point per full group of three of the current player's colonists, dropping any
    ''' remainder. counter2x counts up to 3 and resets, while counter3x counts the completed groups.
    ''' With 7 colonists, groups finish at the 3rd and 6th, giving 2.
    ''' </summary>
    Sub compute_temporary_fortress_score()
        fortress_score = 0
        counter2x = 0
        counter3x = 0
        ' colonists_array is indexed directly by current_player. The guard skips the loop when the
        ' count is zero or negative, so the score then stays 0.
        If colonists_array(current_player) > 0 Then
            For counter1x = 1 To colonists_array(current_player)
                counter2x += 1
                If counter2x = 3 Then
                    counter3x += 1
                    counter2x = 0
                End If
            Next
            fortress_score += counter3x
        End If
    End Sub

End Class
