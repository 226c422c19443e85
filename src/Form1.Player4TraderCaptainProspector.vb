' Runs player 4's automated turn for the Trader, Captain and Prospector roles on the shared game
' form. The Trader routine reads player 4's buildings and the trading house, then tries goods from
' coffee down to corn and sells at most one. The Captain routine asks
' calculate_best_captain_points_p4 for a best_shipping_method string and runs the one matching
' ship routine. The Prospector routines pay one doubloon to the role chooser. All of them work
' through form-level state (counters, found_building, chance, trading_house_array, goods_p4_array,
' gold_p4), so each value must be read right after the call that sets it.
Option Strict Off
Option Explicit On
Partial Public Class Form1
	Inherits System.Windows.Forms.Form
	
	
	
	''' <summary>
	''' Each sale branch needs p4_traded False and then sets it True, so at most one good is sold
	''' per call. Goods are tried from the highest base price down: coffee 4, tobacco 3, sugar 2,
	''' indigo 1, corn 0.
	''' </summary>
	Public Sub p4_process_trader() ' TRADER
		log_process_role("p4", "Trader")
		update_summary()
		next_turn_button.Enabled = False
		next_turn_button.Visible = False
		' These flags are form-level and keep their values between rounds, so they are reset
		' before being worked out again.
		p4_ai_done = False
		p4_traded = False
		p4_chose_trader = False
		p4_manned_small_market = False
		p4_manned_large_market = False
		p4_manned_office = False
		trading_house_full = False
		update_player_turn_designations()
		
		' The player who chose the role gets +1 on any sale price, and the random chance check is
		' ignored for them.
		If current_role_chooser_string = "p4" Then
			p4_chose_trader = True
		End If
		
		' check_for_building reports through the shared found_building flag, so the result is
		' copied into a p4 flag before the next check overwrites it.
		check_for_building(131) 'small market
		If found_building = True Then
			p4_manned_small_market = True
		End If
		
		check_for_building(251) 'large market
		If found_building = True Then
			p4_manned_large_market = True
		End If
		check_for_building(241) 'office
		If found_building = True Then
			p4_manned_office = True
		End If
		
		
		' Slots are filled from index 0 upward, so a nonzero last slot means all four slots are
		' taken.
		If trading_house_array(3) <> 0 Then
			trading_house_full = True
		End If
		
		' Codes written to the trading house are 5 coffee, 4 tobacco, 2 sugar, 1 indigo and 3
		' corn. A good already in the house blocks another sale of it, unless the office is
		' manned.
		already_there = False
		For counter1 = 0 To 3
			If trading_house_array(counter1) = 5 And p4_manned_office = False Then
				already_there = True
			End If
		Next counter1
		' chance_of_action sets the shared chance flag, here with argument 90 for coffee. This
		' roll only matters when player 4 did not choose the role.
		chance_of_action(90)
		' player 4 SELL COFFEE
		If already_there = False And trading_house_full = False And goods_p4_array(4) > 0 And p4_traded = False And (chance = True Or p4_chose_trader = True) Then
			goods_p4_array(4) -= 1
			' Finds the first empty slot and writes the good's code there, then ends the loop by
			' forcing counter1 to 4. Because slot 3 was checked to be empty, a free slot always
			' exists.
			counter1 = 0
			Do While (counter1 <> 4)
				If trading_house_array(counter1) = 0 Then
					trading_house_array(counter1) = 5
					counter1 = 4
				Else
					counter1 += 1
				End If
			Loop 
			' Price starts at coffee's base of 4. For example, a chooser with a manned Large
			' Market gets 4 + 1 + 2 = 7.
			counter3 = 4
			update_player_turn_designations()
			If (current_role_chooser_string = "p4") Then
				counter3 += 1
			End If
			If p4_manned_small_market = True Then
				counter3 += 1
				infobox_building1(p4_name & "'s manned Small Market gave them +1 doubloons for their Coffee sale.", 131)
			End If
			
			If p4_manned_large_market = True Then
				counter3 += 2
				infobox_building1(p4_name & "'s manned Large Market gave them +2 doubloons for their Coffee sale.", 251)
			End If
			
			' Picks the singular or plural message. Str puts a leading space before a positive
			' number, which gives the gap after "for".
			If counter3 = 1 Then
				infobox_role(p4_name & " sold their Coffee for 1 doubloon.", "role_trader")
			End If
			If counter3 > 1 Or counter3 < 1 Then
				infobox_role(p4_name & " sold their Coffee for" & Str(counter3) & " doubloons.", "role_trader")
			End If
			
			gold_p4 += counter3
			
			' Setting p4_traded makes every later sale branch in this call skip.
			p4_ai_done = True
			p4_traded = True
			update_all_labels()
		End If
		
		' Same duplicate check as above, for tobacco (code 4).
		already_there = False
		For counter1 = 0 To 3
			If trading_house_array(counter1) = 4 And p4_manned_office = False Then
				already_there = True
			End If
		Next counter1
		
		chance_of_action(90)
		' player 4 SELL TOBACCO
		If already_there = False And trading_house_full = False And goods_p4_array(3) > 0 And p4_traded = False And (chance = True Or p4_chose_trader = True) Then
			
			goods_p4_array(3) -= 1
			counter1 = 0
			Do While (counter1 <> 4)
				If trading_house_array(counter1) = 0 Then
					trading_house_array(counter1) = 4
					counter1 = 4
				Else
					counter1 += 1
				End If
			Loop 
			
			' Tobacco's base price is 3 before the chooser and market bonuses.
			counter3 = 3
			update_player_turn_designations()
			If (current_role_chooser_string = "p4") Then
				counter3 += 1
			End If
			If p4_manned_small_market = True Then
				counter3 += 1
				infobox_building1(p4_name & "'s manned Small Market gave them +1 doubloons for their Tobacco sale.", 131)
			End If
			
			If p4_manned_large_market = True Then
				counter3 += 2
				infobox_building1(p4_name & "'s manned Large Market gave them +2 doubloons for their Tobacco sale.", 251)
			End If
			
			If counter3 = 1 Then
				infobox_role(p4_name & " sold their Tobacco for 1 doubloon.", "role_trader")
			End If
			
			If counter3 > 1 Or counter3 < 1 Then
				infobox_role(p4_name & " sold their Tobacco for" & Str(counter3) & " doubloons.", "role_trader")
			End If
			
			gold_p4 += counter3
			
			p4_ai_done = True
			p4_traded = True
			update_all_labels()
		End If
		' Same duplicate check, for sugar (code 2).
		already_there = False
		For counter1 = 0 To 3
			If trading_house_array(counter1) = 2 And p4_manned_office = False Then
				already_there = True
			End If
		Next counter1
		
		chance_of_action(90)
		' player 4 SELL sUGAR
		If already_there = False And trading_house_full = False And goods_p4_array(1) > 0 And p4_traded = False And (chance = True Or p4_chose_trader = True) Then
			
			goods_p4_array(1) -= 1
			counter1 = 0
			Do While (counter1 <> 4)
				If trading_house_array(counter1) = 0 Then
					trading_house_array(counter1) = 2
					counter1 = 4
				Else
					counter1 += 1
				End If
			Loop 
			
			' Sugar's base price is 2. For example, a non-chooser with a Small Market gets 2 + 1 =
			' 3.
			counter3 = 2
			update_player_turn_designations()
			If (current_role_chooser_string = "p4") Then
				counter3 += 1
			End If
			If p4_manned_small_market = True Then
				counter3 += 1
				infobox_building1(p4_name & "'s manned Small Market gave them +1 doubloons for their Sugar sale.", 131)
			End If
			
			If p4_manned_large_market = True Then
				counter3 += 2
				infobox_building1(p4_name & "'s manned Large Market gave them +2 doubloons for their Sugar sale.", 251)
			End If
			
			If counter3 = 1 Then
				infobox_role(p4_name & " sold their Sugar for 1 doubloon.", "role_trader")
			End If
			
			If counter3 > 1 Or counter3 < 1 Then
				infobox_role(p4_name & " sold their Sugar for" & Str(counter3) & " doubloons.", "role_trader")
			End If
			
			
			gold_p4 += counter3
			
			p4_ai_done = True
			p4_traded = True
			update_all_labels()
		End If
		' Same duplicate check, for indigo (code 1).
		already_there = False
		For counter1 = 0 To 3
			If trading_house_array(counter1) = 1 And p4_manned_office = False Then
				already_there = True
			End If
		Next counter1
		
		' Indigo has a lower chance to be sold (75) than the dearer goods (90).
		chance_of_action(75)
		' player 4 SELL iNDIGO
		If already_there = False And trading_house_full = False And goods_p4_array(0) > 0 And p4_traded = False And (chance = True Or p4_chose_trader = True) Then
			
			goods_p4_array(0) -= 1
			counter1 = 0
			Do While (counter1 <> 4)
				If trading_house_array(counter1) = 0 Then
					trading_house_array(counter1) = 1
					counter1 = 4
				Else
					counter1 += 1
				End If
			Loop 
			
			' Indigo's base price is 1. A non-chooser without markets gets exactly 1, which shows
			' the singular message.
			counter3 = 1
			update_player_turn_designations()
			If (current_role_chooser_string = "p4") Then
				counter3 += 1
			End If
			If p4_manned_small_market = True Then
				counter3 += 1
				infobox_building1(p4_name & "'s manned Small Market gave them +1 doubloons for their Indigo sale.", 131)
			End If
			
			If p4_manned_large_market = True Then
				counter3 += 2
				infobox_building1(p4_name & "'s manned Large Market gave them +2 doubloons for their Indigo sale.", 251)
			End If
			
			If counter3 = 1 Then
				infobox_role(p4_name & " sold their Indigo for 1 doubloon.", "role_trader")
			End If
			
			If counter3 > 1 Or counter3 < 1 Then
				infobox_role(p4_name & " sold their Indigo for" & Str(counter3) & " doubloons.", "role_trader")
			End If
			
			
			gold_p4 += counter3
			
			p4_ai_done = True
			p4_traded = True
			update_all_labels()
		End If
		' Same duplicate check, for corn (code 3).
		already_there = False
		For counter1 = 0 To 3
			If trading_house_array(counter1) = 3 And p4_manned_office = False Then
				already_there = True
			End If
		Next counter1
		' Corn's roll is only 10, but the sale condition also passes whenever player 4 has a
		' manned Small or Large Market.
		chance_of_action(10)
		
		' player 4 SELL CORN
		If already_there = False And goods_p4_array(2) > 0 And p4_traded = False And trading_house_full = False And (p4_chose_trader = True Or p4_manned_small_market = True Or p4_manned_large_market = True Or chance = True) Then
			
			
			goods_p4_array(2) -= 1
			counter1 = 0
			Do While (counter1 <> 4)
				If trading_house_array(counter1) = 0 Then
					trading_house_array(counter1) = 3
					counter1 = 4
				Else
					counter1 += 1
				End If
			Loop 
			
			' Corn's base price is 0. The market bonuses here come from fresh check_for_building
			' calls rather than the flags stored above. A non-chooser without markets sells for 0,
			' and the "< 1" branch below reports that.
			counter3 = 0
			update_player_turn_designations()
			If (current_role_chooser_string = "p4") Then
				counter3 += 1
			End If
			check_for_building(131) 'small market
			If found_building Then
				counter3 += 1
				infobox_building1(p4_name & "'s manned Small Market gave them +1 doubloons for their Corn sale.", 131)
			End If
			
			check_for_building(251) 'large market
			If found_building = True Then
				counter3 += 2
				infobox_building1(p4_name & "'s manned Large Market gave them +2 doubloons for their Corn sale.", 251)
			End If
			If counter3 = 1 Then
				infobox_role(p4_name & " sold their Corn for 1 doubloon.", "role_trader")
			End If
			
			If counter3 > 1 Or counter3 < 1 Then
				infobox_role(p4_name & " sold their Corn for" & Str(counter3) & " doubloons.", "role_trader")
			End If
			
			gold_p4 += counter3
			
			p4_ai_done = True
			p4_traded = True
			update_all_labels()
		End If
		' p4_traded stays False only when no sale branch ran.
		If p4_traded = False Then
			infobox_role(p4_name & " is not trading this round. Please press Next Turn.", "role_trader")
		End If
		
		' Sets the title so the user sees that player 4's Trader turn is finished.
		formtitle("p4", "Done performing the Trader role - Turn Over")
		
	End Sub
	''' <summary>
	''' Ships at most one load per call. Control goes back to the user through auto_captain_button
	''' to move to the next shipper.
	''' </summary>
	Public Sub p4_process_captain()
		log_process_role("p4", "Captain")
		update_summary()
		update_ship_cargo()
		' Per-turn shipping flags and the shipped count are cleared so earlier calls cannot leak
		' into this one.
		p4_done_shipping = False
		p4_done_all_shipping = False
		p4_num_shipped = 0
		goods_to_ship = False
		
		' Player 4 has goods to ship if any of the five goods slots (0–4) is above zero.
		counter1 = 0
		For counter1 = 0 To 4
			If goods_p4_array(counter1) > 0 Then
				goods_to_ship = True
			End If
		Next counter1
		
		' calculate_best_captain_points_p4 sets best_shipping_method, which every branch below
		' compares against.
		If goods_to_ship = True And p4_done_shipping = False Then
			calculate_best_captain_points_p4()
		End If
		
		' Each branch sets p4_done_shipping after its ship routine runs, so no later branch can
		' also run in the same call.
		If goods_to_ship = True And best_shipping_method = "corn_shipa" And p4_done_shipping = False Then
			ship_corn_via_shipa()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "corn_shipb" And p4_done_shipping = False Then
			ship_corn_via_shipb()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "corn_shipc" And p4_done_shipping = False Then
			ship_corn_via_shipc()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "corn_wharf" And p4_done_shipping = False Then
			ship_corn_via_wharf()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "indigo_shipa" And p4_done_shipping = False Then
			ship_indigo_via_shipa()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "indigo_shipb" And p4_done_shipping = False Then
			ship_indigo_via_shipb()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "indigo_shipc" And p4_done_shipping = False Then
			ship_indigo_via_shipc()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "indigo_wharf" And p4_done_shipping = False Then
			ship_Indigo_via_wharf()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "sugar_shipa" And p4_done_shipping = False Then
			ship_sugar_via_shipa()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "sugar_shipb" And p4_done_shipping = False Then
			ship_sugar_via_shipb()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "sugar_shipc" And p4_done_shipping = False Then
			ship_sugar_via_shipc()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "sugar_wharf" And p4_done_shipping = False Then
			ship_sugar_via_wharf()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "tobacco_shipa" And p4_done_shipping = False Then
			ship_tobacco_via_shipa()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "tobacco_shipb" And p4_done_shipping = False Then
			ship_tobacco_via_shipb()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "tobacco_shipc" And p4_done_shipping = False Then
			ship_tobacco_via_shipc()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "tobacco_wharf" And p4_done_shipping = False Then
			ship_tobacco_via_wharf()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "coffee_shipa" And p4_done_shipping = False Then
			ship_coffee_via_shipa()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "coffee_shipb" And p4_done_shipping = False Then
			ship_coffee_via_shipb()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "coffee_shipc" And p4_done_shipping = False Then
			ship_coffee_via_shipc()
			p4_done_shipping = True
		End If
		
		If goods_to_ship = True And best_shipping_method = "coffee_wharf" And p4_done_shipping = False Then
			ship_coffee_via_wharf()
			p4_done_shipping = True
		End If
		
		' If all the code above failed to ship anything, this can happen when someone is playing with 5 people, and shipping Indigo but someone else has already
		' shipped Indigo, there are no Ships left and no one is allowed to ship Indigo to Wharf due to the rule "can not ship the same goods as another shipper".
		' So, we have already selected best_shipping_method = "null", and it's still p4's turn to ship, and there are goods to ship, then
		' the only conclusion can be that nothing more is able to ship, and p4 is done shipping.
		If p4_done_shipping = False And best_shipping_method = "null" And goods_to_ship = True Then
			p4_done_shipping = True
			p4_done_all_shipping = True
			infobox_role(p4_name & " is not able to ship any more goods. Their turn is over.", "role_captain")
		End If
		' With no goods, player 4 is marked done for the whole Captain phase, not just this
		' shipment.
		If goods_to_ship = False And p4_done_shipping = False Then 'no goods
			p4_done_shipping = True
			p4_done_all_shipping = True
			infobox_role(p4_name & " has no goods to ship. Their turn is over.", "role_captain")
		End If
		' Relabels and shows the auto button so the user can move on to the next shipper.
		auto_captain_button.Text = "Next Shipper Auto"
		auto_captain_button.Enabled = True
		auto_captain_button.Visible = True
		formtitle("p4", "Done Shipping - Press Next Shipper")
		' Refreshes the cargo display after any shipment made above.
		update_ship_cargo()
		
	End Sub
	''' <summary>
	''' Pays one doubloon only when player 4 chose the role. The Next Turn button is hidden while
	''' this runs and shown again at the end.
	''' </summary>
	Public Sub p4_process_prospector1()
		log_process_role("p4", "Prospector1")
		update_summary()
		next_turn_button.Text = "Next Turn"
		next_turn_button.Enabled = False
		next_turn_button.Visible = False
		' current_role_chooser_string is read right after this refresh.
		update_player_turn_designations()
		If current_role_chooser_string = "p4" Then
			infobox_role(p4_name & " is awarded 1 doubloon for prospecting.", "role_prospector1")
			gold_p4 += 1
		End If
		
		formtitle("p4", "Prospector Phase - Turn Over")
		next_turn_button.Text = "Next Turn"
		next_turn_button.Enabled = True
		next_turn_button.Visible = True
		update_all_labels()
		
	End Sub
	''' <summary>
	''' Does the same as the first Prospector routine except for the logged role name. It also uses
	''' the "role_prospector1" key for its message.
	''' </summary>
	Public Sub p4_process_prospector2()
		log_process_role("p4", "Prospector2")
		update_summary()
		next_turn_button.Text = "Next Turn"
		next_turn_button.Enabled = False
		next_turn_button.Visible = False
		update_player_turn_designations()
		If current_role_chooser_string = "p4" Then
			infobox_role(p4_name & " is awarded 1 doubloon for prospecting.", "role_prospector1")
			gold_p4 += 1
		End If
		
		' Sets the title and turns Next Turn back on so the game can move to the next player.
		formtitle("p4", "Prospector Phase - Turn Over")
		next_turn_button.Text = "Next Turn"
		next_turn_button.Enabled = True
		next_turn_button.Visible = True
		update_all_labels()
		
	End Sub
End Class
