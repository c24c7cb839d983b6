''' <summary>
''' Builds nine fixed map layouts, one per sub, by writing codes into P(x, y, layer) over x 0–11 and
''' y 0–7, the same grid AmmoC's Mesto reads. Each sub first fills areas through the shared helpers
''' and then sets single cells. Later writes replace earlier ones on the same cell, so call order is
''' part of each layout. Layer 3 codes here match Mesto's cases: 1–4 break when hit, 50–54 stop
''' shells and stay, and 16 stops one and is cleared.
''' </summary>
Module TownNew
    Sub Town0()
        ' P(9,3,3) = 0 comes after the Les and DorogaV calls, so it overrides whatever they left
        ' in layer 3 at that cell.
        DorogaG(0, 4, 12) : Les(0, 3, 12, 1) : Les(0, 5, 3, 1) : Les(8, 0, 1, 3) : Les(10, 0, 2, 3) : DorogaV(9, 0, 8) : P(9, 3, 3) = 0
        Zemly(0, 0, 8, 3) : Beton(4, 5, 4, 3, True) : DorogaV(5, 4, 3) : P(5, 6, 3) = 52 : P(5, 7, 2) = 100
        Les(8, 5, 1, 3) : Zemly(10, 5, 2, 3)
    End Sub
    Sub Town1()
        StenaV(5, 3, 5) : StenaG(0, 3, 2) : StenaG(3, 3, 2)
        DorogaV(2, 2, 6) : DorogaG(2, 2, 10) : DorogaV(9, 0, 8) : Les(10, 0, 2, 2) : Les(6, 3, 3, 5)
        Zemly(0, 0, 9, 2) : Zemly(10, 3, 2, 5)
        Les(0, 2, 2, 1) : Les(0, 4, 2, 1)
        Beton(3, 4, 2, 4, True) : Beton(0, 5, 2, 3, True)
        ' Rnd.Next(50, 55) picks 50–54, so each of these cells gets one of five codes that Mesto
        ' treats alike as unbreakable.
        P(1, 6, 3) = Rnd.Next(50, 55) : P(3, 5, 3) = Rnd.Next(50, 55)
    End Sub
    Sub Town2()
        RekaV(6, 0, 8, 2)
        DorogaG(0, 4, 12) : DorogaV(2, 0, 8) : DorogaV(10, 2, 6)
        Pesok(5, 0, 4, 8)
        ' The last write wins here: P(10,2,3) ends at 54 and P(10,3,3) at 0.
        Les(9, 0, 3, 4) : P(10, 2, 3) = 0 : P(10, 3, 3) = 0 : P(10, 2, 3) = 54
        Beton(0, 5, 2, 3, True) : P(1, 5, 3) = Rnd.Next(50, 55) : P(1, 6, 3) = 17 : P(1, 7, 3) = Rnd.Next(50, 55)
        P(3, 6, 3) = Rnd.Next(50, 55)
        Les(3, 5, 2, 1) : Les(3, 7, 1, 1)
        Les(11, 5, 1, 3)
        P(1, 3, 3) = Rnd.Next(50, 55) : P(1, 1, 3) = Rnd.Next(50, 55) : P(3, 2, 3) = Rnd.Next(50, 55) : P(3, 0, 3) = Rnd.Next(50, 55)
        Les(4, 0, 1, 1) : Les(0, 3, 1, 1) : Les(0, 1, 1, 1)
    End Sub
    Sub Town3()
        DorogaG(0, 5, 12) : DorogaV(6, 6, 2) : DorogaV(1, 0, 5) : DorogaV(10, 0, 5)
        Les(0, 0, 1, 5) : Les(2, 0, 8, 1) : Les(2, 4, 8, 1)
        Zemly(11, 0, 1, 5) : P(9, 3, 3) = Rnd.Next(50, 55) : DorogaG(9, 3, 1) : P(10, 3, 3) = 17
        P(5, 7, 3) = 16
        Zemly(7, 6, 5, 2) : P(5, 6, 3) = Rnd.Next(50, 55)
        Zemly(0, 6, 5, 2) : P(5, 7, 2) = 100 : P(5, 6, 2) = 100
    End Sub
    Sub Town4()
        Les(4, 3, 2, 5) : Les(0, 2, 1, 3) : Les(0, 6, 1, 2) : Les(2, 3, 1, 2) : Les(2, 6, 1, 2)
        DorogaG(0, 5, 4) : DorogaV(3, 0, 8)
        RekaV(1, 2, 6, 1) : RekaG(1, 2, 11, 1)
        StenaG(8, 4, 4) : StenaV(8, 4, 4) : Beton(8, 4, 4, 4, False) : P(7, 2, 2) = 200
        P(10, 6, 3) = 53
        Pesok(0, 0, 12, 2)
    End Sub
    Sub Town5()
        RekaV(5, 0, 8, 3) : Pesok(4, 0, 5, 8) : DorogaV(2, 0, 8) : DorogaG(0, 4, 2)
        P(1, 3, 3) = Rnd.Next(50, 55) : DorogaG(1, 3, 1)
        DorogaG(1, 1, 1) : DorogaG(2, 6, 10) : P(1, 1, 3) = Rnd.Next(50, 55)
        Les(1, 0, 1, 1) : Les(3, 0, 1, 1) : Les(1, 2, 1, 1) : Les(3, 5, 1, 1)
        Zemly(0, 0, 1, 4) : Zemly(0, 5, 2, 3) : Les(3, 1, 1, 3)
        P(3, 4, 3) = Rnd.Next(50, 55)
        P(9, 7, 3) = Rnd.Next(50, 55)
        Zemly(10, 7, 2, 1)
        Les(9, 0, 3, 5) : P(10, 2, 3) = 0 : P(10, 1, 3) = 0 : P(10, 0, 3) = 0
    End Sub
    Sub Town6()
        ' Layer 2 gets 1 along column 5, along row 2 from x 5, and along row 6 up to x 5. Layer 0
        ' gets 1 on rows 0–1 from x 6.
        For i As Integer = 0 To 7
            P(5, i, 2) = 1
        Next
        For i As Integer = 5 To 11
            P(i, 2, 2) = 1
        Next
        For i As Integer = 0 To 5
            P(i, 6, 2) = 1
        Next
        Les(8, 3, 4, 5) : Les(6, 5, 2, 3) : Les(0, 0, 5, 1) : Les(0, 2, 5, 4)
        For i As Integer = 0 To 1
            For i1 As Integer = 6 To 11
                P(i1, i, 0) = 1
            Next
        Next
        For i As Integer = 0 To 4
            ' Values 1–3 fall in Mesto's breakable range, so cells x 0–4 of row 7 give way when a
            ' shell hits them.
            P(i, 7, 3) = Rnd.Next(1, 4)
        Next
        For i As Integer = 2 To 5
            P(1, i, 3) = 0
        Next
        P(11, 7, 3) = 0 : P(10, 7, 3) = 0 : P(11, 5, 3) = 0
        P(6, 3, 3) = 54
        P(6, 3, 2) = 100 : P(6, 4, 2) = 100 : P(7, 3, 2) = 100 : P(7, 3, 3) = 0 : P(7, 4, 2) = 100
        P(7, 4, 3) = 0 : P(7, 4, 3) = 17
    End Sub
    Sub Town7()
        ' Row 4 gets 1000 in layer 1 across all twelve columns. Rows 4–7 get 2 in layer 0, and
        ' then row 3 from x 4 is cleared in layer 0.
        For i As Integer = 0 To 11 : P(i, 4, 1) = 1000 : Next
        For i As Integer = 4 To 7
            For i1 As Integer = 0 To 11 : P(i1, i, 0) = 2 : Next
        Next
        For i As Integer = 4 To 11 : P(i, 3, 0) = 0 : Next
        For i As Integer = 0 To 7
            If i < 7 Then P(1, i, 2) = 1
            If i > 1 Then P(9, i, 2) = 1
        Next
        P(10, 2, 2) = 1 : P(11, 2, 2) = 1 : P(0, 6, 2) = 1
        For i As Integer = 2 To 9 : P(i, 1, 2) = 1 : Next
        P(3, 6, 3) = 22 : P(2, 7, 3) = 22 : P(5, 5, 3) = 21 : P(6, 5, 3) = 20 : P(5, 6, 3) = 22 : P(8, 6, 3) = 22 : P(8, 7, 3) = 22
        ' For shells, codes 1–3 here are breakable and 51 is unbreakable. The 17 and 20–22 codes
        ' match none of Mesto's layer-3 cases.
        P(2, 2, 3) = 51 : P(8, 2, 3) = 1 : P(7, 2, 3) = 2 : P(8, 3, 3) = 3 : P(2, 0, 3) = 1 : P(3, 0, 3) = 2 : P(0, 1, 3) = 2
        P(11, 1, 3) = 2 : P(11, 0, 3) = 3 : P(10, 1, 3) = 1
        Les(3, 2, 4, 2) : Les(10, 5, 2, 3)
        P(2, 3, 3) = 17
    End Sub
    Sub Town8()
        DorogaG(1, 3, 11) : DorogaV(6, 0, 8) : DorogaV(1, 3, 5)
        P(7, 2, 3) = 53 : P(5, 2, 3) = 50 : P(5, 4, 3) = 52 : DorogaG(7, 2, 1) : DorogaG(5, 2, 1) : DorogaG(5, 4, 1)
        RekaV(3, 0, 8, 1)
        ' Zeroes layer 3 in three cells of the block just passed to Les, which runs first.
        Les(7, 4, 5, 4) : P(9, 5, 3) = 0 : P(10, 5, 3) = 0 : P(10, 6, 3) = 0
        Les(7, 0, 1, 2) : Les(4, 4, 1, 2) : Les(5, 5, 1, 3) : Les(4, 2, 1, 1) : Les(0, 0, 1, 8) : Zemly(8, 0, 4, 3)
        P(5, 1, 3) = 17
    End Sub
End Module
