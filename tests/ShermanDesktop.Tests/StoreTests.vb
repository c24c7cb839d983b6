Imports Xunit

''' <summary>
''' In the "Game" collection, so no other game test runs while PATH is changed.
''' </summary>
<Collection("Game")>
Public Class StoreTests
    <Fact>
    Sub TheStoreLinkGoesToTheDesktopsOpener()
        Dim dir = IO.Directory.CreateTempSubdirectory("sherman-").FullName
        Dim record = IO.Path.Combine(dir, "opened")
        Dim opener = IO.Path.Combine(dir, "xdg-open")
        ' A script named xdg-open that writes its first argument to a .tmp file and renames it, so
        ' the record appears whole.
        IO.File.WriteAllText(opener, "#!/bin/sh" & vbLf & "echo ""$1"" > """ & record & ".tmp"" && mv """ & record & ".tmp"" """ & record & """" & vbLf)
        IO.File.SetUnixFileMode(opener, IO.UnixFileMode.UserRead Or IO.UnixFileMode.UserWrite Or IO.UnixFileMode.UserExecute)
        Dim path = Environment.GetEnvironmentVariable("PATH")
        ' Placed first on PATH, so a call to xdg-open finds this script.
        Environment.SetEnvironmentVariable("PATH", dir & IO.Path.PathSeparator & path)
        Try
            ResursGame.OpenMarcet()
            Dim waited = Diagnostics.Stopwatch.StartNew()
            ' The script may run after OpenMarcet returns; wait up to 10 seconds for the record.
            While Not IO.File.Exists(record) AndAlso waited.Elapsed.TotalSeconds < 10
                Threading.Thread.Sleep(50)
            End While
            Assert.Equal("http://market.example/games", IO.File.ReadAllText(record).Trim())
        Finally
            ' PATH is process-wide, so it is restored however the test ends.
            Environment.SetEnvironmentVariable("PATH", path)
            IO.Directory.Delete(dir, True)
        End Try
    End Sub
End Class
