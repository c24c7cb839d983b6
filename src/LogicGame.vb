' Holds the game's shared state as module fields and draws the current screen, choosing what to
' draw from the Scene number. It also resets a round, spawns from a fixed pool of Bah slots, saves
' and loads the LevelsGame.L progress table through ResursGame.FilR, and copies plane 4 of the
' field grid out and back. Scenes must run inside an open spriteBatch. In scene 5 it also reads
' the mouse and can change Scene, LevelsGame.LT and Dn, so input and drawing share these fields.
' LevelsGame.L(0,0) decides which level strips and tiles are drawn as reached, and SummaZvezd adds
' up the rows of L.
Imports Microsoft.Xna.Framework
Imports Microsoft.Xna.Framework.Graphics
Imports Microsoft.Xna.Framework.Input

Module LogicGame
    ''' <summary>
    ''' Every Draw and DrawString below goes through this batch, so it must have been created and
    ''' begun before Scenes runs.
    ''' </summary>
    Public WithEvents spriteBatch As SpriteBatch
    ''' <summary>
    ''' An upper array bound, not a count: Am(AmmoS) and Bah(AmmoS) each have indices 0 to 8, so 9
    ''' slots, and every loop over them runs 0 To AmmoS.
    ''' </summary>
    Public Const AmmoS As Integer = 8
    Public fps As Single
    ''' <summary>
    ''' Dn blocks repeated clicks in scene 5. A press is acted on only while Dn is False, and acting
    ''' on it sets Dn to True.
    ''' </summary>
    Public nD As Integer = 1, Rnd As New Random, t1 As Vector2, Dn As Boolean = True, DnK As Boolean = True, bN As Integer = 0
    ''' <summary>
    ''' Zona picks which group of 24 levels scene 5 shows (see LevelsMap). ZvezdP is rewritten on
    ''' every frame of scene 4, first with the raw sum and then with a pixel offset.
    ''' </summary>
    Public StartGame As Boolean = False, StopGame As Boolean = True, Tank As New TankC, Air As New AirC, Am(AmmoS) As AmmoC, Bah(AmmoS) As BahC, Vzriv As Boolean = False, Zona As Integer = 0, ZvezdP As Single = 0
    ''' <summary>
    ''' Scene begins at 3, so the first frame drawn by Scenes is the scene-3 screen.
    ''' </summary>
    Public Scene As Integer = 3, SpeedT As Single = 1, TimeT As Single = 0, TapT As Boolean = False


    ''' <summary>
    ''' Draws one frame for the current Scene value. It only issues sprite and text draws, except in
    ''' case 5, which also handles clicks on level tiles. Scene values not listed here, and the
    ''' empty cases, draw nothing.
    ''' </summary>
    Sub Scenes()
        Dim Zv As Integer, zt As String
        ' Zv and zt are used only by case 4.
        Select Case Scene
            Case 1
            Case 2
            Case 3
                spriteBatch.Draw(ResursGame.MenuT, New Vector2(0, 0), New Rectangle(0, 0, 800, 480), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(633, 172), New Rectangle(0, 186, 151, 151), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(576, 345), New Rectangle(163, 186, 128, 128), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(-18, -18), New Rectangle(490, 630, 118, 118), Color.FromNonPremultiplied(255, 255, 255, 233))
            Case 4
                spriteBatch.Draw(ResursGame.MenuT, New Vector2(0, 0), New Rectangle(0, 480, 800, 480), Color.White)
                Tuman(True)
                ' Each of the four blocks below draws a 350x108 panel at (llz, L2). It copies the
                ' same region from the lower half of MenuT (source y = L2 + 480), adds 24 slots 15
                ' px wide that may be tinted, draws a 5-px frame, and adds a 95x21 label.
                Dim llz As Single = 30, L2 As Single = 23, lz As Integer = 0
                spriteBatch.Draw(ResursGame.MenuT, New Vector2(llz, L2), New Rectangle(llz, L2 + 480, 350, 108), Color.White)
                For lz = 0 To 23
                    ' A slot gets the reddish overlay when its level number is above L(0,0). For
                    ' example, with L(0,0) = 10, slots lz = 10 to 23 are tinted and slots 0 to 9
                    ' stay clear.
                    If lz + 1 > LevelsGame.L(0, 0) Then
                        ' The last slot is 10 px wide, so the strips end at llz + 23*15 + 10 = llz
                        ' + 355. That is the outer edge of the 5-px right border drawn at llz +
                        ' 350.
                        If lz = 23 Then
                            spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz + lz * 15, L2), New Rectangle(621, 0, 10, 108), Color.FromNonPremultiplied(255, 150, 150, 180))
                        Else
                            spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz + lz * 15, L2), New Rectangle(621, 0, 15, 108), Color.FromNonPremultiplied(255, 150, 150, 180))
                        End If
                    End If
                Next
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz, 108 + L2), New Rectangle(0, 450, 350, 5), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz, L2), New Rectangle(595, 0, 5, 108), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(350 + llz, L2), New Rectangle(595, 0, 5, 108), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz, L2), New Rectangle(0, 450, 350, 5), Color.White)
                ' The four labels differ only in their source rows (290, 326, 363, 399) in HelpT.
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz + 21, L2 + 27), New Rectangle(545, 290, 95, 21), Color.White)

                ' Second panel. Its offset of +25 means slot lz stands for level lz + 25, which
                ' matches the 24-level groups returned by LevelsMap.
                llz = 415 : L2 = 23
                spriteBatch.Draw(ResursGame.MenuT, New Vector2(llz, L2), New Rectangle(llz, L2 + 480, 350, 108), Color.White)
                For lz = 0 To 23
                    If lz + 25 > LevelsGame.L(0, 0) Then
                        If lz = 23 Then
                            spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz + lz * 15, L2), New Rectangle(621, 0, 10, 108), Color.FromNonPremultiplied(255, 150, 150, 180))
                        Else
                            spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz + lz * 15, L2), New Rectangle(621, 0, 15, 108), Color.FromNonPremultiplied(255, 150, 150, 180))
                        End If
                    End If
                Next
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz, 108 + L2), New Rectangle(0, 450, 350, 5), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz, L2), New Rectangle(595, 0, 5, 108), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(350 + llz, L2), New Rectangle(595, 0, 5, 108), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz, L2), New Rectangle(0, 450, 350, 5), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz + 21, L2 + 27), New Rectangle(545, 326, 95, 21), Color.White)
                ' Third and fourth panels, one row lower at y = 162, with offsets of 49 and 73.
                llz = 30 : L2 = 162
                spriteBatch.Draw(ResursGame.MenuT, New Vector2(llz, L2), New Rectangle(llz, L2 + 480, 350, 108), Color.White)
                For lz = 0 To 23
                    If lz + 49 > LevelsGame.L(0, 0) Then
                        If lz = 23 Then
                            spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz + lz * 15, L2), New Rectangle(621, 0, 10, 108), Color.FromNonPremultiplied(255, 150, 150, 180))
                        Else
                            spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz + lz * 15, L2), New Rectangle(621, 0, 15, 108), Color.FromNonPremultiplied(255, 150, 150, 180))
                        End If
                    End If
                Next
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz, 108 + L2), New Rectangle(0, 450, 350, 5), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz, L2), New Rectangle(595, 0, 5, 108), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(350 + llz, L2), New Rectangle(595, 0, 5, 108), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz, L2), New Rectangle(0, 450, 350, 5), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz + 21, L2 + 27), New Rectangle(545, 363, 95, 21), Color.White)
                llz = 415 : L2 = 162
                spriteBatch.Draw(ResursGame.MenuT, New Vector2(llz, L2), New Rectangle(llz, L2 + 480, 350, 108), Color.White)
                For lz = 0 To 23
                    If lz + 73 > LevelsGame.L(0, 0) Then
                        If lz = 23 Then
                            spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz + lz * 15, L2), New Rectangle(621, 0, 10, 108), Color.FromNonPremultiplied(255, 150, 150, 180))
                        Else
                            spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz + lz * 15, L2), New Rectangle(621, 0, 15, 108), Color.FromNonPremultiplied(255, 150, 150, 180))
                        End If
                    End If
                Next
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz, 108 + L2), New Rectangle(0, 450, 350, 5), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz, L2), New Rectangle(595, 0, 5, 108), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(350 + llz, L2), New Rectangle(595, 0, 5, 108), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz, L2), New Rectangle(0, 450, 350, 5), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(llz + 21, L2 + 27), New Rectangle(545, 399, 95, 21), Color.White)

                ' 81 strips 10 px wide cover x = 0 to 810, which spans the full 800-px width at y
                ' = 280.
                For lz = 0 To 80
                    spriteBatch.Draw(ResursGame.AllT, New Vector2(lz * 10, 280), New Rectangle(570, 0, 10, 180), Color.White)
                Next
                spriteBatch.Draw(ResursGame.PoleT, New Vector2(763, 350), New Rectangle(168, 562, 90, 93), Color.FromNonPremultiplied(255, 255, 255, 205))
                spriteBatch.Draw(ResursGame.PoleT, New Vector2(740, 390), New Rectangle(379, 586, 88, 72), Color.FromNonPremultiplied(255, 255, 255, 227))
                spriteBatch.Draw(ResursGame.PoleT, New Vector2(356, 435), New Rectangle(168, 562, 90, 93), Color.FromNonPremultiplied(255, 255, 255, 127))
                spriteBatch.Draw(ResursGame.PoleT, New Vector2(427, 375), New Rectangle(168, 562, 90, 93), Color.FromNonPremultiplied(255, 255, 255, 221))
                spriteBatch.Draw(ResursGame.PoleT, New Vector2(475, 387), New Rectangle(275, 590, 86, 68), Color.FromNonPremultiplied(255, 255, 255, 230))
                spriteBatch.Draw(ResursGame.PoleT, New Vector2(518, 363), New Rectangle(168, 562, 90, 93), Color.FromNonPremultiplied(255, 255, 255, 231))
                spriteBatch.Draw(ResursGame.PoleT, New Vector2(450, 447), New Rectangle(3, 642, 126, 14), Color.FromNonPremultiplied(255, 255, 255, 232))
                spriteBatch.Draw(ResursGame.PoleT, New Vector2(240, 395), New Rectangle(379, 586, 88, 72), Color.FromNonPremultiplied(255, 255, 255, 200))
                spriteBatch.Draw(ResursGame.PoleT, New Vector2(206, 377), New Rectangle(168, 562, 90, 93), Color.FromNonPremultiplied(255, 255, 255, 210))
                spriteBatch.Draw(ResursGame.PoleT, New Vector2(0, 427), New Rectangle(168, 562, 90, 93), Color.FromNonPremultiplied(255, 255, 255, 90))
                spriteBatch.Draw(ResursGame.PoleT, New Vector2(-55, 395), New Rectangle(168, 562, 90, 93), Color.FromNonPremultiplied(255, 255, 255, 100))
                For lz = 0 To 7
                    spriteBatch.Draw(ResursGame.PoleT, New Vector2(lz * 100, 450), New Rectangle(375, 555, 100, 30), Color.White)
                Next
                ' The raw sum is turned into a rounded percentage and a marker x-offset. For
                ' example, a sum of 100 gives Zv = 34.6, which becomes 35, so "35%" is shown;
                ' ZvezdP becomes 225, so the marker is drawn at x = 297.
                ZvezdP = SummaZvezd()
                ' Assigning a Single to an Integer rounds here rather than truncating, because VB
                ' rounds implicit conversions (to the nearest even number on a tie).
                Zv = ZvezdP * 0.346F
                zt = Zv.ToString + "%"
                ZvezdP = ZvezdP * 2.25F
                ' Three stacked 1-px lines, 33 px tall, under the marker form a faint vertical
                ' line from y = 325 to 424.
                spriteBatch.Draw(ResursGame.PoleT, New Vector2(ZvezdP + 72, 325), New Rectangle(312, 435, 1, 33), Color.FromNonPremultiplied(0, 0, 0, 50))
                spriteBatch.Draw(ResursGame.PoleT, New Vector2(ZvezdP + 72, 358), New Rectangle(312, 435, 1, 33), Color.FromNonPremultiplied(0, 0, 0, 50))
                spriteBatch.Draw(ResursGame.PoleT, New Vector2(ZvezdP + 72, 391), New Rectangle(312, 435, 1, 33), Color.FromNonPremultiplied(0, 0, 0, 50))

                spriteBatch.Draw(ResursGame.PoleT, New Vector2(ZvezdP + 30, 296), New Rectangle(394, 434, 81, 33), Color.White)
                spriteBatch.DrawString(ResursGame.sFs, zt, New Vector2(ZvezdP + 67, 300), Color.Black)
                spriteBatch.Draw(ResursGame.PoleT, New Vector2(ZvezdP + 27, 416), New Rectangle(63, 550, 94, 48), Color.White)
                ' Checkpoints appear once the marker passes them. ZvezdP + 93 > 240 needs a sum of
                ' 66 or more, > 475 needs 170 or more, and > 740 needs 288 or more (using 2.25 px
                ' per unit).
                If (ZvezdP + 93) > 240 Then spriteBatch.Draw(ResursGame.PoleT, New Vector2(240, 336), New Rectangle(314, 552, 43, 30), Color.FromNonPremultiplied(255, 255, 255, 250))
                If (ZvezdP + 93) > 475 Then spriteBatch.Draw(ResursGame.PoleT, New Vector2(475, 336), New Rectangle(314, 552, 43, 30), Color.FromNonPremultiplied(255, 255, 255, 250))
                If (ZvezdP + 93) > 740 Then
                    spriteBatch.Draw(ResursGame.PoleT, New Vector2(740, 336), New Rectangle(314, 552, 43, 30), Color.FromNonPremultiplied(255, 255, 255, 250))
                Else
                End If
            Case 5
                spriteBatch.Draw(ResursGame.MenuT, New Vector2(0, 0), New Rectangle(0, 480, 800, 480), Color.White)
                Tuman(True)
                ' A grid of 6 columns by 4 rows holds 24 level tiles. They are numbered from
                ' LevelsMap(Zona) + 1 up to that base + 24.
                Dim nL As Integer = 0, Pz As New Vector2, sdv As Single = 0
                Dim xi, yj As Integer
                nL = LevelsMap(Zona)
                For yj = 0 To 3
                    For xi = 0 To 5
                        ' Tiles sit 133 px apart horizontally and 118 px apart vertically,
                        ' starting at (9, 18). The hit box is 125x112, the same size as the tile
                        ' sprite.
                        Pz.X = 9 + xi * 133
                        Pz.Y = 18 + yj * 118
                        nL += 1
                        Dim ms As MouseState = Mouse.GetState()
                        ' A click counts only when the left button is down, Dn is False, the tile
                        ' number is no more than L(0,0) + 1, and t1 lies strictly inside the tile.
                        ' The edges themselves do not count.
                        If (ms.LeftButton = ButtonState.Pressed And Dn = False And LevelsGame.L(0, 0) + 2 > nL) AndAlso (t1.X > Pz.X And t1.X < Pz.X + 125) AndAlso (t1.Y > Pz.Y And t1.Y < Pz.Y + 112) Then
                            ' Tile numbers below 24 start a level: LT is set before
                            ' LevelsGame.Levels is called, and then Scene moves to 9. Number 24
                            ' and every tile in the higher groups go to ResursGame.OpenMarcet
                            ' instead.
                            If nL < 24 Then
                                ResursGame.clickS.Play()
                                LevelsGame.LT = nL
                                LevelsGame.Levels()
                                Scene = 9
                                Dn = True
                            Else
                                Dn = True
                                ResursGame.clickS.Play()
                                ResursGame.OpenMarcet()
                            End If
                        End If
                        ' There are three looks. Tiles up to L(0,0) get full stars according to
                        ' their L row. Tile L(0,0) + 1 is opaque with faint stars at alpha 18.
                        ' Tiles beyond that are drawn at half alpha.
                        If LevelsGame.L(0, 0) + 1 > nL Then
                            spriteBatch.Draw(ResursGame.AllT, Pz, New Rectangle(0, 350, 125, 112), Color.White)
                            ' Numbers of one digit are shifted 5 px right so that they line up
                            ' with the two-digit numbers.
                            If nL > 9 Then sdv = 0 Else sdv = 5
                            spriteBatch.DrawString(ResursGame.sFs, nL.ToString, New Vector2(Pz.X + 81 + sdv, Pz.Y + 65), Color.White)
                            spriteBatch.Draw(ResursGame.AllT, New Vector2(Pz.X - 5, Pz.Y - 13), New Rectangle(136, 344, 57, 55), Color.White)
                            ' The left star always uses the row-344 frame. The middle star uses
                            ' row 344 when L(nL,0) > 0, and the right star does so when L(nL,1) >
                            ' 0. Otherwise the row-399 frame is drawn.
                            If LevelsGame.L(nL, 0) > 0 Then
                                spriteBatch.Draw(ResursGame.AllT, New Vector2(Pz.X + 36, Pz.Y - 21), New Rectangle(136, 344, 57, 55), Color.FromNonPremultiplied(255, 255, 255, 255))
                            Else
                                spriteBatch.Draw(ResursGame.AllT, New Vector2(Pz.X + 36, Pz.Y - 21), New Rectangle(136, 399, 57, 55), Color.FromNonPremultiplied(255, 255, 255, 250))
                            End If
                            If LevelsGame.L(nL, 1) > 0 Then
                                spriteBatch.Draw(ResursGame.AllT, New Vector2(Pz.X + 77, Pz.Y - 13), New Rectangle(136, 344, 57, 55), Color.FromNonPremultiplied(255, 255, 255, 255))
                            Else
                                spriteBatch.Draw(ResursGame.AllT, New Vector2(Pz.X + 77, Pz.Y - 13), New Rectangle(136, 399, 57, 55), Color.FromNonPremultiplied(255, 255, 255, 250))
                            End If
                        ElseIf LevelsGame.L(0, 0) + 2 > nL Then
                            spriteBatch.Draw(ResursGame.AllT, Pz, New Rectangle(0, 350, 125, 112), Color.White)
                            If nL > 9 Then sdv = 0 Else sdv = 5
                            spriteBatch.DrawString(ResursGame.sFs, nL.ToString, New Vector2(Pz.X + 81 + sdv, Pz.Y + 65), Color.White)
                            spriteBatch.Draw(ResursGame.AllT, New Vector2(Pz.X - 5, Pz.Y - 13), New Rectangle(136, 399, 57, 55), Color.FromNonPremultiplied(255, 255, 255, 18))
                            spriteBatch.Draw(ResursGame.AllT, New Vector2(Pz.X + 36, Pz.Y - 21), New Rectangle(136, 399, 57, 55), Color.FromNonPremultiplied(255, 255, 255, 18))
                            spriteBatch.Draw(ResursGame.AllT, New Vector2(Pz.X + 77, Pz.Y - 13), New Rectangle(136, 399, 57, 55), Color.FromNonPremultiplied(255, 255, 255, 18))
                        Else
                            ' Tiles that cannot be reached are drawn at alpha 127, with nearly
                            ' invisible stars, and they ignore clicks because of the L(0,0) + 2
                            ' test above.
                            spriteBatch.Draw(ResursGame.AllT, Pz, New Rectangle(0, 350, 125, 112), Color.FromNonPremultiplied(255, 255, 255, 127))
                            If nL > 9 Then sdv = 0 Else sdv = 5
                            spriteBatch.DrawString(ResursGame.sFs, nL.ToString, New Vector2(Pz.X + 81 + sdv, Pz.Y + 65), Color.White)
                            spriteBatch.Draw(ResursGame.AllT, New Vector2(Pz.X - 5, Pz.Y - 13), New Rectangle(136, 344, 57, 55), Color.FromNonPremultiplied(255, 255, 255, 18))
                            spriteBatch.Draw(ResursGame.AllT, New Vector2(Pz.X + 36, Pz.Y - 21), New Rectangle(136, 344, 57, 55), Color.FromNonPremultiplied(255, 255, 255, 18))
                            spriteBatch.Draw(ResursGame.AllT, New Vector2(Pz.X + 77, Pz.Y - 13), New Rectangle(136, 344, 57, 55), Color.FromNonPremultiplied(255, 255, 255, 18))
                        End If
                    Next
                Next
                ' The text is drawn twice, offset by one pixel, in white and then in translucent
                ' black.
                spriteBatch.DrawString(ResursGame.sFs, "esc-return", New Vector2(680, -3), Color.FromNonPremultiplied(255, 255, 255, 255))
                spriteBatch.DrawString(ResursGame.sFs, "esc-return", New Vector2(679, -4), Color.FromNonPremultiplied(0, 0, 0, 180))
            ' Cases 6, 7, 10, 13, 16 and 19 are empty, so those scene values draw nothing here.
            Case 6
            Case 7
            Case 9
                PoleGame.DrawPole()
            Case 10
            Case 12
                PoleGame.DrawPole()
                spriteBatch.Draw(ResursGame.AllT, New Vector2(729, 408), New Rectangle(227, 0, 76, 66), Color.White)
                Tuman(True)
                ' Cases 12, 15, 18, 25 and 27 share one layout: the field, a corner image, a
                ' Tuman(True) overlay, a 540x240 panel at (120, 120), a heading and three images.
                ' They differ in the heading and in the picture at (533, 233).
                spriteBatch.Draw(ResursGame.WinT, New Vector2(120, 120), New Rectangle(0, 0, 540, 240), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(145, 136), New Rectangle(210, 339, 259, 72), Color.White)

                spriteBatch.Draw(ResursGame.AllT, New Vector2(533, 233), New Rectangle(0, 186, 151, 151), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(500, 93), New Rectangle(0, 490, 128, 128), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(412, 209), New Rectangle(303, 203, 101, 101), Color.White)
            Case 13
            Case 15
                PoleGame.DrawPole()
                spriteBatch.Draw(ResursGame.AllT, New Vector2(729, 408), New Rectangle(227, 0, 76, 66), Color.White)
                Tuman(True)
                spriteBatch.Draw(ResursGame.WinT, New Vector2(120, 120), New Rectangle(0, 0, 540, 240), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(145, 136), New Rectangle(208, 418, 259, 81), Color.White)
                ' The picture depends on which resource is at zero, and Fuel is checked first. If
                ' neither Fuel nor Armor is 0, no picture is drawn at (533, 233).
                If Tank.Fuel = 0 Then
                    spriteBatch.Draw(ResursGame.AllT, New Vector2(533, 233), New Rectangle(163, 630, 151, 151), Color.White)
                ElseIf Tank.Armor = 0 Then
                    spriteBatch.Draw(ResursGame.AllT, New Vector2(533, 233), New Rectangle(326, 630, 151, 151), Color.White)
                End If
                spriteBatch.Draw(ResursGame.AllT, New Vector2(500, 93), New Rectangle(0, 490, 128, 128), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(412, 209), New Rectangle(303, 203, 101, 101), Color.White)
            Case 16
            Case 18
                PoleGame.DrawPole()
                spriteBatch.Draw(ResursGame.AllT, New Vector2(729, 408), New Rectangle(227, 0, 76, 66), Color.White)
                Tuman(True)
                spriteBatch.Draw(ResursGame.WinT, New Vector2(120, 120), New Rectangle(0, 0, 540, 240), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(135, 127), New Rectangle(208, 511, 311, 100), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(146, 314), New Rectangle(347, 91, 95, 95), Color.White) 'лево
                ' Exactly one of each pair of frames is drawn at x = 226 and at x = 306. The frame
                ' is chosen by PoleGame.Vrag and by whether Tank.Armor is above 2.
                If PoleGame.Vrag = False Then spriteBatch.Draw(ResursGame.AllT, New Vector2(226, 314), New Rectangle(347, 91, 95, 95), Color.White) 'лево
                If PoleGame.Vrag = True Then spriteBatch.Draw(ResursGame.AllT, New Vector2(226, 314), New Rectangle(437, 91, 95, 95), Color.FromNonPremultiplied(255, 255, 255, 255)) 'лево вкл
                If Tank.Armor > 2 Then spriteBatch.Draw(ResursGame.AllT, New Vector2(306, 314), New Rectangle(347, 91, 95, 95), Color.White) 'право вкл
                If Tank.Armor <= 2 Then spriteBatch.Draw(ResursGame.AllT, New Vector2(306, 314), New Rectangle(437, 91, 95, 95), Color.FromNonPremultiplied(255, 255, 255, 255)) 'право

                ' This help strip appears here only for levels below 6. Scene 27 draws it
                ' unconditionally.
                If LevelsGame.LT < 6 Then spriteBatch.Draw(ResursGame.HelpT, New Vector2(5, 365), New Rectangle(4, 494, 630, 118), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(533, 233), New Rectangle(0, 630, 151, 151), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(500, 93), New Rectangle(0, 490, 128, 128), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(412, 209), New Rectangle(303, 203, 101, 101), Color.White)
            Case 19
            Case 21
                PoleGame.DrawPole()
                ' This uses the lighter overlay (alpha 99), so the field stays more visible behind
                ' the help sheets.
                Tuman(False)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(50, 75), New Rectangle(0, 0, 159, 168), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(230, 75), New Rectangle(169, 0, 159, 168), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(410, 75), New Rectangle(339, 0, 159, 168), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(135, 243), New Rectangle(0, 168, 530, 221), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(118, 12), New Rectangle(0, 403, 480, 40), Color.White)
                spriteBatch.DrawString(ResursGame.sFs, "esc-return", New Vector2(603, 453), Color.FromNonPremultiplied(255, 255, 255, 255))
                spriteBatch.DrawString(ResursGame.sFs, "esc-return", New Vector2(602, 452), Color.FromNonPremultiplied(0, 0, 0, 180))
            Case 23
                ' Scene 23 is the field with the small badge at top left, and scenes 25 and 27
                ' draw the same badge over their panels.
                PoleGame.DrawPole()
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(9, 9), New Rectangle(559, 254, 83, 18), Color.White)
            ' The same as case 12, plus the badge described at case 23.
            Case 25
                PoleGame.DrawPole()

                spriteBatch.Draw(ResursGame.AllT, New Vector2(729, 408), New Rectangle(227, 0, 76, 66), Color.White)
                Tuman(True)
                spriteBatch.Draw(ResursGame.WinT, New Vector2(120, 120), New Rectangle(0, 0, 540, 240), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(145, 136), New Rectangle(210, 339, 259, 72), Color.White)

                spriteBatch.Draw(ResursGame.AllT, New Vector2(533, 233), New Rectangle(0, 186, 151, 151), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(500, 93), New Rectangle(0, 490, 128, 128), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(412, 209), New Rectangle(303, 203, 101, 101), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(9, 9), New Rectangle(559, 254, 83, 18), Color.White)
            Case 27
                PoleGame.DrawPole()

                spriteBatch.Draw(ResursGame.AllT, New Vector2(729, 408), New Rectangle(227, 0, 76, 66), Color.White)
                Tuman(True)
                spriteBatch.Draw(ResursGame.WinT, New Vector2(120, 120), New Rectangle(0, 0, 540, 240), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(135, 127), New Rectangle(208, 511, 311, 100), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(146, 314), New Rectangle(347, 91, 95, 95), Color.White) 'лево
                If PoleGame.Vrag = False Then spriteBatch.Draw(ResursGame.AllT, New Vector2(226, 314), New Rectangle(347, 91, 95, 95), Color.White) 'лево
                If PoleGame.Vrag = True Then spriteBatch.Draw(ResursGame.AllT, New Vector2(226, 314), New Rectangle(437, 91, 95, 95), Color.FromNonPremultiplied(255, 255, 255, 255)) 'лево вкл
                If Tank.Armor > 2 Then spriteBatch.Draw(ResursGame.AllT, New Vector2(306, 314), New Rectangle(347, 91, 95, 95), Color.White) 'право вкл
                If Tank.Armor <= 2 Then spriteBatch.Draw(ResursGame.AllT, New Vector2(306, 314), New Rectangle(437, 91, 95, 95), Color.FromNonPremultiplied(255, 255, 255, 255)) 'право
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(5, 365), New Rectangle(4, 494, 630, 118), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(533, 233), New Rectangle(0, 630, 151, 151), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(500, 93), New Rectangle(0, 490, 128, 128), Color.White)
                spriteBatch.Draw(ResursGame.AllT, New Vector2(412, 209), New Rectangle(303, 203, 101, 101), Color.White)
                spriteBatch.Draw(ResursGame.HelpT, New Vector2(9, 9), New Rectangle(559, 254, 83, 18), Color.White)
        End Select
    End Sub

    ''' <summary>
    ''' Takes the first free Bah slot, the lowest index with vD = 0, and calls Formiruem on it with
    ''' the given position. The sound plays only when a slot was found. If all 9 slots are busy, the
    ''' call does nothing.
    ''' </summary>
    Sub BahNew(ByVal X As Single, ByVal Y As Single)
        Dim lz As Integer
        For lz = 0 To AmmoS
            If Bah(lz).vD = 0 Then
                Bah(lz).Formiruem(X, Y)
                ResursGame.BahS.Play()
                Exit Sub
            End If
        Next
    End Sub


    ''' <summary>
    ''' Resets a round. It clears Vzriv, sets the Air fields, clears all six planes of P and also
    ''' Ptemp over the 12x8 grid, frees every Am and Bah slot, clears dimP 0 to 12, and sets the
    ''' Tank values and PoleGame.aT.
    ''' </summary>
    Sub GamesNew()
        Vzriv = False
        Air.Vid = 0 : Air.T = 10 : Air.V = 0 : Air.R = 0.8
        PoleGame.NoAmmo = 0
        Dim x, y As Integer
        For y = 0 To 7
            For x = 0 To 11
                PoleGame.P(x, y, 0) = 0 : PoleGame.P(x, y, 1) = 0 : PoleGame.P(x, y, 2) = 0 : PoleGame.P(x, y, 3) = 0 : PoleGame.P(x, y, 4) = 0 : PoleGame.P(x, y, 5) = 0 : PoleGame.Ptemp(x, y) = 0
            Next
        Next
        ' Setting vN and vD to 0 marks the slots as free. BahNew depends on vD = 0 to find a free
        ' Bah slot.
        For x = 0 To AmmoS
            Am(x).vN = 0
            Bah(x).vD = 0
        Next
        For x = 0 To 12
            ResursGame.dimP(x).zeroDim()
        Next
        Tank.StParametrs(11, 7, 3, 78, 1)
        PoleGame.aT = 255
    End Sub

    ''' <summary>
    ''' Tiles a 60x60 PoleT patch over the screen. Columns 0 to 13 and rows 0 to 7 give 840x480,
    ''' which covers 800x480. panel = True draws it at alpha 190 and False at alpha 99.
    ''' </summary>
    Sub Tuman(ByVal panel As Boolean)
        Dim i, j As Integer, Pl As Byte = 0, bL As Integer = 13, Swb As New Vector2
        If panel = False Then Pl = 99 Else Pl = 190
        For j = 0 To 7
            For i = 0 To bL
                Swb.X = i * 60 : Swb.Y = j * 60
                spriteBatch.Draw(ResursGame.PoleT, Swb, New Rectangle(300, 360, 60, 60), Color.FromNonPremultiplied(255, 255, 255, Pl))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Converts degrees to radians. Inputs of 360 or more are reduced by 360 once. For example, 390
    ''' becomes 30, which gives about 0.5236. Negative inputs are converted unchanged.
    ''' </summary>
    Function Radian(ByVal gradus As Single) As Single
        If gradus >= 360 Then gradus = gradus - 360
        ' The factor is computed in Double and narrowed to Single on return.
        Return (Math.PI / 180) * gradus
    End Function

    ''' <summary>
    ''' Writes all 97 rows (0 to 96) of the L table, using the row index as the entry name. Column 0
    ''' goes under "Combat" and column 1 under "Combats".
    ''' </summary>
    Sub SaveGame()
        Dim lz As Integer
        For lz = 0 To 96
            ' The section names must stay identical to those in LoadGame. Otherwise saved progress
            ' reads back as the default 0.
            ResursGame.FilR.WriteInteger("Combat", lz.ToString, LevelsGame.L(lz, 0))
            ResursGame.FilR.WriteInteger("Combats", lz.ToString, LevelsGame.L(lz, 1))
        Next
    End Sub

    ''' <summary>
    ''' The mirror of SaveGame. Any entry that is missing loads as 0, so a store with nothing saved
    ''' yields L(0,0) = 0. In scene 5 that leaves only tile 1 clickable.
    ''' </summary>
    Sub LoadGame()
        Dim lz As Integer
        For lz = 0 To 96
            LevelsGame.L(lz, 0) = ResursGame.FilR.GetInteger("Combat", lz.ToString, 0)
            LevelsGame.L(lz, 1) = ResursGame.FilR.GetInteger("Combats", lz.ToString, 0)
        Next
    End Sub

    ''' <summary>
    ''' Copies plane 4 of the 12x8 field into PoleGame.Zap so that Vostanovit can put it back. It
    ''' must run before Vostanovit, or the restore uses whatever Zap already holds.
    ''' </summary>
    Sub Zapomnit()
        Dim i, j As Integer
        For j = 0 To 7
            For i = 0 To 11
                PoleGame.Zap(i, j) = PoleGame.P(i, j, 4)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Puts plane 4 back from Zap. Any cell with a positive restored value and a plane-3 value
    ''' below 4 has plane 3 cleared to 0. Cells whose plane-3 value is 4 or more keep it.
    ''' </summary>
    Sub Vostanovit()
        Dim i, j As Integer
        For j = 0 To 7
            For i = 0 To 11
                PoleGame.P(i, j, 4) = PoleGame.Zap(i, j)
                If PoleGame.P(i, j, 4) > 0 And PoleGame.P(i, j, 3) < 4 Then PoleGame.P(i, j, 3) = 0
            Next
        Next
    End Sub

    ''' <summary>
    ''' Maps a level number to the base of its group of 24. For example, 1 to 24 give 0, 25 to 48
    ''' give 24, 49 to 72 give 48, and 73 or more give 72. Zero and negative values fall into the
    ''' first group.
    ''' </summary>
    Function LevelsMap(ByVal tL As Integer) As Integer
        Dim grLevel As Integer = 0
        If tL < 25 Then grLevel = 0
        If tL < 49 And tL > 24 Then grLevel = 24
        If tL < 73 And tL > 48 Then grLevel = 48
        If tL > 72 Then grLevel = 72
        Return grLevel
    End Function

    ''' <summary>
    ''' Adds L(0,0), capped at 96, to both columns of rows 1 to 96. For example, with L(0,0) = 10
    ''' and rows 1 to 10 holding 1 in both columns, the sum is 10 + 20 = 30. Case 4 turns this into
    ''' a 10% label and a marker offset of 67.5 px.
    ''' </summary>
    Function SummaZvezd() As Integer
        Dim sZ As Integer = LevelsGame.L(0, 0), lz As Integer
        ' Only the starting value is capped. The per-row values are added as stored.
        If sZ > 96 Then sZ = 96
        For lz = 1 To 96
            sZ += LevelsGame.L(lz, 0)
            sZ += LevelsGame.L(lz, 1)
        Next
        Return sZ
    End Function

End Module
