' Routes clicks on the form's buttons, pictures and labels into the shared game routines and into
' fixed help pop-ups. Wharf loading is for player 1 in the Captain round: the click handler checks
' the ready-to-ship flags and shipping state, then load_wharf picks a good, asks for confirmation,
' moves player 1's goods of that kind to the bank and awards victory points. The Trader and
' Craftsman buttons hide themselves and bring back the next-turn button once the phase allows it.
' All routines share form-level fields such as tempinteger, tempstring2 and confirmed, so a
' dialog's result must be read before another routine overwrites them.
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Works only on form-level state and returns nothing. The chosen good's index and name are
    ''' left in tempinteger and tempstring2, and the points are left in p1_num_shipped.
    ''' </summary>
    Sub load_wharf()
        If captain_round = True Then
            If p1_used_wharf = False Then
                ' Resets the count so points from an earlier shipment are not added again.
                p1_num_shipped = 0
                ' The ready flags are tested in the order indigo, sugar, corn, tobacco, coffee,
                ' and each hit overwrites the one before. If sugar and coffee are both ready, the
                ' result is index 4, "Coffee". If no flag is set, the two temp fields keep
                ' whatever they held before.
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

                ' The dialog reports the player's answer through the shared confirmed flag, which
                ' is read right after the call.
                confirmbox_building1("Would you like to use your Wharf to load " & tempstring2 & "?", 361)
                If confirmed = True Then
                    If p1_done_shipping = False Then
                        ' One point per barrel: three corn barrels give 3 points before any bonus.
                        ' The player's whole stock of that good goes to the bank and is set to
                        ' zero.
                        p1_num_shipped = goods_p1_array(tempinteger)
                        goods_bank_array(tempinteger) = goods_bank_array(tempinteger) + goods_p1_array(tempinteger)
                        goods_p1_array(tempinteger) = 0
                        p1_used_wharf = True
                        end_shipping_turn_p1()
                    End If
                    ' The captain bonus goes only when role chooser 1 is in control, and only once
                    ' per round because captain_bonus_taken is then set.
                    If current_role_chooser = 1 Then
                        If captain_bonus_taken = False Then
                            p1_num_shipped = p1_num_shipped + 1
                            captain_bonus_taken = True
                        End If
                    End If

                    ' check_for_building reports through found_building. Worked example: 3 corn,
                    ' captain bonus still free and a manned Harbor give 3 + 1 + 1 = 5 points.
                    check_for_building(351)
                    If found_building = True Then
                        p1_num_shipped = p1_num_shipped + 1
                        infobox_building1("Your manned Harbor generated +1 Victory Point for shipping.", 351)
                    End If
                    end_shipping_turn_p1()
                    ' The points are credited to the player's chips first, and then the bank count
                    ' is updated from the shipment.
                    vpchips_p1 = vpchips_p1 + p1_num_shipped
                    update_vp_bank_num_via_shipping()
                    infobox_role("You shipped your " & tempstring2 & "  for" & Str(p1_num_shipped) & " Victory Points", "role_captain")


                    update_all_labels()


                Else
                    ' Declining leaves p1_used_wharf False, so the Wharf can be clicked again this
                    ' round.
                    Exit Sub
                End If
            End If
        Else
            MsgBox("It's not the Captain Round - You can't load a ship right now.")
        End If

    End Sub

    Private Sub wharf_pic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles wharf_pic.Click
        If current_player = 1 Then
            ' Lets load_wharf run only when player 1 has some good ready, has not finished
            ' shipping, has not used the Wharf, and it is the Captain round. This keeps load_wharf
            ' from working with a good it never chose.
            If (ready_to_ship_indigo = True Or ready_to_ship_sugar = True Or ready_to_ship_corn = True Or ready_to_ship_tobacco = True Or ready_to_ship_coffee = True) And p1_done_shipping = False And captain_round = True And p1_used_wharf = False Then
                load_wharf()
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        tempinteger = tempinteger

    End Sub

    Private Sub done_trading_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles done_trading_button.Click
        determine_goods_to_trade()
        ' Asks for confirmation only when the player could still trade and has not traded yet.
        ' Otherwise the phase ends at once and the next-turn button is relabelled for the Trader
        ' phase.
        If goods_to_trade = True And p1_traded = False Then
            confirmbox_role("Are you sure you want to end your turn without trading?", "role_trader")
            ' If the player declines, the done button stays visible and the turn does not advance.
            If confirmed = True Then
                done_trading_button.Enabled = False
                done_trading_button.Visible = False
                next_turn_routine()
                next_turn_button.Visible = True
                next_turn_button.Enabled = True
            End If
        Else
            done_trading_button.Enabled = False
            done_trading_button.Visible = False
            next_turn_routine()
            next_turn_button.Text = "End Trader Phase"
            next_turn_button.Visible = True
            next_turn_button.Enabled = True
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        close_text_file()

    End Sub

    Sub close_text_file()

        ' Closes the writer held in the form-level field sw.
        sw.Close()

    End Sub

    Private Sub done_choosing_craftsman_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles done_choosing_craftsman_button.Click
        ' The button does nothing until an extra production good has been chosen. After that it
        ' hides itself and restores the next-turn button labelled "End Turn".
        If p1_chose_extra_good = True Then
            done_choosing_craftsman_button.Text = "Done Choosing"
            done_choosing_craftsman_button.Visible = False
            done_choosing_craftsman_button.Enabled = False
            infobox_role("You are now done choosing your extra production good.", "role_craftsman")
            next_turn_button.Text = "End Turn"
            next_turn_button.Visible = True
            next_turn_button.Enabled = True
        Else
            Exit Sub
        End If
    End Sub

    Private Sub start_game_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles start_game_button.Click
        start_game_button.Visible = False
        start_game_button.Enabled = False
        ' next_turn_routine runs before starting_round_next_turn_routine, and the start button is
        ' hidden first so it cannot be pressed twice.
        next_turn_routine()
        starting_round_next_turn_routine()

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        choose_quarry()

    End Sub

    Private Sub menu_help_about_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_help_about.Click
        ' Saves the dialog timer in tempinteger, sets 10 while the box is shown, then restores it.
        ' This overwrites any value another routine left in tempinteger.
        tempinteger = dialog_box_OK_timer
        dialog_box_OK_timer = 10
        infobox_nopic("Puerto Rico for Windows v1.3 - Designed by Jan Muster - Programmed by John Doe - 09/02/03 - 1/9/06 - Contains bug fixes by Alex Sample - developer@mail.example - http://www.devsite.example")
        dialog_box_OK_timer = tempinteger

    End Sub

    Sub help_colonists_on_ship()
        ' Both the ship label and the ship picture open this same text.
        infobox_role("This is the number of colonsits currently on the ship. After each Mayor Phase, the ship is re-filled based on the number of empty colonist slots on buildings, but always at least as many players in the game.", "colonist_ship")
    End Sub

    Private Sub num_colonist_ship_label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_colonist_ship_label.Click
        help_colonists_on_ship()
    End Sub

    Private Sub colonist_ship_pic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles colonist_ship_pic.Click
        help_colonists_on_ship()
    End Sub

    Sub help_colonists_bank()
        ' Both the bank-count label and Label2 open this text.
        infobox_role("This is the number of colonists remaining in the game. If the colonist ship cannot be filled after the Mayor Phase, then the game end is triggered.", "colonist_ship")
    End Sub


    Private Sub num_colonist_bank_label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_colonist_bank_label.Click
        help_colonists_bank()
    End Sub

    Private Sub Label2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        help_colonists_bank()
    End Sub
    Sub help_vp_remaining()
        ' Both Label12 and the remaining-points label open this text.
        infobox_nopic("The number of Victory Point Chips remaining. When the last chip is handed out during the Captain Phase, the game end is triggered, but points will continue to be handed out until actual game end.")
    End Sub
    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.Click
        help_vp_remaining()
    End Sub

    Private Sub vpremain_label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles vpremain_label.Click
        help_vp_remaining()

    End Sub
    Sub help_governor()
        infobox_role("When you are the current Governor you get to choose your role first, from among all the roles.", "governor")

    End Sub
    Private Sub governor_pic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles governor_pic.Click
        help_governor()

    End Sub
    Sub help_bonus()
        ' Shows the role-bonus text through infobox_nopic.
        infobox_nopic("This is the amount of doubloons you get for choosing this role on your turn. When all players have chosen a role, 1 doubloon is added to each role not chosen that round.")

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

    End Sub

    Private Sub nondis_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nondis_button.Click

        ' Hides every control of the nondis overlay and enables the Game, View and Help menus.
        nondis_button.Enabled = False
        nondis_button.Visible = False
        nondis_label.Enabled = False
        nondis_label.Visible = False
        prnondistext.Enabled = False
        prnondistext.Visible = False
        Label11.Enabled = False
        Label11.Visible = False
        prcoverbox.Enabled = False
        prcoverbox.Visible = False
        menu_game.Enabled = True
        menu_view.Enabled = True
        menu_help.Enabled = True

    End Sub

    Private Sub auto_captain_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles auto_captain_button.Click
        ' Starts autoclicking only in the Captain round and only if it is not already on. It
        ' records whether player 1 is the one who started it, for autoclick_captain_phase to use.
        If autoclick_captain_phase_on = False And captain_round = True Then
            If current_player = 1 Then
                p1_just_clicked_autoclick = True
            Else
                p1_just_clicked_autoclick = False
            End If
            autoclick_captain_phase()
        End If

    End Sub

    Private Sub menu_help_rules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_help_rules.Click
        ' Uses the same save, set 10 and restore of the dialog timer as the About box, again
        ' through tempinteger.
        tempinteger = dialog_box_OK_timer
        dialog_box_OK_timer = 10
        infobox_nopic("If you don't know the rules, you shouldn't be playing.   - Just kidding...this section under construction.")
        dialog_box_OK_timer = tempinteger

    End Sub

    Private Sub prnondistext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles prnondistext.Click

    End Sub

End Class
