Public Class StartTests

    <Fact>
    Public Sub StartShowsGroupsAndRestoresConfig()
        Reset("PlayerID=alice" & vbLf & "Password=pw" & vbLf & "RankingViewVisible=0" & vbLf & _
              "AlwaysRankingUpdate=1" & vbLf & "AlwaysMyRankingUpdate=1" & vbLf & "ScoreGrid_3=-40" & vbLf & "ScoreGrid_7=77" & vbLf, _
              New String() {"bob:true", "carol:false"})
        Dim f As frmMain = StartMain()
        Try
            Assert.Equal(2, f.TreeBmsGroupList.Nodes.Count)
            Assert.Equal("難易度表", f.TreeBmsGroupList.Nodes(0).Text)
            Assert.Equal("OverJoy", f.TreeBmsGroupList.Nodes(1).Text)
            Assert.Equal(28, f.TreeBmsGroupList.Nodes(0).Nodes.Count)
            Assert.Equal("*All", f.TreeBmsGroupList.Nodes(0).Nodes(0).Text)
            Assert.Equal("★1", f.TreeBmsGroupList.Nodes(0).Nodes(1).Text)
            Assert.Equal("alice", f.txtPlayerID.Text)
            Assert.Equal("pw", f.txtPassword.Text)
            Assert.False(f.mnuRankingView.Checked)
            Assert.False(f.pnlRankingView.Visible)
            Assert.True(f.mnuAlwaysRankingUpdate.Checked)
            Assert.True(f.mnuAlwaysMyRankingUpdate.Checked)
            Assert.False(f.DataGrid1.Columns("Clear").Visible)
            Assert.Equal(77, f.DataGrid1.Columns("PTS").Width)
            Assert.Equal(1, f.pnlRival.Controls.Count)
            Assert.Equal("bob", f.pnlRival.Controls(0).Text)
        Finally
            f.Close()
        End Try
    End Sub

End Class
