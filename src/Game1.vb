' Runs an XNA game in an 800 by 480 window. The constructor sets up the window, and LoadContent
' fills shared textures, sounds, a font and object arrays. Update turns mouse clicks and the
' Escape key into changes of the shared Scene number, the level index LT, the menu position Zona
' and the speed factor SpeedT. Draw scales the frame time by that factor and hands control to
' Scenes(). Update runs before Draw each frame, so fps always holds a fresh elapsed time in
' milliseconds when Draw multiplies it.
Imports Microsoft.Xna.Framework
Imports Microsoft.Xna.Framework.Audio
Imports Microsoft.Xna.Framework.Graphics
Imports Microsoft.Xna.Framework.Input

Public Class Game1
    Inherits Game
    Private WithEvents graphics As GraphicsDeviceManager

    Public Sub New()
        ' The manager has to exist before the back buffer and full-screen preferences below are
        ' set, because XNA reads them when it creates the device.
        graphics = New GraphicsDeviceManager(Me)
        Content.RootDirectory = "Content"

        'Доработка под смартфон
        graphics.PreferredBackBufferWidth = 800
        ' 480 pixels are eight rows of 60-pixel cells, matching the Y range 0 to 7 that scene 9
        ' accepts. The 800-pixel width holds more than the twelve columns that scene 9 accepts, so
        ' clicks at x 720 and above miss the grid.
        graphics.PreferredBackBufferHeight = 480
        ' With a variable step, XNA calls Update and Draw once per frame with a varying
        ' ElapsedGameTime. That is why Update measures the step anew on every frame.
        IsFixedTimeStep = False 'Управление временем выполнения кода
        IsMouseVisible = True
        Me.Window.Title = "Sherman"
        graphics.IsFullScreen = False
    End Sub

    ''' <summary>
    ''' Allows the game to perform any initialization it needs to before starting to run.
    ''' This is where it can query for any required services and load any non-graphic
    ''' related content.  Calling base.Initialize will enumerate through any components
    ''' and initialize them as well.
    ''' </summary>
    Protected Overrides Sub Initialize()
        MyBase.Initialize()
    End Sub

    ''' <summary>
    ''' LoadContent will be called once per game and is the place to load
    ''' all of your content.
    ''' </summary>
    Protected Overrides Sub LoadContent()
        ' Create a new SpriteBatch, which can be used to draw textures.
        spriteBatch = New SpriteBatch(GraphicsDevice)

        'Загрузка текстур
        PoleT = Content.Load(Of Texture2D)("pole")
        PanelT = Content.Load(Of Texture2D)("panel")
        AllT = Content.Load(Of Texture2D)("all")
        MenuT = Content.Load(Of Texture2D)("menu")
        WinT = Content.Load(Of Texture2D)("win")
        HelpT = Content.Load(Of Texture2D)("help")
        'Загрузка звуков
        EndS = Content.Load(Of SoundEffect)("end")
        ArmorS = Content.Load(Of SoundEffect)("armor")
        ShotS = Content.Load(Of SoundEffect)("shot")
        ShotmS = Content.Load(Of SoundEffect)("shotm")
        BonusS = Content.Load(Of SoundEffect)("bonus")
        ToplivoS = Content.Load(Of SoundEffect)("toplivo")
        BahS = Content.Load(Of SoundEffect)("bah")
        upS = Content.Load(Of SoundEffect)("up")
        planeS = Content.Load(Of SoundEffect)("plane")
        mostS = Content.Load(Of SoundEffect)("most")
        clickS = Content.Load(Of SoundEffect)("click")
        TankS = Content.Load(Of SoundEffect)("tank")
        ' A looped instance keeps the motor sound running until Update stops it on pausing into
        ' scene 12 or 25 and plays it again on resume.
        MotorT = TankS.CreateInstance
        MotorT.IsLooped = True
        'Загрузка шрифтов
        sFs = Content.Load(Of SpriteFont)("SF1")
        'Обьявление бомб
        For i = 0 To AmmoS
            ' The VB For loop includes its upper bound, so AmmoS + 1 slots of both Am and Bah are
            ' created, each starting with vN or vD at 0.
            Am(i) = New AmmoC
            Am(i).vN = 0
            Bah(i) = New BahC
            Bah(i).vD = 0
        Next
        'Обьявление локомотивов
        For gg = 0 To 12
            ' The bounds 0 to 12 give thirteen DimitC slots.
            dimP(gg) = New DimitC
        Next
        ' LoadGame runs last, after every asset and every array slot above has been created.
        LoadGame()
    End Sub

    ''' <summary>
    ''' UnloadContent will be called once per game and is the place to unload
    ''' all content.
    ''' </summary>
    Protected Overrides Sub UnloadContent()
    End Sub

    ''' <summary>
    ''' Allows the game to run logic such as updating the world,
    ''' checking for collisions, gathering input, and playing audio.
    ''' </summary>
    ''' <param name="gameTime">Provides a snapshot of timing values.</param>
    Protected Overrides Sub Update(ByVal gameTime As GameTime)
        ' Despite its name, fps holds the milliseconds since the last frame, for example about
        ' 16.7 at 60 frames per second. Draw later scales it by SpeedT.
        fps = gameTime.ElapsedGameTime.TotalMilliseconds 'ЗАмер шага
        'Расчет таймера
        If TimeT > 0 Then
            ' The double-tap timer runs every frame, pressed or not: TimeT 18 runs out after
            ' 180 ms, about 11 frames at 16 ms.
            TimeT -= 0.1F * fps
        Else
            ' The clamp keeps TimeT at exactly 0, and TimeT > 0 is the test the tap handlers use
            ' for an open double-tap window.
            TimeT = 0
        End If
        'Координаты мыши
        t1.X = Mouse.GetState.X
        t1.Y = Mouse.GetState.Y
        ' While the window is inactive nothing here runs, so Dn, TapT and DnK are not cleared. A
        ' press held when focus was lost stays blocked until the first active frame with the
        ' button up.
        If IsActive = True Then
            'Лкм нажата
            If Mouse.GetState.LeftButton = ButtonState.Pressed Then
                ' Dn makes each press act once: the handlers require Dn False and set it True, and
                ' only a released button clears it. VB Select Case does not fall through, so every
                ' empty Case, such as 1 or 5, ignores clicks.
                Select Case Scene 'Определение сцены
                    Case 1
                    Case 3
                        If Dn = False And Mouse.GetState.LeftButton = ButtonState.Pressed Then
                            ' The start and levels buttons overlap in x but not in y, so one click
                            ' can trigger at most one of them.
                            If t1.X > 633 And t1.X < 783 And t1.Y > 172 And t1.Y < 322 Then
                                'Кнопка старт игра
                                Dn = True
                                LT = 0
                                Zona = 1
                                Scene = 5
                                clickS.Play()
                            End If
                            If t1.X > 576 And t1.X < 703 And t1.Y > 345 And t1.Y < 472 Then
                                'Кнопка уровни
                                Dn = True
                                LT = 0
                                Levels()
                                Scene = 21
                                clickS.Play()
                            End If
                            'Магазин
                            If t1.X < 109 And t1.Y < 109 Then
                                Dn = True
                                OpenMarcet()
                            End If
                        End If
                    Case 4
                        If Dn = False Then
                            ' The four buttons set Zona to 1, 25, 49 or 73, steps of 24, and each
                            ' resets LT to 0 before switching to scene 5.
                            If t1.X > 30 And t1.X < 380 And t1.Y > 23 And t1.Y < 131 Then Dn = True : LT = 0 : Zona = 1 : Scene = 5 : clickS.Play()
                            If t1.X > 415 And t1.X < 765 And t1.Y > 23 And t1.Y < 131 Then Dn = True : LT = 0 : Zona = 25 : Scene = 5 : clickS.Play()
                            If t1.X > 30 And t1.X < 380 And t1.Y > 162 And t1.Y < 270 Then Dn = True : LT = 0 : Zona = 49 : Scene = 5 : clickS.Play()
                            If t1.X > 415 And t1.X < 765 And t1.Y > 162 And t1.Y < 270 Then Dn = True : LT = 0 : Zona = 73 : Scene = 5 : clickS.Play()
                        End If
                    Case 5
                    Case 9
                        'Расчет координат
                        Dim T, Y As Integer
                        ' Integer division maps pixels to 60-pixel cells. For example, a click at
                        ' (130, 250) gives column 2, row 4.
                        T = CInt(t1.X) \ 60
                        Y = CInt(t1.Y) \ 60
                        If T >= 0 And T <= 11 Then
                            If Y >= 0 And Y <= 7 Then
                                'Клик по запрещенной клетки
                                If Dn = False And Mouse.GetState.LeftButton = ButtonState.Pressed And StartGame = False Then
                                    'Запрет изменение блоков
                                    If P(T, Y, 1) = 0 And P(T, Y, 3) = 0 And P(T, Y, 5) = 0 Then
                                        'Изменение номера блока
                                        If P(T, Y, 4) > 0 Then
                                            ' Clicking an existing block raises its number, and bN
                                            ' remembers the result so the next empty cell gets the
                                            ' same block. For example, 3 becomes 4 and bN becomes
                                            ' 4.
                                            P(T, Y, 4) += 1
                                            bN = P(T, Y, 4)
                                            clickS.Play(0.75F, -0.5F, 0)
                                        Else
                                            ' bN is forced to at least 1, so an empty cell clicked
                                            ' after a wrap to 0 becomes block 1.
                                            If bN < 1 Then bN = 1
                                            P(T, Y, 4) = bN
                                            clickS.Play(0.75F, -0.5F, 0)
                                        End If
                                        ' Numbers run 1 to 5 and then wrap. A 5 becomes 6 and is
                                        ' reset to 0 together with bN, and the click sound has
                                        ' already played.
                                        If P(T, Y, 4) > 5 Then
                                            P(T, Y, 4) = 0
                                            bN = 0
                                        End If
                                        ' Dn is set only after an edit. Pressing on a forbidden
                                        ' cell leaves Dn False, so that cell is rechecked on every
                                        ' frame the button is held.
                                        Dn = True
                                    End If
                                    'Игрок стует на блок
                                    If T = Tank.tX And Y = Tank.tY Then P(T, Y, 4) = 0
                                    'Клик без блоков
                                Else
                                    If Dn = False And Mouse.GetState.LeftButton = ButtonState.Pressed And StopGame = False Then
                                        ' This branch never sets Dn, so aT is set again on every
                                        ' frame the button is held during play.
                                        aT = 210 '60*10/scrX
                                        ' TapT is cleared only on release, so a held button counts
                                        ' as one tap.
                                        If TapT = False Then
                                            If TimeT > 0 Then
                                                'Отривание ускорения
                                                If SpeedT = 1.0F Then
                                                    SpeedT = 1.5F
                                                Else
                                                    If SpeedT = 1.5F Then
                                                        SpeedT = 2.0F
                                                    Else
                                                        If SpeedT = 2.0 Then
                                                            SpeedT = 0.5F
                                                        Else
                                                            SpeedT = 1.0F
                                                        End If
                                                    End If
                                                End If
                                                ' Zeroing TimeT means a third tap opens a new window
                                                ' instead of stepping the speed again.
                                                TimeT = 0
                                                TapT = True
                                            Else
                                                ' A first tap opens the double-tap window, and a
                                                ' second press before it runs out steps the speed.
                                                TimeT = 18
                                                TapT = True
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Case 12
                        ' Three buttons: continue resumes scene 9 and the motor. The second button
                        ' calls Levels and Vostanovit and returns to scene 9 with the game stopped
                        ' and not started. The third opens scene 5 at Zona = LT.
                        If Dn = False And Mouse.GetState.LeftButton = ButtonState.Pressed Then
                            'Продолжение игры
                            If t1.X > 533 And t1.X < 684 And t1.Y > 233 And t1.Y < 384 Then Scene = 9 : StopGame = False : Dn = True : MotorT.Play()
                            'Вернуться в меню выбора уровней
                            If t1.X > 500 And t1.X < 628 And t1.Y > 93 And t1.Y < 221 Then Scene = 9 : StopGame = True : StartGame = False : Levels() : Vostanovit() : Dn = True : clickS.Play()
                            'Выход в меню
                            If t1.X > 412 And t1.X < 513 And t1.Y > 209 And t1.Y < 310 Then Zona = LT : Scene = 5 : Dn = True : clickS.Play()
                        End If
                    ' Cases 2, 6, 7, 8, 10, 11, 13 and 14 are empty, so only scene 15 runs the
                    ' block below.
                    Case 2
                    Case 6
                    Case 7
                    Case 8
                    Case 10
                    Case 11
                    Case 13
                    Case 14
                    Case 15
                        ' Scene 15 offers the same two lower buttons as scene 12, without
                        ' continue.
                        If Dn = False And Mouse.GetState.LeftButton = ButtonState.Pressed Then
                            'Вернуться в меню выбора уровней
                            If t1.X > 500 And t1.X < 628 And t1.Y > 93 And t1.Y < 221 Then Scene = 9 : StopGame = True : StartGame = False : Levels() : Vostanovit() : Dn = True : clickS.Play()
                            'Выход в меню
                            If t1.X > 412 And t1.X < 513 And t1.Y > 209 And t1.Y < 310 Then Zona = LT : Scene = 5 : Dn = True : clickS.Play()
                        End If
                    Case 16
                    Case 17

                    Case 18
                        ' In the single-line If, the Else binds to the inner LT < 23 test. For
                        ' example, LT 22 becomes 23 and the game returns to scene 9, while at LT
                        ' 23 the shop opens over scene 5. The exit button uses Zona = LT + 1, one
                        ' past the level that was just played.
                        If Dn = False And Mouse.GetState.LeftButton = ButtonState.Pressed Then
                            'Перейти на следующий уровень
                            If t1.X > 533 And t1.X < 684 And t1.Y > 233 And t1.Y < 384 Then If LT < 23 Then LT += 1 : Levels() : Scene = 9 : Dn = True : clickS.Play() Else Dn = True : Scene = 5 : OpenMarcet() : clickS.Play()
                            'Вернуться в меню выбора уровней
                            If t1.X > 500 And t1.X < 628 And t1.Y > 93 And t1.Y < 221 Then Scene = 9 : StopGame = True : StartGame = False : Levels() : Vostanovit() : Dn = True : clickS.Play()
                            'Выход в меню
                            If t1.X > 412 And t1.X < 513 And t1.Y > 209 And t1.Y < 310 Then Zona = LT + 1 : Scene = 5 : Dn = True : clickS.Play()
                        End If
                    Case 19
                    Case 20
                    Case 21

                        ' The three cards set LT to -3, -2 or -1. These negative indices go to
                        ' scene 23 instead of scene 9.
                        If Dn = False And Mouse.GetState.LeftButton = ButtonState.Pressed Then
                            'Выбор звездной карты
                            If t1.X > 50 And t1.X < 190 And t1.Y > 75 And t1.Y < 225 Then LT = -3 : Levels() : Scene = 23 : Dn = True : clickS.Play()
                            If t1.X > 230 And t1.X < 370 And t1.Y > 75 And t1.Y < 225 Then LT = -2 : Levels() : Scene = 23 : Dn = True : clickS.Play()
                            If t1.X > 410 And t1.X < 550 And t1.Y > 75 And t1.Y < 225 Then LT = -1 : Levels() : Scene = 23 : Dn = True : clickS.Play()
                        End If

                    Case 22

                    Case 23
                        'Пробка
                        If LT < 0 And Dn = False And Mouse.GetState.LeftButton = ButtonState.Pressed And StopGame = False Then
                            aT = 210 '60*10/scrX
                            If TapT = False Then
                                If TimeT > 0 Then
                                    'Отривание ускорения
                                    If SpeedT = 1.0F Then
                                        SpeedT = 1.5F
                                    Else
                                        If SpeedT = 1.5F Then
                                            SpeedT = 2.0F
                                        Else
                                            If SpeedT = 2.0 Then
                                                SpeedT = 0.5F
                                            Else
                                                SpeedT = 1.0F
                                            End If
                                        End If
                                    End If
                                    TimeT = 0
                                    TapT = True
                                Else
                                    TimeT = 18
                                    TapT = True
                                End If
                            End If
                        End If

                    Case 24
                    Case 25
                        ' Scene 25 works like scene 12, but its restart skips Vostanovit and stays
                        ' in scene 23, and its exit returns to scene 21 with LT reset to 0.
                        If Dn = False And Mouse.GetState.LeftButton = ButtonState.Pressed Then
                            'Продолжение игры
                            If t1.X > 533 And t1.X < 684 And t1.Y > 233 And t1.Y < 384 Then Scene = 23 : StopGame = False : Dn = True : MotorT.Play() : clickS.Play()
                            'Вернуться в меню выбора уровней
                            If t1.X > 500 And t1.X < 628 And t1.Y > 93 And t1.Y < 221 Then Scene = 23 : StopGame = True : StartGame = False : Levels() : Dn = True : clickS.Play()
                            'Выход в меню
                            If t1.X > 412 And t1.X < 513 And t1.Y > 209 And t1.Y < 310 Then LT = 0 : Levels() : Scene = 21 : Dn = True : clickS.Play()
                        End If

                    Case 26
                    Case 27
                        ' Next steps LT from -3 to -2 and from -2 to -1. From -1 it resets LT to 0
                        ' and opens scene 21.
                        If Dn = False And Mouse.GetState.LeftButton = ButtonState.Pressed Then
                            'Перейти на следующий уровень
                            If t1.X > 533 And t1.X < 684 And t1.Y > 233 And t1.Y < 384 Then If LT < -1 Then LT += 1 : Levels() : Scene = 23 : Dn = True : clickS.Play() Else LT = 0 : Levels() : Scene = 21 : Dn = True : clickS.Play()
                            'Вернуться в меню выбора уровней
                            If t1.X > 500 And t1.X < 628 And t1.Y > 93 And t1.Y < 221 Then Scene = 23 : StopGame = True : StartGame = False : Levels() : Dn = True : clickS.Play()
                            'Выход в меню
                            If t1.X > 412 And t1.X < 513 And t1.Y > 209 And t1.Y < 310 Then LT = 0 : Levels() : Scene = 21 : Dn = True : clickS.Play()
                        End If
                End Select

            Else

                ' Releasing the button re-arms both the one-action-per-press latch and the tap
                ' detector.
                Dn = False
                TapT = False
            End If

            'Нажатие Esc
            If Keyboard.GetState.IsKeyDown(Keys.Escape) Then
                ' DnK latches Escape the same way Dn latches the mouse. The click sound plays on
                ' each fresh press, even in scenes that have no case below.
                If DnK = False Then
                    DnK = True
                    clickS.Play()
                    Select Case Scene
                        Case 3
                            Me.Exit()
                        Case 4
                            Scene = 3
                        Case 5
                            Scene = 3
                        Case 9
                            ' Before the start, Escape leaves to scene 5 at the current level.
                            ' During play it pauses into scene 12 and stops the motor.
                            If StartGame = False Then
                                Zona = LT
                                Scene = 5
                            Else
                                StopGame = True
                                Scene = 12
                                MotorT.Stop()
                            End If

                        Case 12
                            Scene = 9
                            StopGame = False
                            MotorT.Play()
                        Case 15
                            Zona = LT
                            Scene = 5
                        Case 18
                            ' As with the exit button in scene 18, Zona points one past the level
                            ' that was just played.
                            Zona = LT + 1
                            Scene = 5
                        Case 21
                            Scene = 3
                        Case 23
                            ' Before the start, Escape returns to the star map selection with LT
                            ' reset. During play it pauses into scene 25.
                            If StartGame = False Then
                                LT = 0
                                Levels()
                                Scene = 21
                            Else
                                StopGame = True
                                Scene = 25
                                MotorT.Stop()
                            End If
                        Case 25
                            Scene = 23
                            StopGame = False
                            MotorT.Play()
                        Case 27
                            LT = 0
                            Levels()
                            Scene = 21
                    End Select
                End If
            Else
                DnK = False
            End If

        End If
        MyBase.Update(gameTime)
    End Sub

    ''' <summary>
    ''' This is called when the game should draw itself.
    ''' </summary>
    ''' <param name="gameTime">Provides a snapshot of timing values.</param>
    Protected Overrides Sub Draw(ByVal gameTime As GameTime)
        spriteBatch.Begin()
        '=====================
        fps *= SpeedT 'Скорость игры
        ' Scenes() runs between Begin and End, so any SpriteBatch drawing it does falls inside
        ' this batch.
        Scenes()
        '====================
        spriteBatch.End()
        MyBase.Draw(gameTime)
    End Sub

End Class
