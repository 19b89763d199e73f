' Handles the ranking-tab events and the form's settings and file plumbing. Radio buttons, grid
' selection and resizing end either in a repaint of pctRankingGraph or in a call to
' RankingViewDraw or ScoreViewDraw. Pressing Enter in DataGrid1 maps the selected song through two
' tab-separated cache files and starts an external player with it. Initialize must run before the
' views are used: it fills the fields, menu checks, group tree and column widths from the ini
' file, then builds the rival buttons through Load_RivalData. Load_ListData and Load_BmsScore read
' Shift_JIS text in the tab- and comma-separated layouts that Save_ListData and Save_BmsScore
' write.
Imports System.Text
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Ranking TabPage Event"

    ''' <summary>
    ''' A graph-mode change stores nothing here and only forces pctRankingGraph to repaint at once.
    ''' CheckedChanged fires both for the button losing its check and for the one gaining it, so
    ''' switching modes repaints twice.
    ''' </summary>
    Private Sub radioViewRivalGraph_EXPTS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioViewRivalGraph_EXPTS.CheckedChanged
        Me.pctRankingGraph.Refresh()
    End Sub

    Private Sub radioViewRivalGraph_Analyze_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioViewRivalGraph_Analyze.CheckedChanged
        Me.pctRankingGraph.Refresh()
    End Sub

    Private Sub radioViewRivalGraph_Plot_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioViewRivalGraph_Plot.CheckedChanged
        Me.pctRankingGraph.Refresh()
    End Sub

    ''' <summary>
    ''' The redraw is skipped while dvMyScore is empty, so moving through an empty grid leaves the
    ''' ranking view as it was.
    ''' </summary>
    Private Sub DataGrid1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.CurrentCellChanged

        If Me.dvMyScore.Count > 0 Then

            Me.RankingViewDraw(False)

        End If

    End Sub
    ''' <summary>
    ''' Clicking also redraws when the current cell does not move, for example on the row already
    ''' selected, which CurrentCellChanged would not report.
    ''' </summary>
    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click

        If Me.dvMyScore.Count > 0 Then

            Me.RankingViewDraw(False)

        End If

    End Sub

    Private Sub DataGrid1_KeyDown(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGrid1.KeyDown

        ' Enter runs a two-step lookup: the selected ID leads to an eight-character key in the
        ' first file, and that key leads to a song path in the second. Every miss along the way
        ' ends the handler quietly.
        If e.KeyCode = Keys.Enter Then

            Dim BmsID As Integer
            ' A result of 0 or below fails the test below, so nothing is launched.
            BmsID = SelectedBmsToZalnedexID()

            Dim reader As StreamReader
            Dim rtn(), rtn2() As String
            Dim BmsStrings As String

            Dim ZalnedexBMID As String = ""
            Dim FullPathName As String = ""

            ' m_zalnedexBMPath is joined to the file names with no separator, so the ZalnedexBMPlay ini
            ' value must end with one. A launch needs a positive ID and all three files present;
            ' both cache files are read as Shift_JIS (code page 932).
            If BmsID > 0 And File.Exists(Me.m_zalnedexBMPath & Me.ZalnedexIrIdList) _
            And File.Exists(Me.m_zalnedexBMPath & Me.ZalnedexBmsFileList) _
            And File.Exists(Me.m_zalnedexBMPath & Me.ZalnedexBmExe) Then

                '-- BMSIDたどって悪人BMIDに変換
                reader = New StreamReader(Me.m_zalnedexBMPath & Me.ZalnedexIrIdList, _
                                          Encoding.GetEncoding(932))

                ' The loop takes the first tab-separated line whose field 1 equals BmsID and keeps
                ' characters 8 to 15 of its field 0. Field 1 must parse as a number for CDbl, and
                ' field 0 must be at least 16 characters long for the Substring call. For a
                ' 16-character field 0, this gives its last eight characters.
                While reader.Peek <> -1
                    BmsStrings = reader.ReadLine
                    rtn = BmsStrings.Split(Chr(9))
                    If rtn.Length > 1 Then
                        If CDbl(rtn(1)) = BmsID Then
                            ZalnedexBMID = rtn(0).Substring(8, 8)
                            Exit While
                        End If
                    End If
                End While
                reader.Close()
                reader = Nothing

                ' If no line matched, ZalnedexBMID is still empty and the key press does nothing.
                If ZalnedexBMID = "" Then
                    Exit Sub
                End If

                '-- 悪人BMIDのBMS指定
                reader = New StreamReader(Me.m_zalnedexBMPath & Me.ZalnedexBmsFileList, _
                                          Encoding.GetEncoding(932))

                ' The loop takes the first line whose field 1 ends in the same eight characters,
                ' and uses its field 0 as the song path. Field 1 needs at least eight characters
                ' for the Substring call. The path is wrapped in double quotes so that a path with
                ' spaces reaches the player as one argument.
                While reader.Peek <> -1
                    BmsStrings = reader.ReadLine
                    rtn2 = BmsStrings.Split(Chr(9))
                    If rtn2.Length > 1 Then
                        If rtn2(1).Substring(rtn2(1).Length - 8, 8) = ZalnedexBMID Then
                            FullPathName = """" & rtn2(0) & """"
                            Exit While
                        End If
                    End If
                End While
                reader.Close()
                reader = Nothing

                If FullPathName = "" Then
                    Exit Sub
                End If

                '-- 選曲済みパスと共にナゾBmPlayッ!
                Try
                    ' The quoted path is the only argument passed to the player. Any exception
                    ' while starting the process is swallowed, so a failed start looks like no
                    ' response at all.
                    System.Diagnostics.Process.Start(Me.m_zalnedexBMPath & Me.ZalnedexBmExe, FullPathName)
                Catch ex As Exception
                End Try

            End If
        End If
    End Sub
    ''' <summary>
    ''' Moving the current cell in DataGrid3 repaints only the graph; the grids themselves are not
    ''' redrawn.
    ''' </summary>
    Private Sub DataGrid3_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid3.CurrentCellChanged

        Me.pctRankingGraph.Refresh()

    End Sub

    ''' <summary>
    ''' The check box's face is painted over as two bars. A checked box is set to Indeterminate on
    ''' every paint, which keeps Checked True, and the bars are then filled. An unchecked box gets
    ''' the same rectangles outlined in black. Because sender is late-bound, Checked and CheckState
    ''' are resolved at run time.
    ''' </summary>
    Private Sub chkRankingGraph_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles chkRankingGraph.Paint
        If sender.Checked = True Then
            sender.CheckState = CheckState.Indeterminate
        End If

        Dim myPen As New Pen(Color.Black)

        If sender.Checked = True Then

            ' Both bars end at y = 22 (red: 6 + 16; blue: 4 + 18), so they share a baseline, and
            ' the blue one is two pixels taller. The brushes and the pen are disposed because a
            ' new set is made on every paint.
            Dim redBrush As Brush = New SolidBrush(Color.FromArgb(-65536))
            Dim blueBrush As Brush = New SolidBrush(Color.FromArgb(-16735049))

            e.Graphics.FillRectangle(redBrush, 3, 6, 6, 16)
            e.Graphics.FillRectangle(blueBrush, 15, 4, 6, 18)
            redBrush.Dispose()
            blueBrush.Dispose()

        Else
            e.Graphics.DrawRectangle(myPen, 3, 6, 6, 16)
            e.Graphics.DrawRectangle(myPen, 15, 4, 6, 18)
        End If
        myPen.Dispose()


    End Sub

    Private Sub radioViewMyView1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioViewMyView1.CheckedChanged
        Me.ScoreViewDraw(False)
    End Sub

    ''' <summary>
    ''' The handler is empty, but switching to view 2 unchecks radioViewMyView1. That raises its
    ''' CheckedChanged, so ScoreViewDraw still runs.
    ''' </summary>
    Private Sub radioViewMyView2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioViewMyView2.CheckedChanged
    End Sub

    ''' <summary>
    ''' The Comment column may be absent, so it is looked up by name and changed only when found.
    ''' View 1 makes it read-only and view 2 makes it editable, and then the ranking view is
    ''' redrawn.
    ''' </summary>
    Private Sub radioViewRivalView1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioViewRivalView1.CheckedChanged
        If Me.DataGrid3.Columns("Comment") Is Nothing = False Then
            Me.DataGrid3.Columns("Comment").ReadOnly = True
        End If
        Me.RankingViewDraw(False)
    End Sub

    Private Sub radioViewRivalView2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioViewRivalView2.CheckedChanged
        If Me.DataGrid3.Columns("Comment") Is Nothing = False Then
            Me.DataGrid3.Columns("Comment").ReadOnly = False
        End If
        Me.RankingViewDraw(False)
    End Sub

    ''' <summary>
    ''' Repainting on every resize keeps the graph scaled to the new client size while the form is
    ''' dragged.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.pctRankingGraph.Refresh()
    End Sub

    ''' <summary>
    ''' The second argument of ListToMemory chooses the table: 0 here with the 難易度表 setting, and 1
    ''' in mnuOJUpdate with 高難易度表.
    ''' </summary>
    Private Sub mnuListUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuListUpdate.Click
        '-- 難易度表読み込み
        Me.ListToMemory(My.Settings.難易度表, 0)

    End Sub

    Private Sub mnuOJUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOJUpdate.Click

        '-- 高難易度表読み込み
        Me.ListToMemory(My.Settings.高難易度表, 1)

    End Sub

    ''' <summary>
    ''' While radioViewMyView2 is unchecked, the new difficulty has no visible effect until
    ''' something else calls ScoreViewDraw.
    ''' </summary>
    Private Sub cmbRivalDiff_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRivalDiff.SelectedIndexChanged

        If Me.radioViewMyView2.Checked = True Then

            '-- スコア画面更新
            Me.ScoreViewDraw(False)

        End If

    End Sub

    ''' <summary>
    ''' Refreshes the cached rankings of every song in the first group only. It reads that group's
    ''' level list, then each level's song list, and fetches and saves one ranking per song. All of
    ''' this runs on the UI thread: labels and the progress bar are refreshed by hand, and DoEvents
    ''' runs once per level, so input is handled only between levels.
    ''' </summary>
    Private Sub mnuRankingAllUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRankingAllUpdate.Click
        Dim fileCount As Integer = 0
        Dim listCount As Integer = 0

        Dim GroupDat As String

        Dim groupList As New ArrayList
        ' m_GroupList(0) is the first group loaded in Initialize. This is the same path Initialize
        ' builds when it reads a group's level list.
        groupList = Load_ListData(Me.GroupDirHead & Me.m_GroupList(0).No & "\\" & Me.ListFileName)


        For Each levelData As ListData In groupList

            Dim difficultList As New ArrayList

            ' fileCount counts the levels already finished, so the first of five levels shows
            ' "Reading 0/5".
            Me.lblState.Text = "Reading " & fileCount & "/" & groupList.Count
            Me.lblState.Refresh()


            GroupDat = GroupDirHead & Me.m_GroupList(0).No & "\\" & levelData.No & ".dat"

            difficultList = Load_ListData(GroupDat)

            listCount = 0
            For Each songData As ListData In difficultList
                Dim nazoirList As New ArrayList

                Me.lblStateInfo.Text = songData.Name
                Me.lblStateInfo.Refresh()

                ' The URL is the ZalnedexIR setting, then RankingUrl, then the song number, for
                ' example ZalnedexIR & "?action=getbmsranking&bmsid=" & "123".
                nazoirList = Me.NazoirToMemory(My.Settings.ZalnedexIR & Me.RankingUrl & songData.No)

                ' There is one file per song number under RankingScoreDir, replaced on every run
                ' that reads it.
                If Not Me.m_NazoirFailed Then
                    ' When the fetch fails, the song's earlier file is left as it was.
                    Me.Save_BmsScore(Me.RankingScoreDir & songData.No & ".dat", nazoirList)
                End If


                ' Progress is set before listCount is incremented, so it shows the share of songs
                ' finished before this one. With 4 songs it shows 0, 25, 50 and 75; with 3 it
                ' shows 0, 33 and 67. It never reaches 100 before being reset below.
                Me.ProgressBar1.Value = CInt((listCount * 100) / difficultList.Count)
                Me.ProgressBar1.Refresh()


                listCount = listCount + 1
            Next

            Me.ProgressBar1.Value = 0
            Me.lblStateInfo.Text = ""

            fileCount = fileCount + 1

            ' This is the only point in the loop where pending window messages are handled.
            Application.DoEvents()
        Next
        Me.lblState.Text = "Read OK"

    End Sub

#End Region

    ''' <summary>
    ''' Reads every setting from the zalnedexIRmemo PE section of the ini file in the program
    ''' folder, then builds the group tree, sets the column widths and loads the rivals. The one
    ''' 1024-character buffer is reused by every read, so each value is copied out with ToString
    ''' before the next call overwrites it.
    ''' </summary>
    Private Sub Initialize()

        Dim i As Integer

        Dim buf As New StringBuilder(1024)     'API 取得受け取り用のバッファ

        Dim ColumnWidth() As Integer


        ' GetPrivateProfileString copies the given default when the key or file is missing, and a
        ' value longer than the buffer comes back cut to fit.
        IniFileHandler.GetPrivateProfileString("zalnedexIRmemo PE", _
                                               "PlayerID", _
                                               "", _
                                               buf, _
                                               buf.Capacity, _
                                               Me.GetAppPath & Me.IniFileName)

        Me.txtPlayerID.Text = buf.ToString

        IniFileHandler.GetPrivateProfileString("zalnedexIRmemo PE", _
                                               "Password", _
                                               "", _
                                               buf, _
                                               buf.Capacity, _
                                               Me.GetAppPath & Me.IniFileName)

        Me.txtPassword.Text = buf.ToString
        ' ログイン時に暗号化して記録している。復号できない値(以前の平文)はそのまま使う
        Try
            ' Decryption succeeds only for valid Base64 that DPAPI can unprotect for the current
            ' Windows user. The decrypted bytes are then read as UTF-8.
            Me.txtPassword.Text = Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(buf.ToString), Nothing, DataProtectionScope.CurrentUser))
        Catch ex As Exception
        End Try

        Me.m_IsLogin = False

        '  ---------------------
        '   設定値読み込み(ナゾBm)
        '  ---------------------
        IniFileHandler.GetPrivateProfileString("zalnedexIRmemo PE", _
                                               "ZalnedexBMPlay", _
                                               "", _
                                               buf, _
                                               buf.Capacity, _
                                               Me.GetAppPath & Me.IniFileName)

        ' Used as the prefix of the player and cache file names in DataGrid1_KeyDown. An empty
        ' value makes those names relative to the current directory.
        Me.m_zalnedexBMPath = buf.ToString


        '  ---------------------
        '   設定値読み込み(Ranking Visible)
        '  ---------------------
        IniFileHandler.GetPrivateProfileString("zalnedexIRmemo PE", _
                                               "RankingViewVisible", _
                                               "1", _
                                               buf, _
                                               buf.Capacity, _
                                               Me.GetAppPath & Me.IniFileName)


        ' Only the exact text "1" shows the ranking view, and a missing key defaults to "1".
        ' SetRankingViewVisible also writes the resolved value back to the ini file.
        If buf.ToString = "1" Then
            Me.SetRankingViewVisible(True)
        Else
            Me.SetRankingViewVisible(False)
        End If

        '  ---------------------
        '   設定値読み込み(Always Ranking Update)
        '  ---------------------
        IniFileHandler.GetPrivateProfileString("zalnedexIRmemo PE", _
                                               "AlwaysRankingUpdate", _
                                               "0", _
                                               buf, _
                                               buf.Capacity, _
                                               Me.GetAppPath & Me.IniFileName)


        ' This key and the next default to "0", so both menu items start unchecked unless the ini
        ' file holds "1".
        If buf.ToString = "1" Then
            Me.mnuAlwaysRankingUpdate.Checked = True
        Else
            Me.mnuAlwaysRankingUpdate.Checked = False
        End If

        '  ---------------------
        '   設定値読み込み(Always My Ranking Update)
        '  ---------------------
        IniFileHandler.GetPrivateProfileString("zalnedexIRmemo PE", _
                                               "AlwaysMyRankingUpdate", _
                                               "0", _
                                               buf, _
                                               buf.Capacity, _
                                               Me.GetAppPath & Me.IniFileName)


        If buf.ToString = "1" Then
            Me.mnuAlwaysMyRankingUpdate.Checked = True
        Else
            Me.mnuAlwaysMyRankingUpdate.Checked = False
        End If

        '  ---------------------
        '   Bmsグループ読み込み
        '  ---------------------
        Me.m_GroupList = Load_ListData(Me.BmsGroupListFileName)

        Dim groupIndex As Integer = 0
        Dim difficultIndex As Integer

        Dim GroupList As ArrayList

        ' Each group gets a root node whose child 0 is "*All", tagged "All", followed by one child
        ' per level, tagged with that level's .dat path. Level n therefore sits at Nodes(n + 1);
        ' for example, the second group's third level is Nodes(1).Nodes(3). Root nodes are
        ' addressed by groupIndex, so the tree must start empty.
        For Each groupData As ListData In Me.m_GroupList

            GroupList = New ArrayList

            Me.TreeBmsGroupList.Nodes.Add(groupData.Name)
            Me.TreeBmsGroupList.Nodes(groupIndex).ImageIndex = 0
            Me.TreeBmsGroupList.Nodes(groupIndex).SelectedImageIndex = 1

            GroupList = Load_ListData(Me.GroupDirHead & groupData.No & "\\" & Me.ListFileName)

            Me.TreeBmsGroupList.Nodes(groupIndex).Nodes.Add("*All")
            Me.TreeBmsGroupList.Nodes(groupIndex).Nodes(0).Tag = "All"
            Me.TreeBmsGroupList.Nodes(groupIndex).Nodes(0).ImageIndex = 2
            Me.TreeBmsGroupList.Nodes(groupIndex).Nodes(0).SelectedImageIndex = 2

            '-- 難易度レベル追加
            difficultIndex = 0

            For Each levelData As ListData In GroupList

                Me.TreeBmsGroupList.Nodes(groupIndex).Nodes.Add(levelData.Name)
                ' The tag has the same form as the GroupDat path that mnuRankingAllUpdate builds
                ' for each level.
                Me.TreeBmsGroupList.Nodes(groupIndex).Nodes(difficultIndex + 1).Tag = Me.GroupDirHead & groupData.No & "\\" & levelData.No & ".dat"
                Me.TreeBmsGroupList.Nodes(groupIndex).Nodes(difficultIndex + 1).ImageIndex = 2
                Me.TreeBmsGroupList.Nodes(groupIndex).Nodes(difficultIndex + 1).SelectedImageIndex = 2

                difficultIndex = difficultIndex + 1

            Next

            groupIndex = groupIndex + 1
        Next

        ' ------------------
        '  ランキングカラムの可視設定読み込み
        ' ------------------
        ReDim ColumnWidth(Me.m_GridViewColumns.GetLength(0) - 1)

        ' One width is read per row of m_GridViewColumns, under the keys ScoreGrid_0, ScoreGrid_1
        ' and so on, with 50 as the default. CInt throws on a stored value that is not numeric.
        For i = 0 To ColumnWidth.Length - 1
            IniFileHandler.GetPrivateProfileString("zalnedexIRmemo PE", _
                                                   "ScoreGrid_" & CStr(i), _
                                                   "50", _
                                                   buf, _
                                                   buf.Capacity, _
                                                   Me.GetAppPath & Me.IniFileName)

            ColumnWidth(i) = CInt(buf.ToString)
        Next

        ' The loop runs over the context menu's item count, not over ColumnWidth, so the menu may
        ' have at most as many items as m_GridViewColumns has rows.
        For i = 0 To Me.ContextMenuStrip1.Items.Count - 1
            Me.DataGrid_ColumnEnable(i, ColumnWidth(i))
        Next

        '  ----------------
        '   vsrival情報の読み込み
        '  ----------------
        Me.cmbRivalDiff.SelectedIndex = 0
        ' cmbRivalDiff is set to 0 first, so when Load_RivalData checks the first rival button,
        ' radioRival_CheckedChanged takes its ScoreViewDraw branch.
        Me.Load_RivalData()

        ' ----
        '  初期化終了
        ' ----
        Me.m_MyScoreFilter.DateFilter.val = Date.Now

    End Sub

    ''' <summary>
    ''' Keeps the panel, splitter, menu item and check box in step, and stores the choice as "1" or
    ''' "0". When the ranking view is hidden, the score panel fills the space; when it is shown, the
    ''' score panel docks to the top. Setting chkRankingView.Checked may raise that control's own
    ''' change event.
    ''' </summary>
    Private Sub SetRankingViewVisible(ByVal Value As Boolean)


        Me.pnlRankingView.Visible = Value
        Me.splitMain_Ranking.Visible = Value
        Me.mnuRankingView.Checked = Value
        Me.chkRankingView.Checked = Value


        If Value = True Then
            Me.pnlScoreView.Dock = DockStyle.Top

            Call IniFileHandler.WritePrivateProfileString("zalnedexIRmemo PE", _
                                                          "RankingViewVisible", _
                                                          "1", _
                                                          Me.GetAppPath & Me.IniFileName)
        Else
            Me.pnlScoreView.Dock = DockStyle.Fill

            Call IniFileHandler.WritePrivateProfileString("zalnedexIRmemo PE", _
                                                          "RankingViewVisible", _
                                                          "0", _
                                                          Me.GetAppPath & Me.IniFileName)
        End If
    End Sub

    ''' <summary>
    ''' Returns one ListData per line of the file, with No before the first tab and Name after it;
    ''' any further fields are ignored. A missing file makes the StreamReader throw, and a line with
    ''' no tab throws when rtn(1) is read.
    ''' </summary>
    Private Function Load_ListData(ByVal FileName As String) As ArrayList

        '  -------------------------
        '   難易度表読み込み
        '  -------------------------
        Dim rtn() As String
        Load_ListData = New ArrayList

        Dim reader As New StreamReader(FileName, Encoding.GetEncoding(932))

        Dim ListData As ListData
        Do While reader.Peek <> -1

            rtn = reader.ReadLine.Split(Chr(9))
            ListData.No = rtn(0)
            ListData.Name = rtn(1)

            Load_ListData.Add(ListData)
        Loop

        reader.Close()
    End Function

    ''' <summary>
    ''' Rebuilds the rival buttons from Rival.xml in the current directory. Old buttons and statuses
    ''' are cleared first; rivals whose Active is false are read but not kept. The reader calls
    ''' demand this element order: DataSet_RivalMng, then for each record tblRival, RivalID and
    ''' Active.
    ''' </summary>
    Private Sub Load_RivalData()

        Me.pnlRival.Controls.Clear()
        Me.m_VsRivalStatus.Clear()
        Me.m_RivalSelectedIndex = 0

        Dim vsstatus As VsRivalStatus
        Dim rivals As ArrayList
        If IO.File.Exists("Rival.xml") Then

            rivals = New ArrayList

            Dim xtr As New System.Xml.XmlTextReader("Rival.xml")
            xtr.XmlResolver = Nothing
            Dim DecideBuf() As Integer
            Dim ScoreDelta() As Integer

            Dim BmsScore() As BmsScore
            Dim radioSelect As RadioButton

            xtr.ReadStartElement("DataSet_RivalMng")

            Do While xtr.Read
                If xtr.IsStartElement Then

                    xtr.ReadStartElement("tblRival")
                    ' New arrays are made for every record, so each rival added gets its own
                    ' Decide (three elements), ScoreDiff and Score rather than sharing those of
                    ' the previous record.
                    ReDim DecideBuf(2)
                    ReDim ScoreDelta(0)
                    ReDim BmsScore(0)

                    With vsstatus
                        .Name = xtr.ReadElementString("RivalID")
                        .Active = CBool(xtr.ReadElementString("Active"))
                        .Decide = DecideBuf
                        .ScoreDiff = ScoreDelta
                        .Score = BmsScore


                        If .Active = True Then
                            '  ラジオボタン生成
                            radioSelect = New RadioButton()
                            With radioSelect
                                Me.pnlRival.Controls.Add(radioSelect)
                                .Appearance = Appearance.Button
                                .FlatStyle = FlatStyle.System
                                .Location = New System.Drawing.Point(408, -1)
                                .Name = "radioRival" & vsstatus.Name
                                .Size = New System.Drawing.Size(112, 80)
                                .TabIndex = 50
                                .Text = vsstatus.Name
                                .TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                                .Dock = DockStyle.Top
                                ' Tag is read before Add, so it equals the index this rival will
                                ' have in m_VsRivalStatus, for example 0 for the first active
                                ' rival. radioRival_CheckedChanged reads it back.
                                .Tag = Me.m_VsRivalStatus.Count
                            End With

                            .radioSelect = radioSelect
                            AddHandler .radioSelect.CheckedChanged, AddressOf radioRival_CheckedChanged

                            Me.m_VsRivalStatus.Add(vsstatus)
                        End If
                    End With
                    xtr.ReadEndElement()
                End If
            Loop

            xtr.Close()
        End If

        '  ライバル情報のラジオボタンセット
        Dim i As Integer
        If Me.m_VsRivalStatus.Count > 0 Then
            ' Top-docked controls are laid out from the back of the z-order. Sending them to the
            ' back from last to first leaves the first rival at the top of the panel, and checking
            ' that rival makes it the selected one.
            For i = Me.m_VsRivalStatus.Count - 1 To 0 Step -1
                Me.m_VsRivalStatus(i).radioSelect.SendToBack()
            Next
            Me.m_VsRivalStatus(0).radioSelect.checked = True
        End If


    End Sub

    ''' <summary>
    ''' Wired with AddHandler in Load_RivalData. Only the button that became checked acts; the one
    ''' losing its check is ignored. The score view is redrawn only while cmbRivalDiff is at index
    ''' 0.
    ''' </summary>
    Public Sub radioRival_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender.Checked = True Then
            Me.m_RivalSelectedIndex = CInt(sender.tag)

            If Me.cmbRivalDiff.SelectedIndex = 0 Then
                Me.ScoreViewDraw(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes No, a tab and Name on each CRLF-terminated line, in the layout Load_ListData reads.
    ''' Output mode replaces any existing file.
    ''' </summary>
    Private Sub Save_ListData(ByVal FileName As String, ByRef ListDatas As ArrayList)

        Dim fn As Integer = FreeFile()
        Dim ListData As ListData

        FileOpen(fn, FileName, OpenMode.Output)

        For Each ListData In ListDatas
            Print(fn, ListData.No & Chr(9))
            Print(fn, ListData.Name & vbCrLf)

        Next

        FileClose(fn)
    End Sub

    ''' <summary>
    ''' Each line needs at least 19 comma-separated fields, and a 20th and 21st add Scoreid and
    ''' Comment. LastPlay is parsed with the current culture, so a file must be read under the
    ''' regional settings it was written with. The Comment is the rest of the line, commas
    ''' included.
    ''' </summary>
    Private Function Load_BmsScore(ByVal FileName As String) As ArrayList

        '  -------------------------
        '   スコア読み込み
        '  -------------------------
        Dim rtn() As String
        Load_BmsScore = New ArrayList

        Dim reader As New StreamReader(FileName, Encoding.GetEncoding(932))

        Dim BmsScore As BmsScore

        Do While reader.Peek <> -1

            ' Every line needs at least 19 fields; numeric fields go through CInt and throw if
            ' they are not numbers.
            rtn = reader.ReadLine.Split(","c)

            BmsScore.Ranking = CInt(rtn(0))
            BmsScore.ClearMark = rtn(1)
            BmsScore.PlayerID = rtn(2)
            BmsScore.PTS = CInt(rtn(3))
            BmsScore.JPTS = CInt(rtn(4))
            BmsScore.EXPTS = CInt(rtn(5))
            BmsScore.Combo = CInt(rtn(6))
            BmsScore.Rank = rtn(7)
            BmsScore.JG = CInt(rtn(8))
            BmsScore.GR = CInt(rtn(9))
            BmsScore.GO = CInt(rtn(10))
            BmsScore.BA = CInt(rtn(11))
            BmsScore.PO = CInt(rtn(12))
            BmsScore.BP = CInt(rtn(13))
            BmsScore.O1 = rtn(14)
            BmsScore.O2 = rtn(15)
            BmsScore.O3 = rtn(16)
            BmsScore.O4 = rtn(17)
            BmsScore.LastPlay = CDate(rtn(18))

            ' For example, a line with 22 fields gives Scoreid from field 19 and Comment "a,b"
            ' from fields 20 and 21. With exactly 20 fields the Join count is 0, so Comment is
            ' empty.
            If rtn.Length > 19 Then
                BmsScore.Scoreid = CLng(rtn(19))
                BmsScore.Comment = String.Join(",", rtn, 20, rtn.Length - 20)
            End If

            Load_BmsScore.Add(BmsScore)

        Loop

        reader.Close()
    End Function

    ''' <summary>
    ''' Writes 21 comma-separated fields with no comma after the last, one record per line, in the
    ''' order Load_BmsScore reads. LastPlay goes through CStr, so it uses the current culture's date
    ''' format, which the loader's CDate must parse again. Commas inside Comment survive a round
    ''' trip because the loader joins every field after Scoreid.
    ''' </summary>
    Private Sub Save_BmsScore(ByVal FileName As String, ByRef BmsScores As ArrayList)

        Dim fn As Integer = FreeFile()
        Dim BmsScore As BmsScore

        FileOpen(fn, FileName, OpenMode.Output)

        For Each BmsScore In BmsScores
            Print(fn, CStr(BmsScore.Ranking) & ",")
            Print(fn, BmsScore.ClearMark & ",")
            Print(fn, BmsScore.PlayerID & ",")
            Print(fn, CStr(BmsScore.PTS) & ",")
            Print(fn, CStr(BmsScore.JPTS) & ",")
            Print(fn, CStr(BmsScore.EXPTS) & ",")
            Print(fn, CStr(BmsScore.Combo) & ",")
            Print(fn, BmsScore.Rank & ",")
            Print(fn, CStr(BmsScore.JG) & ",")
            Print(fn, CStr(BmsScore.GR) & ",")
            Print(fn, CStr(BmsScore.GO) & ",")
            Print(fn, CStr(BmsScore.BA) & ",")
            Print(fn, CStr(BmsScore.PO) & ",")
            Print(fn, CStr(BmsScore.BP) & ",")
            Print(fn, BmsScore.O1 & ",")
            Print(fn, BmsScore.O2 & ",")
            Print(fn, BmsScore.O3 & ",")
            Print(fn, BmsScore.O4 & ",")
            Print(fn, CStr(BmsScore.LastPlay) & ",")
            Print(fn, CStr(BmsScore.Scoreid) & ",")
            Print(fn, BmsScore.Comment & vbNewLine)
        Next

        FileClose(fn)
    End Sub

End Class
