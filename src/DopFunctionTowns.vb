''' <summary>
''' Paints map features onto the shared grid P, whose third index selects a layer. Most helpers fill
''' a strip or rectangle starting at cell (x, y), with the first index stepping across and the
''' second stepping down, and AirStart also positions the shared Air object. Ground types go to
''' layer 0, water to layer 1, roads, runway and concrete to layer 2, and walls, forest and mines to
''' layer 3, so painting one feature leaves the other layers of those cells untouched. Nothing here
''' checks bounds, so callers must keep every touched cell inside P.
''' </summary>
Module DopFunctionTowns
    '        ///////////////////////
    '        ///// СТАРТ ВЕРТОЛЕТА
    '        ///////////////////////
    Sub AirStart(ByVal x As Integer, ByVal y As Integer, ByVal t As Single)
        If x < 1 And x > 6 Then Exit Sub
        If y < 1 And y > 6 Then Exit Sub
        'стартовая полоса
        P(x, y, 2) = 102 : P(x + 1, y, 2) = 103 : P(x + 2, y, 2) = 103 : P(x + 3, y, 2) = 103 : P(x + 4, y, 2) = 104
        ' Layer 5 is marked only on the runway's last cell, the same cell the helicopter is placed
        ' on below.
        P(x + 4, y, 5) = 100
        'теперь сам верт(  С ТЕНЬЮ  )
        Air.T = t
        ' Pixel position is the cell index times 60 plus 30; for x = 2, y = 3 the helicopter takes
        ' cell (6, 3) and Mesto (390, 210).
        Air.Mesto.X = (x + 4) * 60 + 30 : Air.Mesto.Y = y * 60 + 30 : Air.Xm = x + 4 : Air.Ym = y : Air.Vid = 1
    End Sub


    '        ///////////////////////
    '        ///// ДОРОГА
    '        ///////////////////////
    Sub DorogaG(ByVal x As Integer, ByVal y As Integer, ByVal S As Integer)
        ' S is the number of cells to the right of x, counting x itself; an S of zero or less
        ' writes nothing.
        For i = 0 To S - 1
            P(x + i, y, 2) = 1
        Next
    End Sub
    Sub DorogaV(ByVal x As Integer, ByVal y As Integer, ByVal S As Integer)
        ' Same as DorogaG but runs downward from y.
        For i = 0 To S - 1
            P(x, y + i, 2) = 1
        Next
    End Sub

    '        ///////////////////////
    '        ///// ПОЛОСА ВОДЫ!
    '        ///////////////////////
    Sub RekaG(ByVal x As Integer, ByVal y As Integer, ByVal S As Integer, ByVal sh As Integer)
        ' Fills sh rows, each S cells wide, starting at (x, y).
        For i = 0 To sh - 1
            For i1 = 0 To S - 1
                P(x + i1, y + i, 1) = 1000 'костыль от блеска
            Next
        Next
    End Sub
    Sub RekaV(ByVal x As Integer, ByVal y As Integer, ByVal S As Integer, ByVal sh As Integer)
        ' Here S and sh swap roles: sh columns wide and S cells down, giving a vertical band.
        For i = 0 To sh - 1
            For i1 = 0 To S - 1
                P(x + i, y + i1, 1) = 1000 'костыль от блеска
            Next
        Next
    End Sub

    '        ///////////////////////
    '        ///// ПОЛOСА СТЕН
    '        ///////////////////////
    Sub StenaG(ByVal x As Integer, ByVal y As Integer, ByVal S As Integer)
        For i = 0 To S - 1
            ' Walls share layer 3 with forest and mines, so a wall overwrites whichever of those
            ' was there.
            P(x + i, y, 3) = 90
        Next
    End Sub
    Sub StenaV(ByVal x As Integer, ByVal y As Integer, ByVal S As Integer)
        For i = 0 To S - 1
            P(x, y + i, 3) = 90
        Next
    End Sub

    '        ///////////////////////
    '        ///// Область Земли
    '        ///////////////////////
    Sub Zemly(ByVal x As Integer, ByVal y As Integer, ByVal Sx As Integer, ByVal Sy As Integer)
        For i = 0 To Sy - 1
            For i1 = 0 To Sx - 1
                P(x + i1, y + i, 0) = 1
            Next
        Next
    End Sub
    Sub Pesok(ByVal x As Integer, ByVal y As Integer, ByVal Sx As Integer, ByVal Sy As Integer)
        For i = 0 To Sy - 1
            For i1 = 0 To Sx - 1
                P(x + i1, y + i, 0) = 2
            Next
        Next
    End Sub

    '        ///////////////////////
    '        ///// Область Леса
    '        ///////////////////////
    Sub Les(ByVal x As Integer, ByVal y As Integer, ByVal Sx As Integer, ByVal Sy As Integer)
        For i = 0 To Sy - 1
            For i1 = 0 To Sx - 1
                P(x + i1, y + i, 3) = Rnd.Next(1, 4) '1-2-3  =  3 вида леса
            Next
        Next
    End Sub

    '        ///////////////////////
    '        ///// Область Воды
    '        ///////////////////////
    Sub Ostrov(ByVal x As Integer, ByVal y As Integer, ByVal Sx As Integer, ByVal Sy As Integer)
        For i = 0 To Sy - 1
            For i1 = 0 To Sx - 1
                ' Writes 0 into the water layer, unlike the 1000 the river strips write.
                P(x + i1, y + i, 1) = 0
            Next
        Next
    End Sub

    '        ///////////////////////
    '        ///// Область Шахт
    '        ///////////////////////
    Sub Mines(ByVal x As Integer, ByVal y As Integer, ByVal Sx As Integer, ByVal Sy As Integer, ByVal min As Integer)
        For i = 0 To Sy - 1
            For i1 = 0 To Sx - 1
                ' A min of 1, 2 or 3 gives the whole area mine value 10, 11 or 12; any other min
                ' picks a value separately for each cell.
                If min = 1 Then
                    P(x + i1, y + i, 3) = 10
                ElseIf min = 2 Then
                    P(x + i1, y + i, 3) = 11
                ElseIf min = 3 Then
                    P(x + i1, y + i, 3) = 12
                Else
                    P(x + i1, y + i, 3) = Rnd.Next(10, 13) '10-11-12  =  3 вида Шахт
                End If
            Next
        Next
    End Sub

    '        ///////////////////////
    '        ///// Область Бетона
    '        ///////////////////////
    Sub Beton(ByVal x As Integer, ByVal y As Integer, ByVal Sx As Integer, ByVal Sy As Integer, ByVal d As Boolean)
        Dim N As Integer = 100
        ' True paves with 100 and False with 101, in the same layer where the runway uses 102 to
        ' 104.
        If d = False Then N = 101
        For i = 0 To Sy - 1
            For i1 = 0 To Sx - 1
                P(x + i1, y + i, 2) = N
            Next
        Next
    End Sub
End Module
