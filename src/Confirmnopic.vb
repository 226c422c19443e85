Public Class Confirmnopic
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents yes_button As System.Windows.Forms.Button
    Friend WithEvents no_button As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.yes_button = New System.Windows.Forms.Button()
        Me.no_button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(316, 64)
        Me.Label1.TabIndex = 0
        '
        'yes_button
        '
        Me.yes_button.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.yes_button.Location = New System.Drawing.Point(156, 84)
        Me.yes_button.Name = "yes_button"
        Me.yes_button.Size = New System.Drawing.Size(80, 24)
        Me.yes_button.TabIndex = 1
        Me.yes_button.Text = "Yes"
        '
        'no_button
        '
        Me.no_button.DialogResult = System.Windows.Forms.DialogResult.No
        Me.no_button.Location = New System.Drawing.Point(248, 84)
        Me.no_button.Name = "no_button"
        Me.no_button.Size = New System.Drawing.Size(80, 24)
        Me.no_button.TabIndex = 2
        Me.no_button.Text = "No"
        '
        'Confirmnopic
        '
        Me.AcceptButton = Me.yes_button
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.no_button
        Me.ClientSize = New System.Drawing.Size(340, 120)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.yes_button)
        Me.Controls.Add(Me.no_button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Confirmnopic"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Please confirm"
        Me.ResumeLayout(False)

    End Sub

#End Region

    ' Yes and No close the box through their DialogResult. Any other way of closing, such as
    ' the X, leaves Cancel (None under Mono), which counts as No.
    Public ReadOnly Property yes_clicked() As Boolean
        Get
            Return Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        End Get
    End Property

    ' Mono keeps the last DialogResult when the box is shown again, so each showing starts
    ' from None; a Yes given earlier would otherwise answer an X close.
    Private Sub Confirmnopic_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then Me.DialogResult = System.Windows.Forms.DialogResult.None
    End Sub

End Class
