' Drives a pool of 211 fading square particles. Each row of B is one particle: column 0 is its
' phase (0 free, 1 fading in, 2 fading out), 1 and 2 its position, 3 its alpha, 4 and 5 its
' velocity, and 6 its gray level. Each Dimit call draws and advances every live particle. While
' dimitT is set, it also respawns free slots at M. zeroDim frees every slot and stops respawning.
Imports Microsoft.Xna.Framework
Imports Microsoft.Xna.Framework.Input
Imports Microsoft.Xna.Framework.Graphics

Public Class DimitC

    Public B(210, 6) As Single, dimitT As Boolean, M As Vector2

    Public Sub zeroDim()

        For x As Integer = 0 To 210
            B(x, 0) = 0
        Next

        dimitT = False

    End Sub

    Public Sub Dimit()
        Dim ot As Byte = 0
        Dim dimm As Byte = 255

        For x As Integer = 0 To 210

            If B(x, 0) > 0 Then
                If B(x, 3) > 0 Then
                    ot = B(x, 3)
                Else
                    ot = 0
                End If
                dimm = B(x, 6)
                spriteBatch.Draw(PoleT, New Vector2(B(x, 1), B(x, 2)), New Rectangle(200, 700, 8, 8), Color.FromNonPremultiplied(dimm, dimm, dimm, ot))

                B(x, 1) += B(x, 4) * fps
                B(x, 2) += B(x, 5) * fps
                ' Both velocities are negative, so the leftward speed keeps growing while the
                ' upward speed decays toward zero.
                B(x, 4) -= 0.000001 * fps
                If B(x, 5) < 0 Then B(x, 5) += 0.000003 * fps

                ' Alpha climbs by random steps to 151, then falls until the slot is freed.
                If B(x, 0) = 1 Then
                    B(x, 3) += (Rnd.NextDouble() / 9) * fps
                    If B(x, 3) >= 151 Then
                        B(x, 3) = 151
                        B(x, 0) = 2
                    End If
                Else
                    B(x, 3) -= (Rnd.NextDouble() / 12) * fps
                    If B(x, 3) < 0 Then
                        B(x, 3) = 0 : B(x, 0) = 0
                    End If

                End If
            ElseIf Rnd.Next(0, 81) < 1 And dimitT Then
                B(x, 0) = 1
                B(x, 1) = M.X
                B(x, 2) = M.Y
                B(x, 6) = Rnd.Next(27, 180)
                B(x, 3) = Rnd.Next(3, 90)
                B(x, 4) = 0.005 + (Rnd.NextDouble() / 81)
                B(x, 5) = 0.008 + (Rnd.NextDouble() / 180)
                B(x, 5) = B(x, 5) * -1
                B(x, 4) = B(x, 4) * -1
            End If
        Next

    End Sub

End Class
