Imports Microsoft.Xna.Framework
Imports Microsoft.Xna.Framework.Graphics
Imports Microsoft.Xna.Framework.Input

''' <summary>
''' The play field: the board P(x, y, layer) of 12 × 8 cells of 60 px, its state during a run, and
''' DrawPole, which draws the field and runs one frame of play on it.
''' </summary>
Module PoleGame
    ''' <summary>
    ''' Layers: 0 ground, 1 water, 2 road, concrete, runway, bridges and ferry, 3 objects, 4 the
    ''' player's blocks, 5 the parked plane, guns and wrecks.
    ''' </summary>
    Public P(11, 7, 5) As Integer
    ''' <summary>
    ''' A gun's reload: Enemy.Vistrel sets 54 and Pricel waits while it is above 0.
    ''' </summary>
    Public Ptemp(11, 7) As Single
    ''' <summary>
    ''' Layer 4 as it stood at the start, for Vostanovit after a restart.
    ''' </summary>
    Public Zap(11, 7) As Integer
    ''' <summary>
    ''' The alpha of the speed read-out, kept within 0 to 255.
    ''' </summary>
    Public aT As Single = 255
    ''' <summary>
    ''' The alpha of the no-shells sign; 200 when the tank reaches a fire block with no shell left.
    ''' </summary>
    Public NoAmmo As Single = 0
    ''' <summary>
    ''' A gun or the plane was alive in the last frame.
    ''' </summary>
    Public Vrag As Boolean = False

    Sub DrawPole()
        Dim x, y, k As Integer
        If Not StopGame Then
            aT = Math.Max(aT - 0.1F * fps, 0)
            NoAmmo = Math.Max(NoAmmo - 0.1F * fps, 0)
        End If

        ' The season of the level: autumn yellows the forest, winter cools the ground.
        If Osen Then Listva = 150 Else Listva = 255
        If Zima Then Trava = 190 Else Trava = 255
        Dim ground As Color = Color.FromNonPremultiplied(Trava, Trava, 255, 255)
        Dim forest As Color = Color.FromNonPremultiplied(255, 255, Listva, 255)

        For y = 0 To 7
            For x = 0 To 11
                Dim cell As New Vector2(x * 60, y * 60)
                Kletka(cell, 0, P(x, y, 0), ground)
                Kletka(cell, 1, P(x, y, 1), Color.White)
                Kletka(cell, 2, P(x, y, 2), Color.White)
                Kletka(cell, 3, P(x, y, 3), If(P(x, y, 3) < 4, forest, Color.White))
                Kletka(cell, 4, P(x, y, 4), Color.White)
                ' Guns turn with their direction, the units digit: 1 up, 2 right, 3 down, 4 left.
                ' A wreck keeps the turn of its gun. 100 and 200 are the plane's, drawn by AirC.
                k = P(x, y, 5)
                If k > 100 And k <> 200 Then
                    Dim src As New Rectangle(If(k > 200, 180, ((k Mod 100) \ 10) * 60), 360, 60, 60)
                    spriteBatch.Draw(PoleT, cell + New Vector2(30, 30), src, Color.White, Radian((k Mod 10 - 1) * 90), New Vector2(30, 30), 1.0F, SpriteEffects.None, 0)
                End If
            Next
        Next

        Tank.Draw()

        ' Cleared after the tank has run, so that its goal check saw the guns and the plane of the
        ' last frame; the guns below and AirC set it again.
        Vrag = False
        For y = 0 To 7
            For x = 0 To 11
                k = P(x, y, 5)
                If k > 100 And k < 125 Then
                    Vrag = True
                    If Not StopGame And Ptemp(x, y) > 0 Then Ptemp(x, y) -= 0.01F * fps
                    ' A shell of damage 0 is the tank's own, so a gun's damage is its tens digit + 1.
                    Pricel(x, y, k Mod 10, (k - 100) \ 10 + 1)
                End If
            Next
        Next

        For k = 0 To AmmoS
            Am(k).Draw()
        Next

        ' A shell that hits the parked plane's cell turns it into the wreck.
        If Air.Vid = 1 AndAlso P(Air.Xm, Air.Ym, 5) >= 200 Then Air.Vid = 2
        Air.Draw()

        ' The explosions set Vzriv again while one of them still runs.
        Vzriv = False
        For k = 0 To AmmoS
            Bah(k).Draw()
        Next
        For k = 0 To 12
            dimP(k).Dimit()
        Next

        spriteBatch.Draw(PanelT, New Vector2(720, 0), New Rectangle(0, 0, 80, 480), Color.White)
        spriteBatch.DrawString(sFs, "ammo", New Vector2(728, 10), Color.White)
        spriteBatch.DrawString(sFs, Tank.Ammo.ToString, New Vector2(728, 32), Color.White)
        If NoAmmo > 0 Then spriteBatch.DrawString(sFs, "empty", New Vector2(728, 54), Color.FromNonPremultiplied(255, 40, 40, CInt(NoAmmo)))
        spriteBatch.DrawString(sFs, "armor", New Vector2(728, 100), Color.White)
        spriteBatch.DrawString(sFs, Tank.Armor.ToString, New Vector2(728, 122), Color.White)
        spriteBatch.DrawString(sFs, "fuel", New Vector2(728, 190), Color.White)
        spriteBatch.DrawString(sFs, CInt(Tank.Fuel).ToString, New Vector2(728, 212), Color.White)
        spriteBatch.DrawString(sFs, "x" & SpeedT.ToString, New Vector2(728, 280), Color.FromNonPremultiplied(255, 255, 255, CInt(aT)))

        ' The start button, before the run of a level or a training map.
        If StartGame = False And (Scene = 9 Or Scene = 23) Then
            spriteBatch.Draw(AllT, New Vector2(729, 408), New Rectangle(227, 0, 76, 66), Color.White)
            If Mouse.GetState.LeftButton = ButtonState.Pressed And Dn = False And t1.X > 729 And t1.X < 805 And t1.Y > 408 And t1.Y < 474 Then
                StartGame = True
                StopGame = False
                Zapomnit()
                MotorT.Play()
                clickS.Play()
                Dn = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws the PoleT cell of one layer's code at the given place; a code without a picture draws
    ''' nothing. Ground, water and the ground cover lie in rows 0 and 1 of PoleT, the objects in
    ''' rows 2 to 4 and the blocks in row 5; the ferry is the cell that TankC draws under the tank.
    ''' </summary>
    Private Sub Kletka(ByVal cell As Vector2, ByVal layer As Integer, ByVal code As Integer, ByVal tint As Color)
        Dim c As Integer = -1, r As Integer
        Select Case layer
            Case 0 : c = code : r = 0
            Case 1 : If code > 0 Then c = 3 : r = 0
            Case 2
                r = 1
                Select Case code
                    Case 1 : c = 0
                    Case 100 To 104 : c = code - 99
                    Case 200, 201 : c = code - 194
                    Case 400, 401 : c = code - 392
                    Case 333 : c = 7 : r = 4
                End Select
            Case 3
                r = 2
                Select Case code
                    Case 1 To 3 : c = code - 1
                    Case 100 : c = 3
                    Case 90 : c = 4
                    Case 99 : c = 8
                    Case 9999 : c = 9
                    Case 10 To 12 : c = code - 10 : r = 3
                    Case 15 To 17 : c = code - 12 : r = 3
                    Case 20 To 22 : c = code - 13 : r = 3
                    Case 50 To 54 : c = code - 50 : r = 4
                End Select
            Case 4 : If code > 0 Then c = code - 1 : r = 5
        End Select
        If c >= 0 Then spriteBatch.Draw(PoleT, cell, New Rectangle(c * 60, r * 60, 60, 60), tint)
    End Sub
End Module
