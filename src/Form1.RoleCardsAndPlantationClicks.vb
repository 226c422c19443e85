' Handles the human player's clicks on the eight role cards and on that player's six plantation
' slots. Each role card and its bonus label lead to a choose_ routine. While p1_choosing_role is
' set, that routine asks for confirmation through confirmbox_role and then reads the form-level
' confirmed flag. On a yes it takes the doubloons stacked on the role, sets the one active round
' flag and passes control to the matching p1_process_ routine. Outside role choice the same clicks
' only show a description or the bonus help. In the Mayor round a plantation click moves one
' colonist between that slot and the idle pool, then the determine_p1_mayor_phase_over test runs
' again; it and its seat-by-seat twins reuse confirmed as their result and set the next-turn
' button and form title.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Image
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Settler entry point for both the card and its bonus label. It works on bonus_roles_array
    ''' index 0, and every later role uses the next index, up to 7 for the second Prospector.
    ''' </summary>
    Sub choose_settler()
        ' Choosing only happens while player 1 is picking a role; at any other time the click
        ' falls to the Else branch and just describes the card.
        If p1_choosing_role = True Then
            ' The card and its bonus label are hidden before the question is asked, so the Else
            ' branch below must show them again if the player declines.
            role_settler_pic.Visible = False
            settler_bonus_label.Visible = False
            Dim msg As String = "You may choose a quarry instead of a plantation."
            ' If goods_bank_array(5) is zero, the quarry offer is dropped from the prompt. The
            ' message then holds only the plantation notice, if any.
            If goods_bank_array(5) = 0 Then
                msg = ""
            End If
            ' This prefix stacks on whatever msg holds. With both counts at zero the prompt reads
            ' "You chose the Settler - There are no plantations available.  Is this ...", with a
            ' double space left by the empty quarry text.
            If plantation_available_array(0) = 0 Then
                msg = "There are no plantations available. " & msg ' Añade el prefijo
            End If
            ' Now ask if the user is sure they want to proceed:
            If bonus_roles_array(0) > 0 Then
                ' Exactly one doubloon takes the singular wording. Any larger count goes to the
                ' plural branch, and a zero count goes to the plain prompt further down.
                If bonus_roles_array(0) = 1 Then
                    confirmbox_role("You chose the Settler (and the 1 doubloon on it) - " & msg & " Is this the role you want to choose?", "role_settler")
                Else
                    ' Str puts a leading space before a positive number, which is why "and the"
                    ' has no trailing space: a bonus of 3 gives "(and the 3 doubloons on it)".
                    confirmbox_role("You chose the Settler (and the" & Str(bonus_roles_array(0)) & " doubloons on it) - " & msg & " Is this the role you want to choose?", "role_settler")
                End If
            Else
                confirmbox_role("You chose the Settler - " & msg & " Is this the role you want to choose?", "role_settler")
            End If

            ' confirmed is a form-level flag that is read straight after confirmbox_role returns,
            ' so nothing may run between the dialog and this test.
            If confirmed = True Then
                ' Once the role is accepted, the remaining cards are made inactive, so a second
                ' role cannot be picked in the same turn.
                make_role_buttons_inactive()
                p1_choosing_role = False
                ' Exactly one round flag ends up True. The process and click handlers branch on
                ' these flags, and mayor_round, for example, is what lets plantation clicks move
                ' colonists.
                settler_round = True
                mayor_round = False
                builder_round = False
                craftsman_round = False
                trader_round = False
                captain_round = False
                prospector1_round = False
                prospector2_round = False
                ' p1_chose_plantation is cleared on every role choice, not only on Settler, so no
                ' earlier state carries into the new phase.
                p1_chose_plantation = False
                ' The stacked doubloons go to player 1 and the stack is zeroed, so a later chooser
                ' cannot collect them again. Example: gold 4 and bonus 2 leave gold 6 and bonus 0.
                gold_p1 = gold_p1 + bonus_roles_array(0)
                bonus_roles_array(0) = 0
                ' Labels are refreshed before the choice is logged and the phase starts, so the
                ' gold shown already includes the collected bonus.
                update_all_labels()
                log_role_chooser("p1", "Settler")
                ' The phase routine runs last, after every flag and the gold total are set for it.
                p1_process_settler()
            Else
                ' A declined choice puts player 1 back into role selection and shows the card
                ' again.
                p1_choosing_role = True
                role_settler_pic.Visible = True
                ' The bonus label comes back only if doubloons are still stacked on the role; with
                ' zero it stays hidden.
                If bonus_roles_array(0) > 0 Then
                    settler_bonus_label.Visible = True
                Else
                    settler_bonus_label.Visible = False
                End If
            End If
        Else
            ' Outside role selection the card only describes itself and changes no game state.
            infobox_role("The Settler - Allows you to choose a Quarry instead of a Plantation during the Settler Phase.", "role_settler")
        End If
    End Sub

    ''' <summary>
    ''' Clicking the card image always goes through choose_settler, which decides between choosing
    ''' and describing.
    ''' </summary>
    Private Sub role_settler_pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles role_settler_pic.Click
        choose_settler()
    End Sub

    ''' <summary>
    ''' The bonus label does two jobs. During role selection it acts like the card itself; otherwise
    ''' it opens the general bonus help instead of the card description.
    ''' </summary>
    Private Sub settler_bonus_label_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles settler_bonus_label.Click
        If p1_choosing_role = True Then
            choose_settler()
        Else
            help_bonus()
        End If
    End Sub

    ''' <summary>
    ''' Mayor version of the role flow, using bonus index 1 and setting mayor_round.
    ''' </summary>
    Sub choose_mayor()
        If p1_choosing_role = True Then
            role_mayor_pic.Visible = False
            mayor_bonus_label.Visible = False
            ' The prompt wording depends on the stacked count at index 1: zero, exactly one, or
            ' more.
            If bonus_roles_array(1) > 0 Then
                If bonus_roles_array(1) = 1 Then
                    confirmbox_role("You chose the Mayor (and the 1 doubloon on it) - You will get a bonus colonist from the supply if one is available. Is this the role you want to choose?", "role_mayor")
                Else
                    confirmbox_role("You chose the Mayor (and the" & Str(bonus_roles_array(1)) & " doubloons on it) - You will get a bonus colonist from the supply if one is available. Is this the role you want to choose?", "role_mayor")
                End If
            Else
                confirmbox_role("You chose the Mayor - You will get a bonus colonist from the supply if one is available. Is this the role you want to choose?", "role_mayor")
            End If
            ' Now ask if the user is sure they want to proceed:
            If confirmed = True Then
                make_role_buttons_inactive()
                p1_choosing_role = False
                settler_round = False
                ' Setting mayor_round is what lets the plantation slot handlers below add or
                ' remove colonists.
                mayor_round = True
                builder_round = False
                craftsman_round = False
                trader_round = False
                captain_round = False
                prospector1_round = False
                prospector2_round = False
                p1_chose_plantation = False
                ' Collect the Mayor stack, then zero it, just as for the other roles.
                gold_p1 = gold_p1 + bonus_roles_array(1)
                bonus_roles_array(1) = 0
                update_all_labels()
                log_role_chooser("p1", "Mayor")
                ' Mayor processing starts only after the round flags are switched.
                p1_process_mayor()
            Else
                p1_choosing_role = True
                ' On a decline the card returns, and its bonus label returns only with a positive
                ' stack.
                role_mayor_pic.Visible = True
                If bonus_roles_array(1) > 0 Then
                    mayor_bonus_label.Visible = True
                Else
                    mayor_bonus_label.Visible = False
                End If
            End If
        Else
            ' Description shown when the card is clicked outside role selection.
            infobox_role("The Mayor - Grants you +1 Colonist during the Mayor Phase.", "role_mayor")
        End If
    End Sub

    ''' <summary>
    ''' The card image routes straight to choose_mayor.
    ''' </summary>
    Private Sub role_mayor_pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles role_mayor_pic.Click
        choose_mayor()
    End Sub

    ''' <summary>
    ''' During role selection this chooses the Mayor; otherwise it opens the bonus help.
    ''' </summary>
    Private Sub mayor_bonus_label_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles mayor_bonus_label.Click
        If p1_choosing_role = True Then
            choose_mayor()
        Else
            help_bonus()
        End If
    End Sub

    ''' <summary>
    ''' Builder version of the role flow, using bonus index 2 and setting builder_round.
    ''' </summary>
    Sub choose_builder()
        If p1_choosing_role = True Then
            role_builder_pic.Visible = False
            builder_bonus_label.Visible = False
            ' The prompt wording depends on the stacked count at index 2.
            If bonus_roles_array(2) > 0 Then
                If bonus_roles_array(2) = 1 Then
                    confirmbox_role("You chose the builder (and the 1 doubloon on it) - You get 1 doubloon credit towards building this turn. Is this the role you want to choose?", "role_builder")
                Else
                    confirmbox_role("You chose the builder (and the" & Str(bonus_roles_array(2)) & " doubloons on it) - You get 1 doubloon credit towards building this turn. Is this the role you want to choose?", "role_builder")
                End If
            Else
                confirmbox_role("You chose the Builder - You get 1 doubloon credit towards building this turn. Is this the role you want to choose?", "role_builder")
            End If

            ' This tests the flag left by confirmbox_role for the Builder prompt.
            If confirmed = True Then
                make_role_buttons_inactive()
                p1_choosing_role = False
                settler_round = False
                mayor_round = False
                builder_round = True
                craftsman_round = False
                trader_round = False
                captain_round = False
                prospector1_round = False
                prospector2_round = False
                p1_chose_plantation = False
                ' Example: a stack of 1 with gold 3 leaves player 1 with 4 and the stack at 0.
                gold_p1 = gold_p1 + bonus_roles_array(2)
                bonus_roles_array(2) = 0
                update_all_labels()
                log_role_chooser("p1", "Builder")
                ' Builder processing begins with builder_round as the only round flag set.
                p1_process_builder()
            Else
                p1_choosing_role = True
                ' On a decline the Builder card and, with a positive stack, its bonus label are
                ' shown again.
                role_builder_pic.Visible = True
                If bonus_roles_array(2) > 0 Then
                    builder_bonus_label.Visible = True
                Else
                    builder_bonus_label.Visible = False
                End If
            End If
        Else
            ' Description shown outside role selection.
            infobox_role("The Builder - Reduces the cost of a building by 1 doubloon during the Builder Phase.", "role_builder")
        End If
    End Sub

    ''' <summary>
    ''' The card image routes to choose_builder.
    ''' </summary>
    Private Sub role_builder_pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles role_builder_pic.Click
        choose_builder()
    End Sub

    ''' <summary>
    ''' During role selection this chooses the Builder; otherwise it opens the bonus help.
    ''' </summary>
    Private Sub builder_bonus_label_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles builder_bonus_label.Click
        If p1_choosing_role = True Then
            choose_builder()
        Else
            help_bonus()
        End If
    End Sub

    ''' <summary>
    ''' Craftsman version of the role flow, using bonus index 3 and setting craftsman_round.
    ''' </summary>
    Sub choose_craftsman()
        If p1_choosing_role = True Then
            role_craftsman_pic.Visible = False
            craftsman_bonus_label.Visible = False
            ' The prompt wording depends on the stacked count at index 3.
            If bonus_roles_array(3) > 0 Then
                If bonus_roles_array(3) = 1 Then
                    confirmbox_role("You chose the craftsman (and the 1 doubloon on it) - You get 1 extra good during production. Is this the role you want to choose?", "role_craftsman")
                Else
                    confirmbox_role("You chose the craftsman (and the" & Str(bonus_roles_array(3)) & " doubloons on it) - You get 1 extra good during production. Is this the role you want to choose?", "role_craftsman")
                End If
            Else
                confirmbox_role("You chose the craftsman - You get 1 extra good during production. Is this the role you want to choose?", "role_craftsman")
            End If
            ' Now ask if the user is sure they want to proceed:
            If confirmed = True Then
                make_role_buttons_inactive()
                p1_choosing_role = False
                settler_round = False
                mayor_round = False
                builder_round = False
                ' craftsman_round is the only round flag left True.
                craftsman_round = True
                trader_round = False
                captain_round = False
                prospector1_round = False
                prospector2_round = False
                p1_chose_plantation = False
                ' The Craftsman stack moves to player 1 and is then reset.
                gold_p1 = gold_p1 + bonus_roles_array(3)
                bonus_roles_array(3) = 0
                update_all_labels()
                log_role_chooser("p1", "Craftsman")
                ' Craftsman processing runs once all state is set.
                p1_process_craftsman()
            Else
                p1_choosing_role = True
                ' On a decline the card is shown again for another pick.
                role_craftsman_pic.Visible = True
                If bonus_roles_array(3) > 0 Then
                    craftsman_bonus_label.Visible = True
                Else
                    craftsman_bonus_label.Visible = False
                End If
            End If
        Else
            ' Description shown outside role selection.
            infobox_role("The Craftsman - Grants you an extra production good during the Craftsman Phase.", "role_craftsman")
        End If
    End Sub

    ''' <summary>
    ''' The card image routes to choose_craftsman.
    ''' </summary>
    Private Sub role_craftsman_pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles role_craftsman_pic.Click
        choose_craftsman()
    End Sub

    ''' <summary>
    ''' During role selection this chooses the Craftsman; otherwise it opens the bonus help.
    ''' </summary>
    Private Sub craftsman_bonus_label_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles craftsman_bonus_label.Click
        If p1_choosing_role = True Then
            choose_craftsman()
        Else
            help_bonus()
        End If
    End Sub

    ''' <summary>
    ''' Trader version of the role flow, using bonus index 4 and setting trader_round.
    ''' </summary>
    Sub choose_trader()
        If p1_choosing_role = True Then
            role_trader_pic.Visible = False
            trader_bonus_label.Visible = False
            ' The prompt wording depends on the stacked count at index 4.
            If bonus_roles_array(4) > 0 Then
                If bonus_roles_array(4) = 1 Then
                    confirmbox_role("You chose the trader (and the 1 doubloon on it) - You get +1 doubloon for sale to Trading House. Is this the role you want to choose?", "role_trader")
                Else
                    confirmbox_role("You chose the trader (and the" & Str(bonus_roles_array(4)) & " doubloons on it) - You get +1 doubloon for sale to Trading House. Is this the role you want to choose?", "role_trader")
                End If
            Else
                confirmbox_role("You chose the trader - You get +1 doubloon for sale to Trading House. Is this the role you want to choose?", "role_trader")
            End If
            ' Now ask if the user is sure they want to proceed:
            If confirmed = True Then
                make_role_buttons_inactive()
                p1_choosing_role = False
                settler_round = False
                mayor_round = False
                builder_round = False
                craftsman_round = False
                ' trader_round is the only round flag left True.
                trader_round = True
                captain_round = False
                prospector1_round = False
                prospector2_round = False
                p1_chose_plantation = False
                ' The Trader stack moves to player 1 and is then reset.
                gold_p1 = gold_p1 + bonus_roles_array(4)
                bonus_roles_array(4) = 0
                update_all_labels()
                log_role_chooser("p1", "Trader")
                ' Trader processing runs once all state is set.
                p1_process_trader()
            Else
                p1_choosing_role = True
                ' On a decline the card is shown again for another pick.
                role_trader_pic.Visible = True
                If bonus_roles_array(4) > 0 Then
                    trader_bonus_label.Visible = True
                Else
                    trader_bonus_label.Visible = False
                End If
            End If
        Else
            ' Description shown outside role selection.
            infobox_role("The Trader - Grants you +1 doubloon for your sale during the Trader Phase.", "role_trader")
        End If
    End Sub

    ''' <summary>
    ''' The card image routes to choose_trader.
    ''' </summary>
    Private Sub role_trader_pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles role_trader_pic.Click
        choose_trader()
    End Sub

    ''' <summary>
    ''' During role selection this chooses the Trader; otherwise it opens the bonus help.
    ''' </summary>
    Private Sub trader_bonus_label_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles trader_bonus_label.Click
        If p1_choosing_role = True Then
            choose_trader()
        Else
            help_bonus()
        End If
    End Sub

    ''' <summary>
    ''' Captain version of the role flow, using bonus index 5. Unlike the other roles, it also
    ''' resets shipping state for every seat before the phase starts.
    ''' </summary>
    Sub choose_captain()
        If p1_choosing_role = True Then
            role_captain_pic.Visible = False
            captain_bonus_label.Visible = False
            ' The prompt wording depends on the stacked count at index 5.
            If bonus_roles_array(5) > 0 Then
                If bonus_roles_array(5) = 1 Then
                    confirmbox_role("You chose the captain (and the 1 doubloon on it) - You get 1 VP if you ship this turn. Is this the role you want to choose?", "role_captain")
                Else
                    confirmbox_role("You chose the captain (and the" & Str(bonus_roles_array(5)) & " doubloons on it) - You get 1 extra VP if you ship this turn. Is this the role you want to choose?", "role_captain")
                End If
            Else
                confirmbox_role("You chose the captain - You get 1 extra VP if you ship this turn. Is this the role you want to choose?", "role_captain")
            End If
            ' Now ask if the user is sure they want to proceed:
            If confirmed = True Then
                make_role_buttons_inactive()
                ' The wharf-used flags for all five seats are cleared here, at the start of each
                ' Captain phase, so use from an earlier phase does not carry over.
                p1_used_wharf = False
                p2_used_wharf = False
                p3_used_wharf = False
                p4_used_wharf = False
                p5_used_wharf = False
                p1_choosing_role = False
                settler_round = False
                mayor_round = False
                builder_round = False
                craftsman_round = False
                trader_round = False
                captain_round = True
                prospector1_round = False
                prospector2_round = False
                p1_chose_plantation = False
                ' The Captain stack moves to player 1 and is then reset.
                gold_p1 = gold_p1 + bonus_roles_array(5)
                bonus_roles_array(5) = 0
                ' captain_bonus_taken is cleared before p1_process_captain runs, so the phase
                ' starts with the flag False.
                captain_bonus_taken = False
                update_all_labels()
                log_role_chooser("p1", "Captain")
                ' Captain processing runs once the wharf flags, round flags and bonus flag are all
                ' reset.
                p1_process_captain()
            Else
                p1_choosing_role = True
                ' On a decline the card is shown again for another pick.
                role_captain_pic.Visible = True
                If bonus_roles_array(5) > 0 Then
                    captain_bonus_label.Visible = True
                Else
                    captain_bonus_label.Visible = False
                End If
            End If
        Else
            ' Description shown outside role selection.
            infobox_role("The Captain - Grants you +1 Victory Point for your first shipment during the Captain Phase.", "role_captain")
        End If
    End Sub

    ''' <summary>
    ''' The card image routes to choose_captain.
    ''' </summary>
    Private Sub role_captain_pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles role_captain_pic.Click
        choose_captain()
    End Sub

    ''' <summary>
    ''' During role selection this chooses the Captain; otherwise it opens the bonus help.
    ''' </summary>
    Private Sub captain_bonus_label_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles captain_bonus_label.Click
        If p1_choosing_role = True Then
            choose_captain()
        Else
            help_bonus()
        End If
    End Sub

    ''' <summary>
    ''' Flow for the first of two Prospector cards, using bonus index 6 and prospector1_round.
    ''' </summary>
    Sub choose_prospector1()
        If p1_choosing_role = True Then
            role_prospector1_pic.Visible = False
            pros1_bonus_label.Visible = False
            ' The prompt wording depends on the stacked count at index 6.
            If bonus_roles_array(6) > 0 Then
                If bonus_roles_array(6) = 1 Then
                    confirmbox_role("You chose the Prospector (and the 1 doubloon on it) - You get 1 doubloon for prospecting. Is this the role you want to choose?", "role_prospector1")
                Else
                    confirmbox_role("You chose the Prospector (and the" & Str(bonus_roles_array(6)) & " doubloons on it) - You get 1 doubloon for prospecting. Is this the role you want to choose?", "role_prospector1")
                End If
            Else
                confirmbox_role("You chose the Prospector - You get 1 doubloon for prospecting. Is this the role you want to choose?", "role_prospector1")
            End If
            ' Now ask if the user is sure they want to proceed:
            If confirmed = True Then
                make_role_buttons_inactive()
                p1_choosing_role = False
                settler_round = False
                mayor_round = False
                builder_round = False
                craftsman_round = False
                trader_round = False
                captain_round = False
                ' prospector1_round is the only round flag left True.
                prospector1_round = True
                prospector2_round = False
                p1_chose_plantation = False
                ' The stack at index 6 moves to player 1 and is then reset.
                gold_p1 = gold_p1 + bonus_roles_array(6)
                bonus_roles_array(6) = 0
                update_all_labels()
                ' The log entry names this card "Prospector1", which tells it apart from the
                ' second card in the log.
                log_role_chooser("p1", "Prospector1")
                p1_process_prospector1()
            Else
                p1_choosing_role = True
                ' On a decline the card is shown again for another pick.
                role_prospector1_pic.Visible = True
                If bonus_roles_array(6) > 0 Then
                    pros1_bonus_label.Visible = True
                Else
                    pros1_bonus_label.Visible = False
                End If
            End If
        Else
            ' Description shown outside role selection.
            infobox_role("The Prospector - Grants you 1 doubloon during the Prospector Phase", "role_prospector1")
        End If
    End Sub

    ''' <summary>
    ''' The card image routes to choose_prospector1.
    ''' </summary>
    Private Sub role_prospector1_pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles role_prospector1_pic.Click
        choose_prospector1()
    End Sub

    ''' <summary>
    ''' During role selection this chooses the first Prospector; otherwise it opens the bonus help.
    ''' </summary>
    Private Sub pros1_bonus_label_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles pros1_bonus_label.Click
        If p1_choosing_role = True Then
            choose_prospector1()
        Else
            help_bonus()
        End If
    End Sub

    ''' <summary>
    ''' Flow for the second Prospector card. It has its own stack at index 7, its own round flag and
    ''' its own process call, but passes the same "role_prospector1" key to the dialogs as the first
    ''' card.
    ''' </summary>
    Sub choose_prospector2()
        If p1_choosing_role = True Then
            role_prospector2_pic.Visible = False
            pros2_bonus_label.Visible = False
            ' The prompt wording depends on the stacked count at index 7.
            If bonus_roles_array(7) > 0 Then
                If bonus_roles_array(7) = 1 Then
                    confirmbox_role("You chose the Prospector (and the 1 doubloon on it) - You get 1 doubloon for prospecting. Is this the role you want to choose?", "role_prospector1")
                Else
                    confirmbox_role("You chose the Prospector (and the" & Str(bonus_roles_array(7)) & " doubloons on it) - You get 1 doubloon for prospecting. Is this the role you want to choose?", "role_prospector1")
                End If
            Else
                confirmbox_role("You chose the Prospector - You get 1 doubloon for prospecting. Is this the role you want to choose?", "role_prospector1")
            End If
            ' Now ask if the user is sure they want to proceed:
            If confirmed = True Then
                make_role_buttons_inactive()
                p1_choosing_role = False
                settler_round = False
                mayor_round = False
                builder_round = False
                craftsman_round = False
                trader_round = False
                captain_round = False
                prospector1_round = False
                ' prospector2_round, not prospector1_round, is the flag set here, so the phase
                ' logic can tell which card was taken.
                prospector2_round = True
                p1_chose_plantation = False
                gold_p1 = gold_p1 + bonus_roles_array(7)
                ' The stack at index 7 moves to player 1 and is then reset.
                bonus_roles_array(7) = 0
                update_all_labels()
                log_role_chooser("p1", "Prospector2")
                ' Processing goes to the second Prospector routine.
                p1_process_prospector2()
            Else
                p1_choosing_role = True
                ' On a decline the second card is shown again.
                role_prospector2_pic.Visible = True
                If bonus_roles_array(7) > 0 Then
                    pros2_bonus_label.Visible = True
                Else
                    pros2_bonus_label.Visible = False
                End If
            End If
        Else
            ' Description shown outside role selection.
            infobox_role("The Prospector - Grants you 1 doubloon during the Prospector Phase", "role_prospector1")
        End If
    End Sub

    ''' <summary>
    ''' The card image routes to choose_prospector2.
    ''' </summary>
    Private Sub role_prospector2_pic_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles role_prospector2_pic.Click
        choose_prospector2()
    End Sub

    ''' <summary>
    ''' During role selection this chooses the second Prospector; otherwise it opens the bonus help.
    ''' </summary>
    Private Sub pros2_bonus_label_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles pros2_bonus_label.Click
        If p1_choosing_role = True Then
            choose_prospector2()
        Else
            help_bonus()
        End If
    End Sub

    ''' <summary>
    ''' Decides whether player 1 may end the Mayor distribution, and overwrites the shared confirmed
    ''' flag with the answer.
    ''' </summary>
    Sub determine_p1_mayor_phase_over()
        confirmed = False
        ' Empty slot counts are recalculated first, because the test below reads
        ' empty_colonists_slots_array and a colonist may just have moved.
        determine_empty_colonists_slots_all()
        ' Player 1 must keep placing only while both counts are positive. Example: 2 idle and 0
        ' empty slots gives True (done); 0 idle and 3 empty also gives True; 1 idle and 1 empty
        ' gives False.
        If idle_colonists_array(1) > 0 And empty_colonists_slots_array(1) > 0 Then ' This means you still have colonists and still have buildings that can accept them.
            confirmed = False
        Else
            confirmed = True
        End If
        ' Code to either enable or disable the "Done Distributing" button depending on the values just determined.
        If confirmed = True Then
            next_turn_button.Text = "Done Distributing"
            next_turn_button.Enabled = True
            next_turn_button.Visible = True
            formtitle("p1", "Mayor Phase - Distribute Colonists or End Your Turn")
        Else
            ' While a colonist can still be placed, the button is hidden and disabled so the phase
            ' cannot be ended early.
            next_turn_button.Enabled = False
            next_turn_button.Visible = False
            formtitle("p1", "Mayor Phase - Fill more building slots")
        End If
    End Sub

    ''' <summary>
    ''' Same test as for player 1 but for seat 2. The button is always hidden, since this seat does
    ''' not end its turn through it.
    ''' </summary>
    Sub determine_p2_mayor_phase_over()
        confirmed = False
        ' The button is hidden and the title set to "currently distributing" before the check, so
        ' these are the defaults if the seat is not done.
        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        formtitle("p2", "Mayor Phase - Currently distributing colonists")
        determine_empty_colonists_slots_all()
        ' The same rule as for player 1, read at seat index 2.
        If idle_colonists_array(2) > 0 And empty_colonists_slots_array(2) > 0 Then ' This means you still have colonists and still have buildings that can accept them.
            confirmed = False
        Else
            confirmed = True
        End If
        ' When seat 2 is finished, the title changes and an info box reports it using p2_name.
        If confirmed = True Then
            formtitle("p2", "Mayor Phase - Done distributing colonists")
            infobox_role(p2_name & " has finished distributing colonists.", "role_mayor")
        Else
            ' The not-done branch repeats the defaults already set at the top of the routine.
            next_turn_button.Enabled = False
            next_turn_button.Visible = False
            formtitle("p2", "Mayor Phase - Currently distributing colonists")
        End If
    End Sub

    ''' <summary>
    ''' Seat 3 copy of the seat 2 routine, reading index 3 and p3_name.
    ''' </summary>
    Sub determine_p3_mayor_phase_over()
        confirmed = False
        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        formtitle("p3", "Mayor Phase - Currently distributing colonists")
        determine_empty_colonists_slots_all()
        ' Seat 3 is done once it has no idle colonists or no empty slots.
        If idle_colonists_array(3) > 0 And empty_colonists_slots_array(3) > 0 Then ' This means you still have colonists and still have buildings that can accept them.
            confirmed = False
        Else
            confirmed = True
        End If
        ' The finish is reported through the title and an info box.
        If confirmed = True Then
            formtitle("p3", "Mayor Phase - Done distributing colonists")
            infobox_role(p3_name & " has finished distributing colonists.", "role_mayor")
        Else
            next_turn_button.Enabled = False
            next_turn_button.Visible = False
            formtitle("p3", "Mayor Phase - Currently distributing colonists")
        End If
    End Sub

    ''' <summary>
    ''' Seat 4 copy of the seat 2 routine, reading index 4 and p4_name.
    ''' </summary>
    Sub determine_p4_mayor_phase_over()
        confirmed = False
        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        formtitle("p4", "Mayor Phase - Currently distributing colonists")
        determine_empty_colonists_slots_all()
        ' Seat 4 is done once it has no idle colonists or no empty slots.
        If idle_colonists_array(4) > 0 And empty_colonists_slots_array(4) > 0 Then ' This means you still have colonists and still have buildings that can accept them.
            confirmed = False
        Else
            confirmed = True
        End If
        ' The finish is reported through the title and an info box.
        If confirmed = True Then
            formtitle("p4", "Mayor Phase - Done distributing colonists")
            infobox_role(p4_name & " has finished distributing colonists.", "role_mayor")
        Else
            next_turn_button.Enabled = False
            next_turn_button.Visible = False
            formtitle("p4", "Mayor Phase - Currently distributing colonists")
        End If
    End Sub

    ''' <summary>
    ''' Seat 5 copy of the seat 2 routine, reading index 5 and p5_name.
    ''' </summary>
    Sub determine_p5_mayor_phase_over()
        confirmed = False
        next_turn_button.Enabled = False
        next_turn_button.Visible = False
        formtitle("p5", "Mayor Phase - Currently distributing colonists")
        determine_empty_colonists_slots_all()
        ' Seat 5 is done once it has no idle colonists or no empty slots.
        If idle_colonists_array(5) > 0 And empty_colonists_slots_array(5) > 0 Then ' This means you still have colonists and still have buildings that can accept them.
            confirmed = False
        Else
            confirmed = True
        End If
        ' The finish is reported through the title and an info box.
        If confirmed = True Then
            formtitle("p5", "Mayor Phase - Done distributing colonists")
            infobox_role(p5_name & " has finished distributing colonists.", "role_mayor")
        Else
            next_turn_button.Enabled = False
            next_turn_button.Visible = False
            formtitle("p5", "Mayor Phase - Currently distributing colonists")
        End If
    End Sub

    ' Controls for the mayor settings (and all settings round).

    Private Sub plant_p1_slot1_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles plant_p1_slot1.Click
        ' finished is a form-level flag reset on each click. It lets exactly one of the add and
        ' remove steps below act.
        finished = False
        ' Only player 1's turn allows these slots to be clicked; any other seat gets the message
        ' at the end.
        If current_player = 1 Then
            ' Outside the Mayor round the click is ignored without a message.
            If mayor_round = True Then
                'Adding colonists
                If finished = False AndAlso (plantations_p1_array(0) = 10 Or plantations_p1_array(0) = 20 Or plantations_p1_array(0) = 30 Or plantations_p1_array(0) = 40 Or plantations_p1_array(0) = 50 Or plantations_p1_array(0) = 60) Then
                    ' Adding needs an idle colonist. With none, the value still ends in 0, so the
                    ' remove test below cannot match either and the click changes nothing.
                    If idle_colonists_array(current_player) > 0 Then
                        plantations_p1_array(0) = plantations_p1_array(0) + 1
                        idle_colonists_array(current_player) -= 1
                        ' Setting finished here is what stops the remove step from undoing the
                        ' add. Without it, 30 would become 31 and then drop straight back to 30 in
                        ' the same click.
                        finished = True
                        update_all_labels()
                    Else
                        'nothing
                    End If
                End If
                'removing colonists
                If finished = False AndAlso (plantations_p1_array(0) = 11 Or plantations_p1_array(0) = 21 Or plantations_p1_array(0) = 31 Or plantations_p1_array(0) = 41 Or plantations_p1_array(0) = 51 Or plantations_p1_array(0) = 61) Then
                    plantations_p1_array(0) = plantations_p1_array(0) - 1
                    idle_colonists_array(current_player) += 1
                    finished = True
                    update_all_labels()
                End If
                ' The end-of-distribution test runs after every click, even one that changed
                ' nothing, so the button and title always match the current counts.
                determine_p1_mayor_phase_over()
            End If
        Else
            ' Any seat other than 1 gets this message, whatever the round.
            MsgBox("It's not your turn")
        End If
    End Sub

    Private Sub plant_p1_slot2_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles plant_p1_slot2.Click
        ' Slot 2 handler, reading and writing index 1 of plantations_p1_array. Each later slot
        ' uses the next index.
        finished = False
        If current_player = 1 Then
            If mayor_round = True Then
                'Adding colonists
                If finished = False AndAlso (plantations_p1_array(1) = 10 Or plantations_p1_array(1) = 20 Or plantations_p1_array(1) = 30 Or plantations_p1_array(1) = 40 Or plantations_p1_array(1) = 50 Or plantations_p1_array(1) = 60) Then
                    If idle_colonists_array(current_player) > 0 Then
                        plantations_p1_array(1) = plantations_p1_array(1) + 1
                        idle_colonists_array(current_player) -= 1
                        ' finished keeps the remove test from reversing this add.
                        finished = True
                        update_all_labels()
                    Else
                        'nothing
                    End If
                End If
                'removing colonists
                If finished = False AndAlso (plantations_p1_array(1) = 11 Or plantations_p1_array(1) = 21 Or plantations_p1_array(1) = 31 Or plantations_p1_array(1) = 41 Or plantations_p1_array(1) = 51 Or plantations_p1_array(1) = 61) Then
                    plantations_p1_array(1) = plantations_p1_array(1) - 1
                    idle_colonists_array(current_player) += 1
                    finished = True
                    update_all_labels()
                End If
                ' Button and title are updated after the toggle.
                determine_p1_mayor_phase_over()
            End If
        Else
            MsgBox("It's not your turn")
        End If
    End Sub

    Private Sub plant_p1_slot3_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles plant_p1_slot3.Click
        ' Slot 3 handler, working on index 2.
        finished = False
        If current_player = 1 Then
            If mayor_round = True Then
                'Adding colonists
                If finished = False AndAlso (plantations_p1_array(2) = 10 Or plantations_p1_array(2) = 20 Or plantations_p1_array(2) = 30 Or plantations_p1_array(2) = 40 Or plantations_p1_array(2) = 50 Or plantations_p1_array(2) = 60) Then
                    If idle_colonists_array(current_player) > 0 Then
                        plantations_p1_array(2) = plantations_p1_array(2) + 1
                        idle_colonists_array(current_player) -= 1
                        finished = True
                        update_all_labels()
                    Else
                        'nothing
                    End If
                End If
                'removing colonists
                If finished = False AndAlso (plantations_p1_array(2) = 11 Or plantations_p1_array(2) = 21 Or plantations_p1_array(2) = 31 Or plantations_p1_array(2) = 41 Or plantations_p1_array(2) = 51 Or plantations_p1_array(2) = 61) Then
                    plantations_p1_array(2) = plantations_p1_array(2) - 1
                    idle_colonists_array(current_player) += 1
                    finished = True
                    update_all_labels()
                End If
                ' Button and title are updated after the toggle.
                determine_p1_mayor_phase_over()
            End If
        Else
            MsgBox("It's not your turn")
        End If
    End Sub

    Private Sub plant_p1_slot4_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles plant_p1_slot4.Click
        ' Slot 4 handler, working on index 3.
        finished = False
        If current_player = 1 Then
            If mayor_round = True Then
                'Adding colonists
                If finished = False AndAlso (plantations_p1_array(3) = 10 Or plantations_p1_array(3) = 20 Or plantations_p1_array(3) = 30 Or plantations_p1_array(3) = 40 Or plantations_p1_array(3) = 50 Or plantations_p1_array(3) = 60) Then
                    If idle_colonists_array(current_player) > 0 Then
                        plantations_p1_array(3) = plantations_p1_array(3) + 1
                        idle_colonists_array(current_player) -= 1
                        finished = True
                        update_all_labels()
                    Else
                        'nothing
                    End If
                End If
                'removing colonists
                If finished = False AndAlso (plantations_p1_array(3) = 11 Or plantations_p1_array(3) = 21 Or plantations_p1_array(3) = 31 Or plantations_p1_array(3) = 41 Or plantations_p1_array(3) = 51 Or plantations_p1_array(3) = 61) Then
                    plantations_p1_array(3) = plantations_p1_array(3) - 1
                    idle_colonists_array(current_player) += 1
                    finished = True
                    update_all_labels()
                End If
                ' Button and title are updated after the toggle.
                determine_p1_mayor_phase_over()
            End If
        Else
            MsgBox("It's not your turn")
        End If
    End Sub

    Private Sub plant_p1_slot5_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles plant_p1_slot5.Click
        ' Slot 5 handler, working on index 4.
        finished = False
        If current_player = 1 Then
            If mayor_round = True Then
                'Adding colonists
                If finished = False AndAlso (plantations_p1_array(4) = 10 Or plantations_p1_array(4) = 20 Or plantations_p1_array(4) = 30 Or plantations_p1_array(4) = 40 Or plantations_p1_array(4) = 50 Or plantations_p1_array(4) = 60) Then
                    If idle_colonists_array(current_player) > 0 Then
                        plantations_p1_array(4) = plantations_p1_array(4) + 1
                        idle_colonists_array(current_player) -= 1
                        finished = True
                        update_all_labels()
                    Else
                        'nothing
                    End If
                End If
                'removing colonists
                If finished = False AndAlso (plantations_p1_array(4) = 11 Or plantations_p1_array(4) = 21 Or plantations_p1_array(4) = 31 Or plantations_p1_array(4) = 41 Or plantations_p1_array(4) = 51 Or plantations_p1_array(4) = 61) Then
                    plantations_p1_array(4) = plantations_p1_array(4) - 1
                    idle_colonists_array(current_player) += 1
                    finished = True
                    update_all_labels()
                End If
                ' Button and title are updated after the toggle.
                determine_p1_mayor_phase_over()
            End If
        Else
            MsgBox("It's not your turn")
        End If
    End Sub

    Private Sub plant_p1_slot6_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles plant_p1_slot6.Click
        ' Slot 6 handler, working on index 5, the last plantation slot handled in this file.
        finished = False
        If current_player = 1 Then
            If mayor_round = True Then
                'Adding colonists
                If finished = False AndAlso (plantations_p1_array(5) = 10 Or plantations_p1_array(5) = 20 Or plantations_p1_array(5) = 30 Or plantations_p1_array(5) = 40 Or plantations_p1_array(5) = 50 Or plantations_p1_array(5) = 60) Then
                    If idle_colonists_array(current_player) > 0 Then
                        plantations_p1_array(5) = plantations_p1_array(5) + 1
                        idle_colonists_array(current_player) -= 1
                        finished = True
                        update_all_labels()
                    Else
                        'nothing
                    End If
                End If
                'removing colonists
                If finished = False AndAlso (plantations_p1_array(5) = 11 Or plantations_p1_array(5) = 21 Or plantations_p1_array(5) = 31 Or plantations_p1_array(5) = 41 Or plantations_p1_array(5) = 51 Or plantations_p1_array(5) = 61) Then
                    plantations_p1_array(5) = plantations_p1_array(5) - 1
                    idle_colonists_array(current_player) += 1
                    finished = True
                    update_all_labels()
                End If
                ' Button and title are updated after the toggle.
                determine_p1_mayor_phase_over()
            End If
        Else
            MsgBox("It's not your turn")
        End If
    End Sub

End Class
