' Handles player 1's settler-phase picks on the main form: taking a quarry, or taking one of six
' face-up plantation slots, plus menu items that show or hide the other players' boards. Every
' pick follows the same path: guard on turn, settler round and an earlier pick, ask
' check_for_building about the Hospice, confirm through confirmbox_plant, then write a tile code
' into plantations_p1_array at index num_plantations_p1. Shared form fields carry results between
' calls: found_building holds the last building check, confirmed holds the last dialog answer, and
' p1_ready_to_end_settler marks the pick as finished. Each handler ends by refreshing labels and,
' when that flag is set during player 1's settler turn, clearing it and calling next_turn_routine.
Option Strict Off
Option Explicit On
Partial Public Class Form1
	Inherits System.Windows.Forms.Form
	
	' -Allows player 1 to choose a quarry instead of plantation
	Sub choose_quarry()
		tempstring = num_plantations_p1
		check_for_building(151) 'if he has construction hut, and enough colonists, he can choose to get a quarry instead of a new plantation
		' The hut message appears only when player 1 is not the role chooser, because the chooser
		' may take a quarry without the hut. For example, with a manned hut, 3 plantations, 1
		' quarry and goods_bank_array(5) = 5, the message shows and the same found_building value
		' later lets the pick through.
		If found_building = True And num_plantations_p1 < 12 And num_quarries_p1 < 4 And p1_chose_plantation = False And current_player = 1 And current_role_chooser <> 1 And goods_bank_array(5) > 0 Then
			infobox_building1("Your manned Construction Hut allowed you to choose a quarry.", 151)
		End If
		
		If current_player = 1 Then
			If settler_round = True Then
				If p1_chose_plantation = False Then
					' found_building still holds the Construction Hut result from
					' check_for_building(151) above, so no other check_for_building call may be
					' placed before this test. The role chooser passes without the hut.
					If current_role_chooser = 1 Or found_building = True Then
						
						' Quarries are written into plantations_p1_array too, so this 12-tile
						' limit counts quarries and plantations together.
						If num_plantations_p1 < 12 Then
							' num_quarries_p1 caps quarries at 4 on top of the shared 12-tile
							' limit; at 4 the player is told to pick a plantation instead.
							If num_quarries_p1 < 4 Then
								' goods_bank_array(5) serves as the quarry supply here: it must be
								' above zero, and every confirmed quarry pick lowers it by one.
								If goods_bank_array(5) > 0 Then
									
									' This call overwrites found_building with the Hospice result,
									' so from here on the flag no longer reflects the Construction
									' Hut.
									check_for_building(231)
									If found_building = True Then
										' A manned Hospice draws its colonist from the bank first,
										' then from the ship, and grants none when both are empty.
										If colonists_bank_num > 0 Then
											confirmbox_plant("Do you want a quarry?", 60) 'confirmbox_plant displays information about the plantations
											If confirmed = True Then
												p1_ready_to_end_settler = True
												colonists_bank_num = colonists_bank_num - 1
												' Writing at index num_plantations_p1 appends after
												' the last filled entry; the < 12 test above keeps
												' that index at 11 or less.
												plantations_p1_array(num_plantations_p1) = 61 'a manned quarry is 61 in term of images used. 
												update_num_plantations()
												goods_bank_array(5) = goods_bank_array(5) - 1
												infobox_building1("Your Hospice has granted you a colonist for your quarry.", 231)
												' Player 1's colonist total in colonists_array(1)
												' rises by one for the colonist now standing on the
												' quarry, so bank and player counts move together.
												colonists_array(1) = colonists_array(1) + 1
											End If
										ElseIf colonists_ship_num > 0 Then
											confirmbox_plant("Do you want a quarry?", 60) 'confirmbox_plant displays information about the plantations
											If confirmed = True Then
												p1_ready_to_end_settler = True
												' Reached only with an empty bank, so the ship's
												' count gives up the colonist instead.
												colonists_ship_num = colonists_ship_num - 1
												plantations_p1_array(num_plantations_p1) = 61
												update_num_plantations()
												goods_bank_array(5) = goods_bank_array(5) - 1
												infobox_building1("Your Hospice has granted you a colonist for your quarry. Since there were no colonists left in the bank, you were given one from the ship.", 231)
												colonists_array(1) = colonists_array(1) + 1
											End If
										Else
											confirmbox_plant("Do you want a quarry?", 60) 'confirmbox_plant displays information about the plantations
											If confirmed = True Then
												p1_ready_to_end_settler = True
												' With no colonist available, the unmanned code 60
												' is stored even though the Hospice is manned.
												plantations_p1_array(num_plantations_p1) = 60
												update_num_plantations()
												goods_bank_array(5) = goods_bank_array(5) - 1
												infobox_building1("You have a manned Hospice. However, since there are no colonists remaining, you did not receive one.", 231)
											End If
										End If
									Else 'no hospice or unmanned
										confirmbox_plant("Do you want a quarry?", 60) 'confirmbox_plant displays information about the plantations
										If confirmed = True Then
											p1_ready_to_end_settler = True
											' Without a manned Hospice the quarry always arrives
											' unmanned, as code 60, and no colonist count changes.
											plantations_p1_array(num_plantations_p1) = 60
											update_num_plantations()
											goods_bank_array(5) = goods_bank_array(5) - 1
										End If
									End If
									If confirmed = True Then 'not within the hospice loop, because that code is common to both manned and unmanned hospice
										' Ends the pick. Settler buttons go inactive, and
										' p1_chose_plantation blocks a second pick this round,
										' because every pick handler tests it near the top.
										make_settler_buttons_inactive()
										p1_ready_to_end_settler = True
										p1_chose_plantation = True 'sets a sentinel
										update_all_labels()
										' p1_taken_turn and the End Turn button are set here, but
										' the check at the bottom of this routine also advances
										' the turn directly once the ready flag is set.
										p1_taken_turn = True
										formtitle("p1", "Your turn is over")
										next_turn_button.Text = "End Turn"
										next_turn_button.Visible = True
										next_turn_button.Enabled = True
									End If
								Else
									' Refusals like this leave p1_chose_plantation False, so the
									' player can still click a plantation slot in the same turn.
									infobox_nopic("There aren't any quarries left. You need to choose a plantation.")
								End If
							Else
								infobox_nopic("You already have the max of 4 quarries. You need to choose a plantation.")
							End If
						Else
							' At 12 plantations the settler choice is used up even though nothing
							' is taken, and the turn ends as with a plantation slot.
							p1_chose_plantation = True
							p1_ready_to_end_settler = True
							infobox_nopic("You already have 12 plantations. You cannot take another. Your turn is over.")
						End If
						
					Else
						' Shown when player 1 is not the role chooser and check_for_building(151)
						' found nothing.
						infobox_plant("You are not allowed to choose a quarry.", 60)
					End If
				Else
					infobox_nopic("You've already chosen a plantation or quarry. Please click NEXT TURN.")
				End If
			End If
		Else
			' Clicks outside player 1's turn only show a message; the end-of-turn check below also
			' needs current_player = 1, so nothing advances.
			MsgBox("It's not your turn")
		End If
		' Labels are refreshed on every exit path, rejected clicks included.
		update_all_labels()
		' The flag is cleared before next_turn_routine so that a later click cannot advance the
		' turn a second time from a stale value.
		If p1_ready_to_end_settler = True And settler_round = True And current_player = 1 Then
			p1_ready_to_end_settler = False
			next_turn_routine()
		End If
	End Sub
	
	'**The pic of the quarry is used for both the picturebox and the label. These two functions call choose_quarry, which windows needs to sense if they're clicked.
	Private Sub num_quarry_bank_label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_quarry_bank_label.Click
		choose_quarry()
	End Sub
	Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		choose_quarry()
	End Sub
	
	''' <summary>
	''' Takes the plantation shown in slot 1, which is index 0 of plantation_available_array. Slots
	''' 2 to 6 repeat this logic with indexes 1 to 5 and their own picture boxes.
	''' </summary>
	Private Sub plantation_available_slot1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plantation_available_slot1.Click
		If current_player = 1 Then
			If settler_round = True Then
				If p1_chose_plantation = False Then
					' num_plantations_p1 is both the tile count and the index of the next free
					' entry in plantations_p1_array, so the < 12 test also bounds the write.
					If num_plantations_p1 < 12 Then
						check_for_building(231) 'hospice
						If found_building = True Then 'hospice present and manned
							If colonists_bank_num > 0 Then 'colonists in bank
								' The dialog shows the tile's current code; confirmed is read
								' right after and decides whether anything changes.
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(0))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									colonists_bank_num = colonists_bank_num - 1
									' The manned form of a tile is its code plus one, as with the
									' quarry codes 60 and 61, so a colonist from the Hospice turns
									' code 60 into 61.
									plantations_p1_array(num_plantations_p1) = plantation_available_array(0) + 1
									' Zeroing the entry marks the slot as taken; the slot's
									' picture box is hidden further down once the pick is
									' confirmed.
									plantation_available_array(0) = 0
									update_num_plantations()
									infobox_building1("Your Hospice has granted you a colonist for your Plantation.", 231)
									colonists_array(1) = colonists_array(1) + 1
								End If
							ElseIf colonists_ship_num > 0 Then
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(0))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									' The bank is empty here, so the ship's count pays for the
									' colonist instead.
									colonists_ship_num = colonists_ship_num - 1
									plantations_p1_array(num_plantations_p1) = plantation_available_array(0) + 1
									plantation_available_array(0) = 0
									update_num_plantations()
									infobox_building1("Your Hospice has granted you a colonist for your Plantation. Since there were no colonists left in the bank, you were given one from the ship.", 231)
									colonists_array(1) = colonists_array(1) + 1
								End If
							Else 'else there are no colonists remaining
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(0))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									' No colonist is left anywhere, so the plain, unmanned code is
									' copied as is.
									plantations_p1_array(num_plantations_p1) = plantation_available_array(0)
									plantation_available_array(0) = 0
									update_num_plantations()
									infobox_building1("You have a manned Hospice. However, since there are no colonists remaining, you did not receive one.", 231)
								End If
							End If
						Else 'hospice absent or unmanned
							confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(0))
							If confirmed = True Then
								p1_ready_to_end_settler = True
								plantations_p1_array(num_plantations_p1) = plantation_available_array(0)
								plantation_available_array(0) = 0
								update_num_plantations()
							End If
						End If
						' This block runs once after whichever confirmed branch above was taken,
						' so the turn-ending steps live here rather than in each branch.
						If confirmed = True Then
							make_settler_buttons_inactive()
							p1_ready_to_end_settler = True
							' Hiding the picture box stops further clicks on the now empty slot.
							plantation_available_slot1.Visible = False
							p1_chose_plantation = True
							update_plantations_p1_labels()
							formtitle("p1", "Your turn is over")
							next_turn_button.Visible = True
							next_turn_button.Enabled = True
							p1_taken_turn = True
						End If
					Else 'will happen if steward selected on mayor round
						' Reached when player 1 already holds 12 tiles. The choice is spent with
						' no dialog and no tile, and the ready flag makes the closing check
						' advance the turn.
						p1_ready_to_end_settler = True
						p1_chose_plantation = True
						MsgBox("You already have 12 plantations. You cannot take another. Your turn is over.")
						formtitle("p1", "Your turn is over")
						next_turn_button.Visible = True
						next_turn_button.Enabled = True
						p1_taken_turn = True
					End If
				Else
					MsgBox("You've already chosen a plantation or quarry. Please click NEXT TURN.")
				End If
			End If
		Else 'not players turn
			MsgBox("It's not your turn")
		End If
		' Same closing step as choose_quarry: refresh labels, then clear the ready flag and move
		' on if the pick finished during player 1's settler turn.
		update_all_labels()
		If p1_ready_to_end_settler = True And settler_round = True And current_player = 1 Then
			p1_ready_to_end_settler = False
			next_turn_routine()
		End If
	End Sub
	''' <summary>
	''' Slot 2 works like slot 1 but reads and clears index 1 of plantation_available_array and
	''' hides plantation_available_slot2.
	''' </summary>
	Private Sub plantation_available_slot2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plantation_available_slot2.Click
		If current_player = 1 Then
			If settler_round = True Then
				If p1_chose_plantation = False Then
					If num_plantations_p1 < 12 Then
						check_for_building(231) 'hospice
						If found_building = True Then 'hospice present and manned
							If colonists_bank_num > 0 Then 'colonists in bank
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(1))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									colonists_bank_num = colonists_bank_num - 1
									' The Hospice-manned code is the slot code plus one, stored
									' before the slot is zeroed, because zeroing first would lose
									' the tile.
									plantations_p1_array(num_plantations_p1) = plantation_available_array(1) + 1
									plantation_available_array(1) = 0
									update_num_plantations()
									infobox_building1("Your Hospice has granted you a colonist for your Plantation.", 231)
									colonists_array(1) = colonists_array(1) + 1
								End If
							ElseIf colonists_ship_num > 0 Then
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(1))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									colonists_ship_num = colonists_ship_num - 1
									plantations_p1_array(num_plantations_p1) = plantation_available_array(1) + 1
									plantation_available_array(1) = 0
									update_num_plantations()
									infobox_building1("Your Hospice has granted you a colonist for your Plantation. Since there were no colonists left in the bank, you were given one from the ship.", 231)
									colonists_array(1) = colonists_array(1) + 1
								End If
							Else 'else there are no colonists remaining
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(1))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									plantations_p1_array(num_plantations_p1) = plantation_available_array(1)
									plantation_available_array(1) = 0
									update_num_plantations()
									infobox_building1("You have a manned Hospice. However, since there are no colonists remaining, you did not receive one.", 231)
								End If
							End If
						Else 'hospice absent or unmanned
							confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(1))
							If confirmed = True Then
								' In this branch the ready flag is first set in the shared block
								' below, which still runs before the end-of-turn check.
								plantations_p1_array(num_plantations_p1) = plantation_available_array(1)
								plantation_available_array(1) = 0
								update_num_plantations()
							End If
						End If
						If confirmed = True Then
							make_settler_buttons_inactive()
							p1_ready_to_end_settler = True
							plantation_available_slot2.Visible = False
							p1_chose_plantation = True
							update_plantations_p1_labels()
							formtitle("p1", "Your turn is over")
							next_turn_button.Visible = True
							next_turn_button.Enabled = True
							p1_taken_turn = True
						End If
					Else 'will happen if steward selected on mayor round
						' At the 12-tile limit the choice is spent and the turn ends without
						' taking a tile.
						p1_ready_to_end_settler = True
						p1_chose_plantation = True
						MsgBox("You already have 12 plantations. You cannot take another. Your turn is over.")
						formtitle("p1", "Your turn is over")
						next_turn_button.Visible = True
						next_turn_button.Enabled = True
						p1_taken_turn = True
					End If
				Else
					MsgBox("You've already chosen a plantation or quarry. Please click NEXT TURN.")
				End If
			End If
		Else 'not players turn
			MsgBox("It's not your turn")
		End If
		update_all_labels()
		If p1_ready_to_end_settler = True And settler_round = True And current_player = 1 Then
			p1_ready_to_end_settler = False
			next_turn_routine()
		End If
	End Sub
	''' <summary>
	''' Slot 3 reads and clears index 2 and hides plantation_available_slot3; otherwise the flow
	''' matches slot 1.
	''' </summary>
	Private Sub plantation_available_slot3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plantation_available_slot3.Click
		If current_player = 1 Then
			If settler_round = True Then
				If p1_chose_plantation = False Then
					If num_plantations_p1 < 12 Then
						check_for_building(231) 'hospice
						If found_building = True Then 'hospice present and manned
							If colonists_bank_num > 0 Then 'colonists in bank
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(2))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									colonists_bank_num = colonists_bank_num - 1
									' The code read from index 2 is raised by one for the manned
									' tile before that entry is set to 0.
									plantations_p1_array(num_plantations_p1) = plantation_available_array(2) + 1
									plantation_available_array(2) = 0
									update_num_plantations()
									infobox_building1("Your Hospice has granted you a colonist for your Plantation.", 231)
									colonists_array(1) = colonists_array(1) + 1
								End If
							ElseIf colonists_ship_num > 0 Then
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(2))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									colonists_ship_num = colonists_ship_num - 1
									plantations_p1_array(num_plantations_p1) = plantation_available_array(2) + 1
									plantation_available_array(2) = 0
									update_num_plantations()
									infobox_building1("Your Hospice has granted you a colonist for your Plantation. Since there were no colonists left in the bank, you were given one from the ship.", 231)
									colonists_array(1) = colonists_array(1) + 1
								End If
							Else 'else there are no colonists remaining
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(2))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									plantations_p1_array(num_plantations_p1) = plantation_available_array(2)
									plantation_available_array(2) = 0
									update_num_plantations()
									infobox_building1("You have a manned Hospice. However, since there are no colonists remaining, you did not receive one.", 231)
								End If
							End If
						Else 'hospice absent or unmanned
							confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(2))
							If confirmed = True Then
								p1_ready_to_end_settler = True
								plantations_p1_array(num_plantations_p1) = plantation_available_array(2)
								plantation_available_array(2) = 0
								update_num_plantations()
							End If
						End If
						If confirmed = True Then
							make_settler_buttons_inactive()
							p1_ready_to_end_settler = True
							plantation_available_slot3.Visible = False
							p1_chose_plantation = True
							update_plantations_p1_labels()
							formtitle("p1", "Your turn is over")
							next_turn_button.Visible = True
							next_turn_button.Enabled = True
							p1_taken_turn = True
						End If
					Else 'will happen if steward selected on mayor round
						' Both flags are set before the message box, so the closing check advances
						' the turn after the player dismisses it.
						p1_chose_plantation = True
						p1_ready_to_end_settler = True
						MsgBox("You already have 12 plantations. You cannot take another. Your turn is over.")
						formtitle("p1", "Your turn is over")
						next_turn_button.Visible = True
						next_turn_button.Enabled = True
						p1_taken_turn = True
					End If
				Else
					MsgBox("You've already chosen a plantation or quarry. Please click NEXT TURN.")
				End If
			End If
		Else 'not players turn
			MsgBox("It's not your turn")
		End If
		update_all_labels()
		If p1_ready_to_end_settler = True And settler_round = True And current_player = 1 Then
			p1_ready_to_end_settler = False
			next_turn_routine()
		End If
	End Sub
	''' <summary>
	''' Slot 4 reads and clears index 3 and hides plantation_available_slot4.
	''' </summary>
	Private Sub plantation_available_slot4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plantation_available_slot4.Click
		If current_player = 1 Then
			If settler_round = True Then
				If p1_chose_plantation = False Then
					If num_plantations_p1 < 12 Then
						check_for_building(231) 'hospice
						If found_building = True Then 'hospice present and manned
							If colonists_bank_num > 0 Then 'colonists in bank
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(3))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									colonists_bank_num = colonists_bank_num - 1
									' Bank colonist taken: the stored code is index 3's code plus
									' one, and colonists_array(1) gains the colonist.
									plantations_p1_array(num_plantations_p1) = plantation_available_array(3) + 1
									plantation_available_array(3) = 0
									update_num_plantations()
									infobox_building1("Your Hospice has granted you a colonist for your Plantation.", 231)
									colonists_array(1) = colonists_array(1) + 1
								End If
							ElseIf colonists_ship_num > 0 Then
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(3))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									colonists_ship_num = colonists_ship_num - 1
									plantations_p1_array(num_plantations_p1) = plantation_available_array(3) + 1
									plantation_available_array(3) = 0
									update_num_plantations()
									infobox_building1("Your Hospice has granted you a colonist for your Plantation. Since there were no colonists left in the bank, you were given one from the ship.", 231)
									colonists_array(1) = colonists_array(1) + 1
								End If
							Else 'else there are no colonists remaining
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(3))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									' No colonist anywhere, so the unmanned code from index 3 is
									' kept unchanged.
									plantations_p1_array(num_plantations_p1) = plantation_available_array(3)
									plantation_available_array(3) = 0
									update_num_plantations()
									infobox_building1("You have a manned Hospice. However, since there are no colonists remaining, you did not receive one.", 231)
								End If
							End If
						Else 'hospice absent or unmanned
							confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(3))
							If confirmed = True Then
								p1_ready_to_end_settler = True
								plantations_p1_array(num_plantations_p1) = plantation_available_array(3)
								plantation_available_array(3) = 0
								update_num_plantations()
							End If
						End If
						If confirmed = True Then
							make_settler_buttons_inactive()
							p1_ready_to_end_settler = True
							plantation_available_slot4.Visible = False
							p1_chose_plantation = True
							update_plantations_p1_labels()
							formtitle("p1", "Your turn is over")
							next_turn_button.Visible = True
							next_turn_button.Enabled = True
							p1_taken_turn = True
						End If
					Else 'will happen if steward selected on mayor round
						p1_ready_to_end_settler = True
						p1_chose_plantation = True
						MsgBox("You already have 12 plantations. You cannot take another. Your turn is over.")
						formtitle("p1", "Your turn is over")
						next_turn_button.Visible = True
						next_turn_button.Enabled = True
						p1_taken_turn = True
					End If
				Else
					MsgBox("You've already chosen a plantation or quarry. Please click NEXT TURN.")
				End If
			End If
		Else 'not players turn
			MsgBox("It's not your turn")
		End If
		update_all_labels()
		If p1_ready_to_end_settler = True And settler_round = True And current_player = 1 Then
			p1_ready_to_end_settler = False
			next_turn_routine()
		End If
	End Sub
	''' <summary>
	''' Slot 5 reads and clears index 4 and hides plantation_available_slot5.
	''' </summary>
	Private Sub plantation_available_slot5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plantation_available_slot5.Click
		If current_player = 1 Then
			If settler_round = True Then
				If p1_chose_plantation = False Then
					If num_plantations_p1 < 12 Then
						check_for_building(231) 'hospice
						If found_building = True Then 'hospice present and manned
							If colonists_bank_num > 0 Then 'colonists in bank
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(4))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									colonists_bank_num = colonists_bank_num - 1
									plantations_p1_array(num_plantations_p1) = plantation_available_array(4) + 1
									plantation_available_array(4) = 0
									update_num_plantations()
									infobox_building1("Your Hospice has granted you a colonist for your Plantation.", 231)
									colonists_array(1) = colonists_array(1) + 1
								End If
							ElseIf colonists_ship_num > 0 Then
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(4))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									colonists_ship_num = colonists_ship_num - 1
									' Ship colonist used because the bank count is 0; the tile is
									' still stored in its manned form.
									plantations_p1_array(num_plantations_p1) = plantation_available_array(4) + 1
									plantation_available_array(4) = 0
									update_num_plantations()
									infobox_building1("Your Hospice has granted you a colonist for your Plantation. Since there were no colonists left in the bank, you were given one from the ship.", 231)
									colonists_array(1) = colonists_array(1) + 1
								End If
							Else 'else there are no colonists remaining
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(4))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									plantations_p1_array(num_plantations_p1) = plantation_available_array(4)
									plantation_available_array(4) = 0
									update_num_plantations()
									infobox_building1("You have a manned Hospice. However, since there are no colonists remaining, you did not receive one.", 231)
								End If
							End If
						Else 'hospice absent or unmanned
							confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(4))
							If confirmed = True Then
								p1_ready_to_end_settler = True
								plantations_p1_array(num_plantations_p1) = plantation_available_array(4)
								plantation_available_array(4) = 0
								update_num_plantations()
							End If
						End If
						If confirmed = True Then
							make_settler_buttons_inactive()
							p1_ready_to_end_settler = True
							plantation_available_slot5.Visible = False
							p1_chose_plantation = True
							update_plantations_p1_labels()
							formtitle("p1", "Your turn is over")
							next_turn_button.Visible = True
							next_turn_button.Enabled = True
							p1_taken_turn = True
						End If
					Else 'will happen if steward selected on mayor round
						p1_ready_to_end_settler = True
						p1_chose_plantation = True
						' At 12 tiles the click ends the settler turn instead of taking this slot.
						MsgBox("You already have 12 plantations. You cannot take another. Your turn is over.")
						formtitle("p1", "Your turn is over")
						next_turn_button.Visible = True
						next_turn_button.Enabled = True
						p1_taken_turn = True
					End If
				Else
					MsgBox("You've already chosen a plantation or quarry. Please click NEXT TURN.")
				End If
			End If
		Else 'not players turn
			MsgBox("It's not your turn")
		End If
		update_all_labels()
		If p1_ready_to_end_settler = True And settler_round = True And current_player = 1 Then
			p1_ready_to_end_settler = False
			next_turn_routine()
		End If
	End Sub
	''' <summary>
	''' Slot 6 reads and clears index 5 and hides plantation_available_slot6, the last of the six
	''' face-up slots.
	''' </summary>
	Private Sub plantation_available_slot6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plantation_available_slot6.Click
		If current_player = 1 Then
			If settler_round = True Then
				If p1_chose_plantation = False Then
					If num_plantations_p1 < 12 Then
						check_for_building(231) 'hospice
						If found_building = True Then 'hospice present and manned
							If colonists_bank_num > 0 Then 'colonists in bank
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(5))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									colonists_bank_num = colonists_bank_num - 1
									plantations_p1_array(num_plantations_p1) = plantation_available_array(5) + 1
									plantation_available_array(5) = 0
									update_num_plantations()
									infobox_building1("Your Hospice has granted you a colonist for your Plantation.", 231)
									colonists_array(1) = colonists_array(1) + 1
								End If
							ElseIf colonists_ship_num > 0 Then
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(5))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									colonists_ship_num = colonists_ship_num - 1
									' As in the other slots, the manned code is the slot code plus
									' one, and colonists_array(1) rises with the tile.
									plantations_p1_array(num_plantations_p1) = plantation_available_array(5) + 1
									plantation_available_array(5) = 0
									update_num_plantations()
									infobox_building1("Your Hospice has granted you a colonist for your Plantation. Since there were no colonists left in the bank, you were given one from the ship.", 231)
									colonists_array(1) = colonists_array(1) + 1
								End If
							Else 'else there are no colonists remaining
								confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(5))
								If confirmed = True Then
									p1_ready_to_end_settler = True
									plantations_p1_array(num_plantations_p1) = plantation_available_array(5)
									plantation_available_array(5) = 0
									update_num_plantations()
									infobox_building1("You have a manned Hospice. However, since there are no colonists remaining, you did not receive one.", 231)
								End If
							End If
						Else 'hospice absent or unmanned
							confirmbox_plant("Is this the Plantation you want to choose?", plantation_available_array(5))
							If confirmed = True Then
								p1_ready_to_end_settler = True
								plantations_p1_array(num_plantations_p1) = plantation_available_array(5)
								' Clearing index 5 to 0 marks the sixth slot as taken.
								plantation_available_array(5) = 0
								update_num_plantations()
							End If
						End If
						If confirmed = True Then
							make_settler_buttons_inactive()
							p1_ready_to_end_settler = True
							plantation_available_slot6.Visible = False
							p1_chose_plantation = True
							update_plantations_p1_labels()
							formtitle("p1", "Your turn is over")
							next_turn_button.Visible = True
							next_turn_button.Enabled = True
							p1_taken_turn = True
						End If
					Else 'will happen if steward selected on mayor round
						p1_ready_to_end_settler = True
						p1_chose_plantation = True
						MsgBox("You already have 12 plantations. You cannot take another. Your turn is over.")
						formtitle("p1", "Your turn is over")
						next_turn_button.Visible = True
						next_turn_button.Enabled = True
						p1_taken_turn = True
					End If
				Else
					MsgBox("You've already chosen a plantation or quarry. Please click NEXT TURN.")
				End If
			End If
		Else 'not players turn
			MsgBox("It's not your turn")
		End If
		update_all_labels()
		If p1_ready_to_end_settler = True And settler_round = True And current_player = 1 Then
			p1_ready_to_end_settler = False
			' The ready flag was reset just before, so this call is made once per finished pick.
			next_turn_routine()
		End If
	End Sub
	
	
	' -Toggle player 2 form
	Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
		' The boards for players 2 and 3 toggle with no player-count check.
		If player2_form.Visible = True Then
			player2_form.Visible = False
		Else
			player2_form.Visible = True
		End If
	End Sub
	
	
	' -Toggle player 3 form
	Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
		If player3_form.Visible = True Then
			player3_form.Visible = False
		Else
			player3_form.Visible = True
		End If
	End Sub
	
	
	' -Toggle player 4 form
	Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
		' The fourth board toggles only in 4- or 5-player games; with fewer players the click does
		' nothing.
		If number_of_players = 4 Or number_of_players = 5 Then
			If player4_form.Visible = True Then
				player4_form.Visible = False
			Else
				player4_form.Visible = True
			End If
		End If
	End Sub
	
	
	' -Toggle player 5 form
	Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
		' Only 5-player games have a fifth board to toggle.
		If number_of_players = 5 Then
			If player5_form.Visible = True Then
				player5_form.Visible = False
			Else
				player5_form.Visible = True
			End If
		End If
	End Sub
	
End Class
