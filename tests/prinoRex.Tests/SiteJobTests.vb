Public Class SiteJobTests

    Private Shared Function Login(ByVal id As String, ByVal password As String, Optional ByVal rivals As String() = Nothing, Optional ByVal answer As Action(Of Form) = Nothing) As frmMain
        Reset("", rivals)
        Dim f As frmMain = StartMain()
        If answer IsNot Nothing Then AnswerNextDialog(answer)
        f.txtPlayerID.Text = id
        f.txtPassword.Text = password
        f.btnLogin.PerformClick()
        Return f
    End Function

    Private Shared Sub SelectLevel(ByVal f As frmMain, ByVal group As Integer, ByVal level As Integer)
        f.TreeBmsGroupList.SelectedNode = f.TreeBmsGroupList.Nodes(group).Nodes(level)
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub LoginSavesCredentialsAndRefusalSavesNothing()
        Using site As New SiteFixture
            Dim f As frmMain = Login("alice", "pw")
            Assert.True(f.btnLogout.Enabled)
            Assert.True(f.btnUpdate.Enabled)
            Assert.False(f.btnLogin.Enabled)
            Assert.Equal("alice", Ini("PlayerID"))
            Assert.NotEqual("pw", Ini("Password"))

            Dim ownPage As String = prinoRex.My.MySettings.Default.ZalnedexIR & "?action=getbmsranking&limitone=2&limitrhs=1&bmsid=101"
            Assert.Contains("class=""copy""", Call_(f, "HttpGet", ownPage, Call_(f, "m_cc")))
            f.btnLogout.PerformClick()
            Assert.True(f.btnLogin.Enabled)
            Assert.False(f.btnUpdate.Enabled)
            Assert.DoesNotContain("class=""copy""", Call_(f, "HttpGet", ownPage, Call_(f, "m_cc")))
            f.Close()
            f = StartMain()
            Assert.Equal("pw", f.txtPassword.Text)
            f.Close()

            For Each wrong As String() In {New String() {"alice", "bad"}, New String() {"", ""}}
                Dim box As String = Nothing
                f = Login(wrong(0), wrong(1), Nothing, Sub(b) box = b.GetType().Name)
                Assert.Contains("MessageBox", box)
                Assert.False(f.btnLogout.Enabled)
                Assert.Null(Ini("Password"))
                f.Close()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub OwnScoresFromSiteThenFromCache()
        Using site As New SiteFixture
            Dim f As frmMain = Login("alice", "pw")
            f.chkStatus.Checked = True
            SelectLevel(f, 0, 1)
            Assert.Equal({"練習曲A", "練習曲B"}, Column(f.DataGrid1, "Name"))
            Assert.Equal({"○", "★★"}, Column(f.DataGrid1, "Clear"))
            Assert.Equal({"A", "S"}, Column(f.DataGrid1, "Rank"))
            Assert.Equal({"150000", "180000"}, Column(f.DataGrid1, "PTS"))
            Assert.Equal({"12", "3"}, Column(f.DataGrid1, "BP"))
            Assert.Contains(" Perfect   : 001", f.txtStatus.Text)
            Assert.Contains(" Nomal     : 001", f.txtStatus.Text)

            SelectLevel(f, 0, 0)
            Assert.Equal({"練習曲A", "練習曲B", "練習曲C"}, Column(f.DataGrid1, "Name"))
            Assert.Equal({"★1", "★1", "★2"}, Column(f.DataGrid1, "Order"))
            Assert.Contains(" Total : 3曲", f.txtStatus.Text)
            Assert.Contains(" Failed    : 001", f.txtStatus.Text)
            Assert.Contains(" D  : 001", f.txtStatus.Text)

            ' Logged out, the cache is read; a song without cache counts as not played.
            f.btnLogout.PerformClick()
            File.Delete("bms_data/my_score/102.dat")
            SelectLevel(f, 0, 1)
            Assert.Equal({"150000", "0"}, Column(f.DataGrid1, "PTS"))
            Assert.Contains(" Nomal     : 001", f.txtStatus.Text)
            Assert.Contains(" NoPlay    : 001", f.txtStatus.Text)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UpdateRereadsSiteAndRewritesCache()
        Using site As New SiteFixture
            Dim f As frmMain = Login("alice", "pw")
            SelectLevel(f, 0, 1)
            WriteCache("my_score", 101, ScoreLine(1, "×", "alice", 1, "E", 0, 0, 0, #1/1/2026#))
            SelectLevel(f, 0, 2)
            SelectLevel(f, 0, 1)
            Assert.Equal({"1", "180000"}, Column(f.DataGrid1, "PTS"))
            f.btnUpdate.PerformClick()
            Assert.Equal({"150000", "180000"}, Column(f.DataGrid1, "PTS"))
            Assert.Contains(",alice,150000,", File.ReadAllText("bms_data/my_score/101.dat"))
            ' A failed read keeps and shows the cache.
            site.Server.Stop()
            f.btnUpdate.PerformClick()
            Assert.Equal({"150000", "180000"}, Column(f.DataGrid1, "PTS"))
            Assert.Contains(",alice,150000,", File.ReadAllText("bms_data/my_score/101.dat"))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub VsRivalRowsForEachComparisonAndSummary()
        Using site As New SiteFixture
            ' Without rivals there is nothing to compare with.
            Dim f As frmMain = Login("alice", "pw")
            SelectLevel(f, 0, 0)
            f.radioViewMyView2.Checked = True
            Assert.Empty(Column(f.DataGrid1, "PTS"))
            f.Close()

            f = Login("alice", "pw", {"bob:true", "carol:true"})
            SelectLevel(f, 0, 0)
            f.radioViewMyView2.Checked = True
            Application.DoEvents()
            Assert.True(f.pnlRival.Visible)
            ' bob is chosen first: 150000-160000, 180000-170000, 70000-90000
            Assert.Equal({"-10000", "10000", "-20000"}, Column(f.DataGrid1, "PTS"))
            Assert.Contains(" bob" & vbCrLf & " Win  : 001 (33.33%)" & vbCrLf & " Lose : 002 (66.67%)", f.txtStatus.Text)
            Assert.Contains(" carol" & vbCrLf & " Win  : 002 (66.67%)" & vbCrLf & " Lose : 001 (33.33%)", f.txtStatus.Text)

            CType(f.pnlRival.Controls("radioRivalcarol"), RadioButton).Checked = True
            Dim expected As String()() = {
                New String() {"10000", "5000", "-25000"},
                New String() {"-10000", "5000", "-25000"},
                New String() {"0", "7500", "-22500"},
                New String() {"10000", "10000", "-20000"},
                New String() {"-10000", "0", "-25000"},
                New String() {"5000", "5000", "-15000"},
                New String() {"20000", "10000", "0"},
                New String() {"-10000", "0", "-20000"},
                New String() {"10000", "5000", "0"}}
            For mode As Integer = 0 To 8
                f.cmbRivalDiff.SelectedIndex = mode
                Assert.Equal(expected(mode), Column(f.DataGrid1, "PTS"))
            Next
            ' No ranking to compare with: the songs get no rows.
            site.Server.Stop()
            For Each file1 As String In Directory.GetFiles("bms_data/ranking_score")
                File.Delete(file1)
            Next
            f.cmbRivalDiff.SelectedIndex = 7
            Assert.Empty(Column(f.DataGrid1, "PTS"))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RankingViewShowsOwnPlaceAndOwnRanking()
        Using site As New SiteFixture
            Dim f As frmMain = Login("alice", "pw")
            SelectLevel(f, 0, 1)
            f.DataGrid1.CurrentCell = f.DataGrid1(3, 0)
            Assert.Equal({"bob", "alice", "carol", "dave"}, Column(f.DataGrid3, "Name"))
            Assert.Equal({"★", "○", "×", "×"}, Column(f.DataGrid3, "Clear"))
            Assert.Equal(1, f.DataGrid3.CurrentRow.Index)
            Assert.Equal("練習曲A - ID別トップランキング中 2位", f.lblRankingViewMusicName.Text)

            f.radioViewRivalView2.Checked = True
            Assert.Equal({"150000", "120000"}, Column(f.DataGrid3, "PTS"))
            Assert.Equal({"1", "2"}, Column(f.DataGrid3, "ID"))
            Assert.Equal("練習曲A - 自己ランキング", f.lblRankingViewMusicName.Text)

            WriteCache("my_score", 101, ScoreLine(1, "○", "alice", 150000, "A", 500, 200, 12, #12/1/2026#, 1, ""))
            f.DataGrid1.CurrentCell = f.DataGrid1(3, 1)
            f.DataGrid1.CurrentCell = f.DataGrid1(3, 0)
            Assert.Equal({"150000"}, Column(f.DataGrid3, "PTS"))
            f.btnRankingViewUpdate.PerformClick()
            Assert.Equal({"150000", "120000"}, Column(f.DataGrid3, "PTS"))

            ' Logged out and without cache the own ranking is empty.
            f.btnLogout.PerformClick()
            File.Delete("bms_data/my_score/102.dat")
            f.DataGrid1.CurrentCell = f.DataGrid1(3, 1)
            Assert.Empty(Column(f.DataGrid3, "PTS"))
            Assert.Equal("練習曲B - 自己ランキング", f.lblRankingViewMusicName.Text)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DeleteAndCommentChangeOwnScoreOnSite()
        Using site As New SiteFixture
            Dim f As frmMain = Login("alice", "pw")
            SelectLevel(f, 0, 1)
            f.radioViewRivalView2.Checked = True
            f.DataGrid1.CurrentCell = f.DataGrid1(3, 0)
            f.DataGrid3.CurrentCell = f.DataGrid3(3, 1)
            Call_(f, "DataGrid3_KeyDown", f.DataGrid3, New KeyEventArgs(Keys.Delete))
            Assert.DoesNotContain("score" & vbTab & "2" & vbTab, site.Data())
            Assert.Contains("score" & vbTab & "1" & vbTab, site.Data())

            f.DataGrid3.CurrentCell = f.DataGrid3(3, 0)
            f.DataGrid3.CurrentRow.Cells("Comment").Value = "難しい, また"
            AnswerNextDialog(Of Form)(Sub(box) box.DialogResult = DialogResult.OK)
            Call_(f, "DataGrid3_CellEndEdit", f.DataGrid3, New DataGridViewCellEventArgs(22, 0))
            Assert.Contains("2026-12-01 20:15:00" & vbTab & "難しい, また", site.Data())
            ' Read again from the site, then from the cache.
            f.btnRankingViewUpdate.PerformClick()
            f.DataGrid1.CurrentCell = f.DataGrid1(3, 1)
            f.DataGrid1.CurrentCell = f.DataGrid1(3, 0)
            Assert.Equal({"難しい, また"}, Column(f.DataGrid3, "Comment"))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DownloadAllRankingsOfFirstGroup()
        Using site As New SiteFixture
            Reset()
            Dim f As frmMain = StartMain()
            f.mnuRankingAllUpdate.PerformClick()
            Assert.Equal(4, File.ReadAllLines("bms_data/ranking_score/101.dat").Length)
            Assert.Equal(3, File.ReadAllLines("bms_data/ranking_score/102.dat").Length)
            Assert.Equal(3, File.ReadAllLines("bms_data/ranking_score/103.dat").Length)
            Assert.False(File.Exists("bms_data/ranking_score/201.dat"))
            Assert.Equal("Read OK", f.lblState.Text)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TablePagesRewriteLevelFilesOfBothGroups()
        Dim saved As New Dictionary(Of String, Byte())
        For Each file1 As String In Directory.GetFiles("bms_data", "*.dat", SearchOption.AllDirectories)
            saved(file1) = File.ReadAllBytes(file1)
        Next
        Dim extra As String = ""
        For Each song As String In {"301	★∞", "302	(^^)", "303	★?", "304	★0.5", "305	★外", "306	★12"}
            extra &= "song	1	" & song & "	曲" & song.Substring(0, 3) & "	2026/12/10	x" & vbLf
        Next
        Try
            Using site As New SiteFixture(extra)
                Reset()
                Dim f As frmMain = StartMain()
                f.mnuListUpdate.PerformClick()
                f.mnuOJUpdate.PerformClick()
                Dim level = Function(g As Integer, n As Integer) File.ReadAllText("bms_data/group_" & g & "/" & n & ".dat", Sjis)
                Assert.Equal("101	練習曲A" & vbCrLf & "102	練習曲B" & vbCrLf, level(1, 1))
                Assert.Equal("104	新曲E" & vbCrLf, level(1, 3))
                Assert.Equal("306	曲306" & vbCrLf, level(1, 12))
                Assert.Equal("301	曲301" & vbCrLf, level(1, 25))
                Assert.Equal("302	曲302" & vbCrLf, level(1, 26))
                Assert.Equal("303	曲303" & vbCrLf, level(1, 27))
                Assert.Equal("304	曲304" & vbCrLf, level(1, 8))
                Assert.DoesNotContain("305", String.Concat(Enumerable.Range(1, 27).Select(Function(n) level(1, n))))
                Assert.Equal("202	発狂曲F" & vbCrLf, level(2, 2))
                Assert.Equal("更新完了", f.lblState.Text)

                SelectLevel(f, 0, 3)
                Assert.Equal({"新曲E"}, Column(f.DataGrid1, "Name"))
                f.Close()
            End Using
        Finally
            For Each kv In saved
                File.WriteAllBytes(kv.Key, kv.Value)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub RankingPageParsedWithAndWithoutScoreIdsAndStars()
        Using site As New SiteFixture
            Dim f As frmMain = Login("alice", "pw")
            Dim url As String = prinoRex.My.MySettings.Default.ZalnedexIR
            Dim top As ArrayList = Call_(f, "NazoirToMemory", url & "?action=getbmsranking&bmsid=103")
            Dim carol As BmsScore = top(0)
            Assert.Equal({"carol", "bob", "alice"}, top.Cast(Of BmsScore).Select(Function(x) x.PlayerID))
            Assert.Equal("★★★", carol.ClearMark)
            Assert.Equal("×", CType(top(1), BmsScore).ClearMark)
            Assert.Equal(0L, carol.Scoreid)
            Assert.Equal("good", carol.Comment)
            Assert.Equal(95000, carol.PTS)
            Assert.Equal(30 + 20, carol.BP)
            Assert.Equal(320 * 2 + 210, carol.EXPTS)
            Assert.Equal(#12/9/2026 7:30:00 PM#, carol.LastPlay)

            Dim own As ArrayList = Call_(f, "NazoirToMemory", url & "?action=getbmsranking&limitone=2&limitrhs=1&bmsid=101")
            Assert.Equal({1L, 2L}, own.Cast(Of BmsScore).Select(Function(x) x.Scoreid))
            Assert.Equal({"first try", ""}, own.Cast(Of BmsScore).Select(Function(x) x.Comment))
            Assert.Equal({1, 2}, own.Cast(Of BmsScore).Select(Function(x) x.Ranking))
            f.Close()
        End Using
    End Sub

End Class
