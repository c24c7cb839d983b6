Imports Microsoft.Xna.Framework.Input
Imports Microsoft.Xna.Framework

''' <summary>
''' Builds the playing field for one level, chosen by the number in LT. Levels clears the play
''' flags, calls GamesNew, resets SpeedT and the season flags Zima and Osen, and clamps LT at 96. It
''' then hands off to Levels0 for training numbers or to one of Levels1–Levels4 for each block of
''' 24. Each level's Case lays down a base map from TownNew or Towns, then sets the tank through
''' Tank.StParametrs. It then writes values straight into the shared array P, or calls helpers such
''' as AirStart, Les, Mines or Beton. A later write to the same cell and layer replaces an earlier
''' one, so the order inside a Case decides the final field. The level Subs read LT directly and set
''' neither season flag, so calling one without going through Levels skips the reset and leaves the
''' flags as they were.
''' </summary>
Module LevelsGame
    ''' <summary>
    ''' Public Integer array with bounds 0–96 and 0–1. VB array bounds are upper limits, not counts,
    ''' so it holds 97 rows of two values each.
    ''' </summary>
    Public L(96, 1) As Integer
    ''' <summary>
    ''' The level number read by Levels and by each of the four level Subs. It starts at the first
    ''' regular level.
    ''' </summary>
    Public LT As Integer = 1

    ''' <summary>
    ''' Rebuilds the field for the level number in LT. Levels up to 0 are training levels. Levels
    ''' 1–96 are split into four blocks of 24, each with its own Sub and season flags.
    ''' </summary>
    Sub Levels()
        ' Play is marked as stopped before GamesNew and every placement below run.
        StartGame = False
        StopGame = True
        ' GamesNew runs after the flags change and before the map call and every placement, so
        ' whatever it sets up is the starting point each level builds on.
        GamesNew()
        ' SpeedT goes back to 1 on every level load, whatever the previous level left in it.
        SpeedT = 1

        ' Both season flags are cleared first so a flag from the previous level never carries
        ' over. At most one of them ends up True.
        Zima = False
        Osen = False
        ' Only the upper bound is clamped. Values below 1 go to Levels0, and values below -3 match
        ' no Case there, so the field stays as GamesNew left it.
        If LT > 96 Then LT = 96
        ' Traced examples: LT = -2 sets Osen and runs Levels0, Case -2. LT = 0 also goes to
        ' Levels0 and runs Case 0. LT = 24 fails LT < 1 and passes LT < 25, so Levels1 runs with
        ' both flags still False from the clearing above.
        If LT < 1 Then
            ' Training levels share the Osen flag with levels 25–48.
            Osen = True
            Levels0()
        ElseIf LT < 25 Then
            Levels1()
        ElseIf LT < 49 Then
            Osen = True
            ' For LT = 30 the first two tests fail and LT < 49 holds, so Osen is set before
            ' Levels2 runs. Levels2 itself does not change it.
            Levels2()
        ElseIf LT < 73 Then
            Zima = True
            ' Example: LT = 60 fails the first three tests and lands here. Zima becomes True and
            ' Osen stays False.
            Levels3()
        ElseIf LT < 97 Then
            ' After the clamp LT is at most 96, so any value that reaches this test passes it. LT
            ' = 150 becomes 96 and runs Levels4, Case 96.
            Levels4()
        End If


    End Sub

    ''' <summary>
    ''' Training levels, LT from -3 to 0. Each Case builds a map first and only then writes P cells,
    ''' because a later write to the same cell and layer replaces the map's value.
    ''' </summary>
    Sub Levels0()
        ' In every write in this file, the first index of P is 0–11 and the second is 0–7. The
        ' third index picks one of five layers (1–5), and each layer holds its own value for a
        ' cell.
        Select Case LT
            Case -3 'Тренировка с управлением
                TownNew.Town0()
                ' This training layout reuses the Town0 map, the three 22 values at first index 4
                ' (second index 5–7) and the same tank parameters as level 10.
                P(6, 6, 5) = 101

                ' Across this file, the fifth argument of Tank.StParametrs takes only the values 1
                ' to 4.
                Tank.StParametrs(0, 4, 3, 78, 2)
                ' Every Case in this file, training and regular alike, writes 9999 into layer 3 of
                ' one cell, here (9, 7). Most Cases do it right after Tank.StParametrs.
                P(9, 7, 3) = 9999

                P(4, 5, 3) = 22
                P(4, 6, 3) = 22
                P(4, 7, 3) = 22

                ' Layer 4 is written only in the training levels and in levels 1–7, 13 and 19, and
                ' only with the values 1 to 5.
                P(3, 4, 4) = 1
                P(3, 2, 4) = 2

                P(9, 2, 4) = 3
                P(9, 4, 4) = 2

                P(11, 4, 4) = 3
                P(11, 6, 4) = 4

                P(10, 6, 4) = 5
                P(9, 6, 4) = 5
                P(7, 6, 4) = 1
                P(7, 5, 4) = 2
                P(9, 5, 4) = 3
            ' Level -2 builds on Sity1, the same base map as levels 13–15. It is the only Case
            ' that passes 33 as the fourth argument of Tank.StParametrs.
            Case -2 'Тренировка
                Towns.Sity1()
                Tank.StParametrs(0, 5, 3, 33, 2)
                P(3, 0, 3) = 9999

                ' Throughout this file layer 5 receives only values from 101 to 124, apart from
                ' the 0 writes in levels 61 and 62.
                P(3, 3, 5) = 103
                P(6, 1, 3) = 11
                P(4, 0, 3) = 20
                P(9, 6, 3) = 16
                P(10, 7, 3) = 17
                P(11, 5, 3) = 15

                P(6, 5, 4) = 5
                P(9, 5, 4) = 3
                P(9, 7, 4) = 2
                P(11, 7, 4) = 1
                P(11, 6, 4) = 5

                P(11, 3, 4) = 4
                P(10, 3, 4) = 5
                P(9, 3, 4) = 5
                P(8, 3, 4) = 5
                P(7, 3, 4) = 1

                P(7, 0, 4) = 4
                P(5, 0, 4) = 3
                P(5, 1, 4) = 4
                P(3, 1, 4) = 1
            ' Levels -1, 25 and 39 share the Sity3 map, the first two AirStart arguments (1, 1),
            ' the 333 at P(8, 6, 2) and identical Tank.StParametrs arguments. Only AirStart's
            ' third argument and the other placements differ.
            Case -1 'Тренировка

                Towns.Sity3()
                Tank.StParametrs(10, 7, 3, 78, 1)
                P(10, 0, 3) = 9999
                AirStart(1, 1, 27)
                ' The 333 goes into layer 2 right after AirStart, so it replaces anything AirStart
                ' left in that cell and layer.
                P(8, 6, 2) = 333

                P(6, 2, 5) = 122
                P(5, 2, 3) = 16
                P(4, 0, 3) = 15
                P(10, 6, 4) = 4

                P(5, 6, 4) = 1
                P(5, 5, 4) = 5
                P(5, 4, 4) = 5
                P(5, 3, 4) = 4

                P(3, 3, 4) = 1
                P(3, 2, 4) = 2
                P(4, 2, 4) = 5
                P(2, 2, 4) = 3

                P(2, 6, 4) = 2
                P(11, 6, 4) = 1
                P(11, 5, 4) = 4
                P(10, 5, 4) = 1


            ' Level 0 and level 33 share the Sity0 map, AirStart's first two arguments (6, 1), the
            ' Tank.StParametrs arguments and the 9999 at (11, 4). They differ in AirStart's third
            ' argument and their other placements.
            Case 0
                Towns.Sity0()
                AirStart(6, 1, 18)
                P(10, 2, 3) = 15
                P(11, 1, 3) = 16

                ' This 0 replaces whatever Towns.Sity0 or AirStart left in this cell and layer, so
                ' it has to stay after those calls.
                P(1, 3, 3) = 0
                P(1, 4, 4) = 2

                Tank.StParametrs(1, 7, 3, 78, 1)
                P(11, 4, 3) = 9999

        End Select
    End Sub

    ''' <summary>
    ''' Levels 1–24, built with no season flag set. Levels 1–6 pass 0 as the third argument of
    ''' Tank.StParametrs. Every later level, and every training level, passes 3.
    ''' </summary>
    Sub Levels1()
        Select Case LT
            ' Levels 1–24 come in consecutive threes on one map: 1–3 Town1, 4–6 Town2, 7–9 Town3,
            ' 10–12 Town0, 13–15 Sity1, 16–18 Sity9, 19–21 Town5 and 22–24 Sity19.
            Case 1 'Коробочка.
                TownNew.Town1()
                P(9, 2, 4) = 3
                Tank.StParametrs(11, 2, 0, 78, 4)
                P(9, 7, 3) = 9999
            Case 2 'Заборчик.
                TownNew.Town1()
                P(9, 3, 3) = 21
                P(10, 4, 4) = 1
                P(10, 2, 4) = 4
                P(9, 4, 4) = 2

                ' Within each three-level group of levels 1–24, every level after the first passes
                ' the previous level's 9999 cell as the first two arguments of Tank.StParametrs.
                ' Here (9, 7) is where level 1 writes 9999, and level 3 then uses (9, 0) from this
                ' level.
                Tank.StParametrs(9, 7, 0, 78, 1)
                P(9, 0, 3) = 9999
            Case 3 'Контрольный
                TownNew.Town1()
                P(1, 5, 3) = 11
                P(9, 2, 4) = 4
                P(2, 2, 4) = 3

                Tank.StParametrs(9, 0, 0, 78, 3)
                P(0, 5, 3) = 9999
            Case 4
                TownNew.Town2()
                P(2, 2, 3) = 10
                Tank.StParametrs(10, 7, 0, 78, 1)
                P(2, 0, 3) = 9999
                P(10, 4, 4) = 4
            Case 5
                TownNew.Town2()
                P(2, 3, 3) = 21
                Tank.StParametrs(2, 0, 0, 78, 3)
                P(3, 1, 3) = 12
                P(0, 4, 3) = 10
                P(0, 6, 4) = 2
                P(2, 7, 3) = 9999

            Case 6
                TownNew.Town2()
                Tank.StParametrs(2, 7, 0, 78, 1)
                P(2, 5, 3) = 15
                P(10, 3, 5) = 103
                P(2, 3, 4) = 2
                P(3, 3, 4) = 5
                P(4, 3, 4) = 5
                P(5, 3, 4) = 3
                P(11, 4, 3) = 9999

            Case 7
                TownNew.Town3()
                P(5, 5, 3) = 11
                P(6, 7, 4) = 4
                ' Levels 7, 8 and 9 are the only regular levels whose fourth Tank.StParametrs
                ' argument is not 78: 15 here, then 18 in both following levels.
                Tank.StParametrs(11, 5, 3, 15, 4)
                P(1, 0, 3) = 9999

            Case 8
                TownNew.Town3()
                Tank.StParametrs(1, 0, 3, 18, 3)
                P(11, 4, 3) = 20
                P(10, 5, 5) = 101
                ' Mines is called after the 20 and the layer-5 value and before the 9999 write.
                ' The 9999 at (10, 0) therefore stands even if Mines writes layer 3 of that cell.
                Mines(2, 1, 2, 3, 1)
                P(10, 0, 3) = 9999
            Case 9
                TownNew.Town3()
                Tank.StParametrs(10, 0, 3, 18, 3)
                P(4, 7, 3) = 20
                P(9, 1, 3) = 21
                P(9, 2, 3) = 20
                P(1, 3, 5) = 103
                P(0, 5, 3) = 9999

            Case 10
                TownNew.Town0()
                P(9, 7, 5) = 111
                P(6, 5, 3) = 17
                ' Levels 10, 11 and 12 repeat this block: the 17, the three 22 values at first
                ' index 4 and the Mines call, all on the Town0 map. Change all three together.
                P(4, 5, 3) = 22
                P(4, 6, 3) = 22
                P(4, 7, 3) = 22
                ' The Mines call follows the three 22 writes, so if it writes layer 3 in any of
                ' those cells its values are the ones that remain.
                Mines(6, 0, 2, 2, 1)
                Tank.StParametrs(0, 4, 3, 78, 2)
                P(9, 0, 3) = 9999

            Case 11
                TownNew.Town0()
                P(6, 5, 3) = 17
                P(4, 5, 3) = 22
                P(4, 6, 3) = 22
                P(4, 7, 3) = 22
                Mines(6, 0, 2, 2, 1)
                P(4, 4, 5) = 102
                Tank.StParametrs(9, 0, 3, 78, 3)
                P(11, 4, 3) = 9999
            Case 12
                TownNew.Town0()
                P(9, 1, 5) = 103
                P(6, 6, 5) = 101
                P(7, 7, 3) = 15
                P(6, 5, 3) = 17
                P(4, 5, 3) = 22
                P(4, 6, 3) = 22
                P(4, 7, 3) = 22
                Mines(6, 0, 2, 2, 1)
                Tank.StParametrs(11, 4, 3, 78, 4)
                P(0, 4, 3) = 9999

            Case 13
                Towns.Sity1()
                ' Four 22 values run along first index 6, at second indices 1 and 3–5. Index 2 is
                ' left as Sity1 made it.
                P(6, 1, 3) = 22
                P(6, 3, 3) = 22
                P(6, 4, 3) = 22
                P(6, 5, 3) = 22

                P(11, 1, 5) = 124
                P(3, 3, 3) = 11
                P(9, 6, 3) = 17

                P(6, 7, 4) = 5
                P(3, 5, 4) = 3
                P(3, 7, 4) = 2
                P(11, 7, 4) = 1

                Tank.StParametrs(0, 5, 3, 78, 2)
                P(3, 0, 3) = 9999
            Case 14
                Towns.Sity1()
                ' Levels 13, 14 and 15 all write 17 at P(9, 6, 3) on the Sity1 map. Levels 13 and
                ' 14 also share the 11 at P(3, 3, 3), while level 15 writes 10 in that cell.
                P(9, 6, 3) = 17
                P(3, 3, 3) = 11
                P(5, 1, 3) = 10
                P(5, 0, 3) = 10
                Tank.StParametrs(3, 0, 3, 78, 3)
                P(0, 5, 3) = 9999
            Case 15
                Towns.Sity1()
                P(6, 4, 3) = 20
                P(7, 4, 3) = 21
                P(7, 1, 5) = 113
                P(3, 3, 3) = 10
                P(9, 6, 3) = 17
                Tank.StParametrs(0, 5, 3, 78, 2)
                P(11, 7, 3) = 9999
            Case 16
                Towns.Sity9()
                P(5, 7, 5) = 101
                ' Levels 16–18 each place 17 at P(8, 1, 3) on Sity9 before any other placement.
                P(8, 1, 3) = 17
                Tank.StParametrs(11, 4, 3, 78, 4)
                P(0, 2, 3) = 9999
            Case 17
                Towns.Sity9()
                P(8, 1, 3) = 17
                P(5, 7, 3) = 15
                P(10, 2, 5) = 104
                Tank.StParametrs(0, 2, 3, 78, 2)
                P(9, 0, 3) = 9999
            Case 18
                Towns.Sity9()
                P(8, 1, 3) = 17
                P(9, 3, 3) = 20
                P(5, 4, 5) = 102
                Tank.StParametrs(9, 0, 3, 78, 3)
                P(11, 4, 3) = 9999
            Case 19
                ' Levels 19, 20 and 21 share the 17 at P(9, 6, 3) on Town5. Each places a single
                ' 333 in layer 2: at (7, 1) in levels 19 and 21, at (5, 1) in level 20.
                TownNew.Town5()
                P(0, 4, 3) = 20
                P(2, 4, 3) = 21

                P(9, 6, 3) = 17

                P(4, 3, 5) = 113
                P(7, 1, 2) = 333

                P(2, 6, 4) = 2
                P(10, 6, 4) = 1
                P(10, 1, 4) = 4

                Tank.StParametrs(2, 7, 3, 78, 1)
                P(2, 0, 3) = 9999
            Case 20
                TownNew.Town5()
                P(9, 6, 3) = 17
                P(3, 7, 5) = 111
                P(8, 5, 5) = 124
                P(5, 1, 2) = 333
                Tank.StParametrs(2, 0, 3, 78, 3)
                P(11, 6, 3) = 9999
            Case 21
                TownNew.Town5()
                P(9, 6, 3) = 17

                P(7, 1, 2) = 333

                Mines(4, 4, 1, 1, 2)

                P(0, 3, 3) = 20
                P(2, 4, 5) = 123

                Tank.StParametrs(11, 6, 3, 78, 4)
                P(0, 4, 3) = 9999

            Case 22
                ' Apart from the tank and the 9999 cell, levels 22–24 write only layer-5 values,
                ' two per level. Layers 2–4 keep what Sity19 left.
                Towns.Sity19()
                P(4, 2, 5) = 111
                P(11, 4, 5) = 114
                Tank.StParametrs(0, 1, 3, 78, 2)
                P(10, 0, 3) = 9999
            Case 23
                Towns.Sity19()
                P(6, 5, 5) = 112
                P(1, 7, 5) = 111
                Tank.StParametrs(10, 0, 3, 78, 3)
                P(0, 7, 3) = 9999
            Case 24
                Towns.Sity19()
                P(11, 5, 5) = 114
                P(6, 1, 5) = 114
                Tank.StParametrs(0, 7, 3, 78, 1)
                P(10, 0, 3) = 9999
        End Select
    End Sub
    ''' <summary>
    ''' Levels 25–48, built while Osen is True, as set by Levels.
    ''' </summary>
    Sub Levels2()
        Select Case LT
            Case 25
                Towns.Sity3()
                AirStart(1, 1, 45)
                P(8, 6, 2) = 333

                ' These 0 values replace what Towns.Sity3 and AirStart placed in these cells, so
                ' they must come after those two calls.
                P(3, 6, 3) = 0
                P(0, 5, 3) = 0

                P(0, 3, 5) = 102
                P(5, 3, 5) = 103

                Tank.StParametrs(10, 7, 3, 78, 1)
                P(4, 0, 3) = 9999

            Case 26
                ' Levels 26 and 27 share Sity20 and the 333 at P(1, 4, 2). Level 27's tank takes
                ' (11, 1), the cell where level 26 writes 9999.
                Towns.Sity20()
                P(7, 7, 5) = 111
                P(11, 3, 5) = 124
                P(1, 4, 2) = 333
                Tank.StParametrs(0, 1, 3, 78, 2)
                P(11, 1, 3) = 9999
            Case 27
                Towns.Sity20()
                P(1, 4, 2) = 333
                P(5, 4, 5) = 111
                P(7, 3, 5) = 112
                P(7, 7, 3) = 11
                Tank.StParametrs(11, 1, 3, 78, 4)
                P(5, 7, 3) = 9999
            Case 28
                Towns.Sity26()
                P(9, 6, 2) = 333
                P(1, 3, 5) = 111
                Tank.StParametrs(11, 7, 3, 78, 1)
                P(0, 1, 3) = 9999

            Case 29
                ' Levels 29 and 30 share Sity10 and the 333 at P(6, 6, 2), but their tank and 9999
                ' cells are unrelated.
                Towns.Sity10()
                P(6, 6, 2) = 333
                P(2, 3, 5) = 102
                P(1, 1, 5) = 112
                P(7, 3, 3) = 10
                P(0, 2, 3) = 16
                Tank.StParametrs(11, 4, 3, 78, 4)
                P(11, 0, 3) = 9999
            Case 30
                Towns.Sity10()

                P(6, 6, 2) = 333

                P(1, 5, 5) = 112

                ' A run of 20, 21, 20 across first indices 1–3 at second index 4, the same
                ' alternating pattern of 20 and 21 that other levels lay in rows.
                P(1, 4, 3) = 20
                P(2, 4, 3) = 21
                P(3, 4, 3) = 20


                Tank.StParametrs(11, 3, 3, 78, 4)
                P(1, 7, 3) = 9999

            Case 31
                ' Levels 31 and 32 share Sity40 and the 17 at P(8, 4, 3). Level 32's tank takes
                ' level 31's 9999 cell (7, 0). Level 82 reuses this map with the same tank
                ' arguments and 9999 cell as level 31.
                Towns.Sity40()
                P(4, 4, 5) = 122
                P(0, 0, 5) = 102
                P(0, 1, 3) = 10
                P(8, 4, 3) = 17
                Tank.StParametrs(7, 7, 3, 78, 1)
                P(7, 0, 3) = 9999
            Case 32
                Towns.Sity40()
                P(7, 6, 3) = 20
                P(8, 4, 3) = 17
                P(4, 2, 5) = 123
                P(2, 4, 5) = 112

                Tank.StParametrs(7, 0, 3, 78, 3)
                P(0, 4, 3) = 9999


            Case 33 ' обучение
                ' Built on the same base as level 0. It adds a layer-3 zero at (0, 0) right after
                ' the map call and uses 25 instead of 18 as AirStart's third argument.
                Towns.Sity0()
                P(0, 0, 3) = 0
                P(5, 2, 5) = 114
                P(8, 6, 5) = 121

                P(9, 2, 3) = 15
                P(3, 4, 3) = 11
                P(5, 4, 3) = 12
                ' AirStart runs here after the layer-3 and layer-5 writes, so if it touches any of
                ' those cells its values win. Level 25 takes the opposite order, writing its
                ' zeroes after AirStart.
                AirStart(6, 1, 25)

                Tank.StParametrs(1, 7, 3, 78, 1)
                P(11, 4, 3) = 9999

            Case 34
                ' Levels 34–36 share Sity15. Level 35's tank takes level 34's 9999 cell (0, 2),
                ' and level 36's takes level 35's (11, 0).
                Towns.Sity15()

                P(5, 0, 5) = 113
                P(2, 1, 5) = 112

                Tank.StParametrs(11, 4, 3, 78, 4)
                P(0, 2, 3) = 9999

            Case 35
                Towns.Sity15()

                P(7, 5, 5) = 121
                P(5, 3, 5) = 123
                P(10, 4, 5) = 124


                P(9, 2, 3) = 15

                Tank.StParametrs(0, 2, 3, 78, 2)
                P(11, 0, 3) = 9999

            Case 36
                Towns.Sity15()
                P(4, 5, 5) = 122
                P(5, 6, 5) = 122
                P(7, 5, 5) = 111

                Tank.StParametrs(11, 0, 3, 78, 3)
                P(5, 7, 3) = 9999

            Case 37
                ' Levels 37 and 38 share Sity50 and the 17 at P(4, 4, 3). Level 38's tank takes
                ' (8, 7), the 9999 cell of level 37.
                Towns.Sity50()
                P(4, 4, 3) = 17
                P(5, 7, 3) = 12

                P(6, 6, 5) = 121
                P(8, 5, 5) = 114

                Tank.StParametrs(1, 7, 3, 78, 1)
                P(8, 7, 3) = 9999

            Case 38
                Towns.Sity50()
                P(4, 4, 3) = 17
                P(9, 1, 3) = 10

                P(4, 5, 5) = 113
                P(6, 0, 5) = 103

                Tank.StParametrs(8, 7, 3, 78, 4)
                P(11, 1, 3) = 9999
            Case 39
                Towns.Sity3()
                ' This 15 is in a different cell from the zeroes below and is written before them,
                ' so they do not affect it.
                P(4, 0, 3) = 15
                ' These 0 values only take effect because they follow Towns.Sity3. Moving them
                ' above it would let the map write over them.
                P(11, 2, 3) = 0
                P(6, 4, 3) = 0
                P(0, 5, 3) = 0

                ' AirStart comes after the three zeroes, so if it writes layer 3 in those cells it
                ' sets them again. Level 25 places its zeroes after AirStart instead.
                AirStart(1, 1, 36)
                P(8, 6, 2) = 333

                P(6, 2, 5) = 112
                P(0, 3, 5) = 112


                ' Three layer-2 100 values along second index 2, at first indices 3–5. The value
                ' 100 also appears in layer 2 in levels 73, 80 and 83.
                P(5, 2, 2) = 100
                P(4, 2, 2) = 100
                P(3, 2, 2) = 100
                ' Layers are separate slots of one cell: this 16 sits alongside the 100 written to
                ' P(3, 2, 2) just above.
                P(3, 2, 3) = 16

                Tank.StParametrs(10, 7, 3, 78, 1)
                P(10, 0, 3) = 9999

            Case 40
                ' Levels 40 and 41 share Sity59, which level 94 also uses. Level 41's tank takes
                ' (11, 1), level 40's 9999 cell.
                Towns.Sity59()
                P(4, 2, 2) = 333
                P(1, 5, 3) = 10
                P(6, 6, 5) = 121
                P(7, 2, 5) = 121
                Tank.StParametrs(1, 0, 3, 78, 3)
                P(11, 1, 3) = 9999
            Case 41
                Towns.Sity59()
                P(4, 5, 2) = 333
                P(1, 5, 3) = 10
                P(1, 3, 3) = 10
                P(3, 6, 3) = 22
                P(3, 7, 3) = 22
                P(6, 6, 5) = 111
                P(5, 1, 5) = 113

                Tank.StParametrs(11, 1, 3, 78, 4)
                P(1, 7, 3) = 9999

            Case 42
                ' Levels 42 and 43 share Sity30, also used by level 69. Level 43's tank takes (1,
                ' 7), level 42's 9999 cell.
                Towns.Sity30()
                P(4, 5, 3) = 16
                P(10, 0, 3) = 16
                P(11, 0, 3) = 15

                P(4, 6, 5) = 104
                P(6, 6, 5) = 101
                P(8, 4, 5) = 114

                Tank.StParametrs(11, 7, 3, 78, 4)
                P(1, 7, 3) = 9999
            Case 43
                Towns.Sity30()
                P(10, 7, 5) = 121
                P(6, 1, 5) = 124
                P(5, 2, 5) = 124

                Tank.StParametrs(1, 7, 3, 78, 1)
                P(11, 1, 3) = 9999
            Case 44
                ' Levels 44 and 45 share Sity31, as do levels 67 and 91. Level 45's tank takes (1,
                ' 0), level 44's 9999 cell.
                Towns.Sity31()
                P(8, 0, 5) = 113
                P(4, 1, 5) = 124
                P(10, 2, 5) = 104


                P(1, 4, 3) = 10
                P(9, 3, 3) = 16
                P(9, 4, 3) = 15
                Tank.StParametrs(1, 7, 3, 78, 1)
                P(1, 0, 3) = 9999


            Case 45
                Towns.Sity31()
                ' Layer-3 values at second index 3: 20, 21, 20, 20 across first indices 4–7, then
                ' a 17 at index 9, with index 8 left to the map.
                P(4, 3, 3) = 20
                P(5, 3, 3) = 21
                P(6, 3, 3) = 20
                P(7, 3, 3) = 20
                P(9, 3, 3) = 17


                P(10, 2, 5) = 114
                P(7, 5, 5) = 114

                Tank.StParametrs(1, 0, 3, 78, 3)
                P(11, 6, 3) = 9999

            Case 46
                Towns.Sity37()

                ' Six layer-3 values at second index 2 are written in pairs. First indices 1, 2
                ' and 4 get 11; 0, 3 and 5 get 12.
                P(1, 2, 3) = 11
                P(0, 2, 3) = 12

                P(2, 2, 3) = 11
                P(3, 2, 3) = 12

                P(4, 2, 3) = 11
                P(5, 2, 3) = 12


                P(6, 6, 5) = 121


                Tank.StParametrs(0, 6, 3, 78, 2)
                P(11, 6, 3) = 9999
            Case 47
                Towns.Sity38()
                P(8, 5, 5) = 103
                P(2, 2, 5) = 113
                P(1, 6, 3) = 17
                Tank.StParametrs(11, 6, 3, 78, 4)
                P(11, 1, 3) = 9999
            Case 48
                Towns.Sity39()
                P(3, 3, 5) = 113
                P(11, 6, 5) = 124
                P(0, 0, 5) = 103
                Tank.StParametrs(9, 0, 3, 78, 3)
                P(0, 1, 3) = 9999
        End Select
    End Sub
    ''' <summary>
    ''' Levels 49–72, built while Zima is True, as set by Levels.
    ''' </summary>
    Sub Levels3()
        Select Case LT
            Case 49
                ' Levels 49 and 50 share Sity21, AirStart(5, 5, 23), DorogaG(0, 1, 12), DorogaV(1,
                ' 1, 7) and the 0 at P(5, 0, 3). Level 50's tank sits at (1, 7), the 9999 cell of
                ' level 49.
                Towns.Sity21()
                Tank.StParametrs(0, 1, 3, 78, 2)
                P(1, 7, 3) = 9999
                AirStart(5, 5, 23)
                DorogaG(0, 1, 12)
                DorogaV(1, 1, 7)

                ' This 0 comes after AirStart, DorogaG and DorogaV, so it stands even if one of
                ' them placed a layer-3 value at (5, 0).
                P(5, 0, 3) = 0

                P(2, 7, 5) = 111
                P(4, 4, 5) = 112
                ' This layer-3 run along second index 2 writes first indices 1, 3–9 and 11.
                ' Indices 2 and 10 are not written here. Level 50 writes index 10 as well.
                P(11, 2, 3) = 20
                P(9, 2, 3) = 20
                P(8, 2, 3) = 21
                P(7, 2, 3) = 20
                P(6, 2, 3) = 21
                P(5, 2, 3) = 20
                P(4, 2, 3) = 21
                P(3, 2, 3) = 20
                P(1, 2, 3) = 21

                ' Level 49 puts 11 in this cell and level 50 puts 16 in the same place.
                P(2, 3, 3) = 11

                P(7, 6, 3) = 15
                P(9, 6, 3) = 17
            Case 50
                Towns.Sity21()
                Tank.StParametrs(1, 7, 3, 78, 1)
                P(11, 1, 3) = 9999
                AirStart(5, 5, 23)
                DorogaG(0, 1, 12)
                DorogaV(1, 1, 7)

                P(5, 0, 3) = 0

                P(6, 7, 5) = 111
                P(8, 1, 5) = 114
                ' The same run as in level 49 plus index 10. Index 2 is still not written.
                P(11, 2, 3) = 20
                P(10, 2, 3) = 21
                P(9, 2, 3) = 20
                P(8, 2, 3) = 21
                P(7, 2, 3) = 20
                P(6, 2, 3) = 21
                P(5, 2, 3) = 20
                P(4, 2, 3) = 21
                P(3, 2, 3) = 20
                P(1, 2, 3) = 21

                P(2, 3, 3) = 16

                P(7, 6, 3) = 15
                P(9, 6, 3) = 17

            Case 51
                ' Levels 51–53 share Town6. Level 52's tank takes level 51's 9999 cell (0, 6), and
                ' level 53's takes level 52's (5, 7).
                TownNew.Town6()
                Tank.StParametrs(11, 2, 3, 78, 4)
                P(0, 6, 3) = 9999

                P(5, 1, 5) = 113
                P(5, 4, 5) = 112

                ' Three 22 values along first index 6 at second indices 0–2, the same shape as the
                ' three 22 values levels 10–12 write along first index 4.
                P(6, 0, 3) = 22
                P(6, 1, 3) = 22
                P(6, 2, 3) = 22
            Case 52
                TownNew.Town6()
                Tank.StParametrs(0, 6, 3, 78, 2)
                P(5, 7, 3) = 9999

                P(6, 4, 3) = 16

                P(5, 0, 5) = 113
                P(8, 2, 5) = 114
                P(3, 6, 3) = 11

            Case 53
                TownNew.Town6()
                Tank.StParametrs(5, 7, 3, 78, 1)
                P(5, 0, 3) = 9999

                P(1, 2, 3) = 20
                P(1, 1, 5) = 122
                P(5, 5, 3) = 11
                P(5, 1, 3) = 12
                P(4, 6, 3) = 10
            Case 54
                ' Levels 54 and 55 share Town7 and the 11 at P(9, 3, 3). Level 55's tank takes (9,
                ' 7), level 54's 9999 cell.
                TownNew.Town7()
                Tank.StParametrs(1, 0, 3, 78, 3)
                P(9, 7, 3) = 9999
                P(9, 3, 3) = 11
                P(9, 1, 5) = 123
                P(7, 7, 5) = 114
            Case 55
                TownNew.Town7()
                Tank.StParametrs(9, 7, 3, 78, 1)
                P(0, 6, 3) = 9999

                P(9, 3, 3) = 11
                P(5, 1, 5) = 114
                P(7, 5, 5) = 114
            Case 56
                ' Levels 56–58 share Town8. Levels 56 and 57 both write 104 at P(11, 3, 5), and
                ' level 58 writes its 9999 into layer 3 of that same cell. Each tank takes the
                ' previous level's 9999 cell.
                TownNew.Town8()
                Tank.StParametrs(1, 7, 3, 78, 1)
                P(6, 7, 3) = 9999
                P(11, 3, 5) = 104

                P(6, 0, 5) = 103

            Case 57
                TownNew.Town8()
                Tank.StParametrs(6, 7, 3, 78, 1)
                P(6, 0, 3) = 9999

                P(1, 1, 5) = 122
                P(11, 3, 5) = 104

                P(8, 2, 3) = 20
                P(9, 2, 3) = 21
                P(10, 2, 3) = 20
                P(11, 2, 3) = 21

            Case 58
                TownNew.Town8()
                Tank.StParametrs(6, 0, 3, 78, 3)
                P(11, 3, 3) = 9999

                ' Levels 57 and 58 share this row of 20 and 21 values at second index 2, first
                ' indices 8–11, on the Town8 map.
                P(8, 2, 3) = 20
                P(9, 2, 3) = 21
                P(10, 2, 3) = 20
                P(11, 2, 3) = 21

                P(10, 1, 5) = 123
                P(1, 6, 5) = 101
            Case 59 '46 mapa
                ' Level 81 also builds on Sity46 and calls AirStart with the same first two
                ' arguments (1, 6); only the third differs, 23 here and 27 there.
                Towns.Sity46()
                Tank.StParametrs(6, 0, 3, 78, 3)
                P(11, 6, 3) = 9999

                AirStart(1, 6, 23)


                P(9, 6, 5) = 104
                P(1, 3, 5) = 122

                P(9, 3, 3) = 16

                P(4, 4, 3) = 15
                P(4, 5, 3) = 17
            Case 60
                ' Six layer-3 12 values, five of them clustered at first indices 8 and 10, with
                ' second indices 4–7.
                Towns.Sity42()

                Tank.StParametrs(0, 0, 3, 78, 3)
                P(4, 7, 3) = 9999

                P(4, 5, 5) = 122
                P(6, 6, 5) = 121
                P(7, 7, 5) = 121

                P(1, 5, 3) = 12

                P(8, 7, 3) = 12
                P(8, 4, 3) = 12
                P(10, 4, 3) = 12
                P(10, 5, 3) = 12
                P(10, 6, 3) = 12
            Case 61
                Towns.Sity35()

                ' Levels 61 and 62 share this whole block, from here through the Les calls and the
                ' layer-3 value 17. Only the tank, the 9999 cell and the layer-5 values differ, so
                ' keep both copies in step when changing one.
                P(11, 3, 1) = 1000
                P(6, 5, 5) = 0
                P(9, 1, 5) = 0
                P(11, 1, 5) = 0
                P(3, 2, 5) = 0
                P(8, 2, 3) = 0
                P(9, 4, 3) = 0
                P(4, 7, 3) = 0
                P(4, 5, 3) = 0

                P(9, 5, 3) = 0
                P(10, 5, 3) = 0
                P(11, 5, 3) = 0

                P(10, 7, 3) = 0

                ' In this level, layer 2 receives only the values 0 and 1.
                P(10, 4, 2) = 1
                P(9, 4, 2) = 1
                P(9, 5, 2) = 0
                P(7, 5, 2) = 1
                P(7, 4, 2) = 1
                P(6, 4, 2) = 1
                P(11, 7, 2) = 0
                P(10, 7, 2) = 0
                P(5, 5, 2) = 1
                P(6, 5, 2) = 0

                ' The Les calls come after every layer-2 and layer-3 write above. If they write
                ' those layers in any of these cells, their values replace the ones set here.
                Les(9, 5, 1, 1)
                Les(6, 5, 1, 1)

                Les(11, 4, 1, 2)

                ' Written after the Les calls, so this value stands even if they touch this cell.
                ' It replaces the 0 written to P(10, 5, 3) above.
                P(10, 5, 3) = 17

                ' The tank, the 9999 and the layer-5 values come after the Les calls, so Les
                ' cannot replace them.
                Tank.StParametrs(9, 7, 3, 78, 1)
                P(0, 6, 3) = 9999
                P(6, 6, 5) = 124

                P(4, 1, 5) = 123

                ' Replaces the 0 written to this cell and layer earlier in this Case. The last
                ' write wins, so P(3, 2, 5) ends as 123.
                P(3, 2, 5) = 123
            Case 62
                Towns.Sity35()

                P(11, 3, 1) = 1000
                P(6, 5, 5) = 0
                P(9, 1, 5) = 0
                P(11, 1, 5) = 0
                P(3, 2, 5) = 0
                P(8, 2, 3) = 0
                P(9, 4, 3) = 0
                P(4, 7, 3) = 0
                P(4, 5, 3) = 0

                P(9, 5, 3) = 0
                P(10, 5, 3) = 0
                P(11, 5, 3) = 0

                P(10, 7, 3) = 0

                P(10, 4, 2) = 1
                P(9, 4, 2) = 1
                P(9, 5, 2) = 0
                P(7, 5, 2) = 1
                P(7, 4, 2) = 1
                P(6, 4, 2) = 1
                P(11, 7, 2) = 0
                P(10, 7, 2) = 0
                P(5, 5, 2) = 1
                P(6, 5, 2) = 0

                Les(9, 5, 1, 1)
                Les(6, 5, 1, 1)

                Les(11, 4, 1, 2)

                P(10, 5, 3) = 17

                Tank.StParametrs(0, 6, 3, 78, 2)
                P(11, 6, 3) = 9999

                ' In this level the earlier 0 in P(3, 2, 5) is kept. Only P(3, 0, 5) and P(8, 1,
                ' 5) get new layer-5 values.
                P(3, 0, 5) = 103
                P(8, 1, 5) = 113

            Case 63
                ' Sity48 is used only by this level.
                Towns.Sity48()
                Tank.StParametrs(0, 0, 3, 78, 3)
                P(11, 0, 3) = 9999

                P(7, 6, 5) = 121
                P(11, 2, 3) = 15
                ' The layer-2 0 at (8, 7) is written just before Zemly is called with the same
                ' first two arguments (8, 7).
                P(8, 7, 2) = 0
                Zemly(8, 7, 4, 1)
            Case 64
                Towns.Sity32()
                P(7, 2, 3) = 17
                P(6, 2, 2) = 1
                P(2, 4, 2) = 1
                P(1, 2, 2) = 1
                Tank.StParametrs(2, 0, 3, 78, 3)
                P(11, 3, 3) = 9999
                ' Three layer-3 zeroes written after the tank and 9999, none of them in the 9999
                ' cell (11, 3).
                P(8, 4, 3) = 0
                P(9, 7, 3) = 0
                P(11, 0, 3) = 0
                ' Both Les calls follow the zeroes and precede the three 10 values. P(3, 1, 3) =
                ' 10 below therefore stands even if Les writes layer 3 at (3, 1).
                Les(3, 2, 3, 1)
                Les(3, 4, 1, 1)
                P(4, 0, 3) = 10
                P(5, 1, 3) = 10
                P(3, 1, 3) = 10
                P(0, 3, 5) = 102
                P(4, 4, 5) = 121
            Case 65
                Towns.Sity43()
                ' Les and Zemly run before every P write of this level, so all the later writes
                ' replace whatever they put in those cells and layers.
                Les(8, 3, 4, 1)
                Zemly(8, 0, 4, 3)
                Tank.StParametrs(7, 7, 3, 78, 1)
                P(0, 3, 3) = 9999
                P(3, 4, 2) = 0
                P(8, 3, 2) = 0
                P(9, 5, 2) = 0
                P(8, 5, 2) = 1
                P(8, 4, 3) = 17
                P(6, 5, 5) = 112
                P(2, 3, 5) = 122
                P(4, 2, 5) = 102
                P(0, 4, 3) = 21
                P(1, 4, 3) = 20
                P(2, 4, 3) = 21
                P(3, 4, 3) = 20
            Case 66
                Towns.Sity43()
                ' Levels 65 and 66 share this Les and Zemly pair, the four layer-2 writes, the 17
                ' at P(8, 4, 3) and the row of 20 and 21 values at second index 4.
                Les(8, 3, 4, 1)
                Zemly(8, 0, 4, 3)

                Tank.StParametrs(0, 3, 3, 78, 2)
                P(7, 0, 3) = 9999

                P(3, 4, 2) = 0
                P(8, 3, 2) = 0
                P(9, 5, 2) = 0
                P(8, 5, 2) = 1
                P(8, 4, 3) = 17

                P(3, 6, 5) = 111
                P(7, 4, 5) = 104
                P(11, 1, 5) = 124
                P(8, 6, 3) = 16

                P(8, 7, 3) = 15
                P(0, 4, 3) = 21
                P(1, 4, 3) = 20
                P(2, 4, 3) = 21
                P(3, 4, 3) = 20

            Case 67
                Towns.Sity31()
                Tank.StParametrs(11, 2, 3, 78, 4)
                P(11, 6, 3) = 9999
                AirStart(4, 4, 18)
                P(1, 6, 5) = 122
                P(3, 1, 5) = 123

                P(6, 5, 5) = 113
                ' The layer-3 value 51 appears only in levels 67, 73 and 78.
                P(11, 4, 3) = 51
                ' Beton is called with (10, 3), and the 15 on the next line is written to layer 3
                ' of that same cell, so the 15 stands whatever Beton left there.
                Beton(10, 3, 2, 2, False)
                P(10, 3, 3) = 15
                P(9, 3, 3) = 16
                P(8, 3, 3) = 16
                P(9, 4, 3) = 15
                P(2, 1, 3) = 16
            Case 68
                Towns.Sity50()
                Tank.StParametrs(1, 7, 3, 78, 1)
                P(11, 1, 3) = 9999
                P(4, 4, 5) = 113
                P(3, 4, 5) = 114
                P(4, 3, 5) = 112
                P(8, 6, 5) = 121

                P(7, 5, 3) = 15
                P(7, 7, 3) = 16
                P(5, 2, 3) = 12
                P(3, 2, 3) = 16


            Case 69
                ' Level 69's tank passes (0, 1) and its 9999 sits at (11, 1). The layer-3 zeroes
                ' at (1, 0) and (3, 5) replace what Sity30 placed there.
                Towns.Sity30()
                Tank.StParametrs(0, 1, 3, 78, 2)
                P(11, 1, 3) = 9999
                P(1, 0, 3) = 0
                P(3, 5, 3) = 0
                P(11, 2, 2) = 1
                P(11, 0, 3) = 17
                ' Les is called after the 17 at (11, 0) and before the layer-2 1 at (0, 1), so
                ' that 1 stands even if Les writes that cell.
                Les(9, 0, 1, 1)
                P(0, 1, 2) = 1

                P(6, 5, 5) = 121
                P(10, 7, 5) = 111
                P(10, 0, 5) = 113


                P(8, 2, 5) = 111
                P(6, 7, 3) = 15
            Case 70
                Towns.Sity38()
                P(0, 6, 2) = 1
                P(11, 0, 2) = 1

                Tank.StParametrs(11, 1, 3, 78, 4)
                P(1, 0, 3) = 9999
                P(7, 2, 3) = 17

                P(1, 6, 5) = 102
                P(6, 4, 5) = 111

            Case 71
                Towns.Sity38()
                ' Levels 70 and 71 share the map, these two layer-2 values and the 17 at P(7, 2,
                ' 3). They differ only in the tank, the 9999 cell and layer 5.
                P(0, 6, 2) = 1
                P(11, 0, 2) = 1

                Tank.StParametrs(1, 0, 3, 78, 3)
                P(1, 7, 3) = 9999
                P(7, 2, 3) = 17

                P(4, 5, 5) = 124
                P(10, 7, 5) = 124
            Case 72
                ' Both Les calls come after the 9999 at (11, 0), unlike level 93, which writes its
                ' 9999 after its Les calls.
                Towns.Sity51()
                Tank.StParametrs(6, 7, 3, 78, 1)
                P(11, 0, 3) = 9999
                Les(5, 3, 3, 1)
                Les(9, 3, 3, 1)
                P(10, 6, 3) = 15
                P(9, 6, 3) = 16

                P(1, 1, 3) = 16
                P(6, 0, 3) = 15

                P(3, 0, 5) = 113
        End Select
    End Sub
    ''' <summary>
    ''' Levels 73–96. Neither season flag is set for these.
    ''' </summary>
    Sub Levels4()
        Select Case LT
            Case 73
                Towns.Sity41()

                Tank.StParametrs(1, 7, 3, 78, 1)
                P(6, 7, 3) = 9999
                P(4, 6, 3) = 0
                P(2, 2, 3) = 0
                P(2, 3, 3) = 0
                P(5, 3, 3) = 0
                P(7, 0, 3) = 0

                ' These two layer-3 values sit at first indices 1 and 8, outside the first-index-0
                ' cells the loop below clears, so they survive it.
                P(1, 0, 3) = 15
                P(8, 0, 3) = 16
                P(1, 0, 2) = 100
                P(2, 0, 2) = 100
                P(0, 0, 2) = 100
                P(8, 0, 2) = 100

                ' Zeroes layer 3 of the eight cells with first index 0 (second index 0–7),
                ' including any value Towns.Sity41 put there. The layer-2 values written above are
                ' not touched. P(0, 7, 3) is set again after this loop, so it ends as 2, not 0.
                For i = 0 To 7
                    P(0, i, 3) = 0
                Next

                P(4, 6, 5) = 112
                P(10, 1, 5) = 103
                P(6, 3, 5) = 121
                P(7, 3, 5) = 102
                ' AirStart, the 333 and the Les call at (0, 4) all come after the loop, so the
                ' loop cannot clear anything they write at first index 0.
                AirStart(5, 2, 21)
                P(10, 4, 2) = 333
                Les(0, 4, 1, 2)

                P(2, 7, 3) = 51
                ' Must stay after the loop above, which would otherwise reset this cell to 0.
                P(0, 7, 3) = 2

                Les(7, 7, 5, 1)
                ' The three Beton calls here pass True as the last argument. Levels 67 and 77 pass
                ' False.
                Beton(0, 1, 1, 3, True)
                Beton(6, 0, 2, 1, True)
                Beton(7, 3, 4, 1, True)
                ' A fifth layer-2 100 in this level, at (10, 2), written last in the Case.
                P(10, 2, 2) = 100
            Case 74
                Towns.Sity52()
                Tank.StParametrs(1, 0, 3, 78, 3)
                P(11, 5, 3) = 9999
                P(4, 2, 2) = 333

                P(8, 5, 5) = 114
                P(0, 5, 5) = 112
                P(3, 7, 5) = 111

                P(11, 3, 3) = 16


            Case 75
                Towns.Sity53()
                Tank.StParametrs(6, 7, 3, 78, 1)
                P(5, 0, 3) = 9999
                AirStart(6, 1, 35)

                P(9, 3, 3) = 20
                P(10, 3, 3) = 21
                P(7, 5, 3) = 16

                P(1, 0, 3) = 15
                P(3, 2, 3) = 16

                P(8, 3, 5) = 123
                P(0, 2, 5) = 112
                P(11, 0, 5) = 113

            Case 76
                ' Levels 76 and 93 share Sity54 and identical Tank.StParametrs arguments (11, 6,
                ' 3, 78, 4), but write their 9999 in different cells.
                Towns.Sity54()

                Tank.StParametrs(11, 6, 3, 78, 4)
                P(4, 0, 3) = 9999
                P(9, 4, 2) = 333
                P(11, 1, 5) = 124
                P(0, 1, 5) = 122
                P(5, 7, 5) = 122
                P(7, 0, 5) = 124


                P(9, 6, 3) = 15
                P(2, 6, 3) = 16

                P(10, 7, 3) = 16

            Case 77
                ' Beton is called here with False as its last argument, before all the layer-5 and
                ' layer-3 writes of this level.
                Towns.Sity22()
                Tank.StParametrs(0, 2, 3, 78, 2)
                P(11, 5, 3) = 9999
                Beton(7, 3, 2, 2, False)
                P(4, 5, 5) = 121
                P(9, 2, 5) = 123
                P(8, 5, 5) = 122

                P(11, 6, 3) = 12

                P(3, 5, 3) = 15


            Case 78
                Towns.Sity49()

                Tank.StParametrs(1, 7, 3, 78, 1)
                P(11, 0, 3) = 9999

                P(10, 1, 5) = 113
                P(11, 6, 5) = 104

                P(1, 1, 3) = 16
                P(10, 7, 3) = 17
                ' One of the three layer-3 51 writes in this file. It sits next to the 17 at (10,
                ' 7).
                P(11, 7, 3) = 51
            Case 79
                ' Level 79 places two 333 values in layer 2, at (2, 4) and (4, 6). Its 20 and 21
                ' pair sits at first indices 0–1 along second index 1.
                Towns.Sity55()

                Tank.StParametrs(9, 7, 3, 78, 1)
                P(0, 0, 3) = 9999

                P(2, 4, 2) = 333
                P(4, 6, 2) = 333

                P(2, 1, 5) = 122
                P(0, 1, 3) = 20
                P(1, 1, 3) = 21
                P(7, 2, 5) = 123
                P(6, 4, 5) = 122

                P(2, 6, 3) = 16

            Case 80
                Towns.Sity56()
                Tank.StParametrs(0, 2, 3, 78, 2)
                P(4, 7, 3) = 9999
                P(6, 3, 5) = 121
                P(7, 5, 5) = 124
                P(5, 0, 5) = 122
                P(10, 0, 5) = 123

                P(10, 3, 2) = 100
                ' Same cell as the 100 in layer 2 just above. The two layers keep separate values,
                ' so writing one leaves the other as it is.
                P(10, 3, 3) = 16
                P(10, 4, 2) = 100

                P(6, 1, 2) = 100
                ' Layer 3 of P(6, 1) is set next to the 100 in its layer 2, in the same way as
                ' cell (10, 3) above.
                P(6, 1, 3) = 15

                ' Layer-3 20 and 21 values alternate along second index 6 at first indices 0, 1, 3
                ' and 5. Indices 2 and 4 keep the map's values.
                P(0, 6, 3) = 20
                P(1, 6, 3) = 21
                P(3, 6, 3) = 20
                P(5, 6, 3) = 21

            Case 81
                ' Same map and AirStart first arguments (1, 6) as level 59. Here the 1 at P(11, 7,
                ' 2) is written before AirStart rather than after it.
                Towns.Sity46()
                Tank.StParametrs(11, 7, 3, 78, 1)
                P(6, 0, 3) = 9999
                P(11, 7, 2) = 1
                AirStart(1, 6, 27)

                ' The layer-3 value 99 is written only in levels 81 and 82.
                P(7, 2, 3) = 99
                P(8, 2, 3) = 0
                P(9, 2, 5) = 124

                P(4, 5, 3) = 15
                P(5, 4, 3) = 16
                P(7, 3, 3) = 17
                P(11, 1, 3) = 12
            Case 82
                ' Same map, Tank.StParametrs arguments and 9999 cell (7, 0) as level 31. The other
                ' placements differ.
                Towns.Sity40()
                Tank.StParametrs(7, 7, 3, 78, 1)
                P(7, 0, 3) = 9999

                P(10, 2, 3) = 99
                P(3, 2, 3) = 99
                P(11, 2, 5) = 124
                P(0, 2, 5) = 122
                P(11, 7, 3) = 0

                P(5, 5, 3) = 15
                P(9, 3, 3) = 16

            Case 83
                ' Same Sity19 map and tank arguments (0, 1, 3, 78, 2) as level 22, but here the
                ' 9999 goes to (10, 7) instead of (10, 0).
                Towns.Sity19()
                Tank.StParametrs(0, 1, 3, 78, 2)
                P(10, 7, 3) = 9999
                ' At cell (2, 7), layer 2 gets 100 and layer 3 is set to 0. Each layer keeps its
                ' own value.
                P(2, 7, 2) = 100
                P(2, 7, 3) = 0

                P(6, 7, 3) = 20
                P(7, 5, 5) = 122
                P(6, 6, 5) = 121
                P(10, 0, 5) = 123


                P(4, 1, 3) = 15
                P(5, 0, 3) = 16
                P(11, 6, 5) = 124

            Case 84
                ' Levels 84 and 86 share Sity47. Level 84 places a single 22 at (2, 6), next to
                ' its 9999 at (3, 6).
                Towns.Sity47()
                Tank.StParametrs(0, 7, 3, 78, 1)
                P(3, 6, 3) = 9999

                P(1, 5, 2) = 333
                P(2, 6, 3) = 22

                P(5, 1, 5) = 123
                P(8, 3, 5) = 122
                P(11, 1, 5) = 123
                P(6, 5, 5) = 122

                P(4, 0, 3) = 15
                P(10, 0, 3) = 16
                P(11, 5, 3) = 15
            Case 85
                ' Level 73 also builds on Sity41 and zeroes layer-3 cells of it. Here the zeroes
                ' come last in the Case, and both levels zero (5, 3) and (2, 3).
                Towns.Sity41()
                Tank.StParametrs(10, 0, 3, 78, 3)
                P(1, 7, 3) = 9999
                P(6, 4, 2) = 333

                P(5, 6, 5) = 121
                P(9, 7, 5) = 124
                P(4, 2, 5) = 121
                P(4, 3, 5) = 124

                P(7, 7, 3) = 15
                P(2, 4, 3) = 16
                P(1, 0, 3) = 16

                ' Written after every other placement of this level, so these zeroes are the final
                ' layer-3 values in these four cells.
                P(5, 3, 3) = 0
                P(5, 7, 3) = 0
                P(4, 7, 3) = 0
                P(2, 3, 3) = 0
            Case 86
                Towns.Sity47()

                Tank.StParametrs(0, 1, 3, 78, 2)
                P(0, 7, 3) = 9999

                P(3, 6, 5) = 112
                P(5, 5, 5) = 112
                P(7, 7, 5) = 111
                P(11, 0, 5) = 113

                P(7, 1, 3) = 16
                P(9, 1, 3) = 16
                P(10, 6, 3) = 15

                P(1, 1, 3) = 0
                ' The layer-3 value 54 is written only here.
                P(4, 1, 3) = 54
            Case 87
                Towns.Sity57()

                Tank.StParametrs(1, 0, 3, 78, 3)
                P(4, 0, 3) = 9999

                P(4, 6, 5) = 121
                P(8, 7, 5) = 124

                P(6, 2, 3) = 12
                P(9, 3, 3) = 12


                P(1, 7, 3) = 15
                P(3, 6, 3) = 15

                P(9, 6, 3) = 16
                P(6, 0, 3) = 16

                P(8, 6, 3) = 15
            Case 88
                Towns.Sity58()

                Tank.StParametrs(10, 7, 3, 78, 1)
                P(0, 0, 3) = 9999

                ' Les is called before the layer-5 and layer-3 writes of this level, so those
                ' writes replace whatever it put in the same cells.
                Les(9, 2, 1, 2)
                P(5, 1, 5) = 123
                P(1, 3, 5) = 122
                P(6, 0, 5) = 123

                P(0, 6, 3) = 15
                P(2, 6, 3) = 16

                P(3, 2, 5) = 122

            Case 89
                Towns.Sity11()

                Tank.StParametrs(1, 7, 3, 78, 1)
                P(1, 0, 3) = 9999

                ' The layer-2 value 201 appears only in this level, at (4, 7) and (5, 1).
                P(4, 7, 2) = 201
                P(5, 1, 2) = 201
                P(3, 4, 2) = 333

                P(10, 3, 5) = 124
                P(1, 2, 5) = 122
                P(5, 6, 5) = 121
                ' Pesok is called with (5, 6), the cell that receives 121 in layer 5 on the line
                ' just above.
                Pesok(5, 6, 5, 2)

                ' Zemly is the last call of this Case, so it follows every P write here.
                Zemly(2, 0, 3, 2)
            Case 90
                Towns.Sity37()

                Tank.StParametrs(11, 6, 3, 78, 4)
                P(0, 6, 3) = 9999
                ' AirStart runs before the layer-5 and layer-3 writes, so any of them that land on
                ' a cell it touched replace its values.
                AirStart(1, 1, 43)

                P(6, 1, 5) = 123
                P(0, 0, 5) = 123
                P(1, 2, 5) = 123
                P(3, 3, 5) = 122

                P(8, 2, 3) = 12
                P(5, 3, 3) = 15
                P(6, 7, 3) = 16
                P(1, 0, 3) = 16
                P(7, 5, 3) = 16

            Case 91
                ' Level 67 also uses Sity31 with AirStart first arguments (4, 4). Only AirStart's
                ' third argument differs: 12 here, 18 there.
                Towns.Sity31()
                Tank.StParametrs(1, 0, 3, 78, 3)
                P(11, 7, 3) = 9999
                AirStart(4, 4, 12)
                P(8, 6, 5) = 121
                P(3, 3, 5) = 122

                P(2, 4, 3) = 16

                P(11, 1, 5) = 123

            Case 92
                Towns.Sity18()
                Tank.StParametrs(0, 1, 3, 78, 2)
                P(11, 0, 3) = 9999
                P(2, 4, 5) = 121
                P(9, 1, 5) = 123

                P(5, 7, 3) = 16

            Case 93
                Towns.Sity54()
                ' Same map and Tank.StParametrs arguments as level 76.
                Tank.StParametrs(11, 6, 3, 78, 4)

                ' Layer 1 is written in this file only with 0 or 1000, as here and in levels 61
                ' and 62.
                P(2, 5, 1) = 0

                P(10, 4, 1) = 1000
                P(9, 5, 1) = 1000
                ' Cell (10, 4) now holds 1000 in layer 1 and 333 in layer 2, side by side.
                P(10, 4, 2) = 333

                ' P(2, 0, 3) is zeroed here and set to 9999 at the end of the Case. The last write
                ' decides, so it ends as 9999.
                P(3, 0, 3) = 0
                P(2, 0, 3) = 0

                AirStart(3, 0, 36)

                P(6, 1, 5) = 114
                P(2, 7, 5) = 121
                P(0, 1, 5) = 122

                P(7, 7, 3) = 16
                P(8, 6, 3) = 16
                P(1, 4, 3) = 16

                Les(11, 0, 1, 2)
                Les(0, 7, 2, 1)

                ' Written last in this Case, after AirStart and both Les calls, so none of them
                ' can replace it.
                P(2, 0, 3) = 9999
            Case 94
                Towns.Sity59()

                ' Level 94 makes no Tank.StParametrs call. Its only layer-3 writes are this 9999
                ' and the 15 and 16 below.
                P(1, 0, 3) = 9999

                P(7, 2, 5) = 124
                P(5, 6, 5) = 121
                P(3, 1, 5) = 123
                P(1, 7, 5) = 121

                P(7, 1, 3) = 15
                P(9, 1, 3) = 16

            Case 95
                Towns.Sity45()
                ' This level sets only the map, the tank and the 9999 cell. Everything else on the
                ' field comes from Towns.Sity45 and the reset in GamesNew.
                Tank.StParametrs(4, 7, 3, 78, 1)
                P(5, 0, 3) = 9999

            Case 96
                Towns.Sity44()
                Tank.StParametrs(10, 7, 3, 78, 1)
                P(1, 0, 3) = 9999

                ' Both layer 2 and layer 3 of cells (8, 0) and (9, 0) are zeroed before RekaG is
                ' called with the same starting cell (8, 0).
                P(8, 0, 2) = 0
                P(9, 0, 2) = 0
                P(8, 0, 3) = 0
                P(9, 0, 3) = 0

                ' RekaG runs after the four zeroes and before the three Les calls, so if those
                ' calls write the same cells their values come last.
                RekaG(8, 0, 4, 1)

                Les(3, 0, 4, 1)
                Les(1, 7, 2, 1)
                Les(11, 3, 1, 3)

                ' The only write of 1 into layer 3 in this file. It comes after RekaG and all
                ' three Les calls, so none of them can replace it.
                P(6, 3, 3) = 1
        End Select


    End Sub

End Module
