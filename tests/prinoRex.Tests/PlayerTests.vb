Public Class PlayerTests

    <Fact>
    Public Sub EnterStartsPlayerWithPathOfListedSongOnly()
        ' The player's folder, with song 102 left out of its id cache.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "player" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        For Each name As String In {"nazobmplay.exe", "nbmbmshdr.cache"}
            File.Copy(Path.Combine(AppDir, name), Path.Combine(dir, name))
        Next
        File.WriteAllLines(Path.Combine(dir, "nbmbmsid.cache"), File.ReadAllLines(Path.Combine(AppDir, "nbmbmsid.cache"), Sjis).Where(Function(l) Not l.EndsWith(vbTab & "102")), Sjis)
        Dim log As String = Path.Combine(dir, "nazobmplay.log")

        Dim f As frmMain = StartWithScores("ZalnedexBMPlay=" & dir & "/")
        Try
            f.DataGrid1.CurrentCell = f.DataGrid1(3, 1)
            Call_(f, "DataGrid1_KeyDown", f.DataGrid1, New KeyEventArgs(Keys.Enter))
            f.DataGrid1.CurrentCell = f.DataGrid1(3, 0)
            Call_(f, "DataGrid1_KeyDown", f.DataGrid1, New KeyEventArgs(Keys.Enter))
            Dim until As Date = Now.AddSeconds(20)
            Do While Not File.Exists(log) And Now < until
                Threading.Thread.Sleep(100)
            Loop
            Threading.Thread.Sleep(1000)
            Assert.Equal({"bms/練習曲A/101.bms"}, File.ReadAllLines(log))
        Finally
            f.Close()
            Directory.Delete(dir, True)
        End Try
    End Sub

End Class
