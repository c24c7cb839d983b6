' Runs one aerial enemy as a state machine in Vid, moving and drawing it once per Draw call, with
' a darkened, offset copy of the sprite as its shadow. In state 1 it sits with a countdown. It
' then takes off (3), speeds up and grows until it switches to 4 and flies off the left edge.
' After that it waits in 5 and makes repeated vertical passes, downward in 8 and upward in 9,
' along the tank's column. Positions map onto 60-pixel cells of a 12 by 8 grid that it shares
' through P and Tank.
Imports Microsoft.Xna.Framework
Imports Microsoft.Xna.Framework.Input
Imports Microsoft.Xna.Framework.Graphics

Public Class AirC
    Public Mesto, MestoT As Vector2
    Public Xm As Integer = 0
    Public Ym As Integer = 0
    Public Vid As Integer = 0
    ''' <summary>
    ''' Vniz picks the side of the next pass (True means from the top), and Bobil records whether
    ''' the current pass has already struck.
    ''' </summary>
    Private Vniz As Boolean = True, Bobil As Boolean = False
    ''' <summary>
    ''' T is the countdown in state 1 and the shadow offset in states 3 and 4.
    ''' </summary>
    Public T As Single = 3
    Public V As Single = 0
    ''' <summary>
    ''' R is the sprite scale, raised toward 1 during takeoff.
    ''' </summary>
    Public R As Single = 0.8

    ''' <summary>
    ''' Integer division truncates toward zero, so X = -30 gives column 0, the same as X = 30.
    ''' Example: (130, 250) gives cell (2, 4).
    ''' </summary>
    Private Function MestoXY() As Boolean
        Dim rez As Boolean = False
        Xm = CInt(Mesto.X) \ 60
        Ym = CInt(Mesto.Y) \ 60
        If Xm >= 0 And Xm <= 11 And Ym >= 0 And Ym <= 7 Then rez = True
        Return rez
    End Function

    Public Sub Draw()
        Select Case Vid
            Case 1
                MestoT.X = Mesto.X + 5
                MestoT.Y = Mesto.Y + 5
                spriteBatch.Draw(AllT, MestoT, New Rectangle(515, 280, 81, 110), Color.FromNonPremultiplied(0, 0, 0, 33), Radian(0), New Vector2(40, 55), New Vector2(R, R), SpriteEffects.None, 0)
                spriteBatch.Draw(AllT, Mesto, New Rectangle(515, 280, 81, 110), Color.White, Radian(0), New Vector2(40, 55), New Vector2(R, R), SpriteEffects.None, 0)
                Vrag = True
                If T > 0 Then
                    spriteBatch.DrawString(sFs, CInt(T).ToString, Mesto, Color.FromNonPremultiplied(255, 255, 255, CByte(aT)))
                    ' The countdown only runs while the game is not stopped.
                    If Not StopGame Then T -= 0.0008 * fps
                Else
                    ' Draw does not compute Xm and Ym in this state, so the cell cleared in layer
                    ' 5 is whatever they currently hold. T restarts at 5 so the state 3 shadow
                    ' begins at the same +5 offset used here.
                    P(Xm, Ym, 5) = 0
                    T = 5
                    V = 0
                    R = 0.8
                    Vid = 3
                    Bobil = False
                    Vniz = True
                    planeS.Play()
                End If

            Case 2
                ' State 2 draws the second sprite region at a fixed scale and never leaves the
                ' state.
                R = 0.8
                spriteBatch.Draw(AllT, Mesto, New Rectangle(515, 396, 81, 110), Color.White, Radian(0), New Vector2(40, 55), New Vector2(R, R), SpriteEffects.None, 0)


            Case 3

                If Not StopGame Then
                    ' The craft first accelerates. Only once V is capped at 0.27 do the shadow
                    ' offset T (up to 81) and the scale R grow, and R reaching 0.97 hands over to
                    ' state 4.
                    If V < 0.27 Then
                        V += 0.0003 * fps
                    Else
                        V = 0.27
                        If T < 81 Then
                            T += 0.05 * fps
                        Else
                            T = 81
                        End If

                        If R < 0.97 Then
                            R += 0.00035 * fps
                        Else
                            ' R can pass 0.97 by one step, but it is clamped only above 1.
                            If R > 1 Then R = 1
                            Vid = 4
                        End If
                    End If

                    Mesto.X -= V * fps

                    If MestoXY() = True Then
                        ' Entering the tank's cell sets its armor to 0 and spawns a burst at the
                        ' tank. Exit Sub then skips the normal shadow draw and Vrag.
                        If Xm = Tank.tX And Ym = Tank.tY Then

                            Vid = 2

                            Tank.Armor = 0
                            Call BahNew(Tank.M.X - 18, Tank.M.Y - 18)

                            spriteBatch.Draw(AllT, Mesto, New Rectangle(515, 396, 81, 110), Color.White, Radian(0), New Vector2(40, 55), New Vector2(R, R), SpriteEffects.None, 0)

                            Exit Sub
                        End If
                    End If

                End If

                MestoT.X = Mesto.X + T
                MestoT.Y = Mesto.Y + T
                ' The shadow shrinks by V/2. At full speed with R = 0.97 it is drawn at 0.835.
                spriteBatch.Draw(AllT, MestoT, New Rectangle(515, 280, 81, 110), Color.FromNonPremultiplied(0, 0, 0, 27), Radian(0), New Vector2(40, 55), New Vector2(R - V / 2, R - V / 2), SpriteEffects.None, 0)
                spriteBatch.Draw(AllT, Mesto, New Rectangle(515, 280, 81, 110), Color.White, Radian(0), New Vector2(40, 55), New Vector2(R, R), SpriteEffects.None, 0)
                Vrag = True

            Case 4 'fast

                If Not StopGame Then
                    Mesto.X -= V * fps
                End If
                MestoT.X = Mesto.X + T
                MestoT.Y = Mesto.Y + T
                spriteBatch.Draw(AllT, MestoT, New Rectangle(515, 280, 81, 110), Color.FromNonPremultiplied(0, 0, 0, 27), Radian(0), New Vector2(40, 55), New Vector2(R - V / 2, R - V / 2), SpriteEffects.None, 0)
                spriteBatch.Draw(AllT, Mesto, New Rectangle(515, 280, 81, 110), Color.White, Radian(0), New Vector2(40, 55), New Vector2(R, R), SpriteEffects.None, 0)

                ' Once well past the left edge, the craft moves to waiting state 5.
                If Mesto.X < -210 Then
                    Vid = 5
                End If
                Vrag = True

            Case 5

                Vrag = True
                If Not StopGame Then
                    If Vniz Then
                        ' Each unpaused call has an 18 in 1000 chance to start a pass centred on
                        ' the tank's current column. Column 3, for example, gives X = 213.
                        If Rnd.Next(0, 1000) < 18 Then
                            Mesto.X = Tank.tX * 60 + 33
                            Mesto.Y = -180
                            Vid = 8
                            Bobil = False
                            planeS.Play()
                        End If
                    ElseIf Rnd.Next(0, 1000) < 18 Then
                        Mesto.X = Tank.tX * 60 + 33
                        Mesto.Y = 650
                        Vid = 9
                        Bobil = False
                        planeS.Play()
                    End If
                End If

            Case 6


            Case 7


            Case 8

                'vertolet
                If Not StopGame Then
                    ' Vertical passes use the fixed 0.27 speed that caps takeoff.
                    Mesto.Y += 0.27 * fps
                End If
                Vrag = True
                MestoT.X = Mesto.X + 45
                MestoT.Y = Mesto.Y + 63
                ' The sprite is rotated for vertical flight, and the shadow sits at a fixed (45,
                ' 63) offset and 0.7 scale.
                spriteBatch.Draw(AllT, MestoT, New Rectangle(515, 280, 81, 110), Color.FromNonPremultiplied(0, 0, 0, 21), Radian(-90), New Vector2(40, 55), New Vector2(0.7, 0.7), SpriteEffects.None, 0)
                spriteBatch.Draw(AllT, Mesto, New Rectangle(515, 280, 81, 110), Color.White, Radian(-90), New Vector2(40, 55), New Vector2(1, 1), SpriteEffects.None, 0)
                ' And does not short-circuit, so MestoXY updates Xm and Ym every frame. Bobil
                ' allows one strike per pass: the first in-grid cell on the tank's row with layers
                ' 3 and 5 both 0 causes a burst. It costs one armor only if the column also
                ' matches.
                If MestoXY() And Not Bobil Then
                    If P(Xm, Ym, 3) = 0 And P(Xm, Ym, 5) = 0 Then
                        If Ym = Tank.tY Then
                            If Xm = Tank.tX Then
                                Tank.Armor -= 1
                                Call BahNew(Tank.M.X - 18, Tank.M.Y - 18)
                                Bobil = True
                            Else
                                Call BahNew(Mesto.X - 18, Mesto.Y)
                                Bobil = True
                            End If
                        End If
                    End If
                End If
                ' Leaving the bottom returns the craft to waiting, and its next pass starts from
                ' below.
                If Mesto.Y > 600 Then
                    Vid = 5
                    Vniz = False
                End If

            Case 9
                'vertolet
                If Not StopGame Then
                    ' This mirrors state 8 upward. Its exit sets Vniz, so passes alternate
                    ' direction.
                    Mesto.Y -= 0.27 * fps
                End If
                Vrag = True
                MestoT.X = Mesto.X + 45
                MestoT.Y = Mesto.Y + 63
                spriteBatch.Draw(AllT, MestoT, New Rectangle(515, 280, 81, 110), Color.FromNonPremultiplied(0, 0, 0, 21), Radian(90), New Vector2(40, 55), New Vector2(0.7, 0.7), SpriteEffects.None, 0)
                spriteBatch.Draw(AllT, Mesto, New Rectangle(515, 280, 81, 110), Color.White, Radian(90), New Vector2(40, 55), New Vector2(1, 1), SpriteEffects.None, 0)
                If MestoXY() And Not Bobil Then
                    If P(Xm, Ym, 3) = 0 And P(Xm, Ym, 5) = 0 Then
                        If Ym = Tank.tY Then
                            If Xm = Tank.tX Then
                                Tank.Armor -= 1
                                Call BahNew(Tank.M.X - 18, Tank.M.Y - 18)
                                Bobil = True
                            Else
                                Call BahNew(Mesto.X - 18, Mesto.Y)
                                Bobil = True
                            End If
                        End If
                    End If
                End If
                If Mesto.Y < -150 Then
                    Vid = 5
                    Vniz = True
                End If
        End Select
    End Sub

End Class
