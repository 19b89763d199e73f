Public Class LocalJobTests

    <Fact>
    Public Sub RivalManagerAddsDeactivatesAndCancels()
        Reset("PlayerID=alice")
        Dim f As frmMain = StartMain()
        Try
            AnswerNextDialog(Of frmRivalMrg)(Sub(m)
                                 For Each id As String In New String() {"bob", "carol", "ghost"}
                                     m.txtRivalID.Text = id
                                     m.btnAdd.PerformClick()
                                 Next
                                 m.grdRival.Rows(1).Cells("Active").Value = False
                                 m.grdRival.CurrentCell = m.grdRival(0, 2)
                                 m.btnDelete.PerformClick()
                                 m.btnOK.PerformClick()
                             End Sub)
            f.btnRivalMng.PerformClick()
            Dim xml As String = File.ReadAllText("Rival.xml")
            Assert.Contains("<RivalID>bob</RivalID>", xml)
            Assert.Contains("<RivalID>carol</RivalID>", xml)
            Assert.Contains("<Active>false</Active>", xml)
            Assert.DoesNotContain("ghost", xml)
            Assert.Equal(1, f.pnlRival.Controls.Count)
            Assert.Equal("bob", f.pnlRival.Controls(0).Name.Substring("radioRival".Length))

            AnswerNextDialog(Of frmRivalMrg)(Sub(m)
                                 m.txtRivalID.Text = "dave"
                                 m.btnAdd.PerformClick()
                                 m.btnCancel.PerformClick()
                             End Sub)
            f.btnRivalMng.PerformClick()
            Assert.DoesNotContain("dave", File.ReadAllText("Rival.xml"))
            Assert.Equal(1, f.pnlRival.Controls.Count)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RankingGraphPaintsEachModeAndPlotZoomsAndDrags()
        Dim f As frmMain = StartWithScores()
        Try
            f.chkRankingGraph.Checked = True
            Assert.Equal(1, f.DataGrid3.CurrentRow.Index)
            f.DataGrid3.CurrentCell = f.DataGrid3(3, 0)
            Dim paint = Sub()
                            Using bmp As New Bitmap(336, 303), g As Graphics = Graphics.FromImage(bmp)
                                Call_(f, "pctRankingGraph_Paint", f.pctRankingGraph, New PaintEventArgs(g, New Rectangle(0, 0, 336, 303)))
                            End Using
                        End Sub
            For Each r As RadioButton In New RadioButton() {f.radioViewRivalGraph_EXPTS, f.radioViewRivalGraph_PTS, f.radioViewRivalGraph_Analyze, f.radioViewRivalGraph_Plot}
                r.Checked = True
                paint()
            Next
            Assert.Equal(1350, CType(Call_(f, "m_SelectedRankingScore"), BmsScore).EXPTS)
            Assert.Equal(1200, CType(Call_(f, "m_SelectedMyScore"), BmsScore).EXPTS)

            For i As Integer = 1 To 30
                Call_(f, "pctRankingGraph_MouseWheel", f.pctRankingGraph, New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
            Next
            Assert.Equal(8.0, CDbl(Call_(f, "m_PlotScale")), 3)
            For i As Integer = 1 To 30
                Call_(f, "pctRankingGraph_MouseWheel", f.pctRankingGraph, New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
            Next
            Assert.Equal(1.0, CDbl(Call_(f, "m_PlotScale")), 3)

            Call_(f, "m_pntPlot", New Point(50, 60))
            Call_(f, "pctRankingGraph_MouseDown", f.pctRankingGraph, New MouseEventArgs(MouseButtons.Middle, 1, 100, 100, 0))
            Call_(f, "pctRankingGraph_MouseMove", f.pctRankingGraph, New MouseEventArgs(MouseButtons.Middle, 0, 110, 95, 0))
            Assert.Equal(New Point(60, 55), CType(Call_(f, "m_pntPlot"), Point))
            Call_(f, "pctRankingGraph_MouseUp", f.pctRankingGraph, New MouseEventArgs(MouseButtons.Middle, 1, 110, 95, 0))
            Call_(f, "pctRankingGraph_MouseMove", f.pctRankingGraph, New MouseEventArgs(MouseButtons.None, 0, 150, 150, 0))
            Assert.Equal(New Point(60, 55), CType(Call_(f, "m_pntPlot"), Point))
            paint()
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FiltersKeepMatchingRowsAndCancelKeepsCondition()
        Dim f As frmMain = StartWithScores()
        Try
            Assert.Equal(2, f.DataGrid1.Rows.Count)
            AnswerNextDialog(Of frmRankingViewFiler)(Sub(fd)
                                 fd.txtPTS.Text = "160000"
                                 fd.cmb2PTS.SelectedIndex = 3
                                 fd.btnOK.PerformClick()
                             End Sub)
            f.btnScoreView_Filter_Custom.PerformClick()
            Assert.Equal(2, f.DataGrid1.Rows.Count)
            f.chkScoreView_Filter.Checked = True
            Assert.Equal({"練習曲B"}, Column(f.DataGrid1, "Name"))

            AnswerNextDialog(Of frmRankingViewFiler)(Sub(fd)
                                 fd.cmb2PTS.SelectedIndex = 0
                                 fd.btnCancel.PerformClick()
                             End Sub)
            f.btnScoreView_Filter_Custom.PerformClick()
            Assert.Equal({"練習曲B"}, Column(f.DataGrid1, "Name"))
            f.chkScoreView_Filter.Checked = False
            Assert.Equal(2, f.DataGrid1.Rows.Count)

            ' Ranking view: clear ○ or better and a date on or before 2026/11/30.
            f.chkRankingView_Filter.Checked = True
            AnswerNextDialog(Of frmRankingViewFiler)(Sub(fd)
                                 fd.cmbClear.Text = "○"
                                 fd.cmb2Clear.SelectedIndex = 3
                                 fd.txtDate.Text = "2026/11/30"
                                 fd.cmb2Date.SelectedIndex = 4
                                 fd.btnOK.PerformClick()
                             End Sub)
            f.btnRankingView_Filter_Custom.PerformClick()
            Assert.Equal({"bob"}, Column(f.DataGrid3, "Name"))

            ' Text that is no number is stored as -1, an unparsable date as 0001/01/01.
            AnswerNextDialog(Of frmRankingViewFiler)(Sub(fd)
                                 fd.cmb2Clear.SelectedIndex = 0
                                 fd.txtBP.Text = "abc"
                                 fd.cmb2BP.SelectedIndex = 3
                                 fd.txtDate.Text = "not a date"
                                 fd.cmb2Date.SelectedIndex = 3
                                 fd.btnOK.PerformClick()
                             End Sub)
            f.btnRankingView_Filter_Custom.PerformClick()
            Dim fi As FilterInfo = Call_(f, "m_RankingFilter")
            Assert.Equal(-1, fi.BP.val)
            Assert.Equal(#1/1/0001#, fi.DateFilter.val)
            Assert.Equal(3, f.DataGrid3.Rows.Count)
            f.chkRankingView_Filter.Checked = False
            Assert.Equal(3, f.DataGrid3.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ColumnMenuHidesColumnsAndClosingSavesWidths()
        Reset("PlayerID=alice")
        Dim f As frmMain = StartMain()
        f.DataGrid1.Columns("PTS").Width = 90
        f.ContextMenuStrip1.Items(3).PerformClick()
        Assert.False(f.DataGrid1.Columns("Clear").Visible)
        Assert.False(f.DataGrid3.Columns("Clear").Visible)
        f.ContextMenuStrip1.Items(5).PerformClick()
        f.ContextMenuStrip1.Items(5).PerformClick()
        Assert.True(f.DataGrid1.Columns("Rank").Visible)
        f.Close()
        Assert.Equal("-50", Ini("ScoreGrid_3"))
        Assert.Equal("90", Ini("ScoreGrid_7"))

        f = StartMain()
        Try
            Assert.False(f.DataGrid1.Columns("Clear").Visible)
            Assert.False(CType(f.ContextMenuStrip1.Items(3), ToolStripMenuItem).Checked)
            Assert.Equal(90, f.DataGrid3.Columns("PTS").Width)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RankingViewAndAlwaysUpdateMenusAreRemembered()
        Reset()
        Dim f As frmMain = StartMain()
        Assert.True(f.pnlRankingView.Visible)
        f.chkRankingView.Checked = False
        Assert.False(f.pnlRankingView.Visible)
        Assert.False(f.mnuRankingView.Checked)
        f.mnuRankingView.PerformClick()
        Assert.True(f.pnlRankingView.Visible)
        f.mnuRankingView.PerformClick()
        f.mnuAlwaysRankingUpdate.PerformClick()
        f.mnuAlwaysMyRankingUpdate.PerformClick()
        f.Close()
        Assert.Equal("0", Ini("RankingViewVisible"))

        f = StartMain()
        Assert.False(f.pnlRankingView.Visible)
        Assert.False(f.chkRankingView.Checked)
        Assert.True(f.mnuAlwaysRankingUpdate.Checked)
        Assert.True(f.mnuAlwaysMyRankingUpdate.Checked)
        f.mnuAlwaysRankingUpdate.PerformClick()
        f.Close()
        Assert.Equal("0", Ini("AlwaysRankingUpdate"))
        Assert.Equal("1", Ini("AlwaysMyRankingUpdate"))
    End Sub

    <Fact>
    Public Sub SettingsDialogSavesOnOkOnly()
        Dim settings As prinoRex.My.MySettings = prinoRex.My.MySettings.Default
        Dim old As String = settings.ZalnedexIR
        Reset()
        Dim f As frmMain = StartMain()
        Try
            AnswerNextDialog(Of frmSetting)(Sub(s)
                                 s.txtZalnedexIR.Text = "http://127.0.0.1:1/"
                                 s.txt難易度表.Text = "http://127.0.0.1:1/a"
                                 s.txt高難易度表.Text = "http://127.0.0.1:1/b"
                                 s.btnOK.PerformClick()
                             End Sub)
            f.mnuSetting.PerformClick()
            Assert.Equal("http://127.0.0.1:1/", settings.ZalnedexIR)
            Assert.Equal("http://127.0.0.1:1/b", settings.高難易度表)
            settings.Reload()
            Assert.Equal("http://127.0.0.1:1/a", settings.難易度表)

            AnswerNextDialog(Of frmSetting)(Sub(s)
                                 Assert.Equal("http://127.0.0.1:1/", s.txtZalnedexIR.Text)
                                 s.txtZalnedexIR.Text = "http://127.0.0.1:2/"
                                 s.btnCancel.PerformClick()
                             End Sub)
            f.mnuSetting.PerformClick()
            Assert.Equal("http://127.0.0.1:1/", settings.ZalnedexIR)
        Finally
            settings.ZalnedexIR = old
            settings.Save()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub NumPadHotkeysActOnlyInHookMode()
        Dim f As frmMain = StartWithScores()
        Try
            Dim press = Sub(vk As Integer)
                            Dim k As New Keyboard.KBDLLHOOKSTRUCT With {.vkCode = vk}
                            f.KeyboardCallback(0, 256, k)
                        End Sub
            press(Keys.NumPad5)
            Assert.False(f.chkScoreView_Filter.Checked)

            ' NumPad0 + Decimal, held (one auto-repeat) and released, toggles once.
            press(Keys.NumPad0)
            press(Keys.Decimal)
            press(Keys.Decimal)
            f.KeyboardCallback(0, 257, New Keyboard.KBDLLHOOKSTRUCT With {.vkCode = Keys.Decimal})
            f.KeyboardCallback(0, 257, New Keyboard.KBDLLHOOKSTRUCT With {.vkCode = Keys.NumPad0})
            Assert.Contains("Hook=True", f.Text)
            press(Keys.NumPad5)
            Assert.True(f.chkScoreView_Filter.Checked)
            press(Keys.NumPad8)
            Assert.Equal(1, f.DataGrid1.CurrentRow.Index)
            press(Keys.Divide)
            Assert.Equal(0, f.DataGrid1.CurrentRow.Index)
            press(Keys.Add)
            Assert.True(f.pnlRankingGraph.Visible)
            press(Keys.Subtract)
            Assert.False(f.pnlRankingView.Visible)
            press(Keys.Subtract)
            Assert.True(f.pnlRankingView.Visible)
        Finally
            f.Close()
        End Try
    End Sub

End Class
