''' <summary>
''' A static results dialog with a header row and five player rows, each a name label, a colonist
''' total starting at "0" and a hidden "Mayor +1" marker; it handles no events, so another class
''' must fill the labels and reveal the markers. Rows sit 24 pixels apart, from y = 36 to y = 132,
''' and OK serves as both accept and cancel button.
''' </summary>
Public Class Mayor1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents p1_name_label As System.Windows.Forms.Label
    Friend WithEvents p1_total_label As System.Windows.Forms.Label
    Friend WithEvents p1_mayor_label As System.Windows.Forms.Label
    Friend WithEvents p2_name_label As System.Windows.Forms.Label
    Friend WithEvents p2_total_label As System.Windows.Forms.Label
    Friend WithEvents p2_mayor_label As System.Windows.Forms.Label
    Friend WithEvents p3_name_label As System.Windows.Forms.Label
    Friend WithEvents p3_total_label As System.Windows.Forms.Label
    Friend WithEvents p3_mayor_label As System.Windows.Forms.Label
    Friend WithEvents p4_name_label As System.Windows.Forms.Label
    Friend WithEvents p4_total_label As System.Windows.Forms.Label
    Friend WithEvents p4_mayor_label As System.Windows.Forms.Label
    Friend WithEvents p5_name_label As System.Windows.Forms.Label
    Friend WithEvents p5_total_label As System.Windows.Forms.Label
    Friend WithEvents p5_mayor_label As System.Windows.Forms.Label
    Friend WithEvents ok_button As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.p1_name_label = New System.Windows.Forms.Label()
        Me.p1_total_label = New System.Windows.Forms.Label()
        Me.p1_mayor_label = New System.Windows.Forms.Label()
        Me.p2_name_label = New System.Windows.Forms.Label()
        Me.p2_total_label = New System.Windows.Forms.Label()
        Me.p2_mayor_label = New System.Windows.Forms.Label()
        Me.p3_name_label = New System.Windows.Forms.Label()
        Me.p3_total_label = New System.Windows.Forms.Label()
        Me.p3_mayor_label = New System.Windows.Forms.Label()
        Me.p4_name_label = New System.Windows.Forms.Label()
        Me.p4_total_label = New System.Windows.Forms.Label()
        Me.p4_mayor_label = New System.Windows.Forms.Label()
        Me.p5_name_label = New System.Windows.Forms.Label()
        Me.p5_total_label = New System.Windows.Forms.Label()
        Me.p5_mayor_label = New System.Windows.Forms.Label()
        Me.ok_button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Player"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(140, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Colonists"
        '
        'p1_name_label
        '
        Me.p1_name_label.Location = New System.Drawing.Point(12, 36)
        Me.p1_name_label.Name = "p1_name_label"
        Me.p1_name_label.Size = New System.Drawing.Size(120, 16)
        Me.p1_name_label.TabIndex = 2
        '
        'p1_total_label
        '
        Me.p1_total_label.Location = New System.Drawing.Point(140, 36)
        Me.p1_total_label.Name = "p1_total_label"
        Me.p1_total_label.Size = New System.Drawing.Size(80, 16)
        Me.p1_total_label.TabIndex = 3
        Me.p1_total_label.Text = "0"
        '
        'p1_mayor_label
        '
        Me.p1_mayor_label.Location = New System.Drawing.Point(228, 36)
        Me.p1_mayor_label.Name = "p1_mayor_label"
        Me.p1_mayor_label.Size = New System.Drawing.Size(80, 16)
        Me.p1_mayor_label.TabIndex = 4
        Me.p1_mayor_label.Text = "Mayor +1"
        Me.p1_mayor_label.Visible = False
        '
        'p2_name_label
        '
        Me.p2_name_label.Location = New System.Drawing.Point(12, 60)
        Me.p2_name_label.Name = "p2_name_label"
        Me.p2_name_label.Size = New System.Drawing.Size(120, 16)
        Me.p2_name_label.TabIndex = 5
        '
        'p2_total_label
        '
        Me.p2_total_label.Location = New System.Drawing.Point(140, 60)
        Me.p2_total_label.Name = "p2_total_label"
        Me.p2_total_label.Size = New System.Drawing.Size(80, 16)
        Me.p2_total_label.TabIndex = 6
        Me.p2_total_label.Text = "0"
        '
        'p2_mayor_label
        '
        Me.p2_mayor_label.Location = New System.Drawing.Point(228, 60)
        Me.p2_mayor_label.Name = "p2_mayor_label"
        Me.p2_mayor_label.Size = New System.Drawing.Size(80, 16)
        Me.p2_mayor_label.TabIndex = 7
        Me.p2_mayor_label.Text = "Mayor +1"
        Me.p2_mayor_label.Visible = False
        '
        'p3_name_label
        '
        Me.p3_name_label.Location = New System.Drawing.Point(12, 84)
        Me.p3_name_label.Name = "p3_name_label"
        Me.p3_name_label.Size = New System.Drawing.Size(120, 16)
        Me.p3_name_label.TabIndex = 8
        '
        'p3_total_label
        '
        Me.p3_total_label.Location = New System.Drawing.Point(140, 84)
        Me.p3_total_label.Name = "p3_total_label"
        Me.p3_total_label.Size = New System.Drawing.Size(80, 16)
        Me.p3_total_label.TabIndex = 9
        Me.p3_total_label.Text = "0"
        '
        'p3_mayor_label
        '
        Me.p3_mayor_label.Location = New System.Drawing.Point(228, 84)
        Me.p3_mayor_label.Name = "p3_mayor_label"
        Me.p3_mayor_label.Size = New System.Drawing.Size(80, 16)
        Me.p3_mayor_label.TabIndex = 10
        Me.p3_mayor_label.Text = "Mayor +1"
        Me.p3_mayor_label.Visible = False
        '
        'p4_name_label
        '
        Me.p4_name_label.Location = New System.Drawing.Point(12, 108)
        Me.p4_name_label.Name = "p4_name_label"
        Me.p4_name_label.Size = New System.Drawing.Size(120, 16)
        Me.p4_name_label.TabIndex = 11
        '
        'p4_total_label
        '
        Me.p4_total_label.Location = New System.Drawing.Point(140, 108)
        Me.p4_total_label.Name = "p4_total_label"
        Me.p4_total_label.Size = New System.Drawing.Size(80, 16)
        Me.p4_total_label.TabIndex = 12
        Me.p4_total_label.Text = "0"
        '
        'p4_mayor_label
        '
        Me.p4_mayor_label.Location = New System.Drawing.Point(228, 108)
        Me.p4_mayor_label.Name = "p4_mayor_label"
        Me.p4_mayor_label.Size = New System.Drawing.Size(80, 16)
        Me.p4_mayor_label.TabIndex = 13
        Me.p4_mayor_label.Text = "Mayor +1"
        Me.p4_mayor_label.Visible = False
        '
        'p5_name_label
        '
        Me.p5_name_label.Location = New System.Drawing.Point(12, 132)
        Me.p5_name_label.Name = "p5_name_label"
        Me.p5_name_label.Size = New System.Drawing.Size(120, 16)
        Me.p5_name_label.TabIndex = 14
        '
        'p5_total_label
        '
        Me.p5_total_label.Location = New System.Drawing.Point(140, 132)
        Me.p5_total_label.Name = "p5_total_label"
        Me.p5_total_label.Size = New System.Drawing.Size(80, 16)
        Me.p5_total_label.TabIndex = 15
        Me.p5_total_label.Text = "0"
        '
        'p5_mayor_label
        '
        Me.p5_mayor_label.Location = New System.Drawing.Point(228, 132)
        Me.p5_mayor_label.Name = "p5_mayor_label"
        Me.p5_mayor_label.Size = New System.Drawing.Size(80, 16)
        Me.p5_mayor_label.TabIndex = 16
        Me.p5_mayor_label.Text = "Mayor +1"
        Me.p5_mayor_label.Visible = False
        '
        'ok_button
        '
        Me.ok_button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ok_button.Location = New System.Drawing.Point(228, 164)
        Me.ok_button.Name = "ok_button"
        Me.ok_button.Size = New System.Drawing.Size(80, 24)
        Me.ok_button.TabIndex = 17
        Me.ok_button.Text = "OK"
        '
        'Mayor1
        '
        Me.AcceptButton = Me.ok_button
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ok_button
        Me.ClientSize = New System.Drawing.Size(320, 200)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.p1_name_label)
        Me.Controls.Add(Me.p1_total_label)
        Me.Controls.Add(Me.p1_mayor_label)
        Me.Controls.Add(Me.p2_name_label)
        Me.Controls.Add(Me.p2_total_label)
        Me.Controls.Add(Me.p2_mayor_label)
        Me.Controls.Add(Me.p3_name_label)
        Me.Controls.Add(Me.p3_total_label)
        Me.Controls.Add(Me.p3_mayor_label)
        Me.Controls.Add(Me.p4_name_label)
        Me.Controls.Add(Me.p4_total_label)
        Me.Controls.Add(Me.p4_mayor_label)
        Me.Controls.Add(Me.p5_name_label)
        Me.Controls.Add(Me.p5_total_label)
        Me.Controls.Add(Me.p5_mayor_label)
        Me.Controls.Add(Me.ok_button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Mayor1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mayor - new colonists"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
