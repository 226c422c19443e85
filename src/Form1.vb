Option Explicit On 

Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


    ''' <summary>
    ''' WithEvents fields rewire any Handles-clause handlers whenever they are reassigned. The old
    ''' control loses its handlers, and the new one gains them.
    ''' </summary>
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents num_quarry_bank_label As System.Windows.Forms.Label
    Friend WithEvents gold_label As System.Windows.Forms.Label
    Friend WithEvents settler_bonus_label As System.Windows.Forms.Label
    Friend WithEvents mayor_bonus_label As System.Windows.Forms.Label
    Friend WithEvents builder_bonus_label As System.Windows.Forms.Label
    Friend WithEvents craftsman_bonus_label As System.Windows.Forms.Label
    Friend WithEvents captain_bonus_label As System.Windows.Forms.Label
    Friend WithEvents pros1_bonus_label As System.Windows.Forms.Label
    Friend WithEvents trader_bonus_label As System.Windows.Forms.Label
    Friend WithEvents role_prospector2_pic As System.Windows.Forms.PictureBox
    Friend WithEvents pros2_bonus_label As System.Windows.Forms.Label
    Friend WithEvents governor_pic As System.Windows.Forms.PictureBox
    Friend WithEvents plantation_available_slot6 As System.Windows.Forms.PictureBox
    Friend WithEvents plantation_available_slot5 As System.Windows.Forms.PictureBox
    Friend WithEvents plantation_available_slot2 As System.Windows.Forms.PictureBox
    Friend WithEvents plantation_available_slot4 As System.Windows.Forms.PictureBox
    Friend WithEvents plantation_available_slot1 As System.Windows.Forms.PictureBox
    Friend WithEvents plantation_available_slot3 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p1_slot1 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p1_slot2 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p1_slot3 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p1_slot6 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p1_slot5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents plant_p1_slot4 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p1_slot9 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p1_slot8 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p1_slot7 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p1_slot11 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p1_slot10 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p1_slot12 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tradehouse_slot4 As System.Windows.Forms.PictureBox
    Friend WithEvents tradehouse_slot3 As System.Windows.Forms.PictureBox
    Friend WithEvents tradehouse_slot2 As System.Windows.Forms.PictureBox
    Friend WithEvents tradehouse_slot1 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot1 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot2 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot3 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot6 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot5 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot4 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot9 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot8 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot7 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot12 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot11 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot10 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot13 As System.Windows.Forms.PictureBox
    Friend WithEvents next_turn_button As System.Windows.Forms.Button
    Friend WithEvents role_builder_pic As System.Windows.Forms.PictureBox
    Friend WithEvents role_craftsman_pic As System.Windows.Forms.PictureBox
    Friend WithEvents role_prospector1_pic As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot19 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents build_p1_slot17 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot15 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot14 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot16 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot18 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p1_slot20 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents shipc_pic As System.Windows.Forms.PictureBox
    Friend WithEvents shipb_pic As System.Windows.Forms.PictureBox
    Friend WithEvents shipa_pic As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents wharf_pic As System.Windows.Forms.PictureBox
    Friend WithEvents vpremain_label As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents done_trading_button As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents vp_chips_label As System.Windows.Forms.Label
    Friend WithEvents vp_total_label As System.Windows.Forms.Label
    Friend WithEvents idle_colonists_label As System.Windows.Forms.Label
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents num_coffee_label As System.Windows.Forms.Label
    Friend WithEvents done_choosing_craftsman_button As System.Windows.Forms.Button
    Friend WithEvents num_tobacco_label As System.Windows.Forms.Label
    Friend WithEvents num_corn_label As System.Windows.Forms.Label
    Friend WithEvents shipa_slot6 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents num_sugar_label As System.Windows.Forms.Label
    Friend WithEvents num_indigo_label As System.Windows.Forms.Label
    Friend WithEvents shipa_slot5 As System.Windows.Forms.PictureBox
    Friend WithEvents prnondistext As System.Windows.Forms.Label
    Friend WithEvents role_settler_pic As System.Windows.Forms.PictureBox
    Friend WithEvents prcoverbox As System.Windows.Forms.PictureBox
    Friend WithEvents shipc_slot1 As System.Windows.Forms.PictureBox
    Friend WithEvents shipc_slot2 As System.Windows.Forms.PictureBox
    Friend WithEvents shipc_slot3 As System.Windows.Forms.PictureBox
    Friend WithEvents menu_view As System.Windows.Forms.MenuItem
    Friend WithEvents auto_captain_button As System.Windows.Forms.Button
    Friend WithEvents shipc_slot4 As System.Windows.Forms.PictureBox
    Friend WithEvents shipc_slot5 As System.Windows.Forms.PictureBox
    Friend WithEvents role_mayor_pic As System.Windows.Forms.PictureBox
    Friend WithEvents shipa_slot4 As System.Windows.Forms.PictureBox
    Friend WithEvents role_trader_pic As System.Windows.Forms.PictureBox
    Friend WithEvents start_game_button As System.Windows.Forms.Button
    Friend WithEvents role_captain_pic As System.Windows.Forms.PictureBox
    Friend WithEvents menu_help_about As System.Windows.Forms.MenuItem
    Friend WithEvents shipa_slot3 As System.Windows.Forms.PictureBox
    Friend WithEvents colonist_ship_pic As System.Windows.Forms.PictureBox
    Friend WithEvents num_colonist_ship_label As System.Windows.Forms.Label
    Friend WithEvents player_board_pic As System.Windows.Forms.PictureBox
    Friend WithEvents shipa_slot2 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents shipa_slot1 As System.Windows.Forms.PictureBox
    Friend WithEvents num_colonist_bank_label As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents menu_help_rules As System.Windows.Forms.MenuItem
    Friend WithEvents num_coffee_bank_label As System.Windows.Forms.Label
    Friend WithEvents shipb_slot7 As System.Windows.Forms.PictureBox
    Friend WithEvents num_tobacco_bank_label As System.Windows.Forms.Label
    Friend WithEvents num_corn_bank_label As System.Windows.Forms.Label
    Friend WithEvents menu_help As System.Windows.Forms.MenuItem
    Friend WithEvents shipb_slot6 As System.Windows.Forms.PictureBox
    Friend WithEvents num_sugar_bank_label As System.Windows.Forms.Label
    Friend WithEvents num_indigo_bank_label As System.Windows.Forms.Label
    Friend WithEvents shipb_slot5 As System.Windows.Forms.PictureBox
    Friend WithEvents shipc_slot6 As System.Windows.Forms.PictureBox
    Friend WithEvents menu_game_exit As System.Windows.Forms.MenuItem
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents nondis_button As System.Windows.Forms.Button
    Friend WithEvents shipb_slot4 As System.Windows.Forms.PictureBox
    Friend WithEvents shipc_slot7 As System.Windows.Forms.PictureBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents shipb_slot3 As System.Windows.Forms.PictureBox
    Friend WithEvents shipc_slot8 As System.Windows.Forms.PictureBox
    Friend WithEvents menu_game As System.Windows.Forms.MenuItem
    Friend WithEvents shipb_slot1 As System.Windows.Forms.PictureBox
    Friend WithEvents shipb_slot2 As System.Windows.Forms.PictureBox
    Friend WithEvents menu_game_new As System.Windows.Forms.MenuItem
    Friend WithEvents nondis_label As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Private components As System.ComponentModel.IContainer

#End Region

#Region "All defined variables"

    'Dummy forms for allocated confirmation and info forms

    'Need a bank array for the stack of tiles to choose
    Public DiscardedTilesPutIntoTileBag As Boolean

    'Arrays for goods

    'Full player storage arrays

    'Goods made this turn

    'Goods made due to captain's ability in cargo ships

    'Gold for each player

    'Victory points chips and victory points on buildings

    'Total score for the end of game stats

    'Ship stuff

    'Flags that determine status through game cycle

    'Temporary counters
    ''' <summary>
    ''' String fields start as Nothing, not an empty string. Member calls such as Length throw until
    ''' a value is assigned.
    ''' </summary>
    Public tempstring, tempstring2 As String                   'random string holder

    'Current player string
    ''' <summary>
    ''' Both strings start as Nothing, so display code must assign them before showing them.
    ''' </summary>
    Public current_player_string, current_role_chooser_string As String      'word that shows player status in current segment (e.g. "trade", "pass", etc)
    Public current_governor_string, p1_name, p2_name, p3_name, p4_name, p5_name As String 'word that shows governor name

    'Other player status arrays

    'Flags only used in captain round

    'We need roles being played makes sure we do the tasks belonging to the role we're processing

    'Other important variables

    'Flags for when players choose certain buildings

    'Variables used in the market sequence for selling
    Public build_name As String

    'Building point scoring, storage scoring, variables for end of game score & where, shipping points
    Public guild_hall_score, residence_score, fortress_score, customs_house_score, city_hall_score As Integer   'variables for end game score
    Public best_building_num As Integer
    Public best_shipping_method As String

    'Settler round variables#####################################################
    Public role_choice As String                       'lets us know which choice of role was selected

    'End of game summary stats variables#########################################

    'End of role and select empty ship variables################################
    ''' <summary>
    ''' This holds a ship's name as text, so it must match the text used wherever ships are
    ''' compared.
    ''' </summary>
    Public biggest_empty_ship As String

#End Region


End Class
