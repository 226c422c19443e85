' Handles player 1's coffee actions and ship loading during the trader and captain rounds.
' Clicking the coffee count label calls trade_coffee or ship_coffee, depending on which round flag
' is set. trade_coffee prices one coffee from the role chooser and the market buildings, places it
' in the first free of four trading-house slots, then credits gold. ship_coffee either adds coffee
' to the ship already carrying it, or sets need_to_pick_ship and ready_to_ship_coffee and enables
' the ship pictures. A later click on a ship picture or cargo slot then calls load_shipa,
' load_shipb or load_shipc, which load whichever good's ready flag is set into that empty ship.
' All state lives in shared form fields (goods_p1_array, the ship arrays, and the round and turn
' flags), and the point, bank and label refresh calls run only after the counts change.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sells one coffee for player 1. It runs only on player 1's turn and only while p1_traded is
    ''' False. The price is computed once for the confirm prompt and again after confirmation, so
    ''' both computations must keep the same rules.
    ''' </summary>
    Public Sub trade_coffee()
        ' already_there records whether any trading-house slot already holds good code 5, which is
        ' coffee's goods index 4 plus one, the value written at the placement step below.
        already_there = False
        If current_player = 1 Then
            If p1_traded = False Then
                counter1 = 0
                ' Scans slots 0 through 3, and the loop ends once counter1 passes 3. The scan
                ' leaves counter1 at 4.
                Do
                    If trading_house_array(counter1) = 5 Then
                        already_there = True
                    End If
                    counter1 = counter1 + 1
                Loop Until counter1 > 3

                ' When building 241 is found, the duplicate result is cleared, so coffee can be
                ' sold even if the trading house already holds coffee.
                check_for_building(241)
                If found_building = True Then
                    already_there = False
                End If

                If already_there = False Then
                    ' Index 4 of goods_p1_array is player 1's coffee stock, and a sale needs at
                    ' least one.
                    If goods_p1_array(4) > 0 Then
                        ' The price starts at 4. It gains +1 when player 1 chose this role, +1
                        ' with the Small Market (131) and +2 with the Large Market (251). For
                        ' example, the role chooser owning both markets gets 4+1+1+2 = 8
                        ' doubloons.
                        counter3 = 4

                        If current_role_chooser = 1 Then
                            counter3 = counter3 + 1
                        End If

                        check_for_building(131)
                        If found_building = True Then
                            counter3 = counter3 + 1
                        End If

                        check_for_building(251)
                        If found_building = True Then
                            counter3 = counter3 + 2
                        End If

                        ' confirmbox_role sets the shared confirmed flag that is read on the next
                        ' line. Nothing changes if the player declines.
                        confirmbox_role("Are you sure you want to sell Coffee for" & Str(counter3) & " doubloon(s) total?", "role_trader")
                        If confirmed = True Then
                            finished = False
                            counter1 = 0
                            ' Places the coffee in the first slot that holds 0. counter1 is reset
                            ' to 0 first, because the duplicate scan above left it at 4.
                            Do While finished = False
                                If trading_house_array(counter1) = 0 Then
                                    trading_house_array(counter1) = 5
                                    goods_p1_array(4) = goods_p1_array(4) - 1

                                    ' The price is rebuilt from 4, this time showing an info box
                                    ' for each market bonus. It must reach the same figure that
                                    ' the confirm prompt displayed.
                                    counter3 = 4

                                    If current_role_chooser = 1 Then
                                        counter3 = counter3 + 1
                                    End If

                                    check_for_building(131)
                                    If found_building = True Then
                                        counter3 = counter3 + 1
                                        infobox_building1("Your manned Small Market gave you +1 doubloons for your coffee sale.", 131)
                                    End If

                                    check_for_building(251)
                                    If found_building = True Then
                                        counter3 = counter3 + 2
                                        infobox_building1("Your manned Large Market gave you +2 doubloons for your coffee sale.", 251)
                                    End If

                                    ' These two checks differ only in the singular or plural
                                    ' wording of the message. Both set p1_traded, which makes a
                                    ' second sale this turn fall through to the 'already sold'
                                    ' message.
                                    If counter3 = 1 Then
                                        infobox_role("You sold your coffee for 1 doubloon.", "role_trader")
                                        p1_traded = True
                                    End If

                                    If counter3 > 1 Or counter3 < 1 Then
                                        infobox_role("You sold your coffee for" & Str(counter3) & " doubloons.", "role_trader")
                                        p1_traded = True
                                    End If

                                    finished = True

                                    ' After the coffee is placed, the goods buttons are disabled
                                    ' and the window title reports that the turn is over.
                                    make_player_goods_buttons_inactive()

                                    formtitle("p1", "Trader Phase - Your Turn is Over")
                                Else
                                    counter1 = counter1 + 1
                                    ' After four occupied slots the search stops, and counter3 is
                                    ' set to 0 so that the gold added below comes to nothing.
                                    If counter1 = 4 Then
                                        finished = True
                                        counter3 = 0
                                        MsgBox("The Trading House is full. You cannot trade. Your turn is over.")
                                    End If
                                End If
                            Loop
                            ' Gold is credited after the loop from counter3's final value: the
                            ' full sale price, or 0 when the house was full.
                            gold_p1 = gold_p1 + counter3
                            update_all_labels()
                        End If
                    Else
                        MsgBox("You don't have any coffee to sell.")
                    End If
                Else
                    ' This branch is reached when coffee already sits in a slot and building 241
                    ' was not found.
                    MsgBox("coffee is already in the trading house. Please choose another good to sell.")
                End If
            Else
                MsgBox("You've already sold a good this turn. Your turn is over.")
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Ships player 1's coffee in the captain round. It either adds coffee to the ship recorded in
    ''' coffee_shipnum (1, 2 or 3 for ships a, b and c) or switches into pick-a-ship mode. The
    ''' points earned go to vpchips_p1.
    ''' </summary>
    Public Sub ship_coffee()
        ' update_ship_cargo runs before any of the ship flags or ship arrays below are read.
        update_ship_cargo()
        ' p1_num_shipped counts the goods shipped plus any bonuses, and that total becomes the
        ' points awarded, so it starts at 0 for each call.
        p1_num_shipped = 0

        If p1_done_shipping = False Then
            ' While need_to_pick_ship is True from an earlier call, this path is blocked and the
            ' player is told to click a ship instead.
            If need_to_pick_ship = False Then
                confirmbox_plant("Are you sure you want to ship your Coffee?", 50)
                If confirmed = True Then
                    ' With building 361 present, coffee in stock and p1_used_wharf still False,
                    ' shipping first goes through load_wharf with ready_to_ship_coffee set. If
                    ' load_wharf leaves p1_used_wharf True, the method exits and none of the
                    ' normal loading below runs.
                    check_for_building(361)
                    If found_building = True And goods_p1_array(4) > 0 And p1_used_wharf = False Then
                        ready_to_ship_coffee = True
                        load_wharf()
                        If p1_used_wharf = True Then Exit Sub
                    End If

                    ' This is the normal path: a ship already carries coffee and is not full.
                    If goods_p1_array(4) > 0 And coffee_ship_available = True And coffee_ship_full = False Then
                        make_player_goods_buttons_inactive()
                        ' Ship a. The code reads index 0 of a ship array as its capacity (shown as
                        ' such in the load prompts), index 1 as the loaded count, and index 3 as
                        ' the amount compared against the coffee stock here.
                        If coffee_shipnum = 1 Then
                            ' The order of these two checks matters. When all the coffee fits, the
                            ' stock drops to 0 and the next check fails, so only one of them runs.
                            ' With shipa_array(3) = 3: 2 coffee puts 2 aboard and scores 2, while
                            ' 5 coffee sets the ship to capacity, keeps 2 coffee and scores 3.
                            If goods_p1_array(4) <= shipa_array(3) Then
                                shipa_array(1) = shipa_array(1) + goods_p1_array(4)
                                p1_num_shipped = goods_p1_array(4)
                                goods_p1_array(4) = 0
                                end_shipping_turn_p1()
                            End If

                            If goods_p1_array(4) > shipa_array(3) Then
                                shipa_array(1) = shipa_array(0)
                                goods_p1_array(4) = goods_p1_array(4) - shipa_array(3)
                                p1_num_shipped = shipa_array(3)
                                end_shipping_turn_p1()
                            End If
                        End If

                        ' Ship b uses the same two-step load against shipb_array.
                        If coffee_shipnum = 2 Then
                            If goods_p1_array(4) <= shipb_array(3) Then
                                shipb_array(1) = shipb_array(1) + goods_p1_array(4)
                                p1_num_shipped = goods_p1_array(4)
                                goods_p1_array(4) = 0
                                end_shipping_turn_p1()
                            End If

                            If goods_p1_array(4) > shipb_array(3) Then
                                shipb_array(1) = shipb_array(0)
                                goods_p1_array(4) = goods_p1_array(4) - shipb_array(3)
                                p1_num_shipped = shipb_array(3)
                                end_shipping_turn_p1()
                            End If
                        End If

                        ' Ship c uses the same two-step load against shipc_array.
                        If coffee_shipnum = 3 Then
                            If goods_p1_array(4) <= shipc_array(3) Then
                                shipc_array(1) = shipc_array(1) + goods_p1_array(4)
                                p1_num_shipped = goods_p1_array(4)
                                goods_p1_array(4) = 0
                                end_shipping_turn_p1()
                            End If

                            If goods_p1_array(4) > shipc_array(3) Then
                                shipc_array(1) = shipc_array(0)
                                goods_p1_array(4) = goods_p1_array(4) - shipc_array(3)
                                p1_num_shipped = shipc_array(3)
                                end_shipping_turn_p1()
                            End If
                        End If

                        ' When player 1 chose the captain role, 1 extra point is added.
                        ' captain_bonus_taken stops that point from being granted again once it
                        ' has been taken.
                        If current_role_chooser = 1 AndAlso _
                          captain_bonus_taken = False Then
                            p1_num_shipped = p1_num_shipped + 1
                            captain_bonus_taken = True
                        End If

                        ' A manned Harbor (351) adds 1 more point to this shipping action.
                        check_for_building(351)
                        If found_building = True Then
                            p1_num_shipped = p1_num_shipped + 1
                            infobox_building1("Your manned Harbor generated +1 Victory Point for shipping.", 351)
                        End If

                        ' The points go to player 1, and the bank count is adjusted through
                        ' update_vp_bank_num_via_shipping before the controls are disabled.
                        vpchips_p1 = vpchips_p1 + p1_num_shipped
                        update_vp_bank_num_via_shipping()
                        make_player_goods_buttons_inactive()
                        make_ship_pics_inactive()

                        infobox_role("You shipped your Coffee for" & Str(p1_num_shipped) & " Victory Points", "role_captain")

                        update_all_labels()
                    Else
                        ' No ship carries coffee yet. If coffee is in stock and an empty ship
                        ' exists, the ship pictures are enabled and both pick flags are set, so
                        ' the next ship click reaches load_shipa, load_shipb or load_shipc with
                        ' coffee as the good.
                        If goods_p1_array(4) > 0 And empty_ship_available = True And coffee_ship_available = False And coffee_ship_full = False Then
                            formtitle("p1", "Captain's Phase - Choose a ship to load")
                            make_player_goods_buttons_inactive()
                            make_ship_pics_active()
                            infobox_role("Choose the ship that you want to load with your Coffee", "role_captain")
                            need_to_pick_ship = True
                            ready_to_ship_coffee = True
                        Else
                            'ships are all full and you've already shipped the same good this turn or there are no ships
                            infobox_role("There are no ships available to ship Coffee", "role_captain")
                        End If
                    End If
                End If
            Else
                MsgBox("You need to choose a ship to load.")
            End If
        Else
            MsgBox("You've already shipped this turn. Your turn is over.")
        End If
    End Sub

    ''' <summary>
    ''' Click on the coffee count. The two round flags are tested separately, so if both were True,
    ''' trade_coffee and then ship_coffee would both run.
    ''' </summary>
    Private Sub num_coffee_label_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles num_coffee_label.Click
        If current_player = 1 Then
            If trader_round = True Then
                trade_coffee()
            End If

            If captain_round = True Then
                ship_coffee()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Loads ship a only when it is empty (shipa_array(1) = 0). A click on a ship that already
    ''' holds cargo does nothing. The good comes from the ready_to_ship_* flag set earlier by a ship
    ''' action such as ship_coffee.
    ''' </summary>
    Public Sub load_shipa()
        If captain_round = True Then
            If shipa_array(1) = 0 Then
                p1_num_shipped = 0
                ' tempinteger becomes the goods_p1_array index (0 indigo, 1 sugar, 2 corn, 3
                ' tobacco, 4 coffee) and tempstring2 becomes its display name. Later checks
                ' overwrite earlier ones, so if several flags are set, the last one tested wins.
                If ready_to_ship_indigo = True Then
                    tempinteger = 0
                    tempstring2 = "Indigo"
                End If
                If ready_to_ship_sugar = True Then
                    tempinteger = 1
                    tempstring2 = "Sugar"
                End If
                If ready_to_ship_corn = True Then
                    tempinteger = 2
                    tempstring2 = "Corn"
                End If
                If ready_to_ship_tobacco = True Then
                    tempinteger = 3
                    tempstring2 = "Tobacco"
                End If
                If ready_to_ship_coffee = True Then
                    tempinteger = 4
                    tempstring2 = "Coffee"
                End If

                ' The prompt shows the ship's capacity from index 0, and the answer comes back
                ' through the shared confirmed flag.
                confirmbox_nopic("Are you sure you want to load the" & Str(shipa_array(0)) & " capacity ship with " & tempstring2 & "?")

                If confirmed = True Then
                    ' When the stock can fill the ship, the ship is set to capacity, the good code
                    ' is stored as index + 1 in shipa_array(2), and the capacity is removed from
                    ' the stock. For example, capacity 4 with 6 indigo leaves 2 indigo and scores
                    ' 4.
                    If p1_done_shipping = False AndAlso _
                      goods_p1_array(tempinteger) >= shipa_array(0) Then
                        shipa_array(1) = shipa_array(0)
                        shipa_array(2) = tempinteger + 1
                        goods_p1_array(tempinteger) = goods_p1_array(tempinteger) - shipa_array(0)
                        p1_num_shipped = shipa_array(0)

                        end_shipping_turn_p1()
                    End If

                    ' Otherwise all of the stock goes aboard. p1_done_shipping is read again here,
                    ' after the block above called end_shipping_turn_p1. Without that test, the 2
                    ' indigo left in the example above would also meet the stock condition.
                    ' Capacity 5 with 3 sugar gives a ship holding 3, good code 2, sugar 0, and 3
                    ' points.
                    If p1_done_shipping = False AndAlso _
                      goods_p1_array(tempinteger) < shipa_array(0) Then
                        shipa_array(1) = goods_p1_array(tempinteger)
                        shipa_array(2) = tempinteger + 1
                        goods_p1_array(tempinteger) = 0
                        p1_num_shipped = shipa_array(1)

                        end_shipping_turn_p1()
                    End If

                    ' The captain and Harbor bonuses use the same rules as in ship_coffee.
                    If current_role_chooser = 1 AndAlso _
                      captain_bonus_taken = False Then
                        p1_num_shipped = p1_num_shipped + 1
                        captain_bonus_taken = True
                    End If

                    check_for_building(351)
                    If found_building = True Then
                        p1_num_shipped = p1_num_shipped + 1
                        infobox_building1("Your manned Harbor generated +1 Victory Point for shipping.", 351)
                    End If

                    ' end_shipping_turn_p1 is called here whether or not one of the load blocks
                    ' ran.
                    end_shipping_turn_p1()

                    ' Points, bank count, controls and labels are all updated after the bonuses,
                    ' so the message shows the full total.
                    vpchips_p1 = vpchips_p1 + p1_num_shipped
                    update_vp_bank_num_via_shipping()
                    make_player_goods_buttons_inactive()
                    make_ship_pics_inactive()
                    infobox_role("You shipped your " & tempstring2 & "  for" & Str(p1_num_shipped) & " Victory Points", "role_captain")
                    update_all_labels()
                End If
            End If
        Else
            MsgBox("It's not the Captain Round - You can't load a ship right now.")
        End If
    End Sub

    ''' <summary>
    ''' Ship a picture click. It loads only on player 1's turn, with some ready_to_ship_* flag set
    ''' and shipping not yet done. In every other case the click does nothing except show the turn
    ''' message when it applies.
    ''' </summary>
    Private Sub shipa_pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipa_pic.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipa()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Each cargo slot of ship a uses the same check and the same call as the picture, so clicking
    ''' anywhere on the ship loads it.
    ''' </summary>
    Private Sub shipa_slot1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipa_slot1.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipa()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Slot 2 of ship a, handled the same as its picture.
    ''' </summary>
    Private Sub shipa_slot2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipa_slot2.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipa()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Slot 3 of ship a, handled the same as its picture.
    ''' </summary>
    Private Sub shipa_slot3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipa_slot3.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipa()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Slot 4 of ship a, handled the same as its picture.
    ''' </summary>
    Private Sub shipa_slot4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipa_slot4.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipa()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Slot 5 of ship a, handled the same as its picture.
    ''' </summary>
    Private Sub shipa_slot5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipa_slot5.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipa()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' This is the last slot handler for ship a. Six slot handlers exist here, against seven for
    ''' ship b and eight for ship c.
    ''' </summary>
    Private Sub shipa_slot6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipa_slot6.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipa()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Follows the same flow as load_shipa but reads and writes shipb_array, so only ship b's cargo
    ''' changes and ship b must be empty.
    ''' </summary>
    Public Sub load_shipb()
        If captain_round = True Then
            If shipb_array(1) = 0 Then
                p1_num_shipped = 0
                ' The same last-flag-wins choice of good as in load_shipa.
                If ready_to_ship_indigo = True Then
                    tempinteger = 0
                    tempstring2 = "Indigo"
                End If
                If ready_to_ship_sugar = True Then
                    tempinteger = 1
                    tempstring2 = "Sugar"
                End If
                If ready_to_ship_corn = True Then
                    tempinteger = 2
                    tempstring2 = "Corn"
                End If
                If ready_to_ship_tobacco = True Then
                    tempinteger = 3
                    tempstring2 = "Tobacco"
                End If
                If ready_to_ship_coffee = True Then
                    tempinteger = 4
                    tempstring2 = "Coffee"
                End If

                confirmbox_nopic("Are you sure you want to load the" & Str(shipb_array(0)) & " capacity ship with " & tempstring2 & "?")

                If confirmed = True Then
                    ' Fills ship b to capacity when the stock allows, storing the good code as
                    ' index + 1.
                    If p1_done_shipping = False AndAlso _
                      goods_p1_array(tempinteger) >= shipb_array(0) Then
                        shipb_array(1) = shipb_array(0)
                        shipb_array(2) = tempinteger + 1
                        goods_p1_array(tempinteger) = goods_p1_array(tempinteger) - shipb_array(0)
                        p1_num_shipped = shipb_array(0)

                        end_shipping_turn_p1()
                    End If

                    ' The repeated p1_done_shipping test keeps the leftover stock from a full load
                    ' from meeting this partial-load condition as well.
                    If p1_done_shipping = False AndAlso _
                      goods_p1_array(tempinteger) < shipb_array(0) Then
                        shipb_array(1) = goods_p1_array(tempinteger)
                        shipb_array(2) = tempinteger + 1
                        goods_p1_array(tempinteger) = 0
                        p1_num_shipped = shipb_array(1)

                        end_shipping_turn_p1()
                    End If

                    ' Captain bonus, taken at most once through captain_bonus_taken.
                    If current_role_chooser = 1 AndAlso _
                      captain_bonus_taken = False Then
                        p1_num_shipped = p1_num_shipped + 1
                        captain_bonus_taken = True
                    End If

                    check_for_building(351)
                    If found_building = True Then
                        p1_num_shipped = p1_num_shipped + 1
                        infobox_building1("Your manned Harbor generated +1 Victory Point for shipping.", 351)
                    End If

                    ' As in load_shipa, this call runs even when neither load block ran.
                    end_shipping_turn_p1()

                    vpchips_p1 = vpchips_p1 + p1_num_shipped
                    update_vp_bank_num_via_shipping()
                    make_player_goods_buttons_inactive()
                    make_ship_pics_inactive()
                    infobox_role("You shipped your " & tempstring2 & "  for" & Str(p1_num_shipped) & " Victory Points", "role_captain")
                    update_all_labels()
                End If
            End If
        Else
            MsgBox("It's not the Captain Round - You can't load a ship right now.")
        End If
    End Sub

    ''' <summary>
    ''' Ship b picture click, using the same check as the ship a handlers.
    ''' </summary>
    Private Sub shipb_pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipb_pic.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipb()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Ship b slot 1 routes to load_shipb, like the picture.
    ''' </summary>
    Private Sub shipb_slot1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipb_slot1.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipb()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Ship b slot 2 routes to load_shipb.
    ''' </summary>
    Private Sub shipb_slot2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipb_slot2.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipb()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Ship b slot 3 routes to load_shipb.
    ''' </summary>
    Private Sub shipb_slot3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipb_slot3.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipb()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Ship b slot 4 routes to load_shipb.
    ''' </summary>
    Private Sub shipb_slot4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipb_slot4.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipb()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Ship b slot 5 routes to load_shipb.
    ''' </summary>
    Private Sub shipb_slot5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipb_slot5.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipb()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Ship b slot 6 routes to load_shipb.
    ''' </summary>
    Private Sub shipb_slot6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipb_slot6.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipb()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Ship b slot 7, the last of its seven slot handlers, routes to load_shipb.
    ''' </summary>
    Private Sub shipb_slot7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipb_slot7.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipb()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Follows the same flow as load_shipa against shipc_array. Ship c must be empty, and its
    ''' capacity comes from shipc_array(0).
    ''' </summary>
    Public Sub load_shipc()
        If captain_round = True Then
            If shipc_array(1) = 0 Then
                p1_num_shipped = 0
                ' The same last-flag-wins choice of good and display name.
                If ready_to_ship_indigo = True Then
                    tempinteger = 0
                    tempstring2 = "Indigo"
                End If
                If ready_to_ship_sugar = True Then
                    tempinteger = 1
                    tempstring2 = "Sugar"
                End If
                If ready_to_ship_corn = True Then
                    tempinteger = 2
                    tempstring2 = "Corn"
                End If
                If ready_to_ship_tobacco = True Then
                    tempinteger = 3
                    tempstring2 = "Tobacco"
                End If
                If ready_to_ship_coffee = True Then
                    tempinteger = 4
                    tempstring2 = "Coffee"
                End If

                confirmbox_nopic("Are you sure you want to load the" & Str(shipc_array(0)) & " capacity ship with " & tempstring2 & "?")

                If confirmed = True Then
                    ' Full load: ship c is set to capacity and the capacity is removed from stock.
                    ' For example, capacity 6 with 8 corn leaves 2 corn and scores 6.
                    If p1_done_shipping = False AndAlso _
                      goods_p1_array(tempinteger) >= shipc_array(0) Then
                        shipc_array(1) = shipc_array(0)
                        shipc_array(2) = tempinteger + 1
                        goods_p1_array(tempinteger) = goods_p1_array(tempinteger) - shipc_array(0)
                        p1_num_shipped = shipc_array(0)

                        end_shipping_turn_p1()
                    End If

                    ' Partial load: all remaining stock goes aboard, guarded again by
                    ' p1_done_shipping after the call above.
                    If p1_done_shipping = False AndAlso _
                      goods_p1_array(tempinteger) < shipc_array(0) Then
                        shipc_array(1) = goods_p1_array(tempinteger)
                        shipc_array(2) = tempinteger + 1
                        goods_p1_array(tempinteger) = 0
                        p1_num_shipped = shipc_array(1)

                        end_shipping_turn_p1()
                    End If

                    If current_role_chooser = 1 AndAlso _
                      captain_bonus_taken = False Then
                        p1_num_shipped = p1_num_shipped + 1
                        captain_bonus_taken = True
                    End If

                    ' A manned Harbor (351) adds 1 point to this load.
                    check_for_building(351)
                    If found_building = True Then
                        p1_num_shipped = p1_num_shipped + 1
                        infobox_building1("Your manned Harbor generated +1 Victory Point for shipping.", 351)
                    End If

                    ' As in load_shipa, this call runs even when neither load block ran.
                    end_shipping_turn_p1()

                    vpchips_p1 = vpchips_p1 + p1_num_shipped
                    update_vp_bank_num_via_shipping()
                    make_player_goods_buttons_inactive()
                    make_ship_pics_inactive()
                    infobox_role("You shipped your " & tempstring2 & "  for" & Str(p1_num_shipped) & " Victory Points", "role_captain")
                    update_all_labels()
                End If
            End If
        Else
            MsgBox("It's not the Captain Round - You can't load a ship right now.")
        End If
    End Sub

    ''' <summary>
    ''' Ship c picture click, using the same check as the other ships.
    ''' </summary>
    Private Sub shipc_pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipc_pic.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipc()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Ship c slot 1 routes to load_shipc.
    ''' </summary>
    Private Sub shipc_slot1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipc_slot1.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipc()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Ship c slot 2 routes to load_shipc.
    ''' </summary>
    Private Sub shipc_slot2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipc_slot2.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipc()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Ship c slot 3 routes to load_shipc.
    ''' </summary>
    Private Sub shipc_slot3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipc_slot3.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipc()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Ship c slot 4 routes to load_shipc.
    ''' </summary>
    Private Sub shipc_slot4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipc_slot4.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipc()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Ship c slot 5 routes to load_shipc.
    ''' </summary>
    Private Sub shipc_slot5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipc_slot5.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipc()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Ship c slot 6 routes to load_shipc.
    ''' </summary>
    Private Sub shipc_slot6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipc_slot6.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipc()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Ship c slot 7 routes to load_shipc.
    ''' </summary>
    Private Sub shipc_slot7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipc_slot7.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipc()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub

    ''' <summary>
    ''' Ship c slot 8, the last of its eight slot handlers, routes to load_shipc like the others.
    ''' </summary>
    Private Sub shipc_slot8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles shipc_slot8.Click
        If current_player = 1 Then
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And _
              (p1_done_shipping = False) Then
                load_shipc()
            End If
        Else
            MsgBox("It's not your turn.")
        End If
    End Sub
End Class
