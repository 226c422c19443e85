' Runs the shipping step for indigo (goods slot 0) and sugar (goods slot 1). Each routine moves
' the current player's goods of one kind either onto a ship held in shipa_array, shipb_array or
' shipc_array, or, in the Wharf routines, straight off the board with no ship involved, and then
' turns the amount shipped into victory points. Every routine has the same four blocks keyed on
' current_player values 2 through 5, and each block uses only that player's goods_pN_array,
' pN_num_shipped, vpchips_pN and pN_name. A ship array is read as (0) the load when full, (1) the
' current load, (2) the goods type code (1 indigo, 2 sugar) and (3) the room still open. The steps
' run in a fixed order: load the ship and call update_ship_cargo, add the one-time captain bonus,
' add the Harbor bonus from building 351, credit the chips, update the bank, then show messages
' and refresh the labels.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the current player's indigo onto ship C, as much as fits. Only current_player values 2
    ''' to 5 have a block here, so any other value changes no state. Each block is a separate If
    ''' rather than ElseIf, so only the block matching current_player at entry is meant to run.
    ''' </summary>
    Sub ship_indigo_via_shipc()
        If (current_player = 2) Then
            ' If the open room covers all the indigo, all of it goes aboard. Example: room 3 and 2
            ' indigo, so 2 are shipped, the load grows by 2 and the player is left with 0. With 0
            ' indigo this branch is taken too: nothing moves, but the ship is still marked as an
            ' indigo ship below.
            If shipc_array(3) >= goods_p2_array(0) Then
                p2_num_shipped = goods_p2_array(0)
                shipc_array(1) = shipc_array(1) + goods_p2_array(0)
                goods_p2_array(0) = 0
                ' Type code 1 marks ship C as carrying indigo, and it is set in both branches.
                ' Later shipping calls can then match a good to this ship, as long as they read
                ' index 2.
                shipc_array(2) = 1
            Else
                ' The indigo does not fit, so only the open room is shipped and the ship is filled
                ' to its full load. Example: full load 5, current load 2, room 3 and 4 indigo give
                ' 3 shipped, a load of 5 and 1 indigo left with the player.
                p2_num_shipped = shipc_array(3)
                ' The load is set straight to the full value instead of adding the shipped amount.
                ' This matches only while index 3 equals index 0 minus index 1.
                shipc_array(1) = shipc_array(0)
                goods_p2_array(0) = goods_p2_array(0) - p2_num_shipped
                shipc_array(2) = 1
            End If
            ' Called after the goods move and before any bonus is added, so whatever it reads from
            ' the ship arrays reflects goods only. After this point p2_num_shipped stops being a
            ' count of goods and becomes the victory point award.
            update_ship_cargo()
            ' The captain bonus of +1 goes to the player who chose the role, and only on that
            ' player's first shipment. The flag is set here so later shipments in the same role
            ' phase skip it. The flag must be reset elsewhere before the next captain phase.
            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped = p2_num_shipped + 1
                captain_bonus_taken = True
            End If
            ' Building id 351 is the Harbor, going by the message below. found_building is shared
            ' state that is read right after this call, so nothing may run between the two that
            ' changes it. The Harbor adds +1 for each shipment, not once per phase.
            check_for_building(351)
            If found_building = True Then
                p2_num_shipped = p2_num_shipped + 1
                Call infobox_building1(p2_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            ' Example: 3 indigo shipped, plus the captain bonus, plus the Harbor gives 5 added to
            ' vpchips_p2. update_vp_bank_num_via_shipping runs only after the chips are credited
            ' and the bonuses are counted.
            vpchips_p2 = vpchips_p2 + p2_num_shipped
            update_vp_bank_num_via_shipping()
            ' Str puts a leading space before a non-negative number, so the text reads "for 5
            ' Victory Point(s)" without an explicit space after "for".
            Call infobox_role(p2_name & " shipped their indigo for" & Str(p2_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' The same steps for player 3, using goods_p3_array, p3_num_shipped and vpchips_p3. The
        ' bonus check compares the role chooser to 3.
        If (current_player = 3) Then
            If shipc_array(3) >= goods_p3_array(0) Then
                p3_num_shipped = goods_p3_array(0)
                shipc_array(1) = shipc_array(1) + goods_p3_array(0)
                goods_p3_array(0) = 0
                shipc_array(2) = 1
            Else
                p3_num_shipped = shipc_array(3)
                shipc_array(1) = shipc_array(0)
                goods_p3_array(0) = goods_p3_array(0) - p3_num_shipped
                shipc_array(2) = 1
            End If
            update_ship_cargo()
            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped = p3_num_shipped + 1
                captain_bonus_taken = True
            End If
            check_for_building(351)
            If found_building = True Then
                p3_num_shipped = p3_num_shipped + 1
                infobox_building1(p3_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p3 = vpchips_p3 + p3_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p3_name & " shipped their indigo for" & Str(p3_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' The same steps for player 4. An edit made to one player block has to be copied to the
        ' other three by hand, because nothing shares the code.
        If (current_player = 4) Then
            If shipc_array(3) >= goods_p4_array(0) Then
                p4_num_shipped = goods_p4_array(0)
                shipc_array(1) = shipc_array(1) + goods_p4_array(0)
                goods_p4_array(0) = 0
                shipc_array(2) = 1
            Else
                p4_num_shipped = shipc_array(3)
                shipc_array(1) = shipc_array(0)
                goods_p4_array(0) = goods_p4_array(0) - p4_num_shipped
                shipc_array(2) = 1
            End If
            update_ship_cargo()
            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped = p4_num_shipped + 1
                captain_bonus_taken = True
            End If
            check_for_building(351)
            If found_building = True Then
                p4_num_shipped = p4_num_shipped + 1
                infobox_building1(p4_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p4 = vpchips_p4 + p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name & " shipped their indigo for" & Str(p4_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        ' The same steps for player 5, which is the highest player number handled by any routine
        ' here.
        If (current_player = 5) Then
            If shipc_array(3) >= goods_p5_array(0) Then
                p5_num_shipped = goods_p5_array(0)
                shipc_array(1) = shipc_array(1) + goods_p5_array(0)
                goods_p5_array(0) = 0
                shipc_array(2) = 1
            Else
                p5_num_shipped = shipc_array(3)
                shipc_array(1) = shipc_array(0)
                goods_p5_array(0) = goods_p5_array(0) - p5_num_shipped
                shipc_array(2) = 1
            End If
            update_ship_cargo()
            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped = p5_num_shipped + 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p5_num_shipped = p5_num_shipped + 1
                infobox_building1(p5_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p5 = vpchips_p5 + p5_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p5_name & " shipped their indigo for" & Str(p5_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
    End Sub

    ''' <summary>
    ''' Ships all of the current player's indigo through their Wharf (building id 361 in the
    ''' message), with no ship and no room limit. None of the ship arrays changes, and
    ''' update_ship_cargo is not called.
    ''' </summary>
    Sub ship_Indigo_via_wharf()

        If (current_player = 2) Then

            ' Every indigo counts, with no cap. Example: 6 indigo with the captain bonus and the
            ' Harbor give 8 points. With 0 indigo the player still gets any bonuses that apply.
            p2_num_shipped = goods_p2_array(0)
            goods_p2_array(0) = 0
            ' The captain bonus is added here, before the Wharf message, whereas the ship routines
            ' add it after update_ship_cargo. It uses the same one-time flag, so a Wharf shipment
            ' can use it up.
            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped = p2_num_shipped + 1
                captain_bonus_taken = True
            End If

            ' The Wharf notice is shown before the Harbor notice and the points summary. The order
            ' of the pop-ups follows the order of these calls.
            Call infobox_building1(p2_name & " is using their manned Wharf to ship all their Indigo.", 361)

            ' The Harbor check and its +1 work the same way for Wharf shipments as for ship loads.
            check_for_building(351)
            If found_building = True Then
                p2_num_shipped = p2_num_shipped + 1
                infobox_building1(p2_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            ' pN_num_shipped now includes both bonuses, so the bank update below sees the full
            ' award.
            vpchips_p2 = vpchips_p2 + p2_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p2_name & " shipped their Indigo for" & Str(p2_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 3 Wharf shipment, with the same order of steps as player 2.
        If (current_player = 3) Then
            p3_num_shipped = goods_p3_array(0)
            goods_p3_array(0) = 0

            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped = p3_num_shipped + 1
                captain_bonus_taken = True
            End If

            Call infobox_building1(p3_name & " is using their manned Wharf to ship all their Indigo.", 361)

            check_for_building(351)
            If found_building = True Then
                p3_num_shipped = p3_num_shipped + 1
                infobox_building1(p3_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p3 = vpchips_p3 + p3_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p3_name & " shipped their Indigo for" & Str(p3_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 4 Wharf shipment, zeroing goods slot 0 (indigo).
        If (current_player = 4) Then
            p4_num_shipped = goods_p4_array(0)
            goods_p4_array(0) = 0
            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped = p4_num_shipped + 1
                captain_bonus_taken = True
            End If
            Call infobox_building1(p4_name & " is using their manned Wharf to ship all their Indigo.", 361)

            check_for_building(351)
            If found_building = True Then
                p4_num_shipped = p4_num_shipped + 1
                infobox_building1(p4_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p4 = vpchips_p4 + p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name & " shipped their Indigo for" & Str(p4_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 5 Wharf shipment.
        If (current_player = 5) Then
            p5_num_shipped = goods_p5_array(0)
            goods_p5_array(0) = 0
            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped = p5_num_shipped + 1
                captain_bonus_taken = True
            End If

            Call infobox_building1(p5_name & " is using their manned Wharf to ship all their Indigo.", 361)

            check_for_building(351)
            If found_building = True Then
                p5_num_shipped = p5_num_shipped + 1
                infobox_building1(p5_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p5 = vpchips_p5 + p5_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p5_name & " shipped their Indigo for" & Str(p5_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
    End Sub

    ''' <summary>
    ''' Loads sugar (goods slot 1) onto ship A. The steps match the indigo routine, but the goods
    ''' index is 1 and the type code is 2.
    ''' </summary>
    Sub ship_sugar_via_shipa()
        If (current_player = 2) Then
            ' Example: room 4 and 3 sugar, so all 3 go aboard, the load grows by 3 and the player
            ' keeps 0 sugar.
            If shipa_array(3) >= goods_p2_array(1) Then
                p2_num_shipped = goods_p2_array(1)
                shipa_array(1) = shipa_array(1) + goods_p2_array(1)
                goods_p2_array(1) = 0
                ' Type code 2 marks ship A as a sugar ship, and it is set even when 0 sugar is
                ' shipped.
                shipa_array(2) = 2
            Else
                ' The sugar exceeds the room. Example: room 2 and 5 sugar give 2 shipped, ship A
                ' full and 3 sugar left with the player.
                p2_num_shipped = shipa_array(3)
                shipa_array(1) = shipa_array(0)
                goods_p2_array(1) = goods_p2_array(1) - p2_num_shipped
                shipa_array(2) = 2
            End If
            ' Runs before the bonuses so that it reads goods-only values from shipa_array.
            update_ship_cargo()

            ' The one-time captain bonus is shared across all goods and all ships, so whichever
            ' shipment the role chooser makes first gets it.
            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped = p2_num_shipped + 1
                captain_bonus_taken = True
            End If

            ' The Harbor +1 applies to each shipment, so it can be earned several times in one
            ' phase.
            check_for_building(351)
            If found_building = True Then
                p2_num_shipped = p2_num_shipped + 1
                infobox_building1(p2_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            ' Example: 2 sugar shipped with the Harbor but no captain bonus adds 3 to vpchips_p2.
            vpchips_p2 = vpchips_p2 + p2_num_shipped
            update_vp_bank_num_via_shipping()
            ' The text says "sugar" in lower case, while the Wharf routine writes "Sugar".
            infobox_role(p2_name & " shipped their sugar for" & Str(p2_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 3 loading sugar onto ship A.
        If (current_player = 3) Then
            If shipa_array(3) >= goods_p3_array(1) Then
                p3_num_shipped = goods_p3_array(1)
                shipa_array(1) = shipa_array(1) + goods_p3_array(1)
                goods_p3_array(1) = 0
                shipa_array(2) = 2
            Else
                p3_num_shipped = shipa_array(3)
                shipa_array(1) = shipa_array(0)
                goods_p3_array(1) = goods_p3_array(1) - p3_num_shipped
                shipa_array(2) = 2
            End If
            update_ship_cargo()

            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped = p3_num_shipped + 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p3_num_shipped = p3_num_shipped + 1
                infobox_building1(p3_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p3 = vpchips_p3 + p3_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p3_name & " shipped their sugar for" & Str(p3_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 4 loading sugar onto ship A.
        If (current_player = 4) Then
            If shipa_array(3) >= goods_p4_array(1) Then
                p4_num_shipped = goods_p4_array(1)
                shipa_array(1) = shipa_array(1) + goods_p4_array(1)
                goods_p4_array(1) = 0
                shipa_array(2) = 2
            Else
                p4_num_shipped = shipa_array(3)
                shipa_array(1) = shipa_array(0)
                goods_p4_array(1) = goods_p4_array(1) - p4_num_shipped
                shipa_array(2) = 2
            End If
            update_ship_cargo()

            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped = p4_num_shipped + 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p4_num_shipped = p4_num_shipped + 1
                infobox_building1(p4_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p4 = vpchips_p4 + p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name & " shipped their sugar for" & Str(p4_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        ' Player 5 loading sugar onto ship A.
        If (current_player = 5) Then
            If shipa_array(3) >= goods_p5_array(1) Then
                p5_num_shipped = goods_p5_array(1)
                shipa_array(1) = shipa_array(1) + goods_p5_array(1)
                goods_p5_array(1) = 0
                shipa_array(2) = 2
            Else
                p5_num_shipped = shipa_array(3)
                shipa_array(1) = shipa_array(0)
                goods_p5_array(1) = goods_p5_array(1) - p5_num_shipped
                shipa_array(2) = 2
            End If
            update_ship_cargo()

            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped = p5_num_shipped + 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p5_num_shipped = p5_num_shipped + 1
                infobox_building1(p5_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p5 = vpchips_p5 + p5_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p5_name & " shipped their sugar for" & Str(p5_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

    End Sub

    ''' <summary>
    ''' Loads sugar onto ship B. The logic is the same as ship A, with every read and write going to
    ''' shipb_array.
    ''' </summary>
    Sub ship_sugar_via_shipb()
        If (current_player = 2) Then
            ' If the room in index 3 is at least the sugar held, everything is shipped. Otherwise
            ' only the room is shipped and the rest stays with the player.
            If shipb_array(3) >= goods_p2_array(1) Then
                p2_num_shipped = goods_p2_array(1)
                shipb_array(1) = shipb_array(1) + goods_p2_array(1)
                goods_p2_array(1) = 0
                ' Sets ship B's type code to sugar in both branches.
                shipb_array(2) = 2
            Else
                ' Example: full load 6, current load 5, room 1 and 4 sugar give 1 shipped, a load
                ' of 6 and 3 sugar left.
                p2_num_shipped = shipb_array(3)
                shipb_array(1) = shipb_array(0)
                goods_p2_array(1) = goods_p2_array(1) - p2_num_shipped
                shipb_array(2) = 2
            End If
            ' Refreshes the cargo after shipb_array changes and before the points are counted.
            update_ship_cargo()

            ' The captain bonus applies only if this player chose the role and no earlier shipment
            ' has claimed it.
            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped = p2_num_shipped + 1
                captain_bonus_taken = True
            End If

            ' Building 351 (Harbor) check, and found_building is read right after it.
            check_for_building(351)
            If found_building = True Then
                p2_num_shipped = p2_num_shipped + 1
                infobox_building1(p2_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            ' Credits the goods shipped plus any bonuses as victory points.
            vpchips_p2 = vpchips_p2 + p2_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p2_name & " shipped their sugar for" & Str(p2_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 3 loading sugar onto ship B.
        If (current_player = 3) Then
            If shipb_array(3) >= goods_p3_array(1) Then
                p3_num_shipped = goods_p3_array(1)
                shipb_array(1) = shipb_array(1) + goods_p3_array(1)
                goods_p3_array(1) = 0
                shipb_array(2) = 2
            Else
                p3_num_shipped = shipb_array(3)
                shipb_array(1) = shipb_array(0)
                goods_p3_array(1) = goods_p3_array(1) - p3_num_shipped
                shipb_array(2) = 2
            End If
            update_ship_cargo()
            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped = p3_num_shipped + 1
                captain_bonus_taken = True
            End If
            check_for_building(351)
            If found_building = True Then
                p3_num_shipped = p3_num_shipped + 1
                infobox_building1(p3_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If
            vpchips_p3 = vpchips_p3 + p3_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p3_name & " shipped their sugar for" & Str(p3_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 4 loading sugar onto ship B.
        If (current_player = 4) Then
            If shipb_array(3) >= goods_p4_array(1) Then
                p4_num_shipped = goods_p4_array(1)
                shipb_array(1) = shipb_array(1) + goods_p4_array(1)
                goods_p4_array(1) = 0
                shipb_array(2) = 2
            Else
                p4_num_shipped = shipb_array(3)
                shipb_array(1) = shipb_array(0)
                goods_p4_array(1) = goods_p4_array(1) - p4_num_shipped
                shipb_array(2) = 2
            End If
            update_ship_cargo()
            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped = p4_num_shipped + 1
                captain_bonus_taken = True
            End If
            check_for_building(351)
            If found_building = True Then
                p4_num_shipped = p4_num_shipped + 1
                infobox_building1(p4_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If
            vpchips_p4 = vpchips_p4 + p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name & " shipped their sugar for" & Str(p4_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 5 loading sugar onto ship B.
        If (current_player = 5) Then
            If shipb_array(3) >= goods_p5_array(1) Then
                p5_num_shipped = goods_p5_array(1)
                shipb_array(1) = shipb_array(1) + goods_p5_array(1)
                goods_p5_array(1) = 0
                shipb_array(2) = 2
            Else
                p5_num_shipped = shipb_array(3)
                shipb_array(1) = shipb_array(0)
                goods_p5_array(1) = goods_p5_array(1) - p5_num_shipped
                shipb_array(2) = 2
            End If
            update_ship_cargo()
            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped = p5_num_shipped + 1
                captain_bonus_taken = True
            End If
            check_for_building(351)
            If found_building = True Then
                p5_num_shipped = p5_num_shipped + 1
                infobox_building1(p5_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p5 = vpchips_p5 + p5_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p5_name & " shipped their sugar for" & Str(p5_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
    End Sub

    ''' <summary>
    ''' Loads sugar onto ship C. This writes type code 2 into shipc_array(2), the same slot that
    ''' ship_indigo_via_shipc sets to 1.
    ''' </summary>
    Sub ship_sugar_via_shipc()
        If (current_player = 2) Then
            ' Example: room 2 and 2 sugar is the boundary case. The >= sends it down the full-fit
            ' path, so 2 are shipped, the player keeps 0 and the room drops to 0 once it is
            ' recomputed.
            If shipc_array(3) >= goods_p2_array(1) Then
                p2_num_shipped = goods_p2_array(1)
                shipc_array(1) = shipc_array(1) + goods_p2_array(1)
                goods_p2_array(1) = 0
                ' Type code 2 (sugar) for ship C.
                shipc_array(2) = 2
            Else
                p2_num_shipped = shipc_array(3)
                ' Fills ship C to its full load, because only index 3 units of sugar could be
                ' shipped.
                shipc_array(1) = shipc_array(0)
                goods_p2_array(1) = goods_p2_array(1) - p2_num_shipped
                shipc_array(2) = 2
            End If
            ' Must follow the change to shipc_array so that the cargo shown matches the new load.
            update_ship_cargo()

            ' This is the same shared captain_bonus_taken flag used by every shipping routine.
            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped = p2_num_shipped + 1
                captain_bonus_taken = True
            End If
            ' Harbor (351) check for the current player's shipment.
            check_for_building(351)
            If found_building = True Then
                p2_num_shipped = p2_num_shipped + 1
                infobox_building1(p2_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            ' Adds the award, goods plus bonuses, to player 2's chips before the bank is updated.
            vpchips_p2 = vpchips_p2 + p2_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p2_name & " shipped their sugar for" & Str(p2_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 3 loading sugar onto ship C.
        If (current_player = 3) Then
            If shipc_array(3) >= goods_p3_array(1) Then
                p3_num_shipped = goods_p3_array(1)
                shipc_array(1) = shipc_array(1) + goods_p3_array(1)
                goods_p3_array(1) = 0
                shipc_array(2) = 2
            Else
                p3_num_shipped = shipc_array(3)
                shipc_array(1) = shipc_array(0)
                goods_p3_array(1) = goods_p3_array(1) - p3_num_shipped
                shipc_array(2) = 2
            End If
            update_ship_cargo()

            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped = p3_num_shipped + 1
                captain_bonus_taken = True
            End If
            check_for_building(351)
            If found_building = True Then
                p3_num_shipped = p3_num_shipped + 1
                infobox_building1(p3_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p3 = vpchips_p3 + p3_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p3_name & " shipped their sugar for" & Str(p3_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 4 loading sugar onto ship C.
        If (current_player = 4) Then
            If shipc_array(3) >= goods_p4_array(1) Then
                p4_num_shipped = goods_p4_array(1)
                shipc_array(1) = shipc_array(1) + goods_p4_array(1)
                goods_p4_array(1) = 0
                shipc_array(2) = 2
            Else
                p4_num_shipped = shipc_array(3)
                shipc_array(1) = shipc_array(0)
                goods_p4_array(1) = goods_p4_array(1) - p4_num_shipped
                shipc_array(2) = 2
            End If
            update_ship_cargo()

            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped = p4_num_shipped + 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p4_num_shipped = p4_num_shipped + 1
                infobox_building1(p4_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p4 = vpchips_p4 + p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name & " shipped their sugar for" & Str(p4_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 5 loading sugar onto ship C.
        If (current_player = 5) Then
            If shipc_array(3) >= goods_p5_array(1) Then
                p5_num_shipped = goods_p5_array(1)
                shipc_array(1) = shipc_array(1) + goods_p5_array(1)
                goods_p5_array(1) = 0
                shipc_array(2) = 2
            Else
                p5_num_shipped = shipc_array(3)
                shipc_array(1) = shipc_array(0)
                goods_p5_array(1) = goods_p5_array(1) - p5_num_shipped
                shipc_array(2) = 2
            End If
            update_ship_cargo()

            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped = p5_num_shipped + 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p5_num_shipped = p5_num_shipped + 1
                infobox_building1(p5_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p5 = vpchips_p5 + p5_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p5_name & " shipped their sugar for" & Str(p5_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
    End Sub

    ''' <summary>
    ''' Ships all of the current player's sugar through the Wharf (id 361). No ship array changes
    ''' and no cargo refresh happens. Otherwise it follows the indigo Wharf routine, using goods
    ''' slot 1.
    ''' </summary>
    Sub ship_sugar_via_wharf()
        If (current_player = 2) Then
            ' Takes the whole sugar count, with no room check. Example: 5 sugar gives 5 points
            ' before bonuses.
            p2_num_shipped = goods_p2_array(1)
            goods_p2_array(1) = 0
            ' The captain bonus is added before the Wharf message, and the flag is set so no later
            ' shipment in this phase can claim it.
            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped = p2_num_shipped + 1
                captain_bonus_taken = True
            End If

            ' Wharf notice, shown before the Harbor and points messages.
            Call infobox_building1(p2_name & " is using their manned Wharf to ship all their Sugar.", 361)

            ' The Harbor +1 stacks with the captain bonus. Example: 5 sugar with both bonuses
            ' gives 7 points.
            check_for_building(351)
            If found_building = True Then
                p2_num_shipped = p2_num_shipped + 1
                infobox_building1(p2_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            ' Credits the full award to player 2.
            vpchips_p2 = vpchips_p2 + p2_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p2_name & " shipped their Sugar for" & Str(p2_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        ' Player 3 Wharf shipment of sugar.
        If (current_player = 3) Then
            p3_num_shipped = goods_p3_array(1)
            goods_p3_array(1) = 0
            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped = p3_num_shipped + 1
                captain_bonus_taken = True
            End If

            Call infobox_building1(p3_name & " is using their manned Wharf to ship all their Sugar.", 361)

            check_for_building(351)
            If found_building = True Then
                p3_num_shipped = p3_num_shipped + 1
                infobox_building1(p3_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p3 = vpchips_p3 + p3_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p3_name & " shipped their Sugar for" & Str(p3_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 4 Wharf shipment of sugar.
        If (current_player = 4) Then
            p4_num_shipped = goods_p4_array(1)
            goods_p4_array(1) = 0
            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped = p4_num_shipped + 1
                captain_bonus_taken = True
            End If
            Call infobox_building1(p4_name & " is using their manned Wharf to ship all their Sugar.", 361)

            check_for_building(351)
            If found_building = True Then
                p4_num_shipped = p4_num_shipped + 1
                infobox_building1(p4_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p4 = vpchips_p4 + p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name & " shipped their Sugar for" & Str(p4_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        ' Player 5 Wharf shipment of sugar.
        If (current_player = 5) Then
            p5_num_shipped = goods_p5_array(1)
            goods_p5_array(1) = 0
            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped = p5_num_shipped + 1
                captain_bonus_taken = True
            End If
            Call infobox_building1(p5_name & " is using their manned Wharf to ship all their Sugar.", 361)

            check_for_building(351)
            If found_building = True Then
                p5_num_shipped = p5_num_shipped + 1
                infobox_building1(p5_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p5 = vpchips_p5 + p5_num_shipped
            update_vp_bank_num_via_shipping()
            ' The summary reports p5_num_shipped after both bonuses, so the number shown is
            ' points, not sugar shipped.
            infobox_role(p5_name & " shipped their Sugar for" & Str(p5_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
    End Sub
End Class
