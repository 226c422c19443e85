''' <summary>
''' Game setup dialog with a player count from 3 to 5, the human's seat, and five name boxes
''' prefilled Player 1 to Player 5. OK is both the AcceptButton and DialogResult.OK, so pressing
''' Enter ends a modal showing with OK. The choices reach setup_num_players and setup_seat only when
''' LoadPlayersAndSeat copies them.
''' </summary>
Public Class Setup
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents num_players_updown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents seat_updown As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents name_human As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents name_ai1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents name_ai2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents name_ai3 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents name_ai4 As System.Windows.Forms.TextBox
    Friend WithEvents ok_button As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.num_players_updown = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.seat_updown = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.name_human = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.name_ai1 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.name_ai2 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.name_ai3 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.name_ai4 = New System.Windows.Forms.TextBox()
        Me.ok_button = New System.Windows.Forms.Button()
        CType(Me.num_players_updown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.seat_updown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Number of players"
        '
        'num_players_updown
        '
        Me.num_players_updown.Location = New System.Drawing.Point(140, 12)
        Me.num_players_updown.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.num_players_updown.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.num_players_updown.Name = "num_players_updown"
        Me.num_players_updown.Size = New System.Drawing.Size(48, 20)
        Me.num_players_updown.TabIndex = 1
        Me.num_players_updown.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Your seat"
        '
        'seat_updown
        '
        Me.seat_updown.Location = New System.Drawing.Point(140, 40)
        Me.seat_updown.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.seat_updown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.seat_updown.Name = "seat_updown"
        Me.seat_updown.Size = New System.Drawing.Size(48, 20)
        Me.seat_updown.TabIndex = 3
        Me.seat_updown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Your name"
        '
        'name_human
        '
        Me.name_human.Location = New System.Drawing.Point(140, 70)
        Me.name_human.Name = "name_human"
        Me.name_human.Size = New System.Drawing.Size(140, 20)
        Me.name_human.TabIndex = 5
        Me.name_human.Text = "Player 1"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Player 2"
        '
        'name_ai1
        '
        Me.name_ai1.Location = New System.Drawing.Point(140, 98)
        Me.name_ai1.Name = "name_ai1"
        Me.name_ai1.Size = New System.Drawing.Size(140, 20)
        Me.name_ai1.TabIndex = 7
        Me.name_ai1.Text = "Player 2"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Player 3"
        '
        'name_ai2
        '
        Me.name_ai2.Location = New System.Drawing.Point(140, 126)
        Me.name_ai2.Name = "name_ai2"
        Me.name_ai2.Size = New System.Drawing.Size(140, 20)
        Me.name_ai2.TabIndex = 9
        Me.name_ai2.Text = "Player 3"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 156)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Player 4"
        '
        'name_ai3
        '
        Me.name_ai3.Location = New System.Drawing.Point(140, 154)
        Me.name_ai3.Name = "name_ai3"
        Me.name_ai3.Size = New System.Drawing.Size(140, 20)
        Me.name_ai3.TabIndex = 11
        Me.name_ai3.Text = "Player 4"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 184)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 16)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Player 5"
        '
        'name_ai4
        '
        Me.name_ai4.Location = New System.Drawing.Point(140, 182)
        Me.name_ai4.Name = "name_ai4"
        Me.name_ai4.Size = New System.Drawing.Size(140, 20)
        Me.name_ai4.TabIndex = 13
        Me.name_ai4.Text = "Player 5"
        '
        'ok_button
        '
        Me.ok_button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ok_button.Location = New System.Drawing.Point(200, 212)
        Me.ok_button.Name = "ok_button"
        Me.ok_button.Size = New System.Drawing.Size(80, 24)
        Me.ok_button.TabIndex = 14
        Me.ok_button.Text = "OK"
        '
        'Setup
        '
        Me.AcceptButton = Me.ok_button
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 248)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.num_players_updown)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.seat_updown)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.name_human)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.name_ai1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.name_ai2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.name_ai3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.name_ai4)
        Me.Controls.Add(Me.ok_button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Setup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Setup"
        CType(Me.num_players_updown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.seat_updown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

    ' A valid game without the dialog ever being shown: 3 players, the human in seat 1.
    Public setup_num_players As Integer = 3
    Public setup_seat As Integer = 1

    ' Called by Form1 at the start of every game.
    Public Sub LoadPlayersAndSeat()
        ' Value is a Decimal, and the implicit conversion to Integer compiles only with Option
        ' Strict Off; the result is exact because both controls hold whole numbers.
        setup_num_players = num_players_updown.Value
        setup_seat = seat_updown.Value
    End Sub

    ' The seat can never be past the last player.
    Private Sub num_players_updown_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles num_players_updown.ValueChanged
        ' Setting Maximum below the current Value pulls Value down to it: with 5 players and seat
        ' 5, dropping to 3 players moves the seat to 3.
        seat_updown.Maximum = num_players_updown.Value
    End Sub

End Class
