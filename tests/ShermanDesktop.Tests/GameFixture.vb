Imports System.Collections.Concurrent
Imports Xunit

''' <summary>
''' One real Game1 for all tests, started as the program starts it: its LoadContent loads the
''' content, creates the shells, explosions and smoke slots and loads the progress, here from a save
''' file of the tests' own. MonoGame draws only on the thread that made the game, so each test runs
''' its body on that thread through OnGame.
''' </summary>
Public Class GameFixture
    Implements IDisposable
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Public ReadOnly SaveFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "sherman-" & Guid.NewGuid().ToString("N") & ".ini")
    Public Game As Game1
    Public StartScene As Integer

    Public Sub New()
        ResursGame.FilR = New IniFile(SaveFile)
        Dim worker As New Threading.Thread(Sub()
                                               For Each a In Work.GetConsumingEnumerable()
                                                   a()
                                               Next
                                           End Sub) With {.IsBackground = True}
        worker.Start()
        OnGame(Sub()
                   Game = New Game1()
                   Game.RunOneFrame()
                   StartScene = Scene
               End Sub)
    End Sub

    Public Sub OnGame(ByVal body As Action)
        Dim failure As Exception = Nothing
        Using done As New Threading.ManualResetEventSlim()
            Work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ex
                         End Try
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Runs frames as Game1.Draw does (fps is the frame's 33 ms times SpeedT, Scenes inside the
    ''' sprite batch) until the condition holds or the limit passes; returns the condition.
    ''' </summary>
    Public Shared Function FramesUntil(ByVal condition As Func(Of Boolean), ByVal limit As Integer) As Boolean
        For i = 1 To limit
            If condition() Then Return True
            fps = 33 * SpeedT
            spriteBatch.Begin()
            Scenes()
            spriteBatch.End()
        Next
        Return condition()
    End Function

    ''' <summary>
    ''' Clicks the start button through the game's own frames: one frame with the button up, so the
    ''' game takes the next press as a new one, then the press, which PoleGame.DrawPole answers.
    ''' Both frames come before the start, so nothing moves in them.
    ''' </summary>
    Public Sub StartRun()
        Microsoft.Xna.Framework.Input.Mouse.SetPosition(760, 440)
        Game.RunOneFrame()
        LeftButton(True)
        Game.RunOneFrame()
        LeftButton(False)
    End Sub

    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Shared Function XOpenDisplay(ByVal name As IntPtr) As IntPtr
    End Function
    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Shared Function XSync(ByVal display As IntPtr, ByVal discard As Boolean) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libXtst.so.6")>
    Private Shared Function XTestFakeButtonEvent(ByVal display As IntPtr, ByVal button As UInteger, ByVal press As Boolean, ByVal delay As ULong) As Integer
    End Function
    <Runtime.InteropServices.DllImport("libSDL2-2.0.so.0")>
    Private Shared Sub SDL_PumpEvents()
    End Sub
    Private Shared ReadOnly Display As IntPtr = XOpenDisplay(IntPtr.Zero)

    ''' <summary>
    ''' Presses or releases the left button of the display's real mouse and waits until the game's
    ''' window sees it, so that Game1.Update reads it as it reads a player's click.
    ''' </summary>
    Public Shared Sub LeftButton(ByVal down As Boolean)
        XTestFakeButtonEvent(Display, 1, down, 0)
        XSync(Display, False)
        For i = 1 To 200
            SDL_PumpEvents()
            If (Microsoft.Xna.Framework.Input.Mouse.GetState().LeftButton = Microsoft.Xna.Framework.Input.ButtonState.Pressed) = down Then Exit Sub
            Threading.Thread.Sleep(1)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        OnGame(Sub() Game.Dispose())
        Work.CompleteAdding()
        IO.File.Delete(SaveFile)
    End Sub
End Class

<CollectionDefinition("Game")>
Public Class GameCollection
    Implements ICollectionFixture(Of GameFixture)
End Class
