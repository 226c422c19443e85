''' <summary>
''' Status table with a header row and five player rows. Each row is a name label plus Governor,
''' Playing and Chose role markers that start hidden. The FormClosing handler keeps the window alive
''' when the user closes it, so the same instance and its labels can be shown again.
''' </summary>
Public Class Summary1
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
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents p1_name_label As System.Windows.Forms.Label
    Friend WithEvents gov1 As System.Windows.Forms.Label
    Friend WithEvents cur1 As System.Windows.Forms.Label
    Friend WithEvents role1 As System.Windows.Forms.Label
    Friend WithEvents p2_name_label As System.Windows.Forms.Label
    Friend WithEvents gov2 As System.Windows.Forms.Label
    Friend WithEvents cur2 As System.Windows.Forms.Label
    Friend WithEvents role2 As System.Windows.Forms.Label
    Friend WithEvents p3_name_label As System.Windows.Forms.Label
    Friend WithEvents gov3 As System.Windows.Forms.Label
    Friend WithEvents cur3 As System.Windows.Forms.Label
    Friend WithEvents role3 As System.Windows.Forms.Label
    Friend WithEvents p4_name_label As System.Windows.Forms.Label
    Friend WithEvents gov4 As System.Windows.Forms.Label
    Friend WithEvents cur4 As System.Windows.Forms.Label
    Friend WithEvents role4 As System.Windows.Forms.Label
    Friend WithEvents p5_name_label As System.Windows.Forms.Label
    Friend WithEvents gov5 As System.Windows.Forms.Label
    Friend WithEvents cur5 As System.Windows.Forms.Label
    Friend WithEvents role5 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.p1_name_label = New System.Windows.Forms.Label()
        Me.gov1 = New System.Windows.Forms.Label()
        Me.cur1 = New System.Windows.Forms.Label()
        Me.role1 = New System.Windows.Forms.Label()
        Me.p2_name_label = New System.Windows.Forms.Label()
        Me.gov2 = New System.Windows.Forms.Label()
        Me.cur2 = New System.Windows.Forms.Label()
        Me.role2 = New System.Windows.Forms.Label()
        Me.p3_name_label = New System.Windows.Forms.Label()
        Me.gov3 = New System.Windows.Forms.Label()
        Me.cur3 = New System.Windows.Forms.Label()
        Me.role3 = New System.Windows.Forms.Label()
        Me.p4_name_label = New System.Windows.Forms.Label()
        Me.gov4 = New System.Windows.Forms.Label()
        Me.cur4 = New System.Windows.Forms.Label()
        Me.role4 = New System.Windows.Forms.Label()
        Me.p5_name_label = New System.Windows.Forms.Label()
        Me.gov5 = New System.Windows.Forms.Label()
        Me.cur5 = New System.Windows.Forms.Label()
        Me.role5 = New System.Windows.Forms.Label()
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
        Me.Label2.Size = New System.Drawing.Size(68, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Governor"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(212, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Current"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(284, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Role"
        '
        'p1_name_label
        '
        Me.p1_name_label.Location = New System.Drawing.Point(12, 36)
        Me.p1_name_label.Name = "p1_name_label"
        Me.p1_name_label.Size = New System.Drawing.Size(120, 16)
        Me.p1_name_label.TabIndex = 4
        '
        'gov1
        '
        Me.gov1.Location = New System.Drawing.Point(140, 36)
        Me.gov1.Name = "gov1"
        Me.gov1.Size = New System.Drawing.Size(68, 16)
        Me.gov1.TabIndex = 5
        Me.gov1.Text = "Governor"
        Me.gov1.Visible = False
        '
        'cur1
        '
        Me.cur1.Location = New System.Drawing.Point(212, 36)
        Me.cur1.Name = "cur1"
        Me.cur1.Size = New System.Drawing.Size(68, 16)
        Me.cur1.TabIndex = 6
        Me.cur1.Text = "Playing"
        Me.cur1.Visible = False
        '
        'role1
        '
        Me.role1.Location = New System.Drawing.Point(284, 36)
        Me.role1.Name = "role1"
        Me.role1.Size = New System.Drawing.Size(68, 16)
        Me.role1.TabIndex = 7
        Me.role1.Text = "Chose role"
        Me.role1.Visible = False
        '
        'p2_name_label
        '
        Me.p2_name_label.Location = New System.Drawing.Point(12, 60)
        Me.p2_name_label.Name = "p2_name_label"
        Me.p2_name_label.Size = New System.Drawing.Size(120, 16)
        Me.p2_name_label.TabIndex = 8
        '
        'gov2
        '
        Me.gov2.Location = New System.Drawing.Point(140, 60)
        Me.gov2.Name = "gov2"
        Me.gov2.Size = New System.Drawing.Size(68, 16)
        Me.gov2.TabIndex = 9
        Me.gov2.Text = "Governor"
        Me.gov2.Visible = False
        '
        'cur2
        '
        Me.cur2.Location = New System.Drawing.Point(212, 60)
        Me.cur2.Name = "cur2"
        Me.cur2.Size = New System.Drawing.Size(68, 16)
        Me.cur2.TabIndex = 10
        Me.cur2.Text = "Playing"
        Me.cur2.Visible = False
        '
        'role2
        '
        Me.role2.Location = New System.Drawing.Point(284, 60)
        Me.role2.Name = "role2"
        Me.role2.Size = New System.Drawing.Size(68, 16)
        Me.role2.TabIndex = 11
        Me.role2.Text = "Chose role"
        Me.role2.Visible = False
        '
        'p3_name_label
        '
        Me.p3_name_label.Location = New System.Drawing.Point(12, 84)
        Me.p3_name_label.Name = "p3_name_label"
        Me.p3_name_label.Size = New System.Drawing.Size(120, 16)
        Me.p3_name_label.TabIndex = 12
        '
        'gov3
        '
        Me.gov3.Location = New System.Drawing.Point(140, 84)
        Me.gov3.Name = "gov3"
        Me.gov3.Size = New System.Drawing.Size(68, 16)
        Me.gov3.TabIndex = 13
        Me.gov3.Text = "Governor"
        Me.gov3.Visible = False
        '
        'cur3
        '
        Me.cur3.Location = New System.Drawing.Point(212, 84)
        Me.cur3.Name = "cur3"
        Me.cur3.Size = New System.Drawing.Size(68, 16)
        Me.cur3.TabIndex = 14
        Me.cur3.Text = "Playing"
        Me.cur3.Visible = False
        '
        'role3
        '
        Me.role3.Location = New System.Drawing.Point(284, 84)
        Me.role3.Name = "role3"
        Me.role3.Size = New System.Drawing.Size(68, 16)
        Me.role3.TabIndex = 15
        Me.role3.Text = "Chose role"
        Me.role3.Visible = False
        '
        'p4_name_label
        '
        Me.p4_name_label.Location = New System.Drawing.Point(12, 108)
        Me.p4_name_label.Name = "p4_name_label"
        Me.p4_name_label.Size = New System.Drawing.Size(120, 16)
        Me.p4_name_label.TabIndex = 16
        '
        'gov4
        '
        Me.gov4.Location = New System.Drawing.Point(140, 108)
        Me.gov4.Name = "gov4"
        Me.gov4.Size = New System.Drawing.Size(68, 16)
        Me.gov4.TabIndex = 17
        Me.gov4.Text = "Governor"
        Me.gov4.Visible = False
        '
        'cur4
        '
        Me.cur4.Location = New System.Drawing.Point(212, 108)
        Me.cur4.Name = "cur4"
        Me.cur4.Size = New System.Drawing.Size(68, 16)
        Me.cur4.TabIndex = 18
        Me.cur4.Text = "Playing"
        Me.cur4.Visible = False
        '
        'role4
        '
        Me.role4.Location = New System.Drawing.Point(284, 108)
        Me.role4.Name = "role4"
        Me.role4.Size = New System.Drawing.Size(68, 16)
        Me.role4.TabIndex = 19
        Me.role4.Text = "Chose role"
        Me.role4.Visible = False
        '
        'p5_name_label
        '
        Me.p5_name_label.Location = New System.Drawing.Point(12, 132)
        Me.p5_name_label.Name = "p5_name_label"
        Me.p5_name_label.Size = New System.Drawing.Size(120, 16)
        Me.p5_name_label.TabIndex = 20
        '
        'gov5
        '
        Me.gov5.Location = New System.Drawing.Point(140, 132)
        Me.gov5.Name = "gov5"
        Me.gov5.Size = New System.Drawing.Size(68, 16)
        Me.gov5.TabIndex = 21
        Me.gov5.Text = "Governor"
        Me.gov5.Visible = False
        '
        'cur5
        '
        Me.cur5.Location = New System.Drawing.Point(212, 132)
        Me.cur5.Name = "cur5"
        Me.cur5.Size = New System.Drawing.Size(68, 16)
        Me.cur5.TabIndex = 22
        Me.cur5.Text = "Playing"
        Me.cur5.Visible = False
        '
        'role5
        '
        Me.role5.Location = New System.Drawing.Point(284, 132)
        Me.role5.Name = "role5"
        Me.role5.Size = New System.Drawing.Size(68, 16)
        Me.role5.TabIndex = 23
        Me.role5.Text = "Chose role"
        Me.role5.Visible = False
        '
        'Summary1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(364, 164)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.p1_name_label)
        Me.Controls.Add(Me.gov1)
        Me.Controls.Add(Me.cur1)
        Me.Controls.Add(Me.role1)
        Me.Controls.Add(Me.p2_name_label)
        Me.Controls.Add(Me.gov2)
        Me.Controls.Add(Me.cur2)
        Me.Controls.Add(Me.role2)
        Me.Controls.Add(Me.p3_name_label)
        Me.Controls.Add(Me.gov3)
        Me.Controls.Add(Me.cur3)
        Me.Controls.Add(Me.role3)
        Me.Controls.Add(Me.p4_name_label)
        Me.Controls.Add(Me.gov4)
        Me.Controls.Add(Me.cur4)
        Me.Controls.Add(Me.role4)
        Me.Controls.Add(Me.p5_name_label)
        Me.Controls.Add(Me.gov5)
        Me.Controls.Add(Me.cur5)
        Me.Controls.Add(Me.role5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Summary1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.Text = "Summary"
        Me.ResumeLayout(False)

    End Sub

#End Region

    ' Form1 shows this window again through Visible, so closing it with the X only hides it.
    Private Sub Summary1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only a user close is intercepted. Other close reasons, such as application exit or
        ' Windows shutdown, go ahead, so this handler does not stop the program from ending.
        If e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
            ' Cancelling stops the close, so a form shown modelessly is not disposed and its
            ' labels stay usable.
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

End Class
