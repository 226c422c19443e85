' Holds the game's bookkeeping helpers: a setup routine that hides or shows developer controls, a
' consistency check that recounts every good and flags bad totals or negative idle colonists, a
' loop that auto-advances turns through the captain phase, a victory-point bank update after
' shipping, log writers, and three building lookups. Most methods branch on the shared
' current_player (1 to 5) to pick one of five parallel per-player arrays or counters. The lookups
' return nothing and instead set found_building, and in one case building_slot, which callers read
' afterwards. The log methods write through sw, so that writer must already be open before any of
' them run.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the debug flags, then refreshes building and plantation counts before toggling the
    ''' developer controls on this form and on the four other player forms.
    ''' </summary>
    Public Sub debug_setup_variables()
        dialog_box_OK_timer = 4
        developer_on = False
        alerts_on = True
        update_num_buildings()
        update_num_plantations()

        ' developer_on was set False just above, so the Else branch is the one taken; both
        ' branches touch the same eleven controls so they are always shown or hidden together.
        If developer_on = True Then
            Button1.Visible = True
            Button1.Enabled = True
            Button2.Visible = True
            Button2.Enabled = True
            Button3.Visible = True
            Button3.Enabled = True
            Label7.Visible = True
            Label8.Visible = True
            Label9.Visible = True
            Label10.Visible = True
            player2_form.Button1.Enabled = True
            player2_form.Button1.Visible = True
            player3_form.Button1.Enabled = True
            player3_form.Button1.Visible = True
            player4_form.Button1.Enabled = True
            player4_form.Button1.Visible = True
            player5_form.Button1.Enabled = True
            player5_form.Button1.Visible = True
        Else
            Button1.Visible = False
            Button1.Enabled = False
            Button2.Visible = False
            Button2.Enabled = False
            Button3.Visible = False
            Button3.Enabled = False
            Label7.Visible = False
            Label8.Visible = False
            Label9.Visible = False
            Label10.Visible = False
            player2_form.Button1.Enabled = False
            player2_form.Button1.Visible = False
            player3_form.Button1.Enabled = False
            player3_form.Button1.Visible = False
            player4_form.Button1.Enabled = False
            player4_form.Button1.Visible = False
            player5_form.Button1.Enabled = False
            player5_form.Button1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Recounts each of the five goods across every place a good can be and compares it with a
    ''' fixed total, so a good lost or duplicated by some move shows up as an alert; nothing runs
    ''' unless alerts_on is True.
    ''' </summary>
    Public Sub verification_alerts()
        If alerts_on = True Then
            alert_triggered = False
            ' Totals are zeroed first because they are fields, so a leftover value from an earlier
            ' check would otherwise be added in.
            verify_indigo = 0
            verify_sugar = 0
            verify_corn = 0
            verify_tobacco = 0
            verify_coffee = 0
            verify_colonists = 0

            'count goods in bank
            verify_indigo = verify_indigo + goods_bank_array(0)
            verify_sugar = verify_sugar + goods_bank_array(1)
            verify_corn = verify_corn + goods_bank_array(2)
            verify_tobacco = verify_tobacco + goods_bank_array(3)
            verify_coffee = verify_coffee + goods_bank_array(4)

            'count goods in player1
            verify_indigo = verify_indigo + goods_p1_array(0)
            verify_sugar = verify_sugar + goods_p1_array(1)
            verify_corn = verify_corn + goods_p1_array(2)
            verify_tobacco = verify_tobacco + goods_p1_array(3)
            verify_coffee = verify_coffee + goods_p1_array(4)

            'count goods in player2
            verify_indigo = verify_indigo + goods_p2_array(0)
            verify_sugar = verify_sugar + goods_p2_array(1)
            verify_corn = verify_corn + goods_p2_array(2)
            verify_tobacco = verify_tobacco + goods_p2_array(3)
            verify_coffee = verify_coffee + goods_p2_array(4)

            'count goods in player3
            verify_indigo = verify_indigo + goods_p3_array(0)
            verify_sugar = verify_sugar + goods_p3_array(1)
            verify_corn = verify_corn + goods_p3_array(2)
            verify_tobacco = verify_tobacco + goods_p3_array(3)
            verify_coffee = verify_coffee + goods_p3_array(4)

            'count goods in player4
            verify_indigo = verify_indigo + goods_p4_array(0)
            verify_sugar = verify_sugar + goods_p4_array(1)
            verify_corn = verify_corn + goods_p4_array(2)
            verify_tobacco = verify_tobacco + goods_p4_array(3)
            verify_coffee = verify_coffee + goods_p4_array(4)

            'count goods in player5
            verify_indigo = verify_indigo + goods_p5_array(0)
            verify_sugar = verify_sugar + goods_p5_array(1)
            verify_corn = verify_corn + goods_p5_array(2)
            verify_tobacco = verify_tobacco + goods_p5_array(3)
            verify_coffee = verify_coffee + goods_p5_array(4)

            'count goods on ships
            If shipa_array(2) = 1 Then
                verify_indigo = verify_indigo + shipa_array(1)
            End If
            If shipb_array(2) = 1 Then
                verify_indigo = verify_indigo + shipb_array(1)
            End If
            If shipc_array(2) = 1 Then
                verify_indigo = verify_indigo + shipc_array(1)
            End If

            If shipa_array(2) = 2 Then
                verify_sugar = verify_sugar + shipa_array(1)
            End If
            If shipb_array(2) = 2 Then
                verify_sugar = verify_sugar + shipb_array(1)
            End If
            If shipc_array(2) = 2 Then
                verify_sugar = verify_sugar + shipc_array(1)
            End If
            If shipa_array(2) = 3 Then
                verify_corn = verify_corn + shipa_array(1)
            End If
            If shipb_array(2) = 3 Then
                verify_corn = verify_corn + shipb_array(1)
            End If
            If shipc_array(2) = 3 Then
                verify_corn = verify_corn + shipc_array(1)
            End If
            If shipa_array(2) = 4 Then
                verify_tobacco = verify_tobacco + shipa_array(1)
            End If
            If shipb_array(2) = 4 Then
                verify_tobacco = verify_tobacco + shipb_array(1)
            End If
            If shipc_array(2) = 4 Then
                verify_tobacco = verify_tobacco + shipc_array(1)
            End If
            If shipa_array(2) = 5 Then
                verify_coffee = verify_coffee + shipa_array(1)
            End If
            If shipb_array(2) = 5 Then
                verify_coffee = verify_coffee + shipb_array(1)
            End If
            If shipc_array(2) = 5 Then
                verify_coffee = verify_coffee + shipc_array(1)
            End If

            'count goods in trading house
            For counter1 = 0 To 3
                If trading_house_array(counter1) = 1 Then
                    verify_indigo = verify_indigo + 1
                End If
                If trading_house_array(counter1) = 2 Then
                    verify_sugar = verify_sugar + 1
                End If
                If trading_house_array(counter1) = 3 Then
                    verify_corn = verify_corn + 1
                End If
                If trading_house_array(counter1) = 4 Then
                    verify_tobacco = verify_tobacco + 1
                End If
                If trading_house_array(counter1) = 5 Then
                    verify_coffee = verify_coffee + 1
                End If
            Next

            ' Each mismatch raises its own message and sets alert_triggered, so several bad goods
            ' give several alerts in one pass; e.g. 10 indigo against the expected 11 shows one
            ' alert with the count 10.
            If verify_indigo <> 11 Then
                alert_triggered = True
                infobox_nopic("ALERT - There should be 11 Indigo and there currently is " & Str(verify_indigo))
            End If
            If verify_sugar <> 11 Then
                alert_triggered = True
                infobox_nopic("ALERT - There should be 11 sugar and there currently is " & Str(verify_sugar))
            End If
            If verify_corn <> 10 Then
                alert_triggered = True
                infobox_nopic("ALERT - There should be 10 corn and there currently is " & Str(verify_corn))
            End If
            If verify_tobacco <> 9 Then
                alert_triggered = True
                infobox_nopic("ALERT - There should be 9 tobacco and there currently is " & Str(verify_tobacco))
            End If
            If verify_coffee <> 9 Then
                alert_triggered = True
                infobox_nopic("ALERT - There should be 9 coffee and there currently is " & Str(verify_coffee))
            End If
            ' Idle colonists are indexed by player number 1 to 5, not 0 to 4; only negative counts
            ' are flagged, so a count that is too high passes.
            If idle_colonists_array(1) < 0 Then
                alert_triggered = True
                infobox_nopic("ALERT - Player1 has negative idle colonists")
            End If
            If idle_colonists_array(2) < 0 Then
                alert_triggered = True
                infobox_nopic("ALERT - Player2 has negative idle colonists")
            End If
            If idle_colonists_array(3) < 0 Then
                alert_triggered = True
                infobox_nopic("ALERT - Player3 has negative idle colonists")
            End If
            If idle_colonists_array(4) < 0 Then
                alert_triggered = True
                infobox_nopic("ALERT - Player4 has negative idle colonists")
            End If
            If idle_colonists_array(5) < 0 Then
                alert_triggered = True
                infobox_nopic("ALERT - Player5 has negative idle colonists")
            End If
            If alert_triggered = True Then
                tempinteger = tempinteger
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calls next_turn_routine repeatedly until play comes back to player 1, so the other players'
    ''' captain turns run without waiting for player 1's clicks.
    ''' </summary>
    Public Sub autoclick_captain_phase()
        current_playerx = current_player
        autoclick_captain_phase_on = True
        ' Starting at 99 instead of 1 lets the loop run at least once when player 1 is the one who
        ' just clicked, since otherwise current_player = 1 would end it at once.
        If p1_just_clicked_autoclick = True Then
            current_playerx = 99
        End If

        ' The loop also ends as soon as autoclick_captain_phase_on becomes False.
        Do While current_playerx <> 1 And autoclick_captain_phase_on = True
            next_turn_routine()
            current_playerx = current_player
            ' When play reaches player 1 but determine_goods_to_ship leaves goods_to_ship False,
            ' forcing 99 keeps the loop going past player 1, who has nothing to load; the loop
            ' therefore only stops at player 1 when player 1 can ship something.
            If current_playerx = 1 Then
                determine_goods_to_ship()
                If goods_to_ship = False Then
                    current_playerx = 99
                End If
            End If
        Loop

        ' Both flags are cleared on exit so the next call starts in the normal mode and not with
        ' the forced first pass.
        autoclick_captain_phase_on = False
        p1_just_clicked_autoclick = False
    End Sub


    ''' <summary>
    ''' Takes the current player's shipped count out of the shared victory-point bank and sets the
    ''' game-end flag once the bank is empty or overdrawn; e.g. a bank of 3 with 5 shipped leaves -2
    ''' and triggers the end.
    ''' </summary>
    Public Sub update_vp_bank_num_via_shipping()
        If current_player = 1 Then
            ' The whole pN_num_shipped value is subtracted on each call, so calling twice for one
            ' shipment takes it out twice.
            vp_bank_num = vp_bank_num - p1_num_shipped
            ' Uses <= rather than = so an overdraft also ends the game; the flag is only ever set
            ' True here, never cleared.
            If vp_bank_num <= 0 Then
                game_end_triggered_victorypoints = True
            End If
        End If

        If current_player = 2 Then
            vp_bank_num = vp_bank_num - p2_num_shipped
            If vp_bank_num <= 0 Then
                game_end_triggered_victorypoints = True
            End If
        End If

        If current_player = 3 Then
            vp_bank_num = vp_bank_num - p3_num_shipped
            If vp_bank_num <= 0 Then
                game_end_triggered_victorypoints = True
            End If
        End If

        If current_player = 4 Then
            vp_bank_num = vp_bank_num - p4_num_shipped
            If vp_bank_num <= 0 Then
                game_end_triggered_victorypoints = True
            End If
        End If

        If current_player = 5 Then
            vp_bank_num = vp_bank_num - p5_num_shipped
            If vp_bank_num <= 0 Then
                game_end_triggered_victorypoints = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes one line naming the governor; a current_governor outside 1 to 5 writes nothing.
    ''' </summary>
    Public Sub log_governor()
        If current_governor = 1 Then
            sw.WriteLine("Player1 is the new governor")
        End If
        If current_governor = 2 Then
            sw.WriteLine("Player2 is the new governor")
        End If
        If current_governor = 3 Then
            sw.WriteLine("Player3 is the new governor")
        End If
        If current_governor = 4 Then
            sw.WriteLine("Player4 is the new governor")
        End If
        If current_governor = 5 Then
            sw.WriteLine("Player5 is the new governor")
        End If
    End Sub

    ''' <summary>
    ''' pnum is matched against the exact strings "p1" to "p5", so any other value writes nothing;
    ''' the five-space indent nests role choices under the governor line.
    ''' </summary>
    Public Sub log_role_chooser(ByVal pnum, ByVal logrole)
        If pnum = "p1" Then sw.WriteLine("     Player1 chose the " + logrole)
        If pnum = "p2" Then sw.WriteLine("     Player2 chose the " + logrole)
        If pnum = "p3" Then sw.WriteLine("     Player3 chose the " + logrole)
        If pnum = "p4" Then sw.WriteLine("     Player4 chose the " + logrole)
        If pnum = "p5" Then sw.WriteLine("     Player5 chose the " + logrole)
    End Sub

    ''' <summary>
    ''' Same matching as log_role_chooser, with a ten-space indent so processing lines sit one level
    ''' below the role choice that started them.
    ''' </summary>
    Public Sub log_process_role(ByVal pnum, ByVal logrole)
        If pnum = "p1" Then sw.WriteLine("          Player1 is processing the " + logrole)
        If pnum = "p2" Then sw.WriteLine("          Player2 is processing the " + logrole)
        If pnum = "p3" Then sw.WriteLine("          Player3 is processing the " + logrole)
        If pnum = "p4" Then sw.WriteLine("          Player4 is processing the " + logrole)
        If pnum = "p5" Then sw.WriteLine("          Player5 is processing the " + logrole)
    End Sub

    ''' <summary>
    ''' Scans all 20 building slots of the current player for an exact id and sets found_building;
    ''' callers read found_building and building_slot after the call.
    ''' </summary>
    Public Sub check_for_building(ByVal buildingquery)
        ' Only found_building is reset; building_slot keeps its old value when nothing matches, so
        ' it should only be read when found_building is True.
        found_building = False
        If current_player = 1 Then
            For counter1 = 0 To 19
                ' The scan does not stop at a match, so if the id appears in more than one slot
                ' building_slot ends up as the highest matching index.
                If buildings_p1_array(counter1) = buildingquery Then
                    found_building = True
                    building_slot = counter1
                End If
            Next
        End If
        If current_player = 2 Then
            For counter1 = 0 To 19
                If buildings_p2_array(counter1) = buildingquery Then
                    found_building = True
                    building_slot = counter1
                End If
            Next
        End If
        If current_player = 3 Then
            For counter1 = 0 To 19
                If buildings_p3_array(counter1) = buildingquery Then
                    found_building = True
                    building_slot = counter1
                End If
            Next
        End If
        If current_player = 4 Then
            For counter1 = 0 To 19
                If buildings_p4_array(counter1) = buildingquery Then
                    found_building = True
                    building_slot = counter1
                End If
            Next
        End If
        If current_player = 5 Then
            For counter1 = 0 To 19
                If buildings_p5_array(counter1) = buildingquery Then
                    found_building = True
                    building_slot = counter1
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Like check_for_building but also accepts the next id up, buildingquery + 1; e.g. a query of
    ''' 7 counts a slot holding 7 or 8. building_slot is not set here.
    ''' </summary>
    Public Sub check_for_building1(ByVal buildingquery)
        found_building = False
        If current_player = 1 Then
            For counter1 = 0 To 19
                If buildings_p1_array(counter1) = buildingquery Or _
                        buildings_p1_array(counter1) = buildingquery + 1 Then
                    found_building = True
                End If
            Next
        End If
        If current_player = 2 Then
            For counter1 = 0 To 19
                If buildings_p2_array(counter1) = buildingquery Or _
                        buildings_p2_array(counter1) = buildingquery + 1 Then
                    found_building = True
                End If
            Next
        End If
        If current_player = 3 Then
            For counter1 = 0 To 19
                If buildings_p3_array(counter1) = buildingquery Or _
                        buildings_p3_array(counter1) = buildingquery + 1 Then
                    found_building = True
                End If
            Next
        End If
        If current_player = 4 Then
            For counter1 = 0 To 19
                If buildings_p4_array(counter1) = buildingquery Or _
                        buildings_p4_array(counter1) = buildingquery + 1 Then
                    found_building = True
                End If
            Next
        End If
        If current_player = 5 Then
            For counter1 = 0 To 19
                If buildings_p5_array(counter1) = buildingquery Or _
                        buildings_p5_array(counter1) = buildingquery + 1 Then
                    found_building = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Widens the match to three consecutive ids, buildingquery to buildingquery + 2; e.g. a query
    ''' of 7 counts 7, 8 or 9. A current_player outside 1 to 5 leaves found_building False.
    ''' </summary>
    Public Sub check_for_building2(ByVal buildingquery)
        found_building = False
        If current_player = 1 Then
            For counter1 = 0 To 19
                If buildings_p1_array(counter1) = buildingquery Or _
                        buildings_p1_array(counter1) = buildingquery + 1 Or _
                        buildings_p1_array(counter1) = buildingquery + 2 Then
                    found_building = True
                End If
            Next
        End If
        If current_player = 2 Then
            For counter1 = 0 To 19
                If buildings_p2_array(counter1) = buildingquery Or _
                        buildings_p2_array(counter1) = buildingquery + 1 Or _
                        buildings_p2_array(counter1) = buildingquery + 2 Then
                    found_building = True
                End If
            Next
        End If
        If current_player = 3 Then
            For counter1 = 0 To 19
                If buildings_p3_array(counter1) = buildingquery Or _
                        buildings_p3_array(counter1) = buildingquery + 1 Or _
                        buildings_p3_array(counter1) = buildingquery + 2 Then
                    found_building = True
                End If
            Next
        End If
        If current_player = 4 Then
            For counter1 = 0 To 19
                If buildings_p4_array(counter1) = buildingquery Or _
                        buildings_p4_array(counter1) = buildingquery + 1 Or _
                        buildings_p4_array(counter1) = buildingquery + 2 Then
                    found_building = True
                End If
            Next
        End If
        If current_player = 5 Then
            For counter1 = 0 To 19
                If buildings_p5_array(counter1) = buildingquery Or _
                        buildings_p5_array(counter1) = buildingquery + 1 Or _
                        buildings_p5_array(counter1) = buildingquery + 2 Then
                    found_building = True
                End If
            Next
        End If
    End Sub
End Class
