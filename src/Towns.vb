''' <summary>
''' Builds a fixed set of map layouts, one per parameterless Sub from Sity0 to Sity60. Each layout
''' is made by calling shared helpers such as DorogaV, DorogaG, StenaG, StenaV, RekaG, RekaV, Les,
''' Zemly, Pesok, Beton, Ostrov and AirStart, and by assigning integers straight into P at three
''' indices, some of them drawn from Rnd.Next. No Sub here calls another, and the module declares no
''' fields, so the routines share only P, Rnd and the helpers, all declared outside this module.
''' Statements run top to bottom, so a direct assignment placed after a helper call or a loop is
''' written after it; many layouts use this to patch or clear indices a broader fill touched. In the
''' direct writes the first index stays within 0 to 11, the second within 0 to 7, and the third is
''' 0, 1, 2, 3 or 5.
''' </summary>
Module Towns
    ''' <summary>
    ''' Calls its helpers first and then sets single indices. The run of five writes along second
    ''' index 0 alternates 20 and 21 from first index 7 to 11. (11,2,3) gets 51 at the same first
    ''' and second index as the 101 written at (11,2,2).
    ''' </summary>
    Sub Sity0()
        DorogaV(1, 3, 5)
        DorogaV(4, 0, 4)
        DorogaV(9, 3, 1)

        DorogaG(2, 4, 10)

        StenaG(0, 3, 4)
        StenaV(3, 0, 4)

        Beton(0, 0, 3, 3, True)
        P(1, 1, 3) = 52
        P(0, 0, 3) = 2


        RekaG(0, 6, 8, 1)
        RekaV(7, 6, 2, 1)

        Zemly(8, 5, 4, 3)

        AirStart(6, 1, 18.0F)

        ' 100 goes at (9,2,2) and 101 at the four indices written next. A 100 or 101 at third
        ' index 2 recurs in many layouts below, often beside a value from 50 up at third index 3
        ' on the same first and second index.
        P(9, 2, 2) = 100
        P(8, 2, 2) = 101
        P(10, 2, 2) = 101
        P(11, 2, 2) = 101
        P(11, 1, 2) = 101
        P(11, 2, 3) = 51

        P(6, 3, 3) = 1
        P(10, 3, 3) = 1
        P(8, 3, 3) = 2
        P(11, 3, 3) = 2

        ' Four of these five values come from Rnd.Next(1, 3) instead of constants; they are drawn
        ' in the order written, after the Zemly and AirStart calls and before Les.
        P(0, 4, 3) = 1
        P(0, 5, 3) = Rnd.Next(1, 3)
        P(2, 5, 3) = Rnd.Next(1, 3)
        P(4, 5, 3) = Rnd.Next(1, 3)
        P(6, 5, 3) = Rnd.Next(1, 3)
        P(0, 7, 3) = Rnd.Next(1, 3)

        Les(2, 7, 5, 1)

        P(7, 0, 3) = 20
        P(8, 0, 3) = 21
        P(9, 0, 3) = 20
        P(10, 0, 3) = 21
        P(11, 0, 3) = 20


    End Sub
    ''' <summary>
    ''' Issues all five Les calls first, then the Doroga, Reka and Stena/Beton groups. Pesok(0, 0,
    ''' 12, 2) is the final call, made after the two direct writes and after every other helper in
    ''' this routine.
    ''' </summary>
    Sub Sity1()
        Les(4, 3, 2, 5)
        Les(0, 1, 1, 4)
        Les(0, 6, 1, 2)
        Les(2, 3, 1, 2)
        Les(2, 6, 1, 2)

        DorogaG(0, 5, 4)
        DorogaV(3, 0, 8)

        RekaV(1, 2, 6, 1)
        RekaG(1, 2, 11, 1)

        StenaG(8, 4, 4)
        StenaV(8, 4, 4)
        ' Beton gets False as its fifth argument here; every other Beton call in this file passes
        ' True.
        Beton(8, 4, 4, 4, False)

        P(7, 2, 2) = 200
        P(10, 6, 3) = 53


        Pesok(0, 0, 12, 2)


    End Sub
    ''' <summary>
    ''' Calls no helper at all: the layout comes from loops and direct writes, and a fixed sequence
    ''' of later writes reshapes the rows the loops fill.
    ''' </summary>
    Sub Sity2()
        ' For first index 3 to 11 on second index 0, third index 3 gets Rnd.Next(0, 3), the only
        ' draw in this file with a lower bound of 0.
        For i = 3 To 11
            P(i, 0, 3) = Rnd.Next(0, 3)
        Next

        ' (0,0,3) and (0,1,3) lie outside the loop's first-index range of 3 to 11, so the loop
        ' above never writes them.
        P(0, 0, 3) = 1
        P(0, 1, 3) = 2
        P(2, 6, 3) = 3

        P(9, 2, 3) = 2

        ' Fills rows 1 and 5 at third index 2 for first index 1 to 11. The single writes below
        ' then add first index 1 at second indices 2, 3, 4, 6 and 7.
        For i = 1 To 11
            P(i, 1, 2) = 1
            P(i, 5, 2) = 1
        Next

        P(1, 2, 2) = 1
        P(1, 3, 2) = 1
        P(1, 4, 2) = 1
        P(1, 6, 2) = 1
        P(1, 7, 2) = 1

        ' (11,5,2) was set to 1 by the loop above and gets 0 here. First index 10 then gets 1 at
        ' third index 2 and 0 at third index 3 on rows 6 and 7.
        P(11, 5, 2) = 0
        P(10, 6, 2) = 1
        P(10, 6, 3) = 0
        P(10, 7, 2) = 1
        P(10, 7, 3) = 0

        ' Steps i down by 2 through 11, 9, 7, 5, 3 and writes 21 at i and 20 at i minus 1. For i =
        ' 11, 9, 7 the pairs land on second index 4, covering first indices 11 down to 6. For i =
        ' 5, 3 they land on second index 3, covering 5 down to 2. Both give alternating 21, 20
        ' runs.
        For i = 11 To 3 Step -2
            If i > 6 Then
                P(i, 4, 3) = 21
                P(i - 1, 4, 3) = 20
            Else

                P(i, 3, 3) = 21
                P(i - 1, 3, 3) = 20
            End If
        Next


        ' (1,0) gets 54 at third index 3 over 100 at third index 2, the same pairing of a value in
        ' the fifties over a 100 seen in other layouts.
        P(1, 0, 3) = 54
        P(1, 0, 2) = 100

        P(0, 2, 3) = Rnd.Next(1, 4)
        P(11, 7, 3) = Rnd.Next(1, 4)

        P(9, 6, 3) = 51
        P(8, 6, 3) = 2
        P(7, 6, 3) = Rnd.Next(1, 3)
        P(2, 4, 3) = Rnd.Next(1, 3)
        P(6, 6, 3) = 3
        P(5, 6, 3) = 1
        P(4, 6, 3) = 2
        P(2, 7, 3) = 50
        ' (4..9,6) already received third-index-3 values above. This loop adds 1 at third index 0
        ' across first index 3 to 9 on rows 6 and 7, fourteen indices.
        For i = 3 To 9
            P(i, 6, 0) = 1
            P(i, 7, 0) = 1
        Next

        P(2, 7, 2) = 100
        P(0, 7, 2) = 100
        P(0, 6, 2) = 100

        P(2, 2, 2) = 100
        P(3, 2, 2) = 100

    End Sub
    ''' <summary>
    ''' Starts with AirStart(1, 1, 27.0F), whose third argument is a Single literal, then the RekaV
    ''' and Les calls. It finishes by writing 0 at five third-index-3 indices after Les(0, 4, 4, 4).
    ''' </summary>
    Sub Sity3()
        AirStart(1, 1, 27.0F)

        RekaV(7, 0, 8, 1)

        RekaV(8, 4, 4, 1)
        RekaV(6, 5, 3, 1)

        P(5, 2, 2) = 100

        P(6, 4, 3) = 2

        P(8, 3, 3) = 3

        Les(8, 0, 2, 2)
        Les(11, 0, 1, 4)
        Les(9, 4, 1, 2)
        Les(0, 0, 1, 1)
        Les(4, 4, 1, 4)

        ' (6,0) gets 51 at third index 3. The 100s at third index 2 run down first index 6 over
        ' second indices 0 to 2, then along second index 0 to first indices 5 and 4.
        P(6, 0, 3) = 51
        P(6, 0, 2) = 100
        P(6, 1, 2) = 100
        P(6, 2, 2) = 100
        P(5, 0, 2) = 100
        P(4, 0, 2) = 100

        ' A 21/20 pair on second index 2, the same alternating pattern the Step -2 loop builds in
        ' Sity2.
        P(0, 2, 3) = 21
        P(1, 2, 3) = 20


        DorogaV(10, 0, 8)

        Les(0, 4, 4, 4)
        P(3, 5, 3) = 0
        P(2, 6, 3) = 0
        P(0, 4, 3) = 0
        P(0, 7, 3) = 0
        P(0, 6, 3) = 0

    End Sub
    ''' <summary>
    ''' Built from helpers except for one 51 and three zeros. The zeros at (5,0,3), (3,0,3) and
    ''' (3,1,3) are written after Les(0, 0, 4, 5), Les(5, 0, 7, 1) and Les(7, 1, 5, 1).
    ''' </summary>
    Sub Sity4()
        DorogaG(0, 5, 4)
        DorogaV(4, 0, 8)
        DorogaG(4, 2, 8)
        Zemly(5, 3, 3, 5)
        Zemly(9, 3, 3, 3)
        Zemly(0, 6, 4, 2)
        DorogaV(8, 3, 4)
        DorogaG(8, 6, 4)
        Les(8, 7, 4, 1)

        Les(0, 0, 4, 5)
        Les(5, 0, 7, 1)
        Les(7, 1, 5, 1)

        P(5, 1, 3) = 51

        P(5, 0, 3) = 0
        P(3, 0, 3) = 0
        P(3, 1, 3) = 0


    End Sub
    ''' <summary>
    ''' The three zeros at (3,3,3), (3,2,3) and (2,3,3) are written after Les(0, 0, 4, 4). RekaG(0,
    ''' 4, 12, 1) is the final call, made after Pesok and all three later Les calls.
    ''' </summary>
    Sub Sity5()
        DorogaV(4, 0, 2)
        DorogaG(4, 1, 8)
        DorogaV(9, 1, 6)
        DorogaG(0, 6, 9)
        DorogaV(4, 6, 2)
        Pesok(0, 3, 12, 3)
        Les(0, 0, 4, 4)

        P(3, 3, 3) = 0
        P(3, 2, 3) = 0
        P(2, 3, 3) = 0

        P(8, 2, 3) = 53
        P(7, 2, 3) = 2
        P(6, 2, 3) = 1
        Les(5, 0, 6, 1)
        Les(6, 7, 6, 1)
        Les(0, 7, 3, 1)

        RekaG(0, 4, 12, 1)


    End Sub
    ''' <summary>
    ''' Calls Les(0, 4, 12, 1) and then writes 0 at three third-index-3 indices on second index 4,
    ''' so those zeros come after that Les call. The later Doroga, Les and Zemly calls and 54 at
    ''' (10,2,3) follow.
    ''' </summary>
    Sub Sity6()
        DorogaV(4, 5, 3)
        DorogaG(0, 5, 12)

        StenaG(0, 3, 9)

        Les(0, 4, 12, 1)

        P(2, 4, 3) = 0
        P(9, 4, 3) = 0
        P(8, 4, 3) = 0

        DorogaG(2, 2, 8)
        DorogaV(2, 0, 2)

        DorogaV(9, 2, 3)

        Les(0, 6, 4, 2)
        Les(5, 6, 7, 2)


        Zemly(0, 0, 2, 3)
        Zemly(3, 0, 9, 2)

        P(10, 2, 3) = 54
    End Sub
    ''' <summary>
    ''' The direct writes sit between DorogaG(2, 2, 10) and the Zemly calls, with (6,3,3) = 0
    ''' written after Les(2, 3, 10, 1). (6,4,2) = 200 sits between the RekaG/RekaV pair and the
    ''' DorogaV calls, and (0,5,3) = 51 comes last.
    ''' </summary>
    Sub Sity7()
        RekaG(0, 4, 9, 1)
        RekaV(8, 4, 4, 1)

        P(6, 4, 2) = 200

        DorogaV(2, 0, 3)
        DorogaV(1, 2, 5)

        DorogaG(0, 6, 1)
        DorogaG(2, 2, 10)

        Les(2, 3, 10, 1)

        P(0, 7, 3) = 1
        P(6, 3, 3) = 0
        P(1, 7, 3) = 2
        P(6, 5, 3) = 16

        Zemly(9, 4, 3, 4)
        Zemly(2, 5, 6, 3)
        Les(3, 0, 9, 2)
        Les(0, 0, 1, 4)
        Les(1, 0, 1, 2)

        P(0, 5, 3) = 51

    End Sub
    ''' <summary>
    ''' After the helper calls, 22 runs at third index 3 down (8, 5..7) and (5, 4..5), ending in 21
    ''' at (5,3). The remaining direct writes pair values from 50 to 54 at third index 3 with 100 at
    ''' third index 2 on (3,3), (3,5), (1,1) and (1,4).
    ''' </summary>
    Sub Sity8()
        DorogaV(10, 2, 6)
        DorogaG(0, 2, 10)
        RekaV(6, 0, 8, 2)

        Pesok(5, 0, 4, 8)

        DorogaV(2, 0, 8)
        Zemly(0, 5, 2, 3)
        Les(3, 6, 2, 2)
        Les(9, 0, 3, 2)

        Les(11, 2, 1, 6)

        P(8, 7, 3) = 22
        P(8, 6, 3) = 22
        P(8, 5, 3) = 22
        P(5, 5, 3) = 22
        P(5, 4, 3) = 22
        P(5, 3, 3) = 21


        P(3, 3, 3) = 52
        P(3, 3, 2) = 100

        P(3, 5, 3) = 50
        P(3, 5, 2) = 100

        P(1, 1, 3) = 53
        P(1, 1, 2) = 100

        P(3, 1, 3) = 1
        P(1, 3, 3) = 2
        P(1, 4, 3) = 54
        P(1, 4, 2) = 100
        P(4, 6, 3) = 0

    End Sub
    ''' <summary>
    ''' Writes 0 at (9,3,3) right after StenaV and StenaG and before any Les call. (7,1,3) is the
    ''' one drawn value, taken from Rnd.Next(50, 55) after Beton(7, 0, 2, 3, True).
    ''' </summary>
    Sub Sity9()

        DorogaG(0, 2, 6)
        DorogaG(5, 4, 7)
        DorogaV(5, 2, 6)
        DorogaV(9, 0, 5)

        StenaV(6, 0, 4)
        StenaG(6, 3, 6)

        P(9, 3, 3) = 0

        Les(0, 1, 6, 1)
        Les(0, 3, 5, 1)
        Les(0, 6, 3, 2)
        Les(7, 7, 5, 1)

        Les(11, 0, 1, 3)
        Les(10, 5, 2, 1)

        RekaG(0, 5, 4, 1)
        RekaG(3, 6, 9, 1)

        Beton(7, 0, 2, 3, True)

        P(7, 1, 3) = Rnd.Next(50, 55)


    End Sub
    ''' <summary>
    ''' Sets the direct values between RekaV/DorogaG and the final DorogaV/Zemly calls. The pairs at
    ''' (10,2) and (0,6) combine a value from 50 up at third index 3 with 100 at third index 2;
    ''' (7,7,3) = 51 has no 100 beside it.
    ''' </summary>
    Sub Sity10()
        RekaV(4, 0, 8, 3)
        DorogaG(0, 3, 12)

        P(10, 2, 3) = 53
        P(10, 2, 2) = 100

        P(9, 2, 3) = 1
        P(7, 2, 3) = 2
        P(8, 4, 3) = 1
        P(2, 2, 3) = 2

        P(0, 1, 3) = 1
        P(0, 4, 3) = 2

        P(0, 6, 3) = 50
        P(0, 6, 2) = 100


        P(7, 7, 3) = 51
        P(3, 0, 3) = 3


        DorogaV(1, 4, 4)

        Zemly(8, 5, 4, 3)
        Zemly(2, 4, 2, 4)
        Zemly(7, 0, 5, 2)

    End Sub
    ''' <summary>
    ''' Calls three Reka helpers, two DorogaV calls with last argument 8 and five Les calls. It then
    ''' writes 54 over 100 at (2,3) and two further 100s at third index 2.
    ''' </summary>
    Sub Sity11()
        RekaG(3, 2, 6, 4)
        RekaV(5, 0, 3, 1)
        RekaV(4, 6, 2, 1)


        DorogaV(10, 0, 8)
        DorogaV(1, 0, 8)

        Les(6, 0, 3, 2)
        Les(2, 0, 3, 1)
        Les(0, 0, 1, 4)
        Les(6, 7, 4, 1)
        Les(11, 4, 1, 4)

        P(2, 3, 3) = 54
        P(2, 3, 2) = 100

        P(2, 4, 2) = 100
        P(9, 4, 2) = 100

        P(11, 1, 3) = 1

    End Sub
    ''' <summary>
    ''' Les(0, 0, 3, 4) is called after Zemly(0, 0, 3, 4) with the same four arguments, so at any
    ''' index both write, Les writes later.
    ''' </summary>
    Sub Sity12()
        DorogaG(0, 5, 12)
        RekaG(0, 4, 12, 1)
        StenaG(0, 6, 10)
        DorogaV(10, 0, 8)

        Zemly(0, 0, 3, 4)
        Zemly(4, 0, 6, 4)
        Zemly(11, 0, 1, 4)

        P(11, 6, 3) = 51
        P(11, 7, 3) = 1
        Les(0, 0, 3, 4)
    End Sub
    ''' <summary>
    ''' Calls no helper and uses only Rnd.Next. Loops lay straight lines at third indices 1 and 2,
    ''' and fill rectangles at third indices 3 and 0.
    ''' </summary>
    Sub Sity13()

        ' Writes 1000 at third index 1 down first index 3 for second index 0 to 5. The three
        ' writes below extend it along second index 5 to first indices 2, 1 and 0, an L of six
        ' plus three indices.
        For i = 0 To 5
            P(3, i, 1) = 1000
        Next

        P(2, 5, 1) = 1000
        P(1, 5, 1) = 1000
        P(0, 5, 1) = 1000

        ' Third index 2 gets 1 along first index 8 for every second index from 0 to 7. A short run
        ' follows through (5,4..6) and (6..7,6). Row 3 is then filled for first index 0 to 8,
        ' meeting the first-index-8 column at (8,3).
        For i = 0 To 7
            P(8, i, 2) = 1
        Next

        P(5, 4, 2) = 1
        P(5, 5, 2) = 1
        P(5, 6, 2) = 1
        P(6, 6, 2) = 1
        P(7, 6, 2) = 1

        For i = 0 To 8
            P(i, 3, 2) = 1
        Next

        ' Both 100s at (7,2,2) and (7,5,2) get a draw from Rnd.Next(50, 55) at third index 3 on
        ' the same first and second index.
        P(7, 2, 2) = 100
        P(7, 5, 2) = 100

        P(7, 2, 3) = Rnd.Next(50, 55)
        P(7, 5, 3) = Rnd.Next(50, 55)
        P(7, 0, 3) = Rnd.Next(1, 4)
        P(6, 2, 3) = Rnd.Next(1, 4)
        P(7, 4, 3) = Rnd.Next(1, 4)
        P(6, 5, 3) = Rnd.Next(1, 4)
        P(6, 4, 3) = Rnd.Next(1, 4)
        P(6, 1, 3) = Rnd.Next(1, 4)
        P(7, 1, 3) = Rnd.Next(1, 4)

        ' Fills the 3 by 3 block at first index 0..2, second index 0..2, at third index 3 with
        ' nine draws. The second index is the outer loop.
        For y = 0 To 2
            For x = 0 To 2
                P(x, y, 3) = Rnd.Next(1, 4)
            Next
        Next

        ' Eight draws over first index 0..3, second index 6..7.
        For y = 6 To 7
            For x = 0 To 3
                P(x, y, 3) = Rnd.Next(1, 4)
            Next
        Next

        ' Ten draws over first index 10..11, second index 3..7.
        For y = 3 To 7
            For x = 10 To 11
                P(x, y, 3) = Rnd.Next(1, 4)
            Next
        Next

        ' Third index 0 gets 1 on the 3 by 3 block at first index 9..11, second index 0..2.
        For y = 0 To 2
            For x = 9 To 11
                P(x, y, 0) = 1
            Next
        Next


    End Sub
    ''' <summary>
    ''' One loop over first index 0 to 11 sets several rows at once. Rows 1 and 6 get 1 at third
    ''' index 2, row 4 gets 1000 at third index 1, and rows 2 and 7 get draws at third index 3. The
    ''' four writes on first index 9 do not depend on x, so every pass writes the same four indices.
    ''' </summary>
    Sub Sity14()
        For x = 0 To 11
            P(x, 1, 2) = 1
            P(x, 6, 2) = 1

            P(9, 2, 2) = 1
            P(9, 3, 2) = 1
            P(9, 4, 2) = 1
            P(9, 5, 2) = 1

            P(x, 4, 1) = 1000

            P(x, 2, 3) = Rnd.Next(1, 3)
            P(x, 7, 3) = Rnd.Next(1, 3)

            ' x < 3 and x > 8 select first indices 0..2 and 9..11, so row 0 gets draws at both
            ' ends and none for 3..8.
            If x < 3 Then P(x, 0, 3) = Rnd.Next(1, 4)
            If x > 8 Then P(x, 0, 3) = Rnd.Next(1, 4)
        Next

        ' Written after the loop drew a value for (9,2,3), so 0 is the last value this routine
        ' writes there.
        P(9, 2, 3) = 0
    End Sub
    ''' <summary>
    ''' Lays a zigzag of 1s at third index 2 and surrounds it with drawn and fixed values. (1,5,2) =
    ''' 100 is written before the x loop, and that loop never writes that index, because first index
    ''' 1 goes to row 2.
    ''' </summary>
    Sub Sity15()
        P(11, 5, 3) = 17

        ' For y = 0..7, (5,y,2) gets 1 on every pass. y > 1 And y < 6 admits 2..5 for the (6,y,3)
        ' draws and for (2,y,2). y > 0 And y < 7 admits 1..6 for (9,y,2).
        For y = 0 To 7
            P(5, y, 2) = 1
            If y > 1 And y < 6 Then P(6, y, 3) = Rnd.Next(1, 4)
            If y > 1 And y < 6 Then P(2, y, 2) = 1
            If y > 0 And y < 7 Then P(9, y, 2) = 1
        Next

        P(0, 5, 2) = 1
        P(1, 5, 2) = 100

        ' Picks the row from the first index: 0..2 go to second index 2, 3..5 to 5, 6..9 to 6, and
        ' 10..11 to 1. For example, x = 7 writes (7,6,2) and x = 10 writes (10,1,2).
        For x = 0 To 11
            If x < 3 Then
                P(x, 2, 2) = 1
            ElseIf x < 6 Then
                P(x, 5, 2) = 1
            ElseIf x < 10 Then
                P(x, 6, 2) = 1
            Else
                P(x, 1, 2) = 1
            End If
        Next
        Les(3, 2, 2, 2)

        P(4, 4, 3) = Rnd.Next(1, 4)

        ' Six values from Rnd.Next(50, 55) at third index 3. Five of them share their first and
        ' second index with a 100 at third index 2: (3,4), (8,2) and (10,5) here, and (1,3) and
        ' (10,0) below. (0,5) instead has 1 at third index 2, written above.
        P(0, 5, 3) = Rnd.Next(50, 55)
        P(1, 3, 3) = Rnd.Next(50, 55)

        P(3, 4, 2) = 100
        P(3, 4, 3) = Rnd.Next(50, 55)

        P(10, 0, 3) = Rnd.Next(50, 55)

        P(8, 2, 2) = 100
        P(8, 2, 3) = Rnd.Next(50, 55)
        P(10, 5, 2) = 100
        P(10, 5, 3) = Rnd.Next(50, 55)


        P(1, 4, 2) = 100
        P(11, 0, 2) = 100
        P(10, 0, 2) = 100
        P(0, 3, 2) = 100
        P(0, 4, 2) = 100
        P(1, 3, 2) = 100
        P(10, 4, 2) = 100
        P(11, 4, 2) = 100
        P(11, 5, 2) = 100

        P(11, 7, 3) = Rnd.Next(1, 4)
        P(11, 2, 3) = Rnd.Next(1, 4)
        P(7, 0, 3) = Rnd.Next(1, 4)
        P(8, 0, 3) = Rnd.Next(1, 4)
        P(3, 7, 3) = Rnd.Next(1, 4)

        Les(0, 6, 3, 2)

        ' Third index 0 gets 1 on first index 7..8 by second index 3..5, and on first index 0..4
        ' by second index 0..1.
        For y = 3 To 5
            For x = 7 To 8
                P(x, y, 0) = 1
            Next
        Next

        For y = 0 To 1
            For x = 0 To 4
                P(x, y, 0) = 1
            Next
        Next

    End Sub
    ''' <summary>
    ''' Calls no helper. Row 3 gets 1000 at third index 1 for all twelve first indices, and 200 goes
    ''' at (10,3,2) on that row. The block below puts 1000 at first index 5..6, second index 4..7.
    ''' </summary>
    Sub Sity16()
        For i = 0 To 11
            P(i, 3, 1) = 1000
        Next
        P(10, 3, 2) = 200

        P(6, 4, 1) = 1000
        P(6, 5, 1) = 1000
        P(6, 6, 1) = 1000
        P(6, 7, 1) = 1000
        P(5, 4, 1) = 1000
        P(5, 5, 1) = 1000
        P(5, 6, 1) = 1000
        P(5, 7, 1) = 1000

        ' On first index 9, 22 goes at (9,6..7,3) and 54 over 100 at (9,5). The 101s at (9,4),
        ' (9,6) and (9,7) surround that 100 at third index 2.
        P(9, 7, 3) = 22
        P(9, 6, 3) = 22

        P(9, 5, 3) = 54
        P(9, 5, 2) = 100
        P(9, 6, 2) = 101
        P(9, 7, 2) = 101
        P(9, 4, 2) = 101
        P(10, 5, 3) = 1


        P(11, 7, 3) = 2
        P(2, 7, 3) = 2
        P(5, 2, 3) = 2
        P(6, 2, 3) = 3
        P(8, 2, 3) = 1
        P(8, 4, 2) = 100
        P(7, 4, 2) = 100

        ' Third index 0 gets 2 on first index 0..4, second index 0..6 (35 indices). It gets 1 on
        ' rows 0 and 1 for first index 6..11.
        For y = 0 To 6
            For x = 0 To 4
                P(x, y, 0) = 2
            Next
        Next

        For x = 6 To 11
            P(x, 0, 0) = 1
            P(x, 1, 0) = 1
        Next

        ' The 1s at third index 2 trace first index 8 from second index 7 down to 5, then row 5
        ' from first index 2 to 8, then first index 2 from second index 0 to 5. (8,5) and (2,5)
        ' are each written twice, with 1 both times.
        P(8, 7, 2) = 1
        P(8, 6, 2) = 1
        P(8, 5, 2) = 1

        For x = 2 To 8
            P(x, 5, 2) = 1
        Next

        For y = 0 To 5
            P(2, y, 2) = 1
        Next


    End Sub
    ''' <summary>
    ''' Uses only loops and direct writes. A 1000 line runs down first index 7 at third index 1, a
    ''' grid of 1s lies at third index 2, and then indices holding 100 or 101 each get a
    ''' Rnd.Next(50, 55) draw at third index 3.
    ''' </summary>
    Sub Sity17()
        For y = 0 To 7
            P(7, y, 1) = 1000
            ' Row 0 is skipped for the four columns, and column 2 stops at second index 5, so it
            ' covers 1..5.
            If y > 0 Then
                P(4, y, 2) = 1
                P(6, y, 2) = 1
                P(8, y, 2) = 1
                P(10, y, 2) = 1
                If y < 6 Then P(2, y, 2) = 1
            End If

        Next
        P(4, 4, 2) = 0

        ' x < 9 gives row 3 at first index 0..8. 1 < x < 11 gives rows 1 and 5 at first index
        ' 2..10.
        For x = 0 To 11
            If x < 9 Then
                P(x, 3, 2) = 1
            End If
            If x > 1 And x < 11 Then
                P(x, 1, 2) = 1
                P(x, 5, 2) = 1
            End If
        Next

        ' Seven pairs: each index given 100 or 101 at third index 2 here gets its own draw at
        ' third index 3. (4,4,2) was set to 0 after the first loop, and 101 below is the later
        ' write there.
        P(4, 0, 2) = 100
        P(4, 0, 3) = Rnd.Next(50, 55)
        P(3, 2, 2) = 101
        P(3, 2, 3) = Rnd.Next(50, 55)
        P(5, 2, 2) = 101
        P(5, 2, 3) = Rnd.Next(50, 55)
        P(4, 4, 2) = 101
        P(4, 4, 3) = Rnd.Next(50, 55)
        P(9, 4, 2) = 101
        P(9, 4, 3) = Rnd.Next(50, 55)
        P(9, 6, 2) = 101
        P(9, 6, 3) = Rnd.Next(50, 55)
        P(11, 3, 2) = 101
        P(11, 3, 3) = Rnd.Next(50, 55)

        P(9, 0, 0) = 2
        P(10, 0, 0) = 2
        P(11, 0, 0) = 2

        P(5, 4, 3) = Rnd.Next(1, 3)
        P(5, 6, 3) = Rnd.Next(1, 3)

        P(9, 3, 3) = Rnd.Next(1, 3)
        P(9, 2, 3) = Rnd.Next(1, 3)
        P(11, 6, 3) = Rnd.Next(1, 3)

        P(6, 0, 3) = Rnd.Next(1, 3)
        P(8, 0, 3) = Rnd.Next(1, 3)
        P(0, 4, 3) = Rnd.Next(1, 3)
        P(1, 5, 3) = Rnd.Next(1, 3)

        ' Third index 0 gets 1 on first index 0..3 by second index 6..7, and on 0..1 by 0..2. The
        ' three writes at (9..11,0,0) above use 2 instead.
        For y = 6 To 7
            For x = 0 To 3
                P(x, y, 0) = 1
            Next
        Next

        For y = 0 To 2
            For x = 0 To 1
                P(x, y, 0) = 1
            Next
        Next

    End Sub
    ''' <summary>
    ''' Rows 1 and 6 get 1 at third index 2 for first index 0..4. Rows 0 and 7 get draws at third
    ''' index 3, skipping first index 0. (3,7,3) is then set to 0 after the loop drew a value there.
    ''' </summary>
    Sub Sity18()
        For x = 0 To 4
            P(x, 1, 2) = 1
            P(x, 6, 2) = 1

            If x > 0 Then
                P(x, 7, 3) = Rnd.Next(1, 3)
            End If
            If x > 0 Then
                P(x, 0, 3) = Rnd.Next(1, 3)
            End If
        Next

        P(3, 7, 3) = 0

        ' Row 6 continues from first index 5 to 11, and column 5 covers all eight second indices,
        ' so both loops write (5,6,2).
        For x = 5 To 11
            P(x, 6, 2) = 1
        Next

        For y = 0 To 7
            P(5, y, 2) = 1
        Next


        ' Third index 0 gets 2 on first index 7..11 by second index 0..5 (30 indices), and 1 on
        ' the 3 by 3 block at first index 2..4, second index 2..4.
        For y = 0 To 5
            For x = 7 To 11
                P(x, y, 0) = 2
            Next
        Next

        For y = 2 To 4
            For x = 2 To 4
                P(x, y, 0) = 1
            Next
        Next

        P(0, 7, 2) = 1

        P(6, 0, 2) = 100
        P(6, 1, 2) = 100
        P(6, 2, 2) = 100
        P(6, 3, 3) = 1
        P(6, 4, 3) = 3
        P(6, 5, 3) = 2


        ' First index 10 gets 22 for second index 0..5. First index 8 has 22 at (8,1) and then 20,
        ' 21, 20 over second index 2..4.
        P(8, 1, 3) = 22
        P(7, 5, 3) = 20
        P(8, 4, 3) = 20
        P(8, 3, 3) = 21
        P(8, 2, 3) = 20
        P(10, 0, 3) = 22
        P(10, 1, 3) = 22
        P(10, 2, 3) = 22
        P(10, 3, 3) = 22
        P(10, 4, 3) = 22
        P(10, 5, 3) = 22

        ' (1,4) pairs 52 with 100. (0,3) has 51 with 1 at third index 2 rather than 100.
        P(1, 4, 2) = 100
        P(1, 4, 3) = 52

        P(0, 3, 3) = 51
        P(0, 3, 2) = 1
        P(0, 2, 2) = 1
        P(1, 2, 2) = 100
        P(1, 5, 2) = 1

        P(2, 5, 3) = Rnd.Next(1, 3)
        P(0, 4, 3) = Rnd.Next(1, 3)
        P(1, 3, 3) = Rnd.Next(1, 3)
        P(7, 7, 3) = Rnd.Next(1, 3)
        P(8, 7, 3) = Rnd.Next(1, 3)

        P(3, 5, 2) = 100
        P(4, 5, 2) = 100
        P(0, 5, 2) = 100


    End Sub
    ''' <summary>
    ''' Lines of 1 at third index 2 and walls of 1000 at third index 1 come from two loops. The
    ''' direct writes then pair 100 with draws from Rnd.Next(50, 55).
    ''' </summary>
    Sub Sity19()
        ' Row 1 gets 1 for every first index. Rows 6 and 5 split at first index 7: 1..6 go to row
        ' 6, 7..11 to row 5, and first index 0 to neither. Third index 1 gets 1000 on row 4 for
        ' 0..4 and on row 3 for 5..8, with nothing for 9..11.
        For x = 0 To 11
            P(x, 1, 2) = 1
            If x > 0 And x < 7 Then
                P(x, 6, 2) = 1
            ElseIf x > 0 Then
                P(x, 5, 2) = 1
            End If

            If x < 5 Then
                P(x, 4, 1) = 1000
            ElseIf x < 9 Then
                P(x, 3, 1) = 1000
            End If
        Next
        P(4, 7, 1) = 1000
        P(8, 0, 1) = 1000

        P(3, 5, 1) = 1000
        P(3, 6, 1) = 1000
        P(3, 7, 1) = 1000

        ' y < 3 limits (8,y,1) to second index 1..2, and y > 2 limits (4,y,1) to 3..6. Columns 1,
        ' 6 and 10 get 1 at third index 2 for all six rows.
        For y = 1 To 6
            If y < 3 Then
                P(8, y, 1) = 1000
            End If
            If y > 2 Then
                P(4, y, 1) = 1000
            End If
            P(1, y, 2) = 1
            P(6, y, 2) = 1
            P(10, y, 2) = 1
        Next

        P(10, 7, 2) = 1
        P(10, 0, 2) = 1
        ' Written after the first loop set (11,1,2) to 1, so 0 is the later value there.
        P(11, 1, 2) = 0

        P(0, 7, 2) = 100
        P(0, 6, 2) = 100
        P(0, 5, 2) = 100

        ' Two 100s each get a Rnd.Next(50, 55) draw at the same first and second index. (5,0)
        ' repeats the pattern further down.
        P(9, 3, 2) = 100
        P(9, 3, 3) = Rnd.Next(50, 55)
        P(2, 2, 2) = 100
        P(2, 2, 3) = Rnd.Next(50, 55)

        P(3, 2, 3) = Rnd.Next(1, 4)
        P(8, 4, 3) = Rnd.Next(1, 4)
        P(0, 0, 3) = Rnd.Next(1, 3)
        P(5, 4, 3) = Rnd.Next(1, 3)

        Les(11, 0, 1, 2)
        Les(8, 6, 2, 2)

        P(7, 7, 3) = Rnd.Next(1, 4)
        P(2, 5, 3) = Rnd.Next(1, 4)
        P(2, 7, 3) = Rnd.Next(1, 4)

        P(5, 2, 2) = 100
        P(4, 2, 2) = 100
        P(5, 0, 2) = 100
        P(1, 7, 2) = 100

        P(5, 0, 3) = Rnd.Next(50, 55)
        P(1, 6, 3) = 17


    End Sub
    Sub Sity20()
        ' Columns 5 and 7 get 1 at third index 2 for every second index, and column 6 gets a draw
        ' at third index 3 for each of the eight. Column 2 gets 1000 at third index 1 for second
        ' index 0..4.
        For y = 0 To 7
            P(5, y, 2) = 1
            P(6, y, 3) = Rnd.Next(1, 4)
            P(7, y, 2) = 1

            If y < 5 Then
                P(2, y, 1) = 1000
            End If
        Next

        ' Row 1 gets 1 at third index 2 and 0 at third index 3 for every first index. The 0 at
        ' (6,1,3) is written after the first loop's draw there.
        For x = 0 To 11
            P(x, 1, 2) = 1
            P(x, 1, 3) = 0

            If x < 3 Then
                P(x, 4, 1) = 1000
            End If
        Next

        RekaG(0, 5, 12, 2)

        ' The zeros at (6,5,3) and (6,6,3) are written after the first loop's draws at those
        ' indices and after RekaG(0, 5, 12, 2).
        P(6, 5, 3) = 0
        P(6, 6, 3) = 0

        ' y <> 1 skips row 1, so third index 0 gets 1 on first index 8..11 for second indices 0,
        ' 2, 3 and 4, sixteen indices.
        For y = 0 To 4
            For x = 8 To 11
                If y <> 1 Then
                    P(x, y, 0) = 1
                End If
            Next
        Next

        For y = 0 To 3
            For x = 0 To 1
                P(x, y, 0) = 2
            Next
        Next

        Les(3, 2, 2, 3)

        P(4, 2, 2) = 100
        P(4, 3, 3) = 53

        P(5, 0, 3) = 17
        P(4, 0, 3) = 54
    End Sub
    ''' <summary>
    ''' Calls StenaG and StenaV first, then writes a cluster of 100 and 101 at third index 2 with 54
    ''' at (10,6,3). Les(0, 0, 12, 1) follows, then three zeros at (8..10,0,3), and Zemly(0, 2, 1,
    ''' 6) last.
    ''' </summary>
    Sub Sity21()
        StenaG(4, 3, 8)
        StenaV(3, 3, 5)

        P(10, 5, 2) = 101
        P(10, 6, 2) = 100
        P(9, 6, 2) = 101
        P(8, 6, 2) = 100
        P(7, 6, 2) = 100

        P(10, 6, 3) = 54

        P(10, 7, 2) = 1
        P(9, 7, 3) = 2

        P(2, 2, 3) = 1

        Les(0, 0, 12, 1)

        P(8, 0, 3) = 0
        P(9, 0, 3) = 0
        P(10, 0, 3) = 0

        Zemly(0, 2, 1, 6)

    End Sub
    ''' <summary>
    ''' Calls RekaG(0, 0, 12, 2) and then Pesok(0, 0, 12, 5), which share their first three
    ''' arguments. Before the Stena and Les calls it writes 100s at third index 2 across first index
    ''' 4..8 on second index 2, and on 4..5 over second index 3..4. Later (7,3) gets 50 over 100,
    ''' and (6,3) and (6,4) get 100 after DorogaV(6, 3, 5).
    ''' </summary>
    Sub Sity22()
        RekaG(0, 0, 12, 2)
        Pesok(0, 0, 12, 5)

        DorogaV(6, 3, 5)

        P(6, 2, 2) = 100
        P(7, 2, 2) = 100
        P(8, 2, 2) = 100
        P(5, 2, 2) = 100
        P(4, 2, 2) = 100
        P(5, 3, 2) = 100
        P(4, 3, 2) = 100
        P(5, 4, 2) = 100
        P(4, 4, 2) = 100

        DorogaG(6, 5, 6)

        StenaV(2, 2, 5)
        StenaG(2, 6, 4)
        StenaG(7, 6, 4)
        StenaV(10, 2, 3)


        Les(0, 4, 1, 3)
        Les(8, 7, 3, 1)

        P(7, 3, 2) = 100
        P(7, 3, 3) = 50

        P(6, 3, 2) = 100
        P(6, 4, 2) = 100


    End Sub
    Sub Sity23()

        ' Third index 0 gets 2 on first index 0..6 by second index 4..7. It then gets 1 on first
        ' index 8..11 for every second index except 6.
        For y = 4 To 7
            For x = 0 To 6
                P(x, y, 0) = 2
            Next
        Next

        For y = 0 To 7
            For x = 8 To 11
                If y <> 6 Then
                    P(x, y, 0) = 1
                End If
            Next
        Next

        ' Every second index gets 1 at (1,y,2) and 1000 at third index 1 on first indices 3 and 7.
        For y = 0 To 7
            P(1, y, 2) = 1
            P(3, y, 1) = 1000
            P(7, y, 1) = 1000
        Next

        ' Row 6 gets 1 for first index 1..11, and row 1 only for 1..5.
        For x = 1 To 11
            P(x, 6, 2) = 1
            If x < 6 Then P(x, 1, 2) = 1
        Next

        P(5, 0, 2) = 1

        P(0, 2, 3) = 2
        P(6, 0, 3) = 3
        P(4, 0, 3) = 51
    End Sub
    Sub Sity24()
        ' The loop runs first index 0 to 8, but the condition admits only 2..6, so row 3 gets five
        ' 1s.
        For x = 0 To 8
            If x > 1 And x < 7 Then
                P(x, 3, 2) = 1
            End If
        Next

        For y = 0 To 7
            P(2, y, 2) = 1
        Next

        RekaG(0, 4, 12, 2)

        ' (7,2) pairs 101 with a draw from Rnd.Next(50, 55), and (7,3) pairs 100 with 16.
        P(7, 2, 2) = 101
        P(7, 2, 3) = Rnd.Next(50, 55)

        P(7, 3, 2) = 100
        P(7, 3, 3) = 16

        P(6, 2, 2) = 100

        P(3, 7, 3) = Rnd.Next(1, 3)

        P(11, 0, 3) = Rnd.Next(1, 3)
        P(11, 2, 3) = Rnd.Next(1, 4)

        Les(4, 6, 7, 1)
        Les(5, 7, 3, 1)

        ' Third index 0 gets 1 on first index 0..1 and 3..5 over second index 0..2. First index 2,
        ' which the column loop above sets at third index 2, is skipped.
        For y = 0 To 2
            For x = 0 To 1
                P(x, y, 0) = 1
            Next
        Next

        For y = 0 To 2
            For x = 3 To 5
                P(x, y, 0) = 1
            Next
        Next

    End Sub
    Sub Sity25()
        ' Row 1 spans first index 1..10, row 3 spans 3..8, and row 6 spans 3..10.
        For x = 1 To 10
            P(x, 1, 2) = 1
            If x > 2 And x < 9 Then
                P(x, 3, 2) = 1
            End If
            If x > 2 And x < 11 Then
                P(x, 6, 2) = 1
            End If
        Next

        ' Column 1 spans second index 1..7, column 10 spans 1..6, column 8 spans 3..7, and column
        ' 3 spans 3..6. Rows and columns share indices such as (10,1), (10,6), (8,3), (3,3) and
        ' (3,6).
        For y = 1 To 7
            P(1, y, 2) = 1
            If y < 7 Then P(10, y, 2) = 1
            If y > 2 Then P(8, y, 2) = 1
            If y > 2 And y < 7 Then P(3, y, 2) = 1
        Next

        P(2, 5, 3) = Rnd.Next(50, 55)
        P(2, 5, 2) = 100

        ' The draws at (3,2), (5,2), (7,2) and (9,2) fall on second index 2. There the 100s
        ' written below run from first index 2 to 8, and (9,2,2) gets 101.
        P(3, 2, 3) = Rnd.Next(50, 55)
        P(5, 2, 3) = Rnd.Next(50, 55)
        P(7, 2, 3) = Rnd.Next(50, 55)
        P(9, 2, 3) = Rnd.Next(50, 55)
        P(4, 4, 3) = Rnd.Next(50, 55)
        P(4, 4, 2) = 100
        P(6, 5, 3) = Rnd.Next(50, 55)

        P(9, 0, 3) = Rnd.Next(50, 55)
        P(9, 0, 2) = 100

        P(2, 2, 2) = 100
        P(3, 2, 2) = 100
        P(4, 2, 2) = 100
        P(5, 2, 2) = 100
        P(6, 2, 2) = 100
        P(7, 2, 2) = 100
        P(8, 2, 2) = 100
        P(9, 2, 2) = 101


        P(4, 5, 3) = Rnd.Next(1, 4)
        P(5, 5, 3) = Rnd.Next(1, 4)

        P(7, 5, 3) = Rnd.Next(1, 3)
        P(0, 5, 3) = Rnd.Next(1, 3)
        P(11, 7, 3) = Rnd.Next(1, 3)
        P(11, 6, 3) = Rnd.Next(1, 3)

        P(11, 0, 3) = Rnd.Next(1, 4)
        P(10, 0, 3) = Rnd.Next(1, 4)
        P(11, 1, 3) = Rnd.Next(1, 3)

        P(6, 4, 3) = Rnd.Next(1, 3)
        P(5, 4, 2) = 100

    End Sub
    ''' <summary>
    ''' Calls RekaG(2, 0, 8, 8) first and then writes 0 at third index 1 on seventeen indices before
    ''' any other call. The rest adds third-index-3 values, DorogaG(0, 1, 12) and three Les calls.
    ''' </summary>
    Sub Sity26()
        RekaG(2, 0, 8, 8)

        P(2, 0, 1) = 0
        P(2, 1, 1) = 0
        P(2, 2, 1) = 0

        P(9, 0, 1) = 0
        P(9, 1, 1) = 0
        P(9, 2, 1) = 0

        P(5, 7, 1) = 0
        P(5, 6, 1) = 0
        P(6, 7, 1) = 0

        P(6, 3, 1) = 0
        P(5, 3, 1) = 0
        P(5, 4, 1) = 0
        P(4, 3, 1) = 0
        P(4, 4, 1) = 0
        P(3, 4, 1) = 0

        P(4, 6, 1) = 0
        P(4, 7, 1) = 0

        P(5, 6, 3) = 3
        P(5, 7, 3) = 1

        DorogaG(0, 1, 12)

        P(5, 4, 3) = 3
        P(3, 4, 3) = 54

        P(10, 0, 3) = 1
        P(9, 2, 3) = 1
        P(10, 2, 3) = 3
        P(10, 3, 3) = 2

        Les(0, 0, 3, 1)
        Les(0, 2, 1, 6)
        Les(1, 4, 1, 3)


    End Sub
    ''' <summary>
    ''' Writes 0 at third index 1 on (10,0), (11,0) and (11,1) after RekaG(5, 0, 7, 5) and before
    ''' RekaV. Sity26, Sity47 and Sity49 also write 0 at third index 1 after a RekaG call. (6,6,2)
    ''' gets 201.
    ''' </summary>
    Sub Sity27()
        RekaG(5, 0, 7, 5)

        P(10, 0, 1) = 0
        P(11, 0, 1) = 0
        P(11, 1, 1) = 0

        RekaV(6, 4, 4, 1)

        DorogaV(2, 0, 8)
        Zemly(7, 5, 5, 3)

        P(6, 6, 2) = 201

        Les(0, 7, 1, 1)
        Les(3, 7, 2, 1)
        Les(1, 0, 1, 2)
        Les(3, 0, 1, 3)

        P(5, 5, 3) = 3
        P(4, 0, 3) = 1
    End Sub
    Sub Sity28()
        ' The 1s at third index 2 form column 5 over all second indices, row 2 from first index 5
        ' to 11, and row 6 from 0 to 5; both rows meet column 5.
        For y = 0 To 7
            P(5, y, 2) = 1
        Next

        For x = 5 To 11
            P(x, 2, 2) = 1
        Next

        For x = 0 To 5
            P(x, 6, 2) = 1
        Next

        ' Third index 0 gets 1 on first index 0..4 by second index 0..5, and on 6..11 by 0..1.
        For y = 0 To 5
            For x = 0 To 4
                P(x, y, 0) = 1
            Next
        Next

        For y = 0 To 1
            For x = 6 To 11
                P(x, y, 0) = 1
            Next
        Next


        For x = 0 To 4
            P(x, 7, 3) = Rnd.Next(1, 3)
        Next

        Les(6, 5, 6, 3)
        Les(8, 3, 4, 2)

        ' Eight zeros at third index 3, written after Les(6, 5, 6, 3) and Les(8, 3, 4, 2).
        P(8, 4, 3) = 0
        P(9, 4, 3) = 0
        P(9, 5, 3) = 0
        P(9, 7, 3) = 0
        P(9, 6, 3) = 0
        P(7, 6, 3) = 0
        P(11, 4, 3) = 0
        P(11, 3, 3) = 0

        ' (6,3) pairs 50 with 100. (7,3) and (7,4) get 100 at third index 2 and 0 at third index
        ' 3.
        P(6, 3, 3) = 50
        P(6, 3, 2) = 100
        P(6, 4, 2) = 100

        P(7, 3, 2) = 100
        P(7, 3, 3) = 0


        P(7, 4, 2) = 100
        P(7, 4, 3) = 0

    End Sub
    ''' <summary>
    ''' RekaG(0, 0, 12, 8) and Pesok(0, 0, 12, 8) take the same arguments, and eight Ostrov calls
    ''' follow. This is the only routine here that calls Ostrov. (6,5,1) = 1000 comes after them.
    ''' </summary>
    Sub Sity29()
        RekaG(0, 0, 12, 8)
        Pesok(0, 0, 12, 8)

        Ostrov(0, 6, 3, 2)
        Ostrov(6, 5, 3, 2)
        Ostrov(5, 7, 4, 1)

        Ostrov(11, 0, 1, 7)
        Ostrov(0, 0, 2, 4)
        Ostrov(5, 1, 4, 1)
        Ostrov(10, 0, 1, 3)
        Ostrov(9, 0, 1, 3)

        P(6, 5, 1) = 1000

        P(8, 7, 3) = 2
        P(7, 6, 3) = 1
        P(9, 2, 3) = 2

        Les(9, 0, 3, 1)
        P(11, 6, 3) = 1

        Les(0, 1, 1, 2)
        Les(1, 0, 1, 1)
        Les(0, 6, 1, 2)
        Les(2, 6, 1, 2)

    End Sub
    ''' <summary>
    ''' Calls RekaG twice with the same first two arguments, (0, 3, 7, 2) then (0, 3, 12, 1), and
    ''' then RekaV(7, 4, 4, 1). The Doroga calls, two Beton calls and 200 at (10,3,2) follow, then
    ''' Les, Zemly and scattered third-index-3 values.
    ''' </summary>
    Sub Sity30()
        RekaG(0, 3, 7, 2)
        RekaG(0, 3, 12, 1)
        RekaV(7, 4, 4, 1)

        DorogaG(1, 1, 11)
        DorogaV(1, 1, 7)
        DorogaG(1, 6, 5)

        P(5, 6, 3) = 50

        P(11, 2, 3) = 52
        P(11, 2, 2) = 100

        Beton(4, 5, 3, 3, True)
        Beton(10, 0, 2, 1, True)
        P(10, 3, 2) = 200

        Les(2, 7, 2, 1)
        Les(0, 0, 4, 1)
        P(9, 2, 3) = 2
        P(2, 2, 3) = 1
        P(0, 2, 3) = 2

        Zemly(8, 4, 4, 4)
        P(3, 5, 3) = 1
        Les(0, 5, 1, 3)
        P(2, 5, 3) = 3

    End Sub
    ''' <summary>
    ''' AirStart(4, 4, 10.0F) runs first, and Pesok(0, 0, 12, 8) runs after DorogaV and the two
    ''' DorogaG calls. The rest is three 100s at third index 2, small values at third index 3 and
    ''' three Les calls.
    ''' </summary>
    Sub Sity31()
        AirStart(4, 4, 10.0F)
        DorogaV(1, 0, 8)
        DorogaG(1, 2, 11)
        DorogaG(1, 6, 11)
        Pesok(0, 0, 12, 8)

        P(4, 5, 3) = 1

        P(8, 3, 2) = 100
        P(9, 3, 2) = 100
        P(9, 4, 2) = 100

        P(11, 5, 3) = 1
        P(10, 5, 3) = 2
        P(9, 5, 3) = 1


        Les(0, 0, 1, 8)
        Les(3, 7, 8, 1)
        Les(3, 0, 4, 1)
        P(2, 3, 3) = 2

    End Sub
    ''' <summary>
    ''' Pairs 54 over 100 at (6,2) right after DorogaG(0, 3, 12) and DorogaV(6, 4, 4). After
    ''' DorogaV(2, 0, 3) it pairs 50 and 53 over 100 at (1,2) and (2,4). Seven Les calls close the
    ''' routine.
    ''' </summary>
    Sub Sity32()
        DorogaG(0, 3, 12)
        DorogaV(6, 4, 4)
        P(6, 2, 2) = 100
        P(6, 2, 3) = 54

        RekaG(0, 5, 12, 2)

        DorogaV(2, 0, 3)
        P(1, 2, 3) = 50
        P(1, 2, 2) = 100
        P(2, 4, 3) = 53
        P(2, 4, 2) = 100

        Les(0, 0, 2, 2)
        Les(0, 4, 2, 1)
        Les(7, 4, 2, 1)
        Les(11, 4, 1, 1)
        Les(0, 7, 5, 1)
        Les(7, 7, 4, 1)
        Les(10, 0, 2, 3)


    End Sub
    ''' <summary>
    ''' Begins with 333 at (3,3,2), a value also written in Sity47 and Sity49, then builds its lines
    ''' and fills in loops.
    ''' </summary>
    Sub Sity33()
        P(3, 3, 2) = 333


        ' Third index 1 gets 1000 on rows 3 and 4 for first index 0..4. The next loop continues
        ' row 4 from 4 to 11, writing (4,4,1) a second time.
        For x = 0 To 4
            P(x, 3, 1) = 1000
            P(x, 4, 1) = 1000
        Next

        For x = 4 To 11
            P(x, 4, 1) = 1000
        Next

        ' Third index 0 gets 2 on rows 3..7 for all twelve first indices. The next loop then
        ' writes 0 on row 3 for first index 4..11, so after both loops row 3 holds 2 at first
        ' index 0..3 and 0 at 4..11.
        For y = 3 To 7
            For x = 0 To 11
                P(x, y, 0) = 2
            Next
        Next

        For i = 4 To 11
            P(i, 3, 0) = 0
        Next

        ' y < 7 gives column 1 second index 0..6, and y > 1 gives column 9 second index 2..7.
        For y = 0 To 7
            If y < 7 Then
                P(1, y, 2) = 1
            End If
            If y > 1 Then
                P(9, y, 2) = 1
            End If
        Next

        P(10, 2, 2) = 1
        P(11, 2, 2) = 1

        P(0, 6, 2) = 1
        For i = 2 To 9
            P(i, 1, 2) = 1
        Next

        P(3, 6, 3) = 22
        P(2, 7, 3) = 22

        P(5, 5, 3) = 21
        P(6, 5, 3) = 20

        P(5, 7, 3) = 22
        P(7, 6, 3) = 22

        P(2, 2, 3) = 52
        P(2, 2, 2) = 100


        P(10, 3, 2) = 100
        P(10, 3, 3) = 16

        P(6, 0, 3) = 51
        P(6, 2, 3) = 53
        P(6, 2, 2) = 100

        P(8, 2, 3) = 1
        P(7, 2, 3) = 2
        P(8, 3, 3) = 3

        P(2, 0, 3) = 1
        P(3, 0, 3) = 2
        P(0, 1, 3) = 2

        P(11, 1, 3) = 2
        P(11, 0, 3) = 3
        P(10, 1, 3) = 1

    End Sub
    ''' <summary>
    ''' Calls RekaG and RekaV with last argument 2 and places Les calls along rows 0 and 7. A 20,
    ''' 21, 20 run goes on second index 2 at first index 0..2.
    ''' </summary>
    Sub Sity34()
        RekaG(0, 3, 12, 2)
        RekaV(5, 0, 8, 2)

        Les(0, 0, 5, 1)
        P(4, 2, 3) = 2


        Les(7, 0, 5, 1)

        Les(11, 0, 1, 2)

        Les(0, 7, 5, 1)
        Les(7, 7, 5, 1)

        P(0, 5, 3) = 1
        P(11, 5, 3) = 2

        P(0, 2, 3) = 20
        P(1, 2, 3) = 21
        P(2, 2, 3) = 20

    End Sub
    Sub Sity35()
        ' Rows 1 and 6 get 1 at third index 2 for every first index. x < 11 stops the 1000 row at
        ' third index 1 at first index 10.
        For x = 0 To 11
            P(x, 1, 2) = 1
            P(x, 6, 2) = 1
            If x < 11 Then P(x, 3, 1) = 1000
        Next

        ' Column 2 gets 1000 at third index 1 for every second index. Column 5 gets 1 at third
        ' index 2 for second index 0..4, and column 8 for 2..5.
        For y = 0 To 7
            P(2, y, 1) = 1000
            If y < 5 Then P(5, y, 2) = 1
            If y > 1 And y < 6 Then P(8, y, 2) = 1
        Next

        P(9, 7, 2) = 1
        P(10, 5, 2) = 1

        ' Third index 0 gets 1 on first index 0..4, second index 3..7, 25 indices.
        For y = 3 To 7
            For x = 0 To 4
                P(x, y, 0) = 1
            Next
        Next

        P(4, 7, 3) = 1
        P(1, 4, 3) = 3
        P(0, 4, 3) = 2
        P(7, 7, 3) = 2

        P(9, 0, 3) = 1
        P(4, 5, 3) = 2
        P(11, 5, 3) = 1
        P(11, 0, 3) = 2
        P(4, 0, 3) = 1

        P(0, 2, 3) = 1
        P(1, 2, 3) = 2
        P(0, 0, 3) = 3

        P(9, 4, 2) = 101
        P(9, 5, 2) = 101


        P(5, 5, 3) = 53
        P(5, 5, 2) = 101
        P(6, 5, 2) = 101
        P(6, 4, 2) = 100
        P(7, 4, 2) = 101


        P(10, 7, 2) = 101
        P(11, 7, 2) = 101
        P(7, 5, 3) = 54
        P(7, 5, 2) = 101

        P(10, 4, 3) = 50
        P(10, 4, 2) = 100
        P(8, 2, 3) = 16
        P(10, 7, 3) = 15
        P(9, 5, 3) = 12
        P(10, 5, 3) = 20
        P(9, 4, 3) = 22
        P(3, 7, 3) = 21

        ' Four writes at third index 5, with values 113, 103, 124 and 121. Sity35, Sity44 and
        ' Sity45 are the only routines here that write third index 5, and all of them use values
        ' above 100.
        P(6, 5, 5) = 113
        P(9, 1, 5) = 103
        P(11, 1, 5) = 124
        P(3, 2, 5) = 121
    End Sub
    ''' <summary>
    ''' Shares much with Sity2: the same rows 1 and 5, the same Step -2 loop and the same writes at
    ''' (10,6) and (10,7). It starts with Les(3, 0, 2, 1) instead of drawing row 0, and it sets some
    ''' indices differently.
    ''' </summary>
    Sub Sity36()
        Les(3, 0, 2, 1)


        P(0, 0, 3) = 1
        P(0, 1, 3) = 2
        P(2, 6, 3) = 3

        P(9, 2, 3) = 2

        For i = 1 To 11
            P(i, 1, 2) = 1
            P(i, 5, 2) = 1
        Next

        P(1, 2, 2) = 1
        P(1, 3, 2) = 1
        P(1, 4, 2) = 1

        P(11, 5, 2) = 0
        P(10, 6, 2) = 1
        P(10, 6, 3) = 0
        P(10, 7, 2) = 1
        P(10, 7, 3) = 0

        ' The same i = 11, 9, 7, 5, 3 pass as in Sity2 puts 21/20 pairs on second index 4 for
        ' first index 11..6, and on second index 3 for 5..2.
        For i = 11 To 3 Step -2
            If i > 6 Then
                P(i, 4, 3) = 21
                P(i - 1, 4, 3) = 20
            Else

                P(i, 3, 3) = 21
                P(i - 1, 3, 3) = 20
            End If
        Next

        ' The loop gave (2,3,3) 20 at i = 3. 0 is written here after it, and 100 goes at (2,3,2).
        P(2, 3, 3) = 0
        P(2, 3, 2) = 100

        P(1, 0, 3) = 54
        P(1, 0, 2) = 100

        P(8, 6, 3) = 2
        P(7, 6, 3) = Rnd.Next(1, 3)
        P(6, 6, 3) = 1
        P(5, 6, 3) = 51
        P(4, 6, 3) = 2

        For i = 3 To 9
            P(i, 6, 0) = 1
            P(i, 7, 0) = 1
        Next

        P(2, 2, 2) = 100
        P(3, 2, 2) = 100
        P(2, 4, 2) = 100

        P(0, 3, 2) = 101
        P(0, 2, 2) = 100
        P(0, 4, 2) = 100

        P(0, 5, 3) = 3

        Les(0, 6, 2, 2)
        Les(8, 0, 4, 1)
        Les(11, 5, 1, 3)

    End Sub
    ''' <summary>
    ''' Calls AirStart(1, 1, 36.0F) after RekaG, Pesok and DorogaG. It then lays three vertical runs
    ''' at third index 3: 22, 22, 22, 51 down first index 7, and alternating 20/21 on first indices
    ''' 9 and 2. Four 200s go at third index 2 on second index 4.
    ''' </summary>
    Sub Sity37()
        RekaG(0, 4, 12, 1)
        Pesok(0, 3, 12, 3)

        DorogaG(0, 6, 12)
        AirStart(1, 1, 36.0F)

        P(7, 0, 3) = 22
        P(7, 1, 3) = 22
        P(7, 2, 3) = 22
        P(7, 3, 3) = 51

        P(9, 5, 3) = 20
        P(9, 6, 3) = 21
        P(9, 7, 3) = 20

        P(2, 5, 3) = 21
        P(2, 6, 3) = 20
        P(2, 7, 3) = 21

        P(10, 4, 2) = 200
        P(8, 4, 2) = 200
        P(5, 4, 2) = 200
        P(1, 4, 2) = 200

        Les(10, 7, 2, 1)
        Les(0, 7, 2, 1)
        Les(4, 7, 2, 1)

        Les(8, 0, 4, 1)
        Les(11, 3, 1, 1)
        Les(0, 5, 1, 1)

    End Sub
    Sub Sity38()
        P(11, 0, 2) = 100

        ' The loop variable x supplies the second index here. Column 1 gets 1 at third index 2 and
        ' column 5 gets 1000 at third index 1 for second index 0..7. Column 8 gets 1 for 1..6.
        For x = 0 To 7
            P(1, x, 2) = 1
            P(5, x, 1) = 1000

            If x > 0 And x < 7 Then
                P(8, x, 2) = 1
            End If
        Next

        ' For every first index, row 3 gets 1000 at third index 1. For x > 0, row 6 gets 1, and
        ' the third-index-2 line runs on row 2 for first index 1..8 and on row 1 for 9..11.
        For x = 0 To 11
            If x < 6 Then
                P(x, 3, 1) = 1000
            Else
                P(x, 3, 1) = 1000
            End If
            If x > 0 Then
                P(x, 6, 2) = 1
                If x < 9 Then
                    P(x, 2, 2) = 1
                Else
                    P(x, 1, 2) = 1
                End If
            End If
        Next

        P(0, 6, 2) = 100
        P(0, 6, 3) = 50

        P(11, 0, 3) = 53
        P(7, 1, 3) = 54
        P(7, 1, 2) = 100

        P(6, 1, 3) = Rnd.Next(1, 3)
        P(7, 0, 3) = Rnd.Next(1, 3)
        P(6, 0, 3) = Rnd.Next(1, 4)
        P(4, 0, 3) = Rnd.Next(1, 3)
        P(0, 4, 3) = Rnd.Next(1, 3)
        P(11, 7, 3) = Rnd.Next(1, 3)
        P(9, 5, 3) = Rnd.Next(1, 3)
        P(0, 1, 3) = Rnd.Next(1, 3)
        P(7, 5, 3) = Rnd.Next(1, 3)

        P(9, 4, 3) = 51

        P(10, 4, 0) = 1
        P(11, 4, 0) = 1
        P(10, 5, 0) = 1
        P(11, 5, 0) = 1

        P(10, 0, 0) = 1
        P(9, 0, 0) = 1
        P(8, 0, 0) = 1

        Les(9, 2, 3, 1)
        Les(2, 4, 3, 1)
    End Sub
    Sub Sity39()
        P(9, 0, 2) = 1

        ' The nested conditions give third index 0 = 1 on row 0 for first index 0..8, and third
        ' index 2 = 1 on row 1 for 0..9. Rows 7 (third index 0) and 6 (third index 2) cover all
        ' twelve first indices.
        For x = 0 To 11
            If x < 10 Then
                If x < 9 Then
                    P(x, 0, 0) = 1
                End If
                P(x, 1, 2) = 1
            End If
            P(x, 7, 0) = 1
            P(x, 6, 2) = 1
        Next

        ' Most of these Rnd.Next(50, 55) draws share their first and second index with a 100 or
        ' 101 at third index 2. (6,0) and (10,7) have none.
        P(6, 0, 3) = Rnd.Next(50, 55)
        P(10, 1, 2) = 101
        P(10, 1, 3) = Rnd.Next(50, 55)
        P(1, 2, 2) = 101
        P(1, 2, 3) = Rnd.Next(50, 55)

        P(2, 2, 2) = 100
        P(7, 2, 2) = 100
        P(7, 2, 3) = Rnd.Next(50, 55)
        P(2, 3, 2) = 100
        P(2, 3, 3) = Rnd.Next(50, 55)
        P(5, 4, 2) = 100
        P(5, 4, 3) = Rnd.Next(50, 55)
        P(5, 5, 2) = 100
        P(2, 5, 2) = 100
        P(2, 5, 3) = Rnd.Next(50, 55)
        P(6, 5, 2) = 100
        P(6, 5, 3) = Rnd.Next(50, 55)
        P(8, 5, 2) = 100
        P(8, 5, 3) = Rnd.Next(50, 55)
        P(7, 3, 2) = 100
        P(6, 3, 2) = 100
        P(10, 7, 3) = Rnd.Next(50, 55)
        P(10, 0, 3) = 22
        P(1, 1, 3) = 22
        P(1, 0, 3) = 22

        DorogaV(6, 1, 2)
        StenaG(8, 2, 4)

        Les(3, 2, 3, 1)
        RekaG(4, 3, 2, 1)

        P(2, 4, 3) = 22
        P(7, 5, 3) = 21
        P(7, 4, 2) = 100
        P(7, 5, 2) = 100
        P(2, 4, 2) = 100
        P(3, 3, 2) = 100
        P(4, 5, 2) = 100
        P(3, 5, 2) = 100
        P(3, 4, 2) = 100
        P(4, 4, 2) = 100
        P(6, 4, 2) = 100


        P(1, 7, 3) = Rnd.Next(1, 3)
        P(11, 1, 3) = Rnd.Next(1, 3)
        P(11, 7, 3) = Rnd.Next(1, 3)

        P(7, 0, 3) = Rnd.Next(1, 3)
        P(4, 0, 3) = Rnd.Next(1, 3)
        P(0, 5, 3) = Rnd.Next(1, 3)
        P(6, 7, 3) = Rnd.Next(1, 3)

    End Sub
    ''' <summary>
    ''' Beton(3, 1, 8, 6, True) comes first. (9,6,2) and (8,6,2) then get 0, before DorogaV, DorogaG
    ''' and six Stena calls. 201 goes at (1,7,2) and (1,1,2) after RekaV(1, 0, 8, 1).
    ''' </summary>
    Sub Sity40()
        Beton(3, 1, 8, 6, True)
        P(9, 6, 2) = 0
        P(8, 6, 2) = 0
        DorogaV(7, 0, 8)
        DorogaG(0, 4, 7)

        StenaG(3, 1, 4)
        StenaV(3, 1, 3)
        StenaV(3, 5, 2)
        StenaG(3, 6, 4)
        StenaG(8, 1, 3)
        StenaV(10, 1, 6)

        Les(8, 6, 2, 2)
        Les(10, 7, 2, 1)
        RekaV(1, 0, 8, 1)

        P(1, 7, 2) = 201
        P(1, 1, 2) = 201

        P(6, 3, 3) = 53
        P(8, 3, 3) = 52

        P(4, 0, 3) = 2
        Les(4, 7, 3, 1)

    End Sub
    Sub Sity41()

        ' Column 3 gets 1000 at third index 1 for every second index, and column 1 gets 1 at third
        ' index 2 for 1..7. Row 1 gets 1 from first index 1 to 10, meeting column 1 at (1,1).
        For y = 0 To 7
            P(3, y, 1) = 1000
            If y > 0 Then
                P(1, y, 2) = 1
            End If
        Next
        For x = 1 To 10
            P(x, 1, 2) = 1
        Next
        P(10, 0, 2) = 1
        Les(0, 0, 1, 8)

        RekaG(4, 4, 8, 2)

        P(2, 3, 3) = 16
        P(5, 3, 3) = 16

        P(2, 3, 2) = 100

        P(2, 2, 3) = 50
        P(2, 2, 2) = 100
        P(2, 4, 2) = 100

        P(4, 0, 3) = 3
        P(9, 0, 3) = 2

        Beton(4, 2, 3, 2, True)

        Les(11, 0, 1, 4)

        ' Ten draws from Rnd.Next(1, 3), made after Les(11, 0, 1, 4) in the order written.
        P(5, 0, 3) = Rnd.Next(1, 3)
        P(7, 0, 3) = Rnd.Next(1, 3)
        P(0, 2, 3) = Rnd.Next(1, 3)
        P(0, 4, 3) = Rnd.Next(1, 3)
        P(2, 5, 3) = Rnd.Next(1, 3)
        P(4, 6, 3) = Rnd.Next(1, 3)
        P(4, 7, 3) = Rnd.Next(1, 3)
        P(5, 7, 3) = Rnd.Next(1, 3)
        P(11, 6, 3) = Rnd.Next(1, 3)
        P(11, 7, 3) = Rnd.Next(1, 3)
    End Sub
    ''' <summary>
    ''' Uses no loops. A chain of 22, 21 and 20 at third index 3 runs from (2,0) through (3,4..7)
    ''' and along second indices 3 and 2 to (9,2). The routine adds 16 at (6,1), five draws and four
    ''' Les calls.
    ''' </summary>
    Sub Sity42()
        P(2, 0, 3) = 22
        P(2, 1, 3) = 22
        P(2, 3, 3) = 21
        P(3, 4, 3) = 21
        P(3, 5, 3) = 22
        P(3, 6, 3) = 22
        P(3, 7, 3) = 22
        P(4, 4, 3) = 20
        P(5, 3, 3) = 20
        P(6, 3, 3) = 21
        P(7, 3, 3) = 20
        P(8, 2, 3) = 20
        P(9, 2, 3) = 21
        P(6, 1, 3) = 16

        P(3, 0, 3) = Rnd.Next(1, 3)
        P(1, 3, 3) = Rnd.Next(1, 3)
        P(8, 3, 3) = Rnd.Next(1, 3)
        P(11, 6, 3) = Rnd.Next(1, 3)
        P(7, 2, 3) = Rnd.Next(1, 3)


        Les(1, 0, 1, 2)
        Les(0, 3, 1, 3)
        Les(8, 0, 3, 1)
        Les(11, 0, 1, 3)
    End Sub
    Sub Sity43()
        ' For x up to 3, row 2 gets draws at third index 3 and row 3 gets 1 at third index 2. For
        ' x > 3, row 4 gets 1. For x = 4..7 the same loop also writes (7,x,2), using x as the
        ' second index, so column 7 gets 1 on second indices 4..7.
        For x = 0 To 11
            If x > 3 Then
                P(x, 4, 2) = 1
            Else
                P(x, 2, 3) = Rnd.Next(1, 3)
                P(x, 3, 2) = 1
            End If
            If x > 3 And x < 8 Then
                P(7, x, 2) = 1
            End If
        Next
        P(5, 3, 3) = Rnd.Next(1, 3)
        P(6, 3, 3) = Rnd.Next(1, 3)
        P(4, 5, 3) = Rnd.Next(1, 3)
        P(5, 5, 3) = Rnd.Next(1, 3)
        P(4, 3, 2) = 1
        P(3, 4, 2) = 100

        P(8, 5, 3) = 50
        P(8, 5, 2) = 100
        P(9, 5, 2) = 100
        P(8, 3, 2) = 100

        ' Third index 0 gets 1 on first index 8..11 for second indices 6 and 7, and on 0..3 for 5,
        ' 6 and 7.
        For x = 8 To 11
            P(x, 6, 0) = 1
            P(x, 7, 0) = 1
        Next

        For x = 0 To 3
            P(x, 5, 0) = 1
            P(x, 6, 0) = 1
            P(x, 7, 0) = 1
        Next

        Les(4, 6, 3, 2)

        DorogaV(7, 0, 7)
        Les(2, 0, 5, 1)
    End Sub
    Sub Sity44()
        ' Sets third index 0 to 2 on all 96 indices and adds more in the same pass. Third index 1
        ' gets 1000 on row 2 for first index 0..3 and on row 1 for 3..11. Third index 2 gets 1 on
        ' row 4 for 1..5, and 100 on row 2 for 4..11; x < 12 holds for every x from 0 to 11.
        For y = 0 To 7
            For x = 0 To 11
                P(x, y, 0) = 2

                If y = 2 And x < 4 Then
                    P(x, y, 1) = 1000
                End If

                If y = 1 And x > 2 Then
                    P(x, y, 1) = 1000
                End If

                If y = 4 And x > 0 And x < 6 Then
                    P(x, y, 2) = 1
                End If

                If y = 2 And x > 3 And x < 12 Then
                    P(x, y, 2) = 100
                End If
            Next
        Next

        P(10, 0, 1) = 1000
        P(7, 0, 1) = 1000

        ' These zeros are written after the loop put 1000 at (8,1,1) and (9,1,1).
        P(8, 1, 1) = 0
        P(9, 1, 1) = 0

        P(8, 1, 2) = 100
        P(8, 0, 2) = 1
        P(9, 1, 2) = 100


        ' x serves as the second index here, so column 1 gets 1 for second index 0..4.
        For x = 0 To 4
            P(1, x, 2) = 1
        Next

        P(5, 3, 2) = 1

        For y = 3 To 7
            P(10, y, 2) = 1
        Next

        P(1, 5, 2) = 1
        P(4, 5, 2) = 1
        P(6, 4, 2) = 1
        P(7, 4, 2) = 1
        P(9, 6, 2) = 1
        P(8, 6, 2) = 1
        P(7, 6, 2) = 1
        P(6, 6, 2) = 1
        P(5, 6, 2) = 1
        P(5, 7, 2) = 101

        P(7, 3, 3) = 54
        P(9, 4, 3) = 53
        P(1, 6, 3) = 51
        P(7, 5, 3) = 50
        P(4, 6, 3) = 52
        P(8, 7, 3) = 51

        ' Five writes at third index 5, with values above 100 as in Sity35.
        P(8, 1, 5) = 124
        P(5, 2, 5) = 124
        P(0, 3, 5) = 112
        P(3, 5, 5) = 111
        P(6, 6, 5) = 111

        P(8, 3, 2) = 100
        P(9, 3, 2) = 101

        P(8, 3, 3) = 16
        P(9, 2, 3) = 16
        P(5, 7, 3) = 16

        P(7, 2, 3) = 15
        P(6, 2, 3) = 20
        P(9, 1, 3) = 21
        P(8, 0, 3) = 20

        P(0, 1, 3) = 22
        P(0, 0, 3) = 22
        P(2, 1, 3) = 22
        P(2, 0, 3) = 22
    End Sub
    Sub Sity45()
        ' For x = 1..9, rows 1 and 6 get 1. At x = 10 the Else branch writes (9,2), (9,5), (10,2)
        ' and (10,5), so the lines turn onto rows 2 and 5 instead of reaching (10,1) and (10,6).
        For x = 1 To 10
            If x < 10 Then
                P(x, 1, 2) = 1
                P(x, 6, 2) = 1
            Else
                P(x - 1, 2, 2) = 1
                P(x - 1, 5, 2) = 1
                P(x, 2, 2) = 1
                P(x, 5, 2) = 1
            End If
        Next

        ' Columns 1 and 10 get 1 for second index 2..5, which closes a loop of 1s with the rows
        ' above.
        For y = 2 To 5
            P(1, y, 2) = 1
            P(10, y, 2) = 1
        Next

        P(5, 0, 2) = 1
        P(4, 7, 2) = 1

        P(6, 0, 2) = 100
        P(7, 0, 2) = 100

        P(7, 0, 3) = 15
        P(10, 6, 2) = 100
        P(10, 6, 3) = 15

        P(8, 5, 2) = 100
        P(8, 5, 3) = 16

        P(0, 2, 2) = 100
        P(0, 3, 2) = 100
        P(0, 4, 2) = 100


        P(11, 5, 2) = 100
        P(11, 6, 2) = 100
        P(11, 4, 2) = 100
        P(11, 3, 2) = 100


        P(3, 0, 2) = 100
        P(4, 0, 2) = 100

        P(11, 7, 3) = 51

        P(3, 2, 3) = 20
        P(3, 7, 3) = 21
        P(5, 7, 3) = 20

        P(2, 0, 3) = Rnd.Next(1, 4)
        P(8, 0, 3) = Rnd.Next(1, 3)
        P(11, 0, 3) = Rnd.Next(1, 4)

        P(6, 2, 3) = Rnd.Next(1, 4)
        P(8, 2, 3) = Rnd.Next(1, 3)
        P(11, 2, 3) = Rnd.Next(1, 4)

        P(2, 3, 3) = Rnd.Next(1, 3)
        P(4, 3, 3) = Rnd.Next(1, 4)
        P(5, 3, 3) = Rnd.Next(1, 4)
        P(7, 3, 3) = Rnd.Next(1, 4)

        P(6, 4, 3) = Rnd.Next(1, 4)
        P(8, 4, 3) = Rnd.Next(1, 3)

        P(0, 5, 3) = Rnd.Next(1, 4)
        P(2, 5, 3) = Rnd.Next(1, 4)
        P(3, 5, 3) = Rnd.Next(1, 3)
        P(4, 5, 3) = Rnd.Next(1, 4)
        P(5, 5, 3) = Rnd.Next(1, 4)

        P(1, 7, 3) = Rnd.Next(1, 3)
        P(2, 7, 3) = Rnd.Next(1, 3)
        P(7, 7, 3) = Rnd.Next(1, 4)
        P(9, 7, 3) = Rnd.Next(1, 4)
        P(10, 7, 3) = Rnd.Next(1, 3)
        P(11, 7, 3) = Rnd.Next(1, 3)

        P(0, 1, 3) = Rnd.Next(1, 3)

        ' 12 goes at third index 3 on four indices, followed by five writes at third index 5 as in
        ' Sity35 and Sity44.
        P(6, 3, 3) = 12
        P(10, 3, 3) = 12
        P(11, 1, 3) = 12
        P(9, 4, 3) = 12

        P(2, 4, 5) = 124

        P(5, 2, 5) = 121
        P(9, 3, 5) = 122
        P(7, 6, 5) = 122
        P(1, 1, 5) = 122
    End Sub
    ''' <summary>
    ''' Writes 90 at (7,2,3) and (7,4,3) between the Stena calls and DorogaG(7, 6, 5). Apart from
    ''' here, 90 appears only in Sity48.
    ''' </summary>
    Sub Sity46()
        DorogaV(6, 0, 6)
        Beton(3, 4, 3, 2, True)
        P(6, 6, 2) = 100

        P(8, 3, 2) = 100
        P(8, 3, 3) = 50
        P(7, 3, 2) = 1

        StenaG(7, 1, 4)
        StenaG(7, 5, 4)
        StenaV(10, 1, 5)
        P(7, 2, 3) = 90

        P(7, 4, 3) = 90
        DorogaG(7, 6, 5)

        Les(0, 0, 5, 3)
        P(5, 0, 3) = 2
        P(0, 3, 3) = 3

        Les(8, 0, 2, 1)
        Les(11, 2, 1, 3)
        P(8, 2, 3) = 1
    End Sub
    ''' <summary>
    ''' After RekaG(0, 3, 12, 3) and two DorogaG calls, 333 goes at (10,3,2) and seven indices get 0
    ''' at third index 1, before the three Beton calls. Four 100s at third index 2 and the Les calls
    ''' follow.
    ''' </summary>
    Sub Sity47()
        RekaG(0, 3, 12, 3)
        DorogaG(0, 2, 12)
        DorogaG(0, 6, 12)

        P(10, 3, 2) = 333

        P(11, 5, 1) = 0
        P(8, 3, 1) = 0
        P(6, 5, 1) = 0
        P(5, 5, 1) = 0
        P(4, 5, 1) = 0
        P(0, 3, 1) = 0
        P(1, 3, 1) = 0

        Beton(6, 1, 5, 1, True)
        Beton(4, 5, 3, 1, True)
        Beton(0, 3, 2, 1, True)

        P(8, 3, 2) = 100
        P(11, 5, 2) = 100
        P(0, 1, 2) = 100
        P(0, 7, 2) = 100

        P(1, 7, 3) = 51
        Les(2, 7, 2, 1)

        P(11, 7, 3) = 2

        Les(0, 0, 3, 1)
        Les(1, 1, 2, 1)
    End Sub
    ''' <summary>
    ''' Les(1, 0, 6, 8) and Les(0, 3, 1, 5) come first, and eight zeros at third index 3 follow
    ''' them. (2,1,3) gets 0 and then 12 a few writes later. The routine ends with StenaG, four
    ''' Doroga calls and 100 at (8,7,2).
    ''' </summary>
    Sub Sity48()
        Les(1, 0, 6, 8)
        Les(0, 3, 1, 5)

        P(11, 7, 3) = 0
        P(5, 2, 3) = 0
        P(5, 5, 3) = 0
        P(3, 5, 3) = 0
        P(3, 1, 3) = 0
        P(2, 1, 3) = 0
        P(4, 7, 3) = 0
        P(4, 0, 3) = 0

        P(10, 5, 2) = 100
        P(2, 1, 3) = 12
        P(7, 1, 3) = 2
        P(9, 5, 3) = 1
        P(10, 3, 3) = 51
        P(10, 5, 3) = 52
        P(11, 3, 3) = 90
        P(9, 3, 3) = 20

        Les(7, 0, 2, 1)
        StenaG(9, 1, 3)

        DorogaG(7, 2, 5)
        DorogaV(7, 2, 6)
        DorogaG(7, 4, 5)
        DorogaG(7, 6, 5)

        P(8, 7, 2) = 100

    End Sub
    ''' <summary>
    ''' Seven RekaG/RekaV calls come first. Then (6,3,1) and (1,3,1) get 0, and three indices get
    ''' 333 at third index 2. Les calls, DorogaG(1, 6, 11) and DorogaV(1, 6, 2) finish it.
    ''' </summary>
    Sub Sity49()
        RekaG(0, 2, 8, 2)
        RekaG(5, 4, 7, 2)
        RekaG(3, 4, 5, 1)
        RekaG(7, 3, 3, 1)
        RekaG(2, 1, 5, 1)
        RekaG(3, 0, 3, 1)
        RekaV(9, 0, 3, 1)

        P(1, 0, 3) = 1

        P(6, 3, 1) = 0
        P(1, 3, 1) = 0

        P(5, 3, 2) = 333
        P(6, 5, 2) = 333
        P(10, 5, 2) = 333

        Les(2, 7, 4, 1)
        Les(8, 7, 2, 1)
        Les(0, 4, 1, 4)
        P(10, 0, 3) = 2
        P(8, 2, 3) = 1
        Les(0, 5, 5, 1)


        DorogaG(1, 6, 11)
        DorogaV(1, 6, 2)

    End Sub
    ''' <summary>
    ''' Writes 54 at (3,3,3) and 52 at (7,6,3) before any helper, so Beton(3, 3, 2, 2, True) and
    ''' Beton(6, 5, 3, 3, True) run after those writes. The rest is Reka, Doroga and Les calls and
    ''' 200 at (10,3,2).
    ''' </summary>
    Sub Sity50()

        P(3, 3, 3) = 54
        P(7, 6, 3) = 52

        Beton(3, 3, 2, 2, True)
        Beton(6, 5, 3, 3, True)

        RekaV(8, 0, 3, 1)
        RekaG(8, 3, 4, 1)

        DorogaV(1, 1, 7)
        DorogaG(1, 1, 11)

        P(2, 5, 3) = 2
        P(2, 3, 3) = 1
        P(0, 5, 3) = 2
        P(7, 0, 3) = 3

        Les(0, 0, 1, 8)
        Les(5, 5, 1, 2)

        P(10, 3, 2) = 200

        Les(9, 0, 3, 1)
        Les(9, 2, 3, 1)
        Les(9, 4, 3, 1)
        Les(0, 0, 2, 1)
        Les(9, 7, 2, 1)

        DorogaV(6, 1, 4)
        DorogaG(5, 4, 1)


    End Sub
    ''' <summary>
    ''' StenaV at first index 4 and 8 and StenaG on second index 4 come first. Each of the six
    ''' values from 50 to 54 at third index 3 that follow is written next to a Les call.
    ''' </summary>
    Sub Sity51()
        StenaV(4, 0, 8)
        StenaV(8, 0, 8)

        StenaG(0, 4, 12)

        P(7, 5, 3) = 54
        Les(5, 5, 2, 1)

        P(9, 5, 3) = 53
        Les(9, 7, 3, 1)

        Les(11, 5, 1, 2)
        P(0, 7, 3) = 53

        Les(1, 7, 3, 1)
        P(3, 3, 3) = 51

        Les(0, 2, 1, 2)
        P(7, 3, 3) = 52
        P(10, 0, 3) = 50
        Les(9, 0, 1, 3)

    End Sub
    ''' <summary>
    ''' DorogaG(0, 5, 12) precedes RekaG(4, 0, 4, 5), RekaG(5, 6, 2, 2) and Beton(4, 5, 4, 1, True).
    ''' The only direct write is 51 at (0,1,3), placed between DorogaV(1, 0, 5) and the Les calls.
    ''' </summary>
    Sub Sity52()
        DorogaG(0, 5, 12)
        RekaG(4, 0, 4, 5)

        RekaG(5, 6, 2, 2)
        Beton(4, 5, 4, 1, True)


        DorogaV(1, 0, 5)
        P(0, 1, 3) = 51

        Les(8, 0, 4, 2)

        Les(8, 2, 2, 2)
        Les(0, 0, 1, 1)
        Les(7, 6, 1, 1)
        Les(0, 6, 3, 2)

        Les(2, 0, 2, 4)
    End Sub
    ''' <summary>
    ''' Six Doroga calls and RekaG(4, 3, 4, 2) come before Beton(9, 1, 3, 2, True). (4,1) then gets
    ''' 53 over 100, with 22 on either side at (4,0,3) and (4,2,3).
    ''' </summary>
    Sub Sity53()
        DorogaV(5, 0, 3)
        DorogaG(3, 2, 6)
        DorogaV(3, 2, 4)
        DorogaV(8, 2, 4)
        DorogaV(6, 5, 3)
        DorogaG(3, 5, 6)
        RekaG(4, 3, 4, 2)

        Beton(9, 1, 3, 2, True)

        P(4, 1, 2) = 100
        P(4, 1, 3) = 53
        P(4, 2, 3) = 22
        P(4, 0, 3) = 22

        Les(4, 6, 2, 2)
        Les(7, 6, 3, 2)
        Les(1, 6, 2, 2)

        P(3, 6, 3) = 1
        P(3, 1, 3) = 2
        P(1, 1, 3) = 1
        P(0, 7, 3) = 3


    End Sub
    ''' <summary>
    ''' Calls Pesok(0, 0, 12, 8) before the four RekaG calls and three Les calls, and writes nothing
    ''' directly.
    ''' </summary>
    Sub Sity54()
        Pesok(0, 0, 12, 8)
        RekaG(0, 3, 12, 1)
        RekaG(2, 4, 8, 1)
        RekaG(2, 5, 7, 1)
        RekaG(0, 2, 12, 1)

        Les(0, 0, 4, 1)
        Les(4, 6, 4, 1)
        Les(0, 7, 1, 1)

    End Sub
    ''' <summary>
    ''' After the Reka and Doroga calls, second index 2 gets 50, 20, 21 and 52 at third index 3
    ''' across first index 3..6, with 100 at third index 2 under the 50 and the 52.
    ''' </summary>
    Sub Sity55()
        RekaG(0, 4, 5, 2)
        RekaV(4, 4, 4, 2)
        DorogaG(0, 3, 12)
        DorogaV(9, 3, 5)

        P(3, 2, 2) = 100
        P(3, 2, 3) = 50
        P(4, 2, 3) = 20
        P(5, 2, 3) = 21
        P(6, 2, 2) = 100
        P(6, 2, 3) = 52

        Les(10, 4, 1, 4)
        Les(0, 2, 2, 1)
        Les(7, 7, 2, 1)
        Les(0, 6, 2, 2)

        Les(1, 0, 3, 1)
        Les(6, 0, 2, 1)

    End Sub
    ''' <summary>
    ''' Two DorogaG calls with last argument 12 and two DorogaV calls with last argument 8 come
    ''' first. Four indices then pair 100 at third index 2 with 52, 53, 54 or 50 at third index 3,
    ''' and six Les calls follow.
    ''' </summary>
    Sub Sity56()
        DorogaG(0, 2, 12)
        DorogaG(0, 5, 12)

        DorogaV(4, 0, 8)
        DorogaV(7, 0, 8)

        P(8, 0, 3) = 22
        P(5, 3, 3) = 2
        P(8, 4, 2) = 100
        P(8, 4, 3) = 52
        P(6, 6, 2) = 100
        P(6, 6, 3) = 53
        P(2, 6, 2) = 100
        P(2, 6, 3) = 54
        P(8, 1, 2) = 100
        P(8, 1, 3) = 50

        Les(0, 0, 2, 2)
        Les(0, 3, 4, 2)
        Les(9, 1, 1, 1)
        Les(8, 7, 2, 1)
        Les(11, 6, 1, 2)
        Les(2, 7, 1, 1)

    End Sub
    ''' <summary>
    ''' Runs StenaG(0, 4, 12) and StenaV(5, 0, 8) before AirStart(7, 2, 81.0F). First index 3 then
    ''' gets 22 on second index 0..3.
    ''' </summary>
    Sub Sity57()
        StenaG(0, 4, 12)

        StenaV(5, 0, 8)

        AirStart(7, 2, 81.0F)

        P(3, 0, 3) = 22
        P(3, 1, 3) = 22
        P(3, 2, 3) = 22
        P(3, 3, 3) = 22
        P(6, 3, 3) = 2
        P(6, 2, 3) = 12
        P(4, 1, 3) = 1

        P(0, 7, 3) = 3

        Les(10, 0, 2, 1)
        Les(8, 5, 1, 1)
    End Sub
    ''' <summary>
    ''' Six Reka calls come first, then 200 at (6,3,2) and 201 at (7,4,2), then Les calls, with
    ''' DorogaV(10, 0, 8) last.
    ''' </summary>
    Sub Sity58()
        RekaG(2, 3, 3, 2)
        RekaG(7, 1, 2, 2)
        RekaG(6, 5, 2, 2)
        RekaG(5, 3, 3, 1)
        RekaV(7, 3, 2, 1)
        RekaG(0, 2, 3, 1)

        P(6, 3, 2) = 200
        P(7, 4, 2) = 201

        Les(11, 2, 1, 3)
        Les(8, 5, 2, 3)
        Les(0, 1, 3, 1)
        Les(0, 3, 1, 1)

        DorogaV(10, 0, 8)

    End Sub
    ''' <summary>
    ''' Three Reka calls, 201 at (9,6,2) and 17 at (1,4,3) come before DorogaV(1, 0, 8). DorogaG(1,
    ''' 1, 11) is called near the end, after Zemly and the 54 at (7,5,3).
    ''' </summary>
    Sub Sity59()
        RekaG(2, 2, 5, 4)
        RekaG(4, 4, 6, 1)
        RekaV(9, 4, 4, 1)

        P(9, 6, 2) = 201
        P(1, 4, 3) = 17
        DorogaV(1, 0, 8)
        P(0, 4, 3) = 51

        Les(0, 5, 1, 3)
        Les(0, 0, 1, 3)
        Les(8, 5, 1, 1)
        Les(8, 0, 2, 1)
        Les(11, 2, 1, 1)
        Les(10, 7, 1, 1)

        Zemly(2, 6, 7, 2)
        P(7, 5, 3) = 54

        DorogaG(1, 1, 11)

        Les(7, 3, 4, 1)

    End Sub
    ''' <summary>
    ''' DorogaV(10, 0, 8) and DorogaG(0, 6, 12) come first. Five Les calls follow, then three pairs
    ''' of 100 at third index 2 with 52, 50 or 54 at third index 3.
    ''' </summary>
    Sub Sity60()
        DorogaV(10, 0, 8)
        DorogaG(0, 6, 12)

        Les(0, 7, 5, 1)
        Les(11, 3, 1, 1)
        Les(0, 0, 2, 1)
        Les(11, 7, 1, 1)
        Les(7, 1, 2, 1)

        P(9, 5, 2) = 100
        P(9, 5, 3) = 52
        P(11, 0, 2) = 100
        P(11, 0, 3) = 50
        P(6, 5, 2) = 100
        P(6, 5, 3) = 54

    End Sub
End Module
