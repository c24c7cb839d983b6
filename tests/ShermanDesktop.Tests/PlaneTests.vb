Imports Xunit

''' <summary>
''' Joins the "Game" collection, so the constructor gets the one shared GameFixture and xUnit never
''' runs these tests alongside the others that change the same game globals.
''' </summary>
<Collection("Game")>
Public Class PlaneTests
    Private ReadOnly F As GameFixture

    Public Sub New(ByVal fixture As GameFixture)
        F = fixture
    End Sub

    <Fact>
    Sub ThePlaneTakesOffAndBombsTheTanksColumn()
        F.OnGame(Sub()
                     StartGame = False
                     StopGame = True
                     GamesNew()
                     Scene = 9
                     SpeedT = 1
                     ' The runway from (1, 1) to (5, 1), the plane on (5, 1) with one unit of countdown;
                     ' the tank drives up and down column 11.
                     AirStart(1, 1, 1)
                     ' Code 100 in layer 5 is the parked plane's cell, which DrawPole leaves for
                     ' AirC to draw.
                     Assert.Equal(100, P(5, 1, 5))
                     ' Twenty frames with play stopped and not started: the countdown must not
                     ' run, so the plane stays parked.
                     GameFixture.FramesUntil(Function() False, 20)
                     Assert.Equal(1, Air.Vid)
                     Assert.Equal(100, P(5, 1, 5))
                     F.StartRun()
                     Assert.True(GameFixture.FramesUntil(Function() Air.Vid > 1, 100))
                     ' Vid 3, not the wreck's 2, and the cell emptied as the plane leaves it.
                     Assert.Equal(3, Air.Vid)
                     Assert.Equal(0, P(5, 1, 5))
                     ' The bomb is expected to take exactly one armour, 3 to 2, within 2000
                     ' frames.
                     Assert.True(GameFixture.FramesUntil(Function() Tank.Armor < 3, 2000))
                     Assert.Equal(2, Tank.Armor)
                 End Sub)
    End Sub

    <Fact>
    Sub TheTankShootsTheParkedPlaneOnTrainingMapOne()
        F.OnGame(Sub()
                     LT = -1
                     Levels()
                     Scene = 23
                     Assert.Equal(1, Air.Vid)
                     F.StartRun()
                     ' A shell on the parked plane's cell sets it to 200 or more, and DrawPole
                     ' then turns Vid 1 into 2.
                     Assert.True(GameFixture.FramesUntil(Function() Air.Vid <> 1, 1000))
                     Assert.Equal(2, Air.Vid)
                     Assert.Equal(200, P(5, 1, 5))
                 End Sub)
    End Sub
End Class
