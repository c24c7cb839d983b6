Imports Xunit

<Collection("Game")>
Public Class ProgressTests
    Private ReadOnly F As GameFixture

    Public Sub New(ByVal fixture As GameFixture)
        F = fixture
    End Sub

    ''' <summary>
    ''' Runs the body with FilR on a file of its own, then points FilR back at the fixture's file.
    ''' </summary>
    Private Sub WithSaveFile(ByVal body As Action(Of String))
        ' A directory that does not exist yet, so a save must create it and a load must work
        ' without it.
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "sherman-" & Guid.NewGuid().ToString("N"), "date.ini")
        ResursGame.FilR = New IniFile(file)
        Try
            body(file)
        Finally
            ' Back to the fixture's file, so later tests in the collection save there.
            ResursGame.FilR = New IniFile(F.SaveFile)
            If IO.Directory.Exists(IO.Path.GetDirectoryName(file)) Then IO.Directory.Delete(IO.Path.GetDirectoryName(file), True)
        End Try
    End Sub

    <Fact>
    Sub ProgressSurvivesSaveAndLoad()
        WithSaveFile(Sub(file)
                         For i = 0 To 96
                             ' Mod binds tighter than minus, so column 1 is 1 - (i Mod 2), the
                             ' opposite of column 0.
                             L(i, 0) = i Mod 2
                             L(i, 1) = 1 - i Mod 2
                         Next
                         ' Overrides the 0 the loop gave, so a stored value can be told from the
                         ' default.
                         L(0, 0) = 17
                         SaveGame()
                         Array.Clear(L)
                         LoadGame()
                         Assert.Equal(17, L(0, 0))
                         Assert.Equal(1, L(0, 1))
                         Assert.Equal(1, L(95, 0))
                         Assert.Equal(0, L(95, 1))
                         Assert.Equal(0, L(96, 0))
                         Assert.Equal(1, L(96, 1))
                         Dim lines = IO.File.ReadAllLines(file)
                         ' Two headers and 97 keys in each section: indexes 0 to 96 and no more.
                         Assert.Equal(2 + 2 * 97, lines.Length)
                         ' [Combat] comes first with its keys in index order, since WriteInteger
                         ' appends a new key at the end of its section.
                         Assert.Equal({"[Combat]", "0=17", "1=1"}, lines.Take(3))
                         Assert.Contains("[Combats]", lines)
                     End Sub)
    End Sub

    <Fact>
    Sub AMissingFileOrKeyGivesTheDefaults()
        WithSaveFile(Sub(file)
                         L(0, 0) = 9 : L(5, 1) = 1
                         LoadGame()
                         ' Both read back as the default 0, not the values set before.
                         Assert.Equal(0, L(0, 0))
                         Assert.Equal(0, L(5, 1))
                         ' Loading only reads; it creates no file.
                         Assert.False(IO.File.Exists(file))
                     End Sub)
    End Sub

    <Fact>
    Sub AFileWrittenByHandIsRead()
        WithSaveFile(Sub(file)
                         IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
                         ' Sections in the other order, spaces round a key, and a value that does
                         ' not parse.
                         IO.File.WriteAllText(file, "[Combats]" & vbLf & "3 = 1" & vbLf & "[Combat]" & vbLf & "0=4" & vbLf & "3=1" & vbLf & "4=x" & vbLf)
                         LoadGame()
                         Assert.Equal(4, L(0, 0))
                         Assert.Equal(1, L(3, 0))
                         Assert.Equal(1, L(3, 1))
                         ' "4=x" fails Integer.TryParse and gives the default.
                         Assert.Equal(0, L(4, 0))
                         Assert.Equal(0, L(0, 1))
                         ResursGame.FilR.WriteInteger("Combats", "3", 0)
                         ResursGame.FilR.WriteInteger("Combat", "5", 1)
                         ' The edited key is rewritten without its spaces, and key 5 goes at the
                         ' end of [Combat], the file's last section.
                         Assert.Equal({"[Combats]", "3=0", "[Combat]", "0=4", "3=1", "4=x", "5=1"}, IO.File.ReadAllLines(file))
                     End Sub)
    End Sub
End Class
