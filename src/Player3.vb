''' <summary>
''' Displays one player's board in a fixed-size window. It has twenty building slots and twelve
''' plantation slots, all hidden picture boxes. Bold count labels for colonists, five goods,
''' doubloons, VP chips and VP total all start at "0". A gold governor marker starts hidden. When
''' the user closes the window, it is hidden rather than destroyed.
''' </summary>
Public Class Player3
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Every control field stays Nothing until InitializeComponent runs, so no control may be
    ''' touched before this call finishes.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Slots 13 to 20 are 132 px tall, twice the height of slots 1 to 12, and share their columns
    ''' at y 38 or 106. So each covers two stacked small slots: slot 13 at (16, 38) spans y 38 to
    ''' 170, over slots 1 and 2.
    ''' </summary>
    Friend WithEvents build_p3_slot13 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot14 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot15 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot16 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot17 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot18 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot19 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot20 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Slots 1 to 12 fill a four-by-three grid column by column. Columns are at x 16, 132, 248 and
    ''' 364, and rows at y 38, 106 and 174, so slot 4 opens the second column at (132, 38).
    ''' </summary>
    Friend WithEvents build_p3_slot1 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot2 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot3 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot4 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot5 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot6 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot7 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot8 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot9 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot10 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot11 As System.Windows.Forms.PictureBox
    Friend WithEvents build_p3_slot12 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Odd-numbered plantation slots sit at y 330 and even-numbered ones at y 408. Columns step 76
    ''' px from x 94, so slot 5 lands at (246, 330).
    ''' </summary>
    Friend WithEvents plant_p3_slot1 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p3_slot2 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p3_slot3 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p3_slot4 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p3_slot5 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p3_slot6 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p3_slot7 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p3_slot8 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p3_slot9 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p3_slot10 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p3_slot11 As System.Windows.Forms.PictureBox
    Friend WithEvents plant_p3_slot12 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents idle_colonists_label As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents num_indigo_label As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents num_sugar_label As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents num_corn_label As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents num_tobacco_label As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents num_coffee_label As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents gold_label As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents vp_chips_label As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents vp_total_label As System.Windows.Forms.Label
    ''' <summary>
    ''' Starts hidden with a gold background and no image.
    ''' </summary>
    Friend WithEvents governor_pic As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' Starts both disabled and hidden.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.build_p3_slot13 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot14 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot15 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot16 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot17 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot18 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot19 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot20 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot1 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot2 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot3 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot4 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot5 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot6 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot7 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot8 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot9 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot10 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot11 = New System.Windows.Forms.PictureBox()
        Me.build_p3_slot12 = New System.Windows.Forms.PictureBox()
        Me.plant_p3_slot1 = New System.Windows.Forms.PictureBox()
        Me.plant_p3_slot2 = New System.Windows.Forms.PictureBox()
        Me.plant_p3_slot3 = New System.Windows.Forms.PictureBox()
        Me.plant_p3_slot4 = New System.Windows.Forms.PictureBox()
        Me.plant_p3_slot5 = New System.Windows.Forms.PictureBox()
        Me.plant_p3_slot6 = New System.Windows.Forms.PictureBox()
        Me.plant_p3_slot7 = New System.Windows.Forms.PictureBox()
        Me.plant_p3_slot8 = New System.Windows.Forms.PictureBox()
        Me.plant_p3_slot9 = New System.Windows.Forms.PictureBox()
        Me.plant_p3_slot10 = New System.Windows.Forms.PictureBox()
        Me.plant_p3_slot11 = New System.Windows.Forms.PictureBox()
        Me.plant_p3_slot12 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.idle_colonists_label = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.num_indigo_label = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.num_sugar_label = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.num_corn_label = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.num_tobacco_label = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.num_coffee_label = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.gold_label = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.vp_chips_label = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.vp_total_label = New System.Windows.Forms.Label()
        Me.governor_pic = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'build_p3_slot13
        '
        Me.build_p3_slot13.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot13.Location = New System.Drawing.Point(16, 38)
        Me.build_p3_slot13.Name = "build_p3_slot13"
        Me.build_p3_slot13.Size = New System.Drawing.Size(114, 132)
        Me.build_p3_slot13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot13.TabIndex = 0
        Me.build_p3_slot13.TabStop = False
        Me.build_p3_slot13.Visible = False
        '
        'build_p3_slot14
        '
        Me.build_p3_slot14.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot14.Location = New System.Drawing.Point(16, 106)
        Me.build_p3_slot14.Name = "build_p3_slot14"
        Me.build_p3_slot14.Size = New System.Drawing.Size(114, 132)
        Me.build_p3_slot14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot14.TabIndex = 1
        Me.build_p3_slot14.TabStop = False
        Me.build_p3_slot14.Visible = False
        '
        'build_p3_slot15
        '
        Me.build_p3_slot15.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot15.Location = New System.Drawing.Point(132, 38)
        Me.build_p3_slot15.Name = "build_p3_slot15"
        Me.build_p3_slot15.Size = New System.Drawing.Size(114, 132)
        Me.build_p3_slot15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot15.TabIndex = 2
        Me.build_p3_slot15.TabStop = False
        Me.build_p3_slot15.Visible = False
        '
        'build_p3_slot16
        '
        Me.build_p3_slot16.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot16.Location = New System.Drawing.Point(132, 106)
        Me.build_p3_slot16.Name = "build_p3_slot16"
        Me.build_p3_slot16.Size = New System.Drawing.Size(114, 132)
        Me.build_p3_slot16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot16.TabIndex = 3
        Me.build_p3_slot16.TabStop = False
        Me.build_p3_slot16.Visible = False
        '
        'build_p3_slot17
        '
        Me.build_p3_slot17.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot17.Location = New System.Drawing.Point(248, 38)
        Me.build_p3_slot17.Name = "build_p3_slot17"
        Me.build_p3_slot17.Size = New System.Drawing.Size(114, 132)
        Me.build_p3_slot17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot17.TabIndex = 4
        Me.build_p3_slot17.TabStop = False
        Me.build_p3_slot17.Visible = False
        '
        'build_p3_slot18
        '
        Me.build_p3_slot18.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot18.Location = New System.Drawing.Point(248, 106)
        Me.build_p3_slot18.Name = "build_p3_slot18"
        Me.build_p3_slot18.Size = New System.Drawing.Size(114, 132)
        Me.build_p3_slot18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot18.TabIndex = 5
        Me.build_p3_slot18.TabStop = False
        Me.build_p3_slot18.Visible = False
        '
        'build_p3_slot19
        '
        Me.build_p3_slot19.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot19.Location = New System.Drawing.Point(364, 38)
        Me.build_p3_slot19.Name = "build_p3_slot19"
        Me.build_p3_slot19.Size = New System.Drawing.Size(114, 132)
        Me.build_p3_slot19.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot19.TabIndex = 6
        Me.build_p3_slot19.TabStop = False
        Me.build_p3_slot19.Visible = False
        '
        'build_p3_slot20
        '
        Me.build_p3_slot20.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot20.Location = New System.Drawing.Point(364, 106)
        Me.build_p3_slot20.Name = "build_p3_slot20"
        Me.build_p3_slot20.Size = New System.Drawing.Size(114, 132)
        Me.build_p3_slot20.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot20.TabIndex = 7
        Me.build_p3_slot20.TabStop = False
        Me.build_p3_slot20.Visible = False
        '
        'build_p3_slot1
        '
        Me.build_p3_slot1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot1.Location = New System.Drawing.Point(16, 38)
        Me.build_p3_slot1.Name = "build_p3_slot1"
        Me.build_p3_slot1.Size = New System.Drawing.Size(114, 64)
        Me.build_p3_slot1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot1.TabIndex = 8
        Me.build_p3_slot1.TabStop = False
        Me.build_p3_slot1.Visible = False
        '
        'build_p3_slot2
        '
        Me.build_p3_slot2.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot2.Location = New System.Drawing.Point(16, 106)
        Me.build_p3_slot2.Name = "build_p3_slot2"
        Me.build_p3_slot2.Size = New System.Drawing.Size(114, 64)
        Me.build_p3_slot2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot2.TabIndex = 9
        Me.build_p3_slot2.TabStop = False
        Me.build_p3_slot2.Visible = False
        '
        'build_p3_slot3
        '
        Me.build_p3_slot3.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot3.Location = New System.Drawing.Point(16, 174)
        Me.build_p3_slot3.Name = "build_p3_slot3"
        Me.build_p3_slot3.Size = New System.Drawing.Size(114, 64)
        Me.build_p3_slot3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot3.TabIndex = 10
        Me.build_p3_slot3.TabStop = False
        Me.build_p3_slot3.Visible = False
        '
        'build_p3_slot4
        '
        Me.build_p3_slot4.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot4.Location = New System.Drawing.Point(132, 38)
        Me.build_p3_slot4.Name = "build_p3_slot4"
        Me.build_p3_slot4.Size = New System.Drawing.Size(114, 64)
        Me.build_p3_slot4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot4.TabIndex = 11
        Me.build_p3_slot4.TabStop = False
        Me.build_p3_slot4.Visible = False
        '
        'build_p3_slot5
        '
        Me.build_p3_slot5.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot5.Location = New System.Drawing.Point(132, 106)
        Me.build_p3_slot5.Name = "build_p3_slot5"
        Me.build_p3_slot5.Size = New System.Drawing.Size(114, 64)
        Me.build_p3_slot5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot5.TabIndex = 12
        Me.build_p3_slot5.TabStop = False
        Me.build_p3_slot5.Visible = False
        '
        'build_p3_slot6
        '
        Me.build_p3_slot6.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot6.Location = New System.Drawing.Point(132, 174)
        Me.build_p3_slot6.Name = "build_p3_slot6"
        Me.build_p3_slot6.Size = New System.Drawing.Size(114, 64)
        Me.build_p3_slot6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot6.TabIndex = 13
        Me.build_p3_slot6.TabStop = False
        Me.build_p3_slot6.Visible = False
        '
        'build_p3_slot7
        '
        Me.build_p3_slot7.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot7.Location = New System.Drawing.Point(248, 38)
        Me.build_p3_slot7.Name = "build_p3_slot7"
        Me.build_p3_slot7.Size = New System.Drawing.Size(114, 64)
        Me.build_p3_slot7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot7.TabIndex = 14
        Me.build_p3_slot7.TabStop = False
        Me.build_p3_slot7.Visible = False
        '
        'build_p3_slot8
        '
        Me.build_p3_slot8.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot8.Location = New System.Drawing.Point(248, 106)
        Me.build_p3_slot8.Name = "build_p3_slot8"
        Me.build_p3_slot8.Size = New System.Drawing.Size(114, 64)
        Me.build_p3_slot8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot8.TabIndex = 15
        Me.build_p3_slot8.TabStop = False
        Me.build_p3_slot8.Visible = False
        '
        'build_p3_slot9
        '
        Me.build_p3_slot9.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot9.Location = New System.Drawing.Point(248, 174)
        Me.build_p3_slot9.Name = "build_p3_slot9"
        Me.build_p3_slot9.Size = New System.Drawing.Size(114, 64)
        Me.build_p3_slot9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot9.TabIndex = 16
        Me.build_p3_slot9.TabStop = False
        Me.build_p3_slot9.Visible = False
        '
        'build_p3_slot10
        '
        Me.build_p3_slot10.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot10.Location = New System.Drawing.Point(364, 38)
        Me.build_p3_slot10.Name = "build_p3_slot10"
        Me.build_p3_slot10.Size = New System.Drawing.Size(114, 64)
        Me.build_p3_slot10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot10.TabIndex = 17
        Me.build_p3_slot10.TabStop = False
        Me.build_p3_slot10.Visible = False
        '
        'build_p3_slot11
        '
        Me.build_p3_slot11.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot11.Location = New System.Drawing.Point(364, 106)
        Me.build_p3_slot11.Name = "build_p3_slot11"
        Me.build_p3_slot11.Size = New System.Drawing.Size(114, 64)
        Me.build_p3_slot11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot11.TabIndex = 18
        Me.build_p3_slot11.TabStop = False
        Me.build_p3_slot11.Visible = False
        '
        'build_p3_slot12
        '
        Me.build_p3_slot12.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.build_p3_slot12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.build_p3_slot12.Location = New System.Drawing.Point(364, 174)
        Me.build_p3_slot12.Name = "build_p3_slot12"
        Me.build_p3_slot12.Size = New System.Drawing.Size(114, 64)
        Me.build_p3_slot12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.build_p3_slot12.TabIndex = 19
        Me.build_p3_slot12.TabStop = False
        Me.build_p3_slot12.Visible = False
        '
        'plant_p3_slot1
        '
        Me.plant_p3_slot1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p3_slot1.Location = New System.Drawing.Point(94, 330)
        Me.plant_p3_slot1.Name = "plant_p3_slot1"
        Me.plant_p3_slot1.Size = New System.Drawing.Size(72, 74)
        Me.plant_p3_slot1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p3_slot1.TabIndex = 20
        Me.plant_p3_slot1.TabStop = False
        Me.plant_p3_slot1.Visible = False
        '
        'plant_p3_slot2
        '
        Me.plant_p3_slot2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p3_slot2.Location = New System.Drawing.Point(94, 408)
        Me.plant_p3_slot2.Name = "plant_p3_slot2"
        Me.plant_p3_slot2.Size = New System.Drawing.Size(72, 74)
        Me.plant_p3_slot2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p3_slot2.TabIndex = 21
        Me.plant_p3_slot2.TabStop = False
        Me.plant_p3_slot2.Visible = False
        '
        'plant_p3_slot3
        '
        Me.plant_p3_slot3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p3_slot3.Location = New System.Drawing.Point(170, 330)
        Me.plant_p3_slot3.Name = "plant_p3_slot3"
        Me.plant_p3_slot3.Size = New System.Drawing.Size(72, 74)
        Me.plant_p3_slot3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p3_slot3.TabIndex = 22
        Me.plant_p3_slot3.TabStop = False
        Me.plant_p3_slot3.Visible = False
        '
        'plant_p3_slot4
        '
        Me.plant_p3_slot4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p3_slot4.Location = New System.Drawing.Point(170, 408)
        Me.plant_p3_slot4.Name = "plant_p3_slot4"
        Me.plant_p3_slot4.Size = New System.Drawing.Size(72, 74)
        Me.plant_p3_slot4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p3_slot4.TabIndex = 23
        Me.plant_p3_slot4.TabStop = False
        Me.plant_p3_slot4.Visible = False
        '
        'plant_p3_slot5
        '
        Me.plant_p3_slot5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p3_slot5.Location = New System.Drawing.Point(246, 330)
        Me.plant_p3_slot5.Name = "plant_p3_slot5"
        Me.plant_p3_slot5.Size = New System.Drawing.Size(72, 74)
        Me.plant_p3_slot5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p3_slot5.TabIndex = 24
        Me.plant_p3_slot5.TabStop = False
        Me.plant_p3_slot5.Visible = False
        '
        'plant_p3_slot6
        '
        Me.plant_p3_slot6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p3_slot6.Location = New System.Drawing.Point(246, 408)
        Me.plant_p3_slot6.Name = "plant_p3_slot6"
        Me.plant_p3_slot6.Size = New System.Drawing.Size(72, 74)
        Me.plant_p3_slot6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p3_slot6.TabIndex = 25
        Me.plant_p3_slot6.TabStop = False
        Me.plant_p3_slot6.Visible = False
        '
        'plant_p3_slot7
        '
        Me.plant_p3_slot7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p3_slot7.Location = New System.Drawing.Point(322, 330)
        Me.plant_p3_slot7.Name = "plant_p3_slot7"
        Me.plant_p3_slot7.Size = New System.Drawing.Size(72, 74)
        Me.plant_p3_slot7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p3_slot7.TabIndex = 26
        Me.plant_p3_slot7.TabStop = False
        Me.plant_p3_slot7.Visible = False
        '
        'plant_p3_slot8
        '
        Me.plant_p3_slot8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p3_slot8.Location = New System.Drawing.Point(322, 408)
        Me.plant_p3_slot8.Name = "plant_p3_slot8"
        Me.plant_p3_slot8.Size = New System.Drawing.Size(72, 74)
        Me.plant_p3_slot8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p3_slot8.TabIndex = 27
        Me.plant_p3_slot8.TabStop = False
        Me.plant_p3_slot8.Visible = False
        '
        'plant_p3_slot9
        '
        Me.plant_p3_slot9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p3_slot9.Location = New System.Drawing.Point(398, 330)
        Me.plant_p3_slot9.Name = "plant_p3_slot9"
        Me.plant_p3_slot9.Size = New System.Drawing.Size(72, 74)
        Me.plant_p3_slot9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p3_slot9.TabIndex = 28
        Me.plant_p3_slot9.TabStop = False
        Me.plant_p3_slot9.Visible = False
        '
        'plant_p3_slot10
        '
        Me.plant_p3_slot10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p3_slot10.Location = New System.Drawing.Point(398, 408)
        Me.plant_p3_slot10.Name = "plant_p3_slot10"
        Me.plant_p3_slot10.Size = New System.Drawing.Size(72, 74)
        Me.plant_p3_slot10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p3_slot10.TabIndex = 29
        Me.plant_p3_slot10.TabStop = False
        Me.plant_p3_slot10.Visible = False
        '
        'plant_p3_slot11
        '
        Me.plant_p3_slot11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p3_slot11.Location = New System.Drawing.Point(474, 330)
        Me.plant_p3_slot11.Name = "plant_p3_slot11"
        Me.plant_p3_slot11.Size = New System.Drawing.Size(72, 74)
        Me.plant_p3_slot11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p3_slot11.TabIndex = 30
        Me.plant_p3_slot11.TabStop = False
        Me.plant_p3_slot11.Visible = False
        '
        'plant_p3_slot12
        '
        Me.plant_p3_slot12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plant_p3_slot12.Location = New System.Drawing.Point(474, 408)
        Me.plant_p3_slot12.Name = "plant_p3_slot12"
        Me.plant_p3_slot12.Size = New System.Drawing.Size(72, 74)
        Me.plant_p3_slot12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.plant_p3_slot12.TabIndex = 31
        Me.plant_p3_slot12.TabStop = False
        Me.plant_p3_slot12.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 256)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Colonists"
        '
        'idle_colonists_label
        '
        Me.idle_colonists_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.idle_colonists_label.Location = New System.Drawing.Point(16, 274)
        Me.idle_colonists_label.Name = "idle_colonists_label"
        Me.idle_colonists_label.Size = New System.Drawing.Size(36, 32)
        Me.idle_colonists_label.TabIndex = 33
        Me.idle_colonists_label.Text = "0"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(168, 256)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 16)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Indigo"
        '
        'num_indigo_label
        '
        Me.num_indigo_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_indigo_label.Location = New System.Drawing.Point(168, 274)
        Me.num_indigo_label.Name = "num_indigo_label"
        Me.num_indigo_label.Size = New System.Drawing.Size(36, 32)
        Me.num_indigo_label.TabIndex = 35
        Me.num_indigo_label.Text = "0"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(224, 256)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 16)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "Sugar"
        '
        'num_sugar_label
        '
        Me.num_sugar_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_sugar_label.Location = New System.Drawing.Point(224, 274)
        Me.num_sugar_label.Name = "num_sugar_label"
        Me.num_sugar_label.Size = New System.Drawing.Size(36, 32)
        Me.num_sugar_label.TabIndex = 37
        Me.num_sugar_label.Text = "0"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(280, 256)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 16)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "Corn"
        '
        'num_corn_label
        '
        Me.num_corn_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_corn_label.Location = New System.Drawing.Point(280, 274)
        Me.num_corn_label.Name = "num_corn_label"
        Me.num_corn_label.Size = New System.Drawing.Size(36, 32)
        Me.num_corn_label.TabIndex = 39
        Me.num_corn_label.Text = "0"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(336, 256)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 16)
        Me.Label5.TabIndex = 40
        Me.Label5.Text = "Tobacco"
        '
        'num_tobacco_label
        '
        Me.num_tobacco_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_tobacco_label.Location = New System.Drawing.Point(336, 274)
        Me.num_tobacco_label.Name = "num_tobacco_label"
        Me.num_tobacco_label.Size = New System.Drawing.Size(36, 32)
        Me.num_tobacco_label.TabIndex = 41
        Me.num_tobacco_label.Text = "0"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(392, 256)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 16)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Coffee"
        '
        'num_coffee_label
        '
        Me.num_coffee_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.num_coffee_label.Location = New System.Drawing.Point(392, 274)
        Me.num_coffee_label.Name = "num_coffee_label"
        Me.num_coffee_label.Size = New System.Drawing.Size(36, 32)
        Me.num_coffee_label.TabIndex = 43
        Me.num_coffee_label.Text = "0"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 330)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 16)
        Me.Label7.TabIndex = 44
        Me.Label7.Text = "Doubloons"
        '
        'gold_label
        '
        Me.gold_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gold_label.Location = New System.Drawing.Point(24, 348)
        Me.gold_label.Name = "gold_label"
        Me.gold_label.Size = New System.Drawing.Size(36, 32)
        Me.gold_label.TabIndex = 45
        Me.gold_label.Text = "0"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 386)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "VP Chips"
        '
        'vp_chips_label
        '
        Me.vp_chips_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vp_chips_label.Location = New System.Drawing.Point(24, 404)
        Me.vp_chips_label.Name = "vp_chips_label"
        Me.vp_chips_label.Size = New System.Drawing.Size(36, 32)
        Me.vp_chips_label.TabIndex = 47
        Me.vp_chips_label.Text = "0"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 442)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 16)
        Me.Label9.TabIndex = 48
        Me.Label9.Text = "VP Total"
        '
        'vp_total_label
        '
        Me.vp_total_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vp_total_label.Location = New System.Drawing.Point(24, 460)
        Me.vp_total_label.Name = "vp_total_label"
        Me.vp_total_label.Size = New System.Drawing.Size(36, 32)
        Me.vp_total_label.TabIndex = 49
        Me.vp_total_label.Text = "0"
        '
        'governor_pic
        '
        Me.governor_pic.BackColor = System.Drawing.Color.Gold
        Me.governor_pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.governor_pic.Location = New System.Drawing.Point(412, 500)
        Me.governor_pic.Name = "governor_pic"
        Me.governor_pic.Size = New System.Drawing.Size(52, 72)
        Me.governor_pic.TabIndex = 50
        Me.governor_pic.TabStop = False
        Me.governor_pic.Visible = False
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(404, 576)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 16)
        Me.Label10.TabIndex = 51
        Me.Label10.Text = "Governor"
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(404, 256)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(72, 24)
        Me.Button1.TabIndex = 52
        Me.Button1.Text = "Button1"
        Me.Button1.Visible = False
        '
        'Player3
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(494, 600)
        Me.Controls.Add(Me.build_p3_slot13)
        Me.Controls.Add(Me.build_p3_slot14)
        Me.Controls.Add(Me.build_p3_slot15)
        Me.Controls.Add(Me.build_p3_slot16)
        Me.Controls.Add(Me.build_p3_slot17)
        Me.Controls.Add(Me.build_p3_slot18)
        Me.Controls.Add(Me.build_p3_slot19)
        Me.Controls.Add(Me.build_p3_slot20)
        Me.Controls.Add(Me.build_p3_slot1)
        Me.Controls.Add(Me.build_p3_slot2)
        Me.Controls.Add(Me.build_p3_slot3)
        Me.Controls.Add(Me.build_p3_slot4)
        Me.Controls.Add(Me.build_p3_slot5)
        Me.Controls.Add(Me.build_p3_slot6)
        Me.Controls.Add(Me.build_p3_slot7)
        Me.Controls.Add(Me.build_p3_slot8)
        Me.Controls.Add(Me.build_p3_slot9)
        Me.Controls.Add(Me.build_p3_slot10)
        Me.Controls.Add(Me.build_p3_slot11)
        Me.Controls.Add(Me.build_p3_slot12)
        Me.Controls.Add(Me.plant_p3_slot1)
        Me.Controls.Add(Me.plant_p3_slot2)
        Me.Controls.Add(Me.plant_p3_slot3)
        Me.Controls.Add(Me.plant_p3_slot4)
        Me.Controls.Add(Me.plant_p3_slot5)
        Me.Controls.Add(Me.plant_p3_slot6)
        Me.Controls.Add(Me.plant_p3_slot7)
        Me.Controls.Add(Me.plant_p3_slot8)
        Me.Controls.Add(Me.plant_p3_slot9)
        Me.Controls.Add(Me.plant_p3_slot10)
        Me.Controls.Add(Me.plant_p3_slot11)
        Me.Controls.Add(Me.plant_p3_slot12)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.idle_colonists_label)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.num_indigo_label)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.num_sugar_label)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.num_corn_label)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.num_tobacco_label)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.num_coffee_label)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.gold_label)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.vp_chips_label)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.vp_total_label)
        Me.Controls.Add(Me.governor_pic)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Player3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.Text = "Player 3"
        Me.ResumeLayout(False)

    End Sub

#End Region

    ' Form1 shows this window again through Visible, so closing it with the X only hides it.
    Private Sub Player3_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only a user close is cancelled, so closes for other reasons, such as the application
        ' exiting, still proceed.
        If e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
