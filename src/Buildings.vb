''' <summary>
''' A modal dialog in which player 1 buys at most one building during the Builder phase. Each of the
''' 23 slot buttons carries its slot number in Tag, and one shared click handler passes it to
''' buy_building. buy_building checks the turn, ownership, stock, city room and gold against the
''' public fields. If every check passes, it writes the building into the city array and closes the
''' form. Otherwise it leaves everything as it was and keeps the dialog open. Build nothing also
''' closes the form but records that no building was bought.
''' </summary>
Public Class Buildings
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Each slot button's Tag holds its slot index "0" to "22". buy_building uses that index in
    ''' building_code, building_cost and buildings_available_array2, so a button's Tag, label and
    ''' array entries must stay in step.
    ''' </summary>
    Friend WithEvents avail_buildings_slot0 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot1 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot2 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot3 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot4 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot5 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot6 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot7 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot8 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot9 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot10 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot11 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot12 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot13 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot14 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot15 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot16 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot17 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot18 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot19 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot20 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot21 As System.Windows.Forms.Button
    Friend WithEvents avail_buildings_slot22 As System.Windows.Forms.Button
    Friend WithEvents do_not_build_button As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.avail_buildings_slot0 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot1 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot2 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot3 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot4 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot5 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot6 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot7 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot8 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot9 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot10 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot11 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot12 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot13 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot14 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot15 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot16 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot17 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot18 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot19 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot20 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot21 = New System.Windows.Forms.Button()
        Me.avail_buildings_slot22 = New System.Windows.Forms.Button()
        Me.do_not_build_button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'avail_buildings_slot0
        '
        Me.avail_buildings_slot0.Location = New System.Drawing.Point(12, 12)
        Me.avail_buildings_slot0.Name = "avail_buildings_slot0"
        Me.avail_buildings_slot0.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot0.TabIndex = 0
        Me.avail_buildings_slot0.Tag = "0"
        Me.avail_buildings_slot0.Text = "Small Indigo Plant - cost 1"
        '
        'avail_buildings_slot1
        '
        Me.avail_buildings_slot1.Location = New System.Drawing.Point(12, 56)
        Me.avail_buildings_slot1.Name = "avail_buildings_slot1"
        Me.avail_buildings_slot1.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot1.TabIndex = 1
        Me.avail_buildings_slot1.Tag = "1"
        Me.avail_buildings_slot1.Text = "Small Sugar Mill - cost 2"
        '
        'avail_buildings_slot2
        '
        Me.avail_buildings_slot2.Location = New System.Drawing.Point(12, 100)
        Me.avail_buildings_slot2.Name = "avail_buildings_slot2"
        Me.avail_buildings_slot2.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot2.TabIndex = 2
        Me.avail_buildings_slot2.Tag = "2"
        Me.avail_buildings_slot2.Text = "Small Market - cost 1"
        '
        'avail_buildings_slot3
        '
        Me.avail_buildings_slot3.Location = New System.Drawing.Point(12, 144)
        Me.avail_buildings_slot3.Name = "avail_buildings_slot3"
        Me.avail_buildings_slot3.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot3.TabIndex = 3
        Me.avail_buildings_slot3.Tag = "3"
        Me.avail_buildings_slot3.Text = "Hacienda - cost 2"
        '
        'avail_buildings_slot4
        '
        Me.avail_buildings_slot4.Location = New System.Drawing.Point(12, 188)
        Me.avail_buildings_slot4.Name = "avail_buildings_slot4"
        Me.avail_buildings_slot4.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot4.TabIndex = 4
        Me.avail_buildings_slot4.Tag = "4"
        Me.avail_buildings_slot4.Text = "Construction Hut - cost 2"
        '
        'avail_buildings_slot5
        '
        Me.avail_buildings_slot5.Location = New System.Drawing.Point(12, 232)
        Me.avail_buildings_slot5.Name = "avail_buildings_slot5"
        Me.avail_buildings_slot5.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot5.TabIndex = 5
        Me.avail_buildings_slot5.Tag = "5"
        Me.avail_buildings_slot5.Text = "Small Warehouse - cost 3"
        '
        'avail_buildings_slot6
        '
        Me.avail_buildings_slot6.Location = New System.Drawing.Point(168, 12)
        Me.avail_buildings_slot6.Name = "avail_buildings_slot6"
        Me.avail_buildings_slot6.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot6.TabIndex = 6
        Me.avail_buildings_slot6.Tag = "6"
        Me.avail_buildings_slot6.Text = "Indigo Plant - cost 3"
        '
        'avail_buildings_slot7
        '
        Me.avail_buildings_slot7.Location = New System.Drawing.Point(168, 56)
        Me.avail_buildings_slot7.Name = "avail_buildings_slot7"
        Me.avail_buildings_slot7.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot7.TabIndex = 7
        Me.avail_buildings_slot7.Tag = "7"
        Me.avail_buildings_slot7.Text = "Sugar Mill - cost 4"
        '
        'avail_buildings_slot8
        '
        Me.avail_buildings_slot8.Location = New System.Drawing.Point(168, 100)
        Me.avail_buildings_slot8.Name = "avail_buildings_slot8"
        Me.avail_buildings_slot8.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot8.TabIndex = 8
        Me.avail_buildings_slot8.Tag = "8"
        Me.avail_buildings_slot8.Text = "Hospice - cost 4"
        '
        'avail_buildings_slot9
        '
        Me.avail_buildings_slot9.Location = New System.Drawing.Point(168, 144)
        Me.avail_buildings_slot9.Name = "avail_buildings_slot9"
        Me.avail_buildings_slot9.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot9.TabIndex = 9
        Me.avail_buildings_slot9.Tag = "9"
        Me.avail_buildings_slot9.Text = "Office - cost 5"
        '
        'avail_buildings_slot10
        '
        Me.avail_buildings_slot10.Location = New System.Drawing.Point(168, 188)
        Me.avail_buildings_slot10.Name = "avail_buildings_slot10"
        Me.avail_buildings_slot10.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot10.TabIndex = 10
        Me.avail_buildings_slot10.Tag = "10"
        Me.avail_buildings_slot10.Text = "Large Market - cost 5"
        '
        'avail_buildings_slot11
        '
        Me.avail_buildings_slot11.Location = New System.Drawing.Point(168, 232)
        Me.avail_buildings_slot11.Name = "avail_buildings_slot11"
        Me.avail_buildings_slot11.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot11.TabIndex = 11
        Me.avail_buildings_slot11.Tag = "11"
        Me.avail_buildings_slot11.Text = "Large Warehouse - cost 6"
        '
        'avail_buildings_slot12
        '
        Me.avail_buildings_slot12.Location = New System.Drawing.Point(324, 12)
        Me.avail_buildings_slot12.Name = "avail_buildings_slot12"
        Me.avail_buildings_slot12.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot12.TabIndex = 12
        Me.avail_buildings_slot12.Tag = "12"
        Me.avail_buildings_slot12.Text = "Tobacco Storage - cost 5"
        '
        'avail_buildings_slot13
        '
        Me.avail_buildings_slot13.Location = New System.Drawing.Point(324, 56)
        Me.avail_buildings_slot13.Name = "avail_buildings_slot13"
        Me.avail_buildings_slot13.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot13.TabIndex = 13
        Me.avail_buildings_slot13.Tag = "13"
        Me.avail_buildings_slot13.Text = "Coffee Roaster - cost 6"
        '
        'avail_buildings_slot14
        '
        Me.avail_buildings_slot14.Location = New System.Drawing.Point(324, 100)
        Me.avail_buildings_slot14.Name = "avail_buildings_slot14"
        Me.avail_buildings_slot14.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot14.TabIndex = 14
        Me.avail_buildings_slot14.Tag = "14"
        Me.avail_buildings_slot14.Text = "Factory - cost 7"
        '
        'avail_buildings_slot15
        '
        Me.avail_buildings_slot15.Location = New System.Drawing.Point(324, 144)
        Me.avail_buildings_slot15.Name = "avail_buildings_slot15"
        Me.avail_buildings_slot15.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot15.TabIndex = 15
        Me.avail_buildings_slot15.Tag = "15"
        Me.avail_buildings_slot15.Text = "University - cost 8"
        '
        'avail_buildings_slot16
        '
        Me.avail_buildings_slot16.Location = New System.Drawing.Point(324, 188)
        Me.avail_buildings_slot16.Name = "avail_buildings_slot16"
        Me.avail_buildings_slot16.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot16.TabIndex = 16
        Me.avail_buildings_slot16.Tag = "16"
        Me.avail_buildings_slot16.Text = "Harbor - cost 8"
        '
        'avail_buildings_slot17
        '
        Me.avail_buildings_slot17.Location = New System.Drawing.Point(324, 232)
        Me.avail_buildings_slot17.Name = "avail_buildings_slot17"
        Me.avail_buildings_slot17.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot17.TabIndex = 17
        Me.avail_buildings_slot17.Tag = "17"
        Me.avail_buildings_slot17.Text = "Wharf - cost 9"
        '
        'avail_buildings_slot18
        '
        Me.avail_buildings_slot18.Location = New System.Drawing.Point(480, 12)
        Me.avail_buildings_slot18.Name = "avail_buildings_slot18"
        Me.avail_buildings_slot18.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot18.TabIndex = 18
        Me.avail_buildings_slot18.Tag = "18"
        Me.avail_buildings_slot18.Text = "Guild Hall - cost 10"
        '
        'avail_buildings_slot19
        '
        Me.avail_buildings_slot19.Location = New System.Drawing.Point(480, 56)
        Me.avail_buildings_slot19.Name = "avail_buildings_slot19"
        Me.avail_buildings_slot19.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot19.TabIndex = 19
        Me.avail_buildings_slot19.Tag = "19"
        Me.avail_buildings_slot19.Text = "Residence - cost 10"
        '
        'avail_buildings_slot20
        '
        Me.avail_buildings_slot20.Location = New System.Drawing.Point(480, 100)
        Me.avail_buildings_slot20.Name = "avail_buildings_slot20"
        Me.avail_buildings_slot20.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot20.TabIndex = 20
        Me.avail_buildings_slot20.Tag = "20"
        Me.avail_buildings_slot20.Text = "Fortress - cost 10"
        '
        'avail_buildings_slot21
        '
        Me.avail_buildings_slot21.Location = New System.Drawing.Point(480, 144)
        Me.avail_buildings_slot21.Name = "avail_buildings_slot21"
        Me.avail_buildings_slot21.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot21.TabIndex = 21
        Me.avail_buildings_slot21.Tag = "21"
        Me.avail_buildings_slot21.Text = "Customs House - cost 10"
        '
        'avail_buildings_slot22
        '
        Me.avail_buildings_slot22.Location = New System.Drawing.Point(480, 188)
        Me.avail_buildings_slot22.Name = "avail_buildings_slot22"
        Me.avail_buildings_slot22.Size = New System.Drawing.Size(148, 40)
        Me.avail_buildings_slot22.TabIndex = 22
        Me.avail_buildings_slot22.Tag = "22"
        Me.avail_buildings_slot22.Text = "City Hall - cost 10"
        '
        'do_not_build_button
        '
        Me.do_not_build_button.Location = New System.Drawing.Point(480, 284)
        Me.do_not_build_button.Name = "do_not_build_button"
        Me.do_not_build_button.Size = New System.Drawing.Size(148, 28)
        Me.do_not_build_button.TabIndex = 23
        Me.do_not_build_button.Text = "Build nothing"
        '
        'Buildings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(640, 324)
        Me.Controls.Add(Me.avail_buildings_slot0)
        Me.Controls.Add(Me.avail_buildings_slot1)
        Me.Controls.Add(Me.avail_buildings_slot2)
        Me.Controls.Add(Me.avail_buildings_slot3)
        Me.Controls.Add(Me.avail_buildings_slot4)
        Me.Controls.Add(Me.avail_buildings_slot5)
        Me.Controls.Add(Me.avail_buildings_slot6)
        Me.Controls.Add(Me.avail_buildings_slot7)
        Me.Controls.Add(Me.avail_buildings_slot8)
        Me.Controls.Add(Me.avail_buildings_slot9)
        Me.Controls.Add(Me.avail_buildings_slot10)
        Me.Controls.Add(Me.avail_buildings_slot11)
        Me.Controls.Add(Me.avail_buildings_slot12)
        Me.Controls.Add(Me.avail_buildings_slot13)
        Me.Controls.Add(Me.avail_buildings_slot14)
        Me.Controls.Add(Me.avail_buildings_slot15)
        Me.Controls.Add(Me.avail_buildings_slot16)
        Me.Controls.Add(Me.avail_buildings_slot17)
        Me.Controls.Add(Me.avail_buildings_slot18)
        Me.Controls.Add(Me.avail_buildings_slot19)
        Me.Controls.Add(Me.avail_buildings_slot20)
        Me.Controls.Add(Me.avail_buildings_slot21)
        Me.Controls.Add(Me.avail_buildings_slot22)
        Me.Controls.Add(Me.do_not_build_button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Buildings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Buildings"
        Me.ResumeLayout(False)

    End Sub

#End Region

    ' Form1 copies its state in before ShowDialog and reads it back afterwards.
    Public buildings_available_array2(22) As Integer
    ''' <summary>
    ''' Player 1's city has 20 cells. Cells 0 to 11 hold small buildings and 12 to 19 are large
    ''' spots. A 0 is an empty cell and 999 is a blocked cell. Any value from a building's code to
    ''' code + 3 counts as owning that building.
    ''' </summary>
    Public buildings_p1_arrayb(19) As Integer
    Public gold_p1b As Integer
    ''' <summary>
    ''' This must be False for a purchase to go through. A purchase and Build nothing both set it to
    ''' True, so a second buy is refused.
    ''' </summary>
    Public p1_builtb As Boolean
    Public p1_built_nothingb As Boolean
    Public builder_bonusb As Boolean
    Public university_bonusb As Boolean
    ''' <summary>
    ''' Each manned quarry lowers the cost by one, up to the first digit of the building's code.
    ''' </summary>
    Public num_manned_quarries_p1b As Integer
    Public current_playerb As Integer
    Public current_role_chooserb As Integer
    Public builder_roundb As Boolean
    Public dialog_box_OK_timerb As Integer

    ' Unmanned code and base cost of the building in each slot. The first digit of the code is
    ' also the most quarries that lower its cost.
    Private building_code() As Integer = {110, 120, 130, 140, 150, 160, 210, 220, 230, 240, 250, 260, 310, 320, 330, 340, 350, 360, 410, 420, 430, 440, 450}
    ''' <summary>
    ''' This table runs parallel to building_code, with one entry per slot, 0 to 22.
    ''' </summary>
    Private building_cost() As Integer = {1, 2, 1, 2, 2, 3, 3, 4, 4, 5, 5, 6, 5, 6, 7, 8, 8, 9, 10, 10, 10, 10, 10}

    Private Sub avail_buildings_slot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles avail_buildings_slot0.Click, _
            avail_buildings_slot1.Click, _
            avail_buildings_slot2.Click, _
            avail_buildings_slot3.Click, _
            avail_buildings_slot4.Click, _
            avail_buildings_slot5.Click, _
            avail_buildings_slot6.Click, _
            avail_buildings_slot7.Click, _
            avail_buildings_slot8.Click, _
            avail_buildings_slot9.Click, _
            avail_buildings_slot10.Click, _
            avail_buildings_slot11.Click, _
            avail_buildings_slot12.Click, _
            avail_buildings_slot13.Click, _
            avail_buildings_slot14.Click, _
            avail_buildings_slot15.Click, _
            avail_buildings_slot16.Click, _
            avail_buildings_slot17.Click, _
            avail_buildings_slot18.Click, _
            avail_buildings_slot19.Click, _
            avail_buildings_slot20.Click, _
            avail_buildings_slot21.Click, _
            avail_buildings_slot22.Click
        ' Tag is the String "0" to "22", converted to the slot Integer when it is passed.
        buy_building(sender.Tag)
    End Sub

    ' Buys the building in the given slot for player 1, as the computer builders do, or says why
    ' it cannot be bought and changes nothing. A small building takes the first free cell 0 to
    ' 11. A large one takes a spot 12 to 19 whose two cells are free, and those cells and the
    ' column's other spot are marked 999.
    Public Sub buy_building(ByVal slot As Integer)
        Dim code As Integer = building_code(slot)
        ' For Factory, slot 14, the code is 330 and the base cost is 7. With 5 manned quarries the
        ' discount is Min(5, 3) = 3, so the cost is 4. The builder bonus makes it 3.
        Dim cost As Integer = building_cost(slot) - System.Math.Min(num_manned_quarries_p1b, code \ 100)
        Dim spot As Integer = -1
        Dim counter1 As Integer

        If Not (builder_roundb And current_playerb = 1 And Not p1_builtb) Then
            MsgBox("You can only buy a building on your own turn in the Builder phase.")
            Exit Sub
        End If
        If builder_bonusb Then
            cost = cost - 1
        End If
        ' Small Indigo Plant costs 1. One quarry and the builder bonus bring it to -1, which is
        ' raised to 0 here.
        If cost < 0 Then
            cost = 0
        End If
        For counter1 = 0 To 19
            If buildings_p1_arrayb(counter1) >= code And buildings_p1_arrayb(counter1) <= code + 3 Then
                MsgBox("You already own this building.")
                Exit Sub
            End If
        Next
        If code < 400 Then
            ' This searches only cells 0 to 11. It returns -1 when all are taken, which matches
            ' the "no room" value of spot.
            spot = System.Array.IndexOf(buildings_p1_arrayb, 0, 0, 12)
        Else
            For counter1 = 12 To 19
                ' For spot 15, large_cell gives 3 * 1 + 1 = 4, so cells 4 and 5 and the spot
                ' itself must be empty.
                If buildings_p1_arrayb(counter1) = 0 And buildings_p1_arrayb(large_cell(counter1)) = 0 And buildings_p1_arrayb(large_cell(counter1) + 1) = 0 Then
                    spot = counter1
                    Exit For
                End If
            Next
        End If
        ' Only the first failing reason is reported, in this order: sold out, then no room, then
        ' too little gold.
        If buildings_available_array2(slot) <= 0 Then
            MsgBox("This building is sold out.")
        ElseIf spot = -1 Then
            MsgBox("There is no room left in your city for this building.")
        ElseIf gold_p1b < cost Then
            MsgBox("This building costs" & Str(cost) & " doubloons and you have only" & Str(gold_p1b) & ".")
        Else
            If spot > 11 Then
                buildings_p1_arrayb(large_cell(spot)) = 999
                buildings_p1_arrayb(large_cell(spot) + 1) = 999
                ' Spot Xor 1 is the other large spot in the same column (12 and 13, 14 and 15).
                ' Blocking it means two large buildings never share the middle cell.
                buildings_p1_arrayb(spot Xor 1) = 999
            End If
            If university_bonusb Then
                ' The bonus is added after the ownership check. The stored value stays within code
                ' to code + 3, so that check still finds the building later.
                code = code + 1
            End If
            buildings_p1_arrayb(spot) = code
            buildings_available_array2(slot) = buildings_available_array2(slot) - 1
            gold_p1b = gold_p1b - cost
            p1_builtb = True
            ' The form closes only after a successful purchase. After a refusal it stays open so
            ' another slot can be chosen.
            Me.Close()
        End If
    End Sub

    ' Large spot 12 + 2c covers cells 3c and 3c + 1 of column c, spot 13 + 2c covers 3c + 1
    ' and 3c + 2. This gives the first of the two.
    Private Function large_cell(ByVal spot As Integer) As Integer
        ' For spot 16, this returns 3 * 2 + 0 = 6, the first cell of column 2.
        Return 3 * ((spot - 12) \ 2) + (spot Mod 2)
    End Function

    ''' <summary>
    ''' Both flags are set so the caller can tell a skipped turn from a purchase. p1_builtb also
    ''' stops any later buy in the same turn.
    ''' </summary>
    Private Sub do_not_build_button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles do_not_build_button.Click
        p1_builtb = True
        p1_built_nothingb = True
        Me.Close()
    End Sub

End Class
