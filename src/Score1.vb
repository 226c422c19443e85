''' <summary>
''' Score window laid out as five identical player panels, each with a bold name line and four value
''' readouts (total, chips, buildings, tie-breaker) that start at "0" under fixed captions. The
''' class sets no scores itself. The Friend value labels let other code in the assembly write into
''' them directly. User closes of a non-modal instance are turned into hides, so the same instance
''' and whatever its labels show survive for later reuse.
''' </summary>
Public Class Score1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run before any label field is touched, since every field stays
    ''' Nothing until it creates the controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' For each slot N, pN_name_label and the four pN_*_label fields carry the values, while Label1
    ''' to Label20 are fixed captions that never change.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents p1_name_label As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Value labels are 26 px wide beside 76 px captions, so long numbers can be clipped.
    ''' </summary>
    Friend WithEvents p1_vp_total_label As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents p1_vp_chips_label As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents p1_vp_buildings_label As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents p1_tie_breaker_label As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents p2_name_label As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents p2_vp_total_label As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents p2_vp_chips_label As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents p2_vp_buildings_label As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents p2_tie_breaker_label As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents p3_name_label As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents p3_vp_total_label As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents p3_vp_chips_label As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents p3_vp_buildings_label As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents p3_tie_breaker_label As System.Windows.Forms.Label
    ''' <summary>
    ''' Panel 1 sits alone at (72, 8), and panels 2 to 5 form a row at y = 104, starting at x = 216,
    ''' 360, 504 and 648, 144 px apart. A further panel at that spacing would start at x = 792 and
    ''' pass the 800 px client width.
    ''' </summary>
    Friend WithEvents groupbox4 As System.Windows.Forms.GroupBox
    Friend WithEvents p4_name_label As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents p4_vp_total_label As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents p4_vp_chips_label As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents p4_vp_buildings_label As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents p4_tie_breaker_label As System.Windows.Forms.Label
    Friend WithEvents groupbox5 As System.Windows.Forms.GroupBox
    Friend WithEvents p5_name_label As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents p5_vp_total_label As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents p5_vp_chips_label As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents p5_vp_buildings_label As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents p5_tie_breaker_label As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.p1_name_label = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.p1_vp_total_label = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.p1_vp_chips_label = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.p1_vp_buildings_label = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.p1_tie_breaker_label = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.p2_name_label = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.p2_vp_total_label = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.p2_vp_chips_label = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.p2_vp_buildings_label = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.p2_tie_breaker_label = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.p3_name_label = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.p3_vp_total_label = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.p3_vp_chips_label = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.p3_vp_buildings_label = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.p3_tie_breaker_label = New System.Windows.Forms.Label()
        Me.groupbox4 = New System.Windows.Forms.GroupBox()
        Me.p4_name_label = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.p4_vp_total_label = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.p4_vp_chips_label = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.p4_vp_buildings_label = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.p4_tie_breaker_label = New System.Windows.Forms.Label()
        Me.groupbox5 = New System.Windows.Forms.GroupBox()
        Me.p5_name_label = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.p5_vp_total_label = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.p5_vp_chips_label = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.p5_vp_buildings_label = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.p5_tie_breaker_label = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.groupbox4.SuspendLayout()
        Me.groupbox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.p1_name_label)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.p1_vp_total_label)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.p1_vp_chips_label)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.p1_vp_buildings_label)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.p1_tie_breaker_label)
        Me.GroupBox1.Location = New System.Drawing.Point(72, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(112, 90)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'p1_name_label
        '
        Me.p1_name_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p1_name_label.Location = New System.Drawing.Point(6, 14)
        Me.p1_name_label.Name = "p1_name_label"
        Me.p1_name_label.Size = New System.Drawing.Size(100, 14)
        Me.p1_name_label.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 14)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "VP Total"
        '
        'p1_vp_total_label
        '
        Me.p1_vp_total_label.Location = New System.Drawing.Point(82, 30)
        Me.p1_vp_total_label.Name = "p1_vp_total_label"
        Me.p1_vp_total_label.Size = New System.Drawing.Size(26, 14)
        Me.p1_vp_total_label.TabIndex = 3
        Me.p1_vp_total_label.Text = "0"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 14)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "VP Chips"
        '
        'p1_vp_chips_label
        '
        Me.p1_vp_chips_label.Location = New System.Drawing.Point(82, 44)
        Me.p1_vp_chips_label.Name = "p1_vp_chips_label"
        Me.p1_vp_chips_label.Size = New System.Drawing.Size(26, 14)
        Me.p1_vp_chips_label.TabIndex = 5
        Me.p1_vp_chips_label.Text = "0"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 14)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "VP Buildings"
        '
        'p1_vp_buildings_label
        '
        Me.p1_vp_buildings_label.Location = New System.Drawing.Point(82, 58)
        Me.p1_vp_buildings_label.Name = "p1_vp_buildings_label"
        Me.p1_vp_buildings_label.Size = New System.Drawing.Size(26, 14)
        Me.p1_vp_buildings_label.TabIndex = 7
        Me.p1_vp_buildings_label.Text = "0"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 14)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Tie-breaker"
        '
        'p1_tie_breaker_label
        '
        Me.p1_tie_breaker_label.Location = New System.Drawing.Point(82, 72)
        Me.p1_tie_breaker_label.Name = "p1_tie_breaker_label"
        Me.p1_tie_breaker_label.Size = New System.Drawing.Size(26, 14)
        Me.p1_tie_breaker_label.TabIndex = 9
        Me.p1_tie_breaker_label.Text = "0"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.p2_name_label)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.p2_vp_total_label)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.p2_vp_chips_label)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.p2_vp_buildings_label)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.p2_tie_breaker_label)
        Me.GroupBox2.Location = New System.Drawing.Point(216, 104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(112, 90)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        '
        'p2_name_label
        '
        Me.p2_name_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p2_name_label.Location = New System.Drawing.Point(6, 14)
        Me.p2_name_label.Name = "p2_name_label"
        Me.p2_name_label.Size = New System.Drawing.Size(100, 14)
        Me.p2_name_label.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 14)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "VP Total"
        '
        'p2_vp_total_label
        '
        Me.p2_vp_total_label.Location = New System.Drawing.Point(82, 30)
        Me.p2_vp_total_label.Name = "p2_vp_total_label"
        Me.p2_vp_total_label.Size = New System.Drawing.Size(26, 14)
        Me.p2_vp_total_label.TabIndex = 13
        Me.p2_vp_total_label.Text = "0"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(6, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 14)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "VP Chips"
        '
        'p2_vp_chips_label
        '
        Me.p2_vp_chips_label.Location = New System.Drawing.Point(82, 44)
        Me.p2_vp_chips_label.Name = "p2_vp_chips_label"
        Me.p2_vp_chips_label.Size = New System.Drawing.Size(26, 14)
        Me.p2_vp_chips_label.TabIndex = 15
        Me.p2_vp_chips_label.Text = "0"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 58)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 14)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "VP Buildings"
        '
        'p2_vp_buildings_label
        '
        Me.p2_vp_buildings_label.Location = New System.Drawing.Point(82, 58)
        Me.p2_vp_buildings_label.Name = "p2_vp_buildings_label"
        Me.p2_vp_buildings_label.Size = New System.Drawing.Size(26, 14)
        Me.p2_vp_buildings_label.TabIndex = 17
        Me.p2_vp_buildings_label.Text = "0"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(76, 14)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Tie-breaker"
        '
        'p2_tie_breaker_label
        '
        Me.p2_tie_breaker_label.Location = New System.Drawing.Point(82, 72)
        Me.p2_tie_breaker_label.Name = "p2_tie_breaker_label"
        Me.p2_tie_breaker_label.Size = New System.Drawing.Size(26, 14)
        Me.p2_tie_breaker_label.TabIndex = 19
        Me.p2_tie_breaker_label.Text = "0"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.p3_name_label)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.p3_vp_total_label)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.p3_vp_chips_label)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.p3_vp_buildings_label)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.p3_tie_breaker_label)
        Me.GroupBox3.Location = New System.Drawing.Point(360, 104)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(112, 90)
        Me.GroupBox3.TabIndex = 20
        Me.GroupBox3.TabStop = False
        '
        'p3_name_label
        '
        Me.p3_name_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p3_name_label.Location = New System.Drawing.Point(6, 14)
        Me.p3_name_label.Name = "p3_name_label"
        Me.p3_name_label.Size = New System.Drawing.Size(100, 14)
        Me.p3_name_label.TabIndex = 21
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 14)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "VP Total"
        '
        'p3_vp_total_label
        '
        Me.p3_vp_total_label.Location = New System.Drawing.Point(82, 30)
        Me.p3_vp_total_label.Name = "p3_vp_total_label"
        Me.p3_vp_total_label.Size = New System.Drawing.Size(26, 14)
        Me.p3_vp_total_label.TabIndex = 23
        Me.p3_vp_total_label.Text = "0"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(6, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(76, 14)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "VP Chips"
        '
        'p3_vp_chips_label
        '
        Me.p3_vp_chips_label.Location = New System.Drawing.Point(82, 44)
        Me.p3_vp_chips_label.Name = "p3_vp_chips_label"
        Me.p3_vp_chips_label.Size = New System.Drawing.Size(26, 14)
        Me.p3_vp_chips_label.TabIndex = 25
        Me.p3_vp_chips_label.Text = "0"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 58)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 14)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "VP Buildings"
        '
        'p3_vp_buildings_label
        '
        Me.p3_vp_buildings_label.Location = New System.Drawing.Point(82, 58)
        Me.p3_vp_buildings_label.Name = "p3_vp_buildings_label"
        Me.p3_vp_buildings_label.Size = New System.Drawing.Size(26, 14)
        Me.p3_vp_buildings_label.TabIndex = 27
        Me.p3_vp_buildings_label.Text = "0"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(6, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(76, 14)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "Tie-breaker"
        '
        'p3_tie_breaker_label
        '
        Me.p3_tie_breaker_label.Location = New System.Drawing.Point(82, 72)
        Me.p3_tie_breaker_label.Name = "p3_tie_breaker_label"
        Me.p3_tie_breaker_label.Size = New System.Drawing.Size(26, 14)
        Me.p3_tie_breaker_label.TabIndex = 29
        Me.p3_tie_breaker_label.Text = "0"
        '
        'groupbox4
        '
        Me.groupbox4.Controls.Add(Me.p4_name_label)
        Me.groupbox4.Controls.Add(Me.Label13)
        Me.groupbox4.Controls.Add(Me.p4_vp_total_label)
        Me.groupbox4.Controls.Add(Me.Label14)
        Me.groupbox4.Controls.Add(Me.p4_vp_chips_label)
        Me.groupbox4.Controls.Add(Me.Label15)
        Me.groupbox4.Controls.Add(Me.p4_vp_buildings_label)
        Me.groupbox4.Controls.Add(Me.Label16)
        Me.groupbox4.Controls.Add(Me.p4_tie_breaker_label)
        Me.groupbox4.Location = New System.Drawing.Point(504, 104)
        Me.groupbox4.Name = "groupbox4"
        Me.groupbox4.Size = New System.Drawing.Size(112, 90)
        Me.groupbox4.TabIndex = 30
        Me.groupbox4.TabStop = False
        '
        'p4_name_label
        '
        Me.p4_name_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p4_name_label.Location = New System.Drawing.Point(6, 14)
        Me.p4_name_label.Name = "p4_name_label"
        Me.p4_name_label.Size = New System.Drawing.Size(100, 14)
        Me.p4_name_label.TabIndex = 31
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(6, 30)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(76, 14)
        Me.Label13.TabIndex = 32
        Me.Label13.Text = "VP Total"
        '
        'p4_vp_total_label
        '
        Me.p4_vp_total_label.Location = New System.Drawing.Point(82, 30)
        Me.p4_vp_total_label.Name = "p4_vp_total_label"
        Me.p4_vp_total_label.Size = New System.Drawing.Size(26, 14)
        Me.p4_vp_total_label.TabIndex = 33
        Me.p4_vp_total_label.Text = "0"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 44)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 14)
        Me.Label14.TabIndex = 34
        Me.Label14.Text = "VP Chips"
        '
        'p4_vp_chips_label
        '
        Me.p4_vp_chips_label.Location = New System.Drawing.Point(82, 44)
        Me.p4_vp_chips_label.Name = "p4_vp_chips_label"
        Me.p4_vp_chips_label.Size = New System.Drawing.Size(26, 14)
        Me.p4_vp_chips_label.TabIndex = 35
        Me.p4_vp_chips_label.Text = "0"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(6, 58)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 14)
        Me.Label15.TabIndex = 36
        Me.Label15.Text = "VP Buildings"
        '
        'p4_vp_buildings_label
        '
        Me.p4_vp_buildings_label.Location = New System.Drawing.Point(82, 58)
        Me.p4_vp_buildings_label.Name = "p4_vp_buildings_label"
        Me.p4_vp_buildings_label.Size = New System.Drawing.Size(26, 14)
        Me.p4_vp_buildings_label.TabIndex = 37
        Me.p4_vp_buildings_label.Text = "0"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(6, 72)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(76, 14)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "Tie-breaker"
        '
        'p4_tie_breaker_label
        '
        Me.p4_tie_breaker_label.Location = New System.Drawing.Point(82, 72)
        Me.p4_tie_breaker_label.Name = "p4_tie_breaker_label"
        Me.p4_tie_breaker_label.Size = New System.Drawing.Size(26, 14)
        Me.p4_tie_breaker_label.TabIndex = 39
        Me.p4_tie_breaker_label.Text = "0"
        '
        'groupbox5
        '
        Me.groupbox5.Controls.Add(Me.p5_name_label)
        Me.groupbox5.Controls.Add(Me.Label17)
        Me.groupbox5.Controls.Add(Me.p5_vp_total_label)
        Me.groupbox5.Controls.Add(Me.Label18)
        Me.groupbox5.Controls.Add(Me.p5_vp_chips_label)
        Me.groupbox5.Controls.Add(Me.Label19)
        Me.groupbox5.Controls.Add(Me.p5_vp_buildings_label)
        Me.groupbox5.Controls.Add(Me.Label20)
        Me.groupbox5.Controls.Add(Me.p5_tie_breaker_label)
        Me.groupbox5.Location = New System.Drawing.Point(648, 104)
        Me.groupbox5.Name = "groupbox5"
        Me.groupbox5.Size = New System.Drawing.Size(112, 90)
        Me.groupbox5.TabIndex = 40
        Me.groupbox5.TabStop = False
        '
        'p5_name_label
        '
        Me.p5_name_label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.p5_name_label.Location = New System.Drawing.Point(6, 14)
        Me.p5_name_label.Name = "p5_name_label"
        Me.p5_name_label.Size = New System.Drawing.Size(100, 14)
        Me.p5_name_label.TabIndex = 41
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(6, 30)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 14)
        Me.Label17.TabIndex = 42
        Me.Label17.Text = "VP Total"
        '
        'p5_vp_total_label
        '
        Me.p5_vp_total_label.Location = New System.Drawing.Point(82, 30)
        Me.p5_vp_total_label.Name = "p5_vp_total_label"
        Me.p5_vp_total_label.Size = New System.Drawing.Size(26, 14)
        Me.p5_vp_total_label.TabIndex = 43
        Me.p5_vp_total_label.Text = "0"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(6, 44)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(76, 14)
        Me.Label18.TabIndex = 44
        Me.Label18.Text = "VP Chips"
        '
        'p5_vp_chips_label
        '
        Me.p5_vp_chips_label.Location = New System.Drawing.Point(82, 44)
        Me.p5_vp_chips_label.Name = "p5_vp_chips_label"
        Me.p5_vp_chips_label.Size = New System.Drawing.Size(26, 14)
        Me.p5_vp_chips_label.TabIndex = 45
        Me.p5_vp_chips_label.Text = "0"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(6, 58)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(76, 14)
        Me.Label19.TabIndex = 46
        Me.Label19.Text = "VP Buildings"
        '
        'p5_vp_buildings_label
        '
        Me.p5_vp_buildings_label.Location = New System.Drawing.Point(82, 58)
        Me.p5_vp_buildings_label.Name = "p5_vp_buildings_label"
        Me.p5_vp_buildings_label.Size = New System.Drawing.Size(26, 14)
        Me.p5_vp_buildings_label.TabIndex = 47
        Me.p5_vp_buildings_label.Text = "0"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(6, 72)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(76, 14)
        Me.Label20.TabIndex = 48
        Me.Label20.Text = "Tie-breaker"
        '
        'p5_tie_breaker_label
        '
        Me.p5_tie_breaker_label.Location = New System.Drawing.Point(82, 72)
        Me.p5_tie_breaker_label.Name = "p5_tie_breaker_label"
        Me.p5_tie_breaker_label.Size = New System.Drawing.Size(26, 14)
        Me.p5_tie_breaker_label.TabIndex = 49
        Me.p5_tie_breaker_label.Text = "0"
        '
        'Score1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(800, 202)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.groupbox4)
        Me.Controls.Add(Me.groupbox5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Score1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.Text = "Score"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.groupbox4.ResumeLayout(False)
        Me.groupbox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    ' Form1 shows this window again through Visible, so closing it with the X only hides it.
    ' Shown modal (score_summary) it closes as a dialog does, so the windows behind it wake up.
    Private Sub Score1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only user-initiated closes of a non-modal form are caught; closes from the system or
        ' application shutdown go through normally.
        If e.CloseReason = System.Windows.Forms.CloseReason.UserClosing And Not Me.Modal Then
            ' Cancelling keeps the form from being disposed, since a closed non-modal form is
            ' disposed and could not be shown again.
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
