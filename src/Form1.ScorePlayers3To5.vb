' Recomputes the building victory-point totals vp_buildings_p3, vp_buildings_p4 and
' vp_buildings_p5 from each player's 20-slot building array, and refreshes the summary window
' markers and the p1 to p5 strings for the current player, role chooser and governor. Each scoring
' method first adds a base value taken from the first digit of every slot's code. It then runs
' five searches of slots 12 to 19 for fixed codes, and each code found unlocks one bonus rule. The
' scoring methods share the fields counter1x, counter2x, counter3x, finishedx, found_buildingx and
' tempstring, so every section sets them again before it uses them.
Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Microsoft.Win32
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds vp_buildings_p3 from zero on every call, so calling it again after the buildings
    ''' change gives a fresh total instead of adding to the old one. buildings_p3_array must hold at
    ''' least 20 elements, because every scan reads indices 0 to 19.
    ''' </summary>
    Public Sub calculate_score_p3()
        vp_buildings_p3 = 0

        ' counter1x is a shared field rather than a local, so each loop in this method has to set
        ' its starting value itself.
        counter1x = 0
        Do
            ' Str puts a leading space in front of a non-negative number, so index 1 holds the
            ' first digit: 231 becomes " 231" and adds 2, and an empty slot holding 0 becomes " 0"
            ' and adds nothing.
            tempstring = Str(buildings_p3_array(counter1x))
            ' Only first digits 1 to 4 score. Any other first digit, including the 0 of an empty
            ' slot, leaves the total unchanged. The four tests compare the same character, so at
            ' most one of them can match.
            If tempstring(1) = "1" Then
                vp_buildings_p3 = vp_buildings_p3 + 1
            End If
            If tempstring(1) = "2" Then
                vp_buildings_p3 = vp_buildings_p3 + 2
            End If
            If tempstring(1) = "3" Then
                vp_buildings_p3 = vp_buildings_p3 + 3
            End If
            If tempstring(1) = "4" Then
                vp_buildings_p3 = vp_buildings_p3 + 4
            End If
            counter1x = counter1x + 1
        Loop Until (counter1x = 20)

        ' Each bonus search uses the same pattern: finishedx ends the loop at the first match and
        ' found_buildingx records whether the code was seen. found_buildingx is a Boolean, so a
        ' second copy of the code in slots 12 to 19 does not grant the bonus twice. The base loop
        ' above still scores each copy.
        finishedx = False
        counter1x = 12
        found_buildingx = False
        ' This search stops when counter1x reaches 20, so 411 is recognised in slots 12 to
        ' 19, the same range as the other bonus searches.
        Do Until finishedx = True Or counter1x = 20
            If buildings_p3_array(counter1x) = 411 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            ' Scans all 20 slots, not just 12 to 19. It adds 1 for each slot holding one of the
            ' four codes in the first test and 2 for each code in the second list. Example: slots
            ' holding 110, 111 and 312 add 1 + 1 + 2 = 4 on top of the base score. The 411 slot
            ' itself matches neither list.
            counter1x = 0
            Do
                If buildings_p3_array(counter1x) = 110 Or buildings_p3_array(counter1x) = 111 Or buildings_p3_array(counter1x) = 120 Or buildings_p3_array(counter1x) = 121 Then
                    vp_buildings_p3 = vp_buildings_p3 + 1
                End If
                If buildings_p3_array(counter1x) = 210 Or buildings_p3_array(counter1x) = 211 Or buildings_p3_array(counter1x) = 212 Or buildings_p3_array(counter1x) = 213 Or buildings_p3_array(counter1x) = 220 Or buildings_p3_array(counter1x) = 221 Or buildings_p3_array(counter1x) = 222 Or buildings_p3_array(counter1x) = 223 Or buildings_p3_array(counter1x) = 310 Or buildings_p3_array(counter1x) = 311 Or buildings_p3_array(counter1x) = 312 Or buildings_p3_array(counter1x) = 313 Or buildings_p3_array(counter1x) = 320 Or buildings_p3_array(counter1x) = 321 Or buildings_p3_array(counter1x) = 322 Then
                    vp_buildings_p3 = vp_buildings_p3 + 2
                End If
                counter1x = counter1x + 1
            Loop Until counter1x = 20
        End If


        ' counter1x must go back to 12 here. Both the 411 search and its slot scan leave it at 20,
        ' and without the reset this search would end at once and never see a 421.
        finishedx = False
        counter1x = 12
        found_buildingx = False
        ' Bonus search for 421, over slots 12 to 19. When 421 is
        ' absent, counter1x ends at 20 and nothing is added.
        Do Until finishedx = True Or counter1x = 20
            If buildings_p3_array(counter1x) = 421 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            ' The bonus depends on num_plantations_p3. Any value below 10, including 0, adds 4,
            ' and 10, 11 and 12 add 5, 6 and 7. Example: 11 plantations gives +6. A count above 12
            ' matches none of the tests and adds nothing.
            If num_plantations_p3 <  10 Then
                vp_buildings_p3 = vp_buildings_p3 + 4
            End If
            If num_plantations_p3 = 10 Then
                vp_buildings_p3 = vp_buildings_p3 + 5
            End If
            If num_plantations_p3 = 11 Then
                vp_buildings_p3 = vp_buildings_p3 + 6
            End If
            If num_plantations_p3 = 12 Then
                vp_buildings_p3 = vp_buildings_p3 + 7
            End If
        End If

        finishedx = False
        counter1x = 12
        found_buildingx = False
        Do Until finishedx = True Or counter1x = 20
            If buildings_p3_array(counter1x) = 431 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            ' counter2x counts colonists up to 3 and then resets, while counter3x counts each
            ' completed group. The result is colonists_array(3) divided by 3 with the remainder
            ' dropped. Example: 8 colonists run the loop 8 times and complete groups at 3 and 6,
            ' so counter3x is 2 and 2 colonists are left over.
            counter2x = 0
            counter3x = 0
            ' With a count of zero or below, the Else branch is empty, so no bonus is added. The
            ' For loop would not run for these values either.
            If colonists_array(3) > 0 Then
                ' The For loop reuses counter1x as its loop variable and leaves it at
                ' colonists_array(3) + 1. The next search therefore has to set counter1x back to
                ' 12 before it scans.
                For counter1x = 1 To colonists_array(3)
                    counter2x = counter2x + 1
                    If counter2x = 3 Then
                        counter3x = counter3x + 1
                        counter2x = 0
                    End If
                Next counter1x
                vp_buildings_p3 = vp_buildings_p3 + counter3x
            Else


            End If
        End If

        ' The reset matters most here. After the For loop above, counter1x may already be past 20,
        ' and the search only stops when counter1x equals 20 exactly. Without the reset it would
        ' not stop after slot 19.
        finishedx = False
        counter1x = 12
        found_buildingx = False
        Do Until finishedx = True Or counter1x = 20
            If buildings_p3_array(counter1x) = 441 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            ' Same grouping as the colonist bonus, but in fours: the bonus is vpchips_p3 divided
            ' by 4 with the remainder dropped. Example: 9 chips give counter3x = 2, and 3 chips
            ' give 0 because no group of four is completed.
            counter2x = 0
            counter3x = 0
            If vpchips_p3 > 0 Then
                For counter1x = 1 To vpchips_p3
                    counter2x = counter2x + 1
                    If counter2x = 4 Then
                        counter3x = counter3x + 1
                        counter2x = 0
                    End If
                Next counter1x
                vp_buildings_p3 = vp_buildings_p3 + counter3x
            Else


            End If
        End If

        finishedx = False
        counter1x = 12
        found_buildingx = False
        Do Until finishedx = True Or counter1x = 20
            If buildings_p3_array(counter1x) = 451 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            ' Like the 411 scan, this one covers all 20 slots, so codes in slots 16 to 19 also
            ' earn the 451 bonus.
            counter1x = 0
            Do
                ' Adds 1 for each slot whose code is in this list. The list holds the codes ending
                ' in 0 or 1 from the 13x to 16x, 23x to 26x, 33x to 35x and 41x to 45x groups,
                ' plus 361. The 451 that unlocked the bonus is in the list and counts toward it.
                ' Example: slots holding 130, 241, 411 and 451 add 4.
                If buildings_p3_array(counter1x) = 130 Or buildings_p3_array(counter1x) = 131 Or buildings_p3_array(counter1x) = 140 Or buildings_p3_array(counter1x) = 141 Or buildings_p3_array(counter1x) = 150 Or buildings_p3_array(counter1x) = 151 Or buildings_p3_array(counter1x) = 160 Or buildings_p3_array(counter1x) = 161 Or buildings_p3_array(counter1x) = 230 Or buildings_p3_array(counter1x) = 231 Or buildings_p3_array(counter1x) = 240 Or buildings_p3_array(counter1x) = 241 Or buildings_p3_array(counter1x) = 250 Or buildings_p3_array(counter1x) = 251 Or buildings_p3_array(counter1x) = 260 Or buildings_p3_array(counter1x) = 261 Or buildings_p3_array(counter1x) = 330 Or buildings_p3_array(counter1x) = 331 Or buildings_p3_array(counter1x) = 340 Or buildings_p3_array(counter1x) = 341 Or buildings_p3_array(counter1x) = 350 Or buildings_p3_array(counter1x) = 351 Or buildings_p3_array(counter1x) = 410 Or buildings_p3_array(counter1x) = 411 Or buildings_p3_array(counter1x) = 420 Or buildings_p3_array(counter1x) = 421 Or buildings_p3_array(counter1x) = 430 Or buildings_p3_array(counter1x) = 431 Or buildings_p3_array(counter1x) = 440 Or buildings_p3_array(counter1x) = 441 Or buildings_p3_array(counter1x) = 450 Or buildings_p3_array(counter1x) = 451 Or buildings_p3_array(counter1x) = 361 Then
                    vp_buildings_p3 = vp_buildings_p3 + 1
                End If
                counter1x = counter1x + 1
            Loop Until counter1x = 20
        End If
    End Sub
    ''' <summary>
    ''' Scores the same way as calculate_score_p3, using buildings_p4_array, num_plantations_p4,
    ''' colonists_array(4) and vpchips_p4, and leaves the result in vp_buildings_p4. It shares the
    ''' same counter and flag fields, so the resets before each search are needed for the same
    ''' reasons.
    ''' </summary>
    Public Sub calculate_score_p4()
        vp_buildings_p4 = 0

        counter1x = 0
        Do
            ' Str adds a leading space again: a code such as 322 becomes " 322" and index 1 yields
            ' the digit 3, so this slot adds 3.
            tempstring = Str(buildings_p4_array(counter1x))
            If tempstring(1) = "1" Then
                vp_buildings_p4 = vp_buildings_p4 + 1
            End If
            If tempstring(1) = "2" Then
                vp_buildings_p4 = vp_buildings_p4 + 2
            End If
            If tempstring(1) = "3" Then
                vp_buildings_p4 = vp_buildings_p4 + 3
            End If
            If tempstring(1) = "4" Then
                vp_buildings_p4 = vp_buildings_p4 + 4
            End If
            counter1x = counter1x + 1
        Loop Until (counter1x = 20)

        ' A 411 found only in slots 0 to 11 unlocks nothing here, although the base loop has
        ' already given it its first-digit points.
        finishedx = False
        counter1x = 12
        found_buildingx = False
        Do Until finishedx = True Or counter1x = 20
            If buildings_p4_array(counter1x) = 411 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            ' Both lists are checked for every slot. No code is in both lists, so each slot adds
            ' at most 2 here.
            counter1x = 0
            Do
                If buildings_p4_array(counter1x) = 110 Or buildings_p4_array(counter1x) = 111 Or buildings_p4_array(counter1x) = 120 Or buildings_p4_array(counter1x) = 121 Then
                    vp_buildings_p4 = vp_buildings_p4 + 1
                End If
                If buildings_p4_array(counter1x) = 210 Or buildings_p4_array(counter1x) = 211 Or buildings_p4_array(counter1x) = 212 Or buildings_p4_array(counter1x) = 213 Or buildings_p4_array(counter1x) = 220 Or buildings_p4_array(counter1x) = 221 Or buildings_p4_array(counter1x) = 222 Or buildings_p4_array(counter1x) = 223 Or buildings_p4_array(counter1x) = 310 Or buildings_p4_array(counter1x) = 311 Or buildings_p4_array(counter1x) = 312 Or buildings_p4_array(counter1x) = 313 Or buildings_p4_array(counter1x) = 320 Or buildings_p4_array(counter1x) = 321 Or buildings_p4_array(counter1x) = 322 Then
                    vp_buildings_p4 = vp_buildings_p4 + 2
                End If
                counter1x = counter1x + 1
            Loop Until counter1x = 20
        End If


        finishedx = False
        counter1x = 12
        found_buildingx = False
        Do Until finishedx = True Or counter1x = 20
            If buildings_p4_array(counter1x) = 421 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            ' Example: with num_plantations_p4 = 12 the last test adds 7, and with 9 the first
            ' test adds 4. Only one of these tests can be true for a given count.
            If num_plantations_p4 <  10 Then
                vp_buildings_p4 = vp_buildings_p4 + 4
            End If
            If num_plantations_p4 = 10 Then
                vp_buildings_p4 = vp_buildings_p4 + 5
            End If
            If num_plantations_p4 = 11 Then
                vp_buildings_p4 = vp_buildings_p4 + 6
            End If
            If num_plantations_p4 = 12 Then
                vp_buildings_p4 = vp_buildings_p4 + 7
            End If
        End If

        finishedx = False
        counter1x = 12
        found_buildingx = False
        ' The colonist bonus that follows this search reads colonists_array(4), the entry for this
        ' player.
        Do Until finishedx = True Or counter1x = 20
            If buildings_p4_array(counter1x) = 431 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            ' Integer division by 3 done by counting. Example: 5 colonists in colonists_array(4)
            ' leave counter3x at 1, and 6 leave it at 2.
            counter2x = 0
            counter3x = 0
            If colonists_array(4) > 0 Then
                For counter1x = 1 To colonists_array(4)
                    counter2x = counter2x + 1
                    If counter2x = 3 Then
                        counter3x = counter3x + 1
                        counter2x = 0
                    End If
                Next counter1x
                vp_buildings_p4 = vp_buildings_p4 + counter3x
            Else


            End If
        End If

        finishedx = False
        counter1x = 12
        found_buildingx = False
        Do Until finishedx = True Or counter1x = 20
            If buildings_p4_array(counter1x) = 441 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            counter2x = 0
            counter3x = 0
            ' vpchips_p4 is counted in groups of four. Example: 12 chips give 3 and 11 chips give
            ' 2.
            If vpchips_p4 > 0 Then
                For counter1x = 1 To vpchips_p4
                    counter2x = counter2x + 1
                    If counter2x = 4 Then
                        counter3x = counter3x + 1
                        counter2x = 0
                    End If
                Next counter1x
                vp_buildings_p4 = vp_buildings_p4 + counter3x
            Else


            End If
        End If

        finishedx = False
        counter1x = 12
        found_buildingx = False
        Do Until finishedx = True Or counter1x = 20
            If buildings_p4_array(counter1x) = 451 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            ' Every slot from 0 to 19 is checked against the list, so this bonus can reach 20 if
            ' every slot holds a listed code.
            counter1x = 0
            Do
                If buildings_p4_array(counter1x) = 130 Or buildings_p4_array(counter1x) = 131 Or buildings_p4_array(counter1x) = 140 Or buildings_p4_array(counter1x) = 141 Or buildings_p4_array(counter1x) = 150 Or buildings_p4_array(counter1x) = 151 Or buildings_p4_array(counter1x) = 160 Or buildings_p4_array(counter1x) = 161 Or buildings_p4_array(counter1x) = 230 Or buildings_p4_array(counter1x) = 231 Or buildings_p4_array(counter1x) = 240 Or buildings_p4_array(counter1x) = 241 Or buildings_p4_array(counter1x) = 250 Or buildings_p4_array(counter1x) = 251 Or buildings_p4_array(counter1x) = 260 Or buildings_p4_array(counter1x) = 261 Or buildings_p4_array(counter1x) = 330 Or buildings_p4_array(counter1x) = 331 Or buildings_p4_array(counter1x) = 340 Or buildings_p4_array(counter1x) = 341 Or buildings_p4_array(counter1x) = 350 Or buildings_p4_array(counter1x) = 351 Or buildings_p4_array(counter1x) = 410 Or buildings_p4_array(counter1x) = 411 Or buildings_p4_array(counter1x) = 420 Or buildings_p4_array(counter1x) = 421 Or buildings_p4_array(counter1x) = 430 Or buildings_p4_array(counter1x) = 431 Or buildings_p4_array(counter1x) = 440 Or buildings_p4_array(counter1x) = 441 Or buildings_p4_array(counter1x) = 450 Or buildings_p4_array(counter1x) = 451 Or buildings_p4_array(counter1x) = 361 Then
                    vp_buildings_p4 = vp_buildings_p4 + 1
                End If
                counter1x = counter1x + 1
            Loop Until counter1x = 20
        End If
    End Sub
    ''' <summary>
    ''' Scores the same way as the other two methods, reading buildings_p5_array,
    ''' num_plantations_p5, colonists_array(5) and vpchips_p5 and writing vp_buildings_p5. Example:
    ''' a 421 in slots 12 to 19 adds 4 in the base loop, and if num_plantations_p5 is 10 its bonus
    ''' adds 5 more, so that slot is worth 9.
    ''' </summary>
    Public Sub calculate_score_p5()
        vp_buildings_p5 = 0

        counter1x = 0
        Do
            tempstring = Str(buildings_p5_array(counter1x))
            If tempstring(1) = "1" Then
                vp_buildings_p5 = vp_buildings_p5 + 1
            End If
            If tempstring(1) = "2" Then
                vp_buildings_p5 = vp_buildings_p5 + 2
            End If
            If tempstring(1) = "3" Then
                vp_buildings_p5 = vp_buildings_p5 + 3
            End If
            If tempstring(1) = "4" Then
                vp_buildings_p5 = vp_buildings_p5 + 4
            End If
            counter1x = counter1x + 1
        Loop Until (counter1x = 20)

        finishedx = False
        ' counter1x starts at 12 because only the upper slots are searched for bonus codes. The
        ' scan that follows a hit goes back to 0.
        counter1x = 12
        found_buildingx = False
        Do Until finishedx = True Or counter1x = 20
            If buildings_p5_array(counter1x) = 411 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            counter1x = 0
            Do
                If buildings_p5_array(counter1x) = 110 Or buildings_p5_array(counter1x) = 111 Or buildings_p5_array(counter1x) = 120 Or buildings_p5_array(counter1x) = 121 Then
                    vp_buildings_p5 = vp_buildings_p5 + 1
                End If
                If buildings_p5_array(counter1x) = 210 Or buildings_p5_array(counter1x) = 211 Or buildings_p5_array(counter1x) = 212 Or buildings_p5_array(counter1x) = 213 Or buildings_p5_array(counter1x) = 220 Or buildings_p5_array(counter1x) = 221 Or buildings_p5_array(counter1x) = 222 Or buildings_p5_array(counter1x) = 223 Or buildings_p5_array(counter1x) = 310 Or buildings_p5_array(counter1x) = 311 Or buildings_p5_array(counter1x) = 312 Or buildings_p5_array(counter1x) = 313 Or buildings_p5_array(counter1x) = 320 Or buildings_p5_array(counter1x) = 321 Or buildings_p5_array(counter1x) = 322 Then
                    vp_buildings_p5 = vp_buildings_p5 + 2
                End If
                counter1x = counter1x + 1
            Loop Until counter1x = 20
        End If


        finishedx = False
        counter1x = 12
        found_buildingx = False
        Do Until finishedx = True Or counter1x = 20
            If buildings_p5_array(counter1x) = 421 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            If num_plantations_p5 <  10 Then
                vp_buildings_p5 = vp_buildings_p5 + 4
            End If
            If num_plantations_p5 = 10 Then
                vp_buildings_p5 = vp_buildings_p5 + 5
            End If
            If num_plantations_p5 = 11 Then
                vp_buildings_p5 = vp_buildings_p5 + 6
            End If
            If num_plantations_p5 = 12 Then
                vp_buildings_p5 = vp_buildings_p5 + 7
            End If
        End If

        finishedx = False
        counter1x = 12
        found_buildingx = False
        Do Until finishedx = True Or counter1x = 20
            If buildings_p5_array(counter1x) = 431 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            counter2x = 0
            counter3x = 0
            ' Index 5 of colonists_array belongs to this player, just as indices 3 and 4 do in the
            ' other methods. A count of 2 gives no bonus and 3 gives 1.
            If colonists_array(5) > 0 Then
                For counter1x = 1 To colonists_array(5)
                    counter2x = counter2x + 1
                    If counter2x = 3 Then
                        counter3x = counter3x + 1
                        counter2x = 0
                    End If
                Next counter1x
                vp_buildings_p5 = vp_buildings_p5 + counter3x
            Else


            End If
        End If

        finishedx = False
        counter1x = 12
        found_buildingx = False
        Do Until finishedx = True Or counter1x = 20
            If buildings_p5_array(counter1x) = 441 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            counter2x = 0
            counter3x = 0
            ' With zero chips the loop is skipped through the empty Else branch, and the total is
            ' unchanged.
            If vpchips_p5 > 0 Then
                For counter1x = 1 To vpchips_p5
                    counter2x = counter2x + 1
                    If counter2x = 4 Then
                        counter3x = counter3x + 1
                        counter2x = 0
                    End If
                Next counter1x
                vp_buildings_p5 = vp_buildings_p5 + counter3x
            Else


            End If
        End If

        finishedx = False
        counter1x = 12
        found_buildingx = False
        Do Until finishedx = True Or counter1x = 20
            If buildings_p5_array(counter1x) = 451 Then
                finishedx = True
                found_buildingx = True
            Else
                counter1x = counter1x + 1
            End If
        Loop
        If found_buildingx = True Then
            counter1x = 0
            ' The slot scan runs up to index 19 wherever the 451 was found, because counter1x
            ' starts again at 0.
            Do
                If buildings_p5_array(counter1x) = 130 Or buildings_p5_array(counter1x) = 131 Or buildings_p5_array(counter1x) = 140 Or buildings_p5_array(counter1x) = 141 Or buildings_p5_array(counter1x) = 150 Or buildings_p5_array(counter1x) = 151 Or buildings_p5_array(counter1x) = 160 Or buildings_p5_array(counter1x) = 161 Or buildings_p5_array(counter1x) = 230 Or buildings_p5_array(counter1x) = 231 Or buildings_p5_array(counter1x) = 240 Or buildings_p5_array(counter1x) = 241 Or buildings_p5_array(counter1x) = 250 Or buildings_p5_array(counter1x) = 251 Or buildings_p5_array(counter1x) = 260 Or buildings_p5_array(counter1x) = 261 Or buildings_p5_array(counter1x) = 330 Or buildings_p5_array(counter1x) = 331 Or buildings_p5_array(counter1x) = 340 Or buildings_p5_array(counter1x) = 341 Or buildings_p5_array(counter1x) = 350 Or buildings_p5_array(counter1x) = 351 Or buildings_p5_array(counter1x) = 410 Or buildings_p5_array(counter1x) = 411 Or buildings_p5_array(counter1x) = 420 Or buildings_p5_array(counter1x) = 421 Or buildings_p5_array(counter1x) = 430 Or buildings_p5_array(counter1x) = 431 Or buildings_p5_array(counter1x) = 440 Or buildings_p5_array(counter1x) = 441 Or buildings_p5_array(counter1x) = 450 Or buildings_p5_array(counter1x) = 451 Or buildings_p5_array(counter1x) = 361 Then
                    vp_buildings_p5 = vp_buildings_p5 + 1
                End If
                counter1x = counter1x + 1
            Loop Until counter1x = 20
        End If
    End Sub
    ''' <summary>
    ''' Changes the summary window only while summary_on is True. When it is False, the window is
    ''' left exactly as it was, including whether it is visible. It copies all five player names and
    ''' shows at most one governor, one current-player and one role-chooser marker, chosen by the
    ''' current indices.
    ''' </summary>
    Public Sub update_summary()
        If summary_on = True Then
            ' Shows the window again if it had been hidden, so each call while the summary is
            ' enabled brings it back.
            If summary_form.Visible = False Then
                summary_form.Visible = True
            End If
            summary_form.p1_name_label.Text = p1_name
            summary_form.p2_name_label.Text = p2_name
            summary_form.p3_name_label.Text = p3_name
            summary_form.p4_name_label.Text = p4_name
            summary_form.p5_name_label.Text = p5_name
            ' Every marker is hidden first and only the matching one is shown below, so a marker
            ' from an earlier player cannot stay visible. If an index is outside 1 to 5, all
            ' markers of that kind stay hidden.
            summary_form.gov1.Visible = False
            summary_form.gov2.Visible = False
            summary_form.gov3.Visible = False
            summary_form.gov4.Visible = False
            summary_form.gov5.Visible = False
            summary_form.role1.Visible = False
            summary_form.role2.Visible = False
            summary_form.role3.Visible = False
            summary_form.role4.Visible = False
            summary_form.role5.Visible = False
            summary_form.cur1.Visible = False
            summary_form.cur2.Visible = False
            summary_form.cur3.Visible = False
            summary_form.cur4.Visible = False
            summary_form.cur5.Visible = False
            summary_form.p1_name_label.Text = p1_name
            summary_form.p2_name_label.Text = p2_name
            summary_form.p3_name_label.Text = p3_name
            summary_form.p4_name_label.Text = p4_name
            summary_form.p5_name_label.Text = p5_name
            ' Name label visibility is set only for 3, 4 or 5 players, and any other player count
            ' leaves the labels as they were. Example: with 4 players the fifth name label is
            ' hidden and the first four are shown.
            If number_of_players = 3 Then
                summary_form.p1_name_label.Visible = True
                summary_form.p2_name_label.Visible = True
                summary_form.p3_name_label.Visible = True
                summary_form.p4_name_label.Visible = False
                summary_form.p5_name_label.Visible = False
            End If
            If number_of_players = 4 Then
                summary_form.p1_name_label.Visible = True
                summary_form.p2_name_label.Visible = True
                summary_form.p3_name_label.Visible = True
                summary_form.p4_name_label.Visible = True
                summary_form.p5_name_label.Visible = False
            End If
            If number_of_players = 5 Then
                summary_form.p1_name_label.Visible = True
                summary_form.p2_name_label.Visible = True
                summary_form.p3_name_label.Visible = True
                summary_form.p4_name_label.Visible = True
                summary_form.p5_name_label.Visible = True
            End If

            ' One governor marker ends up visible when current_governor is between 1 and 5,
            ' because all five were hidden above.
            If current_governor = 1 Then
                summary_form.gov1.Visible = True
            End If
            If current_governor = 2 Then
                summary_form.gov2.Visible = True
            End If
            If current_governor = 3 Then
                summary_form.gov3.Visible = True
            End If
            If current_governor = 4 Then
                summary_form.gov4.Visible = True
            End If
            If current_governor = 5 Then
                summary_form.gov5.Visible = True
            End If
            ' current_player and current_role_chooser are handled the same way, with cur1 to cur5
            ' and role1 to role5. The three marker groups are independent, so one player can hold
            ' all three markers at once.
            If current_player = 1 Then
                summary_form.cur1.Visible = True
            End If
            If current_player = 2 Then
                summary_form.cur2.Visible = True
            End If
            If current_player = 3 Then
                summary_form.cur3.Visible = True
            End If
            If current_player = 4 Then
                summary_form.cur4.Visible = True
            End If
            If current_player = 5 Then
                summary_form.cur5.Visible = True
            End If
            If current_role_chooser = 1 Then
                summary_form.role1.Visible = True
            End If
            If current_role_chooser = 2 Then
                summary_form.role2.Visible = True
            End If
            If current_role_chooser = 3 Then
                summary_form.role3.Visible = True
            End If
            If current_role_chooser = 4 Then
                summary_form.role4.Visible = True
            End If
            If current_role_chooser = 5 Then
                summary_form.role5.Visible = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Turns the numeric indices current_player, current_role_chooser and current_governor into the
    ''' strings p1 to p5. An index outside 1 to 5 matches no test, so its string keeps whatever
    ''' value it held before.
    ''' </summary>
    Public Sub update_player_turn_designations()
        ' Example: current_player = 3 sets current_player_string to "p3". The other four tests
        ' fail and change nothing.
        If current_player = 1 Then
            current_player_string = "p1"
        End If
        If current_player = 2 Then
            current_player_string = "p2"
        End If
        If current_player = 3 Then
            current_player_string = "p3"
        End If
        If current_player = 4 Then
            current_player_string = "p4"
        End If
        If current_player = 5 Then
            current_player_string = "p5"
        End If

        ' The role chooser is mapped the same way. It does not depend on current_player, so the
        ' two strings can differ.
        If current_role_chooser = 1 Then
            current_role_chooser_string = "p1"
        End If
        If current_role_chooser = 2 Then
            current_role_chooser_string = "p2"
        End If
        If current_role_chooser = 3 Then
            current_role_chooser_string = "p3"
        End If
        If current_role_chooser = 4 Then
            current_role_chooser_string = "p4"
        End If
        If current_role_chooser = 5 Then
            current_role_chooser_string = "p5"
        End If

        ' The governor string follows the same mapping of 1 to 5 onto p1 to p5.
        If current_governor = 1 Then
            current_governor_string = "p1"
        End If
        If current_governor = 2 Then
            current_governor_string = "p2"
        End If
        If current_governor = 3 Then
            current_governor_string = "p3"
        End If
        If current_governor = 4 Then
            current_governor_string = "p4"
        End If
        If current_governor = 5 Then
            current_governor_string = "p5"
        End If
    End Sub
End Class
