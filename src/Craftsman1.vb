''' <summary>
''' Shows a fixed-size table of crop counts for up to five players. It has a bold header row
''' (Player, Indigo, Sugar, Corn, Tobacco, Coffee) and five rows below it, each 24 pixels apart.
''' Each row has an empty name label, five count labels that start at "0", and a "Craftsman +1"
''' label that starts hidden. The form sets none of these itself. Because the labels are Friend,
''' other code in the assembly fills in the names and counts and shows the craftsman label before
''' the form is displayed. The OK button is both AcceptButton and CancelButton, so Enter, Escape and
''' clicking OK all close the form with OK.
''' </summary>
Public Class Craftsman1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents p1_name_label As System.Windows.Forms.Label
    Friend WithEvents p1_indigo_label As System.Windows.Forms.Label
    Friend WithEvents p1_sugar_label As System.Windows.Forms.Label
    Friend WithEvents p1_corn_label As System.Windows.Forms.Label
    Friend WithEvents p1_tobacco_label As System.Windows.Forms.Label
    Friend WithEvents p1_coffee_label As System.Windows.Forms.Label
    Friend WithEvents p1_craftsman_label As System.Windows.Forms.Label
    Friend WithEvents p2_name_label As System.Windows.Forms.Label
    Friend WithEvents p2_indigo_label As System.Windows.Forms.Label
    Friend WithEvents p2_sugar_label As System.Windows.Forms.Label
    Friend WithEvents p2_corn_label As System.Windows.Forms.Label
    Friend WithEvents p2_tobacco_label As System.Windows.Forms.Label
    Friend WithEvents p2_coffee_label As System.Windows.Forms.Label
    Friend WithEvents p2_craftsman_label As System.Windows.Forms.Label
    Friend WithEvents p3_name_label As System.Windows.Forms.Label
    Friend WithEvents p3_indigo_label As System.Windows.Forms.Label
    Friend WithEvents p3_sugar_label As System.Windows.Forms.Label
    Friend WithEvents p3_corn_label As System.Windows.Forms.Label
    Friend WithEvents p3_tobacco_label As System.Windows.Forms.Label
    Friend WithEvents p3_coffee_label As System.Windows.Forms.Label
    Friend WithEvents p3_craftsman_label As System.Windows.Forms.Label
    Friend WithEvents p4_name_label As System.Windows.Forms.Label
    Friend WithEvents p4_indigo_label As System.Windows.Forms.Label
    Friend WithEvents p4_sugar_label As System.Windows.Forms.Label
    Friend WithEvents p4_corn_label As System.Windows.Forms.Label
    Friend WithEvents p4_tobacco_label As System.Windows.Forms.Label
    Friend WithEvents p4_coffee_label As System.Windows.Forms.Label
    Friend WithEvents p4_craftsman_label As System.Windows.Forms.Label
    Friend WithEvents p5_name_label As System.Windows.Forms.Label
    Friend WithEvents p5_indigo_label As System.Windows.Forms.Label
    Friend WithEvents p5_sugar_label As System.Windows.Forms.Label
    Friend WithEvents p5_corn_label As System.Windows.Forms.Label
    Friend WithEvents p5_tobacco_label As System.Windows.Forms.Label
    Friend WithEvents p5_coffee_label As System.Windows.Forms.Label
    Friend WithEvents p5_craftsman_label As System.Windows.Forms.Label
    Friend WithEvents ok_button As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.p1_name_label = New System.Windows.Forms.Label()
        Me.p1_indigo_label = New System.Windows.Forms.Label()
        Me.p1_sugar_label = New System.Windows.Forms.Label()
        Me.p1_corn_label = New System.Windows.Forms.Label()
        Me.p1_tobacco_label = New System.Windows.Forms.Label()
        Me.p1_coffee_label = New System.Windows.Forms.Label()
        Me.p1_craftsman_label = New System.Windows.Forms.Label()
        Me.p2_name_label = New System.Windows.Forms.Label()
        Me.p2_indigo_label = New System.Windows.Forms.Label()
        Me.p2_sugar_label = New System.Windows.Forms.Label()
        Me.p2_corn_label = New System.Windows.Forms.Label()
        Me.p2_tobacco_label = New System.Windows.Forms.Label()
        Me.p2_coffee_label = New System.Windows.Forms.Label()
        Me.p2_craftsman_label = New System.Windows.Forms.Label()
        Me.p3_name_label = New System.Windows.Forms.Label()
        Me.p3_indigo_label = New System.Windows.Forms.Label()
        Me.p3_sugar_label = New System.Windows.Forms.Label()
        Me.p3_corn_label = New System.Windows.Forms.Label()
        Me.p3_tobacco_label = New System.Windows.Forms.Label()
        Me.p3_coffee_label = New System.Windows.Forms.Label()
        Me.p3_craftsman_label = New System.Windows.Forms.Label()
        Me.p4_name_label = New System.Windows.Forms.Label()
        Me.p4_indigo_label = New System.Windows.Forms.Label()
        Me.p4_sugar_label = New System.Windows.Forms.Label()
        Me.p4_corn_label = New System.Windows.Forms.Label()
        Me.p4_tobacco_label = New System.Windows.Forms.Label()
        Me.p4_coffee_label = New System.Windows.Forms.Label()
        Me.p4_craftsman_label = New System.Windows.Forms.Label()
        Me.p5_name_label = New System.Windows.Forms.Label()
        Me.p5_indigo_label = New System.Windows.Forms.Label()
        Me.p5_sugar_label = New System.Windows.Forms.Label()
        Me.p5_corn_label = New System.Windows.Forms.Label()
        Me.p5_tobacco_label = New System.Windows.Forms.Label()
        Me.p5_coffee_label = New System.Windows.Forms.Label()
        Me.p5_craftsman_label = New System.Windows.Forms.Label()
        Me.ok_button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(0, 102)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(560, 24)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(0, 126)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(560, 24)
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Player"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(140, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Indigo"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(204, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Sugar"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(268, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Corn"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(332, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Tobacco"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(396, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 16)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Coffee"
        '
        'p1_name_label
        '
        Me.p1_name_label.Location = New System.Drawing.Point(12, 36)
        Me.p1_name_label.Name = "p1_name_label"
        Me.p1_name_label.Size = New System.Drawing.Size(120, 16)
        Me.p1_name_label.TabIndex = 8
        '
        'p1_indigo_label
        '
        Me.p1_indigo_label.Location = New System.Drawing.Point(140, 36)
        Me.p1_indigo_label.Name = "p1_indigo_label"
        Me.p1_indigo_label.Size = New System.Drawing.Size(60, 16)
        Me.p1_indigo_label.TabIndex = 9
        Me.p1_indigo_label.Text = "0"
        '
        'p1_sugar_label
        '
        Me.p1_sugar_label.Location = New System.Drawing.Point(204, 36)
        Me.p1_sugar_label.Name = "p1_sugar_label"
        Me.p1_sugar_label.Size = New System.Drawing.Size(60, 16)
        Me.p1_sugar_label.TabIndex = 10
        Me.p1_sugar_label.Text = "0"
        '
        'p1_corn_label
        '
        Me.p1_corn_label.Location = New System.Drawing.Point(268, 36)
        Me.p1_corn_label.Name = "p1_corn_label"
        Me.p1_corn_label.Size = New System.Drawing.Size(60, 16)
        Me.p1_corn_label.TabIndex = 11
        Me.p1_corn_label.Text = "0"
        '
        'p1_tobacco_label
        '
        Me.p1_tobacco_label.Location = New System.Drawing.Point(332, 36)
        Me.p1_tobacco_label.Name = "p1_tobacco_label"
        Me.p1_tobacco_label.Size = New System.Drawing.Size(60, 16)
        Me.p1_tobacco_label.TabIndex = 12
        Me.p1_tobacco_label.Text = "0"
        '
        'p1_coffee_label
        '
        Me.p1_coffee_label.Location = New System.Drawing.Point(396, 36)
        Me.p1_coffee_label.Name = "p1_coffee_label"
        Me.p1_coffee_label.Size = New System.Drawing.Size(60, 16)
        Me.p1_coffee_label.TabIndex = 13
        Me.p1_coffee_label.Text = "0"
        '
        'p1_craftsman_label
        '
        Me.p1_craftsman_label.Location = New System.Drawing.Point(460, 36)
        Me.p1_craftsman_label.Name = "p1_craftsman_label"
        Me.p1_craftsman_label.Size = New System.Drawing.Size(92, 16)
        Me.p1_craftsman_label.TabIndex = 14
        Me.p1_craftsman_label.Text = "Craftsman +1"
        Me.p1_craftsman_label.Visible = False
        '
        'p2_name_label
        '
        Me.p2_name_label.Location = New System.Drawing.Point(12, 60)
        Me.p2_name_label.Name = "p2_name_label"
        Me.p2_name_label.Size = New System.Drawing.Size(120, 16)
        Me.p2_name_label.TabIndex = 15
        '
        'p2_indigo_label
        '
        Me.p2_indigo_label.Location = New System.Drawing.Point(140, 60)
        Me.p2_indigo_label.Name = "p2_indigo_label"
        Me.p2_indigo_label.Size = New System.Drawing.Size(60, 16)
        Me.p2_indigo_label.TabIndex = 16
        Me.p2_indigo_label.Text = "0"
        '
        'p2_sugar_label
        '
        Me.p2_sugar_label.Location = New System.Drawing.Point(204, 60)
        Me.p2_sugar_label.Name = "p2_sugar_label"
        Me.p2_sugar_label.Size = New System.Drawing.Size(60, 16)
        Me.p2_sugar_label.TabIndex = 17
        Me.p2_sugar_label.Text = "0"
        '
        'p2_corn_label
        '
        Me.p2_corn_label.Location = New System.Drawing.Point(268, 60)
        Me.p2_corn_label.Name = "p2_corn_label"
        Me.p2_corn_label.Size = New System.Drawing.Size(60, 16)
        Me.p2_corn_label.TabIndex = 18
        Me.p2_corn_label.Text = "0"
        '
        'p2_tobacco_label
        '
        Me.p2_tobacco_label.Location = New System.Drawing.Point(332, 60)
        Me.p2_tobacco_label.Name = "p2_tobacco_label"
        Me.p2_tobacco_label.Size = New System.Drawing.Size(60, 16)
        Me.p2_tobacco_label.TabIndex = 19
        Me.p2_tobacco_label.Text = "0"
        '
        'p2_coffee_label
        '
        Me.p2_coffee_label.Location = New System.Drawing.Point(396, 60)
        Me.p2_coffee_label.Name = "p2_coffee_label"
        Me.p2_coffee_label.Size = New System.Drawing.Size(60, 16)
        Me.p2_coffee_label.TabIndex = 20
        Me.p2_coffee_label.Text = "0"
        '
        'p2_craftsman_label
        '
        Me.p2_craftsman_label.Location = New System.Drawing.Point(460, 60)
        Me.p2_craftsman_label.Name = "p2_craftsman_label"
        Me.p2_craftsman_label.Size = New System.Drawing.Size(92, 16)
        Me.p2_craftsman_label.TabIndex = 21
        Me.p2_craftsman_label.Text = "Craftsman +1"
        Me.p2_craftsman_label.Visible = False
        '
        'p3_name_label
        '
        Me.p3_name_label.Location = New System.Drawing.Point(12, 84)
        Me.p3_name_label.Name = "p3_name_label"
        Me.p3_name_label.Size = New System.Drawing.Size(120, 16)
        Me.p3_name_label.TabIndex = 22
        '
        'p3_indigo_label
        '
        Me.p3_indigo_label.Location = New System.Drawing.Point(140, 84)
        Me.p3_indigo_label.Name = "p3_indigo_label"
        Me.p3_indigo_label.Size = New System.Drawing.Size(60, 16)
        Me.p3_indigo_label.TabIndex = 23
        Me.p3_indigo_label.Text = "0"
        '
        'p3_sugar_label
        '
        Me.p3_sugar_label.Location = New System.Drawing.Point(204, 84)
        Me.p3_sugar_label.Name = "p3_sugar_label"
        Me.p3_sugar_label.Size = New System.Drawing.Size(60, 16)
        Me.p3_sugar_label.TabIndex = 24
        Me.p3_sugar_label.Text = "0"
        '
        'p3_corn_label
        '
        Me.p3_corn_label.Location = New System.Drawing.Point(268, 84)
        Me.p3_corn_label.Name = "p3_corn_label"
        Me.p3_corn_label.Size = New System.Drawing.Size(60, 16)
        Me.p3_corn_label.TabIndex = 25
        Me.p3_corn_label.Text = "0"
        '
        'p3_tobacco_label
        '
        Me.p3_tobacco_label.Location = New System.Drawing.Point(332, 84)
        Me.p3_tobacco_label.Name = "p3_tobacco_label"
        Me.p3_tobacco_label.Size = New System.Drawing.Size(60, 16)
        Me.p3_tobacco_label.TabIndex = 26
        Me.p3_tobacco_label.Text = "0"
        '
        'p3_coffee_label
        '
        Me.p3_coffee_label.Location = New System.Drawing.Point(396, 84)
        Me.p3_coffee_label.Name = "p3_coffee_label"
        Me.p3_coffee_label.Size = New System.Drawing.Size(60, 16)
        Me.p3_coffee_label.TabIndex = 27
        Me.p3_coffee_label.Text = "0"
        '
        'p3_craftsman_label
        '
        Me.p3_craftsman_label.Location = New System.Drawing.Point(460, 84)
        Me.p3_craftsman_label.Name = "p3_craftsman_label"
        Me.p3_craftsman_label.Size = New System.Drawing.Size(92, 16)
        Me.p3_craftsman_label.TabIndex = 28
        Me.p3_craftsman_label.Text = "Craftsman +1"
        Me.p3_craftsman_label.Visible = False
        '
        'p4_name_label
        '
        Me.p4_name_label.Location = New System.Drawing.Point(12, 108)
        Me.p4_name_label.Name = "p4_name_label"
        Me.p4_name_label.Size = New System.Drawing.Size(120, 16)
        Me.p4_name_label.TabIndex = 29
        '
        'p4_indigo_label
        '
        Me.p4_indigo_label.Location = New System.Drawing.Point(140, 108)
        Me.p4_indigo_label.Name = "p4_indigo_label"
        Me.p4_indigo_label.Size = New System.Drawing.Size(60, 16)
        Me.p4_indigo_label.TabIndex = 30
        Me.p4_indigo_label.Text = "0"
        '
        'p4_sugar_label
        '
        Me.p4_sugar_label.Location = New System.Drawing.Point(204, 108)
        Me.p4_sugar_label.Name = "p4_sugar_label"
        Me.p4_sugar_label.Size = New System.Drawing.Size(60, 16)
        Me.p4_sugar_label.TabIndex = 31
        Me.p4_sugar_label.Text = "0"
        '
        'p4_corn_label
        '
        Me.p4_corn_label.Location = New System.Drawing.Point(268, 108)
        Me.p4_corn_label.Name = "p4_corn_label"
        Me.p4_corn_label.Size = New System.Drawing.Size(60, 16)
        Me.p4_corn_label.TabIndex = 32
        Me.p4_corn_label.Text = "0"
        '
        'p4_tobacco_label
        '
        Me.p4_tobacco_label.Location = New System.Drawing.Point(332, 108)
        Me.p4_tobacco_label.Name = "p4_tobacco_label"
        Me.p4_tobacco_label.Size = New System.Drawing.Size(60, 16)
        Me.p4_tobacco_label.TabIndex = 33
        Me.p4_tobacco_label.Text = "0"
        '
        'p4_coffee_label
        '
        Me.p4_coffee_label.Location = New System.Drawing.Point(396, 108)
        Me.p4_coffee_label.Name = "p4_coffee_label"
        Me.p4_coffee_label.Size = New System.Drawing.Size(60, 16)
        Me.p4_coffee_label.TabIndex = 34
        Me.p4_coffee_label.Text = "0"
        '
        'p4_craftsman_label
        '
        Me.p4_craftsman_label.Location = New System.Drawing.Point(460, 108)
        Me.p4_craftsman_label.Name = "p4_craftsman_label"
        Me.p4_craftsman_label.Size = New System.Drawing.Size(92, 16)
        Me.p4_craftsman_label.TabIndex = 35
        Me.p4_craftsman_label.Text = "Craftsman +1"
        Me.p4_craftsman_label.Visible = False
        '
        'p5_name_label
        '
        Me.p5_name_label.Location = New System.Drawing.Point(12, 132)
        Me.p5_name_label.Name = "p5_name_label"
        Me.p5_name_label.Size = New System.Drawing.Size(120, 16)
        Me.p5_name_label.TabIndex = 36
        '
        'p5_indigo_label
        '
        Me.p5_indigo_label.Location = New System.Drawing.Point(140, 132)
        Me.p5_indigo_label.Name = "p5_indigo_label"
        Me.p5_indigo_label.Size = New System.Drawing.Size(60, 16)
        Me.p5_indigo_label.TabIndex = 37
        Me.p5_indigo_label.Text = "0"
        '
        'p5_sugar_label
        '
        Me.p5_sugar_label.Location = New System.Drawing.Point(204, 132)
        Me.p5_sugar_label.Name = "p5_sugar_label"
        Me.p5_sugar_label.Size = New System.Drawing.Size(60, 16)
        Me.p5_sugar_label.TabIndex = 38
        Me.p5_sugar_label.Text = "0"
        '
        'p5_corn_label
        '
        Me.p5_corn_label.Location = New System.Drawing.Point(268, 132)
        Me.p5_corn_label.Name = "p5_corn_label"
        Me.p5_corn_label.Size = New System.Drawing.Size(60, 16)
        Me.p5_corn_label.TabIndex = 39
        Me.p5_corn_label.Text = "0"
        '
        'p5_tobacco_label
        '
        Me.p5_tobacco_label.Location = New System.Drawing.Point(332, 132)
        Me.p5_tobacco_label.Name = "p5_tobacco_label"
        Me.p5_tobacco_label.Size = New System.Drawing.Size(60, 16)
        Me.p5_tobacco_label.TabIndex = 40
        Me.p5_tobacco_label.Text = "0"
        '
        'p5_coffee_label
        '
        Me.p5_coffee_label.Location = New System.Drawing.Point(396, 132)
        Me.p5_coffee_label.Name = "p5_coffee_label"
        Me.p5_coffee_label.Size = New System.Drawing.Size(60, 16)
        Me.p5_coffee_label.TabIndex = 41
        Me.p5_coffee_label.Text = "0"
        '
        'p5_craftsman_label
        '
        Me.p5_craftsman_label.Location = New System.Drawing.Point(460, 132)
        Me.p5_craftsman_label.Name = "p5_craftsman_label"
        Me.p5_craftsman_label.Size = New System.Drawing.Size(92, 16)
        Me.p5_craftsman_label.TabIndex = 42
        Me.p5_craftsman_label.Text = "Craftsman +1"
        Me.p5_craftsman_label.Visible = False
        '
        'ok_button
        '
        Me.ok_button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ok_button.Location = New System.Drawing.Point(468, 164)
        Me.ok_button.Name = "ok_button"
        Me.ok_button.Size = New System.Drawing.Size(80, 24)
        Me.ok_button.TabIndex = 43
        Me.ok_button.Text = "OK"
        '
        'Craftsman1
        '
        Me.AcceptButton = Me.ok_button
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ok_button
        Me.ClientSize = New System.Drawing.Size(560, 200)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.p1_name_label)
        Me.Controls.Add(Me.p1_indigo_label)
        Me.Controls.Add(Me.p1_sugar_label)
        Me.Controls.Add(Me.p1_corn_label)
        Me.Controls.Add(Me.p1_tobacco_label)
        Me.Controls.Add(Me.p1_coffee_label)
        Me.Controls.Add(Me.p1_craftsman_label)
        Me.Controls.Add(Me.p2_name_label)
        Me.Controls.Add(Me.p2_indigo_label)
        Me.Controls.Add(Me.p2_sugar_label)
        Me.Controls.Add(Me.p2_corn_label)
        Me.Controls.Add(Me.p2_tobacco_label)
        Me.Controls.Add(Me.p2_coffee_label)
        Me.Controls.Add(Me.p2_craftsman_label)
        Me.Controls.Add(Me.p3_name_label)
        Me.Controls.Add(Me.p3_indigo_label)
        Me.Controls.Add(Me.p3_sugar_label)
        Me.Controls.Add(Me.p3_corn_label)
        Me.Controls.Add(Me.p3_tobacco_label)
        Me.Controls.Add(Me.p3_coffee_label)
        Me.Controls.Add(Me.p3_craftsman_label)
        Me.Controls.Add(Me.p4_name_label)
        Me.Controls.Add(Me.p4_indigo_label)
        Me.Controls.Add(Me.p4_sugar_label)
        Me.Controls.Add(Me.p4_corn_label)
        Me.Controls.Add(Me.p4_tobacco_label)
        Me.Controls.Add(Me.p4_coffee_label)
        Me.Controls.Add(Me.p4_craftsman_label)
        Me.Controls.Add(Me.p5_name_label)
        Me.Controls.Add(Me.p5_indigo_label)
        Me.Controls.Add(Me.p5_sugar_label)
        Me.Controls.Add(Me.p5_corn_label)
        Me.Controls.Add(Me.p5_tobacco_label)
        Me.Controls.Add(Me.p5_coffee_label)
        Me.Controls.Add(Me.p5_craftsman_label)
        Me.Controls.Add(Me.ok_button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Craftsman1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Craftsman - production"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
