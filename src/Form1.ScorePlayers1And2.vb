' Computes victory points from building slots for players one and two, plus the temporary customs
' house and city hall scores for the current player. Every result goes into a shared form field
' rather than being returned. calculate_score drives the full pass: update_all_colonists, then one
' routine per player, then verification_alerts. Each per-player routine rebuilds its total from
' zero: base points from the leading digit of each of the 20 slot codes, then bonuses that apply
' only when 411, 421, 431, 441 or 451 sits in slots 12 to 19. The counters counter1x, counter2x
' and counter3x and the flags finishedx and found_buildingx are form-level and reused by every
' step, so each step resets them before use.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the current player's vpchips divided by 4, rounded down, to customs_house_score. It
    ''' never clears that field, so the caller must reset it first. counter2x counts chips and wraps
    ''' to 0 on every fourth one, and counter3x counts the wraps. For example, 10 chips wrap at
    ''' chips 4 and 8, which gives 2 and leaves 2 in counter2x, where they are dropped. A chip count
    ''' of zero or less skips the loop, and a current_player outside 1 to 5 adds nothing.
    ''' </summary>
    Public Sub compute_temporary_customs_house_score()

        If current_player = 1 Then
            ' The counters are reset here because other routines in this class leave values in
            ' them.
            counter2x = 0
            counter3x = 0
            If vpchips_p1 > 0 Then
                For counter1x = 1 To vpchips_p1
                    counter2x = counter2x + 1
                    If counter2x = 4 Then
                        counter3x = counter3x + 1
                        counter2x = 0
                    End If
                Next
                ' counter3x now equals vpchips_p1 \ 4, and the remainder left in counter2x is
                ' discarded.
                customs_house_score = customs_house_score + counter3x
            End If
        End If

        ' Same grouping as player 1, reading vpchips_p2.
        If current_player = 2 Then
            counter2x = 0
            counter3x = 0
            If vpchips_p2 > 0 Then
                For counter1x = 1 To vpchips_p2
                    counter2x = counter2x + 1
                    If counter2x = 4 Then
                        counter3x = counter3x + 1
                        counter2x = 0
                    End If
                Next
                customs_house_score = customs_house_score + counter3x
            End If
        End If

        ' Same grouping, reading vpchips_p3.
        If current_player = 3 Then
            counter2x = 0
            counter3x = 0
            If vpchips_p3 > 0 Then
                For counter1x = 1 To vpchips_p3
                    counter2x = counter2x + 1
                    If counter2x = 4 Then
                        counter3x = counter3x + 1
                        counter2x = 0
                    End If
                Next
                customs_house_score = customs_house_score + counter3x
            End If
        End If

        ' Same grouping, reading vpchips_p4.
        If current_player = 4 Then
            counter2x = 0
            counter3x = 0
            If vpchips_p4 > 0 Then
                For counter1x = 1 To vpchips_p4
                    counter2x = counter2x + 1
                    If counter2x = 4 Then
                        counter3x = counter3x + 1
                        counter2x = 0
                    End If
                Next
                customs_house_score = customs_house_score + counter3x
            End If
        End If

        ' The blocks are separate Ifs rather than ElseIf, but at most one matches because each
        ' compares current_player with a different value.
        If current_player = 5 Then
            counter2x = 0
            counter3x = 0
            If vpchips_p5 > 0 Then
                For counter1x = 1 To vpchips_p5
                    counter2x = counter2x + 1
                    If counter2x = 4 Then
                        counter3x = counter3x + 1
                        counter2x = 0
                    End If
                Next
                customs_house_score = customs_house_score + counter3x
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds one point to city_hall_score for each of the current player's slots 0 to 19 whose code
    ''' is in the list. The score is not cleared first, so the caller must reset it before each
    ''' call. A current_player outside 1 to 5 adds nothing.
    ''' </summary>
    Public Sub compute_temporary_city_hall_score()


        If current_player = 1 Then
            For counter1x = 0 To 19
                ' The list holds the codes with leading digit 1 or 2 and second digit 3 to 6,
                ' leading digit 3 and second digit 3 to 5, or leading digit 4 and second digit 1
                ' to 5. Each has last digit 0 or 1, and 361 is added. 360 is not listed, so a slot
                ' holding 360 scores nothing here.
                If buildings_p1_array(counter1x) = 130 Or buildings_p1_array(counter1x) = 131 Or buildings_p1_array(counter1x) = 140 Or buildings_p1_array(counter1x) = 141 Or buildings_p1_array(counter1x) = 150 Or buildings_p1_array(counter1x) = 151 Or buildings_p1_array(counter1x) = 160 Or buildings_p1_array(counter1x) = 161 Or buildings_p1_array(counter1x) = 230 Or buildings_p1_array(counter1x) = 231 Or buildings_p1_array(counter1x) = 240 Or buildings_p1_array(counter1x) = 241 Or buildings_p1_array(counter1x) = 250 Or buildings_p1_array(counter1x) = 251 Or buildings_p1_array(counter1x) = 260 Or buildings_p1_array(counter1x) = 261 Or buildings_p1_array(counter1x) = 330 Or buildings_p1_array(counter1x) = 331 Or buildings_p1_array(counter1x) = 340 Or buildings_p1_array(counter1x) = 341 Or buildings_p1_array(counter1x) = 350 Or buildings_p1_array(counter1x) = 351 Or buildings_p1_array(counter1x) = 410 Or buildings_p1_array(counter1x) = 411 Or buildings_p1_array(counter1x) = 420 Or buildings_p1_array(counter1x) = 421 Or buildings_p1_array(counter1x) = 430 Or buildings_p1_array(counter1x) = 431 Or buildings_p1_array(counter1x) = 440 Or buildings_p1_array(counter1x) = 441 Or buildings_p1_array(counter1x) = 450 Or buildings_p1_array(counter1x) = 451 Or buildings_p1_array(counter1x) = 361 Then
                    city_hall_score = city_hall_score + 1
                End If
            Next
        End If

        ' Same list and scan as player 1, over buildings_p2_array.
        If current_player = 2 Then
            For counter1x = 0 To 19
                If buildings_p2_array(counter1x) = 130 Or buildings_p2_array(counter1x) = 131 Or buildings_p2_array(counter1x) = 140 Or buildings_p2_array(counter1x) = 141 Or buildings_p2_array(counter1x) = 150 Or buildings_p2_array(counter1x) = 151 Or buildings_p2_array(counter1x) = 160 Or buildings_p2_array(counter1x) = 161 Or buildings_p2_array(counter1x) = 230 Or buildings_p2_array(counter1x) = 231 Or buildings_p2_array(counter1x) = 240 Or buildings_p2_array(counter1x) = 241 Or buildings_p2_array(counter1x) = 250 Or buildings_p2_array(counter1x) = 251 Or buildings_p2_array(counter1x) = 260 Or buildings_p2_array(counter1x) = 261 Or buildings_p2_array(counter1x) = 330 Or buildings_p2_array(counter1x) = 331 Or buildings_p2_array(counter1x) = 340 Or buildings_p2_array(counter1x) = 341 Or buildings_p2_array(counter1x) = 350 Or buildings_p2_array(counter1x) = 351 Or buildings_p2_array(counter1x) = 410 Or buildings_p2_array(counter1x) = 411 Or buildings_p2_array(counter1x) = 420 Or buildings_p2_array(counter1x) = 421 Or buildings_p2_array(counter1x) = 430 Or buildings_p2_array(counter1x) = 431 Or buildings_p2_array(counter1x) = 440 Or buildings_p2_array(counter1x) = 441 Or buildings_p2_array(counter1x) = 450 Or buildings_p2_array(counter1x) = 451 Or buildings_p2_array(counter1x) = 361 Then
                    city_hall_score = city_hall_score + 1
                End If
            Next
        End If

        ' Same list and scan, over buildings_p3_array.
        If current_player = 3 Then
            For counter1x = 0 To 19
                If buildings_p3_array(counter1x) = 130 Or buildings_p3_array(counter1x) = 131 Or buildings_p3_array(counter1x) = 140 Or buildings_p3_array(counter1x) = 141 Or buildings_p3_array(counter1x) = 150 Or buildings_p3_array(counter1x) = 151 Or buildings_p3_array(counter1x) = 160 Or buildings_p3_array(counter1x) = 161 Or buildings_p3_array(counter1x) = 230 Or buildings_p3_array(counter1x) = 231 Or buildings_p3_array(counter1x) = 240 Or buildings_p3_array(counter1x) = 241 Or buildings_p3_array(counter1x) = 250 Or buildings_p3_array(counter1x) = 251 Or buildings_p3_array(counter1x) = 260 Or buildings_p3_array(counter1x) = 261 Or buildings_p3_array(counter1x) = 330 Or buildings_p3_array(counter1x) = 331 Or buildings_p3_array(counter1x) = 340 Or buildings_p3_array(counter1x) = 341 Or buildings_p3_array(counter1x) = 350 Or buildings_p3_array(counter1x) = 351 Or buildings_p3_array(counter1x) = 410 Or buildings_p3_array(counter1x) = 411 Or buildings_p3_array(counter1x) = 420 Or buildings_p3_array(counter1x) = 421 Or buildings_p3_array(counter1x) = 430 Or buildings_p3_array(counter1x) = 431 Or buildings_p3_array(counter1x) = 440 Or buildings_p3_array(counter1x) = 441 Or buildings_p3_array(counter1x) = 450 Or buildings_p3_array(counter1x) = 451 Or buildings_p3_array(counter1x) = 361 Then
                    city_hall_score = city_hall_score + 1
                End If
            Next
        End If

        ' Same list and scan, over buildings_p4_array.
        If current_player = 4 Then
            For counter1x = 0 To 19
                If buildings_p4_array(counter1x) = 130 Or buildings_p4_array(counter1x) = 131 Or buildings_p4_array(counter1x) = 140 Or buildings_p4_array(counter1x) = 141 Or buildings_p4_array(counter1x) = 150 Or buildings_p4_array(counter1x) = 151 Or buildings_p4_array(counter1x) = 160 Or buildings_p4_array(counter1x) = 161 Or buildings_p4_array(counter1x) = 230 Or buildings_p4_array(counter1x) = 231 Or buildings_p4_array(counter1x) = 240 Or buildings_p4_array(counter1x) = 241 Or buildings_p4_array(counter1x) = 250 Or buildings_p4_array(counter1x) = 251 Or buildings_p4_array(counter1x) = 260 Or buildings_p4_array(counter1x) = 261 Or buildings_p4_array(counter1x) = 330 Or buildings_p4_array(counter1x) = 331 Or buildings_p4_array(counter1x) = 340 Or buildings_p4_array(counter1x) = 341 Or buildings_p4_array(counter1x) = 350 Or buildings_p4_array(counter1x) = 351 Or buildings_p4_array(counter1x) = 410 Or buildings_p4_array(counter1x) = 411 Or buildings_p4_array(counter1x) = 420 Or buildings_p4_array(counter1x) = 421 Or buildings_p4_array(counter1x) = 430 Or buildings_p4_array(counter1x) = 431 Or buildings_p4_array(counter1x) = 440 Or buildings_p4_array(counter1x) = 441 Or buildings_p4_array(counter1x) = 450 Or buildings_p4_array(counter1x) = 451 Or buildings_p4_array(counter1x) = 361 Then
                    city_hall_score = city_hall_score + 1
                End If
            Next
        End If


        ' Same list and scan, over buildings_p5_array.
        If current_player = 5 Then
            For counter1x = 0 To 19
                If buildings_p5_array(counter1x) = 130 Or buildings_p5_array(counter1x) = 131 Or buildings_p5_array(counter1x) = 140 Or buildings_p5_array(counter1x) = 141 Or buildings_p5_array(counter1x) = 150 Or buildings_p5_array(counter1x) = 151 Or buildings_p5_array(counter1x) = 160 Or buildings_p5_array(counter1x) = 161 Or buildings_p5_array(counter1x) = 230 Or buildings_p5_array(counter1x) = 231 Or buildings_p5_array(counter1x) = 240 Or buildings_p5_array(counter1x) = 241 Or buildings_p5_array(counter1x) = 250 Or buildings_p5_array(counter1x) = 251 Or buildings_p5_array(counter1x) = 260 Or buildings_p5_array(counter1x) = 261 Or buildings_p5_array(counter1x) = 330 Or buildings_p5_array(counter1x) = 331 Or buildings_p5_array(counter1x) = 340 Or buildings_p5_array(counter1x) = 341 Or buildings_p5_array(counter1x) = 350 Or buildings_p5_array(counter1x) = 351 Or buildings_p5_array(counter1x) = 410 Or buildings_p5_array(counter1x) = 411 Or buildings_p5_array(counter1x) = 420 Or buildings_p5_array(counter1x) = 421 Or buildings_p5_array(counter1x) = 430 Or buildings_p5_array(counter1x) = 431 Or buildings_p5_array(counter1x) = 440 Or buildings_p5_array(counter1x) = 441 Or buildings_p5_array(counter1x) = 450 Or buildings_p5_array(counter1x) = 451 Or buildings_p5_array(counter1x) = 361 Then
                    city_hall_score = city_hall_score + 1
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds every player's building total in a fixed order. Each per-player routine sets its
    ''' own total to zero first, so this can be called repeatedly without clearing anything
    ''' beforehand.
    ''' </summary>
    Public Sub calculate_score()

        ' This runs before any per-player routine, so whatever it changes is in place when those
        ' routines read colonists_array for the 431 bonus.
        update_all_colonists()

        calculate_score_p1()
        calculate_score_p2()
        calculate_score_p3()
        calculate_score_p4()
        calculate_score_p5()

        ' This runs only after all five per-player routines have rebuilt their totals.
        verification_alerts()
    End Sub

    ''' <summary>
    ''' Sets vp_buildings_p1 to base points plus bonuses. Each bonus depends on finding one code in
    ''' slots 12 to 19. Every search stops at the first match, so a duplicate bonus code triggers
    ''' its bonus once. The same code in slots 0 to 11 triggers nothing.
    ''' </summary>
    Public Sub calculate_score_p1()

        'first loop buildings
        vp_buildings_p1 = 0
        For counter1x = 0 To 19
            ' Str puts a leading space before a non-negative number, so index 1 is the first
            ' digit. 230 becomes " 230" and adds 2. 0 becomes " 0" and adds nothing, since only 1
            ' to 4 are matched. For codes 100 to 499 the points equal the hundreds digit, so a
            ' bonus code such as 411 also earns 4 base points here.
            tempstring = Str(buildings_p1_array(counter1x))
            If tempstring(1) = "1" Then
                vp_buildings_p1 = vp_buildings_p1 + 1
            End If
            If tempstring(1) = "2" Then
                vp_buildings_p1 = vp_buildings_p1 + 2
            End If
            If tempstring(1) = "3" Then
                vp_buildings_p1 = vp_buildings_p1 + 3
            End If
            If tempstring(1) = "4" Then
                vp_buildings_p1 = vp_buildings_p1 + 4
            End If
        Next

        'guild hall
        finishedx = False
        ' The flags are reset along with counter1x because a previous search may have left them
        ' True. A stale finishedx would skip the loop, and a stale found_buildingx would grant a
        ' bonus that was never found.
        counter1x = 12
        found_buildingx = False
        ' Slots 12 to 19 are searched for 411. When counter1x reaches 20 the loop ends
        ' without reading that slot, and found_buildingx stays False.
        Do While finishedx = False And counter1x <> 20
            If buildings_p1_array(counter1x) = 411 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        ' Each slot in 0 to 19 earns 1 point for 110, 111, 120 or 121 and 2 points for a code in
        ' the second list. No code is in both lists, so a slot adds at most 2. For example, slots
        ' holding 110, 212 and 320 add 1 + 2 + 2 = 5. The For loop reuses counter1x from 0,
        ' overwriting the slot index where the search stopped.
        If found_buildingx = True Then
            For counter1x = 0 To 19
                If buildings_p1_array(counter1x) = 110 Or buildings_p1_array(counter1x) = 111 Or buildings_p1_array(counter1x) = 120 Or buildings_p1_array(counter1x) = 121 Then
                    vp_buildings_p1 = vp_buildings_p1 + 1
                End If
                If buildings_p1_array(counter1x) = 210 Or buildings_p1_array(counter1x) = 211 Or buildings_p1_array(counter1x) = 212 Or buildings_p1_array(counter1x) = 213 Or buildings_p1_array(counter1x) = 220 Or buildings_p1_array(counter1x) = 221 Or buildings_p1_array(counter1x) = 222 Or buildings_p1_array(counter1x) = 223 Or buildings_p1_array(counter1x) = 310 Or buildings_p1_array(counter1x) = 311 Or buildings_p1_array(counter1x) = 312 Or buildings_p1_array(counter1x) = 313 Or buildings_p1_array(counter1x) = 320 Or buildings_p1_array(counter1x) = 321 Or buildings_p1_array(counter1x) = 322 Then
                    vp_buildings_p1 = vp_buildings_p1 + 2
                End If
            Next
        End If

        finishedx = False
        counter1x = 12
        found_buildingx = False
        ' Slots 12 to 19 are searched for 421. Only the code ending in 1 sets the flag, so 420 in
        ' a slot gives no bonus.
        Do While finishedx = False And counter1x <> 20
            If buildings_p1_array(counter1x) = 421 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            ' These four Ifs cover disjoint counts. Any count up to 9, including zero or a
            ' negative value, adds 4, and 11 plantations adds 6. A count above 12 matches none of
            ' them and adds nothing.
            If num_plantations_p1 <= 9 Then vp_buildings_p1 = vp_buildings_p1 + 4
            If num_plantations_p1 = 10 Then vp_buildings_p1 = vp_buildings_p1 + 5
            If num_plantations_p1 = 11 Then vp_buildings_p1 = vp_buildings_p1 + 6
            If num_plantations_p1 = 12 Then vp_buildings_p1 = vp_buildings_p1 + 7
        End If

        finishedx = False
        counter1x = 12
        found_buildingx = False
        ' Same slot 12 to 19 search, this time for 431; 430 does not set the flag.
        Do While finishedx = False And counter1x <> 20
            If buildings_p1_array(counter1x) = 431 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        ' Adds colonists_array(1) divided by 3, rounded down, using the same wrap counting as the
        ' customs house but with a group size of 3. For example, 7 colonists wrap at 3 and 6,
        ' which adds 2 and drops the remaining 1. A count of zero or less adds nothing.
        If found_buildingx = True Then
            counter2x = 0
            counter3x = 0
            If colonists_array(1) > 0 Then
                For counter1x = 1 To colonists_array(1)
                    counter2x = counter2x + 1
                    If counter2x = 3 Then
                        counter3x = counter3x + 1
                        counter2x = 0
                    End If
                Next
                vp_buildings_p1 = vp_buildings_p1 + counter3x
            Else
            End If
        End If

        'customs house
        finishedx = False
        counter1x = 12
        found_buildingx = False
        ' Same slot 12 to 19 search for 441.
        Do While finishedx = False And counter1x <> 20
            If buildings_p1_array(counter1x) = 441 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        ' Uses the same vpchips_p1 \ 4 grouping as compute_temporary_customs_house_score, but adds
        ' the result to vp_buildings_p1 instead of customs_house_score. For example, 13 chips add
        ' 3.
        If found_buildingx = True Then
            counter2x = 0
            counter3x = 0
            If vpchips_p1 > 0 Then
                For counter1x = 1 To vpchips_p1
                    counter2x = counter2x + 1
                    If counter2x = 4 Then
                        counter3x = counter3x + 1
                        counter2x = 0
                    End If
                Next
                vp_buildings_p1 = vp_buildings_p1 + counter3x
            Else
            End If
        End If

        'city hall
        finishedx = False
        counter1x = 12
        found_buildingx = False
        ' Same slot 12 to 19 search for 451.
        Do While finishedx = False And counter1x <> 20
            If buildings_p1_array(counter1x) = 451 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        ' Uses the same code list as compute_temporary_city_hall_score. 451 is in the list, so the
        ' slot that triggered the bonus also counts itself. For example, slots holding 451, 130
        ' and 240 add 3 on top of their base points.
        If found_buildingx = True Then
            ' Slots 0 to 19 are scanned, adding one point for each slot whose code is in this
            ' list.
            For counter1x = 0 To 19
                If buildings_p1_array(counter1x) = 130 Or buildings_p1_array(counter1x) = 131 Or buildings_p1_array(counter1x) = 140 Or buildings_p1_array(counter1x) = 141 Or buildings_p1_array(counter1x) = 150 Or buildings_p1_array(counter1x) = 151 Or buildings_p1_array(counter1x) = 160 Or buildings_p1_array(counter1x) = 161 Or buildings_p1_array(counter1x) = 230 Or buildings_p1_array(counter1x) = 231 Or buildings_p1_array(counter1x) = 240 Or buildings_p1_array(counter1x) = 241 Or buildings_p1_array(counter1x) = 250 Or buildings_p1_array(counter1x) = 251 Or buildings_p1_array(counter1x) = 260 Or buildings_p1_array(counter1x) = 261 Or buildings_p1_array(counter1x) = 330 Or buildings_p1_array(counter1x) = 331 Or buildings_p1_array(counter1x) = 340 Or buildings_p1_array(counter1x) = 341 Or buildings_p1_array(counter1x) = 350 Or buildings_p1_array(counter1x) = 351 Or buildings_p1_array(counter1x) = 410 Or buildings_p1_array(counter1x) = 411 Or buildings_p1_array(counter1x) = 420 Or buildings_p1_array(counter1x) = 421 Or buildings_p1_array(counter1x) = 430 Or buildings_p1_array(counter1x) = 431 Or buildings_p1_array(counter1x) = 440 Or buildings_p1_array(counter1x) = 441 Or buildings_p1_array(counter1x) = 450 Or buildings_p1_array(counter1x) = 451 Or buildings_p1_array(counter1x) = 361 Then
                    vp_buildings_p1 = vp_buildings_p1 + 1
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Mirrors calculate_score_p1 step for step, reading buildings_p2_array, num_plantations_p2,
    ''' colonists_array(2) and vpchips_p2 and writing vp_buildings_p2. A scoring change made in one
    ''' routine has to be repeated in the other to keep the players consistent.
    ''' </summary>
    Public Sub calculate_score_p2()

        'first loop buildings
        vp_buildings_p2 = 0
        For counter1x = 0 To 19
            ' Base points come from the first digit after Str's leading space, as for player 1.
            tempstring = Str(buildings_p2_array(counter1x))
            If tempstring(1) = "1" Then
                vp_buildings_p2 = vp_buildings_p2 + 1
            End If
            If tempstring(1) = "2" Then
                vp_buildings_p2 = vp_buildings_p2 + 2
            End If
            If tempstring(1) = "3" Then
                vp_buildings_p2 = vp_buildings_p2 + 3
            End If
            If tempstring(1) = "4" Then
                vp_buildings_p2 = vp_buildings_p2 + 4
            End If
        Next

        'guild hall
        finishedx = False
        counter1x = 12
        found_buildingx = False
        ' Searches slots 12 to 19 for 411; reaching 20 ends the loop with found_buildingx still
        ' False.
        Do While finishedx = False And counter1x <> 20
            If buildings_p2_array(counter1x) = 411 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            For counter1x = 0 To 19
                ' Same guild hall lists as player 1: 1 point for the first four codes, 2 for each
                ' code in the second list.
                If buildings_p2_array(counter1x) = 110 Or buildings_p2_array(counter1x) = 111 Or buildings_p2_array(counter1x) = 120 Or buildings_p2_array(counter1x) = 121 Then
                    vp_buildings_p2 = vp_buildings_p2 + 1
                End If
                If buildings_p2_array(counter1x) = 210 Or buildings_p2_array(counter1x) = 211 Or buildings_p2_array(counter1x) = 212 Or buildings_p2_array(counter1x) = 213 Or buildings_p2_array(counter1x) = 220 Or buildings_p2_array(counter1x) = 221 Or buildings_p2_array(counter1x) = 222 Or buildings_p2_array(counter1x) = 223 Or buildings_p2_array(counter1x) = 310 Or buildings_p2_array(counter1x) = 311 Or buildings_p2_array(counter1x) = 312 Or buildings_p2_array(counter1x) = 313 Or buildings_p2_array(counter1x) = 320 Or buildings_p2_array(counter1x) = 321 Or buildings_p2_array(counter1x) = 322 Then
                    vp_buildings_p2 = vp_buildings_p2 + 2
                End If
            Next
        End If

        finishedx = False
        counter1x = 12
        found_buildingx = False
        ' Only 421 sets the flag here, so 420 in a slot gives no plantation bonus.
        Do While finishedx = False And counter1x <> 20
            If buildings_p2_array(counter1x) = 421 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            ' Up to 9 plantations adds 4, then one more point for each plantation up to 12, which
            ' adds 7. Counts above 12 add nothing.
            If num_plantations_p2 <= 9 Then vp_buildings_p2 = vp_buildings_p2 + 4
            If num_plantations_p2 = 10 Then vp_buildings_p2 = vp_buildings_p2 + 5
            If num_plantations_p2 = 11 Then vp_buildings_p2 = vp_buildings_p2 + 6
            If num_plantations_p2 = 12 Then vp_buildings_p2 = vp_buildings_p2 + 7
        End If

        finishedx = False
        counter1x = 12
        found_buildingx = False
        ' Searches slots 12 to 19 for 431.
        Do While finishedx = False And counter1x <> 20
            If buildings_p2_array(counter1x) = 431 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            counter2x = 0
            counter3x = 0
            ' Reads player 2's entry, colonists_array(2). Every 3 colonists add 1 point, so 8
            ' colonists add 2.
            If colonists_array(2) > 0 Then
                For counter1x = 1 To colonists_array(2)
                    counter2x = counter2x + 1
                    If counter2x = 3 Then
                        counter3x = counter3x + 1
                        counter2x = 0
                    End If
                Next
                vp_buildings_p2 = vp_buildings_p2 + counter3x
            Else
            End If
        End If

        'customs house
        finishedx = False
        counter1x = 12
        found_buildingx = False
        ' Searches slots 12 to 19 for 441.
        Do While finishedx = False And counter1x <> 20
            If buildings_p2_array(counter1x) = 441 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            counter2x = 0
            counter3x = 0
            ' Every 4 of vpchips_p2 add 1 point; a count of zero or less adds nothing.
            If vpchips_p2 > 0 Then
                For counter1x = 1 To vpchips_p2
                    counter2x = counter2x + 1
                    If counter2x = 4 Then
                        counter3x = counter3x + 1
                        counter2x = 0
                    End If
                Next
                vp_buildings_p2 = vp_buildings_p2 + counter3x
            Else
            End If
        End If

        'city hall
        finishedx = False
        counter1x = 12
        found_buildingx = False
        ' Searches slots 12 to 19 for 451.
        Do While finishedx = False And counter1x <> 20
            If buildings_p2_array(counter1x) = 451 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            ' Adds one point per slot whose code is in the city hall list, 451 itself included.
            For counter1x = 0 To 19
                If buildings_p2_array(counter1x) = 130 Or buildings_p2_array(counter1x) = 131 Or buildings_p2_array(counter1x) = 140 Or buildings_p2_array(counter1x) = 141 Or buildings_p2_array(counter1x) = 150 Or buildings_p2_array(counter1x) = 151 Or buildings_p2_array(counter1x) = 160 Or buildings_p2_array(counter1x) = 161 Or buildings_p2_array(counter1x) = 230 Or buildings_p2_array(counter1x) = 231 Or buildings_p2_array(counter1x) = 240 Or buildings_p2_array(counter1x) = 241 Or buildings_p2_array(counter1x) = 250 Or buildings_p2_array(counter1x) = 251 Or buildings_p2_array(counter1x) = 260 Or buildings_p2_array(counter1x) = 261 Or buildings_p2_array(counter1x) = 330 Or buildings_p2_array(counter1x) = 331 Or buildings_p2_array(counter1x) = 340 Or buildings_p2_array(counter1x) = 341 Or buildings_p2_array(counter1x) = 350 Or buildings_p2_array(counter1x) = 351 Or buildings_p2_array(counter1x) = 410 Or buildings_p2_array(counter1x) = 411 Or buildings_p2_array(counter1x) = 420 Or buildings_p2_array(counter1x) = 421 Or buildings_p2_array(counter1x) = 430 Or buildings_p2_array(counter1x) = 431 Or buildings_p2_array(counter1x) = 440 Or buildings_p2_array(counter1x) = 441 Or buildings_p2_array(counter1x) = 450 Or buildings_p2_array(counter1x) = 451 Or buildings_p2_array(counter1x) = 361 Then
                    vp_buildings_p2 = vp_buildings_p2 + 1
                End If
            Next
        End If

    End Sub

End Class
