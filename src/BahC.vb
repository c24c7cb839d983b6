' Animates one burst of 82 fading particles. Formiruem seeds every slot around a point and paints
' the first frame. Draw then moves and fades the particles each frame, and clears vD once none has
' alpha left, after which Draw does nothing until the next Formiruem. Both set the shared Vzriv
' flag.
Imports Microsoft.Xna.Framework
Imports Microsoft.Xna.Framework.Graphics
Public Class BahC
    Const vz = 81
    ''' <summary>
    ''' Each slot holds position in 0–1, alpha in 2 (alive while above 0), velocity in 3–4, and kind
    ''' in 5: 0 for a small 8×8 spark, 1 for a 13×13 puff.
    ''' </summary>
    Dim nom(vz, 5) As Single
    Public vD As Integer = 0
    Public M As New Vector2
    Public Sub Draw()
        If vD = 0 Then Exit Sub
        Vzriv = True
        Dim vUd As Boolean = True
        For i As Integer = 0 To vz
            If nom(i, 2) > 0 Then
                If nom(i, 5) = 0 Then
                    ' Sparks fade four times faster than puffs. A roll of 50 takes 2.0·fps of
                    ' alpha from a spark but only 0.5·fps from a puff.
                    nom(i, 0) += nom(i, 3) * fps : nom(i, 1) += nom(i, 4) * fps : nom(i, 2) -= Rnd.Next(0, 54) * 0.04! * fps
                    M.X = nom(i, 0) : M.Y = nom(i, 1)
                    ' Drawn only while alpha lies strictly between 0 and 255, so the CByte
                    ' conversion stays within a byte.
                    If nom(i, 2) > 0 And nom(i, 2) < 255 Then spriteBatch.Draw(AllT, M, New Rectangle(256, 93, 8, 8), Color.FromNonPremultiplied(255, 255, 255, CByte(nom(i, 2))))
                Else
                    nom(i, 0) += nom(i, 3) * fps : nom(i, 1) += nom(i, 4) * fps : nom(i, 2) -= Rnd.Next(0, 54) * 0.01! * fps
                    M.X = nom(i, 0) : M.Y = nom(i, 1)
                    If nom(i, 2) > 0 And nom(i, 2) < 255 Then spriteBatch.Draw(AllT, M, New Rectangle(233, 93, 13, 13), Color.FromNonPremultiplied(255, 255, 255, CByte(nom(i, 2))))
                End If
                vUd = False
            End If
        Next
        If vUd = True Then vD = 0
    End Sub
    Public Sub Formiruem(x As Single, y As Single)
        Vzriv = True
        For i As Integer = 0 To vz
            If Rnd.Next(0, 2) = 0 Then
                ' A coin flip picks the kind. Sparks start at alpha 250, 4–21 px from the point,
                ' with up to 26×0.0036≈0.094 speed per axis. Puffs start at 210, 0–26 px away,
                ' with up to 0.011.
                nom(i, 0) = x + Rnd.Next(4, 22) : nom(i, 1) = y + Rnd.Next(4, 22) : nom(i, 2) = 250 : nom(i, 3) = Rnd.Next(0, 27) * 0.0036! : nom(i, 4) = Rnd.Next(0, 27) * 0.0036! : nom(i, 5) = 0
                If Rnd.Next(0, 2) < 1 Then nom(i, 3) *= -1
                If Rnd.Next(0, 2) < 1 Then nom(i, 4) *= -1
                M.X = nom(i, 0) : M.Y = nom(i, 1)
                If nom(i, 2) > 0 And nom(i, 2) < 255 Then spriteBatch.Draw(AllT, M, New Rectangle(256, 93, 8, 8), Color.FromNonPremultiplied(255, 255, 255, CByte(nom(i, 2))))
            Else
                nom(i, 0) = x + Rnd.Next(0, 27) : nom(i, 1) = y + Rnd.Next(0, 27) : nom(i, 2) = 210 : nom(i, 3) = Rnd.Next(0, 12) * 0.001! : nom(i, 4) = Rnd.Next(0, 12) * 0.001! : nom(i, 5) = 1
                If Rnd.Next(0, 2) < 1 Then nom(i, 3) *= -1
                If Rnd.Next(0, 2) < 1 Then nom(i, 4) *= -1
                M.X = nom(i, 0) : M.Y = nom(i, 1)
                If nom(i, 2) > 0 And nom(i, 2) < 255 Then spriteBatch.Draw(AllT, M, New Rectangle(233, 93, 13, 13), Color.FromNonPremultiplied(255, 255, 255, CByte(nom(i, 2))))
            End If
        Next
        vD = 1
    End Sub
End Class
