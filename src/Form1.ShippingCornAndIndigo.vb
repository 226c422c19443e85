Partial Public Class Form1
    Inherits Form

#Region " Shipping "

    ''' <summary>
    ''' Loads the current player's corn onto ship A, up to the ship's free space, and leaves the
    ''' rest with the player. It then awards one point per barrel loaded, plus the chooser and
    ''' Harbor bonuses.
    ''' </summary>
    Public Sub ship_corn_via_shipa()

        ' Players are numbered 2 to 5. Any other value of current_player makes this routine do
        ' nothing. The four blocks differ only in which player's fields they use.
        If current_player = 2 Then
            ' Index 3 is read as the free space left on this ship. This routine never changes it,
            ' so after a load it still holds the value from before the load.
            If shipa_array(3) >= goods_p2_array(2) Then
                ' All of the corn fits, so it is added to what the ship already holds and the
                ' player's corn drops to zero.
                p2_num_shipped = goods_p2_array(2)
                ' Example: 4 free, 1 barrel aboard and 3 corn held. Since 4 >= 3, this branch
                ' runs, index 1 becomes 1 + 3 = 4 and p2_num_shipped is 3. A tie, such as 3 free
                ' and 3 corn, also lands here.
                shipa_array(1) = shipa_array(1) + goods_p2_array(2)
                ' The stock is cleared only after the sum above has read it. If these two lines
                ' were swapped, the ship would gain nothing, while the points would still count
                ' the barrels.
                goods_p2_array(2) = 0
                ' Marks the ship as carrying corn with code 3; indigo uses code 1. Each code is
                ' the good's index in the player's goods array plus one (corn 2, indigo 0).
                shipa_array(2) = 3
            Else : p2_num_shipped = shipa_array(3)
                ' The ship cannot take all of the player's corn, so its load is set to the full
                ' amount held in index 0 and only the free space in index 3 is shipped. Example: a
                ' ship holding 5 when full, with 1 aboard and 4 free, and a player with 6 corn; 4
                ' are loaded, index 1 becomes 5, and the player keeps 2.
                shipa_array(1) = shipa_array(0)
                ' Only what was loaded is taken away, so the leftover corn stays with the player.
                goods_p2_array(2) = goods_p2_array(2) - p2_num_shipped
                ' Both branches write the same code, so the ship's good does not depend on how the
                ' load was split. The code is written again even when the ship already carried
                ' corn.
                shipa_array(2) = 3
            End If
            ' This runs before any bonus is added, so p2_num_shipped still equals the barrels
            ' actually loaded.
            update_ship_cargo()

            ' The role chooser gets +1 only when captain_bonus_taken is False. This routine never
            ' sets it back, so while it stays True no later shipment by anyone gets the bonus.
            If current_role_chooser = 2 And captain_bonus_taken = False Then
                ' The chooser point needs two things: the player shipping now must be the one who
                ' chose the role, and nobody may have taken the bonus yet. Otherwise the count and
                ' the flag stay as they were.
                p2_num_shipped += 1
                ' Every shipping routine in this file tests and sets this same flag. A chooser who
                ' takes the point for corn here therefore gets none later for indigo, on another
                ' ship or through the Wharf.
                captain_bonus_taken = True
            End If

            ' The result is read from found_building just below. Nothing that could change that
            ' field may run between this call and the test.
            check_for_building(351)

            ' The Harbor point is added on every shipment, not once per phase, and on top of the
            ' chooser bonus. Example: a chooser with a Harbor who loads 4 corn gets 4 + 1 + 1 = 6
            ' points.
            If found_building = True Then
                ' When no Harbor is found, the count stays at barrels plus any chooser point.
                ' Example: a player who did not choose the role and has no Harbor loads 2 corn and
                ' gets 2 points.
                p2_num_shipped += 1
                ' The building number passed here is the same 351 given to check_for_building just
                ' above, so the message names the building that produced the extra point.
                infobox_building1(p2_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            ' At this point p2_num_shipped holds points earned, not barrels. It includes both
            ' bonuses, so it can be larger than the number of goods that left the player's stock.
            vpchips_p2 = vpchips_p2 + p2_num_shipped
            ' The bank update runs only after the chip total includes both bonuses.
            update_vp_bank_num_via_shipping()
            ' Str gives positive numbers a leading space, which is why no space follows "for" in
            ' the message.
            infobox_role(p2_name & " shipped their Corn for" & Str(p2_num_shipped) & " Victory Point(s)", "role_captain")
            ' This is called last in the block, once the stock, ship, chip total and bank have all
            ' been changed, so nothing it reads is still waiting to be updated by this shipment.
            update_all_labels()
        End If
        ' These are separate If statements, not ElseIf, so this test is made afresh after the
        ' player 2 block has finished. Whatever current_player holds at this point decides whether
        ' this block runs.
        If current_player = 3 Then
            ' If player 3 holds no corn, this test passes whenever the free space is zero or more.
            ' The ship then gains nothing, p3_num_shipped is 0, and the ship is still given code
            ' 3.
            If shipa_array(3) >= goods_p3_array(2) Then
                p3_num_shipped = goods_p3_array(2)
                shipa_array(1) = shipa_array(1) + goods_p3_array(2)
                goods_p3_array(2) = 0
                shipa_array(2) = 3
            Else : p3_num_shipped = shipa_array(3)
                ' The stock is reduced by index 3 while the load jumps to index 0, so the two
                ' agree only while index 0 equals index 1 plus index 3. Example: 5 full, 2 aboard,
                ' 3 free and 7 corn gives 3 shipped, index 1 = 5 and 4 corn left.
                shipa_array(1) = shipa_array(0)
                goods_p3_array(2) = goods_p3_array(2) - p3_num_shipped
                shipa_array(2) = 3
            End If
            update_ship_cargo()

            ' Example: player 3 chose the role, the flag is still False and 2 barrels went aboard.
            ' p3_num_shipped becomes 3, and the flag now blocks the point for every later
            ' shipment.
            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped += 1
                captain_bonus_taken = True
            End If

            ' The call passes only the building number, the same one in every player block. It
            ' gives no player number, so which player's buildings are searched is not chosen here.
            check_for_building(351)

            If found_building = True Then
                p3_num_shipped += 1
                infobox_building1(p3_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            ' Example: 3 barrels, the chooser point and the Harbor point add 5 to vpchips_p3.
            ' Without either bonus the same load adds 3.
            vpchips_p3 = vpchips_p3 + p3_num_shipped
            update_vp_bank_num_via_shipping()
            ' The message reports p3_num_shipped after both bonuses, so it counts points rather
            ' than barrels. With the example above it reads "for 5 Victory Point(s)".
            infobox_role(p3_name & " shipped their Corn for" & Str(p3_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        ' This block repeats the player 3 steps with goods_p4_array, p4_num_shipped, p4_name and
        ' vpchips_p4. A change to the shipping rules has to be made in every player block of every
        ' routine here.
        If current_player = 4 Then
            ' With zero free space and any corn held, the partial branch runs. p4_num_shipped
            ' becomes 0, the load is set to index 0 and the corn count is left unchanged.
            If shipa_array(3) >= goods_p4_array(2) Then
                p4_num_shipped = goods_p4_array(2)
                shipa_array(1) = shipa_array(1) + goods_p4_array(2)
                goods_p4_array(2) = 0
                shipa_array(2) = 3
            Else : p4_num_shipped = shipa_array(3)
                shipa_array(1) = shipa_array(0)
                goods_p4_array(2) = goods_p4_array(2) - p4_num_shipped
                shipa_array(2) = 3
            End If
            update_ship_cargo()

            ' The chooser is compared with the literal 4, this block's player number. A block
            ' copied for another player needs this literal changed as well as the field names.
            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p4_num_shipped += 1
                infobox_building1(p4_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            ' Both load branches assign p4_num_shipped before any bonus is added, so no total from
            ' an earlier shipment is carried into this sum.
            vpchips_p4 = vpchips_p4 + p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name & " shipped their Corn for" & Str(p4_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        If current_player = 5 Then
            ' Example: 2 free and 2 corn is a tie, so player 5 loads both barrels in this branch
            ' and keeps none.
            If shipa_array(3) >= goods_p5_array(2) Then
                p5_num_shipped = goods_p5_array(2)
                shipa_array(1) = shipa_array(1) + goods_p5_array(2)
                goods_p5_array(2) = 0
                shipa_array(2) = 3
            Else : p5_num_shipped = shipa_array(3)
                shipa_array(1) = shipa_array(0)
                ' Example: 2 free and 5 corn. p5_num_shipped is 2 and player 5 is left with 3
                ' corn.
                goods_p5_array(2) = goods_p5_array(2) - p5_num_shipped
                shipa_array(2) = 3
            End If
            update_ship_cargo()

            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p5_num_shipped += 1
                infobox_building1(p5_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            ' Example: player 5 did not choose the role, has a Harbor and loads 2 barrels, so
            ' vpchips_p5 grows by 3.
            vpchips_p5 = vpchips_p5 + p5_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p5_name & " shipped their Corn for" & Str(p5_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
    End Sub

    ''' <summary>
    ''' Same as the ship A corn routine, but reads and fills ship B.
    ''' </summary>
    Public Sub ship_corn_via_shipb()

        ' Only shipb_array is read and written among the ships, so the load, free space and good
        ' code of ships A and C are left as they were.
        If current_player = 2 Then
            ' Ship B's free space is its own index 3. Loading ship A earlier does not lower it,
            ' since no routine in this file writes index 3 of any ship.
            If shipb_array(3) >= goods_p2_array(2) Then
                p2_num_shipped = goods_p2_array(2)
                shipb_array(1) = shipb_array(1) + goods_p2_array(2)
                goods_p2_array(2) = 0
                shipb_array(2) = 3
            Else : p2_num_shipped = shipb_array(3)
                ' Example: ship B holds 6 when full, with 4 aboard and 2 free, and the player has
                ' 5 corn. 2 are shipped, index 1 becomes 6 and 3 corn stay with the player.
                shipb_array(1) = shipb_array(0)
                goods_p2_array(2) = goods_p2_array(2) - p2_num_shipped
                shipb_array(2) = 3
            End If
            update_ship_cargo()

            ' If the chooser already took the point on ship A, on ship C, through the Wharf or for
            ' indigo, the flag is already True and this test adds nothing.
            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p2_num_shipped += 1
                infobox_building1(p2_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p2 = vpchips_p2 + p2_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p2_name & " shipped their Corn for" & Str(p2_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        If current_player = 3 Then
            If shipb_array(3) >= goods_p3_array(2) Then
                p3_num_shipped = goods_p3_array(2)
                shipb_array(1) = shipb_array(1) + goods_p3_array(2)
                goods_p3_array(2) = 0
                shipb_array(2) = 3
            Else : p3_num_shipped = shipb_array(3)
                ' The load is set to index 0 rather than increased, so after a partial load index
                ' 1 holds index 0 whatever it held before.
                shipb_array(1) = shipb_array(0)
                goods_p3_array(2) = goods_p3_array(2) - p3_num_shipped
                shipb_array(2) = 3
            End If
            ' update_ship_cargo is given no argument, so it is not told which ship changed. It
            ' runs only after ship B's load and good code are both set.
            update_ship_cargo()

            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p3_num_shipped += 1
                infobox_building1(p3_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p3 = vpchips_p3 + p3_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p3_name & " shipped their Corn for" & Str(p3_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        If current_player = 4 Then
            ' When player 4 holds no corn, p4_num_shipped starts at 0. Any chooser or Harbor point
            ' still counts, so a shipment of nothing can still earn 1 or 2 points.
            If shipb_array(3) >= goods_p4_array(2) Then
                p4_num_shipped = goods_p4_array(2)
                shipb_array(1) = shipb_array(1) + goods_p4_array(2)
                goods_p4_array(2) = 0
                shipb_array(2) = 3
            Else : p4_num_shipped = shipb_array(3)
                shipb_array(1) = shipb_array(0)
                goods_p4_array(2) = goods_p4_array(2) - p4_num_shipped
                shipb_array(2) = 3
            End If
            update_ship_cargo()

            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p4_num_shipped += 1
                infobox_building1(p4_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p4 = vpchips_p4 + p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name & " shipped their Corn for" & Str(p4_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        If current_player = 5 Then
            If shipb_array(3) >= goods_p5_array(2) Then
                p5_num_shipped = goods_p5_array(2)
                shipb_array(1) = shipb_array(1) + goods_p5_array(2)
                goods_p5_array(2) = 0
                shipb_array(2) = 3
            Else : p5_num_shipped = shipb_array(3)
                shipb_array(1) = shipb_array(0)
                goods_p5_array(2) = goods_p5_array(2) - p5_num_shipped
                shipb_array(2) = 3
            End If
            update_ship_cargo()

            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p5_num_shipped += 1
                infobox_building1(p5_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p5 = vpchips_p5 + p5_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p5_name & " shipped their Corn for" & Str(p5_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
    End Sub

    ''' <summary>
    ''' Same as the ship A corn routine, but reads and fills ship C.
    ''' </summary>
    Public Sub ship_corn_via_shipc()
        ' Among the ships this routine writes only shipc_array. It shares the player goods, the
        ' scores and the chooser flag with the ship A and ship B routines.
        If current_player = 2 Then
            If shipc_array(3) >= goods_p2_array(2) Then
                p2_num_shipped = goods_p2_array(2)
                shipc_array(1) = shipc_array(1) + goods_p2_array(2)
                goods_p2_array(2) = 0
                shipc_array(2) = 3
            Else : p2_num_shipped = shipc_array(3)
                ' Example: ship C holds 8 when full, with 3 aboard and 5 free, and the player has
                ' 9 corn. 5 are shipped, index 1 becomes 8 and 4 corn stay.
                shipc_array(1) = shipc_array(0)
                goods_p2_array(2) = goods_p2_array(2) - p2_num_shipped
                shipc_array(2) = 3
            End If
            update_ship_cargo()

            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped += 1
                captain_bonus_taken = True
            End If

            ' found_building is a field shared by every shipping routine. The value tested below
            ' is the one this call leaves, not one from an earlier shipment.
            check_for_building(351)

            If found_building = True Then
                p2_num_shipped += 1
                infobox_building1(p2_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p2 = vpchips_p2 + p2_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p2_name & " shipped their Corn for" & Str(p2_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        If current_player = 3 Then
            If shipc_array(3) >= goods_p3_array(2) Then
                p3_num_shipped = goods_p3_array(2)
                shipc_array(1) = shipc_array(1) + goods_p3_array(2)
                goods_p3_array(2) = 0
                shipc_array(2) = 3
            Else : p3_num_shipped = shipc_array(3)
                ' Index 3 of ship C is read both in the test above and as the amount shipped, so
                ' player 3's points here come from ship C's space, not from the corn held.
                shipc_array(1) = shipc_array(0)
                goods_p3_array(2) = goods_p3_array(2) - p3_num_shipped
                shipc_array(2) = 3
            End If
            update_ship_cargo()

            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p3_num_shipped += 1
                infobox_building1(p3_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p3 = vpchips_p3 + p3_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p3_name & " shipped their Corn for" & Str(p3_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        If current_player = 4 Then
            If shipc_array(3) >= goods_p4_array(2) Then
                p4_num_shipped = goods_p4_array(2)
                shipc_array(1) = shipc_array(1) + goods_p4_array(2)
                goods_p4_array(2) = 0
                shipc_array(2) = 3
            Else : p4_num_shipped = shipc_array(3)
                shipc_array(1) = shipc_array(0)
                goods_p4_array(2) = goods_p4_array(2) - p4_num_shipped
                shipc_array(2) = 3
            End If
            update_ship_cargo()

            ' As in the other blocks, the point is added after update_ship_cargo, so the extra
            ' point is not part of the load written to the ship.
            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p4_num_shipped += 1
                infobox_building1(p4_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p4 = vpchips_p4 + p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name & " shipped their Corn for" & Str(p4_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        If current_player = 5 Then
            If shipc_array(3) >= goods_p5_array(2) Then
                p5_num_shipped = goods_p5_array(2)
                shipc_array(1) = shipc_array(1) + goods_p5_array(2)
                goods_p5_array(2) = 0
                shipc_array(2) = 3
            Else : p5_num_shipped = shipc_array(3)
                shipc_array(1) = shipc_array(0)
                goods_p5_array(2) = goods_p5_array(2) - p5_num_shipped
                shipc_array(2) = 3
            End If
            update_ship_cargo()

            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p5_num_shipped += 1
                infobox_building1(p5_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p5 = vpchips_p5 + p5_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p5_name & " shipped their Corn for" & Str(p5_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
    End Sub

    ''' <summary>
    ''' Ships all of the current player's corn without touching any ship array. There is no capacity
    ''' limit, no ship is marked with a good, and update_ship_cargo is not called.
    ''' </summary>
    Public Sub ship_corn_via_wharf()
        ' No ship array is read here, so there is no free-space test and no partial case. The
        ' whole corn stock is shipped in one step.
        If current_player = 2 Then
            ' Every barrel counts because no ship space limits the amount.
            p2_num_shipped = goods_p2_array(2)
            ' Example: 8 corn with no bonuses gives 8 points and leaves none. With 0 corn the
            ' count is 0, but the infobox calls below still run.
            goods_p2_array(2) = 0

            ' Here the chooser bonus is taken before the Wharf message is shown, unlike in the
            ' ship routines, but the point total comes out the same.
            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped += 1
                captain_bonus_taken = True
            End If

            ' The building number 361 is used only for this message. The only building looked up
            ' with check_for_building in this routine is 351.
            infobox_building1(p2_name & " is using their manned Wharf to ship all their Corn.", 361)

            ' The Harbor +1 applies to Wharf shipments as well, on top of the chooser bonus.
            check_for_building(351)

            If found_building = True Then
                p2_num_shipped += 1
                infobox_building1(p2_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            ' Example: the chooser, with the flag still False and a Harbor, ships 5 corn through
            ' the Wharf for 5 + 1 + 1 = 7 points.
            vpchips_p2 = vpchips_p2 + p2_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p2_name & " shipped their Corn for" & Str(p2_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        If current_player = 3 Then
            p3_num_shipped = goods_p3_array(2)
            goods_p3_array(2) = 0

            ' This reads the same flag as the ship routines, so taking the bonus through the Wharf
            ' blocks it for any later shipment on a ship too.
            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped += 1
                captain_bonus_taken = True
            End If

            infobox_building1(p3_name & " is using their manned Wharf to ship all their Corn.", 361)

            check_for_building(351)

            If found_building = True Then
                p3_num_shipped += 1
                infobox_building1(p3_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p3 = vpchips_p3 + p3_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p3_name & " shipped their Corn for" & Str(p3_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        If current_player = 4 Then
            ' Unlike the ship routines, the count is taken straight from the stock and nothing
            ' caps it.
            p4_num_shipped = goods_p4_array(2)
            goods_p4_array(2) = 0

            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped += 1
                captain_bonus_taken = True
            End If

            infobox_building1(p4_name & " is using their manned Wharf to ship all their Corn.", 361)

            check_for_building(351)

            If found_building = True Then
                p4_num_shipped += 1
                infobox_building1(p4_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p4 = vpchips_p4 + p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name & " shipped their Corn for" & Str(p4_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        If current_player = 5 Then
            p5_num_shipped = goods_p5_array(2)
            goods_p5_array(2) = 0

            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped += 1
                captain_bonus_taken = True
            End If

            infobox_building1(p5_name & " is using their manned Wharf to ship all their Corn.", 361)

            check_for_building(351)

            If found_building = True Then
                p5_num_shipped += 1
                infobox_building1(p5_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            ' The chip total grows by barrels plus bonuses, the same as in the ship routines, even
            ' though no ship took any cargo.
            vpchips_p5 = vpchips_p5 + p5_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p5_name & " shipped their Corn for" & Str(p5_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If

    End Sub

    ''' <summary>
    ''' Loads indigo, read from goods index 0, onto ship A. It uses the same split between full and
    ''' partial loads and the same bonuses as the corn routines.
    ''' </summary>
    Public Sub ship_indigo_via_shipa()
        ' Indigo is read from goods index 0 instead of index 2. The ship arrays, chooser flag and
        ' Harbor check are the same ones the corn routines use, so corn and indigo shipments share
        ' one chooser point.
        If current_player = 2 Then
            ' Indigo is compared against the same free-space index 3 that corn uses.
            If shipa_array(3) >= goods_p2_array(0) Then
                ' Example: 3 free and 2 indigo. Both go aboard, p2_num_shipped is 2 and index 1
                ' rises by 2.
                p2_num_shipped = goods_p2_array(0)
                shipa_array(1) = shipa_array(1) + goods_p2_array(0)
                goods_p2_array(0) = 0
                ' Code 1 marks the ship as carrying indigo.
                shipa_array(2) = 1
            Else : p2_num_shipped = shipa_array(3)
                ' Example: 4 full, 1 aboard, 3 free and 5 indigo gives 3 shipped, index 1 = 4 and
                ' 2 indigo left.
                shipa_array(1) = shipa_array(0)
                goods_p2_array(0) = goods_p2_array(0) - p2_num_shipped
                shipa_array(2) = 1
            End If
            update_ship_cargo()

            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p2_num_shipped += 1
                infobox_building1(p2_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p2 = vpchips_p2 + p2_num_shipped
            update_vp_bank_num_via_shipping()
            ' The indigo messages write the good in lower case, while the corn messages write
            ' Corn.
            infobox_role(p2_name & " shipped their indigo for" & Str(p2_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        If current_player = 3 Then
            If shipa_array(3) >= goods_p3_array(0) Then
                p3_num_shipped = goods_p3_array(0)
                shipa_array(1) = shipa_array(1) + goods_p3_array(0)
                goods_p3_array(0) = 0
                shipa_array(2) = 1
            Else : p3_num_shipped = shipa_array(3)
                shipa_array(1) = shipa_array(0)
                ' Only goods index 0 is reduced, so player 3's corn at index 2 is not affected by
                ' an indigo shipment.
                goods_p3_array(0) = goods_p3_array(0) - p3_num_shipped
                shipa_array(2) = 1
            End If
            update_ship_cargo()

            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p3_num_shipped += 1
                infobox_building1(p3_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p3 = vpchips_p3 + p3_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p3_name & " shipped their indigo for" & Str(p3_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        If current_player = 4 Then
            If shipa_array(3) >= goods_p4_array(0) Then
                p4_num_shipped = goods_p4_array(0)
                shipa_array(1) = shipa_array(1) + goods_p4_array(0)
                goods_p4_array(0) = 0
                shipa_array(2) = 1
            Else : p4_num_shipped = shipa_array(3)
                shipa_array(1) = shipa_array(0)
                goods_p4_array(0) = goods_p4_array(0) - p4_num_shipped
                shipa_array(2) = 1
            End If
            update_ship_cargo()

            ' If player 4 already took the chooser point for corn, the flag is True and indigo
            ' shipping adds no chooser point.
            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p4_num_shipped += 1
                infobox_building1(p4_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p4 = vpchips_p4 + p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name & " shipped their indigo for" & Str(p4_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        If current_player = 5 Then
            If shipa_array(3) >= goods_p5_array(0) Then
                p5_num_shipped = goods_p5_array(0)
                shipa_array(1) = shipa_array(1) + goods_p5_array(0)
                goods_p5_array(0) = 0
                shipa_array(2) = 1
            Else : p5_num_shipped = shipa_array(3)
                shipa_array(1) = shipa_array(0)
                ' Example: 1 free and 4 indigo. p5_num_shipped is 1 and player 5 keeps 3.
                goods_p5_array(0) = goods_p5_array(0) - p5_num_shipped
                shipa_array(2) = 1
            End If
            update_ship_cargo()

            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p5_num_shipped += 1
                infobox_building1(p5_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p5 = vpchips_p5 + p5_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p5_name & " shipped their indigo for" & Str(p5_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
    End Sub

    ''' <summary>
    ''' Same as the ship A indigo routine, but reads and fills ship B.
    ''' </summary>
    Public Sub ship_indigo_via_shipb()
        ' Only shipb_array is changed among the ships. Goods index 0 and code 1 match the ship A
        ' indigo routine.
        If current_player = 2 Then
            If shipb_array(3) >= goods_p2_array(0) Then
                p2_num_shipped = goods_p2_array(0)
                shipb_array(1) = shipb_array(1) + goods_p2_array(0)
                goods_p2_array(0) = 0
                shipb_array(2) = 1
            Else : p2_num_shipped = shipb_array(3)
                ' Example: ship B with 5 full, 3 aboard and 2 free, and 6 indigo held. 2 are
                ' shipped, index 1 = 5 and 4 indigo stay.
                shipb_array(1) = shipb_array(0)
                goods_p2_array(0) = goods_p2_array(0) - p2_num_shipped
                shipb_array(2) = 1
            End If
            update_ship_cargo()

            If current_role_chooser = 2 And captain_bonus_taken = False Then
                p2_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p2_num_shipped += 1
                infobox_building1(p2_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p2 = vpchips_p2 + p2_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p2_name & " shipped their indigo for" & Str(p2_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        If current_player = 3 Then
            If shipb_array(3) >= goods_p3_array(0) Then
                p3_num_shipped = goods_p3_array(0)
                shipb_array(1) = shipb_array(1) + goods_p3_array(0)
                goods_p3_array(0) = 0
                shipb_array(2) = 1
            Else : p3_num_shipped = shipb_array(3)
                shipb_array(1) = shipb_array(0)
                goods_p3_array(0) = goods_p3_array(0) - p3_num_shipped
                shipb_array(2) = 1
            End If
            update_ship_cargo()

            ' The chooser point here is the same single point the corn and Wharf routines test
            ' for, so it is taken at most once until the flag is cleared.
            If current_role_chooser = 3 And captain_bonus_taken = False Then
                p3_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p3_num_shipped += 1
                infobox_building1(p3_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p3 = vpchips_p3 + p3_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p3_name & " shipped their indigo for" & Str(p3_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        If current_player = 4 Then
            If shipb_array(3) >= goods_p4_array(0) Then
                p4_num_shipped = goods_p4_array(0)
                shipb_array(1) = shipb_array(1) + goods_p4_array(0)
                goods_p4_array(0) = 0
                shipb_array(2) = 1
            Else : p4_num_shipped = shipb_array(3)
                shipb_array(1) = shipb_array(0)
                goods_p4_array(0) = goods_p4_array(0) - p4_num_shipped
                shipb_array(2) = 1
            End If
            update_ship_cargo()

            If current_role_chooser = 4 And captain_bonus_taken = False Then
                p4_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p4_num_shipped += 1
                infobox_building1(p4_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            vpchips_p4 = vpchips_p4 + p4_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p4_name & " shipped their indigo for" & Str(p4_num_shipped) & " Victory Point(s)", "role_captain")
            update_all_labels()
        End If
        If current_player = 5 Then
            If shipb_array(3) >= goods_p5_array(0) Then
                p5_num_shipped = goods_p5_array(0)
                shipb_array(1) = shipb_array(1) + goods_p5_array(0)
                goods_p5_array(0) = 0
                shipb_array(2) = 1
            Else : p5_num_shipped = shipb_array(3)
                ' Example: ship B with 7 full, 6 aboard, 1 free and 4 indigo. 1 is shipped, index
                ' 1 = 7 and 3 indigo stay.
                shipb_array(1) = shipb_array(0)
                goods_p5_array(0) = goods_p5_array(0) - p5_num_shipped
                shipb_array(2) = 1
            End If
            update_ship_cargo()

            If current_role_chooser = 5 And captain_bonus_taken = False Then
                p5_num_shipped += 1
                captain_bonus_taken = True
            End If

            check_for_building(351)

            If found_building = True Then
                p5_num_shipped += 1
                infobox_building1(p5_name & "'s manned Harbor generated +1 Victory Point for shipping.", 351)
            End If

            ' Example: 1 indigo plus the Harbor point adds 2 to vpchips_p5.
            vpchips_p5 = vpchips_p5 + p5_num_shipped
            update_vp_bank_num_via_shipping()
            infobox_role(p5_name & " shipped their indigo for" & Str(p5_num_shipped) & " Victory Point(s)", "role_captain")
            ' As in every block, the labels are updated last, after the message, once all of this
            ' shipment's fields are set.
            update_all_labels()
        End If
    End Sub

#End Region

End Class
