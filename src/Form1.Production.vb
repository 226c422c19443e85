' Works out how many of each of five goods players two to five can produce, hands the goods out
' from a shared bank, and shows the results in a dialog. Each determine_production_pN method scans
' that player's twelve plantation slots and twelve building slots, and stores the smaller of
' plantation count and building capacity for each good in goods_ability_pN_array.
' determine_production calls these counting routines and clears the per-turn tallies. It then
' calls the give_goods_to_pN methods in seat order, starting from current_role_chooser, so earlier
' seats draw first when the bank runs short. All methods share the form-level fields counter1 to
' counter3, so they rely on being called one after another, never interleaved.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Fills goods_ability_p2_array slots 0 to 4. Each slot is the lesser of that good's plantation
    ''' count and building capacity, except slot 2, which uses the plantation count alone. Both
    ''' plantations_p2_array and buildings_p2_array are read at indices 0 to 11, so each must hold
    ''' at least twelve elements. Example: three plantation slots coded 11 and one building coded
    ''' 212 give counter1 = 3 and counter2 = 2, so slot 0 becomes 2.
    ''' </summary>
    Public Sub determine_production_p2()
        ' counter1 collects the plantation count and counter2 the building capacity. Both must be
        ' zeroed here because they are shared fields that still hold values from whatever ran
        ' before.
        counter1 = 0
        counter2 = 0
        counter3 = 0
        ' Do...Loop Until runs the body before testing, so indices 0 through 11 are checked and
        ' the loop stops once counter3 reaches 12.
        Do
            If plantations_p2_array(counter3) = 11 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        counter3 = 0
        ' Capacity is weighted by code: 111 and 211 add one each, 212 adds two and 213 adds three.
        ' A building coded 213 plus one coded 111 therefore gives a capacity of 4.
        Do
            tempstring = Str(plantations_p2_array(counter3))
            If buildings_p2_array(counter3) = 111 Then counter2 = counter2 + 1
            If buildings_p2_array(counter3) = 211 Then counter2 = counter2 + 1  'add production buildings
            If buildings_p2_array(counter3) = 212 Then counter2 = counter2 + 2
            If buildings_p2_array(counter3) = 213 Then counter2 = counter2 + 3
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        ' Exactly one of these two complementary tests assigns, taking the minimum, so surplus
        ' plantations or surplus capacity add nothing. With 4 plantations and capacity 1 the slot
        ' is 1. With no matching plantations it is 0, whatever is built.
        If counter1 <= counter2 Then goods_ability_p2_array(0) = counter1
        If counter1 > counter2 Then goods_ability_p2_array(0) = counter2  'check if enough plantations or buildings
        ' All three counters are cleared again before slot 1, since the totals for slot 0 would
        ' otherwise carry into it.
        counter1 = 0
        counter2 = 0
        counter3 = 0
        Do
            If plantations_p2_array(counter3) = 21 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        counter3 = 0
        Do
            ' Slot 1 uses the same weighting with the 121, 221, 222 and 223 codes, where 121
            ' counts one unit just like 221.
            If buildings_p2_array(counter3) = 121 Then counter2 = counter2 + 1
            If buildings_p2_array(counter3) = 221 Then counter2 = counter2 + 1  'add production buildings
            If buildings_p2_array(counter3) = 222 Then counter2 = counter2 + 2
            If buildings_p2_array(counter3) = 223 Then counter2 = counter2 + 3
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        If counter1 <= counter2 Then goods_ability_p2_array(1) = counter1
        If counter1 > counter2 Then goods_ability_p2_array(1) = counter2 'check if enough plantations or buildings

        ' counter2 is not cleared here because slot 2 never looks at building capacity.
        counter1 = 0
        counter3 = 0
        Do
            If plantations_p2_array(counter3) = 31 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12

        ' Slot 2 is the raw plantation count, so every plantation coded 31 yields one unit with no
        ' building needed. Five such plantations give 5.
        goods_ability_p2_array(2) = counter1  ' corn

        counter1 = 0
        ' counter2 is cleared here because it still holds the slot 1 capacity, which slot 3 must
        ' not inherit.
        counter2 = 0
        counter3 = 0
        Do
            If plantations_p2_array(counter3) = 41 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12

        counter3 = 0
        Do
            ' Slot 3 has no extra single-unit code like 111 or 121. Only 311, 312 and 313 add
            ' capacity, worth 1, 2 and 3.
            If buildings_p2_array(counter3) = 311 Then counter2 = counter2 + 1  'add production buildings
            If buildings_p2_array(counter3) = 312 Then counter2 = counter2 + 2
            If buildings_p2_array(counter3) = 313 Then counter2 = counter2 + 3
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        If counter1 <= counter2 Then goods_ability_p2_array(3) = counter1
        If counter1 > counter2 Then goods_ability_p2_array(3) = counter2 'check if enough plantations or buildings
        counter1 = 0
        counter2 = 0
        counter3 = 0
        Do
            If plantations_p2_array(counter3) = 51 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        counter3 = 0
        Do
            ' Slot 4 recognises only two building codes, adding 1 or 2. One building coded 322
            ' caps this good at 2, however many plantations coded 51 exist.
            If buildings_p2_array(counter3) = 321 Then counter2 = counter2 + 1  'add production buildings
            If buildings_p2_array(counter3) = 322 Then counter2 = counter2 + 2
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        If counter1 <= counter2 Then goods_ability_p2_array(4) = counter1
        If counter1 > counter2 Then goods_ability_p2_array(4) = counter2

        ' goods_to_produce is only ever set to True here, never back to False. If none of the five
        ' slots is positive, the flag keeps whatever value it had before the call.
        counter1 = 0 'check if there is at least one good to produce
        Do
            If goods_ability_p2_array(counter1) > 0 Then goods_to_produce = True
            counter1 = counter1 + 1
        Loop Until counter1 = 5
    End Sub

    ''' <summary>
    ''' Applies the same codes and weights as determine_production_p2 to plantations_p3_array and
    ''' buildings_p3_array, writing goods_ability_p3_array. The seats are treated alike only while
    ''' every copy of these rules agrees.
    ''' </summary>
    Public Sub determine_production_p3()
        counter1 = 0
        counter2 = 0
        counter3 = 0
        Do
            ' Counts plantations coded 11 among twelve slots; an empty array scan leaves counter1
            ' at 0 and thus slot 0 at 0.
            If plantations_p3_array(counter3) = 11 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        counter3 = 0
        Do
            tempstring = Str(plantations_p3_array(counter3))
            If buildings_p3_array(counter3) = 111 Then counter2 = counter2 + 1
            If buildings_p3_array(counter3) = 211 Then counter2 = counter2 + 1  'add production buildings
            If buildings_p3_array(counter3) = 212 Then counter2 = counter2 + 2
            If buildings_p3_array(counter3) = 213 Then counter2 = counter2 + 3
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        ' Example for this seat: two plantations coded 11 and one building coded 213 (capacity 3)
        ' give slot 0 a value of 2.
        If counter1 <= counter2 Then goods_ability_p3_array(0) = counter1
        If counter1 > counter2 Then goods_ability_p3_array(0) = counter2  'check if enough plantations or buildings
        counter1 = 0
        counter2 = 0
        counter3 = 0
        Do
            ' Plantations coded 21 feed slot 1 and are matched against the 121 and 22x building
            ' family below.
            If plantations_p3_array(counter3) = 21 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        counter3 = 0
        Do
            If buildings_p3_array(counter3) = 121 Then counter2 = counter2 + 1
            If buildings_p3_array(counter3) = 221 Then counter2 = counter2 + 1  'add production buildings
            If buildings_p3_array(counter3) = 222 Then counter2 = counter2 + 2
            If buildings_p3_array(counter3) = 223 Then counter2 = counter2 + 3
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        If counter1 <= counter2 Then goods_ability_p3_array(1) = counter1
        If counter1 > counter2 Then goods_ability_p3_array(1) = counter2 'check if enough plantations or buildings

        counter1 = 0
        counter3 = 0
        Do
            If plantations_p3_array(counter3) = 31 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12

        ' As for the other seats, the corn slot skips the building comparison entirely.
        goods_ability_p3_array(2) = counter1  ' corn

        counter1 = 0
        counter2 = 0
        counter3 = 0
        Do
            If plantations_p3_array(counter3) = 41 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12

        counter3 = 0
        Do
            If buildings_p3_array(counter3) = 311 Then counter2 = counter2 + 1  'add production buildings
            If buildings_p3_array(counter3) = 312 Then counter2 = counter2 + 2
            If buildings_p3_array(counter3) = 313 Then counter2 = counter2 + 3
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        ' Zero buildings in the 31x family make counter2 0, so slot 3 is 0 even with several
        ' plantations coded 41.
        If counter1 <= counter2 Then goods_ability_p3_array(3) = counter1
        If counter1 > counter2 Then goods_ability_p3_array(3) = counter2 'check if enough plantations or buildings
        counter1 = 0
        counter2 = 0
        counter3 = 0
        Do
            If plantations_p3_array(counter3) = 51 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        counter3 = 0
        Do
            ' Only codes 321 and 322 count for slot 4, weighted 1 and 2.
            If buildings_p3_array(counter3) = 321 Then counter2 = counter2 + 1  'add production buildings
            If buildings_p3_array(counter3) = 322 Then counter2 = counter2 + 2
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        If counter1 <= counter2 Then goods_ability_p3_array(4) = counter1
        If counter1 > counter2 Then goods_ability_p3_array(4) = counter2

        ' Any positive slot among 0 to 4 raises the shared goods_to_produce flag, which each shown
        ' counting routine writes. After all of them run, the flag is True if any of these seats
        ' can produce something.
        counter1 = 0 'check if there is at least one good to produce
        Do
            If goods_ability_p3_array(counter1) > 0 Then goods_to_produce = True
            counter1 = counter1 + 1
        Loop Until counter1 = 5
    End Sub
    ''' <summary>
    ''' Same counting routine for seat four, reading plantations_p4_array and buildings_p4_array and
    ''' writing goods_ability_p4_array. It is called even in a three-player game, but the result is
    ''' only handed out when number_of_players is at least 4.
    ''' </summary>
    Public Sub determine_production_p4()
        counter1 = 0
        counter2 = 0
        counter3 = 0
        Do
            If plantations_p4_array(counter3) = 11 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        counter3 = 0
        Do
            tempstring = Str(plantations_p4_array(counter3))
            If buildings_p4_array(counter3) = 111 Then counter2 = counter2 + 1
            If buildings_p4_array(counter3) = 211 Then counter2 = counter2 + 1  'add production buildings
            If buildings_p4_array(counter3) = 212 Then counter2 = counter2 + 2
            If buildings_p4_array(counter3) = 213 Then counter2 = counter2 + 3
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        ' Minimum of plantations and capacity, e.g. one plantation coded 11 and a building coded
        ' 212 give 1, not 2.
        If counter1 <= counter2 Then goods_ability_p4_array(0) = counter1
        If counter1 > counter2 Then goods_ability_p4_array(0) = counter2  'check if enough plantations or buildings
        counter1 = 0
        counter2 = 0
        counter3 = 0
        Do
            If plantations_p4_array(counter3) = 21 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        counter3 = 0
        Do
            If buildings_p4_array(counter3) = 121 Then counter2 = counter2 + 1
            If buildings_p4_array(counter3) = 221 Then counter2 = counter2 + 1  'add production buildings
            If buildings_p4_array(counter3) = 222 Then counter2 = counter2 + 2
            If buildings_p4_array(counter3) = 223 Then counter2 = counter2 + 3
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        If counter1 <= counter2 Then goods_ability_p4_array(1) = counter1
        If counter1 > counter2 Then goods_ability_p4_array(1) = counter2 'check if enough plantations or buildings
        counter1 = 0
        counter3 = 0
        Do
            If plantations_p4_array(counter3) = 31 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        ' The corn slot equals the number of slots coded 31, from 0 up to 12.
        goods_ability_p4_array(2) = counter1  ' corn

        counter1 = 0
        counter2 = 0
        counter3 = 0
        Do
            If plantations_p4_array(counter3) = 41 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12

        counter3 = 0
        Do
            If buildings_p4_array(counter3) = 311 Then counter2 = counter2 + 1  'add production buildings
            If buildings_p4_array(counter3) = 312 Then counter2 = counter2 + 2
            If buildings_p4_array(counter3) = 313 Then counter2 = counter2 + 3
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        ' Slot 3 for seat four: capacity 0 with three plantations coded 41 gives 0.
        If counter1 <= counter2 Then goods_ability_p4_array(3) = counter1
        If counter1 > counter2 Then goods_ability_p4_array(3) = counter2 'check if enough plantations or buildings

        counter1 = 0
        counter2 = 0
        counter3 = 0
        Do
            If plantations_p4_array(counter3) = 51 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        counter3 = 0
        Do
            If buildings_p4_array(counter3) = 321 Then counter2 = counter2 + 1  'add production buildings
            If buildings_p4_array(counter3) = 322 Then counter2 = counter2 + 2
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        If counter1 <= counter2 Then goods_ability_p4_array(4) = counter1
        If counter1 > counter2 Then goods_ability_p4_array(4) = counter2
        ' Raises goods_to_produce when seat four can make any good; it never clears the flag.
        counter1 = 0 'check if there is at least one good to produce
        Do
            If goods_ability_p4_array(counter1) > 0 Then goods_to_produce = True
            counter1 = counter1 + 1
        Loop Until counter1 = 5
    End Sub
    ''' <summary>
    ''' Same counting routine for seat five, writing goods_ability_p5_array from
    ''' plantations_p5_array and buildings_p5_array. Its result is only used when number_of_players
    ''' is 5.
    ''' </summary>
    Public Sub determine_production_p5()
        counter1 = 0
        counter2 = 0
        counter3 = 0
        Do
            If plantations_p5_array(counter3) = 11 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        counter3 = 0
        Do
            tempstring = Str(plantations_p5_array(counter3))
            If buildings_p5_array(counter3) = 111 Then counter2 = counter2 + 1
            If buildings_p5_array(counter3) = 211 Then counter2 = counter2 + 1  'add production buildings
            If buildings_p5_array(counter3) = 212 Then counter2 = counter2 + 2
            If buildings_p5_array(counter3) = 213 Then counter2 = counter2 + 3
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        ' For seat five's slot 0, the two complementary tests pick min(counter1, counter2).
        If counter1 <= counter2 Then goods_ability_p5_array(0) = counter1
        If counter1 > counter2 Then goods_ability_p5_array(0) = counter2  'check if enough plantations or buildings
        counter1 = 0
        counter2 = 0
        counter3 = 0
        Do
            If plantations_p5_array(counter3) = 21 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        counter3 = 0
        Do
            If buildings_p5_array(counter3) = 121 Then counter2 = counter2 + 1
            If buildings_p5_array(counter3) = 221 Then counter2 = counter2 + 1  'add production buildings
            If buildings_p5_array(counter3) = 222 Then counter2 = counter2 + 2
            If buildings_p5_array(counter3) = 223 Then counter2 = counter2 + 3
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        If counter1 <= counter2 Then goods_ability_p5_array(1) = counter1
        If counter1 > counter2 Then goods_ability_p5_array(1) = counter2 'check if enough plantations or buildings
        counter1 = 0
        counter3 = 0
        Do
            If plantations_p5_array(counter3) = 31 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        ' Seat five's corn slot is the plain count of plantations coded 31.
        goods_ability_p5_array(2) = counter1  ' corn
        counter1 = 0
        counter2 = 0
        counter3 = 0
        Do
            If plantations_p5_array(counter3) = 41 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        counter3 = 0
        Do
            If buildings_p5_array(counter3) = 311 Then counter2 = counter2 + 1  'add production buildings
            If buildings_p5_array(counter3) = 312 Then counter2 = counter2 + 2
            If buildings_p5_array(counter3) = 313 Then counter2 = counter2 + 3
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        If counter1 <= counter2 Then goods_ability_p5_array(3) = counter1
        If counter1 > counter2 Then goods_ability_p5_array(3) = counter2 'check if enough plantations or buildings
        counter1 = 0
        counter2 = 0
        counter3 = 0
        Do
            If plantations_p5_array(counter3) = 51 Then counter1 = counter1 + 1 'add plantations needed to produce
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        counter3 = 0
        Do
            If buildings_p5_array(counter3) = 321 Then counter2 = counter2 + 1  'add production buildings
            If buildings_p5_array(counter3) = 322 Then counter2 = counter2 + 2
            counter3 = counter3 + 1
        Loop Until counter3 = 12
        ' Slot 4 takes the smaller of plantations coded 51 and the 321/322 capacity.
        If counter1 <= counter2 Then goods_ability_p5_array(4) = counter1
        If counter1 > counter2 Then goods_ability_p5_array(4) = counter2

        ' Final scan over the five ability slots; any positive value sets goods_to_produce.
        counter1 = 0 'check if there is at least one good to produce
        Do
            If goods_ability_p5_array(counter1) > 0 Then goods_to_produce = True
            counter1 = counter1 + 1
        Loop Until counter1 = 5
    End Sub
    ''' <summary>
    ''' Moves each of the five goods from goods_bank_array to player 1, taking
    ''' goods_ability_p1_array but never more than the bank holds. The amount moved is added to
    ''' goods_p1_array and recorded in goods_this_turn_p1_array. Example: bank 3 and ability 5 gives
    ''' 3 and empties the bank; bank 3 and ability 2 gives 2 and leaves 1. determine_production
    ''' calls determine_production_p1 first so the ability values are current.
    ''' </summary>
    Public Sub give_goods_to_p1()
        counter1 = 0
        Do
            ' Ability equal to the bank takes this branch and leaves the bank at exactly zero. An
            ' ability of 0 moves nothing and records 0.
            If goods_bank_array(counter1) >= goods_ability_p1_array(counter1) Then
                goods_this_turn_p1_array(counter1) = goods_ability_p1_array(counter1)
                goods_bank_array(counter1) = goods_bank_array(counter1) - goods_ability_p1_array(counter1)
                goods_p1_array(counter1) = goods_p1_array(counter1) + goods_ability_p1_array(counter1)
            ElseIf goods_bank_array(counter1) < goods_ability_p1_array(counter1) Then
                ' In the shortage branch, what was actually received is recorded rather than the
                ' ability, so the dialog shows real amounts.
                goods_this_turn_p1_array(counter1) = goods_bank_array(counter1)
                goods_p1_array(counter1) = goods_p1_array(counter1) + goods_bank_array(counter1)
                ' The bank is zeroed only after its value has been added to the player; reversing
                ' these two lines would give the player nothing.
                goods_bank_array(counter1) = 0
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 5
    End Sub
    ''' <summary>
    ''' Same bank-limited transfer for player 2. Because goods_bank_array is shared, a give call
    ''' made earlier in the same round can leave less for this one.
    ''' </summary>
    Public Sub give_goods_to_p2()
        counter1 = 0
        Do
            If goods_bank_array(counter1) >= goods_ability_p2_array(counter1) Then
                goods_this_turn_p2_array(counter1) = goods_ability_p2_array(counter1)
                goods_bank_array(counter1) = goods_bank_array(counter1) - goods_ability_p2_array(counter1)
                goods_p2_array(counter1) = goods_p2_array(counter1) + goods_ability_p2_array(counter1)
            ElseIf goods_bank_array(counter1) < goods_ability_p2_array(counter1) Then
                goods_this_turn_p2_array(counter1) = goods_bank_array(counter1)
                goods_p2_array(counter1) = goods_p2_array(counter1) + goods_bank_array(counter1)
                goods_bank_array(counter1) = 0
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 5
    End Sub
    ''' <summary>
    ''' Bank-limited transfer for player 3. Every slot from 0 to 4 is written on either branch, so
    ''' goods_this_turn_p3_array is fully set once this runs.
    ''' </summary>
    Public Sub give_goods_to_p3()
        counter1 = 0
        Do
            If goods_bank_array(counter1) >= goods_ability_p3_array(counter1) Then
                goods_this_turn_p3_array(counter1) = goods_ability_p3_array(counter1)
                goods_bank_array(counter1) = goods_bank_array(counter1) - goods_ability_p3_array(counter1)
                goods_p3_array(counter1) = goods_p3_array(counter1) + goods_ability_p3_array(counter1)
            ElseIf goods_bank_array(counter1) < goods_ability_p3_array(counter1) Then
                goods_this_turn_p3_array(counter1) = goods_bank_array(counter1)
                goods_p3_array(counter1) = goods_p3_array(counter1) + goods_bank_array(counter1)
                goods_bank_array(counter1) = 0
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 5
    End Sub
    ''' <summary>
    ''' Bank-limited transfer for player 4, called only in four- and five-player games.
    ''' </summary>
    Public Sub give_goods_to_p4()
        counter1 = 0
        Do
            If goods_bank_array(counter1) >= goods_ability_p4_array(counter1) Then
                goods_this_turn_p4_array(counter1) = goods_ability_p4_array(counter1)
                goods_bank_array(counter1) = goods_bank_array(counter1) - goods_ability_p4_array(counter1)
                goods_p4_array(counter1) = goods_p4_array(counter1) + goods_ability_p4_array(counter1)
            ElseIf goods_bank_array(counter1) < goods_ability_p4_array(counter1) Then
                goods_this_turn_p4_array(counter1) = goods_bank_array(counter1)
                goods_p4_array(counter1) = goods_p4_array(counter1) + goods_bank_array(counter1)
                ' Player 4 drains this good from the bank, so any seat served later this round
                ' gets 0 of it.
                goods_bank_array(counter1) = 0
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 5
    End Sub
    ''' <summary>
    ''' Bank-limited transfer for player 5, called only when number_of_players is 5.
    ''' </summary>
    Public Sub give_goods_to_p5()
        counter1 = 0
        Do
            If goods_bank_array(counter1) >= goods_ability_p5_array(counter1) Then
                goods_this_turn_p5_array(counter1) = goods_ability_p5_array(counter1)
                goods_bank_array(counter1) = goods_bank_array(counter1) - goods_ability_p5_array(counter1)
                goods_p5_array(counter1) = goods_p5_array(counter1) + goods_ability_p5_array(counter1)
            ElseIf goods_bank_array(counter1) < goods_ability_p5_array(counter1) Then
                goods_this_turn_p5_array(counter1) = goods_bank_array(counter1)
                goods_p5_array(counter1) = goods_p5_array(counter1) + goods_bank_array(counter1)
                goods_bank_array(counter1) = 0
            End If
            counter1 = counter1 + 1
        Loop Until counter1 = 5
    End Sub
    ''' <summary>
    ''' Runs one production round. It refreshes every seat's abilities, clears the per-turn tallies,
    ''' hands out goods in seat order starting with the role chooser, shows the results modally, and
    ''' then calls determine_factory_production. Player counts other than 3, 4 or 5, or a chooser
    ''' outside 1 to number_of_players, match no branch: nobody receives goods, but the dialog still
    ''' shows.
    ''' </summary>
    Public Sub determine_production()
        ' Abilities are recomputed for all five seats, even in a smaller game. Seats beyond
        ' number_of_players never receive goods, because their give methods are not called.
        determine_production_p1()
        determine_production_p2()
        determine_production_p3()
        determine_production_p4()
        determine_production_p5()
        ' Tallies are cleared before handing out because seats whose give method is not called,
        ' such as 4 and 5 in a three-player game, would otherwise show last round's numbers.
        counter1 = 0
        Do
            goods_this_turn_p1_array(counter1) = 0
            goods_this_turn_p2_array(counter1) = 0
            goods_this_turn_p3_array(counter1) = 0
            goods_this_turn_p4_array(counter1) = 0
            goods_this_turn_p5_array(counter1) = 0
            counter1 = counter1 + 1
        Loop Until counter1 = 5
        ' Order rotates from the chooser. With three players and chooser 2 the order is 2, 3, 1.
        ' So with a corn bank of 3 and abilities of 2 each, player 2 gets 2, player 3 gets 1 and
        ' player 1 gets 0.
        If number_of_players = 3 Then
            If number_of_players = 3 And current_role_chooser = 1 Then
                give_goods_to_p1()
                give_goods_to_p2()
                give_goods_to_p3()
            End If
            If number_of_players = 3 And current_role_chooser = 2 Then
                give_goods_to_p2()
                give_goods_to_p3()
                give_goods_to_p1()
            End If
            If number_of_players = 3 And current_role_chooser = 3 Then
                give_goods_to_p3()
                give_goods_to_p1()
                give_goods_to_p2()
            End If
        End If
        ' Four-player rotations follow the same pattern: each lists all four seats exactly once,
        ' starting with the chooser and wrapping past seat 4 to seat 1.
        If number_of_players = 4 Then
            If number_of_players = 4 And current_role_chooser = 1 Then
                give_goods_to_p1()
                give_goods_to_p2()
                give_goods_to_p3()
                give_goods_to_p4()
            End If
            If number_of_players = 4 And current_role_chooser = 2 Then
                give_goods_to_p2()
                give_goods_to_p3()
                give_goods_to_p4()
                give_goods_to_p1()
            End If
            If number_of_players = 4 And current_role_chooser = 3 Then
                give_goods_to_p3()
                give_goods_to_p4()
                give_goods_to_p1()
                give_goods_to_p2()
            End If
            If number_of_players = 4 And current_role_chooser = 4 Then
                give_goods_to_p4()
                give_goods_to_p1()
                give_goods_to_p2()
                give_goods_to_p3()
            End If
        End If
        ' In the five-player case, chooser 4, for example, gives the order 4, 5, 1, 2, 3, so seat
        ' 3 draws last from whatever the bank has left.
        If number_of_players = 5 Then
            If number_of_players = 5 And current_role_chooser = 1 Then
                give_goods_to_p1()
                give_goods_to_p2()
                give_goods_to_p3()
                give_goods_to_p4()
                give_goods_to_p5()
            End If
            If number_of_players = 5 And current_role_chooser = 2 Then
                give_goods_to_p2()
                give_goods_to_p3()
                give_goods_to_p4()
                give_goods_to_p5()
                give_goods_to_p1()
            End If
            If number_of_players = 5 And current_role_chooser = 3 Then
                give_goods_to_p3()
                give_goods_to_p4()
                give_goods_to_p5()
                give_goods_to_p1()
                give_goods_to_p2()
            End If
            If number_of_players = 5 And current_role_chooser = 4 Then
                give_goods_to_p4()
                give_goods_to_p5()
                give_goods_to_p1()
                give_goods_to_p2()
                give_goods_to_p3()
            End If
            If number_of_players = 5 And current_role_chooser = 5 Then
                give_goods_to_p5()
                give_goods_to_p1()
                give_goods_to_p2()
                give_goods_to_p3()
                give_goods_to_p4()
            End If
        End If

        'show everybody what they got, reuse window for craftsman

        craftsman1_form.p1_name_label.Text = p1_name
        ' Names for seats four and five are written even in smaller games; only the goods labels
        ' below depend on number_of_players.
        craftsman1_form.p2_name_label.Text = p2_name
        craftsman1_form.p3_name_label.Text = p3_name
        craftsman1_form.p4_name_label.Text = p4_name
        craftsman1_form.p5_name_label.Text = p5_name
        ' Both picture boxes start visible and are hidden below as seats four and five come into
        ' play. With three players both stay shown, with four only PictureBox2 remains, and with
        ' five neither does.
        craftsman1_form.PictureBox1.Visible = True
        craftsman1_form.PictureBox2.Visible = True
        ' Integer values are assigned straight to Text through implicit conversion to string.
        ' Slots 0 to 4 map to indigo, sugar, corn, tobacco and coffee, as the label names show.
        craftsman1_form.p1_indigo_label.Text = goods_this_turn_p1_array(0)
        craftsman1_form.p1_sugar_label.Text = goods_this_turn_p1_array(1)
        craftsman1_form.p1_corn_label.Text = goods_this_turn_p1_array(2)
        craftsman1_form.p1_tobacco_label.Text = goods_this_turn_p1_array(3)
        craftsman1_form.p1_coffee_label.Text = goods_this_turn_p1_array(4)

        craftsman1_form.p2_indigo_label.Text = goods_this_turn_p2_array(0)
        craftsman1_form.p2_sugar_label.Text = goods_this_turn_p2_array(1)
        craftsman1_form.p2_corn_label.Text = goods_this_turn_p2_array(2)
        craftsman1_form.p2_tobacco_label.Text = goods_this_turn_p2_array(3)
        craftsman1_form.p2_coffee_label.Text = goods_this_turn_p2_array(4)

        craftsman1_form.p3_indigo_label.Text = goods_this_turn_p3_array(0)
        craftsman1_form.p3_sugar_label.Text = goods_this_turn_p3_array(1)
        craftsman1_form.p3_corn_label.Text = goods_this_turn_p3_array(2)
        craftsman1_form.p3_tobacco_label.Text = goods_this_turn_p3_array(3)
        craftsman1_form.p3_coffee_label.Text = goods_this_turn_p3_array(4)
        ' Seat four's labels are filled only in four- and five-player games.
        If number_of_players >= 4 Then
            craftsman1_form.PictureBox1.Visible = False
            craftsman1_form.p4_indigo_label.Text = goods_this_turn_p4_array(0)
            craftsman1_form.p4_sugar_label.Text = goods_this_turn_p4_array(1)
            craftsman1_form.p4_corn_label.Text = goods_this_turn_p4_array(2)
            craftsman1_form.p4_tobacco_label.Text = goods_this_turn_p4_array(3)
            craftsman1_form.p4_coffee_label.Text = goods_this_turn_p4_array(4)
        End If
        ' With fewer than five players, seat five's goods labels are left untouched and keep
        ' whatever text they held before.
        If number_of_players = 5 Then
            craftsman1_form.PictureBox2.Visible = False
            craftsman1_form.p5_indigo_label.Text = goods_this_turn_p5_array(0)
            craftsman1_form.p5_sugar_label.Text = goods_this_turn_p5_array(1)
            craftsman1_form.p5_corn_label.Text = goods_this_turn_p5_array(2)
            craftsman1_form.p5_tobacco_label.Text = goods_this_turn_p5_array(3)
            craftsman1_form.p5_coffee_label.Text = goods_this_turn_p5_array(4)
        End If

        ' All five markers are hidden first, so that only the current chooser's marker shows, even
        ' if the dialog was last shown with a different chooser.
        craftsman1_form.p1_craftsman_label.Visible = False
        craftsman1_form.p2_craftsman_label.Visible = False
        craftsman1_form.p3_craftsman_label.Visible = False
        craftsman1_form.p4_craftsman_label.Visible = False
        craftsman1_form.p5_craftsman_label.Visible = False


        ' A chooser outside 1 to 5 leaves every marker hidden.
        If current_role_chooser = 1 Then craftsman1_form.p1_craftsman_label.Visible = True
        If current_role_chooser = 2 Then craftsman1_form.p2_craftsman_label.Visible = True
        If current_role_chooser = 3 Then craftsman1_form.p3_craftsman_label.Visible = True
        If current_role_chooser = 4 Then craftsman1_form.p4_craftsman_label.Visible = True
        If current_role_chooser = 5 Then craftsman1_form.p5_craftsman_label.Visible = True

        ' update_all_labels runs before the dialog opens, so the main form already reflects the
        ' new goods while the dialog is up.
        update_all_labels()


        ' ShowDialog blocks until the dialog closes, so determine_factory_production runs only
        ' after the results have been dismissed.
        craftsman1_form.ShowDialog()

        determine_factory_production()

    End Sub

End Class
