' Drives one tank across a 12 by 8 grid of 60-pixel tiles and draws it, its track marks and its
' exhaust smoke each frame. Draw is the per-frame entry: while tP is positive it only counts that
' pause down, otherwise it calls Update, which spends fuel, moves the tank through Dvig (or
' naPlotike while Plot is set) and ends the game when fuel or armor runs out. Once the tank
' reaches or passes the centre of its target tile nX, nY, Priehal snaps it there and Podumat picks
' the next tile with Prohod, or hands off to Povorot for turns and shots. StParametrs places the
' tank on a tile centre with that same tile as its target, so the first arrival check fires at
' once.
Imports Microsoft.Xna.Framework
Imports Microsoft.Xna.Framework.Graphics

Public Class TankC

    ''' <summary>
    ''' Smoke particle table used only by Dimit: per row, column 0 is the phase (0 free, 1 fading
    ''' in, 2 fading out), 1 and 2 the drawn position, 3 the alpha, 4 and 5 the per-fps velocity, 6
    ''' the grey shade.
    ''' </summary>
    Public B(90, 6) As Single
    ''' <summary>
    ''' Lets Dimit spawn new smoke; Draw sets it only while the game runs, so existing puffs still
    ''' fade out after a stop.
    ''' </summary>
    Public dimitT As Boolean = True

    Public Ammo As Integer = 3
    Public Armor As Integer = 3
    ''' <summary>
    ''' A full tank of 78 drains at 0.001 * fps per Update, so it lasts 78000 / fps Updates of plain
    ''' driving.
    ''' </summary>
    Public Fuel As Single = 78
    ''' <summary>
    ''' Pixel centre of the tank; a tile's centre is tile * 60 + 30, and Mt is the same point
    ''' shifted 2 pixels for the shadow.
    ''' </summary>
    Public M, Mt As Vector2
    ''' <summary>
    ''' Current tile, recomputed from M by Mesto; valid values are 0 to 11 for tX and 0 to 7 for tY,
    ''' the range Prohod and Mesto check.
    ''' </summary>
    Public tX As Integer = 4
    Public tY As Integer = 7
    ''' <summary>
    ''' Target tile; Priehal fires only while the current tile equals it, and Podumat or Povorot
    ''' sets the next one.
    ''' </summary>
    Public nX As Integer = 0
    Public nY As Integer = 0
    ''' <summary>
    ''' Drawn rotation in degrees, matching Dn as 1 = 0, 2 = 90, 3 = 180, 4 = 270; during a turn
    ''' Povorot moves it in steps, briefly reaching -90 or 360.
    ''' </summary>
    Public tA As Single = 0
    ''' <summary>
    ''' Pause timer: while above zero Draw counts it down by 0.01 * fps and skips Update, so the
    ''' tank stands still and lays no tracks.
    ''' </summary>
    Public tP As Single = 0
    ''' <summary>
    ''' Base speed in pixels per unit of fps before division by vK; it also sets the track alpha and
    ''' the smoke spawn threshold.
    ''' </summary>
    Public V As Single = 0.07
    ''' <summary>
    ''' Degrees of turn per unit of fps; a 90-degree turn at 0.09 takes 1000 / fps calls of Povorot.
    ''' </summary>
    Public Va As Single = 0.09

    ''' <summary>
    ''' Speed divisor kept between frames, so a P(tX, tY, 0) value outside 0 to 2 leaves the
    ''' previous frame's divisor in place.
    ''' </summary>
    Private vK As Single = 1

    ''' <summary>
    ''' 1 moves along Dn, 2 moves against it (reversing), more slowly in both Dvig and naPlotike.
    ''' </summary>
    Public Dv As Integer = 1
    ''' <summary>
    ''' Facing: 1 up (negative Y), 2 right, 3 down, 4 left.
    ''' </summary>
    Public Dn As Integer = 1
    ''' <summary>
    ''' While set, Update drives through naPlotike instead of Dvig, burns no fuel and draws the
    ''' overlay sprite under the tank.
    ''' </summary>
    Public Plot As Boolean = False
    ''' <summary>
    ''' Highest index of the track ring buffer, so it holds SlS + 1 = 55 marks.
    ''' </summary>
    Private Const SlS As Integer = 54
    ''' <summary>
    ''' Countdown between track marks: from 6 at 0.1 * fps per frame, a new mark is considered every
    ''' 60 / fps frames.
    ''' </summary>
    Private SlT As Single = 0
    Private SledT As Integer = 0
    ''' <summary>
    ''' Track ring buffer: column 0 alpha (0 or less means unused), 1 and 2 position, 3 angle; SledT
    ''' is the next slot to overwrite.
    ''' </summary>
    Private Sled(SlS, 3) As Single


    ''' <summary>
    ''' Resets the tank for a new start at tile (x, y) with the given ammo, fuel and facing an;
    ''' armor always returns to 3, while Dv is left as it was.
    ''' </summary>
    Public Sub StParametrs(ByVal x As Integer, ByVal y As Integer, ByVal am As Integer, ByVal fu As Single, ByVal an As Integer)
        Plot = False
        Armor = 3
        tX = x
        tY = y
        Ammo = am
        Fuel = fu
        Dn = an
        ' An an outside 1 to 4 leaves tA at its previous value.
        Select Case Dn
            Case 1 : tA = 0
            Case 2 : tA = 90
            Case 3 : tA = 180
            Case 4 : tA = 270
        End Select

        UbratSled()
        ' Example: x = 4, y = 7 puts M at (270, 450); nX, nY equal tX, tY, so the next Priehal
        ' snaps here and lets Podumat choose the first move.
        M.X = tX * 60 + 30
        M.Y = tY * 60 + 30
        nX = tX
        nY = tY
    End Sub


    ''' <summary>
    ''' Zeroing only the alpha column is enough, because DrawSled draws only entries with positive
    ''' alpha; SledT keeps its position.
    ''' </summary>
    Public Sub UbratSled()
        For S As Integer = 0 To SlS
            Sled(S, 0) = 0
        Next
    End Sub

    ''' <summary>
    ''' Per-frame entry: movement runs only when the game is not stopped and no pause is pending,
    ''' but tracks, tank and smoke are drawn in every case.
    ''' </summary>
    Public Sub Draw()

        If Not StopGame Then
            ' A shot, a hit or a pickup sets tP, so these frames skip Update and the tank holds
            ' its position until the pause runs out.
            If tP > 0 Then
                tP -= 0.01 * fps

                If Plot Then spriteBatch.Draw(PoleT, New Vector2(M.X - 30, M.Y - 30), New Rectangle(7 * 60, 4 * 60, 60, 60), Color.White)
            Else
                tP = 0
                Update()
            End If
            dimitT = True
        Else
            dimitT = False
        End If

        DrawSled()

        ' Both branches draw the same shadow; only the body sprite changes, taking the column 7
        ' frame once armor has reached zero.
        If Armor < 1 Then
            Mt.X = M.X + 2
            Mt.Y = M.Y + 2
            spriteBatch.Draw(PoleT, Mt, New Rectangle(6 * 60, 3 * 60, 60, 60), Color.FromNonPremultiplied(0, 0, 0, 250), Radian(tA), New Vector2(30, 30), New Vector2(1, 1), SpriteEffects.None, 0)
            spriteBatch.Draw(PoleT, M, New Rectangle(7 * 60, 2 * 60, 60, 60), Color.White, Radian(tA), New Vector2(30, 30), New Vector2(1, 1), SpriteEffects.None, 0)
        Else
            Mt.X = M.X + 2
            Mt.Y = M.Y + 2
            spriteBatch.Draw(PoleT, Mt, New Rectangle(6 * 60, 3 * 60, 60, 60), Color.FromNonPremultiplied(0, 0, 0, 250), Radian(tA), New Vector2(30, 30), New Vector2(1, 1), SpriteEffects.None, 0)
            spriteBatch.Draw(PoleT, M, New Rectangle(6 * 60, 2 * 60, 60, 60), Color.White, Radian(tA), New Vector2(30, 30), New Vector2(1, 1), SpriteEffects.None, 0)
        End If

        Dimit()
    End Sub

    ''' <summary>
    ''' Advances the tank one frame and checks the two ways the game is lost; both checks run in the
    ''' same call, so the second repeats the stop when both conditions hold.
    ''' </summary>
    Private Sub Update()

        If Fuel > 0 Then
            If Plot Then
                spriteBatch.Draw(PoleT, New Vector2(M.X - 30, M.Y - 30), New Rectangle(7 * 60, 4 * 60, 60, 60), Color.White)

                naPlotike()
            Else
                ' Fuel burns only on normal driving, not while Plot is set.
                Fuel -= 0.001 * fps
                Dvig()
            End If
        Else ' если кончилось топливо 
            LogicGame.Dn = True
            Fuel = 0
            Scene = 15
            StopGame = True
            MotorT.Stop()
            EndS.Play()
        End If

        ' The armor loss waits while Vzriv is true and takes effect on a later frame once it
        ' clears.
        If Armor < 1 And Vzriv = False Then ' если кончилось броня 
            LogicGame.Dn = True
            Armor = 0
            Scene = 15
            StopGame = True
            MotorT.Stop()
            EndS.Play()
        End If
    End Sub

    ''' <summary>
    ''' Records a track mark at most every SlT interval and then draws and fades every mark in the
    ''' ring buffer.
    ''' </summary>
    Private Sub DrawSled()

        ' While the interval is still running, the jump skips recording but still reaches the
        ' draw-and-fade loop, so old marks keep fading every frame.
        If SlT > 0 Then SlT -= 0.1 * fps : GoTo 12

        SlT = 6


        ' No mark is recorded during a pause, after the game stops, while Plot is set, or where
        ' P(tX, tY, 2) is 200 or more.
        If tP = 0 And Not StopGame And P(tX, tY, 2) < 200 And Plot = False Then
            ' With V = 0.07 this gives 84, which the clamp below lowers to 81.
            Sled(SledT, 0) = V * 1200
            Sled(SledT, 1) = M.X
            Sled(SledT, 2) = M.Y
            Sled(SledT, 3) = tA
            If Sled(SledT, 0) > 81 Then Sled(SledT, 0) = 81
            SledT += 1
            ' Wraps the write index, so the 56th mark overwrites the oldest slot.
            If SledT > SlS Then SledT = 0
        End If

12:
        ' Each mark is drawn as a 60 by 5 strip rotated about (30, 3), so it lies across the
        ' tank's path at the angle it had when recorded.
        For S As Integer = 0 To SlS
            If Sled(S, 0) > 0 Then
                spriteBatch.Draw(PoleT, New Vector2(Sled(S, 1), Sled(S, 2)), New Rectangle(5 * 60, 2 * 60 + 28, 60, 5), Color.FromNonPremultiplied(255, 255, 255, Sled(S, 0)), Radian(Sled(S, 3)), New Vector2(30, 3), New Vector2(1, 1), SpriteEffects.None, 0)
            End If
            ' This runs for unused slots too, pushing them further below zero, which the
            ' positive-alpha test ignores; a fresh mark at 81 fades out in about 8182 / fps
            ' frames.
            Sled(S, 0) -= 0.0099 * fps
        Next
    End Sub

    ''' <summary>
    ''' Moves M one frame along Dn or against it, applies the pickup on the current tile, then
    ''' checks whether the target centre has been reached.
    ''' </summary>
    Private Sub Dvig()

        ' Pixels per unit of fps equal V / vK: with V = 0.07, a value of 0 gives 0.0583 and 2
        ' gives 0.0438.
        Select Case P(tX, tY, 0)
            Case 0 : vK = 1.2
            Case 1 : vK = 1.4
            Case 2 : vK = 1.6
        End Select

        If P(tX, tY, 2) > 0 Then vK = 1


        ' Checked last, so 333 or Plot overrides both the terrain divisor and the 1 set above.
        If P(tX, tY, 2) = 333 Or Plot Then vK = 1.8

        If Armor > 0 Then

            If Dv = 1 Then
                Select Case Dn
                    Case 1 : M.Y -= V / vK * fps
                    Case 2 : M.X += V / vK * fps
                    Case 3 : M.Y += V / vK * fps
                    Case 4 : M.X -= V / vK * fps
                End Select
            ElseIf Dv = 2 Then
                ' Reversing is 25% slower, for example 1.2 becomes 1.5, giving 0.0467 instead of
                ' 0.0583 pixels per unit of fps.
                vK *= 1.25

                Select Case Dn
                    Case 1 : M.Y += V / vK * fps
                    Case 2 : M.X -= V / vK * fps
                    Case 3 : M.Y -= V / vK * fps
                    Case 4 : M.X += V / vK * fps
                End Select
            End If
        End If


        ' The tile checked is the one from the previous Mesto call, and each case clears P(tX, tY,
        ' 3), so the effect fires only once; damage cases pause for tP = 2, refills for less.
        If P(tX, tY, 3) = 10 Then
            tP = 2
            Armor -= 1
            P(tX, tY, 3) = 0
            BahNew(Tank.M.X - 12, Tank.M.Y - 12)
        ElseIf P(tX, tY, 3) = 11 Then
            tP = 2
            Armor -= 2
            P(tX, tY, 3) = 0
            BahNew(Tank.M.X - 12, Tank.M.Y - 12)
        ElseIf P(tX, tY, 3) = 12 Then
            tP = 2
            Armor -= 3
            P(tX, tY, 3) = 0
            BahNew(Tank.M.X - 12, Tank.M.Y - 12)
        ElseIf P(tX, tY, 3) = 15 Then 'пополняем бк
            tP = 0.5
            Ammo = 3
            P(tX, tY, 3) = 0
            BonusS.Play()
        ElseIf P(tX, tY, 3) = 16 Then 'пополняем baktoplivo
            tP = 0.5
            tP = 1
            Fuel = 78
            P(tX, tY, 3) = 0
            ToplivoS.Play()
        End If


        ' After all move Проверка достиг центра плитки
        If Mesto() Then Priehal()
    End Sub

    ''' <summary>
    ''' Arrival test: the current tile must be the target and the centre must have been reached or
    ''' passed in the direction of travel, which depends on both Dn and Dv.
    ''' </summary>
    Private Sub Priehal()
        If tX = nX And tY = nY Then
            If Dv = 1 Then
                Select Case Dn
                    ' Example: moving up in tile tY = 3 (centre 210), M.Y = 209.9 passes the test,
                    ' M snaps to 210 and Podumat runs.
                    Case 1 : If tY * 60 + 30 > M.Y Then M.X = (tX * 60 + 30) : M.Y = (tY * 60 + 30) : Podumat()
                    Case 2 : If tX * 60 + 30 < M.X Then M.X = (tX * 60 + 30) : M.Y = (tY * 60 + 30) : Podumat()
                    Case 3 : If tY * 60 + 30 < M.Y Then M.X = (tX * 60 + 30) : M.Y = (tY * 60 + 30) : Podumat()
                    Case 4 : If tX * 60 + 30 > M.X Then M.X = (tX * 60 + 30) : M.Y = (tY * 60 + 30) : Podumat()
                End Select
            ElseIf Dv = 2 Then
                Select Case Dn
                    Case 1 : If tY * 60 + 30 < M.Y Then M.X = (tX * 60 + 30) : M.Y = (tY * 60 + 30) : Podumat()
                    Case 2 : If tX * 60 + 30 > M.X Then M.X = (tX * 60 + 30) : M.Y = (tY * 60 + 30) : Podumat()
                    Case 3 : If tY * 60 + 30 > M.Y Then M.X = (tX * 60 + 30) : M.Y = (tY * 60 + 30) : Podumat()
                    Case 4 : If tX * 60 + 30 < M.X Then
                            M.X = (tX * 60 + 30) : M.Y = (tY * 60 + 30) : Podumat()
                        End If
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs at a tile centre: handles Plot entry, repair, level end and bridge-state changes, then
    ''' either hands a turn or shot to Povorot or picks the next tile.
    ''' </summary>
    Private Sub Podumat()

        ' Clearing 333 and setting Plot means Update switches to naPlotike next frame; the jump
        ' skips every check below.
        If P(tX, tY, 2) = 333 Then P(tX, tY, 2) = 0 : Plot = True : GoTo 24
        If P(tX, tY, 3) = 17 AndAlso Armor < 3 Then
            Armor = 3
            BonusS.Play()
        End If

        ' 9999 ends the level: the value of LT selects scene 18 or scene 27, and both paths stop
        ' the game, stop the motor sound and save.
        If P(tX, tY, 3) = 9999 Then
            If LT > 0 Then
                If Armor = 3 Then L(LT, 1) = 1
                If Not Vrag Then L(LT, 0) = 1
                If L(0, 0) < LT Then L(0, 0) = LT
                LogicGame.Dn = True
                Scene = 18
                StopGame = True
                MotorT.Stop()

                upS.Play()
                SaveGame()
            Else
                Scene = 27   'конечный титр
                StopGame = True
                MotorT.Stop()

                upS.Play()
                SaveGame()
            End If
            Exit Sub
        End If

        ' After the tank passes, 200 becomes 400 and 201 becomes 401; Prohod rejects values above
        ' 399 where P(x, y, 1) exceeds 999, so such a tile can then be entered only once.
        If P(tX, tY, 2) = 200 Then P(tX, tY, 2) = 400 : mostS.Play() Else If P(tX, tY, 2) = 201 Then P(tX, tY, 2) = 401 : mostS.Play()

        ' P(tX, tY, 4) is read before any move choice, and Povorot clears it when the turn or shot
        ' is done.
        If P(tX, tY, 4) > 0 Then Povorot() : Exit Sub

        ' For each facing, keep going the same way if that tile passes Prohod, otherwise reverse
        ' Dv; if neither passes, nX, nY stay on this tile, so Priehal snaps the tank back each
        ' frame and this runs again, holding it in place.
        Select Case Dn

            Case 1
                If Dv = 1 Then
                    If Prohod(tX, tY - 1) Then
                        nX = tX
                        nY = tY - 1


                        Dv = 1
                    ElseIf Prohod(tX, tY + 1) Then
                        nX = tX
                        nY = tY + 1
                        Dv = 2
                    End If
                ElseIf Dv = 2 Then
                    If Prohod(tX, tY + 1) Then
                        nX = tX
                        nY = tY + 1
                        Dv = 2
                    ElseIf Prohod(tX, tY - 1) Then
                        nX = tX
                        nY = tY - 1


                        Dv = 1
                    End If

                End If


            Case 2
                If Dv = 1 Then
                    If Prohod(tX + 1, tY) Then
                        nX = tX + 1
                        nY = tY

                        Dv = 1
                    ElseIf Prohod(tX - 1, tY) Then
                        nX = tX - 1
                        nY = tY

                        Dv = 2
                    End If
                ElseIf Dv = 2 Then
                    If Prohod(tX - 1, tY) Then
                        nX = tX - 1
                        nY = tY
                        Dv = 2
                    ElseIf Prohod(tX + 1, tY) Then
                        nX = tX + 1
                        nY = tY
                        Dv = 1
                    End If
                End If

            Case 3
                If Dv = 1 Then
                    If Prohod(tX, tY + 1) Then
                        nX = tX
                        nY = tY + 1

                        Dv = 1
                    ElseIf Prohod(tX, tY - 1) Then
                        nX = tX
                        nY = tY - 1

                        Dv = 2
                    End If
                ElseIf Dv = 2 Then
                    If Prohod(tX, tY - 1) Then
                        nX = tX
                        nY = tY - 1


                        Dv = 2
                    ElseIf Prohod(tX, tY + 1) Then
                        nX = tX
                        nY = tY + 1

                        Dv = 1
                    End If
                End If

            Case 4
                If Dv = 1 Then
                    If Prohod(tX - 1, tY) Then
                        nX = tX - 1
                        nY = tY

                        Dv = 1
                    ElseIf Prohod(tX + 1, tY) Then
                        nX = tX + 1
                        nY = tY


                        Dv = 2
                    End If
                ElseIf Dv = 2 Then
                    If Prohod(tX + 1, tY) Then
                        nX = tX + 1
                        nY = tY
                        Dv = 2
                    ElseIf Prohod(tX - 1, tY) Then
                        nX = tX - 1
                        nY = tY

                        Dv = 1
                    End If
                End If
        End Select

24:
    End Sub


    ''' <summary>
    ''' Carries out the order in P(tX, tY, 4): 1 to 4 ask for a facing, 5 fires. The same or
    ''' opposite facing is set at once, with the opposite one handled by reversing Dv, while a
    ''' 90-degree change rotates tA step by step.
    ''' </summary>
    Private Sub Povorot()
        Select Case Dn

            Case 1
                ' The order stays in P during a rotation, so each frame the tank passes the
                ' centre, Priehal snaps it back and calls this again until tA reaches the target.
                If P(tX, tY, 4) = 1 Then 'Движение вперёд из вертикального положения
                    Dn = 1
                    tA = 0
                    P(tX, tY, 4) = 0
                    If Prohod(tX, tY - 1) Then
                        Dv = 1
                        nX = tX
                        nY = tY - 1

                    ElseIf Prohod(tX, tY + 1) Then
                        Dv = 2
                        nX = tX
                        nY = tY + 1
                    End If
                ElseIf P(tX, tY, 4) = 2 Then
                    ' Example: at Va = 0.09, tA climbs from 0 to 90 in 1000 / fps calls, then is
                    ' set to exactly 90 and the order is cleared.
                    tA += Va * fps
                    If tA >= 90 Then
                        Dn = 2
                        tA = 90
                        P(tX, tY, 4) = 0
                        If Prohod(tX + 1, tY) Then
                            Dv = 1
                            nX = tX + 1
                            nY = tY
                        ElseIf Prohod(tX - 1, tY) Then
                            Dv = 2
                            nX = tX - 1
                            nY = tY
                        End If
                    End If

                ElseIf P(tX, tY, 4) = 4 Then
                    ' Turning left from up goes through negative angles and is then stored as 270,
                    ' keeping tA in the 0 to 359 range once the turn is done.
                    tA -= Va * fps
                    If tA <= -90 Then
                        Dn = 4
                        tA = 270
                        P(tX, tY, 4) = 0
                        If Prohod(tX - 1, tY) Then
                            Dv = 1
                            nX = tX - 1
                            nY = tY
                        ElseIf Prohod(tX + 1, tY) Then
                            Dv = 2
                            nX = tX + 1
                            nY = tY
                        End If
                    End If

                ElseIf P(tX, tY, 4) = 3 Then

                    ' Asking for the opposite facing keeps Dn and tA and prefers backing away (Dv
                    ' = 2), so the tank never turns 180 degrees on the spot.
                    Dn = 1
                    tA = 0
                    P(tX, tY, 4) = 0
                    If Prohod(tX, tY + 1) Then
                        Dv = 2
                        nX = tX
                        nY = tY + 1
                    ElseIf Prohod(tX, tY - 1) Then
                        Dv = 1
                        nX = tX
                        nY = tY - 1

                    End If
                ElseIf P(tX, tY, 4) = 5 Then

                    ' Vistrel clears the order itself, so the shot happens once even though Dn and
                    ' the target tile are unchanged.
                    Vistrel()
                End If

            Case 2

                If P(tX, tY, 4) = 1 Then
                    tA -= Va * fps
                    If tA <= 0 Then
                        Dn = 1
                        tA = 0
                        P(tX, tY, 4) = 0
                        If Prohod(tX, tY - 1) Then
                            Dv = 1
                            nX = tX
                            nY = tY - 1

                        ElseIf Prohod(tX, tY + 1) Then
                            Dv = 2
                            nX = tX
                            nY = tY + 1
                        End If
                    End If


                ElseIf P(tX, tY, 4) = 2 Then
                    Dn = 2
                    tA = 90
                    P(tX, tY, 4) = 0
                    If Prohod(tX + 1, tY) Then
                        Dv = 1
                        nX = tX + 1
                        nY = tY
                    ElseIf Prohod(tX - 1, tY) Then
                        Dv = 2
                        nX = tX - 1
                        nY = tY
                    End If

                ElseIf P(tX, tY, 4) = 4 Then

                    Dn = 2
                    tA = 90
                    P(tX, tY, 4) = 0
                    If Prohod(tX - 1, tY) Then
                        Dv = 2
                        nX = tX - 1
                        nY = tY
                    ElseIf Prohod(tX + 1, tY) Then
                        Dv = 1
                        nX = tX + 1
                        nY = tY
                    End If

                ElseIf P(tX, tY, 4) = 3 Then
                    tA += Va * fps
                    If tA >= 180 Then
                        Dn = 3
                        tA = 180
                        P(tX, tY, 4) = 0
                        If Prohod(tX, tY + 1) Then
                            Dv = 1
                            nX = tX
                            nY = tY + 1
                        ElseIf Prohod(tX, tY - 1) Then
                            Dv = 2
                            nX = tX
                            nY = tY - 1
                        End If
                    End If


                ElseIf P(tX, tY, 4) = 5 Then

                    Vistrel()
                End If

            Case 3
                If P(tX, tY, 4) = 1 Then
                    Dn = 3
                    tA = 180
                    P(tX, tY, 4) = 0
                    If Prohod(tX, tY - 1) Then
                        Dv = 2
                        nX = tX
                        nY = tY - 1
                    ElseIf Prohod(tX, tY + 1) Then
                        Dv = 1
                        nX = tX
                        nY = tY + 1

                    End If

                ElseIf P(tX, tY, 4) = 2 Then
                    tA -= Va * fps
                    If tA <= 90 Then
                        Dn = 2
                        tA = 90
                        P(tX, tY, 4) = 0
                        If Prohod(tX + 1, tY) Then
                            Dv = 1
                            nX = tX + 1
                            nY = tY
                        ElseIf Prohod(tX - 1, tY) Then
                            Dv = 2
                            nX = tX - 1
                            nY = tY
                        End If
                    End If

                ElseIf P(tX, tY, 4) = 4 Then

                    tA += Va * fps

                    If tA >= 270 Then
                        Dn = 4
                        tA = 270
                        P(tX, tY, 4) = 0
                        If Prohod(tX - 1, tY) Then
                            Dv = 1
                            nX = tX - 1
                            nY = tY
                        ElseIf Prohod(tX + 1, tY) Then
                            Dv = 2
                            nX = tX + 1
                            nY = tY
                        End If
                    End If

                ElseIf P(tX, tY, 4) = 3 Then
                    Dn = 3
                    tA = 180
                    P(tX, tY, 4) = 0
                    If Prohod(tX, tY + 1) Then
                        Dv = 1
                        nX = tX
                        nY = tY + 1
                    ElseIf Prohod(tX, tY - 1) Then
                        Dv = 2
                        nX = tX
                        nY = tY - 1
                    End If
                ElseIf P(tX, tY, 4) = 5 Then

                    Vistrel()

                End If

            Case 4
                If P(tX, tY, 4) = 1 Then
                    ' Turning up from left climbs past 270 to 360 and is then stored as 0.
                    tA += Va * fps
                    If tA >= 360 Then
                        Dn = 1
                        tA = 0
                        P(tX, tY, 4) = 0
                        If Prohod(tX, tY - 1) Then
                            Dv = 1
                            nX = tX
                            nY = tY - 1
                        ElseIf Prohod(tX, tY + 1) Then
                            Dv = 2
                            nX = tX
                            nY = tY + 1
                        End If
                    End If

                ElseIf P(tX, tY, 4) = 2 Then
                    Dn = 4
                    tA = 270
                    P(tX, tY, 4) = 0
                    If Prohod(tX + 1, tY) Then
                        Dv = 2
                        nX = tX + 1
                        nY = tY
                    ElseIf Prohod(tX - 1, tY) Then
                        Dv = 1
                        nX = tX - 1
                        nY = tY
                    End If

                ElseIf P(tX, tY, 4) = 4 Then
                    Dn = 4
                    tA = 270
                    P(tX, tY, 4) = 0
                    If Prohod(tX - 1, tY) Then
                        Dv = 1
                        nX = tX - 1
                        nY = tY
                    ElseIf Prohod(tX + 1, tY) Then
                        Dv = 2
                        nX = tX + 1
                        nY = tY
                    End If

                ElseIf P(tX, tY, 4) = 3 Then

                    tA -= Va * fps
                    If tA <= 180 Then
                        Dn = 3
                        tA = 180
                        P(tX, tY, 4) = 0
                        If Prohod(tX, tY + 1) Then
                            Dv = 1
                            nX = tX
                            nY = tY + 1
                        ElseIf Prohod(tX, tY - 1) Then
                            Dv = 2
                            nX = tX
                            nY = tY - 1
                        End If
                    End If
                ElseIf P(tX, tY, 4) = 5 Then

                    Vistrel()
                End If

        End Select

    End Sub


    ''' <summary>
    ''' Moves while Plot is set at a third of V / 1 speed (a sixth when reversing) until the tile
    ''' ahead has P(...,1) = 0 and the centre has been reached, then targets that tile, clears Plot
    ''' and marks the tile left behind with 333.
    ''' </summary>
    Private Sub naPlotike()
        ' Only the tile update matters here; the range result is ignored.
        Mesto()

        ' Forward speed here is 0.07 / 3 = 0.0233 pixels per unit of fps.
        vK = 3

        If Dv = 1 Then
            Select Case Dn
                Case 1
                    M.Y -= V / vK * fps
                    If P(tX, tY - 1, 1) = 0 Then
                        ' The 333 left behind makes Dvig use vK = 1.8 there, and when Podumat
                        ' later stops on that tile it clears the value and sets Plot again.
                        If tY * 60 + 30 >= M.Y Then nX = tX : nY = tY - 1 : Plot = False : P(tX, tY, 2) = 333
                    End If
                Case 2
                    M.X += V / vK * fps
                    If P(tX + 1, tY, 1) = 0 Then
                        If tX * 60 + 30 <= M.X Then nX = tX + 1 : nY = tY : Plot = False : P(tX, tY, 2) = 333
                    End If
                Case 3
                    M.Y += V / vK * fps
                    If P(tX, tY + 1, 1) = 0 Then
                        If tY * 60 + 30 <= M.Y Then nX = tX : nY = tY + 1 : Plot = False : P(tX, tY, 2) = 333
                    End If
                Case 4
                    M.X -= V / vK * fps
                    If P(tX - 1, tY, 1) = 0 AndAlso tX * 60 + 30 >= M.X Then nX = tX - 1 : nY = tY : Plot = False : P(tX, tY, 2) = 333
            End Select


        ElseIf Dv = 2 Then
            ' Reversing doubles the divisor to 6, giving 0.0117 pixels per unit of fps.
            vK *= 2
            Select Case Dn
                Case 1
                    M.Y += V / vK * fps
                    If P(tX, tY + 1, 1) = 0 Then
                        If tY * 60 + 30 <= M.Y Then nX = tX : nY = tY + 1 : Plot = False : P(tX, tY, 2) = 333
                    End If
                Case 2
                    M.X -= V / vK * fps
                    If P(tX - 1, tY, 1) = 0 Then
                        If tX * 60 + 30 >= M.X Then nX = tX - 1 : nY = tY : Plot = False : P(tX, tY, 2) = 333
                    End If
                Case 3
                    M.Y -= V / vK * fps
                    If P(tX, tY - 1, 1) = 0 Then
                        If tY * 60 + 30 >= M.Y Then nX = tX : nY = tY - 1 : Plot = False : P(tX, tY, 2) = 333
                    End If
                Case 4

                    M.X += V / vK * fps
                    If P(tX + 1, tY, 1) = 0 AndAlso tX * 60 + 30 <= M.X Then nX = tX + 1 : nY = tY : Plot = False : P(tX, tY, 2) = 333
            End Select
        End If


    End Sub

    ''' <summary>
    ''' Tests whether the tank may enter tile (x, y); it returns True unless one of the checks below
    ''' rejects the tile.
    ''' </summary>
    Private Function Prohod(ByVal x As Integer, ByVal y As Integer) As Boolean

        Prohod = True
        ' Off-grid tiles are rejected before any P lookup, so neighbour checks at the edge stay in
        ' range.
        If x < 0 Or x > 11 Or y < 0 Or y > 7 Then Return False
        If P(x, y, 1) > 999 And P(x, y, 2) > 399 Then Return False
        If P(x, y, 1) > 999 And P(x, y, 2) = 0 Then Return False
        If P(x, y, 3) > 19 And P(x, y, 3) < 99 Then Return False
        If P(x, y, 5) > 99 Then Return False 'проверка останков груза
    End Function
    ''' <summary>
    ''' Recomputes tX, tY from M and reports whether that tile lies on the 12 by 8 grid; the fields
    ''' change even when it returns False.
    ''' </summary>
    Private Function Mesto() As Boolean
        Mesto = False
        ' CInt rounds before the integer division, so M.X = 59.6 becomes 60 and gives tile 1, not
        ' 0.
        tX = CInt(M.X) \ 60
        tY = CInt(M.Y) \ 60
        If tX >= 0 And tX <= 11 And tY >= 0 And tY <= 7 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fires one shell in the facing direction if ammo remains, using the first entry of Am whose
    ''' vN is 0.
    ''' </summary>
    Private Sub Vistrel()
        ' The order is cleared even with no ammo or no free entry, so Povorot does not try again
        ' on the next frame.
        P(tX, tY, 4) = 0
        If Ammo > 0 Then
            ' If no entry has vN = 0, the loop ends without firing and no ammo is spent.
            For A As Integer = 0 To AmmoS
                If Am(A).vN = 0 Then
                    Am(A).vN = Dn
                    Am(A).vT = 0
                    Am(A).M.X = M.X - 3
                    Am(A).M.Y = M.Y - 3
                    Am(A).nX = tX
                    Am(A).nY = tY

                    Ammo -= 1

                    tP = 1
                    ShotmS.Play()
                    Exit Sub
                End If
            Next
        Else
            ' With no ammo, a sound plays and NoAmmo is set to 200 instead.
            ArmorS.Play()
            NoAmmo = 200
        End If
    End Sub

    ''' <summary>
    ''' Updates and draws the smoke puffs in B; each free row may spawn a new puff behind the tank,
    ''' and live ones fade in to alpha 180 and then fade out.
    ''' </summary>
    Public Sub Dimit()

        Dim A As Byte
        Dim C As Byte

        C = 255
        A = 0

        For D As Integer = 0 To 90
            If B(D, 0) > 0 Then
                ' The Single alpha is converted to a Byte here; it stays between 0 and 180, inside
                ' the Byte range.
                If B(D, 3) > 0 Then A = B(D, 3) Else A = 0

                C = B(D, 6)

                spriteBatch.Draw(PoleT, New Vector2(B(D, 1), B(D, 2)), New Rectangle(200, 700, 8, 8), Color.FromNonPremultiplied(C, C, C, A))
                ' Positions advance by velocity times fps, and X velocity grows by 0.000001 * fps
                ' each frame, so the leftward drift slowly weakens.
                B(D, 1) += B(D, 4) * fps
                B(D, 2) += B(D, 5) * fps
                B(D, 4) += 0.000001 * fps
                ' Fading in adds up to 0.5 * fps per frame and fading out removes up to 1/3 * fps,
                ' so puffs fade out more slowly than they appear.
                If B(D, 0) = 1 Then
                    B(D, 3) += CSng(Rnd.NextDouble / 2) * fps
                    If B(D, 3) >= 180 Then B(D, 3) = 180 : B(D, 0) = 2
                Else
                    B(D, 3) -= CSng(Rnd.NextDouble / 3) * fps
                    If B(D, 3) < 0 Then B(D, 3) = 0 : B(D, 0) = 0
                End If
            Else
                ' With V = 0.07 the threshold is 1.7, so draws of 0 or 1 spawn: 2 chances in 81
                ' per free row per frame, as Next(0, 81) gives 0 to 80.
                If Rnd.Next(0, 81) < V * 10 + 1 And dimitT Then
                    B(D, 0) = 1
                    Select Case Dn
                        ' Puffs start behind the tank for its facing: facing up puts them 9 to 17
                        ' pixels below centre and within 7 pixels to either side.
                        Case 1
                            B(D, 1) = M.X - 7 + Rnd.Next(15)
                            B(D, 2) = M.Y + 9 + Rnd.Next(9)
                        Case 2
                            B(D, 1) = M.X - 9 - Rnd.Next(9)
                            B(D, 2) = M.Y - 7 + Rnd.Next(15)
                        Case 3
                            B(D, 1) = M.X - 7 + Rnd.Next(15)
                            B(D, 2) = M.Y - 9 - Rnd.Next(9)
                        Case 4
                            B(D, 1) = M.X + 9 + Rnd.Next(9)
                            B(D, 2) = M.Y - 7 + Rnd.Next(15)
                    End Select

                    ' Grey shade 118 to 226, starting alpha 21 to 49, X speed up to 1/36 and Y
                    ' speed up to 1/54 per unit of fps.
                    B(D, 6) = Rnd.Next(118, 227)
                    B(D, 3) = Rnd.Next(21, 50)
                    B(D, 4) = Rnd.NextDouble / 36
                    B(D, 5) = Rnd.NextDouble / 54

                    ' Y drift goes either way at random, but X drift always starts leftward.
                    If Rnd.Next(2) = 0 Then B(D, 5) *= -1
                    B(D, 4) *= -1
                End If
            End If
        Next

    End Sub
End Class
