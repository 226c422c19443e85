''' <summary>
''' Displays a fixed-size information dialog, centred on its parent, with a bold heading label, a
''' body label and an OK button that closes it through both Enter and Esc.
''' </summary>
Public Class Info1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Friend WithEvents info_label1 As System.Windows.Forms.Label
    Friend WithEvents info_label2 As System.Windows.Forms.Label
    Friend WithEvents ok_button As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.info_label1 = New System.Windows.Forms.Label()
        Me.info_label2 = New System.Windows.Forms.Label()
        Me.ok_button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'info_label1
        '
        Me.info_label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.info_label1.Location = New System.Drawing.Point(12, 12)
        Me.info_label1.Name = "info_label1"
        Me.info_label1.Size = New System.Drawing.Size(316, 32)
        Me.info_label1.TabIndex = 0
        '
        'info_label2
        '
        Me.info_label2.Location = New System.Drawing.Point(12, 48)
        Me.info_label2.Name = "info_label2"
        Me.info_label2.Size = New System.Drawing.Size(316, 72)
        Me.info_label2.TabIndex = 1
        '
        'ok_button
        '
        Me.ok_button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ok_button.Location = New System.Drawing.Point(248, 132)
        Me.ok_button.Name = "ok_button"
        Me.ok_button.Size = New System.Drawing.Size(80, 24)
        Me.ok_button.TabIndex = 2
        Me.ok_button.Text = "OK"
        '
        'Info1
        '
        Me.AcceptButton = Me.ok_button
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ok_button
        Me.ClientSize = New System.Drawing.Size(340, 168)
        Me.Controls.Add(Me.info_label1)
        Me.Controls.Add(Me.info_label2)
        Me.Controls.Add(Me.ok_button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Info1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Information"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
