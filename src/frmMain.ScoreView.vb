' Downloads ranking pages and chart-list pages from the score site and parses them by fixed line
' offsets. It caches each song's scores as a local .dat file and fills DataTable1 with one row per
' song. ScoreViewDraw resets the shared counters and then calls MyScoreView once per level file.
' MyScoreView reads the cache or calls NazoirToMemory, merges the rows into one best result and
' adds it to m_MyScoreStatus or m_VsRivalStatus. The tree nodes' Tag values are the level file
' paths that ListToMemory writes and MyScoreView reads. ScoreListFilter narrows the displayed view
' through RowFilter on the columns MyScoreView fills.
Imports System.IO
Imports System.Net

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------
    '概　要: zalnedexIRからのBMSスコアの読み込みとメモリへの保存
    '引　数: url
    '機能説明: zalnedexIRから、urlで指定されたBMSスコアを読み込み、
    '--------------------------------------------------------------
    Private Function NazoirToMemory(ByVal strUrl As String) As ArrayList
        ' Parses the ranking page line by line. A row starts at the mark cell, and each field sits
        ' at a fixed line offset after it, so a change in the page layout shifts every field read
        ' below. Any exception ends parsing and the rows read so far are returned; a failed
        ' download gives an empty list. Either failure sets m_NazoirFailed.
        Dim i As Integer
        Dim page_data As String
        Dim strArray() As String
        Dim j As Integer
        Dim pSC As Integer
        Dim pEC As Integer
        Dim bms_score As BmsScore

        ' Only rows whose parse reached the end are added, so a failure part-way through a row
        ' leaves that row out of the result.
        Dim bms_score_list As New ArrayList
        ' Cleared before every download, so callers must read the flag straight after each call
        ' and before the next one.
        m_NazoirFailed = False
        Try
            page_data = HttpGet(strUrl, m_cc)
            ' Splitting on LF alone leaves a trailing CR on CRLF pages. Every field search below
            ' stops at "<", so that CR never reaches a value.
            strArray = page_data.Split(ControlChars.Lf)
            j = 0
            i = 0
            ' j moves through the page lines and i counts the rows found. A matched row advances j
            ' by its own fixed steps inside the block, and the shared increment at the bottom then
            ' steps past the row's last line.
            While j < strArray.Length
                'タグがあったらタグ以降を切っておく
                pSC = strArray(j).IndexOf("<")
                ' Drops any text before the first tag so the StartsWith test below can match a row
                ' start that has leading indentation.
                If pSC <> -1 Then
                    strArray(j) = New String(strArray(j).ToCharArray(pSC, strArray(j).Length - pSC))
                End If
                ' This cell opens one ranking row. The following lines are read in page order:
                ' date, clear, player, points, combo, rank, judge counts, star mark, comment, last
                ' play.
                If strArray(j).StartsWith("<th rowspan=2 class=""mark"">") Then
                    '順位をとって
                    bms_score.Ranking = i + 1

                    'スコアIDを抜き出す
                    pSC = strArray(j).IndexOf("scoreid=")
                    ' Only rows with an edit link carry "scoreid=". For the others the id stays 0,
                    ' and later the comment parse treats that 0 as "not my own score".
                    If pSC >= 0 Then
                        pSC += Len("scoreid=")
                        pEC = strArray(j).IndexOfAny(""" target=", pSC)
                        ' IndexOfAny treats its string as a set of single characters, so the
                        ' number ends at the first quote, space or any of those letters. A
                        ' non-numeric value throws and ends the whole parse.
                        bms_score.Scoreid = CInt(New String(strArray(j).ToCharArray(pSC, pEC - pSC)))
                    Else
                        ' Resets the id explicitly, because the same bms_score variable is reused
                        ' for every row.
                        bms_score.Scoreid = 0
                    End If

                    ' Two steps move from the mark line past the date line to the clear cell.
                    j += 1
                    j += 1
                    '日付は飛ばす

                    pSC = strArray(j).IndexOf(">")
                    pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    bms_score.ClearMark = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))

                    j += 1

                    ' The player cell wraps its text in a second tag, so the search skips to the
                    ' second ">" before taking text up to the next "<".
                    pSC = strArray(j).IndexOf(">")
                    pSC = strArray(j).IndexOfAny(">", pSC + 1)
                    pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    bms_score.PlayerID = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))

                    ' Skips one line between the player cell and the points cell.
                    j += 1
                    j += 1
                    pSC = strArray(j).IndexOf(">")
                    pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    bms_score.PTS = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))

                    j += 1
                    pSC = strArray(j).IndexOf(">")
                    pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    bms_score.JPTS = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))

                    ' Skips three lines between the JPTS cell and the combo cell.
                    j += 1
                    j += 1
                    j += 1
                    pSC = strArray(j).IndexOf(">")
                    pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    bms_score.Combo = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))

                    ' Like the player cell, the rank value sits inside a nested tag and is taken
                    ' after the second ">".
                    j += 1
                    pSC = strArray(j).IndexOf(">")
                    pSC = strArray(j).IndexOfAny(">", pSC + 1)
                    pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    bms_score.Rank = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))

                    ' From here the judge counts JG, GR, GO, BA, PO and O1 to O4 sit on
                    ' consecutive lines, each read as plain cell text.
                    j += 1
                    pSC = strArray(j).IndexOf(">")
                    pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    bms_score.JG = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))

                    j += 1
                    pSC = strArray(j).IndexOf(">")
                    pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    bms_score.GR = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))

                    j += 1
                    pSC = strArray(j).IndexOf(">")
                    pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    bms_score.GO = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))

                    j += 1
                    pSC = strArray(j).IndexOf(">")
                    pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    bms_score.BA = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))

                    j += 1
                    pSC = strArray(j).IndexOf(">")
                    pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    bms_score.PO = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))

                    j += 1
                    pSC = strArray(j).IndexOf(">")
                    pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    bms_score.O1 = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))

                    j += 1
                    pSC = strArray(j).IndexOf(">")
                    pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    bms_score.O2 = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))

                    j += 1
                    pSC = strArray(j).IndexOf(">")
                    pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    bms_score.O3 = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))

                    j += 1
                    pSC = strArray(j).IndexOf(">")
                    pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    bms_score.O4 = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))

                    ' Skips three lines to reach the line that may hold a star span.
                    j += 1
                    j += 1
                    j += 1

                    ' After the trimming at the top of the loop, the first "<" is the cell tag at
                    ' position 0. The second "<" marks an inner span, if one exists.
                    pSC = strArray(j).IndexOf("<")
                    pSC = strArray(j).IndexOfAny("<", pSC + 1)
                    If pSC > 0 Then
                        strArray(j) = strArray(j).Substring(pSC)

                        ' A star span replaces the clear mark read earlier. S1, S2 and S3 map to
                        ' one, two or three stars, and any other span keeps the earlier mark.
                        If strArray(j).StartsWith("<span class=""S1"">") Then
                            '★マーク
                            bms_score.ClearMark = "★"
                        ElseIf strArray(j).StartsWith("<span class=""S2"">") Then
                            '★マーク
                            bms_score.ClearMark = "★★"
                        ElseIf strArray(j).StartsWith("<span class=""S3"">") Then
                            '★マーク
                            bms_score.ClearMark = "★★★"
                        End If
                    End If

                    j += 1
                    '自分のスコアの場合
                    If bms_score.Scoreid Then
                        pSC = strArray(j).IndexOf("EDIT</a>]")
                        pSC += Len("EDIT</a>]")
                        pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    Else
                        pSC = strArray(j).IndexOf(">")
                        pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    End If
                    ' A length of zero or less (no text between the markers, or no closing "<"
                    ' found) gives an empty comment instead of a failed copy.
                    If pEC - pSC - 1 > 0 Then
                        bms_score.Comment = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))
                    Else
                        bms_score.Comment = ""
                    End If

                    j += 1

                    pSC = strArray(j).IndexOf(">")
                    pEC = strArray(j).IndexOfAny("<", pSC + 1)
                    bms_score.LastPlay = New String(strArray(j).ToCharArray(pSC + 1, pEC - pSC - 1))

                    ' BP and EXPTS are derived here rather than read from the page. The merge in
                    ' MyScoreView compares them across rows.
                    bms_score.BP = bms_score.PO + bms_score.BA
                    ' For example, JG 500 and GR 120 give an EXPTS of 500*2 + 120 = 1120.
                    bms_score.EXPTS = bms_score.JG * 2 + bms_score.GR

                    bms_score_list.Add(bms_score)
                    i += 1
                End If
                ' The shared step moves past the last line of a matched row, or past any line that
                ' did not start a row.
                j += 1
            End While
        Catch ex As Exception
            ' Any parse or download exception ends the loop. The rows gathered so far are still
            ' returned.
            m_NazoirFailed = True
        End Try
        Return bms_score_list
    End Function
    '--------------------------------------------------------------
    '概　要: zalnedexIR譜面リストの読み込みと保存
    '--------------------------------------------------------------
    Private Function ListToMemory(ByVal url As String, ByVal node_no As Integer) As Integer
        ' Parses the script block of a chart-list page into entries of level, name and id. It then
        ' writes one tab-separated list file per child node under node_no. All errors are
        ' swallowed, and the return value is the number of entries parsed before any failure.
        Dim i As Integer
        Dim strArray() As String
        Dim j As Integer
        Dim pSC As Integer
        Dim pEC As Integer
        Dim list_data_list As New ArrayList
        Dim is_list_data As Boolean

        Dim list_data As ListData

        Try
            '譜面マスターサーバーから曲一覧取得
            Dim get_data As String
            get_data = HttpGet(url, m_cc)
            strArray = get_data.Split(ControlChars.Lf)
            j = 0
            is_list_data = False
            lblState.Text = "更新中"
            lblState.Refresh()
            ' Only lines between a line holding "//曲のデータ" and the next "</script>" are read as
            ' data. Each entry starts on a line with "★" or ",\"(^^)" and spans the next four
            ' lines.
            While j < strArray.Length
                '・ランプのデータであることを確認
                If strArray(j).IndexOf("//曲のデータ") <> -1 Then
                    is_list_data = True
                Else
                    If strArray(j).IndexOf("</script>") <> -1 Then
                        is_list_data = False
                    End If
                End If
                '・ランプのデータであったときの処理(javasclipt)
                If is_list_data Then
                    '★抽出
                    pEC = strArray(j).IndexOf("★")
                    If pEC = -1 Then
                        pEC = strArray(j).IndexOf(",""(^^)")
                    End If
                    If pEC <> -1 Then
                        ' Special marks become fixed level codes: ★∞ is 25, (^^) is 26, ★? is 27
                        ' and ★0.5 is 8. The ★0.5 test must come after the ★? test, and all of
                        ' them before the numeric parse.
                        If strArray(j).IndexOf(",""★∞") <> -1 Then
                            list_data.Level = 25
                        ElseIf strArray(j).IndexOf(",""(^^)") <> -1 Then
                            list_data.Level = 26
                        ElseIf strArray(j).IndexOf(",""★?") <> -1 Then
                            list_data.Level = 27
                        ElseIf strArray(j).IndexOf("★0.5") <> -1 Then
                            list_data.Level = 8
                        Else
                            'ダブルクォート抽出
                            pEC += Len("★")
                            ' The number runs from just after "★" to the last quote, or to the
                            ' last "</" when the line has a closing tag. For example, a line
                            ' ending in "★12\"," gives "12". Text that is not numeric becomes
                            ' level -2.
                            pSC = strArray(j).LastIndexOf(""""c)
                            Dim c As Integer = strArray(j).LastIndexOf("</")
                            If c <> -1 Then
                                pSC = c
                            End If
                            If IsNumeric(New String(strArray(j).ToCharArray(pEC, pSC - pEC))) Then
                                list_data.Level = New String(strArray(j).ToCharArray(pEC, pSC - pEC))
                            Else
                                list_data.Level = -2
                            End If
                        End If

                        j += 1

                        '[Name]
                        pEC = strArray(j).IndexOf(""""c)
                        pSC = strArray(j).LastIndexOf(""""c)
                        If pEC <> -1 Then
                            pEC += 1
                            Dim c As Integer = strArray(j).IndexOf("'>")
                            If c <> -1 Then
                                pEC = c + 2
                            End If
                            c = strArray(j).LastIndexOf("</")
                            If c <> -1 Then
                                pSC = c
                            End If
                            If pEC <> -1 Then
                                list_data.Name = New String(strArray(j).ToCharArray(pEC, pSC - pEC)).Trim
                                list_data.Name = list_data.Name.Replace("&quot;", """")
                                list_data.Name = list_data.Name.Replace("\""", """")
                                list_data.Name = list_data.Name.Replace("&lt;", "<")
                                list_data.Name = list_data.Name.Replace("&gt;", ">")
                            End If
                        Else
                            '時々タグがないものがある
                            list_data.Name = "!!!No Title!!!"
                        End If

                        j += 1

                        '[ID]
                        pEC = strArray(j).IndexOf("bmsid=")
                        pSC = strArray(j).LastIndexOf(""""c)
                        list_data.No = 0
                        If pEC <> -1 And pEC + 6 <> pSC Then 'bmsid=NNNN"で終わらないバグ修正
                            pEC += Len("bmsid=")
                            list_data.No = CInt(New String(strArray(j).ToCharArray(pEC, pSC - pEC)))
                        Else
                            pEC = strArray(j).IndexOf(""""c)
                            pSC = strArray(j).LastIndexOf(""",")
                            If pEC < pSC Then
                                pEC += 1
                                list_data.No = CInt(New String(strArray(j).ToCharArray(pEC, pSC - pEC)))
                            End If
                        End If

                        ' The date and author lines are stepped over. Their positions are found,
                        ' but nothing is stored in the entry.
                        j += 1

                        '[Date]
                        pEC = strArray(j).IndexOf(""""c) + 1
                        pSC = strArray(j).LastIndexOf(""""c) - 1

                        j += 1

                        '[Arthur]
                        pEC = strArray(j).IndexOf(""""c) + 1
                        pSC = strArray(j).LastIndexOf(""""c) - 1

                        list_data_list.Add(list_data)
                    End If
                End If
                j += 1
            End While

            '一覧保存
            Dim f As Integer
            Dim list As ListData
            f = FreeFile()
            ' Child node i receives the entries whose Level equals i. Child 0 is skipped, and
            ' levels with no matching child are never written. For example, the level-3 entries go
            ' to the file named by the Tag of child 3, one "No<TAB>Name" line each.
            For i = 1 To TreeBmsGroupList.Nodes(node_no).GetNodeCount(False) - 1
                FileOpen(f, TreeBmsGroupList.Nodes(node_no).Nodes(i).Tag, OpenMode.Output)
                For Each list In list_data_list
                    If list.Level = i Then
                        Print(f, list.No & Chr(9))
                        Print(f, list.Name & vbCrLf)
                    End If
                Next
                FileClose(f)
            Next
            lblState.Text = "更新完了"
            lblState.Refresh()

        Catch ex As Exception
        End Try
        Return list_data_list.Count
    End Function
    '--------------------------------------------------------------
    '概　要: My Scoreのの表示
    '--------------------------------------------------------------
    Private Sub MyScoreView(ByVal FileName As String, ByVal GroupName As String, ByVal UpdateMode As Boolean, ByVal IsVsRival As Boolean)
        ' Builds one DataTable1 row per song in a level file. The song's result merges all of its
        ' score rows, and the counters are tallied as it goes. The counters only ever grow here,
        ' so ScoreViewDraw must reset them beforehand.
        Dim bms_score_set As ArrayList
        Dim list As ListData
        Dim i As Integer = 0
        Dim song_list As New ArrayList
        Dim save_bms_score As BmsScore
        Dim empty_score As BmsScore
        Dim bms_score As BmsScore
        Dim strFilename As String
        Dim dr As DataRow
        Dim rival_mark_score As BmsScore
        Dim rival_status As VsRivalStatus

        song_list = Load_ListData(FileName)
        For Each list In song_list
            bms_score_set = Nothing
            ' スコアの無い曲に前の曲の値が残らないように
            save_bms_score = Nothing
            With list
                lblStateInfo.Text = .Name
                lblStateInfo.Refresh()
                strFilename = MyScoreDir & .No & ".dat"
                ' With update mode and a login, the site is always read and the local file
                ' rewritten, even when nothing was parsed. Otherwise the local file wins, and the
                ' site is read only when no file exists. A failed read keeps and shows the file.
                If UpdateMode And m_IsLogin Then
                    'Load from zalnedexIR
                    bms_score_set = NazoirToMemory(My.Settings.ZalnedexIR & MyRankingUrl & .No)
                    If Not m_NazoirFailed Then
                        Call Save_BmsScore(MyScoreDir & .No & ".dat", bms_score_set)
                    ElseIf File.Exists(strFilename) Then
                        bms_score_set = Load_BmsScore(strFilename)
                    End If
                Else
                    'load from local
                    If File.Exists(strFilename) Then
                        bms_score_set = Load_BmsScore(strFilename)
                    Else
                        If m_IsLogin Then
                            'Load from zalnedexIR
                            bms_score_set = NazoirToMemory(My.Settings.ZalnedexIR & MyRankingUrl & .No)
                            '読み込めたとき保存(ローカルりロードが速くなる場合と
                            If bms_score_set.Count > 0 And Not m_NazoirFailed Then
                                Save_BmsScore(MyScoreDir & .No & ".dat", bms_score_set)
                            End If
                        End If
                    End If
                End If
                ' Row 0 is the base, and the loop also meets row 0 itself. Clear, rank, PTS, JPTS
                ' and EXPTS take the highest value over all rows, and BP takes the lowest. Combo,
                ' the judge counts, date and comment still come from row 0 alone.
                If Not bms_score_set Is Nothing AndAlso bms_score_set.Count > 0 Then
                    save_bms_score = CType(bms_score_set(0), BmsScore)
                    For Each bms_score In bms_score_set
                        'クリア状況比較
                        If ClearToNumber(save_bms_score.ClearMark) < ClearToNumber(bms_score.ClearMark) Then
                            save_bms_score.ClearMark = bms_score.ClearMark
                        End If
                        'ランク比較
                        If RankToNumber(save_bms_score.Rank) < RankToNumber(bms_score.Rank) Then
                            save_bms_score.Rank = bms_score.Rank
                        End If

                        If save_bms_score.PTS < bms_score.PTS Then
                            save_bms_score.PTS = bms_score.PTS
                        End If
                        If save_bms_score.JPTS < bms_score.JPTS Then
                            save_bms_score.JPTS = bms_score.JPTS
                        End If
                        'EXスコア比較
                        If save_bms_score.EXPTS < bms_score.EXPTS Then
                            save_bms_score.EXPTS = bms_score.EXPTS
                        End If
                        'BP比較
                        If save_bms_score.BP > bms_score.BP Then
                            save_bms_score.BP = bms_score.BP
                        End If
                    Next
                End If
                ' In own-score mode, the merged clear and rank are counted into arrays indexed by
                ' their numeric values.
                If IsVsRival = False Then
                    'マイスコアの状態
                    m_MyScoreStatus.Clear(ClearToNumber(save_bms_score.ClearMark)) += 1
                    m_MyScoreStatus.Rank(RankToNumber(save_bms_score.Rank)) += 1

                Else
                    ' Every rival's slot 0 is blanked before GetRivalScore, so a rival with no
                    ' score for this song keeps ClearMark "" and is left out of the win, lose and
                    ' draw counts.
                    empty_score.ClearMark = ""
                    For Each rival_status In m_VsRivalStatus
                        rival_status.Score(0) = empty_score
                    Next
                    rival_mark_score = GetRivalScore(.No, m_VsRivalStatus, cmbRivalDiff.SelectedIndex, UpdateMode)

                    ' Decide holds 0 for a win, 1 for a loss and 2 for a draw, judged by PTS.
                    ' ScoreDiff(0) adds up my PTS minus the rival's PTS for averaging later.
                    For Each rival_status In m_VsRivalStatus
                        If rival_status.Score(0).ClearMark <> "" Then
                            If save_bms_score.PTS > rival_status.Score(0).PTS Then
                                rival_status.Decide(0) += 1
                            ElseIf save_bms_score.PTS < rival_status.Score(0).PTS Then
                                rival_status.Decide(1) += 1
                            Else
                                rival_status.Decide(2) += 1
                            End If
                            rival_status.ScoreDiff(0) += save_bms_score.PTS - rival_status.Score(0).PTS
                        End If
                    Next
                    ' When the selected rival has no score, the song gets no row at all. Otherwise
                    ' the shown values become differences: for example, my PTS of 1500 against the
                    ' rival's 1400 shows 100.
                    If rival_mark_score.ClearMark = "" Then GoTo NextList
                    save_bms_score.PTS -= rival_mark_score.PTS
                    save_bms_score.JPTS -= rival_mark_score.JPTS
                    save_bms_score.EXPTS -= rival_mark_score.EXPTS
                    save_bms_score.BP -= rival_mark_score.BP
                End If
                ' Name, group and id are always filled. The score columns stay empty for songs
                ' without any score rows, so those songs still appear in the list.
                dr = DataTable1.NewRow
                dr("Name") = .Name
                dr("Order") = GroupName
                dr("ID") = .No
                '空のスコア情報だったら表示しない
                If Not bms_score_set Is Nothing AndAlso bms_score_set.Count > 0 Then
                    dr("Clear") = save_bms_score.ClearMark
                    dr("ClearNum") = ClearToNumber(save_bms_score.ClearMark)
                    dr("Rank") = save_bms_score.Rank
                    dr("RankNum") = RankToNumber(save_bms_score.Rank)
                    dr("PTS") = save_bms_score.PTS
                    dr("JPTS") = save_bms_score.JPTS
                    dr("EXPTS") = save_bms_score.EXPTS
                    dr("Combo") = save_bms_score.Combo
                    dr("JG") = save_bms_score.JG
                    dr("GR") = save_bms_score.GR
                    dr("GO") = save_bms_score.GO
                    dr("BA") = save_bms_score.BA
                    dr("PO") = save_bms_score.PO
                    dr("BP") = save_bms_score.BP
                    dr("O1") = save_bms_score.O1
                    dr("O2") = save_bms_score.O2
                    dr("O3") = save_bms_score.O3
                    dr("O4") = save_bms_score.O4
                    dr("Date") = save_bms_score.LastPlay
                    dr("Comment") = save_bms_score.Comment
                End If
                DataTable1.Rows.Add(dr)
            End With
NextList:
            ' The progress value is taken before i grows, so it never reaches 100 inside the loop.
            ' With 4 songs it shows 0, 25, 50, 75 and is then reset to 0.
            ProgressBar1.Value = (100 * i) / song_list.Count
            ProgressBar1.Refresh()

            i += 1
        Next
        ProgressBar1.Value = 0
        lblStateInfo.Text = ""
    End Sub

    Private Sub ScoreViewDraw(ByVal UpdateMode As Boolean)
        ' Resets the counters for the chosen mode, then rebuilds DataTable1 for the selected level
        ' node, or for every level of its group when that node's Tag is "All", and writes a
        ' summary into txtStatus.
        Dim i As Integer
        ' Arrays with bounds 0 to 8 give fresh zeroed counters. Assigning them replaces the
        ' previous tallies, which MyScoreView only increments.
        Dim clear_n(8) As Integer
        Dim rank_n(8) As Integer
        Dim rival_status As VsRivalStatus
        Dim groupNode As TreeNode
        Dim levelNode As TreeNode
        Dim last_num As Integer

        Dim rival_status_data As VsRivalStatus
        Dim strOutStatus As String
        Dim n As Integer

        txtStatus.Text = ""

        If radioViewMyView1.Checked Then
            m_MyScoreStatus.Clear = clear_n
            m_MyScoreStatus.Rank = rank_n
            pnlRival.Visible = False
        Else
            For Each rival_status In m_VsRivalStatus
                'ライバルの勝敗集計用
                For i = 0 To rival_status.Decide.Length - 1
                    rival_status.Decide(i) = 0
                Next i
                rival_status.ScoreDiff(0) = 0
            Next
            pnlRival.Visible = True
        End If

        '曲データの読み込み
        If Not TreeBmsGroupList.SelectedNode Is Nothing AndAlso Not TreeBmsGroupList.SelectedNode.Parent Is Nothing Then
            If TreeBmsGroupList.SelectedNode.Tag = "All" Then
                'グループをすべて表示
                groupNode = TreeBmsGroupList.SelectedNode.Parent
                ' The table is cleared once before the loop, so rows from every level in the group
                ' pile up. Level children start at index 1, which is the same numbering
                ' ListToMemory uses when it writes them.
                last_num = groupNode.GetNodeCount(False) - 1
                DataTable1.Clear()
                For i = 1 To last_num
                    lblState.Text = "Reading " & i & "/" & last_num
                    lblState.Refresh()
                    MyScoreView(groupNode.Nodes(i).Tag, groupNode.Nodes(i).Text, UpdateMode, radioViewMyView2.Checked)
                    Application.DoEvents()
                Next
                lblState.Text = "Read OK"
            Else
                levelNode = TreeBmsGroupList.SelectedNode
                lblState.Text = "Reading "
                lblState.Refresh()
                DataTable1.Clear()
                MyScoreView(levelNode.Tag, levelNode.Text, UpdateMode, radioViewMyView2.Checked)
                lblState.Text = "Read OK"
            End If
        End If

        If radioViewMyView1.Checked Then
            ' Total adds clear codes 0 to 5, and each code 5 down to 0 gets its own label. Rank
            ' codes 6 down to 0 are shown as SS to E.
            txtStatus.Text = vbCrLf & " Total : " & (m_MyScoreStatus.Clear(0) + m_MyScoreStatus.Clear(1) + m_MyScoreStatus.Clear(2) + m_MyScoreStatus.Clear(3) + m_MyScoreStatus.Clear(4) + m_MyScoreStatus.Clear(5)) & "曲" & vbCrLf & vbCrLf
            txtStatus.AppendText(" Excellent : " & m_MyScoreStatus.Clear(5).ToString("000") & vbCrLf)
            txtStatus.AppendText(" Perfect   : " & m_MyScoreStatus.Clear(4).ToString("000") & vbCrLf)
            txtStatus.AppendText(" FullCombo : " & m_MyScoreStatus.Clear(3).ToString("000") & vbCrLf)
            txtStatus.AppendText(" Nomal     : " & m_MyScoreStatus.Clear(2).ToString("000") & vbCrLf)
            txtStatus.AppendText(" Failed    : " & m_MyScoreStatus.Clear(1).ToString("000") & vbCrLf)
            txtStatus.AppendText(" NoPlay    : " & m_MyScoreStatus.Clear(0).ToString("000") & vbCrLf)
            txtStatus.AppendText(vbCrLf)
            txtStatus.AppendText(" SS : " & m_MyScoreStatus.Rank(6).ToString("000") & vbCrLf)
            txtStatus.AppendText(" S  : " & m_MyScoreStatus.Rank(5).ToString("000") & vbCrLf)
            txtStatus.AppendText(" A  : " & m_MyScoreStatus.Rank(4).ToString("000") & vbCrLf)
            txtStatus.AppendText(" B  : " & m_MyScoreStatus.Rank(3).ToString("000") & vbCrLf)
            txtStatus.AppendText(" C  : " & m_MyScoreStatus.Rank(2).ToString("000") & vbCrLf)
            txtStatus.AppendText(" D  : " & m_MyScoreStatus.Rank(1).ToString("000") & vbCrLf)
            txtStatus.AppendText(" E  : " & m_MyScoreStatus.Rank(0).ToString("000") & vbCrLf)
        Else
            txtStatus.Text = ""
            For Each rival_status_data In m_VsRivalStatus
                ' n is the number of songs that rival had a score for. Setting it to 1 when it is
                ' 0 avoids division by zero. For example, 3 wins and 1 loss give 75.00% and
                ' 25.00%, and a ScoreDiff of 200 averages to +50.
                n = rival_status_data.Decide(0) + rival_status_data.Decide(1) + rival_status_data.Decide(2)
                strOutStatus = ""
                If n = 0 Then n = 1
                strOutStatus += " " & rival_status_data.Name & vbCrLf
                strOutStatus += " Win  : " & rival_status_data.Decide(0).ToString("000") & " (" & String.Format("{0:#0.00%}", rival_status_data.Decide(0) / n) & ")" & vbCrLf
                strOutStatus += " Lose : " & rival_status_data.Decide(1).ToString("000") & " (" & String.Format("{0:#0.00%}", rival_status_data.Decide(1) / n) & ")" & vbCrLf
                strOutStatus += " Draw : " & rival_status_data.Decide(2).ToString("000") & " (" & String.Format("{0:#0.00%}", rival_status_data.Decide(2) / n) & ")" & vbCrLf
                strOutStatus += " 平均スコア差 : " & String.Format("{0:+#;-#;0}", rival_status_data.ScoreDiff(0) / n) & vbCrLf
                strOutStatus += vbCrLf
                txtStatus.AppendText(strOutStatus)
                ' The same summary text also becomes the label of that rival's selection button.
                rival_status_data.radioSelect.Text = strOutStatus
            Next
        End If
        GC.Collect()
    End Sub
    '--------------------------------------------------------------
    '概　要: スコアリストのフィルタ
    '引　数: DataView 　ソース
    '         Datagrid　フィルタ元
    '--------------------------------------------------------------
    Private Sub ScoreListFilter(ByVal dvDst As DataView, ByVal fi As FilterInfo, ByVal bFilter As Boolean, Optional ByVal strFilter As String = "")
        ' Builds a RowFilter expression from the optional base text plus each active condition,
        ' joined with " AND ". For example, an empty base with active clear and PTS conditions
        ' gives "<clear> AND <PTS>". Clear and rank filter on the numeric ClearNum and RankNum
        ' columns that MyScoreView fills. With bFilter False only strFilter applies, and an empty
        ' string removes the filter.
        Dim strFilterMode As String = strFilter

        If bFilter Then
            If fi.Clear.comp <> FilterInfo.FilterStatus.None Then
                If strFilterMode <> "" Then strFilterMode += " AND "
                strFilterMode += fi.Clear.GetFilterString("ClearNum")
            End If
            If fi.Rank.comp <> FilterInfo.FilterStatus.None Then
                If strFilterMode <> "" Then strFilterMode += " AND "
                strFilterMode += fi.Rank.GetFilterString("RankNum")
            End If
            If fi.PTS.comp <> FilterInfo.FilterStatus.None Then
                If strFilterMode <> "" Then strFilterMode += " AND "
                strFilterMode += fi.PTS.GetFilterString("PTS")
            End If
            If fi.BP.comp <> FilterInfo.FilterStatus.None Then
                If strFilterMode <> "" Then strFilterMode += " AND "
                strFilterMode += fi.BP.GetFilterString("BP")
            End If
            If fi.DateFilter.comp <> FilterInfo.FilterStatus.None Then
                If strFilterMode <> "" Then strFilterMode += " AND "
                strFilterMode += fi.DateFilter.GetFilterString("Date")
            End If
        End If
        dvDst.RowFilter = strFilterMode
    End Sub

End Class
