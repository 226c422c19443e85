' Handles a player shipping tobacco or coffee during the captain role, either onto one of three
' shared ships (shipa_array, shipb_array, shipc_array) or through a wharf that needs no ship. Each
' routine branches on current_player (2 to 5) and works in the same order: move goods from that
' player's goods array into the ship, refresh the cargo display, add the once-per-phase role
' chooser bonus, add the Harbor (building 351) bonus, credit victory point chips, update the VP
' bank, report, and refresh labels. State shared between routines includes captain_bonus_taken,
' found_building and the ship arrays, so the order of these steps matters.
Option Explicit On
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Captain Subroutines(Roles)"

#Region " Shipping Subroutines"
#Region " Tobacco"
    ''' <summary>
    ''' Ships the current player's tobacco (goods slot 3) onto ship A. The four player blocks are
    ''' identical except for which player's goods array, shipped counter, VP chips and name they
    ''' touch. Any current_player value outside 2 to 5 matches no block, and the routine then
    ''' changes nothing.
    ''' </summary>
    Public Sub ship_tobacco_via_shipa()
        ' Separate If blocks rather than ElseIf, so each block tests current_player again, and at
        ' most one block matches for a given value.
        If current_player = 2 Then
            ' Element 3 of the ship array is the limit compared against the player's stock. If it
            ' covers all the player's tobacco, everything ships; otherwise only element 3 units
            ' ship and the rest stays with the player.
            If shipa_array(3) >= goods_p2_array(3) Then
                ' The shipped count is first a goods count. The bonuses below then add to it, so
                ' by the time it reaches the VP chips it is a point total.
                p2_num_shipped = goods_p2_array(3)
                shipa_array(1) += goods_p2_array(3)
                ' Element 2 is set to 4 whenever tobacco is loaded, which is one more than
                ' tobacco's goods slot 3. The coffee routines set it to 5 for goods slot 4. If the
                ' player holds zero tobacco, zero units ship but element 2 is still set.
                shipa_array(2) = 4
                goods_p2_array(3) = 0
            Else
                ' Partial load example: element 3 is 3 and the player holds 5 tobacco. Then 3
                ' units ship and the player keeps 2.
                p2_num_shipped = shipa_array(3)
                ' In the partial case element 1 is set equal to element 0 instead of being
                ' incremented. Element 3 is not changed in this routine.
                shipa_array(1) = shipa_array(0)
                goods_p2_array(3) -= p2_num_shipped
                shipa_array(2) = 4
            End If
            ' Called after the ship array and goods array have both been changed, and before any
            ' bonus is added. The bonuses therefore only change points and never the cargo.
            update_ship_cargo()
            ' The role chooser gets +1 point only on the first shipment after captain_bonus_taken
            ' was cleared. Because this flag is shared by every shipping routine in the file,
            ' later shipments by the same player, of any good or by any route, get no bonus. VB's
            ' And evaluates both sides, which has no effect here.
            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped += 1
                captain_bonus_taken = True
            End If

            ' check_for_building reports its result through the shared found_building field. That
            ' field must be read right after this call, before anything else can overwrite it.
            check_for_building(351)
            If found_building = True Then
                p2_num_shipped += 1
                infobox_building1(p2_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If
            ' Worked total for the partial example above: 3 goods shipped, +1 chooser bonus, +1
            ' Harbor gives 5 chips. With no bonuses the player gets 3.
            vpchips_p2 += p2_num_shipped

            ' Runs after the chips have been added, so the VP bank update sees this shipment's
            ' result.
            update_vp_bank_num_via_shipping()
            ' Str puts a leading space before positive numbers, which supplies the space after
            ' "for" in the message.
            infobox_role(p2_name + " shipped their tobacco for" + Str(p2_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 3's block follows the same steps as player 2's, working on goods_p3_array,
        ' p3_num_shipped and vpchips_p3. Only the order of the element 2 assignment and the goods
        ' reset differs, and that order has no effect.
        If current_player = 3 Then
            If shipa_array(3) >= goods_p3_array(3) Then
                p3_num_shipped = goods_p3_array(3)
                shipa_array(1) += goods_p3_array(3)
                goods_p3_array(3) = 0
                shipa_array(2) = 4
            Else
                p3_num_shipped = shipa_array(3)
                shipa_array(1) = shipa_array(0)
                goods_p3_array(3) -= p3_num_shipped
                shipa_array(2) = 4
            End If

            update_ship_cargo()
            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p3_num_shipped += 1
                infobox_building1(p3_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If
            vpchips_p3 += p3_num_shipped

            update_vp_bank_num_via_shipping()
            infobox_role(p3_name + " shipped their tobacco for" + Str(p3_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 4: same load, cargo refresh, bonus, Harbor and scoring sequence as above, on the
        ' p4 variables.
        If current_player = 4 Then
            If shipa_array(3) >= goods_p4_array(3) Then
                p4_num_shipped = goods_p4_array(3)
                shipa_array(1) += goods_p4_array(3)
                goods_p4_array(3) = 0
                shipa_array(2) = 4
            Else
                p4_num_shipped = shipa_array(3)
                shipa_array(1) = shipa_array(0)
                goods_p4_array(3) -= p4_num_shipped
                shipa_array(2) = 4
            End If

            update_ship_cargo()

            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p4_num_shipped += 1
                infobox_building1(p4_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p4 += p4_num_shipped

            update_vp_bank_num_via_shipping()
            infobox_role(p4_name + " shipped their tobacco for" + Str(p4_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 5: same sequence on the p5 variables. This is the last player number handled
        ' here.
        If current_player = 5 Then
            If shipa_array(3) >= goods_p5_array(3) Then
                p5_num_shipped = goods_p5_array(3)
                shipa_array(1) += goods_p5_array(3)
                goods_p5_array(3) = 0
                shipa_array(2) = 4
            Else
                p5_num_shipped = shipa_array(3)
                shipa_array(1) = shipa_array(0)
                goods_p5_array(3) -= p5_num_shipped
                shipa_array(2) = 4
            End If

            update_ship_cargo()

            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p5_num_shipped += 1
                infobox_building1(p5_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p5 += p5_num_shipped

            update_vp_bank_num_via_shipping()
            infobox_role(p5_name + " shipped their tobacco for" + Str(p5_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

    End Sub
    ''' <summary>
    ''' Ships the current player's tobacco onto ship B. The logic matches ship_tobacco_via_shipa
    ''' line for line, with shipb_array in place of shipa_array. Any change to the loading or
    ''' scoring rules has to be made in every ship and goods variant separately.
    ''' </summary>
    Public Sub ship_tobacco_via_shipb()
        If current_player = 2 Then
            ' Full load when ship B's element 3 is at least the player's tobacco; otherwise
            ' element 3 units ship and the remainder stays in goods slot 3.
            If shipb_array(3) >= goods_p2_array(3) Then
                p2_num_shipped = goods_p2_array(3)
                shipb_array(1) += goods_p2_array(3)
                shipb_array(2) = 4
                goods_p2_array(3) = 0
            Else
                p2_num_shipped = shipb_array(3)
                ' When the load is partial, element 1 is set to element 0, as in the ship A
                ' routine.
                shipb_array(1) = shipb_array(0)
                goods_p2_array(3) -= p2_num_shipped
                shipb_array(2) = 4
            End If
            ' The cargo refresh comes before the bonuses, so the point bonuses never change ship
            ' B's contents.
            update_ship_cargo()
            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped += 1
                captain_bonus_taken = True
            End If

            ' The Harbor check is done again for each shipment, so a player with a manned Harbor
            ' gets +1 on every shipment, not just once per phase.
            check_for_building(351)
            If found_building = True Then
                p2_num_shipped += 1
                infobox_building1(p2_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If
            vpchips_p2 += p2_num_shipped

            update_vp_bank_num_via_shipping()
            infobox_role(p2_name + " shipped their tobacco for" + Str(p2_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 3 on ship B: same steps as player 2.
        If current_player = 3 Then
            If shipb_array(3) >= goods_p3_array(3) Then
                p3_num_shipped = goods_p3_array(3)
                shipb_array(1) += goods_p3_array(3)
                goods_p3_array(3) = 0
                shipb_array(2) = 4
            Else
                p3_num_shipped = shipb_array(3)
                shipb_array(1) = shipb_array(0)
                goods_p3_array(3) -= p3_num_shipped
                shipb_array(2) = 4
            End If
            update_ship_cargo()

            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p3_num_shipped += 1
                infobox_building1(p3_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If
            vpchips_p3 += p3_num_shipped

            update_vp_bank_num_via_shipping()
            infobox_role(p3_name + " shipped their tobacco for" + Str(p3_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 4 on ship B: same steps, p4 variables.
        If current_player = 4 Then
            If shipb_array(3) >= goods_p4_array(3) Then
                p4_num_shipped = goods_p4_array(3)
                shipb_array(1) += goods_p4_array(3)
                goods_p4_array(3) = 0
                shipb_array(2) = 4
            Else
                p4_num_shipped = shipb_array(3)
                shipb_array(1) = shipb_array(0)
                goods_p4_array(3) -= p4_num_shipped
                shipb_array(2) = 4
            End If
            update_ship_cargo()

            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p4_num_shipped += 1
                infobox_building1(p4_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p4 += p4_num_shipped

            update_vp_bank_num_via_shipping()
            infobox_role(p4_name + " shipped their tobacco for" + Str(p4_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 5 on ship B: same steps, p5 variables.
        If current_player = 5 Then
            If shipb_array(3) >= goods_p5_array(3) Then
                p5_num_shipped = goods_p5_array(3)
                shipb_array(1) += goods_p5_array(3)
                goods_p5_array(3) = 0
                shipb_array(2) = 4
            Else
                p5_num_shipped = shipb_array(3)
                shipb_array(1) = shipb_array(0)
                goods_p5_array(3) -= p5_num_shipped
                shipb_array(2) = 4
            End If
            update_ship_cargo()

            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p5_num_shipped += 1
                infobox_building1(p5_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p5 += p5_num_shipped

            update_vp_bank_num_via_shipping()
            infobox_role(p5_name + " shipped their tobacco for" + Str(p5_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

    End Sub
    ''' <summary>
    ''' Ships the current player's tobacco onto ship C. It mirrors the ship A and ship B routines,
    ''' using shipc_array.
    ''' </summary>
    Public Sub ship_tobacco_via_shipc()
        If current_player = 2 Then
            ' If element 3 covers the player's stock, for example 4 against 2 tobacco, all 2 ship
            ' and goods slot 3 drops to 0.
            If shipc_array(3) >= goods_p2_array(3) Then
                p2_num_shipped = goods_p2_array(3)
                shipc_array(1) += goods_p2_array(3)
                shipc_array(2) = 4
                goods_p2_array(3) = 0
            Else
                p2_num_shipped = shipc_array(3)
                ' In the partial case ship C's element 1 is set to its element 0, as with the
                ' other ships.
                shipc_array(1) = shipc_array(0)
                goods_p2_array(3) -= p2_num_shipped
                shipc_array(2) = 4
            End If
            update_ship_cargo()

            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped += 1
                captain_bonus_taken = True
            End If

            ' The Harbor bonus is added after the chooser bonus. Both add 1, so their order does
            ' not change the total.
            check_for_building(351)
            If found_building = True Then
                p2_num_shipped += 1
                infobox_building1(p2_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p2 += p2_num_shipped

            update_vp_bank_num_via_shipping()
            infobox_role(p2_name + " shipped their tobacco for" + Str(p2_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 3 on ship C: same steps.
        If current_player = 3 Then
            If shipc_array(3) >= goods_p3_array(3) Then
                p3_num_shipped = goods_p3_array(3)
                shipc_array(1) += goods_p3_array(3)
                goods_p3_array(3) = 0
                shipc_array(2) = 4
            Else
                p3_num_shipped = shipc_array(3)
                shipc_array(1) = shipc_array(0)
                goods_p3_array(3) -= p3_num_shipped
                shipc_array(2) = 4
            End If
            update_ship_cargo()

            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p3_num_shipped += 1
                infobox_building1(p3_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p3 += p3_num_shipped

            update_vp_bank_num_via_shipping()
            infobox_role(p3_name + " shipped their tobacco for" + Str(p3_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 4 on ship C: same steps.
        If current_player = 4 Then
            If shipc_array(3) >= goods_p4_array(3) Then
                p4_num_shipped = goods_p4_array(3)
                shipc_array(1) += goods_p4_array(3)
                goods_p4_array(3) = 0
                shipc_array(2) = 4
            Else
                p4_num_shipped = shipc_array(3)
                shipc_array(1) = shipc_array(0)
                goods_p4_array(3) -= p4_num_shipped
                shipc_array(2) = 4
            End If
            update_ship_cargo()

            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p4_num_shipped += 1
                infobox_building1(p4_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If
            vpchips_p4 += p4_num_shipped

            update_vp_bank_num_via_shipping()
            infobox_role(p4_name + " shipped their tobacco for" + Str(p4_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 5 on ship C: same steps.
        If current_player = 5 Then

            If shipc_array(3) >= goods_p5_array(3) Then
                p5_num_shipped = goods_p5_array(3)
                shipc_array(1) += goods_p5_array(3)
                goods_p5_array(3) = 0
                shipc_array(2) = 4
            Else
                p5_num_shipped = shipc_array(3)
                shipc_array(1) = shipc_array(0)
                goods_p5_array(3) -= p5_num_shipped
                shipc_array(2) = 4
            End If
            update_ship_cargo()
            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p5_num_shipped += 1
                infobox_building1(p5_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If
            vpchips_p5 += p5_num_shipped

            update_vp_bank_num_via_shipping()
            infobox_role(p5_name + " shipped their tobacco for" + Str(p5_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

    End Sub
    ''' <summary>
    ''' Ships all of the current player's tobacco through the Wharf (building 361 in the message).
    ''' No ship array is touched and update_ship_cargo is not called. This routine makes no check of
    ''' its own for building 361 and ships whenever it is called.
    ''' </summary>
    Public Sub ship_tobacco_via_wharf()

        ' Player 2's block: ship everything, add the bonuses, score.
        If current_player = 2 Then
            ' There is no capacity limit: the whole stock ships. For example, 6 tobacco gives 6
            ' points before any bonuses.
            p2_num_shipped = goods_p2_array(3)
            goods_p2_array(3) = 0

            ' The chooser bonus uses the same shared captain_bonus_taken flag as the ship
            ' routines. A Wharf shipment therefore uses up the bonus just as a ship shipment does.
            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped += 1
                captain_bonus_taken = True
            End If

            ' The Wharf message is shown after the chooser bonus has been applied but before the
            ' Harbor check. Showing it earlier or later would not change the score.
            infobox_building1(p2_name + " is using their manned Wharf to ship all their Tobacco.", 361)

            ' Building 351 is the Harbor; found_building carries the result of the check to the
            ' next line.
            check_for_building(351) ' manned Harbor
            If found_building = True Then
                p2_num_shipped += 1
                infobox_building1(p2_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            ' Unlike the ship routines, the chips are credited without any cargo refresh, because
            ' the shared ships are unchanged.
            vpchips_p2 += p2_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p2_name + " shipped their Tobacco for" + Str(p2_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 3 using the Wharf: same steps, p3 variables.
        If current_player = 3 Then
            p3_num_shipped = goods_p3_array(3)
            goods_p3_array(3) = 0

            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped += 1
                captain_bonus_taken = True
            End If

            infobox_building1(p3_name + " is using their manned Wharf to ship all their Tobacco.", 361)

            check_for_building(351)
            If found_building = True Then
                p3_num_shipped += 1
                infobox_building1(p3_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p3 += p3_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p3_name + " shipped their Tobacco for" + Str(p3_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 4 using the Wharf: same steps, p4 variables.
        If current_player = 4 Then
            p4_num_shipped = goods_p4_array(3)
            goods_p4_array(3) = 0

            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped += 1
                captain_bonus_taken = True
            End If

            infobox_building1(p4_name + " is using their manned Wharf to ship all their Tobacco.", 361)

            check_for_building(351)
            If found_building = True Then
                p4_num_shipped += 1
                infobox_building1(p4_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p4 += p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name + " shipped their Tobacco for" + Str(p4_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 5 using the Wharf: same steps, p5 variables.
        If current_player = 5 Then

            p5_num_shipped = goods_p5_array(3)
            goods_p5_array(3) = 0

            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped += 1
                captain_bonus_taken = True
            End If

            infobox_building1(p5_name + " is using their manned Wharf to ship all their Tobacco.", 361)

            check_for_building(351)
            If found_building = True Then
                p5_num_shipped += 1
                infobox_building1(p5_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p5 += p5_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p5_name + " shipped their Tobacco for" + Str(p5_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

    End Sub
#End Region

#Region " Coffee"
    ''' <summary>
    ''' Ships the current player's coffee (goods slot 4) onto ship A. It matches the tobacco routine
    ''' for ship A except for the goods slot and the value written to element 2.
    ''' </summary>
    Public Sub ship_coffee_via_shipa()
        If current_player = 2 Then
            ' Full load when ship A's element 3 is at least the player's coffee. For example,
            ' element 3 of 1 against 3 coffee ships 1 and leaves 2.
            If shipa_array(3) >= goods_p2_array(4) Then
                p2_num_shipped = goods_p2_array(4)
                shipa_array(1) += goods_p2_array(4)
                ' Coffee loads set element 2 to 5, where tobacco loads set it to 4.
                shipa_array(2) = 5
                goods_p2_array(4) = 0
            Else
                ' Partial case: the shipped count equals ship A's element 3, and that amount is
                ' taken off goods slot 4.
                p2_num_shipped = shipa_array(3)
                shipa_array(1) = shipa_array(0)
                goods_p2_array(4) -= p2_num_shipped
                shipa_array(2) = 5
            End If

            update_ship_cargo()
            ' This is the same shared bonus flag as for tobacco. A chooser who has already shipped
            ' tobacco gets no bonus for coffee.
            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped += 1
                captain_bonus_taken = True
            End If

            ' The Harbor +1 applies here just as it does for tobacco shipments.
            check_for_building(351)
            If found_building = True Then
                p2_num_shipped += 1
                infobox_building1(p2_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p2 += p2_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p2_name + " shipped their Coffee for" + Str(p2_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 3 shipping coffee on ship A: same steps.
        If current_player = 3 Then
            If shipa_array(3) >= goods_p3_array(4) Then
                p3_num_shipped = goods_p3_array(4)
                shipa_array(1) += goods_p3_array(4)
                goods_p3_array(4) = 0
                shipa_array(2) = 5
            Else
                p3_num_shipped = shipa_array(3)
                shipa_array(1) = shipa_array(0)
                goods_p3_array(4) -= p3_num_shipped
                shipa_array(2) = 5
            End If

            update_ship_cargo()
            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p3_num_shipped += 1
                infobox_building1(p3_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If
            vpchips_p3 += p3_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p3_name + " shipped their Coffee for" + Str(p3_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 4 shipping coffee on ship A: same steps.
        If current_player = 4 Then
            If shipa_array(3) >= goods_p4_array(4) Then
                p4_num_shipped = goods_p4_array(4)
                shipa_array(1) += goods_p4_array(4)
                goods_p4_array(4) = 0
                shipa_array(2) = 5
            Else
                p4_num_shipped = shipa_array(3)
                shipa_array(1) = shipa_array(0)
                goods_p4_array(4) -= p4_num_shipped
                shipa_array(2) = 5
            End If
            update_ship_cargo()

            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p4_num_shipped += 1
                infobox_building1(p4_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p4 += p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name + " shipped their Coffee for" + Str(p4_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 5 shipping coffee on ship A: same steps.
        If current_player = 5 Then
            If shipa_array(3) >= goods_p5_array(4) Then
                p5_num_shipped = goods_p5_array(4)
                shipa_array(1) += goods_p5_array(4)
                goods_p5_array(4) = 0
                shipa_array(2) = 5
            Else
                p5_num_shipped = shipa_array(3)
                shipa_array(1) = shipa_array(0)
                goods_p5_array(4) -= p5_num_shipped
                shipa_array(2) = 5
            End If

            update_ship_cargo()
            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p5_num_shipped += 1
                infobox_building1(p5_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p5 += p5_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p5_name + " shipped their Coffee for" + Str(p5_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
    End Sub
    ''' <summary>
    ''' Ships the current player's coffee onto ship B, mirroring ship_coffee_via_shipa with
    ''' shipb_array.
    ''' </summary>
    Public Sub ship_coffee_via_shipb()
        If current_player = 2 Then
            ' When ship B's element 3 is at least the player's coffee, everything ships; otherwise
            ' element 3 units ship.
            If shipb_array(3) >= goods_p2_array(4) Then
                p2_num_shipped = goods_p2_array(4)
                shipb_array(1) += goods_p2_array(4)
                shipb_array(2) = 5
                goods_p2_array(4) = 0
            Else
                p2_num_shipped = shipb_array(3)
                ' In the partial case element 1 is set to element 0, as in every other ship
                ' routine.
                shipb_array(1) = shipb_array(0)
                goods_p2_array(4) -= p2_num_shipped
                shipb_array(2) = 5
            End If

            ' The cargo refresh runs after the load changes and before the scoring, as in the
            ' other routines.
            update_ship_cargo()
            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p2_num_shipped += 1
                infobox_building1(p2_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p2 += p2_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p2_name + " shipped their Coffee for" + Str(p2_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 3 shipping coffee on ship B: same steps.
        If current_player = 3 Then
            If shipb_array(3) >= goods_p3_array(4) Then
                p3_num_shipped = goods_p3_array(4)
                shipb_array(1) += goods_p3_array(4)
                goods_p3_array(4) = 0
                shipb_array(2) = 5
            Else
                p3_num_shipped = shipb_array(3)
                shipb_array(1) = shipb_array(0)
                goods_p3_array(4) -= p3_num_shipped
                shipb_array(2) = 5
            End If

            update_ship_cargo()
            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p3_num_shipped += 1
                infobox_building1(p3_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p3 += p3_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p3_name + " shipped their Coffee for" + Str(p3_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 4 shipping coffee on ship B: same steps.
        If current_player = 4 Then
            If shipb_array(3) >= goods_p4_array(4) Then
                p4_num_shipped = goods_p4_array(4)
                shipb_array(1) += goods_p4_array(4)
                goods_p4_array(4) = 0
                shipb_array(2) = 5
            Else
                p4_num_shipped = shipb_array(3)
                shipb_array(1) = shipb_array(0)
                goods_p4_array(4) -= p4_num_shipped
                shipb_array(2) = 5
            End If

            update_ship_cargo()
            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p4_num_shipped += 1
                infobox_building1(p4_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p4 += p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name + " shipped their Coffee for" + Str(p4_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

        ' Player 5 shipping coffee on ship B: same steps.
        If current_player = 5 Then
            If shipb_array(3) >= goods_p5_array(4) Then
                p5_num_shipped = goods_p5_array(4)
                shipb_array(1) += goods_p5_array(4)
                goods_p5_array(4) = 0
                shipb_array(2) = 5
            Else
                p5_num_shipped = shipb_array(3)
                shipb_array(1) = shipb_array(0)
                goods_p5_array(4) -= p5_num_shipped
                shipb_array(2) = 5
            End If
            update_ship_cargo()
            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)
            If found_building = True Then
                p5_num_shipped += 1
                infobox_building1(p5_name + "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p5 += p5_num_shipped
            update_vp_bank_num_via_shipping()
            ' The message reports the total including both bonuses. For example, 2 coffee plus the
            ' chooser bonus is reported as 3 Victory Point(s).
            infobox_role(p5_name + " shipped their Coffee for" + Str(p5_num_shipped) + " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
    End Sub
#End Region

#End Region
#End Region

End Class
