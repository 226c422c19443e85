' Starts the program by running a single Form1 on a single-threaded apartment thread, and declares
' the state that the rest of the class reads and writes. Methods do not pass this data to each
' other: player counts, arrays of tiles, goods and buildings, turn and phase flags, and the helper
' forms are all public fields on the one Form1 instance, so any code holding that instance sees
' and changes the same values. Construction runs in a fixed order: MyBase.New, then every field
' initializer below (opening the log writer and creating each helper form), then
' InitializeComponent. Per-player data is kept either as five parallel fields suffixed p1 to p5 or
' as arrays, so editing one player's fields means mirroring the change across the other four to
' keep them parallel.
Imports System.IO
Imports System.Drawing.Color
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Windows Forms needs its UI thread to be a single-threaded apartment; without this attribute,
    ''' COM-backed features such as the clipboard and the common dialogs can fail.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' Application.Run shows this form and pumps messages until it closes, so Main returns only
        ' when the program ends; the Form1 created here is the one instance whose fields hold all
        ' the state below.
        Application.Run(New Form1)

    End Sub

    Sub New()
        ' VB runs this class's field initializers right after MyBase.New and before the statements
        ' that follow it, so the log writer and every helper form already exist when
        ' InitializeComponent runs.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when the call comes from the finalizer; managed objects such as the
        ' component container are released only on an explicit Dispose.
        If disposing Then
            ' components stays Nothing when the designer never created a container, so this check
            ' avoids calling Dispose on Nothing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether or not disposing is True, so the form's own window and
        ' controls are always released.
        MyBase.Dispose(disposing)
    End Sub

#End Region

    'Global variable declarations

    Public sw As StreamWriter = New StreamWriter("prlog.txt")
    ''' <summary>
    ''' Each helper form is created once, eagerly, while Form1 is being constructed, and its field
    ''' keeps that same instance for the life of this form, so any value set on one stays there
    ''' between uses.
    ''' </summary>
    Public buildings_form As Buildings = New Buildings()
    Public setup_form As Setup = New Setup()
    Public info_form As Info1 = New Info1()
    Public player2_form As Player2 = New Player2()
    Public player3_form As Player3 = New Player3()
    Public player4_form As Player4 = New Player4()
    Public player5_form As Player5 = New Player5()
    Public mayor1_form As Mayor1 = New Mayor1()
    Public craftsman1_form As Craftsman1 = New Craftsman1()
    Public summary_form As Summary1 = New Summary1()
    Public score_form As Score1 = New Score1()
    Public storage_form As Storage1 = New Storage1()
    Public confirmnopic_form As Confirmnopic = New Confirmnopic()
    Public confirmrole_form As Confirmrole = New Confirmrole()
    Public confirmplant_form As Confirmplant = New Confirmplant()
    Public confirmbuilding1_form As Confirmbuilding1 = New Confirmbuilding1()
    Public confirmbuilding2_form As Confirmbuilding2 = New Confirmbuilding2()
    Public infonopic_form As Infonopic = New Infonopic()
    Public inforole_form As Inforole = New Inforole()
    Public infoplant_form As Infoplant = New Infoplant()
    Public infobuilding1_form As Infobuilding1 = New Infobuilding1()
    Public infobuilding2_form As Infobuilding2 = New Infobuilding2()

    ''' <summary>
    ''' Fifty entries, indices 0 to 49, grouped by value: twelve 10s, ten 20s, eleven 30s, nine 40s
    ''' and eight 50s. The initializer fixes the length, so adding or removing a value changes the
    ''' count that any loop over the array sees.
    ''' </summary>
    Public plantations_tilebag_array() As Integer = {10, 10, 10, 10, 10, 10, 10, 10, 10, 10, 10, 10, _
                                                     20, 20, 20, 20, 20, 20, 20, 20, 20, 20, _
                                                     30, 30, 30, 30, 30, 30, 30, 30, 30, 30, 30, _
                                                     40, 40, 40, 40, 40, 40, 40, 40, 40, _
                                                     50, 50, 50, 50, 50, 50, 50, 50}
    ''' <summary>
    ''' VB upper bounds are inclusive, so bound 29 gives 30 elements, indices 0 to 29, all starting
    ''' at 0.
    ''' </summary>
    Public plantations_discarded_array(29) As Integer
    ''' <summary>
    ''' Bound 11 gives twelve slots per player, indices 0 to 11, all zero; the five player arrays
    ''' share that size.
    ''' </summary>
    Public plantations_p1_array(11) As Integer
    Public plantations_p2_array(11) As Integer
    Public plantations_p3_array(11) As Integer
    Public plantations_p4_array(11) As Integer
    Public plantations_p5_array(11) As Integer
    ''' <summary>
    ''' Bound 5 gives six elements, indices 0 to 5, all zero at start.
    ''' </summary>
    Public plantation_available_array(5) As Integer
    ''' <summary>
    ''' These counters start at 1, unlike the building, quarry and colonist counters below, which
    ''' start at 0, while the plantation arrays above start all zero.
    ''' </summary>
    Public num_plantations_p1 As Integer = 1
    Public num_plantations_p2 As Integer = 1
    Public num_plantations_p3 As Integer = 1
    Public num_plantations_p4 As Integer = 1
    Public num_plantations_p5 As Integer = 1

    ''' <summary>
    ''' Bound 19 gives twenty slots per player, indices 0 to 19, all zero.
    ''' </summary>
    Public buildings_p1_array(19) As Integer
    Public buildings_p2_array(19) As Integer
    Public buildings_p3_array(19) As Integer
    Public buildings_p4_array(19) As Integer
    Public buildings_p5_array(19) As Integer
    ''' <summary>
    ''' Twenty-three entries, indices 0 to 22, three more than each player's twenty building slots;
    ''' the values open with two 4s, then run through 2s and 3s, and end with five 1s.
    ''' </summary>
    Public buildings_available_array() As Integer = {4, 4, 2, 2, 2, 2, 3, 3, 2, 2, 2, 2, 3, 3, 2, 2, 2, 2, 1, 1, 1, 1, 1}

    ''' <summary>
    ''' Bound 7 gives eight elements, the same count as the *_round flags and the dont_choose_*
    ''' flags declared further down.
    ''' </summary>
    Public bonus_roles_array(7) As Integer
    ''' <summary>
    ''' Six entries, while each player's goods arrays below have five (bound 4), so index 5 is valid
    ''' here but out of range there.
    ''' </summary>
    Public goods_bank_array() As Integer = {11, 11, 10, 9, 9, 8}
    ''' <summary>
    ''' Starts with the same six values as goods_bank_array but is a separate array object, so a
    ''' write to one never shows up in the other.
    ''' </summary>
    Public goods_bank_array2() As Integer = {11, 11, 10, 9, 9, 8}
    ''' <summary>
    ''' Every per-player goods, storage, this-turn and ability array has five elements, indices 0 to
    ''' 4, the same count as the five goods named in the indigo, sugar, corn, tobacco and coffee
    ''' fields further down.
    ''' </summary>
    Public goods_p1_array(4) As Integer
    Public goods_p2_array(4) As Integer
    Public goods_p3_array(4) As Integer
    Public goods_p4_array(4) As Integer
    Public goods_p5_array(4) As Integer
    Public p1_storage_array(4) As Integer
    Public p2_storage_array(4) As Integer
    Public p3_storage_array(4) As Integer
    Public p4_storage_array(4) As Integer
    Public p5_storage_array(4) As Integer
    Public goods_this_turn_p1_array(4) As Integer
    Public goods_this_turn_p2_array(4) As Integer
    Public goods_this_turn_p3_array(4) As Integer
    Public goods_this_turn_p4_array(4) As Integer
    Public goods_this_turn_p5_array(4) As Integer
    Public goods_ability_p1_array(4) As Integer
    Public goods_ability_p2_array(4) As Integer
    Public goods_ability_p3_array(4) As Integer
    Public goods_ability_p4_array(4) As Integer
    Public goods_ability_p5_array(4) As Integer

    Public num_buildings_p1 As Integer = 0
    Public num_buildings_p2 As Integer = 0
    Public num_buildings_p3 As Integer = 0
    Public num_buildings_p4 As Integer = 0
    Public num_buildings_p5 As Integer = 0
    Public num_quarries_p1 As Integer = 0
    Public num_quarries_p2 As Integer = 0
    Public num_quarries_p3 As Integer = 0
    Public num_quarries_p4 As Integer = 0
    Public num_quarries_p5 As Integer = 0
    Public num_manned_quarries_p1 As Integer = 0
    Public num_manned_quarries_p2 As Integer = 0
    Public num_manned_quarries_p3 As Integer = 0
    Public num_manned_quarries_p4 As Integer = 0
    Public num_manned_quarries_p5 As Integer = 0
    Public num_empty_corn_plant_p1 As Integer = 0
    Public num_empty_corn_plant_p2 As Integer = 0
    Public num_empty_corn_plant_p3 As Integer = 0
    Public num_empty_corn_plant_p4 As Integer = 0
    Public num_empty_corn_plant_p5 As Integer = 0
    ''' <summary>
    ''' These four arrays have six elements, indices 0 to 5, so a player number from 1 to 5 can be
    ''' used directly as the index, leaving index 0 spare.
    ''' </summary>
    Public idle_colonists_array(5) As Integer
    Public idle_colonists_this_turn_array(5) As Integer
    Public colonists_array(5) As Integer
    Public empty_colonists_slots_array(5) As Integer
    ''' <summary>
    ''' These scalars are separate storage from empty_colonists_slots_array; writing one does not
    ''' change the other.
    ''' </summary>
    Public p1_empty_colonists_slots As Integer = 0
    Public p2_empty_colonists_slots As Integer = 0
    Public p3_empty_colonists_slots As Integer = 0
    Public p4_empty_colonists_slots As Integer = 0
    Public p5_empty_colonists_slots As Integer = 0
    Public gold_p1 As Integer = 0
    Public gold_p2 As Integer = 0
    Public gold_p3 As Integer = 0
    Public gold_p4 As Integer = 0
    Public gold_p5 As Integer = 0
    Public vpchips_p1 As Integer = 0
    Public vpchips_p2 As Integer = 0
    Public vpchips_p3 As Integer = 0
    Public vpchips_p4 As Integer = 0
    Public vpchips_p5 As Integer = 0
    Public vp_buildings_p1 As Integer = 0
    Public vp_buildings_p2 As Integer = 0
    Public vp_buildings_p3 As Integer = 0
    Public vp_buildings_p4 As Integer = 0
    Public vp_buildings_p5 As Integer = 0
    Public p1_total_score As Integer = 0
    Public p2_total_score As Integer = 0
    Public p3_total_score As Integer = 0
    Public p4_total_score As Integer = 0
    Public p5_total_score As Integer = 0

    ''' <summary>
    ''' Each ship starts as four integers with 99 at index 2 and zeros elsewhere; the three arrays
    ''' are distinct objects even though their initializers match.
    ''' </summary>
    Public shipa_array() As Integer = {0, 0, 99, 0}
    Public shipb_array() As Integer = {0, 0, 99, 0}
    Public shipc_array() As Integer = {0, 0, 99, 0}
    ''' <summary>
    ''' Bound 3 gives four elements, all zero at start.
    ''' </summary>
    Public trading_house_array(3) As Integer

    Public colonists_bank_num As Integer = 0
    Public colonists_ship_num As Integer = 0
    Public vp_bank_num As Integer = 0
    ''' <summary>
    ''' Zero at construction, so any loop bounded by this count runs no iterations until it is
    ''' assigned.
    ''' </summary>
    Public number_of_players As Integer = 0
    Public seat_num As Integer = 0

    ''' <summary>
    ''' Most Booleans here start False, but some start True: finished and finishedx here, and
    ''' game_over, rand_finished, the p1 to p5 built flags, p1_built_nothing, first_round,
    ''' new_governor and very_first_turn further down.
    ''' </summary>
    Public finished As Boolean = True
    Public p2_finished_choosing_role As Boolean = False
    Public p3_finished_choosing_role As Boolean = False
    Public p4_finished_choosing_role As Boolean = False
    Public p5_finished_choosing_role As Boolean = False
    Public finishedx As Boolean = True
    Public p2_ai_done As Boolean = False
    Public p3_ai_done As Boolean = False
    Public p4_ai_done As Boolean = False
    Public p5_ai_done As Boolean = False
    Public counter1 As Integer = 0
    Public counter2 As Integer = 0
    Public counter3 As Integer = 0
    Public counter1x As Integer = 0
    Public counter2x As Integer = 0
    Public counter3x As Integer = 0
    Public random1 As Integer = 0
    Public chance As Boolean = False

    Public tempinteger As Integer = 0
    ''' <summary>
    ''' Together with game_over starting True, this describes the position before any game; the two
    ''' are separate fields, so setting one leaves the other as it was.
    ''' </summary>
    Public game_started As Boolean = False
    Public game_over As Boolean = True
    Public rand_finished As Boolean = True
    Public confirmed As Boolean = False
    Public found_building As Boolean = False
    Public found_buildingx As Boolean = False
    Public found_plantation As Boolean = False
    Public found_good As Boolean = False
    Public end_announced As Boolean = False
    Public already_there As Boolean = False
    Public trading_house_full As Boolean = False
    Public p1_done_all_shipping As Boolean = False
    Public p2_done_all_shipping As Boolean = False
    Public p3_done_all_shipping As Boolean = False
    Public p4_done_all_shipping As Boolean = False
    Public p5_done_all_shipping As Boolean = False
    Public all_done_all_shipping As Boolean = False
    Public p1_done_shipping As Boolean = False
    Public p2_done_shipping As Boolean = False
    Public p3_done_shipping As Boolean = False
    Public p4_done_shipping As Boolean = False
    Public p5_done_shipping As Boolean = False
    Public p1_num_shipped As Integer = 0
    Public p2_num_shipped As Integer = 0
    Public p3_num_shipped As Integer = 0
    Public p4_num_shipped As Integer = 0
    Public p5_num_shipped As Integer = 0
    Public need_to_pick_ship As Boolean = False
    Public summary_on As Boolean = False
    Public p1_used_wharf As Boolean = False
    Public p2_used_wharf As Boolean = False
    Public p3_used_wharf As Boolean = False
    Public p4_used_wharf As Boolean = False
    Public p5_used_wharf As Boolean = False
    Public captain_bonus_taken As Boolean = False
    ''' <summary>
    ''' Starts at 3; it is a plain integer, not a Timer, so its value changes only when code assigns
    ''' it.
    ''' </summary>
    Public dialog_box_OK_timer As Integer = 3
    ''' <summary>
    ''' Seven entries: index i holds i for 0 to 5, and index 6 holds 9.
    ''' </summary>
    Public player_order_array() As Integer = {0, 1, 2, 3, 4, 5, 9}
    ''' <summary>
    ''' The role chooser, current player, current_playerx, captain and governor fields all start at
    ''' 1, the value player_order_array holds at index 1.
    ''' </summary>
    Public current_role_chooser As Integer = 1
    Public current_player As Integer = 1
    Public current_playerx As Integer = 1
    Public current_player_captain As Integer = 1
    Public current_governor As Integer = 1
    Public p1_chose_plantation As Boolean = False
    Public p1_chose_extra_good As Boolean = False
    Public p1_traded As Boolean = False
    Public p2_traded As Boolean = False
    Public p3_traded As Boolean = False
    Public p4_traded As Boolean = False
    Public p5_traded As Boolean = False
    Public p1_taken_turn As Boolean = False
    Public p2_taken_turn As Boolean = False
    Public p3_taken_turn As Boolean = False
    Public p4_taken_turn As Boolean = False
    Public p5_taken_turn As Boolean = False
    Public p1_been_governor As Boolean = False
    Public p2_been_governor As Boolean = False
    Public p3_been_governor As Boolean = False
    Public p4_been_governor As Boolean = False
    Public p5_been_governor As Boolean = False
    Public p1_dumped As Boolean = False
    Public p2_dumped As Boolean = False
    Public p3_dumped As Boolean = False
    Public p4_dumped As Boolean = False
    Public p5_dumped As Boolean = False

    ''' <summary>
    ''' Eight phase flags, all False at start; they are independent Booleans, so more than one can
    ''' be True at the same time if code sets them that way.
    ''' </summary>
    Public settler_round As Boolean = False
    Public mayor_round As Boolean = False
    Public builder_round As Boolean = False
    Public craftsman_round As Boolean = False
    Public trader_round As Boolean = False
    Public captain_round As Boolean = False
    Public prospector1_round As Boolean = False
    Public prospector2_round As Boolean = False
    Public first_round As Boolean = True
    Public restart_turn_routine As Boolean = False
    Public p1_choosing_role As Boolean = False
    Public new_governor As Boolean = True
    Public new_role_chooser As Boolean = False
    Public processed_builder As Boolean = False
    Public goods_to_ship As Boolean = False
    Public goods_to_produce As Boolean = False
    Public goods_to_trade As Boolean = False
    Public space_to_ship As Boolean = False
    Public indigo_shipnum As Integer = 0
    Public sugar_shipnum As Integer = 0
    Public corn_shipnum As Integer = 0
    Public tobacco_shipnum As Integer = 0
    Public coffee_shipnum As Integer = 0
    Public indigo_ship_available As Boolean = False
    Public sugar_ship_available As Boolean = False
    Public corn_ship_available As Boolean = False
    Public tobacco_ship_available As Boolean = False
    Public coffee_ship_available As Boolean = False
    Public indigo_ship_full As Boolean = False
    Public sugar_ship_full As Boolean = False
    Public corn_ship_full As Boolean = False
    Public tobacco_ship_full As Boolean = False
    Public coffee_ship_full As Boolean = False
    Public empty_ship_available As Boolean = False
    Public ships_can_take_indigo As Boolean = False
    Public ships_can_take_sugar As Boolean = False
    Public ships_can_take_corn As Boolean = False
    Public ships_can_take_tobacco As Boolean = False
    Public ships_can_take_coffee As Boolean = False
    Public ready_to_ship_indigo As Boolean = False
    Public ready_to_ship_sugar As Boolean = False
    Public ready_to_ship_corn As Boolean = False
    Public ready_to_ship_tobacco As Boolean = False
    Public ready_to_ship_coffee As Boolean = False

    ''' <summary>
    ''' All five built flags and p1_built_nothing start True, unlike the ready_to_end_settler flags
    ''' that follow.
    ''' </summary>
    Public p1_built As Boolean = True
    Public p2_built As Boolean = True
    Public p3_built As Boolean = True
    Public p4_built As Boolean = True
    Public p5_built As Boolean = True
    Public p1_built_nothing As Boolean = True

    Public p1_ready_to_end_settler As Boolean = False
    Public p2_ready_to_end_settler As Boolean = False
    Public p3_ready_to_end_settler As Boolean = False
    Public p4_ready_to_end_settler As Boolean = False
    Public p5_ready_to_end_settler As Boolean = False

    Public new_colonists_needed As Integer = 0
    Public discard_size As Integer = 0
    Public game_end_triggered_colonists As Boolean = False
    Public game_end_triggered_buildings As Boolean = False
    Public game_end_triggered_victorypoints As Boolean = False
    Public p1_tiebreaker As Integer = 0
    Public p2_tiebreaker As Integer = 0
    Public p3_tiebreaker As Integer = 0
    Public p4_tiebreaker As Integer = 0
    Public p5_tiebreaker As Integer = 0
    ''' <summary>
    ''' The winner and tie fields hold the literal text "null", not Nothing, so a check for an unset
    ''' value has to compare with that string; tie_breaker_array has five elements, indices 0 to 4,
    ''' one fewer than the six-element colonist arrays above.
    ''' </summary>
    Public current_winner As String = "null"
    Public current_best_tiebreaker As Integer = 0
    Public tie1 As String = "null"
    Public tie2 As String = "null"
    Public tie3 As String = "null"
    Public tie4 As String = "null"
    Public tie5 As String = "null"
    Public tie_breaker_array() As String = {"null", "null", "null", "null", "null"}

    ''' <summary>
    ''' One counter for each of the five goods plus one for colonists, all 0 at start.
    ''' </summary>
    Public verify_indigo As Integer = 0
    Public verify_sugar As Integer = 0
    Public verify_corn As Integer = 0
    Public verify_tobacco As Integer = 0
    Public verify_coffee As Integer = 0
    Public verify_colonists As Integer = 0

    Public alerts_on As Boolean = False
    Public developer_on As Boolean = False
    Public alert_triggered As Boolean = False
    Public p1_manned_office As Boolean = False
    Public autoclick_captain_phase_on As Boolean = False
    Public p1_just_clicked_autoclick As Boolean = False
    Public role_has_been_chosen As Boolean = False

    ''' <summary>
    ''' The p2, p3, p4 and p5 blocks are identical in shape, sixteen fields each, and only the
    ''' manned_office flag has a p1 counterpart; each block holds four plant counters (indigo,
    ''' sugar, tobacco, coffee) but none for corn.
    ''' </summary>
    Public p2_chose_quarry As Boolean = False
    Public p2_chose_corn As Boolean = False
    Public p2_chose_random As Boolean = False
    Public p2_manned_construction_hut As Boolean = False
    Public p2_manned_hospice As Boolean = False
    Public p2_manned_hacienda As Boolean = False
    Public p2_use_hacienda As Boolean = False
    Public p2_chose_settler As Boolean = False
    Public p2_chose_trader As Boolean = False
    Public p2_manned_small_market As Boolean = False
    Public p2_manned_large_market As Boolean = False
    Public p2_num_indigo_plants As Integer = 0
    Public p2_num_sugar_plants As Integer = 0
    Public p2_num_tobacco_plants As Integer = 0
    Public p2_num_coffee_plants As Integer = 0
    Public p2_manned_office As Boolean = False

    Public p3_chose_quarry As Boolean = False
    Public p3_chose_corn As Boolean = False
    Public p3_chose_random As Boolean = False
    Public p3_manned_construction_hut As Boolean = False
    Public p3_manned_hospice As Boolean = False
    Public p3_manned_hacienda As Boolean = False
    Public p3_use_hacienda As Boolean = False
    Public p3_chose_settler As Boolean = False
    Public p3_chose_trader As Boolean = False
    Public p3_manned_small_market As Boolean = False
    Public p3_manned_large_market As Boolean = False
    Public p3_num_indigo_plants As Integer = 0
    Public p3_num_sugar_plants As Integer = 0
    Public p3_num_tobacco_plants As Integer = 0
    Public p3_num_coffee_plants As Integer = 0
    Public p3_manned_office As Boolean = False

    Public p4_chose_quarry As Boolean = False
    Public p4_chose_corn As Boolean = False
    Public p4_chose_random As Boolean = False
    Public p4_manned_construction_hut As Boolean = False
    Public p4_manned_hospice As Boolean = False
    Public p4_manned_hacienda As Boolean = False
    Public p4_use_hacienda As Boolean = False
    Public p4_chose_settler As Boolean = False
    Public p4_chose_trader As Boolean = False
    Public p4_manned_small_market As Boolean = False
    Public p4_manned_large_market As Boolean = False
    Public p4_num_indigo_plants As Integer = 0
    Public p4_num_sugar_plants As Integer = 0
    Public p4_num_tobacco_plants As Integer = 0
    Public p4_num_coffee_plants As Integer = 0
    Public p4_manned_office As Boolean = False

    Public p5_chose_quarry As Boolean = False
    Public p5_chose_corn As Boolean = False
    Public p5_chose_random As Boolean = False
    Public p5_manned_construction_hut As Boolean = False
    Public p5_manned_hospice As Boolean = False
    Public p5_manned_hacienda As Boolean = False
    Public p5_use_hacienda As Boolean = False
    Public p5_chose_settler As Boolean = False
    Public p5_chose_trader As Boolean = False
    Public p5_manned_small_market As Boolean = False
    Public p5_manned_large_market As Boolean = False
    Public p5_num_indigo_plants As Integer = 0
    Public p5_num_sugar_plants As Integer = 0
    Public p5_num_tobacco_plants As Integer = 0
    Public p5_num_coffee_plants As Integer = 0
    Public p5_manned_office As Boolean = False

    ''' <summary>
    ''' Like the winner and tie fields, this starts as the literal text "null" rather than Nothing.
    ''' </summary>
    Public previous_role As String = "null"
    Public indigo_available As Boolean = False
    ''' <summary>
    ''' Each *_available_slot, plantation_slot and building_slot starts at 99, the same value that
    ''' sits at index 2 of each ship array.
    ''' </summary>
    Public indigo_available_slot As Integer = 99
    Public sugar_available As Boolean = False
    Public sugar_available_slot As Integer = 99
    Public corn_available As Boolean = False
    Public corn_available_slot As Integer = 99
    Public tobacco_available As Boolean = False
    Public tobacco_available_slot As Integer = 99
    Public coffee_available As Boolean = False
    Public coffee_available_slot As Integer = 99
    Public quarry_available As Boolean = False
    Public plantation_slot As Integer = 99
    Public building_slot As Integer = 99
    Public buyable As Boolean = False
    Public discount1 As Integer = 0
    Public discount2 As Integer = 0
    Public build_final_cost As Integer = 0
    Public build_available_slot As Integer = 0
    Public build_cost As Integer = 0
    Public build_number As Integer = 0
    ''' <summary>
    ''' Starts at 999, not the 99 used by the slot fields above.
    ''' </summary>
    Public best_storage_type As Integer = 999
    Public best_storage_qty As Integer = 0
    Public current_best_score As Integer = 0
    Public large_build_spot As Integer = 0
    Public room_to_build_large As Boolean = False
    Public afford_large As Boolean = False
    Public slots_to_store As Integer = 0
    Public done_dumping As Boolean = False
    Public stored_indigo As Boolean = False
    Public stored_sugar As Boolean = False
    Public stored_corn As Boolean = False
    Public stored_tobacco As Boolean = False
    Public stored_coffee As Boolean = False

    ''' <summary>
    ''' Named after the same eight phases as the *_round flags above, and all False at start.
    ''' </summary>
    Public dont_choose_settler As Boolean = False
    Public dont_choose_mayor As Boolean = False
    Public dont_choose_builder As Boolean = False
    Public dont_choose_craftsman As Boolean = False
    Public dont_choose_trader As Boolean = False
    Public dont_choose_captain As Boolean = False
    Public dont_choose_prospector1 As Boolean = False
    Public dont_choose_prospector2 As Boolean = False
    Public need_to_choose_random As Boolean = False
    Public free_buildings_available As Boolean = False
    Public turn_number As Integer = 0

    ''' <summary>
    ''' Twenty counters, one per good for each of shipa, shipb, shipc and wharf, all 0 at start.
    ''' </summary>
    Public indigo_points_shipa As Integer = 0
    Public indigo_points_shipb As Integer = 0
    Public indigo_points_shipc As Integer = 0
    Public indigo_points_wharf As Integer = 0
    Public sugar_points_shipa As Integer = 0
    Public sugar_points_shipb As Integer = 0
    Public sugar_points_shipc As Integer = 0
    Public sugar_points_wharf As Integer = 0
    Public corn_points_shipa As Integer = 0
    Public corn_points_shipb As Integer = 0
    Public corn_points_shipc As Integer = 0
    Public corn_points_wharf As Integer = 0
    Public tobacco_points_shipa As Integer = 0
    Public tobacco_points_shipb As Integer = 0
    Public tobacco_points_shipc As Integer = 0
    Public tobacco_points_wharf As Integer = 0
    Public coffee_points_shipa As Integer = 0
    Public coffee_points_shipb As Integer = 0
    Public coffee_points_shipc As Integer = 0
    Public coffee_points_wharf As Integer = 0

    Public shipa_empty As Boolean = False
    Public shipb_empty As Boolean = False
    Public shipc_empty As Boolean = False

    ''' <summary>
    ''' These match flags cover four goods, indigo, sugar, tobacco and coffee; there is no corn flag
    ''' here.
    ''' </summary>
    Public found_indigo_match As Boolean = False
    Public found_sugar_match As Boolean = False
    Public found_tobacco_match As Boolean = False
    Public found_coffee_match As Boolean = False

    ''' <summary>
    ''' Starts True, like first_round.
    ''' </summary>
    Public very_first_turn As Boolean = True


End Class
