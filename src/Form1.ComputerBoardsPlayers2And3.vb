' Runs the computer-player side of the game for seats 2 to 5: shipping coffee for victory points,
' picking a role at random, moving colonists, and placing plantations, quarries and buildings.
' Each routine reads and writes shared Form fields, not parameters or return values: player
' arrays, bank and ship counters, and flags such as found_building, chance, tempinteger and the
' per-player done flags. Plantation and building entries are integer codes. The tens or hundreds
' part names the tile, and the units digit counts the colonists on it, so adding or removing a
' colonist is a plus or minus one on the code. Most routines end by calling update_all_labels so
' the screen matches the changed fields.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Players buildings are stored in the following arrays:

    Public Sub ship_coffee_via_shipc()
        ' Loads the current player's coffee (goods index 4) onto the ship held in shipc_array and
        ' pays victory points for it. There is one identical block for each player from 2 to 5;
        ' any other current_player value leaves everything unchanged.
        If current_player = 2 Then
            ' Index 3 acts as the room still open on the ship. If it covers all the player's
            ' coffee, everything is loaded and added to the cargo count in index 1, and index 2 is
            ' set to 5 as the ship's good.
            If shipc_array(3) >= goods_p2_array(4) Then
                p2_num_shipped = goods_p2_array(4)
                shipc_array(1) = shipc_array(1) + goods_p2_array(4)
                shipc_array(2) = 5
                goods_p2_array(4) = 0
            Else
                ' Otherwise only the open room is loaded, and index 1 is set to index 0, so the
                ' ship counts as full. Example: index 0 = 5, index 1 = 2, index 3 = 3, player
                ' holds 4 coffee; 3 are shipped, index 1 becomes 5, and the player keeps 1.
                p2_num_shipped = shipc_array(3)
                shipc_array(1) = shipc_array(0)
                goods_p2_array(4) = goods_p2_array(4) - p2_num_shipped
                shipc_array(2) = 5
            End If
            ' update_ship_cargo runs before any bonus is added, so the ship is credited only with
            ' the goods actually loaded, while the bonuses below go only into the victory point
            ' count.
            update_ship_cargo()
            ' The role chooser gets +1 once. Setting captain_bonus_taken stops any later shipment
            ' from earning it again until the flag is cleared.
            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped = p2_num_shipped + 1
                captain_bonus_taken = True
            End If
            ' check_for_building reports through the shared found_building flag; code 351 is the
            ' building the messages call the manned Harbor, worth +1 per shipment.
            check_for_building(351)
            If found_building = True Then
                p2_num_shipped = p2_num_shipped + 1
                infobox_building1(p2_name & "'s manned Harbor generated " & "+1 Victory Point for shipping.", 351)
            End If
            ' Total = goods loaded + captain bonus + Harbor bonus. Example: 3 coffee loaded by the
            ' role chooser who owns a manned Harbor gives 5 chips.
            vpchips_p2 = vpchips_p2 + p2_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p2_name & " shipped their Coffee for" & Str(p2_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        ' Same steps as player 2 on player 3's fields. Clearing the goods before setting index 2
        ' makes no difference to the result.
        If current_player = 3 Then
            If shipc_array(3) >= goods_p3_array(4) Then
                p3_num_shipped = goods_p3_array(4)
                shipc_array(1) = shipc_array(1) + goods_p3_array(4)
                goods_p3_array(4) = 0
                shipc_array(2) = 5
            Else
                p3_num_shipped = shipc_array(3)
                shipc_array(1) = shipc_array(0)
                goods_p3_array(4) = goods_p3_array(4) - p3_num_shipped
                shipc_array(2) = 5
            End If
            update_ship_cargo()
            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped = p3_num_shipped + 1
                captain_bonus_taken = True
            End If
            check_for_building(351)
            If found_building = True Then
                p3_num_shipped = p3_num_shipped + 1
                infobox_building1(p3_name & "'s manned Harbor generated " & "+1 Victory Point for shipping.", 351)
            End If
            vpchips_p3 = vpchips_p3 + p3_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p3_name & " shipped their Coffee for" & Str(p3_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        ' Same steps as player 2 on player 4's fields.
        If current_player = 4 Then
            If shipc_array(3) >= goods_p4_array(4) Then
                p4_num_shipped = goods_p4_array(4)
                shipc_array(1) = shipc_array(1) + goods_p4_array(4)
                goods_p4_array(4) = 0
                shipc_array(2) = 5
            Else
                p4_num_shipped = shipc_array(3)
                shipc_array(1) = shipc_array(0)
                goods_p4_array(4) = goods_p4_array(4) - p4_num_shipped
                shipc_array(2) = 5
            End If
            update_ship_cargo()
            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped = p4_num_shipped + 1
                captain_bonus_taken = True
            End If
            check_for_building(351)
            If found_building = True Then
                p4_num_shipped = p4_num_shipped + 1
                infobox_building1(p4_name & "'s manned Harbor generated " & "+1 Victory Point for shipping.", 351)
            End If
            vpchips_p4 = vpchips_p4 + p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name & " shipped their Coffee for" & Str(p4_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        ' Same steps as player 2 on player 5's fields.
        If current_player = 5 Then
            If shipc_array(3) >= goods_p5_array(4) Then
                p5_num_shipped = goods_p5_array(4)
                shipc_array(1) = shipc_array(1) + goods_p5_array(4)
                goods_p5_array(4) = 0
                shipc_array(2) = 5
            Else
                p5_num_shipped = shipc_array(3)
                shipc_array(1) = shipc_array(0)
                goods_p5_array(4) = goods_p5_array(4) - p5_num_shipped
                shipc_array(2) = 5
            End If
            update_ship_cargo()
            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped = p5_num_shipped + 1
                captain_bonus_taken = True
            End If
            check_for_building(351)
            If found_building = True Then
                p5_num_shipped = p5_num_shipped + 1
                infobox_building1(p5_name & "'s manned Harbor generated " & "+1 Victory Point for shipping.", 351)
            End If
            vpchips_p5 = vpchips_p5 + p5_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p5_name & " shipped their Coffee for" & Str(p5_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
    End Sub

    ''' <summary>
    ''' Ships all of the current player's coffee through a Wharf. No ship is involved: shipc_array
    ''' and update_ship_cargo are not touched, so ship room never limits the amount. Captain and
    ''' Harbor bonuses work as in ship_coffee_via_shipc. Only players 2 to 5 are handled.
    ''' </summary>
    Public Sub ship_coffee_via_wharf()

        If current_player = 2 Then
            ' All coffee counts. With zero coffee the player still collects any captain or Harbor
            ' bonus.
            p2_num_shipped = goods_p2_array(4)
            goods_p2_array(4) = 0
            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped = p2_num_shipped + 1
                captain_bonus_taken = True
            End If
            ' The Wharf message comes after the captain bonus is counted but before the Harbor
            ' check, so the messages appear as Wharf, Harbor, then the total.
            infobox_building1(p2_name & " is using their manned Wharf to ship " & "all their Coffee.", 361)
            check_for_building(351)
            If found_building = True Then
                p2_num_shipped = p2_num_shipped + 1
                infobox_building1(p2_name & "'s manned Harbor generated " & "+1 Victory Point for shipping.", 351)
            End If
            ' Example: 4 coffee with no captain bonus and a manned Harbor gives 5 chips.
            vpchips_p2 = vpchips_p2 + p2_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p2_name & " shipped their Coffee for" & Str(p2_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Same Wharf steps for player 3.
        If current_player = 3 Then
            p3_num_shipped = goods_p3_array(4)
            goods_p3_array(4) = 0
            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped = p3_num_shipped + 1
                captain_bonus_taken = True
            End If
            infobox_building1(p3_name & " is using their manned Wharf to ship " & "all their Coffee.", 361)
            check_for_building(351)
            If found_building = True Then
                p3_num_shipped = p3_num_shipped + 1
                infobox_building1(p3_name & "'s manned Harbor generated " & "+1 Victory Point for shipping.", 351)
            End If
            vpchips_p3 = vpchips_p3 + p3_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p3_name & " shipped their Coffee for" & Str(p3_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Same Wharf steps for player 4.
        If current_player = 4 Then
            p4_num_shipped = goods_p4_array(4)
            goods_p4_array(4) = 0
            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped = p4_num_shipped + 1
                captain_bonus_taken = True
            End If
            infobox_building1(p4_name & "is using their manned Wharf to ship " & "all their Coffee.", 361)
            check_for_building(351)
            If found_building = True Then
                p4_num_shipped = p4_num_shipped + 1
                infobox_building1(p4_name & "'s manned Harbor generated " & "+1 Victory Point for shipping.", 351)
            End If
            vpchips_p4 = vpchips_p4 + p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name & " shipped their Coffee for" & Str(p4_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Same Wharf steps for player 5.
        If current_player = 5 Then
            p5_num_shipped = goods_p5_array(4)
            goods_p5_array(4) = 0
            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped = p5_num_shipped + 1
                captain_bonus_taken = True
            End If
            infobox_building1(p5_name & " is using their manned Wharf to ship " & "all their Coffee.", 361)
            check_for_building(351)
            If found_building = True Then
                p5_num_shipped = p5_num_shipped + 1
                infobox_building1(p5_name & "'s manned Harbor generated " & "+1 Victory Point for shipping.", 351)
            End If
            vpchips_p5 = vpchips_p5 + p5_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p5_name & " shipped their Coffee for" & Str(p5_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

    End Sub

    ''' <summary>
    ''' On each call, every set block flag for settler, mayor, builder, prospector1 and prospector2
    ''' gets its own roll of chance_of_action(5), which sets the shared chance flag. A blocked role
    ''' can therefore come back later. The craftsman, trader and captain flags are never cleared
    ''' here, but the random pick below still obeys them.
    ''' </summary>
    Public Sub ai_role_choice_maintenance()
        If dont_choose_settler = True Then
            chance_of_action(5)
            If chance = True Then
                dont_choose_settler = False
            End If
        End If
        If dont_choose_mayor = True Then
            chance_of_action(5)
            If chance = True Then
                dont_choose_mayor = False
            End If
        End If
        If dont_choose_builder = True Then
            chance_of_action(5)
            If chance = True Then
                dont_choose_builder = False
            End If
        End If
        If dont_choose_prospector1 = True Then
            chance_of_action(5)
            If chance = True Then
                dont_choose_prospector1 = False
            End If
        End If
        If dont_choose_prospector2 = True Then
            chance_of_action(5)
            If chance = True Then
                dont_choose_prospector2 = False
            End If
        End If
        ' generate_random1 puts a value in random1 from a range whose top grows with
        ' number_of_players. Each value from 0 to 7 maps to one role. If the rolled role is
        ' blocked, or no value matches, role_choice keeps whatever it held before.
        ' need_to_choose_random is not reset here.
        If need_to_choose_random = True Then
            generate_random1(0, number_of_players + 2)
            If random1 = 0 And dont_choose_settler = False Then
                role_choice = "settler"
            End If
            If random1 = 1 And dont_choose_mayor = False Then
                role_choice = "mayor"
            End If
            If random1 = 2 And dont_choose_builder = False Then
                role_choice = "builder"
            End If
            If random1 = 3 And dont_choose_craftsman = False Then
                role_choice = "craftsman"
            End If
            If random1 = 4 And dont_choose_trader = False Then
                role_choice = "trader"
            End If
            If random1 = 5 And dont_choose_captain = False Then
                role_choice = "captain"
            End If
            If random1 = 6 And dont_choose_prospector1 = False Then
                role_choice = "prospector1"
            End If
            If random1 = 7 And dont_choose_prospector2 = False Then
                role_choice = "prospector2"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves all of player 2's colonists off plantations and buildings into
    ''' idle_colonists_array(2). The loops use the shared counter1 and counter2 fields.
    ''' </summary>
    Public Sub p2_remove_all_colonists_to_idle()
        'First remove all colonists from plantations:
        counter1 = 0
        Do
            ' Str puts a leading space before a positive number, so a code such as 41 becomes "
            ' 41" and index 2 is its units digit. Only "1" is tested, which allows one colonist
            ' per plantation, and each of the 12 slots (0 to 11) is checked once.
            If plantations_p2_array(counter1) <> 0 Then
                If Str(plantations_p2_array(counter1))(2) = "1" Then
                    plantations_p2_array(counter1) = plantations_p2_array(counter1) - 1
                    idle_colonists_array(2) = idle_colonists_array(2) + 1
                Else
                    'No colonists on the plantation (2nd char = 0):
                End If
            End If
            counter1 = counter1 + 1
        Loop Until counter1 > 11
        'Next remove all colonists from buildings:
        counter1 = 0
        ' Covers 20 building slots. The inner loop checks the same slot five times and removes one
        ' colonist per pass while the units digit is not zero, so up to five are cleared per
        ' building.
        Do
            counter2 = 0
            Do
                ' Empty slots (0) and 999 entries are skipped. Index 3 is the units digit only for
                ' three-digit codes. Example: 343 gives " 343" with "3" at index 3; passes 1 to 3
                ' step it to 342, 341 and 340 and add 3 idle colonists, and passes 4 and 5 see
                ' "0".
                If buildings_p2_array(counter1) <> 0 And buildings_p2_array(counter1) <> 999 Then
                    If Str(buildings_p2_array(counter1))(3) <> "0" Then
                        buildings_p2_array(counter1) = buildings_p2_array(counter1) - 1
                        idle_colonists_array(2) = idle_colonists_array(2) + 1
                    Else
                        'No colonists on the building (3rd char = 0):
                    End If
                End If
                counter2 = counter2 + 1
            Loop Until counter2 > 4
            counter1 = counter1 + 1
        Loop Until counter1 > 19
    End Sub

    ''' <summary>
    ''' Same removal as for player 2, on player 3's arrays and idle_colonists_array(3).
    ''' </summary>
    Public Sub p3_remove_all_colonists_to_idle()
        'First remove all colonists from plantations:
        counter1 = 0
        Do
            If plantations_p3_array(counter1) <> 0 Then
                If Str(plantations_p3_array(counter1))(2) = "1" Then
                    plantations_p3_array(counter1) = plantations_p3_array(counter1) - 1
                    idle_colonists_array(3) = idle_colonists_array(3) + 1
                Else
                    'No colonists on the plantation (2nd char = 0):
                End If
            End If
            counter1 = counter1 + 1
        Loop Until counter1 > 11
        'Next remove all colonists from buildings:
        counter1 = 0
        Do
            counter2 = 0
            Do
                If buildings_p3_array(counter1) <> 0 And buildings_p3_array(counter1) <> 999 Then
                    If Str(buildings_p3_array(counter1))(3) <> "0" Then
                        buildings_p3_array(counter1) = buildings_p3_array(counter1) - 1
                        idle_colonists_array(3) = idle_colonists_array(3) + 1
                    Else
                        'No colonists on the building (3rd char = 0):
                    End If
                End If
                counter2 = counter2 + 1
            Loop Until counter2 > 4
            counter1 = counter1 + 1
        Loop Until counter1 > 19
    End Sub

    ''' <summary>
    ''' Same removal for player 4, into idle_colonists_array(4).
    ''' </summary>
    Public Sub p4_remove_all_colonists_to_idle()
        'First remove all colonists from plantations:
        counter1 = 0
        Do
            If plantations_p4_array(counter1) <> 0 Then
                If Str(plantations_p4_array(counter1))(2) = "1" Then
                    plantations_p4_array(counter1) = plantations_p4_array(counter1) - 1
                    idle_colonists_array(4) = idle_colonists_array(4) + 1
                Else
                    'No colonists on the plantation (2nd char = 0):
                End If
            End If
            counter1 = counter1 + 1
        Loop Until counter1 > 11
        'Next remove all colonists from buildings:
        counter1 = 0
        Do
            counter2 = 0
            Do
                If buildings_p4_array(counter1) <> 0 And buildings_p4_array(counter1) <> 999 Then
                    If Str(buildings_p4_array(counter1))(3) <> "0" Then
                        buildings_p4_array(counter1) = buildings_p4_array(counter1) - 1
                        idle_colonists_array(4) = idle_colonists_array(4) + 1
                    Else
                        'No colonists on the building (3rd char = 0):
                    End If
                End If
                counter2 = counter2 + 1
            Loop Until counter2 > 4
            counter1 = counter1 + 1
        Loop Until counter1 > 19
    End Sub

    ''' <summary>
    ''' Same removal for player 5, into idle_colonists_array(5).
    ''' </summary>
    Public Sub p5_remove_all_colonists_to_idle()
        'First remove all colonists from plantations:
        counter1 = 0
        Do
            If plantations_p5_array(counter1) <> 0 Then
                If Str(plantations_p5_array(counter1))(2) = "1" Then
                    plantations_p5_array(counter1) = plantations_p5_array(counter1) - 1
                    idle_colonists_array(5) = idle_colonists_array(5) + 1
                Else
                    'No colonists on the plantation (2nd char = 0):
                End If
            End If
            counter1 = counter1 + 1
        Loop Until counter1 > 11
        'Next remove all colonists from buildings:
        counter1 = 0
        Do
            counter2 = 0
            Do
                If buildings_p5_array(counter1) <> 0 And buildings_p5_array(counter1) <> 999 Then
                    If Str(buildings_p5_array(counter1))(3) <> "0" Then
                        buildings_p5_array(counter1) = buildings_p5_array(counter1) - 1
                        idle_colonists_array(5) = idle_colonists_array(5) + 1
                    Else
                        'No colonists on the building (3rd char = 0):
                    End If
                End If
                counter2 = counter2 + 1
            Loop Until counter2 > 4
            counter1 = counter1 + 1
        Loop Until counter1 > 19
    End Sub

    ''' <summary>
    ''' Places a plantation of type 10, 20, 30, 40 or 50 at index num_plantations_p2, then calls
    ''' update_num_plantations. Writing before that refresh is what lets each new tile fill the next
    ''' empty slot.
    ''' </summary>
    Public Sub p2_place_plantation(ByVal plant_type)
        ' Picks the offer slot for this type into the shared tempinteger. Any other plant_type
        ' leaves tempinteger at its last value, and that slot is then cleared.
        If plant_type = 10 Then
            tempinteger = indigo_available_slot
        End If
        If plant_type = 20 Then
            tempinteger = sugar_available_slot
        End If
        If plant_type = 30 Then
            tempinteger = corn_available_slot
        End If
        If plant_type = 40 Then
            tempinteger = tobacco_available_slot
        End If
        If plant_type = 50 Then
            tempinteger = coffee_available_slot
        End If
        ' With a manned Hospice, a colonist comes from the bank first, then the ship. The tile is
        ' stored as plant_type + 1, the one-colonist code that the removal routine tests for, and
        ' colonists_array(2) goes up. If neither source has any colonists, the tile is placed
        ' empty.
        If p2_manned_hospice = True Then
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                plantations_p2_array(num_plantations_p2) = plant_type + 1
                update_num_plantations()
                ' Setting the offer slot to 0 takes the tile out of the offer; every branch does
                ' this.
                plantation_available_array(tempinteger) = 0
                infobox_building1(p2_name & "'s Hospice has granted a colonist " & "for their plantation.", 231)
                colonists_array(2) = colonists_array(2) + 1
                p2_ai_done = True
            ElseIf colonists_ship_num > 0 Then
                colonists_ship_num = colonists_ship_num - 1
                plantations_p2_array(num_plantations_p2) = plant_type + 1
                update_num_plantations()
                plantation_available_array(tempinteger) = 0
                infobox_building1(p2_name & "'s Hospice has granted a colonist " & "for their plantation. Since there were no colonists " & "left in the bank, you were given one from the ship.", 231)
                colonists_array(2) = colonists_array(2) + 1
                p2_ai_done = True
            Else
                plantations_p2_array(num_plantations_p2) = plant_type
                update_num_plantations()
                plantation_available_array(tempinteger) = 0
                infobox_building1(p2_name & "has a manned Hospice. However, " & "since there are no colonists remaining, they did " & "not receive one.", 231)
                ' Every branch sets p2_ai_done, so the player's turn counts as done whatever the
                ' colonist outcome.
                p2_ai_done = True
            End If
        Else
            plantations_p2_array(num_plantations_p2) = plant_type
            update_num_plantations()
            plantation_available_array(tempinteger) = 0
            p2_ai_done = True
        End If
        update_all_labels()
    End Sub

    ''' <summary>
    ''' Places a quarry for player 2: 60 when empty, 61 when the Hospice grants a colonist, with the
    ''' same bank-then-ship order as plantations. Every branch takes one from goods_bank_array(5)
    ''' without checking its value.
    ''' </summary>
    Public Sub p2_place_quarry()
        If p2_manned_hospice = True Then
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                plantations_p2_array(num_plantations_p2) = 61
                update_num_plantations()
                goods_bank_array(5) = goods_bank_array(5) - 1
                infobox_building1(p2_name & "'s Hospice has granted a colonist " & "for their Quarry.", 231)
                colonists_array(2) = colonists_array(2) + 1
                p2_ai_done = True
            ElseIf colonists_ship_num > 0 Then
                colonists_ship_num = colonists_ship_num - 1
                plantations_p2_array(num_plantations_p2) = 61
                update_num_plantations()
                goods_bank_array(5) = goods_bank_array(5) - 1
                infobox_building1(p2_name & "'s Hospice has granted a colonist " & "for their Quarry. Since there were no colonists " & "left in the bank, you were given one from the ship.", 231)
                colonists_array(2) = colonists_array(2) + 1
                p2_ai_done = True
            Else
                plantations_p2_array(num_plantations_p2) = 60
                update_num_plantations()
                goods_bank_array(5) = goods_bank_array(5) - 1
                infobox_building1(p2_name & "has a manned Hospice. However, " & "since there are no colonists remaining, they did " & "not receive one.", 231)
                p2_ai_done = True
            End If
        Else
            plantations_p2_array(num_plantations_p2) = 60
            update_num_plantations()
            goods_bank_array(5) = goods_bank_array(5) - 1
            p2_ai_done = True
        End If
        update_all_labels()
    End Sub

    ''' <summary>
    ''' Adds one colonist to the plantation at plantation_slot and one to the building at
    ''' building_slot by raising their units digits, and takes two from idle. The shared slots must
    ''' be set beforehand; idle count and building room are not checked here.
    ''' </summary>
    Public Sub p2_place_matching_production()
        plantations_p2_array(plantation_slot) = plantations_p2_array(plantation_slot) + 1
        buildings_p2_array(building_slot) = buildings_p2_array(building_slot) + 1
        idle_colonists_array(2) = idle_colonists_array(2) - 2
        update_all_labels()
    End Sub

    ''' <summary>
    ''' Records a new building for player 2 at index num_buildings_p2. If check_for_building(341),
    ''' the manned University, succeeds and the bank or ship has a colonist, one is granted (bank
    ''' first) and buildnum + 1 is stored; otherwise buildnum is stored. Gold, supply, done flags
    ''' and labels are not changed here.
    ''' </summary>
    Public Sub p2_process_building(ByVal buildnum)
        check_for_building(341)
        ' The outer test makes sure one inner branch always runs, so taking this branch always
        ' grants a colonist.
        If found_building = True And (colonists_bank_num > 0 Or colonists_ship_num > 0) Then
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                infobox_building1(p2_name & "'s manned University granted a " & "colonist for their building.", 341)
                colonists_array(2) = colonists_array(2) + 1
            ElseIf colonists_ship_num > 0 Then
                colonists_ship_num = colonists_ship_num - 1
                infobox_building1(p2_name & "'s manned University granted a " & "colonist for their building.", 341)
                colonists_array(2) = colonists_array(2) + 1
            End If
            buildings_p2_array(num_buildings_p2) = buildnum + 1
        Else
            buildings_p2_array(num_buildings_p2) = buildnum
        End If
    End Sub

    ''' <summary>
    ''' determine_where_to_build_large_p2 sets large_build_spot; 99 means no room, and then only the
    ''' labels refresh. Codes 410 to 450 map to supply indexes 18 to 22 (for example 430 gives 20).
    ''' Any other code leaves tempinteger unchanged.
    ''' </summary>
    Public Sub p2_process_building_large(ByVal buildnum)
        determine_where_to_build_large_p2()
        If buildnum = 410 Then
            tempinteger = 18
        End If
        If buildnum = 420 Then
            tempinteger = 19
        End If
        If buildnum = 430 Then
            tempinteger = 20
        End If
        If buildnum = 440 Then
            tempinteger = 21
        End If
        If buildnum = 450 Then
            tempinteger = 22
        End If
        If large_build_spot <> 99 Then
            check_for_building(341)
            ' Same University grant as p2_process_building: a colonist from the bank first, then
            ' the ship, giving code buildnum + 1.
            If found_building = True And (colonists_bank_num > 0 Or colonists_ship_num > 0) Then
                If colonists_bank_num > 0 Then
                    colonists_bank_num = colonists_bank_num - 1
                    infobox_building1(p2_name & "'s manned University granted a " & "colonist for their building.", 341)
                    colonists_array(2) = colonists_array(2) + 1
                ElseIf colonists_ship_num > 0 Then
                    colonists_ship_num = colonists_ship_num - 1
                    infobox_building1(p2_name & "'s manned University granted a " & "colonist for their building.", 341)
                    colonists_array(2) = colonists_array(2) + 1
                End If
                infobox_building2(p2_name & " built this large building.", buildnum)
                buildings_p2_array(large_build_spot) = buildnum + 1
                ' Both branches take one from the building's supply, charge build_final_cost as
                ' already computed, and set p2_ai_done and p2_built.
                buildings_available_array(tempinteger) = buildings_available_array(tempinteger) - 1
                gold_p2 = gold_p2 - build_final_cost
                p2_ai_done = True
                p2_built = True
            Else
                infobox_building2(p2_name & " built this large building.", buildnum)
                buildings_p2_array(large_build_spot) = buildnum
                buildings_available_array(tempinteger) = buildings_available_array(tempinteger) - 1
                gold_p2 = gold_p2 - build_final_cost
                p2_ai_done = True
                p2_built = True
            End If
        End If
        update_all_labels()
    End Sub

    ''' <summary>
    ''' Same placement as p2_place_plantation, using player 3's array, num_plantations_p3,
    ''' p3_manned_hospice and colonists_array(3).
    ''' </summary>
    Public Sub p3_place_plantation(ByVal plant_type)
        If plant_type = 10 Then
            tempinteger = indigo_available_slot
        End If
        If plant_type = 20 Then
            tempinteger = sugar_available_slot
        End If
        If plant_type = 30 Then
            tempinteger = corn_available_slot
        End If
        If plant_type = 40 Then
            tempinteger = tobacco_available_slot
        End If
        If plant_type = 50 Then
            tempinteger = coffee_available_slot
        End If
        ' Hospice order is the same: bank, then ship, then an empty tile.
        If p3_manned_hospice = True Then
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                plantations_p3_array(num_plantations_p3) = plant_type + 1
                update_num_plantations()
                plantation_available_array(tempinteger) = 0
                infobox_building1(p3_name & "'s Hospice has granted a colonist " & "for their plantation.", 231)
                colonists_array(3) = colonists_array(3) + 1
                p3_ai_done = True
            ElseIf colonists_ship_num > 0 Then
                colonists_ship_num = colonists_ship_num - 1
                plantations_p3_array(num_plantations_p3) = plant_type + 1
                update_num_plantations()
                plantation_available_array(tempinteger) = 0
                infobox_building1(p3_name & "'s Hospice has granted a colonist " & "for their plantation. Since there were no colonists " & "left in the bank, you were given one from the ship.", 231)
                colonists_array(3) = colonists_array(3) + 1
                p3_ai_done = True
            Else
                plantations_p3_array(num_plantations_p3) = plant_type
                update_num_plantations()
                plantation_available_array(tempinteger) = 0
                infobox_building1(p3_name & "has a manned Hospice. However, " & "since there are no colonists remaining, they did " & "not receive one.", 231)
                p3_ai_done = True
            End If
        Else
            plantations_p3_array(num_plantations_p3) = plant_type
            update_num_plantations()
            plantation_available_array(tempinteger) = 0
            p3_ai_done = True
        End If
        update_all_labels()
    End Sub

    ''' <summary>
    ''' Same quarry placement as for player 2: 60 or 61 at num_plantations_p3, and
    ''' goods_bank_array(5) reduced in every branch.
    ''' </summary>
    Public Sub p3_place_quarry()
        If p3_manned_hospice = True Then
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                plantations_p3_array(num_plantations_p3) = 61
                update_num_plantations()
                goods_bank_array(5) = goods_bank_array(5) - 1
                infobox_building1(p3_name & "'s Hospice has granted a colonist " & "for their Quarry.", 231)
                colonists_array(3) = colonists_array(3) + 1
                p3_ai_done = True
            ElseIf colonists_ship_num > 0 Then
                colonists_ship_num = colonists_ship_num - 1
                plantations_p3_array(num_plantations_p3) = 61
                update_num_plantations()
                goods_bank_array(5) = goods_bank_array(5) - 1
                infobox_building1(p3_name & "'s Hospice has granted a colonist " & "for their Quarry. Since there were no colonists " & "left in the bank, you were given one from the ship.", 231)
                colonists_array(3) = colonists_array(3) + 1
                p3_ai_done = True
            Else
                plantations_p3_array(num_plantations_p3) = 60
                update_num_plantations()
                goods_bank_array(5) = goods_bank_array(5) - 1
                infobox_building1(p3_name & "has a manned Hospice. However, " & "since there are no colonists remaining, they did " & "not receive one.", 231)
                p3_ai_done = True
            End If
        Else
            plantations_p3_array(num_plantations_p3) = 60
            update_num_plantations()
            goods_bank_array(5) = goods_bank_array(5) - 1
            p3_ai_done = True
        End If
        update_all_labels()
    End Sub

    ''' <summary>
    ''' Same as p2_place_matching_production on player 3's arrays, taking two from
    ''' idle_colonists_array(3).
    ''' </summary>
    Public Sub p3_place_matching_production()
        plantations_p3_array(plantation_slot) = plantations_p3_array(plantation_slot) + 1
        buildings_p3_array(building_slot) = buildings_p3_array(building_slot) + 1
        idle_colonists_array(3) = idle_colonists_array(3) - 2
        update_all_labels()
    End Sub

    ''' <summary>
    ''' Same as p2_process_building for player 3, storing at num_buildings_p3 and leaving gold,
    ''' supply, done flags and labels unchanged.
    ''' </summary>
    Public Sub p3_process_building(ByVal buildnum)
        check_for_building(341)
        If found_building = True And (colonists_bank_num > 0 Or colonists_ship_num > 0) Then
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                infobox_building1(p3_name & "'s manned University granted a " & "colonist for their building.", 341)
                colonists_array(3) = colonists_array(3) + 1
            ElseIf colonists_ship_num > 0 Then
                colonists_ship_num = colonists_ship_num - 1
                infobox_building1(p3_name & "'s manned University granted a " & "colonist for their building.", 341)
                colonists_array(3) = colonists_array(3) + 1
            End If
            buildings_p3_array(num_buildings_p3) = buildnum + 1
        Else
            buildings_p3_array(num_buildings_p3) = buildnum
        End If
    End Sub

End Class
