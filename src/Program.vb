#If WINDOWS OrElse XBOX Then
Module Program
    '''<summary>
    '''The main entry point for the application.
    '''</summary>
    <STAThread()>
    Public Sub Main(ByVal args As String())
        ' Run blocks until the game exits, then Using disposes it.
        Using game As New Game1()
            game.Run()
        End Using
    End Sub
End Module
#End If
