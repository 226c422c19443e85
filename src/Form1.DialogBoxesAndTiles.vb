Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' PLANTATION TILE ARRAYS

    ' VARIABLES

    ' GAME VARIABLES


    Public Sub infobox_nopic(ByVal infotext1 As Object)

        ' The timer is started before ShowDialog because ShowDialog blocks until the box closes.
        ' It ticks every 1000 ms, and the label starts at dialog_box_OK_timer.
        infonopic_form.infonopic_timer1.Interval() = 1000
        infonopic_form.infonopic_timer1.Enabled = True

        infonopic_form.timer_label.Text = dialog_box_OK_timer
        infonopic_form.Label1.Text = infotext1
        infonopic_form.ShowDialog()

    End Sub

    Public Sub infobox_role(ByVal infotext1 As Object, ByVal infopic1 As Object)

        inforole_form.inforole_timer1.Interval() = 1000
        inforole_form.inforole_timer1.Enabled = True

        inforole_form.timer_label.Text = dialog_box_OK_timer
        inforole_form.Label1.Text = infotext1
        ' The path is relative, so it resolves against the current working directory.
        ' Image.FromFile throws if the file is missing and keeps it locked until the image is
        ' disposed.
        inforole_form.PictureBox1.Image = Image.FromFile("pic/" + infopic1 + ".bmp")
        inforole_form.PictureBox1.Visible = True
        inforole_form.ShowDialog()

    End Sub

    Public Sub infobox_plant(ByVal infotext1 As Object, ByVal infopic1 As Object)

        infoplant_form.infoplant_timer1.Interval() = 1000
        infoplant_form.infoplant_timer1.Enabled = True

        infoplant_form.timer_label.Text = dialog_box_OK_timer
        infoplant_form.Label1.Text = infotext1
        ' Str puts a leading space before a positive number, so characters 1 and 2 are its first
        ' two digits: tile 10 gives " 10" and loads pic\10.bmp. Codes need at least two digits or
        ' Chars throws.
        infoplant_form.PictureBox1.Image = Image.FromFile("pic/" + Str(infopic1).Chars(1) + Str(infopic1).Chars(2) + ".bmp")
        infoplant_form.PictureBox1.Visible = True
        infoplant_form.ShowDialog()

    End Sub

    Public Sub infobox_building1(ByVal infotext1 As Object, ByVal infopic1 As Object)

        infobuilding1_form.infobuilding1_timer1.Interval() = 1000
        infobuilding1_form.infobuilding1_timer1.Enabled = True

        infobuilding1_form.timer_label.Text = dialog_box_OK_timer
        infobuilding1_form.Label1.Text = infotext1
        ' This uses the same scheme with three digits: code 123 gives " 123" and loads
        ' pic\123.bmp. Shorter codes throw.
        infobuilding1_form.PictureBox1.Image = Image.FromFile("pic/" + Str(infopic1).Chars(1) + Str(infopic1).Chars(2) + Str(infopic1).Chars(3) + ".bmp")
        infobuilding1_form.PictureBox1.Visible = True
        infobuilding1_form.ShowDialog()

    End Sub

    Public Sub infobox_building2(ByVal infotext1 As Object, ByVal infopic1 As Object)

        infobuilding2_form.infobuilding2_timer1.Interval() = 1000
        infobuilding2_form.infobuilding2_timer1.Enabled = True

        infobuilding2_form.timer_label.Text = dialog_box_OK_timer
        infobuilding2_form.Label1.Text = infotext1
        infobuilding2_form.PictureBox1.Image = Image.FromFile("pic/" + Str(infopic1).Chars(1) + Str(infopic1).Chars(2) + Str(infopic1).Chars(3) + ".bmp")
        infobuilding2_form.PictureBox1.Visible = True
        infobuilding2_form.ShowDialog()

    End Sub

    Public Sub confirmbox_nopic(ByVal confirmtext1 As Object)

        confirmnopic_form.Label1.Text = confirmtext1
        ' ShowDialog blocks, so yes_clicked is read only after the box has closed. Callers take
        ' the answer from confirmed.
        confirmnopic_form.ShowDialog()

        ' Set the Yes equal to 1 if clicked and 0 if not clicked
        If confirmnopic_form.yes_clicked = True Then
            confirmed = True
        Else
            confirmed = False
        End If

    End Sub

    Public Sub confirmbox_role(ByVal confirmtext1 As Object, ByVal confirmpic1 As Object)

        confirmrole_form.Label1.Text = confirmtext1
        confirmrole_form.PictureBox1.Image = Image.FromFile("pic/" + confirmpic1 + ".bmp")
        confirmrole_form.PictureBox1.Visible = True
        confirmrole_form.ShowDialog()

        ' Set the Yes equal to 1 if clicked and 0 if not clicked
        If confirmrole_form.yes_clicked = True Then
            confirmed = True
        Else
            confirmed = False
        End If

    End Sub

    Public Sub confirmbox_plant(ByVal confirmtext1 As Object, ByVal confirmpic1 As Object)

        confirmplant_form.Label1.Text = confirmtext1
        confirmplant_form.PictureBox1.Image = Image.FromFile("pic/" + Str(confirmpic1).Chars(1) + Str(confirmpic1).Chars(2) + ".bmp")
        confirmplant_form.PictureBox1.Visible = True
        confirmplant_form.ShowDialog()

        ' Set the Yes equal to 1 if clicked and 0 if not clicked
        If confirmplant_form.yes_clicked = True Then
            confirmed = True
        Else
            confirmed = False
        End If

    End Sub

    Public Sub confirmbox_building1(ByVal confirmtext1 As Object, ByVal confirmpic1 As Object)

        confirmbuilding1_form.Label1.Text = confirmtext1
        confirmbuilding1_form.PictureBox1.Image = Image.FromFile("pic/" + Str(confirmpic1).Chars(1) + Str(confirmpic1).Chars(2) + Str(confirmpic1).Chars(3) + ".bmp")
        confirmbuilding1_form.PictureBox1.Visible = True
        confirmbuilding1_form.ShowDialog()

        ' Set the Yes equal to 1 if clicked and 0 if not clicked
        If confirmbuilding1_form.yes_clicked = True Then
            confirmed = True
        Else
            confirmed = False
        End If

    End Sub

    Public Sub confirmbox_building2(ByVal confirmtext1 As Object, ByVal confirmpic1 As Object)

        confirmbuilding2_form.Label1.Text = confirmtext1
        confirmbuilding2_form.PictureBox1.Image = Image.FromFile("pic/" + Str(confirmpic1).Chars(1) + Str(confirmpic1).Chars(2) + Str(confirmpic1).Chars(3) + ".bmp")
        confirmbuilding2_form.PictureBox1.Visible = True
        confirmbuilding2_form.ShowDialog()

        ' Set the Yes equal to 1 if clicked and 0 if not clicked
        If confirmbuilding2_form.yes_clicked = True Then
            confirmed = True
        Else
            confirmed = False
        End If

    End Sub

    Public Sub reset_all_variables()

    End Sub

    Public Sub draw_plantation_tiles()

        ' Put the tiles left in the Available Array onto the pile of Discarded Tiles
        ' Identify where the Discarded Array first encounters an empty position
        finished = False
        counter1 = 0
        Do Until finished = True
            ' The first 0 is taken as the end of the discards, so this array must be packed from
            ' position 0 and hold at least one 0, or the index runs past the end.
            If plantations_discarded_array(counter1) = 0 Then
                discard_size = counter1
                finished = True
            Else
                counter1 = counter1 + 1
            End If
        Loop

        ' Move each tile of the Available Array into the next empty position of the Discarded Array
        finished = False
        ' Only positions 0 to 5 of the available array are scanned. Its nonzero tiles are appended
        ' in order after the discards, and their slots are cleared to 0 before the new draws fill
        ' them.
        counter1 = discard_size     ' This array starts with the first empty position it encounters
        counter2 = 0                ' This array is searched from the first position through the sixth
        Do Until finished = True
            If plantation_available_array(counter2) <> 0 Then
                plantations_discarded_array(counter1) = plantation_available_array(counter2)
                plantation_available_array(counter2) = 0
                counter1 = counter1 + 1
                counter2 = counter2 + 1
            Else
                counter2 = counter2 + 1
            End If
            If counter2 = 6 Then
                finished = True
            End If
        Loop

        ' Positions 0 through number_of_players of the available array are filled, one more tile
        ' than there are players: with 4 players, positions 0 to 4 get five tiles. Once
        ' DiscardedTilesPutIntoTileBag is True, reaching position 50 ends the loop instead of
        ' merging again. No method here sets it back to False, so the discards go back into the
        ' bag at most once and fewer tiles may be drawn.
        counter1 = 0   ' counter1 array is for searching array of plantations_tilebag_array
        counter2 = 0   ' counter2 array is for searching array of plantation_available_array

        'Draw 1 tile for each player including the governor
        Do Until counter2 = number_of_players + 1 Or (DiscardedTilesPutIntoTileBag = True And counter1 >= 50)

            ' Add Discarded Tiles into Tile Bag if it is necessary
            If counter1 >= 50 Then   ' If counter1 searches the entire Tile Bag and it is still unable to finish, start adding the Discarded Tiles into the Tile Bag
                ' This check comes before the tile bag is read below, so position 50 is never
                ' indexed. Every slot scanned so far was either taken or already empty, so the bag
                ' is all zeros here, and overwriting it from position 0 loses no tile.
                counter1 = 0         ' Reset in case the discarded tiles into tile bag subroutine gets used again - so it can search from the beginning again
                ' The discards must be packed from position 0 and end with a 0; with no 0 the
                ' index runs past the end and throws.
                Do Until plantations_discarded_array(counter1) = 0  'move all discarded tiles into the array containing plantation tilebag positions
                    plantations_tilebag_array(counter1) = plantations_discarded_array(counter1)
                    plantations_discarded_array(counter1) = 0
                    counter1 = counter1 + 1
                Loop
                shuffle_plantation_tiles()   'Shuffle the Plantations containing the added Discarded Tiles
                ' shuffle_plantation_tiles also uses counter1 and leaves it at 48, so this reset
                ' is what makes the scan restart at the top of the refilled bag.
                counter1 = 0                 'Reset the array counter1 to 0
                DiscardedTilesPutIntoTileBag = True
            End If

            'Search Tile Bag for a Tile and put it into an empty position in the Available Array
            If plantations_tilebag_array(counter1) <> 0 Then
                plantation_available_array(counter2) = plantations_tilebag_array(counter1)
                plantations_tilebag_array(counter1) = 0
                counter1 = counter1 + 1
                counter2 = counter2 + 1
            Else
                counter1 = counter1 + 1
            End If
        Loop

        ' Display a message that the tiles shown are all the tiles of the draw pile if all the tiles are exhausted
        If (DiscardedTilesPutIntoTileBag = True And counter1 >= 50) Then
            MessageBox.Show("There are no more tiles in the draw pile.", "Empty Draw Pile", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        update_all_labels()

    End Sub

    Public Sub draw_random_plantation_tile() ' THIS FUNCTION IS USED WHEN A PLAYER IS SELECTING BUILDINGS AND CHOOSES THE QUARRY

        counter1 = 0   ' counter1 array is for searching array of plantations_tilebag_array
        counter2 = 0   ' counter2 array is for searching array of plantation_available_array
        counter3 = 0   ' counter3 array is for searching number of tiles available array

        ' This draws a single tile for current_player, with the same one-time merge of discards as
        ' draw_plantation_tiles.
        Do Until counter2 = 1 Or (DiscardedTilesPutIntoTileBag = True And counter1 >= 50)

            ' Add Discarded Tiles into Tile Bag if it is necessary
            If counter1 >= 50 Then   ' If counter1 searches the entire Tile Bag and it is still unable to finish, start adding the Discarded Tiles into the Tile Bag
                counter1 = 0         ' Reset in case the discarded tiles into tile bag subroutine gets used again - so it can search from the beginning again
                Do Until plantations_discarded_array(counter1) = 0  'move all discarded tiles into the array containing plantation tilebag positions
                    plantations_tilebag_array(counter1) = plantations_discarded_array(counter1)
                    plantations_discarded_array(counter1) = 0
                    counter1 = counter1 + 1
                Loop
                shuffle_plantation_tiles()   'Shuffle the Plantations containing the added Discarded Tiles
                counter1 = 0                 'Reset the array counter1 to 0
                DiscardedTilesPutIntoTileBag = True
            End If

            'Search Tile Bag for a Tile and give it to the current player
            If plantations_tilebag_array(counter1) <> 0 Then

                ' The count is also the next free index, so the player's array needs room at that
                ' index. The picture shown is the stored tile, read back at count minus 1.
                If current_player = 1 Then
                    plantations_p1_array(num_plantations_p1) = plantations_tilebag_array(counter1)
                    plantations_tilebag_array(counter1) = 0
                    num_plantations_p1 = num_plantations_p1 + 1
                    infobox_plant("Your randomly drawn Plantation", plantations_p1_array(num_plantations_p1 - 1))
                End If

                If current_player = 2 Then
                    plantations_p2_array(num_plantations_p2) = plantations_tilebag_array(counter1)
                    plantations_tilebag_array(counter1) = 0
                    num_plantations_p2 = num_plantations_p2 + 1
                    infobox_plant(p2_name + " randomly drew this Plantation", plantations_p2_array(num_plantations_p2 - 1))
                End If

                If current_player = 3 Then
                    plantations_p3_array(num_plantations_p3) = plantations_tilebag_array(counter1)
                    plantations_tilebag_array(counter1) = 0
                    num_plantations_p3 = num_plantations_p3 + 1
                    infobox_plant(p3_name + " randomly drew this Plantation", plantations_p3_array(num_plantations_p3 - 1))
                End If

                If current_player = 4 Then
                    plantations_p4_array(num_plantations_p4) = plantations_tilebag_array(counter1)
                    plantations_tilebag_array(counter1) = 0
                    num_plantations_p4 = num_plantations_p4 + 1
                    infobox_plant(p4_name + " randomly drew this Plantation", plantations_p4_array(num_plantations_p4 - 1))
                End If

                If current_player = 5 Then
                    plantations_p5_array(num_plantations_p5) = plantations_tilebag_array(counter1)
                    plantations_tilebag_array(counter1) = 0
                    num_plantations_p5 = num_plantations_p5 + 1
                    infobox_plant(p5_name + " randomly drew this Plantation", plantations_p5_array(num_plantations_p5 - 1))
                End If


                counter1 = counter1 + 1
                counter2 = counter2 + 1
            Else
                counter1 = counter1 + 1
            End If
        Loop

        ' Display a message that the tiles shown are all the tiles of the draw pile if all the tiles are exhausted
        If (DiscardedTilesPutIntoTileBag = True And counter1 >= 50) Then
            MessageBox.Show("There are no more tiles in the draw pile.", "Empty Draw Pile", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        update_all_labels()

    End Sub

    Public Sub shuffle_plantation_tiles()

        'This code shuffles all the tiles in the tile bag
        counter1 = 0
        ' Each of positions 0 to 47 is swapped with a position picked by generate_random1(0, 49);
        ' positions 48 and 49 only move as swap targets.
        Do Until counter1 = 48
            generate_random1(0, 49)
            ' Bumping a match by one makes every swap move the tile. Since counter1 is at most 47,
            ' the bump gives at most 48.
            If random1 = counter1 Then
                random1 = random1 + 1
            End If
            ' The swap goes through a String, so the tile code is converted to text and back; this
            ' needs Option Strict Off.
            tempstring = plantations_tilebag_array(random1)
            plantations_tilebag_array(random1) = plantations_tilebag_array(counter1)
            plantations_tilebag_array(counter1) = tempstring
            counter1 = counter1 + 1
        Loop

    End Sub

    Public Sub determine_player_order()

        If number_of_players = 3 Then
            ' Index 5 is written, so player_order_array needs at least six slots.
            player_order_array(4) = 9  'EMPTY PLAYER3 ARRAY IS INACTIVE THE NEXT TIME A RANDOM NUMBER GENERATOR IS CALLED
            player_order_array(5) = 9  'EMPTY PLAYER3 ARRAY IS INACTIVE THE NEXT TIME A RANDOM NUMBER GENERATOR IS CALLED

            ' The governor is player 1 when seat_num is 1, otherwise number_of_players + 2 -
            ' seat_num. With 3 players, seat 2 gives governor 3 and seat 3 gives governor 2. The
            ' governor also starts as current player and role chooser.
            If seat_num = 1 Then         ' PLAYER 1 IS DEALER
                current_governor = 1
                current_player = 1
                current_role_chooser = 1

                ' The governor and the next player in seat order, wrapping from 3 to 1, start with
                ' 10; the third player starts with 30.
                plantations_p1_array(0) = 10
                plantations_p2_array(0) = 10
                plantations_p3_array(0) = 30

            End If

            If seat_num = 2 Then         ' PLAYER 2 IS DEALER
                current_governor = 3
                current_player = 3
                current_role_chooser = 3

                plantations_p1_array(0) = 10
                plantations_p2_array(0) = 30
                plantations_p3_array(0) = 10

            End If

            If seat_num = 3 Then         ' PLAYER 3 IS DEALER
                current_governor = 2
                current_player = 2
                current_role_chooser = 2

                plantations_p1_array(0) = 30
                plantations_p2_array(0) = 10
                plantations_p3_array(0) = 10

            End If

            ' Take away the remaining Indigo from the plantation tile bag for 3 player game
            plantations_tilebag_array(10) = 0
            ' These are fixed indexes, so they only remove the intended tiles if the bag is filled
            ' and not yet shuffled; the same holds for the 4 and 5 player blocks. One slot is
            ' cleared per player, and draws skip a 0 like an empty slot.
            plantations_tilebag_array(11) = 0
            plantations_tilebag_array(12) = 0

        End If


        If number_of_players = 4 Then
            player_order_array(5) = 9  'EMPTY PLAYER4 ARRAY IS INACTIVE THE NEXT TIME A RANDOM NUMBER GENERATOR IS CALLED

            If seat_num = 1 Then         ' PLAYER 1 IS DEALER FOR THE GAME
                current_governor = 1
                current_player = 1
                current_role_chooser = 1
                'These arrays are the plantations a player begins with
                plantations_p1_array(0) = 10
                plantations_p2_array(0) = 10
                plantations_p3_array(0) = 30
                plantations_p4_array(0) = 30

            End If

            If seat_num = 2 Then         ' PLAYER 2 IS DEALER
                current_governor = 4
                current_player = 4
                current_role_chooser = 4

                plantations_p1_array(0) = 10
                plantations_p2_array(0) = 30
                plantations_p3_array(0) = 30
                plantations_p4_array(0) = 10

            End If

            If seat_num = 3 Then         ' PLAYER 3 IS DEALER
                current_governor = 3
                current_player = 3
                current_role_chooser = 3

                plantations_p1_array(0) = 30
                plantations_p2_array(0) = 30
                plantations_p3_array(0) = 10
                plantations_p4_array(0) = 10

            End If

            If seat_num = 4 Then         ' PLAYER 4 IS DEALER
                current_governor = 2
                current_player = 2
                current_role_chooser = 2

                plantations_p1_array(0) = 30
                plantations_p2_array(0) = 10
                plantations_p3_array(0) = 10
                plantations_p4_array(0) = 30

            End If

            'Set the remaining Indigo to zero for the 4 player game
            plantations_tilebag_array(10) = 0
            plantations_tilebag_array(11) = 0
            plantations_tilebag_array(12) = 0
            plantations_tilebag_array(13) = 0

        End If


        '*************** 5 PLAYER GAME *******************
        If number_of_players = 5 Then

            If seat_num = 1 Then         ' PLAYER 1 IS DEALER
                current_governor = 1
                current_player = 1
                current_role_chooser = 1

                ' The governor and the next two players in seat order, wrapping from 5 to 1, start
                ' with 10; the other two start with 30.
                plantations_p1_array(0) = 10
                plantations_p2_array(0) = 10
                plantations_p3_array(0) = 10
                plantations_p4_array(0) = 30
                plantations_p5_array(0) = 30

            End If

            If seat_num = 2 Then         ' PLAYER 2 IS DEALER
                current_governor = 5
                current_player = 5

                current_role_chooser = 5

                plantations_p1_array(0) = 10
                plantations_p2_array(0) = 10
                plantations_p3_array(0) = 30
                plantations_p4_array(0) = 30
                plantations_p5_array(0) = 10

            End If

            If seat_num = 3 Then         ' PLAYER 3 IS DEALER
                current_governor = 4
                current_player = 4
                current_role_chooser = 4

                plantations_p1_array(0) = 10
                plantations_p2_array(0) = 30
                plantations_p3_array(0) = 30
                plantations_p4_array(0) = 10
                plantations_p5_array(0) = 10

            End If


            If seat_num = 4 Then         ' PLAYER 4 IS DEALER
                current_governor = 3
                current_player = 3
                current_role_chooser = 3

                plantations_p1_array(0) = 30
                plantations_p2_array(0) = 30
                plantations_p3_array(0) = 10
                plantations_p4_array(0) = 10
                plantations_p5_array(0) = 10

            End If

            If seat_num = 5 Then         ' PLAYER 5 IS DEALER
                current_governor = 2
                current_player = 2
                current_role_chooser = 2

                plantations_p1_array(0) = 30
                plantations_p2_array(0) = 10
                plantations_p3_array(0) = 10
                plantations_p4_array(0) = 10
                plantations_p5_array(0) = 30

            End If

            'Take away the remaining Indigo from the plantation tile bag for 5 player game
            plantations_tilebag_array(9) = 0
            plantations_tilebag_array(10) = 0
            plantations_tilebag_array(11) = 0
            plantations_tilebag_array(12) = 0
            plantations_tilebag_array(13) = 0
        End If

    End Sub

End Class
