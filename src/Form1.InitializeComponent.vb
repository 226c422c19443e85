Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.menu_game = New System.Windows.Forms.MenuItem()
        Me.menu_game_new = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.menu_game_exit = New System.Windows.Forms.MenuItem()
        Me.menu_view = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.menu_help = New System.Windows.Forms.MenuItem()
        Me.menu_help_rules = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.menu_help_about = New System.Windows.Forms.MenuItem()
        Me.player_board_pic = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.vp_chips_label = New System.Windows.Forms.Label()
        Me.vp_total_label = New System.Windows.Forms.Label()
        Me.idle_colonists_label = New System.Windows.Forms.Label()
        Me.num_coffee_label = New System.Windows.Forms.Label()
        Me.num_tobacco_label = New System.Windows.Forms.Label()
        Me.num_corn_label = New System.Windows.Forms.Label()
        Me.num_sugar_label = New System.Windows.Forms.Label()
        Me.num_indigo_label = New System.Windows.Forms.Label()
        Me.num_coffee_bank_label = New System.Windows.Forms.Label()
        Me.num_tobacco_bank_label = New System.Windows.Forms.Label()
        Me.num_corn_bank_label = New System.Windows.Forms.Label()
        Me.num_sugar_bank_label = New System.Windows.Forms.Label()
        Me.num_indigo_bank_label = New System.Windows.Forms.Label()
        Me.plantation_available_slot6 = New System.Windows.Forms.PictureBox()
        Me.plantation_available_slot5 = New System.Windows.Forms.PictureBox()
        Me.plantation_available_slot2 = New System.Windows.Forms.PictureBox()
        Me.plantation_available_slot4 = New System.Windows.Forms.PictureBox()
        Me.plantation_available_slot1 = New System.Windows.Forms.PictureBox()
        Me.tradehouse_slot4 = New System.Windows.Forms.PictureBox()
        Me.tradehouse_slot3 = New System.Windows.Forms.PictureBox()
        Me.tradehouse_slot2 = New System.Windows.Forms.PictureBox()
        Me.tradehouse_slot1 = New System.Windows.Forms.PictureBox()
        Me.plantation_available_slot3 = New System.Windows.Forms.PictureBox()
        Me.role_settler_pic = New System.Windows.Forms.PictureBox()
        Me.role_mayor_pic = New System.Windows.Forms.PictureBox()
        Me.role_builder_pic = New System.Windows.Forms.PictureBox()
        Me.role_craftsman_pic = New System.Windows.Forms.PictureBox()
        Me.role_trader_pic = New System.Windows.Forms.PictureBox()
        Me.role_captain_pic = New System.Windows.Forms.PictureBox()
        Me.role_prospector1_pic = New System.Windows.Forms.PictureBox()
        Me.colonist_ship_pic = New System.Windows.Forms.PictureBox()
        Me.num_colonist_ship_label = New System.Windows.Forms.Label()
        Me.role_prospector2_pic = New System.Windows.Forms.PictureBox()
        Me.num_colonist_bank_label = New System.Windows.Forms.Label()
        Me.num_quarry_bank_label = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gold_label = New System.Windows.Forms.Label()
        Me.settler_bonus_label = New System.Windows.Forms.Label()
        Me.mayor_bonus_label = New System.Windows.Forms.Label()
        Me.builder_bonus_label = New System.Windows.Forms.Label()
        Me.craftsman_bonus_label = New System.Windows.Forms.Label()
        Me.trader_bonus_label = New System.Windows.Forms.Label()
        Me.captain_bonus_label = New System.Windows.Forms.Label()
        Me.pros1_bonus_label = New System.Windows.Forms.Label()
        Me.pros2_bonus_label = New System.Windows.Forms.Label()
        Me.governor_pic = New System.Windows.Forms.PictureBox()
        Me.plant_p1_slot1 = New System.Windows.Forms.PictureBox()
        Me.plant_p1_slot2 = New System.Windows.Forms.PictureBox()
        Me.plant_p1_slot3 = New System.Windows.Forms.PictureBox()
        Me.plant_p1_slot6 = New System.Windows.Forms.PictureBox()
        Me.plant_p1_slot5 = New System.Windows.Forms.PictureBox()
        Me.plant_p1_slot4 = New System.Windows.Forms.PictureBox()
        Me.plant_p1_slot9 = New System.Windows.Forms.PictureBox()
        Me.plant_p1_slot8 = New System.Windows.Forms.PictureBox()
        Me.plant_p1_slot7 = New System.Windows.Forms.PictureBox()
        Me.plant_p1_slot11 = New System.Windows.Forms.PictureBox()
        Me.plant_p1_slot10 = New System.Windows.Forms.PictureBox()
        Me.plant_p1_slot12 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.build_p1_slot1 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot2 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot3 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot6 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot5 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot4 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot9 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot8 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot7 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot12 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot11 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot10 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot19 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot17 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot15 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot13 = New System.Windows.Forms.PictureBox()
        Me.next_turn_button = New System.Windows.Forms.Button()
        Me.build_p1_slot14 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot16 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot18 = New System.Windows.Forms.PictureBox()
        Me.build_p1_slot20 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.shipc_slot8 = New System.Windows.Forms.PictureBox()
        Me.shipc_slot7 = New System.Windows.Forms.PictureBox()
        Me.shipc_slot6 = New System.Windows.Forms.PictureBox()
        Me.shipc_slot5 = New System.Windows.Forms.PictureBox()
        Me.shipc_slot4 = New System.Windows.Forms.PictureBox()
        Me.shipc_slot3 = New System.Windows.Forms.PictureBox()
        Me.shipc_slot2 = New System.Windows.Forms.PictureBox()
        Me.shipc_slot1 = New System.Windows.Forms.PictureBox()
        Me.shipb_slot7 = New System.Windows.Forms.PictureBox()
        Me.shipb_slot6 = New System.Windows.Forms.PictureBox()
        Me.shipb_slot5 = New System.Windows.Forms.PictureBox()
        Me.shipb_slot4 = New System.Windows.Forms.PictureBox()
        Me.shipb_slot3 = New System.Windows.Forms.PictureBox()
        Me.shipb_slot2 = New System.Windows.Forms.PictureBox()
        Me.shipb_slot1 = New System.Windows.Forms.PictureBox()
        Me.shipa_slot6 = New System.Windows.Forms.PictureBox()
        Me.shipa_slot5 = New System.Windows.Forms.PictureBox()
        Me.shipa_slot4 = New System.Windows.Forms.PictureBox()
        Me.shipa_slot3 = New System.Windows.Forms.PictureBox()
        Me.shipa_slot2 = New System.Windows.Forms.PictureBox()
        Me.shipa_slot1 = New System.Windows.Forms.PictureBox()
        Me.shipc_pic = New System.Windows.Forms.PictureBox()
        Me.shipb_pic = New System.Windows.Forms.PictureBox()
        Me.shipa_pic = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.wharf_pic = New System.Windows.Forms.PictureBox()
        Me.vpremain_label = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.done_trading_button = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.done_choosing_craftsman_button = New System.Windows.Forms.Button()
        Me.start_game_button = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.nondis_label = New System.Windows.Forms.Label()
        Me.nondis_button = New System.Windows.Forms.Button()
        Me.auto_captain_button = New System.Windows.Forms.Button()
        Me.prcoverbox = New System.Windows.Forms.PictureBox()
        Me.prnondistext = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menu_game, Me.menu_view, Me.menu_help})
        '
        'menu_game
        '
        Me.menu_game.Enabled = False
        Me.menu_game.Index = 0
        Me.menu_game.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menu_game_new, Me.MenuItem3, Me.MenuItem2, Me.menu_game_exit})
        Me.menu_game.Text = "&Game"
        '
        'menu_game_new
        '
        Me.menu_game_new.Index = 0
        Me.menu_game_new.Text = "&New"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "&Setup"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.Text = "-"
        '
        'menu_game_exit
        '
        Me.menu_game_exit.Index = 3
        Me.menu_game_exit.Text = "E&xit"
        '
        'menu_view
        '
        Me.menu_view.Enabled = False
        Me.menu_view.Index = 1
        Me.menu_view.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem4, Me.MenuItem5, Me.MenuItem6, Me.MenuItem7, Me.MenuItem8})
        Me.menu_view.Text = "&View"
        '
        'MenuItem4
        '
        Me.MenuItem4.Enabled = False
        Me.MenuItem4.Index = 0
        Me.MenuItem4.Text = "Player &2"
        '
        'MenuItem5
        '
        Me.MenuItem5.Enabled = False
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "Player &3"
        '
        'MenuItem6
        '
        Me.MenuItem6.Enabled = False
        Me.MenuItem6.Index = 2
        Me.MenuItem6.Text = "Player &4"
        '
        'MenuItem7
        '
        Me.MenuItem7.Enabled = False
        Me.MenuItem7.Index = 3
        Me.MenuItem7.Text = "Player &5"
        '
        'MenuItem8
        '
        Me.MenuItem8.Enabled = False
        Me.MenuItem8.Index = 4
        Me.MenuItem8.Text = "Buildings"
        '
        'menu_help
        '
        Me.menu_help.Enabled = False
        Me.menu_help.Index = 2
        Me.menu_help.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menu_help_rules, Me.MenuItem1, Me.menu_help_about})
        Me.menu_help.Text = "&Help"
        '
        'menu_help_rules
        '
        Me.menu_help_rules.Index = 0
        Me.menu_help_rules.Text = "&Rules"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'menu_help_about
        '
        Me.menu_help_about.Index = 2
        Me.menu_help_about.Text = "&About Puerto Rico"
        '
        'player_board_pic
        '
        Me.player_board_pic.Cursor = System.Windows.Forms.Cursors.No
        Me.player_board_pic.Image = CType(resources.GetObject("player_board_pic.Image"), System.Drawing.Image)
        Me.player_board_pic.Location = New System.Drawing.Point(-12, -12)
        Me.player_board_pic.Name = "player_board_pic"
        Me.player_board_pic.Size = New System.Drawing.Size(824, 624)
        Me.player_board_pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.player_board_pic.TabIndex = 1
        Me.player_board_pic.TabStop = False
        '
        'Label5
        '
        Me.Label5.Cursor = System.Windows.Forms.Cursors.No
        Me.Label5.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 568)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 16)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "VP Total"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Cursor = System.Windows.Forms.Cursors.No
        Me.Label4.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 496)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "VP Chips"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'vp_chips_label
        '
        Me.vp_chips_label.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.vp_chips_label.Cursor = System.Windows.Forms.Cursors.No
        Me.vp_chips_label.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vp_chips_label.Location = New System.Drawing.Point(24, 464)
        Me.vp_chips_label.Name = "vp_chips_label"
        Me.vp_chips_label.Size = New System.Drawing.Size(36, 32)
        Me.vp_chips_label.TabIndex = 21
        Me.vp_chips_label.Text = "0"
        Me.vp_chips_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'vp_total_label
        '
        Me.vp_total_label.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.vp_total_label.Cursor = System.Windows.Forms.Cursors.No
        Me.vp_total_label.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vp_total_label.Location = New System.Drawing.Point(24, 536)
        Me.vp_total_label.Name = "vp_total_label"
        Me.vp_total_label.Size = New System.Drawing.Size(36, 32)
        Me.vp_total_label.TabIndex = 20
        Me.vp_total_label.Text = "0"
        Me.vp_total_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'idle_colonists_label
        '
        Me.idle_colonists_label.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.idle_colonists_label.Cursor = System.Windows.Forms.Cursors.No
        Me.idle_colonists_label.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.idle_colonists_label.Location = New System.Drawing.Point(40, 272)
        Me.idle_colonists_label.Name = "idle_colonists_label"
        Me.idle_colonists_label.Size = New System.Drawing.Size(36, 32)
        Me.idle_colonists_label.TabIndex = 19
        Me.idle_colonists_label.Text = "0"
        Me.idle_colonists_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'num_coffee_label
        '
        Me.num_coffee_label.BackColor = System.Drawing.Color.SaddleBrown
        Me.num_coffee_label.Cursor = System.Windows.Forms.Cursors.No
        Me.num_coffee_label.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_coffee_label.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.num_coffee_label.Location = New System.Drawing.Point(392, 256)
        Me.num_coffee_label.Name = "num_coffee_label"
        Me.num_coffee_label.Size = New System.Drawing.Size(36, 32)
        Me.num_coffee_label.TabIndex = 28
        Me.num_coffee_label.Text = "0"
        Me.num_coffee_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'num_tobacco_label
        '
        Me.num_tobacco_label.BackColor = System.Drawing.Color.Goldenrod
        Me.num_tobacco_label.Cursor = System.Windows.Forms.Cursors.No
        Me.num_tobacco_label.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_tobacco_label.Location = New System.Drawing.Point(336, 256)
        Me.num_tobacco_label.Name = "num_tobacco_label"
        Me.num_tobacco_label.Size = New System.Drawing.Size(36, 32)
        Me.num_tobacco_label.TabIndex = 27
        Me.num_tobacco_label.Text = "0"
        Me.num_tobacco_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'num_corn_label
        '
        Me.num_corn_label.BackColor = System.Drawing.Color.Yellow
        Me.num_corn_label.Cursor = System.Windows.Forms.Cursors.No
        Me.num_corn_label.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_corn_label.Location = New System.Drawing.Point(280, 256)
        Me.num_corn_label.Name = "num_corn_label"
        Me.num_corn_label.Size = New System.Drawing.Size(36, 32)
        Me.num_corn_label.TabIndex = 26
        Me.num_corn_label.Text = "0"
        Me.num_corn_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'num_sugar_label
        '
        Me.num_sugar_label.BackColor = System.Drawing.Color.White
        Me.num_sugar_label.Cursor = System.Windows.Forms.Cursors.No
        Me.num_sugar_label.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_sugar_label.Location = New System.Drawing.Point(224, 256)
        Me.num_sugar_label.Name = "num_sugar_label"
        Me.num_sugar_label.Size = New System.Drawing.Size(36, 32)
        Me.num_sugar_label.TabIndex = 25
        Me.num_sugar_label.Text = "0"
        Me.num_sugar_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'num_indigo_label
        '
        Me.num_indigo_label.BackColor = System.Drawing.Color.Blue
        Me.num_indigo_label.Cursor = System.Windows.Forms.Cursors.No
        Me.num_indigo_label.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_indigo_label.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.num_indigo_label.Location = New System.Drawing.Point(168, 256)
        Me.num_indigo_label.Name = "num_indigo_label"
        Me.num_indigo_label.Size = New System.Drawing.Size(36, 32)
        Me.num_indigo_label.TabIndex = 24
        Me.num_indigo_label.Text = "0"
        Me.num_indigo_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'num_coffee_bank_label
        '
        Me.num_coffee_bank_label.BackColor = System.Drawing.Color.SaddleBrown
        Me.num_coffee_bank_label.Cursor = System.Windows.Forms.Cursors.No
        Me.num_coffee_bank_label.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_coffee_bank_label.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.num_coffee_bank_label.Location = New System.Drawing.Point(728, 464)
        Me.num_coffee_bank_label.Name = "num_coffee_bank_label"
        Me.num_coffee_bank_label.Size = New System.Drawing.Size(36, 32)
        Me.num_coffee_bank_label.TabIndex = 48
        Me.num_coffee_bank_label.Text = "9"
        Me.num_coffee_bank_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'num_tobacco_bank_label
        '
        Me.num_tobacco_bank_label.BackColor = System.Drawing.Color.Goldenrod
        Me.num_tobacco_bank_label.Cursor = System.Windows.Forms.Cursors.No
        Me.num_tobacco_bank_label.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_tobacco_bank_label.Location = New System.Drawing.Point(728, 416)
        Me.num_tobacco_bank_label.Name = "num_tobacco_bank_label"
        Me.num_tobacco_bank_label.Size = New System.Drawing.Size(36, 32)
        Me.num_tobacco_bank_label.TabIndex = 47
        Me.num_tobacco_bank_label.Text = "9"
        Me.num_tobacco_bank_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'num_corn_bank_label
        '
        Me.num_corn_bank_label.BackColor = System.Drawing.Color.Yellow
        Me.num_corn_bank_label.Cursor = System.Windows.Forms.Cursors.No
        Me.num_corn_bank_label.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_corn_bank_label.Location = New System.Drawing.Point(728, 368)
        Me.num_corn_bank_label.Name = "num_corn_bank_label"
        Me.num_corn_bank_label.Size = New System.Drawing.Size(36, 32)
        Me.num_corn_bank_label.TabIndex = 46
        Me.num_corn_bank_label.Text = "10"
        Me.num_corn_bank_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'num_sugar_bank_label
        '
        Me.num_sugar_bank_label.BackColor = System.Drawing.Color.White
        Me.num_sugar_bank_label.Cursor = System.Windows.Forms.Cursors.No
        Me.num_sugar_bank_label.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_sugar_bank_label.Location = New System.Drawing.Point(728, 320)
        Me.num_sugar_bank_label.Name = "num_sugar_bank_label"
        Me.num_sugar_bank_label.Size = New System.Drawing.Size(36, 32)
        Me.num_sugar_bank_label.TabIndex = 45
        Me.num_sugar_bank_label.Text = "11"
        Me.num_sugar_bank_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'num_indigo_bank_label
        '
        Me.num_indigo_bank_label.BackColor = System.Drawing.Color.Blue
        Me.num_indigo_bank_label.Cursor = System.Windows.Forms.Cursors.No
        Me.num_indigo_bank_label.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_indigo_bank_label.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.num_indigo_bank_label.Location = New System.Drawing.Point(728, 272)
        Me.num_indigo_bank_label.Name = "num_indigo_bank_label"
        Me.num_indigo_bank_label.Size = New System.Drawing.Size(36, 32)
        Me.num_indigo_bank_label.TabIndex = 44
        Me.num_indigo_bank_label.Text = "11"
        Me.num_indigo_bank_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'plantation_available_slot6
        '
        Me.plantation_available_slot6.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plantation_available_slot6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plantation_available_slot6.Cursor = System.Windows.Forms.Cursors.No
        Me.plantation_available_slot6.Location = New System.Drawing.Point(648, 344)
        Me.plantation_available_slot6.Name = "plantation_available_slot6"
        Me.plantation_available_slot6.Size = New System.Drawing.Size(52, 56)
        Me.plantation_available_slot6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plantation_available_slot6.TabIndex = 43
        Me.plantation_available_slot6.TabStop = False
        Me.plantation_available_slot6.Visible = False
        '
        'plantation_available_slot5
        '
        Me.plantation_available_slot5.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plantation_available_slot5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plantation_available_slot5.Cursor = System.Windows.Forms.Cursors.No
        Me.plantation_available_slot5.Location = New System.Drawing.Point(592, 344)
        Me.plantation_available_slot5.Name = "plantation_available_slot5"
        Me.plantation_available_slot5.Size = New System.Drawing.Size(52, 56)
        Me.plantation_available_slot5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plantation_available_slot5.TabIndex = 42
        Me.plantation_available_slot5.TabStop = False
        Me.plantation_available_slot5.Visible = False
        '
        'plantation_available_slot2
        '
        Me.plantation_available_slot2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plantation_available_slot2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plantation_available_slot2.Cursor = System.Windows.Forms.Cursors.No
        Me.plantation_available_slot2.Location = New System.Drawing.Point(648, 472)
        Me.plantation_available_slot2.Name = "plantation_available_slot2"
        Me.plantation_available_slot2.Size = New System.Drawing.Size(52, 56)
        Me.plantation_available_slot2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plantation_available_slot2.TabIndex = 41
        Me.plantation_available_slot2.TabStop = False
        Me.plantation_available_slot2.Visible = False
        '
        'plantation_available_slot4
        '
        Me.plantation_available_slot4.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plantation_available_slot4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plantation_available_slot4.Cursor = System.Windows.Forms.Cursors.No
        Me.plantation_available_slot4.Location = New System.Drawing.Point(648, 408)
        Me.plantation_available_slot4.Name = "plantation_available_slot4"
        Me.plantation_available_slot4.Size = New System.Drawing.Size(52, 56)
        Me.plantation_available_slot4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plantation_available_slot4.TabIndex = 40
        Me.plantation_available_slot4.TabStop = False
        Me.plantation_available_slot4.Visible = False
        '
        'plantation_available_slot1
        '
        Me.plantation_available_slot1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plantation_available_slot1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plantation_available_slot1.Cursor = System.Windows.Forms.Cursors.No
        Me.plantation_available_slot1.Location = New System.Drawing.Point(592, 472)
        Me.plantation_available_slot1.Name = "plantation_available_slot1"
        Me.plantation_available_slot1.Size = New System.Drawing.Size(52, 56)
        Me.plantation_available_slot1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plantation_available_slot1.TabIndex = 39
        Me.plantation_available_slot1.TabStop = False
        Me.plantation_available_slot1.Visible = False
        '
        'tradehouse_slot4
        '
        Me.tradehouse_slot4.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.tradehouse_slot4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tradehouse_slot4.Cursor = System.Windows.Forms.Cursors.No
        Me.tradehouse_slot4.Location = New System.Drawing.Point(652, 278)
        Me.tradehouse_slot4.Name = "tradehouse_slot4"
        Me.tradehouse_slot4.Size = New System.Drawing.Size(32, 32)
        Me.tradehouse_slot4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.tradehouse_slot4.TabIndex = 38
        Me.tradehouse_slot4.TabStop = False
        '
        'tradehouse_slot3
        '
        Me.tradehouse_slot3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.tradehouse_slot3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tradehouse_slot3.Cursor = System.Windows.Forms.Cursors.No
        Me.tradehouse_slot3.Location = New System.Drawing.Point(612, 278)
        Me.tradehouse_slot3.Name = "tradehouse_slot3"
        Me.tradehouse_slot3.Size = New System.Drawing.Size(32, 32)
        Me.tradehouse_slot3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.tradehouse_slot3.TabIndex = 37
        Me.tradehouse_slot3.TabStop = False
        '
        'tradehouse_slot2
        '
        Me.tradehouse_slot2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.tradehouse_slot2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tradehouse_slot2.Cursor = System.Windows.Forms.Cursors.No
        Me.tradehouse_slot2.Location = New System.Drawing.Point(652, 238)
        Me.tradehouse_slot2.Name = "tradehouse_slot2"
        Me.tradehouse_slot2.Size = New System.Drawing.Size(32, 32)
        Me.tradehouse_slot2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.tradehouse_slot2.TabIndex = 36
        Me.tradehouse_slot2.TabStop = False
        '
        'tradehouse_slot1
        '
        Me.tradehouse_slot1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.tradehouse_slot1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tradehouse_slot1.Cursor = System.Windows.Forms.Cursors.No
        Me.tradehouse_slot1.Location = New System.Drawing.Point(612, 238)
        Me.tradehouse_slot1.Name = "tradehouse_slot1"
        Me.tradehouse_slot1.Size = New System.Drawing.Size(32, 32)
        Me.tradehouse_slot1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.tradehouse_slot1.TabIndex = 35
        Me.tradehouse_slot1.TabStop = False
        '
        'plantation_available_slot3
        '
        Me.plantation_available_slot3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plantation_available_slot3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plantation_available_slot3.Cursor = System.Windows.Forms.Cursors.No
        Me.plantation_available_slot3.Location = New System.Drawing.Point(592, 408)
        Me.plantation_available_slot3.Name = "plantation_available_slot3"
        Me.plantation_available_slot3.Size = New System.Drawing.Size(52, 56)
        Me.plantation_available_slot3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plantation_available_slot3.TabIndex = 34
        Me.plantation_available_slot3.TabStop = False
        Me.plantation_available_slot3.Visible = False
        '
        'role_settler_pic
        '
        Me.role_settler_pic.Cursor = System.Windows.Forms.Cursors.Help
        Me.role_settler_pic.Image = CType(resources.GetObject("role_settler_pic.Image"), System.Drawing.Image)
        Me.role_settler_pic.Location = New System.Drawing.Point(520, 236)
        Me.role_settler_pic.Name = "role_settler_pic"
        Me.role_settler_pic.Size = New System.Drawing.Size(56, 48)
        Me.role_settler_pic.TabIndex = 49
        Me.role_settler_pic.TabStop = False
        '
        'role_mayor_pic
        '
        Me.role_mayor_pic.Cursor = System.Windows.Forms.Cursors.Help
        Me.role_mayor_pic.Image = CType(resources.GetObject("role_mayor_pic.Image"), System.Drawing.Image)
        Me.role_mayor_pic.Location = New System.Drawing.Point(520, 288)
        Me.role_mayor_pic.Name = "role_mayor_pic"
        Me.role_mayor_pic.Size = New System.Drawing.Size(60, 48)
        Me.role_mayor_pic.TabIndex = 50
        Me.role_mayor_pic.TabStop = False
        '
        'role_builder_pic
        '
        Me.role_builder_pic.Cursor = System.Windows.Forms.Cursors.Help
        Me.role_builder_pic.Image = CType(resources.GetObject("role_builder_pic.Image"), System.Drawing.Image)
        Me.role_builder_pic.Location = New System.Drawing.Point(524, 336)
        Me.role_builder_pic.Name = "role_builder_pic"
        Me.role_builder_pic.Size = New System.Drawing.Size(56, 40)
        Me.role_builder_pic.TabIndex = 51
        Me.role_builder_pic.TabStop = False
        '
        'role_craftsman_pic
        '
        Me.role_craftsman_pic.Cursor = System.Windows.Forms.Cursors.Help
        Me.role_craftsman_pic.Image = CType(resources.GetObject("role_craftsman_pic.Image"), System.Drawing.Image)
        Me.role_craftsman_pic.Location = New System.Drawing.Point(528, 384)
        Me.role_craftsman_pic.Name = "role_craftsman_pic"
        Me.role_craftsman_pic.Size = New System.Drawing.Size(48, 40)
        Me.role_craftsman_pic.TabIndex = 52
        Me.role_craftsman_pic.TabStop = False
        '
        'role_trader_pic
        '
        Me.role_trader_pic.Cursor = System.Windows.Forms.Cursors.Help
        Me.role_trader_pic.Image = CType(resources.GetObject("role_trader_pic.Image"), System.Drawing.Image)
        Me.role_trader_pic.Location = New System.Drawing.Point(528, 432)
        Me.role_trader_pic.Name = "role_trader_pic"
        Me.role_trader_pic.Size = New System.Drawing.Size(48, 40)
        Me.role_trader_pic.TabIndex = 53
        Me.role_trader_pic.TabStop = False
        '
        'role_captain_pic
        '
        Me.role_captain_pic.Cursor = System.Windows.Forms.Cursors.Help
        Me.role_captain_pic.Image = CType(resources.GetObject("role_captain_pic.Image"), System.Drawing.Image)
        Me.role_captain_pic.Location = New System.Drawing.Point(532, 476)
        Me.role_captain_pic.Name = "role_captain_pic"
        Me.role_captain_pic.Size = New System.Drawing.Size(48, 44)
        Me.role_captain_pic.TabIndex = 54
        Me.role_captain_pic.TabStop = False
        '
        'role_prospector1_pic
        '
        Me.role_prospector1_pic.Cursor = System.Windows.Forms.Cursors.Help
        Me.role_prospector1_pic.Image = CType(resources.GetObject("role_prospector1_pic.Image"), System.Drawing.Image)
        Me.role_prospector1_pic.Location = New System.Drawing.Point(532, 524)
        Me.role_prospector1_pic.Name = "role_prospector1_pic"
        Me.role_prospector1_pic.Size = New System.Drawing.Size(40, 40)
        Me.role_prospector1_pic.TabIndex = 55
        Me.role_prospector1_pic.TabStop = False
        '
        'colonist_ship_pic
        '
        Me.colonist_ship_pic.Cursor = System.Windows.Forms.Cursors.Help
        Me.colonist_ship_pic.Image = CType(resources.GetObject("colonist_ship_pic.Image"), System.Drawing.Image)
        Me.colonist_ship_pic.Location = New System.Drawing.Point(696, 20)
        Me.colonist_ship_pic.Name = "colonist_ship_pic"
        Me.colonist_ship_pic.Size = New System.Drawing.Size(100, 68)
        Me.colonist_ship_pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.colonist_ship_pic.TabIndex = 95
        Me.colonist_ship_pic.TabStop = False
        '
        'num_colonist_ship_label
        '
        Me.num_colonist_ship_label.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.num_colonist_ship_label.Cursor = System.Windows.Forms.Cursors.Help
        Me.num_colonist_ship_label.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_colonist_ship_label.Location = New System.Drawing.Point(732, 44)
        Me.num_colonist_ship_label.Name = "num_colonist_ship_label"
        Me.num_colonist_ship_label.Size = New System.Drawing.Size(36, 32)
        Me.num_colonist_ship_label.TabIndex = 96
        Me.num_colonist_ship_label.Text = "0"
        Me.num_colonist_ship_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'role_prospector2_pic
        '
        Me.role_prospector2_pic.Cursor = System.Windows.Forms.Cursors.Help
        Me.role_prospector2_pic.Image = CType(resources.GetObject("role_prospector2_pic.Image"), System.Drawing.Image)
        Me.role_prospector2_pic.Location = New System.Drawing.Point(584, 540)
        Me.role_prospector2_pic.Name = "role_prospector2_pic"
        Me.role_prospector2_pic.Size = New System.Drawing.Size(40, 40)
        Me.role_prospector2_pic.TabIndex = 97
        Me.role_prospector2_pic.TabStop = False
        '
        'num_colonist_bank_label
        '
        Me.num_colonist_bank_label.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.num_colonist_bank_label.Cursor = System.Windows.Forms.Cursors.Help
        Me.num_colonist_bank_label.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_colonist_bank_label.Location = New System.Drawing.Point(660, 20)
        Me.num_colonist_bank_label.Name = "num_colonist_bank_label"
        Me.num_colonist_bank_label.Size = New System.Drawing.Size(36, 32)
        Me.num_colonist_bank_label.TabIndex = 98
        Me.num_colonist_bank_label.Text = "0"
        Me.num_colonist_bank_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'num_quarry_bank_label
        '
        Me.num_quarry_bank_label.BackColor = System.Drawing.Color.Gray
        Me.num_quarry_bank_label.Cursor = System.Windows.Forms.Cursors.No
        Me.num_quarry_bank_label.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_quarry_bank_label.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.num_quarry_bank_label.Location = New System.Drawing.Point(728, 530)
        Me.num_quarry_bank_label.Name = "num_quarry_bank_label"
        Me.num_quarry_bank_label.Size = New System.Drawing.Size(36, 32)
        Me.num_quarry_bank_label.TabIndex = 99
        Me.num_quarry_bank_label.Text = "8"
        Me.num_quarry_bank_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Cursor = System.Windows.Forms.Cursors.No
        Me.Label1.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 416)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "Doubloons"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gold_label
        '
        Me.gold_label.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.gold_label.Cursor = System.Windows.Forms.Cursors.No
        Me.gold_label.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gold_label.Location = New System.Drawing.Point(24, 384)
        Me.gold_label.Name = "gold_label"
        Me.gold_label.Size = New System.Drawing.Size(36, 32)
        Me.gold_label.TabIndex = 100
        Me.gold_label.Text = "0"
        Me.gold_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'settler_bonus_label
        '
        Me.settler_bonus_label.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.settler_bonus_label.Cursor = System.Windows.Forms.Cursors.Help
        Me.settler_bonus_label.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.settler_bonus_label.Location = New System.Drawing.Point(484, 248)
        Me.settler_bonus_label.Name = "settler_bonus_label"
        Me.settler_bonus_label.Size = New System.Drawing.Size(36, 32)
        Me.settler_bonus_label.TabIndex = 102
        Me.settler_bonus_label.Text = "0"
        Me.settler_bonus_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mayor_bonus_label
        '
        Me.mayor_bonus_label.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.mayor_bonus_label.Cursor = System.Windows.Forms.Cursors.Help
        Me.mayor_bonus_label.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mayor_bonus_label.Location = New System.Drawing.Point(484, 296)
        Me.mayor_bonus_label.Name = "mayor_bonus_label"
        Me.mayor_bonus_label.Size = New System.Drawing.Size(36, 32)
        Me.mayor_bonus_label.TabIndex = 103
        Me.mayor_bonus_label.Text = "0"
        Me.mayor_bonus_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'builder_bonus_label
        '
        Me.builder_bonus_label.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.builder_bonus_label.Cursor = System.Windows.Forms.Cursors.Help
        Me.builder_bonus_label.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.builder_bonus_label.Location = New System.Drawing.Point(484, 344)
        Me.builder_bonus_label.Name = "builder_bonus_label"
        Me.builder_bonus_label.Size = New System.Drawing.Size(36, 32)
        Me.builder_bonus_label.TabIndex = 104
        Me.builder_bonus_label.Text = "0"
        Me.builder_bonus_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'craftsman_bonus_label
        '
        Me.craftsman_bonus_label.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.craftsman_bonus_label.Cursor = System.Windows.Forms.Cursors.Help
        Me.craftsman_bonus_label.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.craftsman_bonus_label.Location = New System.Drawing.Point(484, 388)
        Me.craftsman_bonus_label.Name = "craftsman_bonus_label"
        Me.craftsman_bonus_label.Size = New System.Drawing.Size(36, 32)
        Me.craftsman_bonus_label.TabIndex = 105
        Me.craftsman_bonus_label.Text = "0"
        Me.craftsman_bonus_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'trader_bonus_label
        '
        Me.trader_bonus_label.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.trader_bonus_label.Cursor = System.Windows.Forms.Cursors.Help
        Me.trader_bonus_label.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trader_bonus_label.Location = New System.Drawing.Point(484, 436)
        Me.trader_bonus_label.Name = "trader_bonus_label"
        Me.trader_bonus_label.Size = New System.Drawing.Size(36, 32)
        Me.trader_bonus_label.TabIndex = 106
        Me.trader_bonus_label.Text = "0"
        Me.trader_bonus_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'captain_bonus_label
        '
        Me.captain_bonus_label.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.captain_bonus_label.Cursor = System.Windows.Forms.Cursors.Help
        Me.captain_bonus_label.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.captain_bonus_label.Location = New System.Drawing.Point(484, 484)
        Me.captain_bonus_label.Name = "captain_bonus_label"
        Me.captain_bonus_label.Size = New System.Drawing.Size(36, 32)
        Me.captain_bonus_label.TabIndex = 107
        Me.captain_bonus_label.Text = "0"
        Me.captain_bonus_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pros1_bonus_label
        '
        Me.pros1_bonus_label.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.pros1_bonus_label.Cursor = System.Windows.Forms.Cursors.Help
        Me.pros1_bonus_label.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pros1_bonus_label.Location = New System.Drawing.Point(484, 528)
        Me.pros1_bonus_label.Name = "pros1_bonus_label"
        Me.pros1_bonus_label.Size = New System.Drawing.Size(36, 32)
        Me.pros1_bonus_label.TabIndex = 108
        Me.pros1_bonus_label.Text = "0"
        Me.pros1_bonus_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pros2_bonus_label
        '
        Me.pros2_bonus_label.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.pros2_bonus_label.Cursor = System.Windows.Forms.Cursors.Help
        Me.pros2_bonus_label.Font = New System.Drawing.Font("Comic Sans MS", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pros2_bonus_label.Location = New System.Drawing.Point(628, 544)
        Me.pros2_bonus_label.Name = "pros2_bonus_label"
        Me.pros2_bonus_label.Size = New System.Drawing.Size(36, 32)
        Me.pros2_bonus_label.TabIndex = 109
        Me.pros2_bonus_label.Text = "0"
        Me.pros2_bonus_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'governor_pic
        '
        Me.governor_pic.Cursor = System.Windows.Forms.Cursors.Help
        Me.governor_pic.Image = CType(resources.GetObject("governor_pic.Image"), System.Drawing.Image)
        Me.governor_pic.Location = New System.Drawing.Point(412, 504)
        Me.governor_pic.Name = "governor_pic"
        Me.governor_pic.Size = New System.Drawing.Size(52, 72)
        Me.governor_pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.governor_pic.TabIndex = 111
        Me.governor_pic.TabStop = False
        '
        'plant_p1_slot1
        '
        Me.plant_p1_slot1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plant_p1_slot1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p1_slot1.Cursor = System.Windows.Forms.Cursors.No
        Me.plant_p1_slot1.Location = New System.Drawing.Point(94, 330)
        Me.plant_p1_slot1.Name = "plant_p1_slot1"
        Me.plant_p1_slot1.Size = New System.Drawing.Size(72, 74)
        Me.plant_p1_slot1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p1_slot1.TabIndex = 112
        Me.plant_p1_slot1.TabStop = False
        Me.plant_p1_slot1.Visible = False
        '
        'plant_p1_slot2
        '
        Me.plant_p1_slot2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plant_p1_slot2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p1_slot2.Cursor = System.Windows.Forms.Cursors.No
        Me.plant_p1_slot2.Location = New System.Drawing.Point(94, 408)
        Me.plant_p1_slot2.Name = "plant_p1_slot2"
        Me.plant_p1_slot2.Size = New System.Drawing.Size(72, 74)
        Me.plant_p1_slot2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p1_slot2.TabIndex = 113
        Me.plant_p1_slot2.TabStop = False
        Me.plant_p1_slot2.Visible = False
        '
        'plant_p1_slot3
        '
        Me.plant_p1_slot3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plant_p1_slot3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p1_slot3.Cursor = System.Windows.Forms.Cursors.No
        Me.plant_p1_slot3.Location = New System.Drawing.Point(94, 484)
        Me.plant_p1_slot3.Name = "plant_p1_slot3"
        Me.plant_p1_slot3.Size = New System.Drawing.Size(72, 74)
        Me.plant_p1_slot3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p1_slot3.TabIndex = 114
        Me.plant_p1_slot3.TabStop = False
        Me.plant_p1_slot3.Visible = False
        '
        'plant_p1_slot6
        '
        Me.plant_p1_slot6.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plant_p1_slot6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p1_slot6.Cursor = System.Windows.Forms.Cursors.No
        Me.plant_p1_slot6.Location = New System.Drawing.Point(170, 450)
        Me.plant_p1_slot6.Name = "plant_p1_slot6"
        Me.plant_p1_slot6.Size = New System.Drawing.Size(72, 74)
        Me.plant_p1_slot6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p1_slot6.TabIndex = 117
        Me.plant_p1_slot6.TabStop = False
        Me.plant_p1_slot6.Visible = False
        '
        'plant_p1_slot5
        '
        Me.plant_p1_slot5.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plant_p1_slot5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p1_slot5.Cursor = System.Windows.Forms.Cursors.No
        Me.plant_p1_slot5.Location = New System.Drawing.Point(170, 374)
        Me.plant_p1_slot5.Name = "plant_p1_slot5"
        Me.plant_p1_slot5.Size = New System.Drawing.Size(72, 74)
        Me.plant_p1_slot5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p1_slot5.TabIndex = 116
        Me.plant_p1_slot5.TabStop = False
        Me.plant_p1_slot5.Visible = False
        '
        'plant_p1_slot4
        '
        Me.plant_p1_slot4.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plant_p1_slot4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p1_slot4.Cursor = System.Windows.Forms.Cursors.No
        Me.plant_p1_slot4.Location = New System.Drawing.Point(170, 296)
        Me.plant_p1_slot4.Name = "plant_p1_slot4"
        Me.plant_p1_slot4.Size = New System.Drawing.Size(72, 74)
        Me.plant_p1_slot4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p1_slot4.TabIndex = 115
        Me.plant_p1_slot4.TabStop = False
        Me.plant_p1_slot4.Visible = False
        '
        'plant_p1_slot9
        '
        Me.plant_p1_slot9.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plant_p1_slot9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p1_slot9.Cursor = System.Windows.Forms.Cursors.No
        Me.plant_p1_slot9.Location = New System.Drawing.Point(246, 474)
        Me.plant_p1_slot9.Name = "plant_p1_slot9"
        Me.plant_p1_slot9.Size = New System.Drawing.Size(72, 74)
        Me.plant_p1_slot9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p1_slot9.TabIndex = 120
        Me.plant_p1_slot9.TabStop = False
        Me.plant_p1_slot9.Visible = False
        '
        'plant_p1_slot8
        '
        Me.plant_p1_slot8.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plant_p1_slot8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p1_slot8.Cursor = System.Windows.Forms.Cursors.No
        Me.plant_p1_slot8.Location = New System.Drawing.Point(246, 398)
        Me.plant_p1_slot8.Name = "plant_p1_slot8"
        Me.plant_p1_slot8.Size = New System.Drawing.Size(72, 74)
        Me.plant_p1_slot8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p1_slot8.TabIndex = 119
        Me.plant_p1_slot8.TabStop = False
        Me.plant_p1_slot8.Visible = False
        '
        'plant_p1_slot7
        '
        Me.plant_p1_slot7.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plant_p1_slot7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p1_slot7.Cursor = System.Windows.Forms.Cursors.No
        Me.plant_p1_slot7.Location = New System.Drawing.Point(246, 320)
        Me.plant_p1_slot7.Name = "plant_p1_slot7"
        Me.plant_p1_slot7.Size = New System.Drawing.Size(72, 74)
        Me.plant_p1_slot7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p1_slot7.TabIndex = 118
        Me.plant_p1_slot7.TabStop = False
        Me.plant_p1_slot7.Visible = False
        '
        'plant_p1_slot11
        '
        Me.plant_p1_slot11.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plant_p1_slot11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p1_slot11.Cursor = System.Windows.Forms.Cursors.No
        Me.plant_p1_slot11.Location = New System.Drawing.Point(322, 434)
        Me.plant_p1_slot11.Name = "plant_p1_slot11"
        Me.plant_p1_slot11.Size = New System.Drawing.Size(72, 74)
        Me.plant_p1_slot11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p1_slot11.TabIndex = 123
        Me.plant_p1_slot11.TabStop = False
        Me.plant_p1_slot11.Visible = False
        '
        'plant_p1_slot10
        '
        Me.plant_p1_slot10.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plant_p1_slot10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p1_slot10.Cursor = System.Windows.Forms.Cursors.No
        Me.plant_p1_slot10.Location = New System.Drawing.Point(322, 358)
        Me.plant_p1_slot10.Name = "plant_p1_slot10"
        Me.plant_p1_slot10.Size = New System.Drawing.Size(72, 74)
        Me.plant_p1_slot10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p1_slot10.TabIndex = 122
        Me.plant_p1_slot10.TabStop = False
        Me.plant_p1_slot10.Visible = False
        '
        'plant_p1_slot12
        '
        Me.plant_p1_slot12.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.plant_p1_slot12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p1_slot12.Cursor = System.Windows.Forms.Cursors.No
        Me.plant_p1_slot12.Location = New System.Drawing.Point(398, 392)
        Me.plant_p1_slot12.Name = "plant_p1_slot12"
        Me.plant_p1_slot12.Size = New System.Drawing.Size(72, 74)
        Me.plant_p1_slot12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p1_slot12.TabIndex = 124
        Me.plant_p1_slot12.TabStop = False
        Me.plant_p1_slot12.Visible = False
        '
        'Label3
        '
        Me.Label3.Cursor = System.Windows.Forms.Cursors.No
        Me.Label3.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(606, 312)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 16)
        Me.Label3.TabIndex = 125
        Me.Label3.Text = "Trading House"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'build_p1_slot1
        '
        Me.build_p1_slot1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot1.Location = New System.Drawing.Point(16, 38)
        Me.build_p1_slot1.Name = "build_p1_slot1"
        Me.build_p1_slot1.Size = New System.Drawing.Size(114, 64)
        Me.build_p1_slot1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot1.TabIndex = 126
        Me.build_p1_slot1.TabStop = False
        Me.build_p1_slot1.Visible = False
        '
        'build_p1_slot2
        '
        Me.build_p1_slot2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot2.Location = New System.Drawing.Point(16, 106)
        Me.build_p1_slot2.Name = "build_p1_slot2"
        Me.build_p1_slot2.Size = New System.Drawing.Size(114, 64)
        Me.build_p1_slot2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot2.TabIndex = 127
        Me.build_p1_slot2.TabStop = False
        Me.build_p1_slot2.Visible = False
        '
        'build_p1_slot3
        '
        Me.build_p1_slot3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot3.Location = New System.Drawing.Point(16, 174)
        Me.build_p1_slot3.Name = "build_p1_slot3"
        Me.build_p1_slot3.Size = New System.Drawing.Size(114, 64)
        Me.build_p1_slot3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot3.TabIndex = 128
        Me.build_p1_slot3.TabStop = False
        Me.build_p1_slot3.Visible = False
        '
        'build_p1_slot6
        '
        Me.build_p1_slot6.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot6.Location = New System.Drawing.Point(132, 174)
        Me.build_p1_slot6.Name = "build_p1_slot6"
        Me.build_p1_slot6.Size = New System.Drawing.Size(114, 64)
        Me.build_p1_slot6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot6.TabIndex = 131
        Me.build_p1_slot6.TabStop = False
        Me.build_p1_slot6.Visible = False
        '
        'build_p1_slot5
        '
        Me.build_p1_slot5.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot5.Location = New System.Drawing.Point(132, 106)
        Me.build_p1_slot5.Name = "build_p1_slot5"
        Me.build_p1_slot5.Size = New System.Drawing.Size(114, 64)
        Me.build_p1_slot5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot5.TabIndex = 130
        Me.build_p1_slot5.TabStop = False
        Me.build_p1_slot5.Visible = False
        '
        'build_p1_slot4
        '
        Me.build_p1_slot4.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot4.Location = New System.Drawing.Point(132, 38)
        Me.build_p1_slot4.Name = "build_p1_slot4"
        Me.build_p1_slot4.Size = New System.Drawing.Size(114, 64)
        Me.build_p1_slot4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot4.TabIndex = 129
        Me.build_p1_slot4.TabStop = False
        Me.build_p1_slot4.Visible = False
        '
        'build_p1_slot9
        '
        Me.build_p1_slot9.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot9.Location = New System.Drawing.Point(248, 174)
        Me.build_p1_slot9.Name = "build_p1_slot9"
        Me.build_p1_slot9.Size = New System.Drawing.Size(114, 64)
        Me.build_p1_slot9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot9.TabIndex = 134
        Me.build_p1_slot9.TabStop = False
        Me.build_p1_slot9.Visible = False
        '
        'build_p1_slot8
        '
        Me.build_p1_slot8.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot8.Location = New System.Drawing.Point(248, 106)
        Me.build_p1_slot8.Name = "build_p1_slot8"
        Me.build_p1_slot8.Size = New System.Drawing.Size(114, 64)
        Me.build_p1_slot8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot8.TabIndex = 133
        Me.build_p1_slot8.TabStop = False
        Me.build_p1_slot8.Visible = False
        '
        'build_p1_slot7
        '
        Me.build_p1_slot7.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot7.Location = New System.Drawing.Point(248, 38)
        Me.build_p1_slot7.Name = "build_p1_slot7"
        Me.build_p1_slot7.Size = New System.Drawing.Size(114, 64)
        Me.build_p1_slot7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot7.TabIndex = 132
        Me.build_p1_slot7.TabStop = False
        Me.build_p1_slot7.Visible = False
        '
        'build_p1_slot12
        '
        Me.build_p1_slot12.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot12.Location = New System.Drawing.Point(364, 174)
        Me.build_p1_slot12.Name = "build_p1_slot12"
        Me.build_p1_slot12.Size = New System.Drawing.Size(114, 64)
        Me.build_p1_slot12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot12.TabIndex = 137
        Me.build_p1_slot12.TabStop = False
        Me.build_p1_slot12.Visible = False
        '
        'build_p1_slot11
        '
        Me.build_p1_slot11.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot11.Location = New System.Drawing.Point(364, 106)
        Me.build_p1_slot11.Name = "build_p1_slot11"
        Me.build_p1_slot11.Size = New System.Drawing.Size(114, 64)
        Me.build_p1_slot11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot11.TabIndex = 136
        Me.build_p1_slot11.TabStop = False
        Me.build_p1_slot11.Visible = False
        '
        'build_p1_slot10
        '
        Me.build_p1_slot10.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot10.Location = New System.Drawing.Point(364, 38)
        Me.build_p1_slot10.Name = "build_p1_slot10"
        Me.build_p1_slot10.Size = New System.Drawing.Size(114, 64)
        Me.build_p1_slot10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot10.TabIndex = 135
        Me.build_p1_slot10.TabStop = False
        Me.build_p1_slot10.Visible = False
        '
        'build_p1_slot19
        '
        Me.build_p1_slot19.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot19.Cursor = System.Windows.Forms.Cursors.No
        Me.build_p1_slot19.Location = New System.Drawing.Point(364, 38)
        Me.build_p1_slot19.Name = "build_p1_slot19"
        Me.build_p1_slot19.Size = New System.Drawing.Size(114, 132)
        Me.build_p1_slot19.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot19.TabIndex = 138
        Me.build_p1_slot19.TabStop = False
        Me.build_p1_slot19.Visible = False
        '
        'build_p1_slot17
        '
        Me.build_p1_slot17.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot17.Cursor = System.Windows.Forms.Cursors.No
        Me.build_p1_slot17.Location = New System.Drawing.Point(248, 38)
        Me.build_p1_slot17.Name = "build_p1_slot17"
        Me.build_p1_slot17.Size = New System.Drawing.Size(114, 132)
        Me.build_p1_slot17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot17.TabIndex = 139
        Me.build_p1_slot17.TabStop = False
        Me.build_p1_slot17.Visible = False
        '
        'build_p1_slot15
        '
        Me.build_p1_slot15.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot15.Cursor = System.Windows.Forms.Cursors.No
        Me.build_p1_slot15.Location = New System.Drawing.Point(132, 38)
        Me.build_p1_slot15.Name = "build_p1_slot15"
        Me.build_p1_slot15.Size = New System.Drawing.Size(114, 132)
        Me.build_p1_slot15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot15.TabIndex = 140
        Me.build_p1_slot15.TabStop = False
        Me.build_p1_slot15.Visible = False
        '
        'build_p1_slot13
        '
        Me.build_p1_slot13.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot13.Cursor = System.Windows.Forms.Cursors.No
        Me.build_p1_slot13.Location = New System.Drawing.Point(16, 38)
        Me.build_p1_slot13.Name = "build_p1_slot13"
        Me.build_p1_slot13.Size = New System.Drawing.Size(114, 132)
        Me.build_p1_slot13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot13.TabIndex = 141
        Me.build_p1_slot13.TabStop = False
        Me.build_p1_slot13.Visible = False
        '
        'next_turn_button
        '
        Me.next_turn_button.Location = New System.Drawing.Point(350, 304)
        Me.next_turn_button.Name = "next_turn_button"
        Me.next_turn_button.Size = New System.Drawing.Size(104, 32)
        Me.next_turn_button.TabIndex = 142
        Me.next_turn_button.Visible = False
        '
        'build_p1_slot14
        '
        Me.build_p1_slot14.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot14.Cursor = System.Windows.Forms.Cursors.No
        Me.build_p1_slot14.Location = New System.Drawing.Point(16, 106)
        Me.build_p1_slot14.Name = "build_p1_slot14"
        Me.build_p1_slot14.Size = New System.Drawing.Size(114, 132)
        Me.build_p1_slot14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot14.TabIndex = 146
        Me.build_p1_slot14.TabStop = False
        Me.build_p1_slot14.Visible = False
        '
        'build_p1_slot16
        '
        Me.build_p1_slot16.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot16.Cursor = System.Windows.Forms.Cursors.No
        Me.build_p1_slot16.Location = New System.Drawing.Point(132, 106)
        Me.build_p1_slot16.Name = "build_p1_slot16"
        Me.build_p1_slot16.Size = New System.Drawing.Size(114, 132)
        Me.build_p1_slot16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot16.TabIndex = 145
        Me.build_p1_slot16.TabStop = False
        Me.build_p1_slot16.Visible = False
        '
        'build_p1_slot18
        '
        Me.build_p1_slot18.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot18.Cursor = System.Windows.Forms.Cursors.No
        Me.build_p1_slot18.Location = New System.Drawing.Point(248, 106)
        Me.build_p1_slot18.Name = "build_p1_slot18"
        Me.build_p1_slot18.Size = New System.Drawing.Size(114, 132)
        Me.build_p1_slot18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot18.TabIndex = 144
        Me.build_p1_slot18.TabStop = False
        Me.build_p1_slot18.Visible = False
        '
        'build_p1_slot20
        '
        Me.build_p1_slot20.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p1_slot20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p1_slot20.Cursor = System.Windows.Forms.Cursors.No
        Me.build_p1_slot20.Location = New System.Drawing.Point(364, 106)
        Me.build_p1_slot20.Name = "build_p1_slot20"
        Me.build_p1_slot20.Size = New System.Drawing.Size(114, 132)
        Me.build_p1_slot20.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p1_slot20.TabIndex = 143
        Me.build_p1_slot20.TabStop = False
        Me.build_p1_slot20.Visible = False
        '
        'Label6
        '
        Me.Label6.Cursor = System.Windows.Forms.Cursors.No
        Me.Label6.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(710, 238)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 28)
        Me.Label6.TabIndex = 147
        Me.Label6.Text = "Resource Bank"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label7.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(702, 580)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 24)
        Me.Label7.TabIndex = 148
        Me.Label7.Text = "0"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label8.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(734, 580)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 24)
        Me.Label8.TabIndex = 149
        Me.Label8.Text = "0"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label8.Visible = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label9.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(766, 580)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 24)
        Me.Label9.TabIndex = 150
        Me.Label9.Text = "0"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label9.Visible = False
        '
        'shipc_slot8
        '
        Me.shipc_slot8.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipc_slot8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipc_slot8.Cursor = System.Windows.Forms.Cursors.No
        Me.shipc_slot8.Location = New System.Drawing.Point(724, 204)
        Me.shipc_slot8.Name = "shipc_slot8"
        Me.shipc_slot8.Size = New System.Drawing.Size(32, 32)
        Me.shipc_slot8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipc_slot8.TabIndex = 201
        Me.shipc_slot8.TabStop = False
        Me.shipc_slot8.Visible = False
        '
        'shipc_slot7
        '
        Me.shipc_slot7.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipc_slot7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipc_slot7.Cursor = System.Windows.Forms.Cursors.No
        Me.shipc_slot7.Location = New System.Drawing.Point(688, 204)
        Me.shipc_slot7.Name = "shipc_slot7"
        Me.shipc_slot7.Size = New System.Drawing.Size(32, 32)
        Me.shipc_slot7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipc_slot7.TabIndex = 200
        Me.shipc_slot7.TabStop = False
        Me.shipc_slot7.Visible = False
        '
        'shipc_slot6
        '
        Me.shipc_slot6.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipc_slot6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipc_slot6.Cursor = System.Windows.Forms.Cursors.No
        Me.shipc_slot6.Location = New System.Drawing.Point(724, 168)
        Me.shipc_slot6.Name = "shipc_slot6"
        Me.shipc_slot6.Size = New System.Drawing.Size(32, 32)
        Me.shipc_slot6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipc_slot6.TabIndex = 199
        Me.shipc_slot6.TabStop = False
        Me.shipc_slot6.Visible = False
        '
        'shipc_slot5
        '
        Me.shipc_slot5.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipc_slot5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipc_slot5.Cursor = System.Windows.Forms.Cursors.No
        Me.shipc_slot5.Location = New System.Drawing.Point(692, 168)
        Me.shipc_slot5.Name = "shipc_slot5"
        Me.shipc_slot5.Size = New System.Drawing.Size(32, 32)
        Me.shipc_slot5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipc_slot5.TabIndex = 198
        Me.shipc_slot5.TabStop = False
        Me.shipc_slot5.Visible = False
        '
        'shipc_slot4
        '
        Me.shipc_slot4.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipc_slot4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipc_slot4.Cursor = System.Windows.Forms.Cursors.No
        Me.shipc_slot4.Location = New System.Drawing.Point(724, 138)
        Me.shipc_slot4.Name = "shipc_slot4"
        Me.shipc_slot4.Size = New System.Drawing.Size(32, 32)
        Me.shipc_slot4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipc_slot4.TabIndex = 197
        Me.shipc_slot4.TabStop = False
        Me.shipc_slot4.Visible = False
        '
        'shipc_slot3
        '
        Me.shipc_slot3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipc_slot3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipc_slot3.Cursor = System.Windows.Forms.Cursors.No
        Me.shipc_slot3.Location = New System.Drawing.Point(692, 138)
        Me.shipc_slot3.Name = "shipc_slot3"
        Me.shipc_slot3.Size = New System.Drawing.Size(32, 32)
        Me.shipc_slot3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipc_slot3.TabIndex = 196
        Me.shipc_slot3.TabStop = False
        Me.shipc_slot3.Visible = False
        '
        'shipc_slot2
        '
        Me.shipc_slot2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipc_slot2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipc_slot2.Cursor = System.Windows.Forms.Cursors.No
        Me.shipc_slot2.Location = New System.Drawing.Point(724, 106)
        Me.shipc_slot2.Name = "shipc_slot2"
        Me.shipc_slot2.Size = New System.Drawing.Size(32, 32)
        Me.shipc_slot2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipc_slot2.TabIndex = 195
        Me.shipc_slot2.TabStop = False
        Me.shipc_slot2.Visible = False
        '
        'shipc_slot1
        '
        Me.shipc_slot1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipc_slot1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipc_slot1.Cursor = System.Windows.Forms.Cursors.No
        Me.shipc_slot1.Location = New System.Drawing.Point(692, 106)
        Me.shipc_slot1.Name = "shipc_slot1"
        Me.shipc_slot1.Size = New System.Drawing.Size(32, 32)
        Me.shipc_slot1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipc_slot1.TabIndex = 194
        Me.shipc_slot1.TabStop = False
        Me.shipc_slot1.Visible = False
        '
        'shipb_slot7
        '
        Me.shipb_slot7.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipb_slot7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipb_slot7.Cursor = System.Windows.Forms.Cursors.No
        Me.shipb_slot7.Location = New System.Drawing.Point(634, 204)
        Me.shipb_slot7.Name = "shipb_slot7"
        Me.shipb_slot7.Size = New System.Drawing.Size(32, 32)
        Me.shipb_slot7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipb_slot7.TabIndex = 193
        Me.shipb_slot7.TabStop = False
        Me.shipb_slot7.Visible = False
        '
        'shipb_slot6
        '
        Me.shipb_slot6.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipb_slot6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipb_slot6.Cursor = System.Windows.Forms.Cursors.No
        Me.shipb_slot6.Location = New System.Drawing.Point(600, 204)
        Me.shipb_slot6.Name = "shipb_slot6"
        Me.shipb_slot6.Size = New System.Drawing.Size(32, 32)
        Me.shipb_slot6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipb_slot6.TabIndex = 192
        Me.shipb_slot6.TabStop = False
        Me.shipb_slot6.Visible = False
        '
        'shipb_slot5
        '
        Me.shipb_slot5.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipb_slot5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipb_slot5.Cursor = System.Windows.Forms.Cursors.No
        Me.shipb_slot5.Location = New System.Drawing.Point(614, 166)
        Me.shipb_slot5.Name = "shipb_slot5"
        Me.shipb_slot5.Size = New System.Drawing.Size(32, 32)
        Me.shipb_slot5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipb_slot5.TabIndex = 191
        Me.shipb_slot5.TabStop = False
        Me.shipb_slot5.Visible = False
        '
        'shipb_slot4
        '
        Me.shipb_slot4.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipb_slot4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipb_slot4.Cursor = System.Windows.Forms.Cursors.No
        Me.shipb_slot4.Location = New System.Drawing.Point(630, 134)
        Me.shipb_slot4.Name = "shipb_slot4"
        Me.shipb_slot4.Size = New System.Drawing.Size(32, 32)
        Me.shipb_slot4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipb_slot4.TabIndex = 190
        Me.shipb_slot4.TabStop = False
        Me.shipb_slot4.Visible = False
        '
        'shipb_slot3
        '
        Me.shipb_slot3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipb_slot3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipb_slot3.Cursor = System.Windows.Forms.Cursors.No
        Me.shipb_slot3.Location = New System.Drawing.Point(600, 134)
        Me.shipb_slot3.Name = "shipb_slot3"
        Me.shipb_slot3.Size = New System.Drawing.Size(32, 32)
        Me.shipb_slot3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipb_slot3.TabIndex = 189
        Me.shipb_slot3.TabStop = False
        Me.shipb_slot3.Visible = False
        '
        'shipb_slot2
        '
        Me.shipb_slot2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipb_slot2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipb_slot2.Cursor = System.Windows.Forms.Cursors.No
        Me.shipb_slot2.Location = New System.Drawing.Point(630, 104)
        Me.shipb_slot2.Name = "shipb_slot2"
        Me.shipb_slot2.Size = New System.Drawing.Size(32, 32)
        Me.shipb_slot2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipb_slot2.TabIndex = 188
        Me.shipb_slot2.TabStop = False
        Me.shipb_slot2.Visible = False
        '
        'shipb_slot1
        '
        Me.shipb_slot1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipb_slot1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipb_slot1.Cursor = System.Windows.Forms.Cursors.No
        Me.shipb_slot1.Location = New System.Drawing.Point(600, 104)
        Me.shipb_slot1.Name = "shipb_slot1"
        Me.shipb_slot1.Size = New System.Drawing.Size(32, 32)
        Me.shipb_slot1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipb_slot1.TabIndex = 187
        Me.shipb_slot1.TabStop = False
        Me.shipb_slot1.Visible = False
        '
        'shipa_slot6
        '
        Me.shipa_slot6.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipa_slot6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipa_slot6.Cursor = System.Windows.Forms.Cursors.No
        Me.shipa_slot6.Location = New System.Drawing.Point(548, 214)
        Me.shipa_slot6.Name = "shipa_slot6"
        Me.shipa_slot6.Size = New System.Drawing.Size(32, 32)
        Me.shipa_slot6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipa_slot6.TabIndex = 186
        Me.shipa_slot6.TabStop = False
        Me.shipa_slot6.Visible = False
        '
        'shipa_slot5
        '
        Me.shipa_slot5.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipa_slot5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipa_slot5.Cursor = System.Windows.Forms.Cursors.No
        Me.shipa_slot5.Location = New System.Drawing.Point(514, 208)
        Me.shipa_slot5.Name = "shipa_slot5"
        Me.shipa_slot5.Size = New System.Drawing.Size(32, 32)
        Me.shipa_slot5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipa_slot5.TabIndex = 185
        Me.shipa_slot5.TabStop = False
        Me.shipa_slot5.Visible = False
        '
        'shipa_slot4
        '
        Me.shipa_slot4.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipa_slot4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipa_slot4.Cursor = System.Windows.Forms.Cursors.No
        Me.shipa_slot4.Location = New System.Drawing.Point(544, 148)
        Me.shipa_slot4.Name = "shipa_slot4"
        Me.shipa_slot4.Size = New System.Drawing.Size(32, 32)
        Me.shipa_slot4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipa_slot4.TabIndex = 184
        Me.shipa_slot4.TabStop = False
        Me.shipa_slot4.Visible = False
        '
        'shipa_slot3
        '
        Me.shipa_slot3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipa_slot3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipa_slot3.Cursor = System.Windows.Forms.Cursors.No
        Me.shipa_slot3.Location = New System.Drawing.Point(512, 148)
        Me.shipa_slot3.Name = "shipa_slot3"
        Me.shipa_slot3.Size = New System.Drawing.Size(32, 32)
        Me.shipa_slot3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipa_slot3.TabIndex = 183
        Me.shipa_slot3.TabStop = False
        Me.shipa_slot3.Visible = False
        '
        'shipa_slot2
        '
        Me.shipa_slot2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipa_slot2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipa_slot2.Cursor = System.Windows.Forms.Cursors.No
        Me.shipa_slot2.Location = New System.Drawing.Point(544, 116)
        Me.shipa_slot2.Name = "shipa_slot2"
        Me.shipa_slot2.Size = New System.Drawing.Size(32, 32)
        Me.shipa_slot2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipa_slot2.TabIndex = 182
        Me.shipa_slot2.TabStop = False
        Me.shipa_slot2.Visible = False
        '
        'shipa_slot1
        '
        Me.shipa_slot1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipa_slot1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipa_slot1.Cursor = System.Windows.Forms.Cursors.No
        Me.shipa_slot1.Location = New System.Drawing.Point(512, 116)
        Me.shipa_slot1.Name = "shipa_slot1"
        Me.shipa_slot1.Size = New System.Drawing.Size(32, 32)
        Me.shipa_slot1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipa_slot1.TabIndex = 181
        Me.shipa_slot1.TabStop = False
        Me.shipa_slot1.Visible = False
        '
        'shipc_pic
        '
        Me.shipc_pic.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipc_pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipc_pic.Cursor = System.Windows.Forms.Cursors.No
        Me.shipc_pic.Image = CType(resources.GetObject("shipc_pic.Image"), System.Drawing.Image)
        Me.shipc_pic.Location = New System.Drawing.Point(686, 88)
        Me.shipc_pic.Name = "shipc_pic"
        Me.shipc_pic.Size = New System.Drawing.Size(76, 134)
        Me.shipc_pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipc_pic.TabIndex = 180
        Me.shipc_pic.TabStop = False
        '
        'shipb_pic
        '
        Me.shipb_pic.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipb_pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipb_pic.Cursor = System.Windows.Forms.Cursors.No
        Me.shipb_pic.Image = CType(resources.GetObject("shipb_pic.Image"), System.Drawing.Image)
        Me.shipb_pic.Location = New System.Drawing.Point(594, 88)
        Me.shipb_pic.Name = "shipb_pic"
        Me.shipb_pic.Size = New System.Drawing.Size(76, 134)
        Me.shipb_pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipb_pic.TabIndex = 179
        Me.shipb_pic.TabStop = False
        '
        'shipa_pic
        '
        Me.shipa_pic.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.shipa_pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shipa_pic.Cursor = System.Windows.Forms.Cursors.No
        Me.shipa_pic.Image = CType(resources.GetObject("shipa_pic.Image"), System.Drawing.Image)
        Me.shipa_pic.Location = New System.Drawing.Point(506, 88)
        Me.shipa_pic.Name = "shipa_pic"
        Me.shipa_pic.Size = New System.Drawing.Size(76, 134)
        Me.shipa_pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.shipa_pic.TabIndex = 178
        Me.shipa_pic.TabStop = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.Label10.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(272, 582)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(30, 20)
        Me.Label10.TabIndex = 202
        Me.Label10.Text = "99"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label10.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(128, 582)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(56, 18)
        Me.Button1.TabIndex = 203
        Me.Button1.TabStop = False
        Me.Button1.Text = "debug"
        Me.Button1.Visible = False
        '
        'wharf_pic
        '
        Me.wharf_pic.Cursor = System.Windows.Forms.Cursors.Hand
        Me.wharf_pic.Image = CType(resources.GetObject("wharf_pic.Image"), System.Drawing.Image)
        Me.wharf_pic.Location = New System.Drawing.Point(770, 90)
        Me.wharf_pic.Name = "wharf_pic"
        Me.wharf_pic.Size = New System.Drawing.Size(30, 132)
        Me.wharf_pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.wharf_pic.TabIndex = 204
        Me.wharf_pic.TabStop = False
        Me.wharf_pic.Visible = False
        '
        'vpremain_label
        '
        Me.vpremain_label.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.vpremain_label.Cursor = System.Windows.Forms.Cursors.Help
        Me.vpremain_label.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vpremain_label.Location = New System.Drawing.Point(508, 56)
        Me.vpremain_label.Name = "vpremain_label"
        Me.vpremain_label.Size = New System.Drawing.Size(26, 24)
        Me.vpremain_label.TabIndex = 205
        Me.vpremain_label.Text = "0"
        Me.vpremain_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Help
        Me.Label12.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(540, 60)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 206
        Me.Label12.Text = "VP Remaining"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'done_trading_button
        '
        Me.done_trading_button.Enabled = False
        Me.done_trading_button.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.done_trading_button.Location = New System.Drawing.Point(350, 304)
        Me.done_trading_button.Name = "done_trading_button"
        Me.done_trading_button.Size = New System.Drawing.Size(104, 32)
        Me.done_trading_button.TabIndex = 207
        Me.done_trading_button.Text = "Done Trading"
        Me.done_trading_button.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(190, 582)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(70, 18)
        Me.Button2.TabIndex = 208
        Me.Button2.TabStop = False
        Me.Button2.Text = "Close Text"
        Me.Button2.Visible = False
        '
        'done_choosing_craftsman_button
        '
        Me.done_choosing_craftsman_button.Enabled = False
        Me.done_choosing_craftsman_button.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.done_choosing_craftsman_button.Location = New System.Drawing.Point(350, 304)
        Me.done_choosing_craftsman_button.Name = "done_choosing_craftsman_button"
        Me.done_choosing_craftsman_button.Size = New System.Drawing.Size(104, 32)
        Me.done_choosing_craftsman_button.TabIndex = 209
        Me.done_choosing_craftsman_button.Text = "Done Choosing"
        Me.done_choosing_craftsman_button.Visible = False
        '
        'start_game_button
        '
        Me.start_game_button.Enabled = False
        Me.start_game_button.Font = New System.Drawing.Font("Comic Sans MS", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.start_game_button.Location = New System.Drawing.Point(326, 296)
        Me.start_game_button.Name = "start_game_button"
        Me.start_game_button.Size = New System.Drawing.Size(154, 50)
        Me.start_game_button.TabIndex = 210
        Me.start_game_button.Text = "Start Game"
        Me.start_game_button.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.No
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(724, 504)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(66, 68)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 211
        Me.PictureBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Help
        Me.Label2.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(538, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(116, 16)
        Me.Label2.TabIndex = 213
        Me.Label2.Text = "Colonists Remaining"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(314, 580)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(42, 22)
        Me.Button3.TabIndex = 214
        Me.Button3.Visible = False
        '
        'nondis_label
        '
        Me.nondis_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nondis_label.Location = New System.Drawing.Point(-2, 12)
        Me.nondis_label.Name = "nondis_label"
        Me.nondis_label.Size = New System.Drawing.Size(800, 586)
        Me.nondis_label.TabIndex = 215
        Me.nondis_label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nondis_button
        '
        Me.nondis_button.Location = New System.Drawing.Point(512, 418)
        Me.nondis_button.Name = "nondis_button"
        Me.nondis_button.Size = New System.Drawing.Size(118, 36)
        Me.nondis_button.TabIndex = 216
        Me.nondis_button.Text = "OK"
        '
        'auto_captain_button
        '
        Me.auto_captain_button.Enabled = False
        Me.auto_captain_button.Location = New System.Drawing.Point(350, 304)
        Me.auto_captain_button.Name = "auto_captain_button"
        Me.auto_captain_button.Size = New System.Drawing.Size(104, 32)
        Me.auto_captain_button.TabIndex = 217
        Me.auto_captain_button.Text = "Next Shipper Auto"
        Me.auto_captain_button.Visible = False
        '
        'prcoverbox
        '
        Me.prcoverbox.Image = CType(resources.GetObject("prcoverbox.Image"), System.Drawing.Image)
        Me.prcoverbox.Location = New System.Drawing.Point(16, 24)
        Me.prcoverbox.Name = "prcoverbox"
        Me.prcoverbox.Size = New System.Drawing.Size(384, 530)
        Me.prcoverbox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.prcoverbox.TabIndex = 218
        Me.prcoverbox.TabStop = False
        '
        'prnondistext
        '
        Me.prnondistext.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.prnondistext.Location = New System.Drawing.Point(420, 44)
        Me.prnondistext.Name = "prnondistext"
        Me.prnondistext.Size = New System.Drawing.Size(334, 144)
        Me.prnondistext.TabIndex = 219
        Me.prnondistext.Text = "Puerto Rico v1.3 designed by Jonas Weber - Programmed by Tom Harding- Please " &
    "run at resolution of at least 800x600"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(422, 206)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(334, 156)
        Me.Label11.TabIndex = 220
        Me.Label11.Text = "1/9/2006 This version contains many bug fixes - thanks to Sam Porter Pease feel" &
    " free to report gameplay bugs to tom.harding@mail.example - http://www.tomharding." &
    "example"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(802, 630)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.prnondistext)
        Me.Controls.Add(Me.prcoverbox)
        Me.Controls.Add(Me.nondis_button)
        Me.Controls.Add(Me.nondis_label)
        Me.Controls.Add(Me.start_game_button)
        Me.Controls.Add(Me.auto_captain_button)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.num_quarry_bank_label)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.done_choosing_craftsman_button)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.done_trading_button)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.vpremain_label)
        Me.Controls.Add(Me.wharf_pic)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.shipc_slot8)
        Me.Controls.Add(Me.shipc_slot7)
        Me.Controls.Add(Me.shipc_slot6)
        Me.Controls.Add(Me.shipc_slot5)
        Me.Controls.Add(Me.shipc_slot4)
        Me.Controls.Add(Me.shipc_slot3)
        Me.Controls.Add(Me.shipc_slot2)
        Me.Controls.Add(Me.shipc_slot1)
        Me.Controls.Add(Me.shipb_slot7)
        Me.Controls.Add(Me.shipb_slot6)
        Me.Controls.Add(Me.shipb_slot5)
        Me.Controls.Add(Me.shipb_slot4)
        Me.Controls.Add(Me.shipb_slot3)
        Me.Controls.Add(Me.shipb_slot2)
        Me.Controls.Add(Me.shipb_slot1)
        Me.Controls.Add(Me.shipa_slot6)
        Me.Controls.Add(Me.shipa_slot5)
        Me.Controls.Add(Me.shipa_slot4)
        Me.Controls.Add(Me.shipa_slot3)
        Me.Controls.Add(Me.shipa_slot2)
        Me.Controls.Add(Me.shipa_slot1)
        Me.Controls.Add(Me.shipc_pic)
        Me.Controls.Add(Me.shipb_pic)
        Me.Controls.Add(Me.shipa_pic)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.build_p1_slot14)
        Me.Controls.Add(Me.build_p1_slot16)
        Me.Controls.Add(Me.build_p1_slot18)
        Me.Controls.Add(Me.build_p1_slot20)
        Me.Controls.Add(Me.next_turn_button)
        Me.Controls.Add(Me.build_p1_slot13)
        Me.Controls.Add(Me.build_p1_slot15)
        Me.Controls.Add(Me.build_p1_slot17)
        Me.Controls.Add(Me.build_p1_slot19)
        Me.Controls.Add(Me.build_p1_slot12)
        Me.Controls.Add(Me.build_p1_slot11)
        Me.Controls.Add(Me.build_p1_slot10)
        Me.Controls.Add(Me.build_p1_slot9)
        Me.Controls.Add(Me.build_p1_slot8)
        Me.Controls.Add(Me.build_p1_slot7)
        Me.Controls.Add(Me.build_p1_slot6)
        Me.Controls.Add(Me.build_p1_slot5)
        Me.Controls.Add(Me.build_p1_slot4)
        Me.Controls.Add(Me.build_p1_slot3)
        Me.Controls.Add(Me.build_p1_slot2)
        Me.Controls.Add(Me.build_p1_slot1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.plant_p1_slot12)
        Me.Controls.Add(Me.plant_p1_slot11)
        Me.Controls.Add(Me.plant_p1_slot10)
        Me.Controls.Add(Me.plant_p1_slot9)
        Me.Controls.Add(Me.plant_p1_slot8)
        Me.Controls.Add(Me.plant_p1_slot7)
        Me.Controls.Add(Me.plant_p1_slot6)
        Me.Controls.Add(Me.plant_p1_slot5)
        Me.Controls.Add(Me.plant_p1_slot4)
        Me.Controls.Add(Me.plant_p1_slot3)
        Me.Controls.Add(Me.plant_p1_slot2)
        Me.Controls.Add(Me.plant_p1_slot1)
        Me.Controls.Add(Me.governor_pic)
        Me.Controls.Add(Me.pros2_bonus_label)
        Me.Controls.Add(Me.pros1_bonus_label)
        Me.Controls.Add(Me.captain_bonus_label)
        Me.Controls.Add(Me.trader_bonus_label)
        Me.Controls.Add(Me.craftsman_bonus_label)
        Me.Controls.Add(Me.builder_bonus_label)
        Me.Controls.Add(Me.mayor_bonus_label)
        Me.Controls.Add(Me.settler_bonus_label)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.gold_label)
        Me.Controls.Add(Me.num_colonist_bank_label)
        Me.Controls.Add(Me.role_prospector2_pic)
        Me.Controls.Add(Me.num_colonist_ship_label)
        Me.Controls.Add(Me.colonist_ship_pic)
        Me.Controls.Add(Me.role_prospector1_pic)
        Me.Controls.Add(Me.role_captain_pic)
        Me.Controls.Add(Me.role_trader_pic)
        Me.Controls.Add(Me.role_craftsman_pic)
        Me.Controls.Add(Me.role_builder_pic)
        Me.Controls.Add(Me.role_mayor_pic)
        Me.Controls.Add(Me.role_settler_pic)
        Me.Controls.Add(Me.num_coffee_bank_label)
        Me.Controls.Add(Me.num_tobacco_bank_label)
        Me.Controls.Add(Me.num_corn_bank_label)
        Me.Controls.Add(Me.num_sugar_bank_label)
        Me.Controls.Add(Me.num_indigo_bank_label)
        Me.Controls.Add(Me.plantation_available_slot6)
        Me.Controls.Add(Me.plantation_available_slot5)
        Me.Controls.Add(Me.plantation_available_slot2)
        Me.Controls.Add(Me.plantation_available_slot4)
        Me.Controls.Add(Me.plantation_available_slot1)
        Me.Controls.Add(Me.tradehouse_slot4)
        Me.Controls.Add(Me.tradehouse_slot3)
        Me.Controls.Add(Me.tradehouse_slot2)
        Me.Controls.Add(Me.tradehouse_slot1)
        Me.Controls.Add(Me.plantation_available_slot3)
        Me.Controls.Add(Me.num_coffee_label)
        Me.Controls.Add(Me.num_tobacco_label)
        Me.Controls.Add(Me.num_corn_label)
        Me.Controls.Add(Me.num_sugar_label)
        Me.Controls.Add(Me.num_indigo_label)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.vp_chips_label)
        Me.Controls.Add(Me.vp_total_label)
        Me.Controls.Add(Me.idle_colonists_label)
        Me.Controls.Add(Me.player_board_pic)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(808, 659)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(808, 659)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Puerto Rico"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
