' Lets an enemy at grid cell (x, y) fire at the tank along a clear straight line. Pricel scans
' from the enemy's own cell in direction n: 1 is decreasing y, 2 increasing x, 3 increasing y, 4
' decreasing x. A cell whose layer 3 value in P is from 50 to 98 ends the scan. Reaching the
' tank's cell calls Vistrel, which launches a projectile and sets a Ptemp cooldown that Pricel
' checks first.
Imports Microsoft.Xna.Framework
Imports Microsoft.Xna.Framework.Input
Imports Microsoft.Xna.Framework.Graphics

Module Enemy

    Public Sub Pricel(ByVal x As Integer, ByVal y As Integer, ByVal n As Integer, ByVal m As Integer)

        If StopGame Then Exit Sub

        ' A nonzero Ptemp means this cell is still cooling down from its last shot.
        If Ptemp(x, y) > 0 Then Exit Sub

        Select Case n
            Case 1

                If x <> Tank.tX Then Exit Sub
                For yy As Integer = y To 0 Step -1
                    ' The check for a blocking value comes before the tank check, so a blocking
                    ' value in the tank's own cell also stops the shot.
                    If P(x, yy, 3) > 49 And P(x, yy, 3) < 99 Then Exit Sub
                    If Tank.tY = yy Then Call Vistrel(x, y, n, m)
                Next

            Case 2

                If y <> Tank.tY Then Exit Sub
                For xx As Integer = x To 11
                    If P(xx, y, 3) > 49 And P(xx, y, 3) < 99 Then Exit Sub
                    If Tank.tX = xx Then Call Vistrel(x, y, n, m)
                Next

            Case 3

                If x <> Tank.tX Then Exit Sub
                For yy As Integer = y To 7
                    If P(x, yy, 3) > 49 And P(x, yy, 3) < 99 Then Exit Sub
                    If Tank.tY = yy Then Call Vistrel(x, y, n, m)
                Next

            Case 4

                If y <> Tank.tY Then Exit Sub
                For xx As Integer = x To 0 Step -1
                    If P(xx, y, 3) > 49 And P(xx, y, 3) < 99 Then Exit Sub
                    If Tank.tX = xx Then Call Vistrel(x, y, n, m)
                Next

        End Select

    End Sub

    Private Sub Vistrel(ByVal x As Integer, ByVal y As Integer, ByVal n As Integer, ByVal m As Integer)


        ' Vistrel takes the first free Am slot (vN = 0) from 0 to AmmoS inclusive. If there is
        ' none, no shot is fired and no cooldown or sound follows.
        For a As Integer = 0 To AmmoS
            If Am(a).vN = 0 Then

                Am(a).vN = n
                Am(a).vT = m
                ' The projectile starts at the cell's pixel centre, so cell (2, 5) gives (150,
                ' 330).
                Am(a).M.X = x * 60 + 30
                Am(a).M.Y = y * 60 + 30
                Am(a).nX = x
                Am(a).nY = y
                Ptemp(x, y) = 54
                ShotS.Play()
                Exit For
            End If
        Next

    End Sub

End Module
