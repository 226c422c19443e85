''' <summary>
''' Dialog for choosing which goods to keep. Labels list the five goods with a count column that
''' starts at 0. Four group boxes (Keep 1 barrel, Small Warehouse and two Large Warehouse boxes)
''' each offer one check box per good. One CheckedChanged handler serves all twenty boxes, lets at
''' most one box per group stay ticked, and makes the close button available on any tick. The close
''' button carries DialogResult.OK, so clicking it ends a modal showing with OK.
''' </summary>
Public Class Storage1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents indigo_label As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents sugar_label As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents corn_label As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tobacco_label As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents coffee_label As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents indigo1 As System.Windows.Forms.CheckBox
    Friend WithEvents sugar1 As System.Windows.Forms.CheckBox
    Friend WithEvents corn1 As System.Windows.Forms.CheckBox
    Friend WithEvents tobacco1 As System.Windows.Forms.CheckBox
    Friend WithEvents coffee1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents indigo2 As System.Windows.Forms.CheckBox
    Friend WithEvents sugar2 As System.Windows.Forms.CheckBox
    Friend WithEvents corn2 As System.Windows.Forms.CheckBox
    Friend WithEvents tobacco2 As System.Windows.Forms.CheckBox
    Friend WithEvents coffee2 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents indigo3 As System.Windows.Forms.CheckBox
    Friend WithEvents sugar3 As System.Windows.Forms.CheckBox
    Friend WithEvents corn3 As System.Windows.Forms.CheckBox
    Friend WithEvents tobacco3 As System.Windows.Forms.CheckBox
    Friend WithEvents coffee3 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents indigo4 As System.Windows.Forms.CheckBox
    Friend WithEvents sugar4 As System.Windows.Forms.CheckBox
    Friend WithEvents corn4 As System.Windows.Forms.CheckBox
    Friend WithEvents tobacco4 As System.Windows.Forms.CheckBox
    Friend WithEvents coffee4 As System.Windows.Forms.CheckBox
    Friend WithEvents storage_close_button As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.indigo_label = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.sugar_label = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.corn_label = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tobacco_label = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.coffee_label = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.indigo1 = New System.Windows.Forms.CheckBox()
        Me.sugar1 = New System.Windows.Forms.CheckBox()
        Me.corn1 = New System.Windows.Forms.CheckBox()
        Me.tobacco1 = New System.Windows.Forms.CheckBox()
        Me.coffee1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.indigo2 = New System.Windows.Forms.CheckBox()
        Me.sugar2 = New System.Windows.Forms.CheckBox()
        Me.corn2 = New System.Windows.Forms.CheckBox()
        Me.tobacco2 = New System.Windows.Forms.CheckBox()
        Me.coffee2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.indigo3 = New System.Windows.Forms.CheckBox()
        Me.sugar3 = New System.Windows.Forms.CheckBox()
        Me.corn3 = New System.Windows.Forms.CheckBox()
        Me.tobacco3 = New System.Windows.Forms.CheckBox()
        Me.coffee3 = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.indigo4 = New System.Windows.Forms.CheckBox()
        Me.sugar4 = New System.Windows.Forms.CheckBox()
        Me.corn4 = New System.Windows.Forms.CheckBox()
        Me.tobacco4 = New System.Windows.Forms.CheckBox()
        Me.coffee4 = New System.Windows.Forms.CheckBox()
        Me.storage_close_button = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Good"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(92, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Have"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Indigo"
        '
        'indigo_label
        '
        Me.indigo_label.Location = New System.Drawing.Point(92, 52)
        Me.indigo_label.Name = "indigo_label"
        Me.indigo_label.Size = New System.Drawing.Size(40, 16)
        Me.indigo_label.TabIndex = 3
        Me.indigo_label.Text = "0"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Sugar"
        '
        'sugar_label
        '
        Me.sugar_label.Location = New System.Drawing.Point(92, 76)
        Me.sugar_label.Name = "sugar_label"
        Me.sugar_label.Size = New System.Drawing.Size(40, 16)
        Me.sugar_label.TabIndex = 5
        Me.sugar_label.Text = "0"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Corn"
        '
        'corn_label
        '
        Me.corn_label.Location = New System.Drawing.Point(92, 100)
        Me.corn_label.Name = "corn_label"
        Me.corn_label.Size = New System.Drawing.Size(40, 16)
        Me.corn_label.TabIndex = 7
        Me.corn_label.Text = "0"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 124)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Tobacco"
        '
        'tobacco_label
        '
        Me.tobacco_label.Location = New System.Drawing.Point(92, 124)
        Me.tobacco_label.Name = "tobacco_label"
        Me.tobacco_label.Size = New System.Drawing.Size(40, 16)
        Me.tobacco_label.TabIndex = 9
        Me.tobacco_label.Text = "0"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 148)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 16)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Coffee"
        '
        'coffee_label
        '
        Me.coffee_label.Location = New System.Drawing.Point(92, 148)
        Me.coffee_label.Name = "coffee_label"
        Me.coffee_label.Size = New System.Drawing.Size(40, 16)
        Me.coffee_label.TabIndex = 11
        Me.coffee_label.Text = "0"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.indigo1)
        Me.GroupBox1.Controls.Add(Me.sugar1)
        Me.GroupBox1.Controls.Add(Me.corn1)
        Me.GroupBox1.Controls.Add(Me.tobacco1)
        Me.GroupBox1.Controls.Add(Me.coffee1)
        Me.GroupBox1.Location = New System.Drawing.Point(140, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(116, 156)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Keep 1 barrel"
        '
        'indigo1
        '
        Me.indigo1.Location = New System.Drawing.Point(8, 36)
        Me.indigo1.Name = "indigo1"
        Me.indigo1.Size = New System.Drawing.Size(100, 20)
        Me.indigo1.TabIndex = 13
        Me.indigo1.Text = "Indigo"
        '
        'sugar1
        '
        Me.sugar1.Location = New System.Drawing.Point(8, 60)
        Me.sugar1.Name = "sugar1"
        Me.sugar1.Size = New System.Drawing.Size(100, 20)
        Me.sugar1.TabIndex = 14
        Me.sugar1.Text = "Sugar"
        '
        'corn1
        '
        Me.corn1.Location = New System.Drawing.Point(8, 84)
        Me.corn1.Name = "corn1"
        Me.corn1.Size = New System.Drawing.Size(100, 20)
        Me.corn1.TabIndex = 15
        Me.corn1.Text = "Corn"
        '
        'tobacco1
        '
        Me.tobacco1.Location = New System.Drawing.Point(8, 108)
        Me.tobacco1.Name = "tobacco1"
        Me.tobacco1.Size = New System.Drawing.Size(100, 20)
        Me.tobacco1.TabIndex = 16
        Me.tobacco1.Text = "Tobacco"
        '
        'coffee1
        '
        Me.coffee1.Location = New System.Drawing.Point(8, 132)
        Me.coffee1.Name = "coffee1"
        Me.coffee1.Size = New System.Drawing.Size(100, 20)
        Me.coffee1.TabIndex = 17
        Me.coffee1.Text = "Coffee"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.indigo2)
        Me.GroupBox2.Controls.Add(Me.sugar2)
        Me.GroupBox2.Controls.Add(Me.corn2)
        Me.GroupBox2.Controls.Add(Me.tobacco2)
        Me.GroupBox2.Controls.Add(Me.coffee2)
        Me.GroupBox2.Location = New System.Drawing.Point(264, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(116, 156)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Small Warehouse"
        '
        'indigo2
        '
        Me.indigo2.Location = New System.Drawing.Point(8, 36)
        Me.indigo2.Name = "indigo2"
        Me.indigo2.Size = New System.Drawing.Size(100, 20)
        Me.indigo2.TabIndex = 19
        Me.indigo2.Text = "Indigo"
        '
        'sugar2
        '
        Me.sugar2.Location = New System.Drawing.Point(8, 60)
        Me.sugar2.Name = "sugar2"
        Me.sugar2.Size = New System.Drawing.Size(100, 20)
        Me.sugar2.TabIndex = 20
        Me.sugar2.Text = "Sugar"
        '
        'corn2
        '
        Me.corn2.Location = New System.Drawing.Point(8, 84)
        Me.corn2.Name = "corn2"
        Me.corn2.Size = New System.Drawing.Size(100, 20)
        Me.corn2.TabIndex = 21
        Me.corn2.Text = "Corn"
        '
        'tobacco2
        '
        Me.tobacco2.Location = New System.Drawing.Point(8, 108)
        Me.tobacco2.Name = "tobacco2"
        Me.tobacco2.Size = New System.Drawing.Size(100, 20)
        Me.tobacco2.TabIndex = 22
        Me.tobacco2.Text = "Tobacco"
        '
        'coffee2
        '
        Me.coffee2.Location = New System.Drawing.Point(8, 132)
        Me.coffee2.Name = "coffee2"
        Me.coffee2.Size = New System.Drawing.Size(100, 20)
        Me.coffee2.TabIndex = 23
        Me.coffee2.Text = "Coffee"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.indigo3)
        Me.GroupBox3.Controls.Add(Me.sugar3)
        Me.GroupBox3.Controls.Add(Me.corn3)
        Me.GroupBox3.Controls.Add(Me.tobacco3)
        Me.GroupBox3.Controls.Add(Me.coffee3)
        Me.GroupBox3.Location = New System.Drawing.Point(388, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(116, 156)
        Me.GroupBox3.TabIndex = 24
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Large Warehouse"
        '
        'indigo3
        '
        Me.indigo3.Location = New System.Drawing.Point(8, 36)
        Me.indigo3.Name = "indigo3"
        Me.indigo3.Size = New System.Drawing.Size(100, 20)
        Me.indigo3.TabIndex = 25
        Me.indigo3.Text = "Indigo"
        '
        'sugar3
        '
        Me.sugar3.Location = New System.Drawing.Point(8, 60)
        Me.sugar3.Name = "sugar3"
        Me.sugar3.Size = New System.Drawing.Size(100, 20)
        Me.sugar3.TabIndex = 26
        Me.sugar3.Text = "Sugar"
        '
        'corn3
        '
        Me.corn3.Location = New System.Drawing.Point(8, 84)
        Me.corn3.Name = "corn3"
        Me.corn3.Size = New System.Drawing.Size(100, 20)
        Me.corn3.TabIndex = 27
        Me.corn3.Text = "Corn"
        '
        'tobacco3
        '
        Me.tobacco3.Location = New System.Drawing.Point(8, 108)
        Me.tobacco3.Name = "tobacco3"
        Me.tobacco3.Size = New System.Drawing.Size(100, 20)
        Me.tobacco3.TabIndex = 28
        Me.tobacco3.Text = "Tobacco"
        '
        'coffee3
        '
        Me.coffee3.Location = New System.Drawing.Point(8, 132)
        Me.coffee3.Name = "coffee3"
        Me.coffee3.Size = New System.Drawing.Size(100, 20)
        Me.coffee3.TabIndex = 29
        Me.coffee3.Text = "Coffee"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.indigo4)
        Me.GroupBox4.Controls.Add(Me.sugar4)
        Me.GroupBox4.Controls.Add(Me.corn4)
        Me.GroupBox4.Controls.Add(Me.tobacco4)
        Me.GroupBox4.Controls.Add(Me.coffee4)
        Me.GroupBox4.Location = New System.Drawing.Point(512, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(116, 156)
        Me.GroupBox4.TabIndex = 30
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Large Warehouse"
        '
        'indigo4
        '
        Me.indigo4.Location = New System.Drawing.Point(8, 36)
        Me.indigo4.Name = "indigo4"
        Me.indigo4.Size = New System.Drawing.Size(100, 20)
        Me.indigo4.TabIndex = 31
        Me.indigo4.Text = "Indigo"
        '
        'sugar4
        '
        Me.sugar4.Location = New System.Drawing.Point(8, 60)
        Me.sugar4.Name = "sugar4"
        Me.sugar4.Size = New System.Drawing.Size(100, 20)
        Me.sugar4.TabIndex = 32
        Me.sugar4.Text = "Sugar"
        '
        'corn4
        '
        Me.corn4.Location = New System.Drawing.Point(8, 84)
        Me.corn4.Name = "corn4"
        Me.corn4.Size = New System.Drawing.Size(100, 20)
        Me.corn4.TabIndex = 33
        Me.corn4.Text = "Corn"
        '
        'tobacco4
        '
        Me.tobacco4.Location = New System.Drawing.Point(8, 108)
        Me.tobacco4.Name = "tobacco4"
        Me.tobacco4.Size = New System.Drawing.Size(100, 20)
        Me.tobacco4.TabIndex = 34
        Me.tobacco4.Text = "Tobacco"
        '
        'coffee4
        '
        Me.coffee4.Location = New System.Drawing.Point(8, 132)
        Me.coffee4.Name = "coffee4"
        Me.coffee4.Size = New System.Drawing.Size(100, 20)
        Me.coffee4.TabIndex = 35
        Me.coffee4.Text = "Coffee"
        '
        'storage_close_button
        '
        Me.storage_close_button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.storage_close_button.Location = New System.Drawing.Point(524, 180)
        Me.storage_close_button.Name = "storage_close_button"
        Me.storage_close_button.Size = New System.Drawing.Size(108, 24)
        Me.storage_close_button.TabIndex = 36
        Me.storage_close_button.Text = "Store and end turn"
        '
        'Storage1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(644, 216)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.indigo_label)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.sugar_label)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.corn_label)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.tobacco_label)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.coffee_label)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.storage_close_button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Storage1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Captain - store your goods"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

    ' Each group box is one place to keep a good: the single barrel, the Small Warehouse and
    ' the two goods of the Large Warehouse. Only one good may be ticked in a group, and the
    ' close button comes back once something is chosen.
    Private Sub option_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles indigo1.CheckedChanged, _
            sugar1.CheckedChanged, _
            corn1.CheckedChanged, _
            tobacco1.CheckedChanged, _
            coffee1.CheckedChanged, _
            indigo2.CheckedChanged, _
            sugar2.CheckedChanged, _
            corn2.CheckedChanged, _
            tobacco2.CheckedChanged, _
            coffee2.CheckedChanged, _
            indigo3.CheckedChanged, _
            sugar3.CheckedChanged, _
            corn3.CheckedChanged, _
            tobacco3.CheckedChanged, _
            coffee3.CheckedChanged, _
            indigo4.CheckedChanged, _
            sugar4.CheckedChanged, _
            corn4.CheckedChanged, _
            tobacco4.CheckedChanged, _
            coffee4.CheckedChanged
        ' sender is always one of the twenty check boxes listed in Handles, so the implicit cast
        ' from Object succeeds.
        Dim ticked As System.Windows.Forms.CheckBox = sender
        Dim other As System.Windows.Forms.CheckBox

        ' Only a tick does anything here. Clearing a box changes nothing, so unticking every box
        ' leaves the close button as it was.
        If ticked.Checked Then
            ' Parent is the box's GroupBox, whose Controls hold only that group's five check
            ' boxes. A non-CheckBox control added to a group would make this loop's cast throw.
            For Each other In ticked.Parent.Controls
                If Not other Is ticked Then
                    ' This raises CheckedChanged on the other box, which re-enters the handler
                    ' with Checked False and stops at the If. For example, ticking Sugar in Small
                    ' Warehouse while Corn is ticked clears Corn and recurses no further.
                    other.Checked = False
                End If
            Next
            ' The designer leaves the button enabled and visible, so these two lines matter only
            ' if it was disabled or hidden before the dialog opened.
            storage_close_button.Enabled = True
            storage_close_button.Visible = True
        End If
    End Sub

End Class
