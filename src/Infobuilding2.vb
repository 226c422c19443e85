''' <summary>
''' Displays the same timed information dialog as Infobuilding1, but with a taller 114 by 132
''' picture and the countdown label and OK button moved lower to fit it. Each tick decrements the
''' number shown in timer_label and closes the form at zero or below. Closing by any route disables
''' the timer.
''' </summary>
Public Class Infobuilding2
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents timer_label As System.Windows.Forms.Label
    Friend WithEvents ok_button As System.Windows.Forms.Button
    ''' <summary>
    ''' The timer belongs to the components container, so it is released when the form is disposed.
    ''' </summary>
    Friend WithEvents infobuilding2_timer1 As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.timer_label = New System.Windows.Forms.Label()
        Me.ok_button = New System.Windows.Forms.Button()
        Me.infobuilding2_timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(316, 96)
        Me.Label1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(113, 116)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(114, 132)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'timer_label
        '
        Me.timer_label.Location = New System.Drawing.Point(12, 260)
        Me.timer_label.Name = "timer_label"
        Me.timer_label.Size = New System.Drawing.Size(40, 16)
        Me.timer_label.TabIndex = 2
        '
        'ok_button
        '
        Me.ok_button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ok_button.Location = New System.Drawing.Point(248, 256)
        Me.ok_button.Name = "ok_button"
        Me.ok_button.Size = New System.Drawing.Size(80, 24)
        Me.ok_button.TabIndex = 3
        Me.ok_button.Text = "OK"
        '
        'Infobuilding2
        '
        Me.AcceptButton = Me.ok_button
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ok_button
        Me.ClientSize = New System.Drawing.Size(340, 292)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.timer_label)
        Me.Controls.Add(Me.ok_button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Infobuilding2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Information"
        Me.ResumeLayout(False)

    End Sub

#End Region

    ' Form1 sets the seconds in timer_label and starts the timer before ShowDialog. Each tick
    ' counts down one second, and at 0 the box closes as if OK were clicked.
    Private Sub infobuilding2_timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles infobuilding2_timer1.Tick
        ' The count lives only in the label text: "2" parses to 2 and is written back as "1", and
        ' the next tick reaches "0" and closes the box; a non-numeric text makes CInt throw.
        timer_label.Text = CInt(timer_label.Text) - 1
        ' Because the check is <= 0, a starting value of 0 or below still closes the dialog on the
        ' first tick.
        If CInt(timer_label.Text) <= 0 Then
            Me.Close()
        End If
    End Sub

    ' However the box closes, its timer stops, since Form1 never stops it.
    Private Sub Infobuilding2_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        infobuilding2_timer1.Enabled = False
    End Sub

End Class
