Imports Xunit

<Collection("Game")>
Public Class PlayTests
    Private ReadOnly F As GameFixture

    Public Sub New(ByVal fixture As GameFixture)
        F = fixture
    End Sub

    ''' <summary>
    ''' An empty grass field with the tank at (0, 3) heading right, in scene 9 before the start
    ''' (play stopped and not started, as Levels leaves it).
    ''' </summary>
    Private Shared Sub OpenField(Optional ByVal fuel As Single = 78)
        StartGame = False
        StopGame = True
        GamesNew()
        Scene = 9
        SpeedT = 1
        Tank.StParametrs(0, 3, 3, fuel, 2)
    End Sub

    <Fact>
    Sub StartsOnTheMainMenu()
        ' StartScene was read after the fixture's first frame, before any test changed Scene.
        Assert.Equal(3, F.StartScene)
        F.OnGame(Sub()
                     Assert.Equal("Sherman", F.Game.Window.Title)
                     ' 800 by 480: the 12 × 60 px field plus the 80 px panel at x 720, and 8 rows
                     ' of 60.
                     Assert.Equal(800, F.Game.GraphicsDevice.PresentationParameters.BackBufferWidth)
                     Assert.Equal(480, F.Game.GraphicsDevice.PresentationParameters.BackBufferHeight)
                 End Sub)
    End Sub

    <Fact>
    Sub TheTankFollowsThePlayersBlockToTheGoalAndTheWinIsSaved()
        F.OnGame(Sub()
                     LT = 2
                     Levels()
                     Scene = 9
                     ' Level 2 turns the tank into row 2; the player's up block at (9, 2) leads it to the goal.
                     P(9, 2, 4) = 1
                     F.StartRun()
                     ' Up to 3000 frames; the run ends when Scene leaves 9, and 18 is the win.
                     Assert.True(GameFixture.FramesUntil(Function() Scene <> 9, 3000))
                     Assert.Equal(18, Scene)
                     Assert.Equal(2, L(0, 0))
                     Assert.Equal(1, L(2, 0))
                     Assert.Equal(1, L(2, 1))
                     ' The win is on disk too: column 0 of L goes under [Combat] and column 1
                     ' under [Combats], each keyed by the level index.
                     Dim saved As New IniFile(F.SaveFile)
                     Assert.Equal(2, saved.GetInteger("Combat", "0", 0))
                     Assert.Equal(1, saved.GetInteger("Combats", "2", 0))
                 End Sub)
    End Sub

    ''' <summary>
    ''' A tap on the field: one frame of the game with the button down, one with it up.
    ''' </summary>
    Private Sub Tap()
        ' LeftButton waits until the window reports the new state, so each RunOneFrame sees it.
        GameFixture.LeftButton(True)
        F.Game.RunOneFrame()
        GameFixture.LeftButton(False)
        F.Game.RunOneFrame()
    End Sub

    <Fact>
    Sub ADoubleTapChangesTheSpeedOfARunAndTwoTapsFarApartDoNot()
        F.OnGame(Sub()
                     For Each map In {1, -1}
                         ' A level in scene 9, then training map -1 in scene 23.
                         If map > 0 Then OpenField() Else LT = map : Levels() : Scene = 23
                         F.StartRun()
                         TimeT = 0
                         ' (130, 250) lies on the field, left of the panel at x 720; the frame
                         ' before the taps lets the game see the moved pointer with the button up.
                         Microsoft.Xna.Framework.Input.Mouse.SetPosition(130, 250)
                         F.Game.RunOneFrame()
                         Tap()
                         Tap()
                         ' Two taps on consecutive frames count as a double tap.
                         Assert.Equal(1.5F, SpeedT)
                         Tap()
                         Dim waited = Diagnostics.Stopwatch.StartNew()
                         ' At least 400 ms of real time between the third tap and the fourth, so
                         ' that pair must not count and the speed stays 1.5.
                         While waited.ElapsedMilliseconds < 400
                             F.Game.RunOneFrame()
                         End While
                         Tap()
                         Assert.Equal(1.5F, SpeedT)
                     Next
                 End Sub)
    End Sub

    <Fact>
    Sub ALiveGunWithholdsTheSecondStar()
        F.OnGame(Sub()
                     LT = 1
                     Levels()
                     Scene = 9
                     ' Cleared so that the assertion below shows the run itself left it 0.
                     L(1, 0) = 0
                     ' A gun in the corner, facing up, never in the tank's line.
                     P(0, 0, 5) = 101
                     F.StartRun()
                     Assert.True(GameFixture.FramesUntil(Function() Scene <> 9, 3000))
                     Assert.Equal(18, Scene)
                     ' Code 101 lies in 101 to 124, so DrawPole set Vrag again in every frame up
                     ' to the end.
                     Assert.True(Vrag)
                     Assert.Equal(0, L(1, 0))
                     Assert.Equal(1, L(1, 1))
                 End Sub)
    End Sub

    <Fact>
    Sub AGunFiresAlongItsLineAndAnIronWallStopsIt()
        F.OnGame(Sub()
                     OpenField()
                     ' 114: units digit 4 points the gun left along row 3 at the tank; tens digit
                     ' 1 gives damage (114 - 100) \ 10 + 1 = 2.
                     P(6, 3, 5) = 114
                     ' Code 52 in layer 3 at (3, 3), between the gun at column 6 and the tank at
                     ' column 0.
                     P(3, 3, 3) = 52
                     F.StartRun()
                     GameFixture.FramesUntil(Function() False, 200)
                     Assert.Equal(3, Tank.Armor)
                     Assert.All(Am, Sub(a) Assert.Equal(0, a.vN))

                     OpenField()
                     ' Tens digit 1: each hit takes two armour.
                     P(6, 3, 5) = 114
                     F.StartRun()
                     Assert.True(GameFixture.FramesUntil(Function() Tank.Armor < 3, 100))
                     Assert.Equal(1, Tank.Armor)
                     ' The reload set by the gun's shot is still counting down.
                     Assert.True(Ptemp(6, 3) > 0)
                 End Sub)
    End Sub

    <Fact>
    Sub TheTanksShellDestroysAGun()
        F.OnGame(Sub()
                     OpenField()
                     ' Player's block 5 on the cell ahead of the tank; by the Ammo assertion, its
                     ' shot costs one shell.
                     P(1, 3, 4) = 5
                     P(5, 3, 5) = 101
                     F.StartRun()
                     Assert.True(GameFixture.FramesUntil(Function() P(5, 3, 5) >= 200, 300))
                     ' 201: the wreck keeps the gun's units digit, so it is drawn facing up as the
                     ' gun was.
                     Assert.Equal(201, P(5, 3, 5))
                     Assert.Equal(2, Tank.Ammo)
                     ' One more frame, so that DrawPole clears Vrag and finds no code from 101 to
                     ' 124 left.
                     GameFixture.FramesUntil(Function() False, 1)
                     Assert.False(Vrag)
                     Assert.Equal(3, Tank.Armor)
                 End Sub)
    End Sub

    <Fact>
    Sub ArmourAndFuelRunningOutLoseTheLevel()
        F.OnGame(Sub()
                     OpenField()
                     ' Code 12 in layer 3 at (2, 3), two cells ahead of the tank on its row.
                     P(2, 3, 3) = 12
                     F.StartRun()
                     Assert.True(GameFixture.FramesUntil(Function() Tank.Armor < 1, 200))
                     ' The ending waits for the mine's explosion to finish.
                     Assert.Equal(9, Scene)
                     Assert.True(GameFixture.FramesUntil(Function() Scene <> 9, 300))
                     Assert.Equal(15, Scene)
                     Assert.Equal(0, Tank.Armor)

                     ' 0.5 fuel: the tank runs dry within 100 frames with its armour untouched,
                     ' and that alone loses the level.
                     OpenField(0.5)
                     F.StartRun()
                     Assert.True(GameFixture.FramesUntil(Function() Scene <> 9, 100))
                     Assert.Equal(15, Scene)
                     Assert.Equal(0, Tank.Fuel)
                     Assert.Equal(3, Tank.Armor)
                 End Sub)
    End Sub
End Class
