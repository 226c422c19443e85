' Applies placement and building choices for players 3 to 5 and switches the cursors of the
' board's clickable controls. Each placement or build routine writes a code into that player's
' plantation or building array. When a manned Hospice (231) or University (341) grants a colonist,
' one is added to that code, and the colonist is taken from colonists_bank_num first and from
' colonists_ship_num only when the bank is empty. The routines then take stock from the shared
' pools, and most end by calling update_all_labels. They pass values through Form-level fields
' such as tempinteger, large_build_spot, found_building, build_final_cost, plantation_slot and
' building_slot, so earlier calls must set those fields first. The cursor routines set Hand on
' controls that can be clicked now and Help or No on the rest.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Places a large building for player 3. determine_where_to_build_large_p3 runs first, and
    ''' large_build_spot is read as its result. Both the building's slot and the stock index depend
    ''' on buildnum.
    ''' </summary>
    Public Sub p3_process_building_large(ByVal buildnum)
        Call determine_where_to_build_large_p3()
        '_____________________________________________finds the right building location based on the building number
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
        '_____________________________________________
        If large_build_spot <> 99 Then
            ' This block runs only when large_build_spot is not 99. With 99 nothing is placed, no
            ' gold is paid and p3_ai_done and p3_built keep their values, so only the labels are
            ' refreshed. found_building, read right after check_for_building(341), is taken as
            ' that check's result.
            Call check_for_building(341)
            ' The And means a University alone is not enough: at least one colonist must remain in
            ' the bank or on the ship, or else the plain code is stored.
            If found_building = True And (colonists_bank_num > 0 Or colonists_ship_num > 0) Then
                ' The University's colonist comes from the bank first and from the ship only when
                ' the bank is empty. If both are empty, the Else branch builds it without one.
                If colonists_bank_num > 0 Then
                    colonists_bank_num = colonists_bank_num - 1
                    Call infobox_building1(p3_name & "'s manned University granted a colonist for their building.", 341)
                    ' colonists_array(3) rises by the same one that left the bank or ship, so the
                    ' total number of colonists stays the same.
                    colonists_array(3) += 1
                ElseIf colonists_ship_num > 0 Then
                    colonists_ship_num = colonists_ship_num - 1
                    Call infobox_building1(p3_name & "'s manned University granted a colonist for their building.", 341)
                    colonists_array(3) += 1
                End If
                Call infobox_building2(p3_name & " built this large building.", buildnum)
                ' The +1 records the granted colonist in the stored code. For example, buildnum
                ' 440 with a colonist is stored as 441, while the Else branch stores plain 440.
                buildings_p3_array(large_build_spot) = buildnum + 1 '+1
                buildings_available_array(tempinteger) = buildings_available_array(tempinteger) - 1 '-1
                ' build_final_cost is not computed here. It must already hold this building's
                ' price for player 3 when the routine is called.
                gold_p3 = gold_p3 - build_final_cost
                ' These two flags are set only on a successful build, in both branches, so callers
                ' can tell a placed building from a spot of 99.
                p3_ai_done = True
                p3_built = True
            Else
                Call infobox_building2(p3_name & " built this large building.", buildnum)
                buildings_p3_array(large_build_spot) = buildnum
                buildings_available_array(tempinteger) = buildings_available_array(tempinteger) - 1 '-1
                gold_p3 = gold_p3 - build_final_cost
                p3_ai_done = True
                p3_built = True
            End If
        End If
        Call update_all_labels()
    End Sub

    ''' <summary>
    ''' Puts the chosen crop into player 4's next plantation slot. It clears that crop's slot in
    ''' plantation_available_array and grants a colonist only when p4_manned_hospice is True and the
    ''' bank or ship still has one.
    ''' </summary>
    Public Sub p4_place_plantation(ByVal plant_type)
        'Note: the actual work of selecting and confirming the plantation placement is done in the main event handling sub
        'Here we just actually make the change, which is only done if the player confirms the selection
        If plant_type = 10 Then tempinteger = indigo_available_slot
        ' plant_type 10, 20, 30, 40 or 50 picks the matching *_available_slot field as the index
        ' that is cleared below.
        If plant_type = 20 Then tempinteger = sugar_available_slot
        If plant_type = 30 Then tempinteger = corn_available_slot
        If plant_type = 40 Then tempinteger = tobacco_available_slot
        If plant_type = 50 Then tempinteger = coffee_available_slot
        ' Worked case: plant_type 30 with a manned Hospice, bank 0 and ship 3. The ship drops to
        ' 2, code 31 is stored, colonists_array(4) rises by one and
        ' plantation_available_array(corn_available_slot) becomes 0.
        If p4_manned_hospice = True Then
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                ' The write goes to index num_plantations_p4 before update_num_plantations runs,
                ' so that index must point at player 4's first free slot on entry.
                plantations_p4_array(num_plantations_p4) = plant_type + 1
                Call update_num_plantations()
                plantation_available_array(tempinteger) = 0
                Call infobox_building1(p4_name & "'s Hospice has granted a colonist for their plantation.", 231)
                colonists_array(4) += 1
                p4_ai_done = True
            ElseIf colonists_ship_num > 0 Then
                colonists_ship_num = colonists_ship_num - 1
                plantations_p4_array(num_plantations_p4) = plant_type + 1
                Call update_num_plantations()
                plantation_available_array(tempinteger) = 0
                Call infobox_building1(p4_name & "'s Hospice has granted a colonist for their plantation. Since there were no colonists left in the bank, you were given one from the ship.", 231)
                colonists_array(4) += 1
                p4_ai_done = True
            Else
                ' When the Hospice finds neither bank nor ship colonists, the plain code is
                ' stored, exactly as for a player without the building, but the player is still
                ' told why.
                plantations_p4_array(num_plantations_p4) = plant_type
                Call update_num_plantations()
                plantation_available_array(tempinteger) = 0
                Call infobox_building1(p4_name & "has a manned Hospice. However, since there are no colonists remaining, they did not receive one.", 231)
                p4_ai_done = True
            End If
        Else
            plantations_p4_array(num_plantations_p4) = plant_type
            Call update_num_plantations()
            plantation_available_array(tempinteger) = 0
            p4_ai_done = True
        End If
        Call update_all_labels()
    End Sub

    ''' <summary>
    ''' Gives player 4 a quarry. Code 60 is a quarry without a colonist and 61 a quarry with one.
    ''' goods_bank_array(5) is the quarry stock and drops by one in every branch.
    ''' </summary>
    Public Sub p4_place_quarry()
        If p4_manned_hospice = True Then
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                ' The bank is checked before the ship, so the ship loses a colonist only when the
                ' bank is at 0.
                plantations_p4_array(num_plantations_p4) = 61
                Call update_num_plantations()
                goods_bank_array(5) = goods_bank_array(5) - 1
                Call infobox_building1(p4_name & "'s Hospice has granted a colonist for their Quarry.", 231)
                colonists_array(4) += 1
                p4_ai_done = True
            ElseIf colonists_ship_num > 0 Then
                colonists_ship_num = colonists_ship_num - 1
                plantations_p4_array(num_plantations_p4) = 61
                Call update_num_plantations()
                goods_bank_array(5) = goods_bank_array(5) - 1
                Call infobox_building1(p4_name & "'s Hospice has granted a colonist for their Quarry. Since there were no colonists left in the bank, you were given one from the ship.", 231)
                colonists_array(4) += 1
                p4_ai_done = True
            Else
                plantations_p4_array(num_plantations_p4) = 60
                Call update_num_plantations()
                goods_bank_array(5) = goods_bank_array(5) - 1
                Call infobox_building1(p4_name & "has a manned Hospice. However, since there are no colonists remaining, they did not receive one.", 231)
                p4_ai_done = True
            End If
        Else
            plantations_p4_array(num_plantations_p4) = 60
            Call update_num_plantations()
            goods_bank_array(5) = goods_bank_array(5) - 1
            p4_ai_done = True
        End If
        Call update_all_labels()
    End Sub

    ''' <summary>
    ''' Adds one colonist to each of two slots chosen beforehand in plantation_slot and
    ''' building_slot, so both fields must be set for player 4 before the call.
    ''' </summary>
    Public Sub p4_place_matching_production()
        'mayor work routine---all places for processing matched records have been extensively commented, so I will skip down to bigger issues
        'adds the production to the plantation and building arrays
        plantations_p4_array(plantation_slot) += 1
        buildings_p4_array(building_slot) += 1
        'subtracts colonists
        idle_colonists_array(4) -= 2
        Call update_all_labels()
    End Sub

    ''' <summary>
    ''' Writes a normal building code for player 4 at index num_buildings_p4. Unlike the
    ''' large-building routine, it leaves gold, buildings_available_array, the done flags and the
    ''' labels untouched.
    ''' </summary>
    Public Sub p4_process_building(ByVal buildnum)
        '_____________________________________________catches manned University
        Call check_for_building(341)
        ' With a University but no colonist in bank or ship, control falls to the Else branch and
        ' the plain buildnum is stored.
        If found_building = True And (colonists_bank_num > 0 Or colonists_ship_num > 0) Then
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                Call infobox_building1(p4_name & "'s manned University granted a colonist for their building.", 341)
                colonists_array(4) += 1
            ElseIf colonists_ship_num > 0 Then
                colonists_ship_num = colonists_ship_num - 1
                Call infobox_building1(p4_name & "'s manned University granted a colonist for their building.", 341)
                colonists_array(4) += 1
            End If
            ' The stored code is buildnum + 1 whenever a colonist was granted, for example 210
            ' becomes 211.
            buildings_p4_array(num_buildings_p4) = buildnum + 1
        Else
            buildings_p4_array(num_buildings_p4) = buildnum
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the player 3 version, using player 4's spot from
    ''' determine_where_to_build_large_p4, its gold, colonist count and flags. buildnum must be one
    ''' of 410 to 450 so that tempinteger points into indices 18 to 22.
    ''' </summary>
    Public Sub p4_process_building_large(ByVal buildnum)
        Call determine_where_to_build_large_p4()
        '_____________________________________________finds the right building location based on the building number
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
        '_____________________________________________
        If large_build_spot <> 99 Then
            ' Reached only when a spot other than 99 was found. found_building is read as the
            ' University check's result.
            Call check_for_building(341)
            If found_building = True And (colonists_bank_num > 0 Or colonists_ship_num > 0) Then
                If colonists_bank_num > 0 Then
                    colonists_bank_num = colonists_bank_num - 1
                    Call infobox_building1(p4_name & "'s manned University granted a colonist for their building.", 341)
                    colonists_array(4) += 1
                ElseIf colonists_ship_num > 0 Then
                    colonists_ship_num = colonists_ship_num - 1
                    Call infobox_building1(p4_name & "'s manned University granted a colonist for their building.", 341)
                    colonists_array(4) += 1
                End If
                Call infobox_building2(p4_name & " built this large building.", buildnum)
                ' Example: with a University and bank 0, ship 1, buildnum 450 leaves the ship at
                ' 0, stores 451 and takes one from buildings_available_array(22).
                buildings_p4_array(large_build_spot) = buildnum + 1 '+1
                buildings_available_array(tempinteger) = buildings_available_array(tempinteger) - 1 '-1
                gold_p4 = gold_p4 - build_final_cost
                p4_ai_done = True
                p4_built = True
            Else
                Call infobox_building2(p4_name & " built this large building.", buildnum)
                buildings_p4_array(large_build_spot) = buildnum
                buildings_available_array(tempinteger) = buildings_available_array(tempinteger) - 1 '-1
                gold_p4 = gold_p4 - build_final_cost
                p4_ai_done = True
                p4_built = True
            End If
        End If
        Call update_all_labels()
    End Sub

    ''' <summary>
    ''' Player 5 version of plantation placement. The same crop-to-slot mapping, Hospice check and
    ''' bank-before-ship order apply, with player 5's array, counter and flag.
    ''' </summary>
    Public Sub p5_place_plantation(ByVal plant_type)
        'Note: the actual work of selecting and confirming the plantation placement is done in the main event handling sub
        'Here we just actually make the change, which is only done if the player confirms the selection
        If plant_type = 10 Then tempinteger = indigo_available_slot
        If plant_type = 20 Then tempinteger = sugar_available_slot
        If plant_type = 30 Then tempinteger = corn_available_slot
        If plant_type = 40 Then tempinteger = tobacco_available_slot
        If plant_type = 50 Then tempinteger = coffee_available_slot
        If p5_manned_hospice = True Then
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                ' Index num_plantations_p5 must be player 5's next free slot, because
                ' update_num_plantations is called only after the write.
                plantations_p5_array(num_plantations_p5) = plant_type + 1
                Call update_num_plantations()
                plantation_available_array(tempinteger) = 0
                Call infobox_building1(p5_name & "'s Hospice has granted a colonist for their plantation.", 231)
                colonists_array(5) += 1
                p5_ai_done = True
            ElseIf colonists_ship_num > 0 Then
                colonists_ship_num = colonists_ship_num - 1
                plantations_p5_array(num_plantations_p5) = plant_type + 1
                Call update_num_plantations()
                plantation_available_array(tempinteger) = 0
                Call infobox_building1(p5_name & "'s Hospice has granted a colonist for their plantation. Since there were no colonists left in the bank, you were given one from the ship.", 231)
                colonists_array(5) += 1
                p5_ai_done = True
            Else
                plantations_p5_array(num_plantations_p5) = plant_type
                Call update_num_plantations()
                plantation_available_array(tempinteger) = 0
                Call infobox_building1(p5_name & "has a manned Hospice. However, since there are no colonists remaining, they did not receive one.", 231)
                p5_ai_done = True
            End If
        Else
            plantations_p5_array(num_plantations_p5) = plant_type
            Call update_num_plantations()
            plantation_available_array(tempinteger) = 0
            p5_ai_done = True
        End If
        Call update_all_labels()
    End Sub

    ''' <summary>
    ''' Player 5 version of quarry placement: 61 with a granted colonist, 60 otherwise, and one
    ''' quarry always taken from goods_bank_array(5).
    ''' </summary>
    Public Sub p5_place_quarry()
        If p5_manned_hospice = True Then
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                plantations_p5_array(num_plantations_p5) = 61
                Call update_num_plantations()
                ' The quarry stock is reduced in each branch after the slot is written, whether or
                ' not a colonist came with it.
                goods_bank_array(5) = goods_bank_array(5) - 1
                Call infobox_building1(p5_name & "'s Hospice has granted a colonist for their Quarry.", 231)
                colonists_array(5) += 1
                p5_ai_done = True
            ElseIf colonists_ship_num > 0 Then
                colonists_ship_num = colonists_ship_num - 1
                plantations_p5_array(num_plantations_p5) = 61
                Call update_num_plantations()
                goods_bank_array(5) = goods_bank_array(5) - 1
                Call infobox_building1(p5_name & "'s Hospice has granted a colonist for their Quarry. Since there were no colonists left in the bank, you were given one from the ship.", 231)
                colonists_array(5) += 1
                p5_ai_done = True
            Else
                plantations_p5_array(num_plantations_p5) = 60
                Call update_num_plantations()
                goods_bank_array(5) = goods_bank_array(5) - 1
                Call infobox_building1(p5_name & "has a manned Hospice. However, since there are no colonists remaining, they did not receive one.", 231)
                p5_ai_done = True
            End If
        Else
            plantations_p5_array(num_plantations_p5) = 60
            Call update_num_plantations()
            goods_bank_array(5) = goods_bank_array(5) - 1
            p5_ai_done = True
        End If
        Call update_all_labels()
    End Sub

    ''' <summary>
    ''' Player 5 version of the mayor pairing step. plantation_slot and building_slot must already
    ''' refer to player 5's arrays, and idle_colonists_array(5) loses two.
    ''' </summary>
    Public Sub p5_place_matching_production()
        'mayor work routine---all places for processing matched records have been extensively commented, so I will skip down to bigger issues
        'adds the production to the plantation and building arrays
        plantations_p5_array(plantation_slot) += 1
        buildings_p5_array(building_slot) += 1
        'subtracts colonists
        idle_colonists_array(5) -= 2
        Call update_all_labels()
    End Sub

    ''' <summary>
    ''' Player 5 version of the normal-building write at num_buildings_p5, with the University
    ''' colonist taken from the bank first and then from the ship.
    ''' </summary>
    Public Sub p5_process_building(ByVal buildnum)
        '_____________________________________________catches manned University
        Call check_for_building(341)
        If found_building = True And (colonists_bank_num > 0 Or colonists_ship_num > 0) Then
            If colonists_bank_num > 0 Then
                colonists_bank_num = colonists_bank_num - 1
                Call infobox_building1(p5_name & "'s manned University granted a colonist for their building.", 341)
                colonists_array(5) += 1
            ElseIf colonists_ship_num > 0 Then
                colonists_ship_num = colonists_ship_num - 1
                Call infobox_building1(p5_name & "'s manned University granted a colonist for their building.", 341)
                colonists_array(5) += 1
            End If
            ' Only this branch stores buildnum + 1. A University with no colonists left stores
            ' buildnum unchanged.
            buildings_p5_array(num_buildings_p5) = buildnum + 1
        Else
            buildings_p5_array(num_buildings_p5) = buildnum
        End If
    End Sub

    ''' <summary>
    ''' Player 5 version of the large-building routine, taking its spot from
    ''' determine_where_to_build_large_p5 and treating 99 as no spot found.
    ''' </summary>
    Public Sub p5_process_building_large(ByVal buildnum)
        Call determine_where_to_build_large_p5()
        '_____________________________________________finds the right building location based on the building number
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
        '_____________________________________________
        If large_build_spot <> 99 Then
            Call check_for_building(341)
            If found_building = True And (colonists_bank_num > 0 Or colonists_ship_num > 0) Then
                If colonists_bank_num > 0 Then
                    colonists_bank_num = colonists_bank_num - 1
                    Call infobox_building1(p5_name & "'s manned University granted a colonist for their building.", 341)
                    colonists_array(5) += 1
                ElseIf colonists_ship_num > 0 Then
                    colonists_ship_num = colonists_ship_num - 1
                    Call infobox_building1(p5_name & "'s manned University granted a colonist for their building.", 341)
                    colonists_array(5) += 1
                End If
                Call infobox_building2(p5_name & " built this large building.", buildnum)
                ' With a colonist the stored code gains 1, and either way one copy leaves
                ' buildings_available_array(tempinteger) and build_final_cost leaves gold_p5.
                buildings_p5_array(large_build_spot) = buildnum + 1       '+1
                buildings_available_array(tempinteger) = buildings_available_array(tempinteger) - 1 '-1
                gold_p5 = gold_p5 - build_final_cost
                p5_ai_done = True
                p5_built = True
            Else
                Call infobox_building2(p5_name & " built this large building.", buildnum)
                buildings_p5_array(large_build_spot) = buildnum
                buildings_available_array(tempinteger) = buildings_available_array(tempinteger) - 1 '-1
                gold_p5 = gold_p5 - build_final_cost
                p5_ai_done = True
                p5_built = True
            End If
        End If
        Call update_all_labels()
    End Sub

    ''' <summary>
    ''' Sets the Hand cursor on all eight role pictures and their eight bonus labels, so every role
    ''' looks clickable at once.
    ''' </summary>
    Public Sub make_role_buttons_active()
        role_settler_pic.Cursor = Cursors.Hand
        role_mayor_pic.Cursor = Cursors.Hand
        role_builder_pic.Cursor = Cursors.Hand
        role_craftsman_pic.Cursor = Cursors.Hand
        role_trader_pic.Cursor = Cursors.Hand
        role_captain_pic.Cursor = Cursors.Hand
        role_prospector1_pic.Cursor = Cursors.Hand
        role_prospector2_pic.Cursor = Cursors.Hand
        settler_bonus_label.Cursor = Cursors.Hand()
        mayor_bonus_label.Cursor = Cursors.Hand()
        builder_bonus_label.Cursor = Cursors.Hand()
        craftsman_bonus_label.Cursor = Cursors.Hand()
        trader_bonus_label.Cursor = Cursors.Hand()
        captain_bonus_label.Cursor = Cursors.Hand()
        pros1_bonus_label.Cursor = Cursors.Hand()
        pros2_bonus_label.Cursor = Cursors.Hand()
    End Sub

    ''' <summary>
    ''' Reverts the same sixteen controls to Help rather than No, unlike the settler and goods
    ''' controls below.
    ''' </summary>
    Public Sub make_role_buttons_inactive()
        role_settler_pic.Cursor = Cursors.Help
        role_mayor_pic.Cursor = Cursors.Help
        role_builder_pic.Cursor = Cursors.Help
        role_craftsman_pic.Cursor = Cursors.Help
        role_trader_pic.Cursor = Cursors.Help
        role_captain_pic.Cursor = Cursors.Help
        role_prospector1_pic.Cursor = Cursors.Help
        role_prospector2_pic.Cursor = Cursors.Help
        settler_bonus_label.Cursor = Cursors.Help
        mayor_bonus_label.Cursor = Cursors.Help
        builder_bonus_label.Cursor = Cursors.Help
        craftsman_bonus_label.Cursor = Cursors.Help
        trader_bonus_label.Cursor = Cursors.Help
        captain_bonus_label.Cursor = Cursors.Help
        pros1_bonus_label.Cursor = Cursors.Help
        pros2_bonus_label.Cursor = Cursors.Help
    End Sub

    ''' <summary>
    ''' The six plantation slots always become clickable. The quarry controls are switched on only
    ''' under the condition below.
    ''' </summary>
    Public Sub make_settler_buttons_active()
        plantation_available_slot1.Cursor = Cursors.Hand
        plantation_available_slot2.Cursor = Cursors.Hand
        plantation_available_slot3.Cursor = Cursors.Hand
        plantation_available_slot4.Cursor = Cursors.Hand
        plantation_available_slot5.Cursor = Cursors.Hand
        plantation_available_slot6.Cursor = Cursors.Hand
        '_______________________________________________catches manned Hospice
        Call check_for_building(231)
        ' The quarry controls get Hand only when current_player is 1 and either player 1 chose the
        ' role (current_role_chooser = 1) or building 231 was found. For example, player 1 acting
        ' on another player's role without that building leaves them at their earlier cursor.
        If current_player = 1 And (current_role_chooser = 1 Or found_building = True) Then
            PictureBox1.Cursor = Cursors.Hand
            num_quarry_bank_label.Cursor = Cursors.Hand
        End If
    End Sub

    ''' <summary>
    ''' Sets No on all eight controls, including the quarry ones, whatever the earlier condition
    ''' was.
    ''' </summary>
    Public Sub make_settler_buttons_inactive()
        plantation_available_slot1.Cursor = Cursors.No
        plantation_available_slot2.Cursor = Cursors.No
        plantation_available_slot3.Cursor = Cursors.No
        plantation_available_slot4.Cursor = Cursors.No
        plantation_available_slot5.Cursor = Cursors.No
        plantation_available_slot6.Cursor = Cursors.No
        PictureBox1.Cursor = Cursors.No
        num_quarry_bank_label.Cursor = Cursors.No
    End Sub

    ''' <summary>
    ''' Only the five goods labels are switched here. No other control is changed.
    ''' </summary>
    Public Sub make_player_goods_buttons_active()
        num_indigo_label.Cursor = Cursors.Hand
        num_sugar_label.Cursor = Cursors.Hand
        num_corn_label.Cursor = Cursors.Hand
        num_tobacco_label.Cursor = Cursors.Hand
        num_coffee_label.Cursor = Cursors.Hand

    End Sub

    Public Sub make_player_goods_buttons_inactive()
        num_indigo_label.Cursor = Cursors.No
        num_sugar_label.Cursor = Cursors.No
        num_corn_label.Cursor = Cursors.No
        num_tobacco_label.Cursor = Cursors.No
        num_coffee_label.Cursor = Cursors.No
    End Sub

    ''' <summary>
    ''' Makes all three ship pictures, their 6, 7 and 8 cargo slots, and wharf_pic show Hand.
    ''' </summary>
    Public Sub make_ship_pics_active()
        shipa_pic.Cursor = Cursors.Hand
        shipb_pic.Cursor = Cursors.Hand
        shipc_pic.Cursor = Cursors.Hand
        shipa_slot1.Cursor = Cursors.Hand
        shipa_slot2.Cursor = Cursors.Hand
        shipa_slot3.Cursor = Cursors.Hand
        shipa_slot4.Cursor = Cursors.Hand
        shipa_slot5.Cursor = Cursors.Hand
        shipa_slot6.Cursor = Cursors.Hand
        shipb_slot1.Cursor = Cursors.Hand
        shipb_slot2.Cursor = Cursors.Hand
        shipb_slot3.Cursor = Cursors.Hand
        shipb_slot4.Cursor = Cursors.Hand
        shipb_slot5.Cursor = Cursors.Hand
        shipb_slot6.Cursor = Cursors.Hand
        shipb_slot7.Cursor = Cursors.Hand
        shipc_slot1.Cursor = Cursors.Hand
        shipc_slot2.Cursor = Cursors.Hand
        shipc_slot3.Cursor = Cursors.Hand
        shipc_slot4.Cursor = Cursors.Hand
        shipc_slot5.Cursor = Cursors.Hand
        shipc_slot6.Cursor = Cursors.Hand
        shipc_slot7.Cursor = Cursors.Hand
        shipc_slot8.Cursor = Cursors.Hand
        wharf_pic.Cursor = Cursors.Hand
    End Sub

End Class
