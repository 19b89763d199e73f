' Loads per-song ranking lists from the IR site or from a .dat cache file under the ranking or
' my-score folder, then either turns a list into one comparison score or fills the ranking grid's
' table. GetRivalScore and RankingView follow the same cache rules: a refresh fetches and saves
' unless the fetch is flagged as failed, and a normal read prefers the cache and fetches only when
' no file exists. RankingViewDraw ties the selected song in DataGrid1 to RankingView and then
' highlights the player's own row in DataGrid3. Login, Score_Delete and Score_Comment send form
' posts through HttpPost with one cookie container, so the session cookie from Login is what the
' later posts rely on. The remaining members handle grid columns saved to the ini file, a notes
' estimate, and a search for the player window.
Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Data

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-rival state; Score is an array, so a copy of this structure taken in a For Each still
    ''' points at the same array, which lets GetRivalScore write Score(0) through the copy.
    ''' </summary>
    Protected Structure VsRivalStatus
        Public Decide() As Integer
        Public ScoreDiff() As Integer
        Public Name As String
        Public Active As Boolean
        Public Score() As BmsScore
        Public radioSelect As RadioButton
    End Structure
    Protected Structure MyScoreStatus
        Public Clear() As Integer
        Public Rank() As Integer
    End Structure
    ''' <summary>
    ''' Returns one score to compare against for song zalnedexIDNo, picked by DiffMode (0 to 8), and
    ''' also writes each rival's entry from the ranking into that rival's Score(0).
    ''' </summary>
    Private Function GetRivalScore(ByVal zalnedexIDNo As Integer, ByRef Rivals As ArrayList, ByVal DiffMode As Integer, _
                ByVal UpdateMode As Boolean) As BmsScore
        Dim Ret As New BmsScore
        Dim retScore As New ArrayList
        Dim ScoreFilePath, ScoreUrl As String
        ScoreFilePath = RankingScoreDir & zalnedexIDNo & ".dat"
        ScoreUrl = My.Settings.ZalnedexIR & RankingUrl & zalnedexIDNo

        '必要に応じてスコアデータを更新する.
        If UpdateMode = True Then
            ' m_NazoirFailed is read right after this fetch; when it is set, nothing is saved and
            ' the cache file, if present, replaces the fetched list.
            retScore = NazoirToMemory(ScoreUrl)
            ' 読み込めなかった時はキャッシュを残して使う.
            If Not m_NazoirFailed Then
                Save_BmsScore(ScoreFilePath, retScore)
            ElseIf IO.File.Exists(ScoreFilePath) Then
                retScore = Load_BmsScore(ScoreFilePath)
            End If
        Else
            If IO.File.Exists(ScoreFilePath) = True Then
                retScore = Load_BmsScore(ScoreFilePath)
            Else
                ''NAZOIRに接続できなかった場合の保険.
                retScore = NazoirToMemory(ScoreUrl)
                ' Only a non-empty list from a fetch that is not flagged as failed is cached, so
                ' an empty reply never creates a cache file on this path.
                If retScore.Count > 0 And Not m_NazoirFailed Then
                    Save_BmsScore(ScoreFilePath, retScore)
                End If
            End If
        End If

        'リバルスコアの情報を入れる.
        For Each tmpScore As BmsScore In retScore
            ' Matching is by exact PlayerID text; the first rival with that name gets the entry,
            ' and rivals absent from the ranking keep whatever Score(0) they had.
            For Each Rival As VsRivalStatus In Rivals
                If Rival.Name = tmpScore.PlayerID Then
                    Rival.Score(0) = tmpScore
                    Exit For
                End If
            Next
        Next

        Dim tmpRival As VsRivalStatus
        Select Case DiffMode
            Case 0 'ユーザースコア
                ' m_RivalSelectedIndex must be a valid index into Rivals; with no rivals Ret stays
                ' empty.
                If Rivals.Count > 0 Then Ret = Rivals(m_RivalSelectedIndex).Score(0)
            Case 1 'RivalMax
                For Each tmpRival In Rivals
                    ' Ret starts as a new score, so a rival replaces it only when its PTS beats
                    ' the value that new score starts with; on a tie the earlier rival stays.
                    If tmpRival.Score(0).PTS > Ret.PTS Then
                        Ret = tmpRival.Score(0)
                    End If
                Next
            Case 2 'RivalAvarage
                ' Only rivals with a clear mark are summed. Example: two such rivals with PTS
                ' 150000 and 160000 give a sum of 310000 and count 2, so the average PTS is
                ' 155000.
                Dim count As Integer = 0
                For Each tmpRival In Rivals
                    If tmpRival.Score(0).ClearMark <> "" Then
                        Ret.PTS += tmpRival.Score(0).PTS
                        Ret.JPTS += tmpRival.Score(0).JPTS
                        Ret.EXPTS += tmpRival.Score(0).EXPTS
                        Ret.Combo += tmpRival.Score(0).Combo
                        Ret.JG += tmpRival.Score(0).JG
                        Ret.GR += tmpRival.Score(0).GR
                        Ret.GO += tmpRival.Score(0).GO
                        Ret.BA += tmpRival.Score(0).BA
                        Ret.PO += tmpRival.Score(0).PO
                        Ret.BP += tmpRival.Score(0).BP
                        Ret.Ranking += tmpRival.Score(0).Ranking
                        count += 1
                    End If
                Next
                ' With count 0 nothing is divided and the clear mark is left unset, so the caller
                ' treats the song as having no comparison score.
                If count > 0 Then
                    Ret.ClearMark = "RivalAverage"
                    Ret.PTS = Ret.PTS / count
                    Ret.JPTS = Ret.JPTS / count
                    Ret.EXPTS = Ret.EXPTS / count
                    Ret.Combo = Ret.Combo / count
                    Ret.JG = Ret.JG / count
                    Ret.GR = Ret.GR / count
                    Ret.GO = Ret.GO / count
                    Ret.BA = Ret.BA / count
                    Ret.PO = Ret.PO / count
                    Ret.BP = Ret.BP / count
                    Ret.Ranking = Ret.Ranking / count
                End If
            Case 3 'RivalMin
                ' 200000 seeds the search, so only a rival with a clear mark and PTS below it,
                ' then below each later pick, can become Ret.
                Ret.PTS = 200000
                For Each tmpRival In Rivals
                    If tmpRival.Score(0).ClearMark <> "" Then
                        If tmpRival.Score(0).PTS < Ret.PTS Then Ret = tmpRival.Score(0)
                    End If
                Next
            Case 4 'TheBest
                ' Takes index 0 as the best, so the order of the ranking list decides the result.
                ' An empty list leaves Ret empty, as in the other indexed cases.
                If retScore.Count > 0 Then Ret = retScore(0)
            Case 5 'Average
                Dim count As Integer = 0
                ' Same averaging as case 2, but over every entry in the ranking list rather than
                ' only over known rivals.
                For Each tmpScore As BmsScore In retScore
                    If tmpScore.ClearMark <> "" Then
                        Ret.PTS += tmpScore.PTS
                        Ret.JPTS += tmpScore.JPTS
                        Ret.EXPTS += tmpScore.EXPTS
                        Ret.Combo += tmpScore.Combo
                        Ret.JG += tmpScore.JG
                        Ret.GR += tmpScore.GR
                        Ret.GO += tmpScore.GO
                        Ret.BA += tmpScore.BA
                        Ret.PO += tmpScore.PO
                        Ret.BP += tmpScore.BP
                        Ret.Ranking += tmpScore.Ranking
                        count += 1
                    End If
                Next
                If count > 0 Then
                    Ret.ClearMark = "RivalAverage"
                    Ret.PTS = Ret.PTS / count
                    Ret.JPTS = Ret.JPTS / count
                    Ret.EXPTS = Ret.EXPTS / count
                    Ret.Combo = Ret.Combo / count
                    Ret.JG = Ret.JG / count
                    Ret.GR = Ret.GR / count
                    Ret.GO = Ret.GO / count
                    Ret.BA = Ret.BA / count
                    Ret.PO = Ret.PO / count
                    Ret.BP = Ret.BP / count
                    Ret.Ranking = Ret.Ranking / count
                End If
            Case 6 'TheWorst
                If retScore.Count > 0 Then Ret = retScore(retScore.Count - 1)
            Case 7 'UpperRival
                ' Finds the player's own row by the ID in txtPlayerID. Example: player at index 3
                ' gives index 2, the entry just above; a player at index 0 gets their own entry.
                For I As Integer = 0 To retScore.Count - 1
                    If Me.txtPlayerID.Text = retScore(I).PlayerID Then
                        If I > 0 Then
                            Ret = retScore(I - 1)
                        Else
                            Ret = retScore(0)
                        End If
                        Exit For
                    End If
                Next
                ' When the player is not in the list, Ret still has no clear mark, so the last
                ' entry is used instead.
                If Ret.ClearMark = "" And retScore.Count > 0 Then Ret = retScore(retScore.Count - 1)
            Case 8 'LowerRival
                ' Example with 5 entries: player at index 1 gives index 2; player at index 4 exits
                ' with Ret empty, and the fallback below then picks index 4, the player's own
                ' entry.
                For I As Integer = 0 To retScore.Count - 1
                    If Me.txtPlayerID.Text = retScore(I).PlayerID Then
                        If I >= retScore.Count - 1 Then
                            Exit For
                        Else
                            Ret = retScore(I + 1)
                        End If
                        Exit For
                    End If
                Next
                If Ret.ClearMark = "" And retScore.Count > 0 Then Ret = retScore(retScore.Count - 1)
        End Select

        '比較するスコアが無い時は空(ClearMarkが空)を返し、呼び出し側はその曲を表示しない.
        GetRivalScore = Ret

    End Function

    Private Function RankingView(ByVal zalnedexIDNo As Integer, ByRef ViewDataTable As DataTable, _
                ByVal UpdateMode As Boolean, ByVal IsMyRanking As Boolean) As Integer
        ' 999 is the rank returned in the ID ranking when the player is not found; my-ranking mode
        ' starts at 1 instead.
        Dim Ret As Integer = 999
        Dim Count As Integer = 0
        Dim ScoreFilePath, ScoreUrl As String
        Dim NazoirStatus As New ArrayList
        If IsMyRanking = True Then
            ''マイランキングモードのセットアップ
            ScoreFilePath = MyScoreDir & zalnedexIDNo & ".dat"
            ScoreUrl = My.Settings.ZalnedexIR & MyRankingUrl & zalnedexIDNo
            Ret = 1
        Else
            ''IDベストモードのセットアップ
            ScoreFilePath = RankingScoreDir & zalnedexIDNo & ".dat"
            ScoreUrl = My.Settings.ZalnedexIR & RankingUrl & zalnedexIDNo
        End If

        '必要に応じて更新する.
        If UpdateMode = True Then
            ' When logged out, my-ranking mode never fetches and only reads an existing cache
            ' file; the ID ranking always fetches on a refresh.
            If m_IsLogin = True Or IsMyRanking = False Then
                ''マイランキングモードはログイン時のみ更新する.
                NazoirStatus = NazoirToMemory(ScoreUrl)
                ' 読み込めなかった時はキャッシュを残して表示する.
                If Not m_NazoirFailed Then
                    Save_BmsScore(ScoreFilePath, NazoirStatus)
                ElseIf IO.File.Exists(ScoreFilePath) Then
                    NazoirStatus = Load_BmsScore(ScoreFilePath)
                End If
            ElseIf IO.File.Exists(ScoreFilePath) Then
                NazoirStatus = Load_BmsScore(ScoreFilePath)
            End If
        Else
            If IO.File.Exists(ScoreFilePath) = True Then
                'データがあれば読み込む.
                NazoirStatus = Load_BmsScore(ScoreFilePath)
            ElseIf m_IsLogin = True Or IsMyRanking = False Then
                ''マイランキングモードはログイン時のみ更新する.
                ''NAZOIRに接続できなかった場合の保険.
                NazoirStatus = NazoirToMemory(ScoreUrl)
                If NazoirStatus.Count > 0 And Not m_NazoirFailed Then Save_BmsScore(ScoreFilePath, NazoirStatus)
            End If
        End If

        'DBデータにスコアを入れる(空ると全部消える事に注意する).
        Dim row As DataRow
        Dim tmpScore As BmsScore
        ' Rows are appended to the table passed in; the caller clears it first, so an empty list
        ' leaves the grid empty.
        For Each tmpScore In NazoirStatus

            row = ViewDataTable.NewRow()

            '自分のスコアであれば記録を残しておく.
            If tmpScore.PlayerID = txtPlayerID.Text Then Ret = Count + 1
            ' Order is zero-padded so it sorts as text. Example: Count 0 is shown as "001" and
            ' Count 11 as "012".
            row("Order") = Format((Count + 1), "000")
            row("Name") = tmpScore.PlayerID
            row("Clear") = tmpScore.ClearMark
            ' ClearNum and RankNum hold numeric forms of the text marks, giving the grid sortable
            ' columns next to the display text.
            row("ClearNum") = ClearToNumber(tmpScore.ClearMark)
            row("Rank") = tmpScore.Rank
            row("RankNum") = RankToNumber(tmpScore.Rank)
            row("PTS") = tmpScore.PTS
            row("JPTS") = tmpScore.JPTS
            row("EXPTS") = tmpScore.EXPTS
            row("Combo") = tmpScore.Combo
            row("JG") = tmpScore.JG
            row("GR") = tmpScore.GR
            row("GO") = tmpScore.GO
            row("BA") = tmpScore.BA
            row("PO") = tmpScore.PO
            row("BP") = tmpScore.BP
            row("O1") = tmpScore.O1
            row("O2") = tmpScore.O2
            row("O3") = tmpScore.O3
            row("O4") = tmpScore.O4
            row("Date") = tmpScore.LastPlay
            row("Comment") = tmpScore.Comment
            row("ID") = tmpScore.Scoreid

            ViewDataTable.Rows.Add(row)

            '右下のプログレスバー.
            Me.ProgressBar1.Value = CInt(Count * 100 / NazoirStatus.Count)
            Me.ProgressBar1.Refresh()

            Count += 1
        Next

        'プログレスバーを0にする.
        Me.ProgressBar1.Value = 0
        'ランキング内の順位を戻り値で返す.
        RankingView = Ret
    End Function

    Private Sub RankingViewDraw(ByVal UpdateMode As Boolean)
        Dim IsUpdateMyRanking As Boolean
        Dim IsUpdateIDRanking As Boolean
        Dim my_rank As Integer
        Dim zalnedexIDNo As Integer
        my_rank = 0

        ' A forced refresh updates both rankings; otherwise each ranking refreshes only when its
        ' "always update" menu option is checked.
        If UpdateMode = True Then
            IsUpdateMyRanking = True
            IsUpdateIDRanking = True
        Else
            IsUpdateMyRanking = Me.mnuAlwaysMyRankingUpdate.Checked
            IsUpdateIDRanking = Me.mnuAlwaysRankingUpdate.Checked
        End If


        zalnedexIDNo = SelectedBmsToZalnedexID()
        ' SelectedBmsToZalnedexID returns 0 when no row is selected, which skips the whole read.
        If zalnedexIDNo > 0 And mnuRankingView.Checked = True Then
            lblState.Text = "Reading"
            lblState.Refresh()
            ' radioViewRivalView1 shows the ID top ranking and the other option shows the player's
            ' own ranking; the label text differs to match.
            If radioViewRivalView1.Checked = True Then
                DataTable3.Clear()
                my_rank = RankingView(zalnedexIDNo, DataTable3, IsUpdateIDRanking, False)
                If DataGrid1.CurrentRow IsNot Nothing Then
                    lblRankingViewMusicName.Text = DataGrid1.CurrentRow.Cells("Name").Value & " - ID別トップランキング中 " & my_rank & "位"
                End If
            Else
                DataTable3.Clear()
                my_rank = RankingView(zalnedexIDNo, DataTable3, IsUpdateMyRanking, True)
                If DataGrid1.CurrentRow IsNot Nothing Then
                    lblRankingViewMusicName.Text = DataGrid1.CurrentRow.Cells("Name").Value & " - 自己ランキング"
                End If
            End If

            ' 自己ランキングの順位を対応する行をアクティブに(行が無ければしない).
            If my_rank >= 1 And my_rank <= 100 And my_rank <= DataGrid3.RowCount Then
                DataGrid3.CurrentCell = DataGrid3.Item(3, my_rank - 1)
            End If
            lblState.Text = "Read OK"
            Me.pctRankingGraph.Refresh()
        End If
        ' Forces a collection after each draw, because rows and score lists are rebuilt on every
        ' song change.
        GC.Collect()
    End Sub


    ''' <summary>
    ''' Reads the whole response as text in m_encoder, sending the cookies held in cc.
    ''' </summary>
    Private Function HttpGet(ByVal url As String, ByVal cc As CookieContainer) As String
        Dim request As HttpWebRequest = HttpWebRequest.Create(url)
        Dim s As String
        Dim sr As StreamReader

        request.CookieContainer = cc

        'レスポンスを取得
        Dim response As HttpWebResponse = request.GetResponse()
        Dim resStream As Stream = response.GetResponseStream()

        'レスポンスのデータを受信
        sr = New StreamReader(resStream, m_encoder)

        s = sr.ReadToEnd()

        sr.Close()
        resStream.Close()

        Return s

    End Function
    Private Function HttpPost(ByVal url As String, ByVal vals As Hashtable, ByVal cc As CookieContainer, _
            Optional ByVal Referer As String = "") As String
        Dim urlencoded, inputName As String
        urlencoded = ""

        ' Values are URL-escaped in the site's encoding (m_encoder), and each pair ends in "&", so
        ' the body has a trailing "&". Hashtable has no fixed key order, so field order can vary.
        For Each inputName In vals.Keys
            ' Values are URL-escaped in the site's encoding (m_encoder), and each pair ends in "&",
            ' so the body has a trailing "&". Hashtable has no fixed key order, so field order can
            ' vary.
            urlencoded &= String.Format("{0}={1}&", inputName, System.Web.HttpUtility.UrlEncode(CStr(vals(inputName)), m_encoder))
        Next
        ' URL-escaped text is plain ASCII, so ASCII bytes keep it intact and ContentLength matches
        ' the byte count exactly.
        Dim data As Byte() = System.Text.Encoding.ASCII.GetBytes(urlencoded)

        '"POST"で送信する
        Dim request As HttpWebRequest = _
            CType(WebRequest.Create(url), HttpWebRequest)
        request.Method = "POST"
        request.ContentType = "application/x-www-form-urlencoded"
        request.ContentLength = data.Length
        request.CookieContainer = cc
        ' Referer defaults to an empty string; Score_Comment passes the comment form's URL here.
        request.Referer = Referer

        'データを送信
        Dim reqStream As Stream = request.GetRequestStream()
        reqStream.Write(data, 0, data.Length)
        reqStream.Close()

        'レスポンスを取得
        Dim response As HttpWebResponse = request.GetResponse()
        Dim resStream As Stream = response.GetResponseStream()

        'レスポンスのデータを受信
        Dim sr As StreamReader = New StreamReader(resStream, m_encoder)

        Dim resContent As String = sr.ReadToEnd()

        sr.Close()
        resStream.Close()

        Return resContent

    End Function
    Private Function Login(ByVal id As String, ByVal password As String, ByVal cc As CookieContainer) As Boolean
        Dim query As Hashtable = New Hashtable()
        query("action") = "loginplayer"
        query("version") = "9999"
        query("query") = ""
        query("playername") = id
        query("password") = password
        Dim url As String = My.Settings.ZalnedexIR
        Dim resContent As String()
        Try

            ' The reply is split on line feeds and any text before the first "<" on a line is
            ' dropped; the post counts as a success only if a line then starts with the
            ' player-link div. Any exception, such as a network error, returns False.
            resContent = HttpPost(url, query, cc).Split(vbLf)
            For I As Integer = 0 To resContent.Length - 1
                Dim J As Integer = resContent(I).IndexOf("<")
                If J <> -1 Then resContent(I) = New String(resContent(I).ToCharArray(J, resContent(I).Length - J))
                If resContent(I).StartsWith("<div class=""copy""><a href=""/player") Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Folder of the running assembly; the ini file name is appended to it directly, so IniFileName
    ''' has to carry its own leading separator.
    ''' </summary>
    Public Shared Function GetAppPath() As String
        Return Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
    End Function
    Private Sub DataGrid_ColumnEnable(ByVal ColumnIndex As Integer, ByVal ColumnWidth As Integer)
        ' The context menu item at ColumnIndex supplies the column name in both grids, so menu
        ' order and item text must match the grid columns.
        Dim menuItem As ToolStripMenuItem = CType(ContextMenuStrip1.Items(ColumnIndex), ToolStripMenuItem)
        menuItem.Checked = ColumnWidth > 0
        ' A width of 0 or below hides the column in both grids; the width is saved either way, so
        ' a hidden column is saved as hidden.
        If ColumnWidth > 0 Then
            Me.DataGrid1.Columns(menuItem.Text).Visible = True
            Me.DataGrid3.Columns(menuItem.Text).Visible = True
            Me.DataGrid1.Columns(menuItem.Text).Width = ColumnWidth
            Me.DataGrid3.Columns(menuItem.Text).Width = ColumnWidth
        Else
            Me.DataGrid1.Columns(menuItem.Text).Visible = False
            Me.DataGrid3.Columns(menuItem.Text).Visible = False
        End If
        WritePrivateProfileString("zalnedexIRmemo PE", "ScoreGrid_" & ColumnIndex, ColumnWidth, GetAppPath() & IniFileName)
    End Sub
    Private Function CalcTotalNotes(ByVal PTS As Integer, ByVal JG As Integer, ByVal GR As Integer, ByVal GO As Integer) As Integer
        Dim N As Double
        ' Estimates total notes from the score by weighting GR as half and GO as a quarter of JG.
        ' Example: PTS 150000, JG 500, GR 200, GO 0 give 600 weighted notes, N = 250 points per
        ' note, and 200000 / 250 = 800 notes.
        N = PTS / (JG + (GR / 2) + (GO / 4))
        CalcTotalNotes = 200000 / N
    End Function
    Protected Overrides ReadOnly Property ShowFocusCues() As Boolean
        Get
            ' Returning False stops focus rectangles from being drawn on this form's controls.
            Return False
        End Get
    End Property

    Private Function SelectedBmsToZalnedexID() As Integer
        Dim Ret As Integer = 0
        ' Returns 0 when the grid is empty or nothing is selected; callers use 0 to skip the read.
        If Me.DataGrid1.RowCount >= 1 And Me.DataGrid1.CurrentRow IsNot Nothing Then
            Ret = CInt(Me.DataGrid1.CurrentRow.Cells("ID").Value)
        End If

        Return Ret

    End Function


    Private Function Score_Delete(ByVal scoreid As String, ByVal cc As CookieContainer) As Boolean
        Dim query As Hashtable = New Hashtable()
        query("action") = "delete"
        query("scoreid") = scoreid
        query("confirm") = "1"
        Dim url As String = My.Settings.ZalnedexIR
        Dim resContent As String()
        Try
            ' Success uses the same player-link check as Login; the grid row is not removed here,
            ' and only a failure is reported.
            resContent = HttpPost(url, query, cc).Split(vbLf)
            For I As Integer = 0 To resContent.Length - 1
                Dim J As Integer = resContent(I).IndexOf("<")
                If J <> -1 Then resContent(I) = New String(resContent(I).ToCharArray(J, resContent(I).Length - J))
                If resContent(I).StartsWith("<div class=""copy""><a href=""/player") Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function Score_Comment(ByVal scoreid As String, ByVal comment As String, ByVal cc As CookieContainer) As Boolean
        Dim query As Hashtable = New Hashtable()
        query("action") = "editcomment"
        query("scoreid") = scoreid
        query("comment") = comment
        Dim url As String = My.Settings.ZalnedexIR
        Dim resContent As String()
        Try

            ' The comment form URL is sent as Referer with this post; the success check is the
            ' same as in Login.
            resContent = HttpPost(url, query, cc, url & "?action=commentform&scoreid=" & scoreid).Split(vbLf)
            For I As Integer = 0 To resContent.Length - 1
                Dim J As Integer = resContent(I).IndexOf("<")
                If J <> -1 Then resContent(I) = New String(resContent(I).ToCharArray(J, resContent(I).Length - J))
                If resContent(I).StartsWith("<div class=""copy""><a href=""/player") Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function


    Private Sub mnuSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetting.Click
        My.Forms.frmSetting.ShowDialog()
    End Sub

    Private Sub DataGrid3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGrid3.KeyDown

        Select Case e.KeyCode
            Case Keys.Delete
                ' Deletion is allowed only when logged in, in the player's own ranking view, with
                ' a row selected, and with a score ID that is not negative.
                If Me.m_IsLogin = False Then
                    'ログアウト中はあがらない.
                    Exit Sub
                End If
                If Me.radioViewRivalView2.Checked = False Then
                    '対象実行者のデータ以外は操作をしてはならない.
                    Exit Sub
                End If
                If Me.DataGrid3.CurrentRow Is Nothing Then
                    Exit Sub
                End If
                Dim TargetScoreId As Integer
                ' The ID cell is converted to Integer here and back to text for Score_Delete.
                TargetScoreId = Me.DataGrid3.CurrentRow.Cells("ID").Value
                If TargetScoreId < 0 Then
                    'IDを取得できていない(新データが来ている)場合はあがらない.
                    Exit Sub
                End If
                If Not Score_Delete(TargetScoreId, Me.m_cc) Then MsgBox("Delete Failed...")
        End Select

    End Sub

    ''' <summary>
    ''' Runs when any DataGrid3 cell edit ends and, after the same checks as Delete, sends the
    ''' Comment cell of the current row once the user confirms.
    ''' </summary>
    Private Sub DataGrid3_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGrid3.CellEndEdit
        If Me.m_IsLogin = False Then
            'ログアウト中はあがらない.
            Exit Sub
        End If
        If Me.radioViewRivalView2.Checked = False Then
            '対象実行者のデータ以外は操作をしてはならない.
            Exit Sub
        End If
        Dim TargetScoreId As Integer
        TargetScoreId = Me.DataGrid3.CurrentRow.Cells("ID").Value
        If TargetScoreId < 0 Then
            'IDを取得できていない(新データが来ている)場合はあがらない.
            Exit Sub
        End If
        If MsgBox("コメントを書き換えます。" & vbCrLf & "よろしいですか？", _
                    MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
            If Not Score_Comment(TargetScoreId, Me.DataGrid3.CurrentRow.Cells("Comment").Value, Me.m_cc) Then MsgBox("Comment Failed...")
        End If

    End Sub



    Private Function FindWindow_Nazobmplay() As Boolean
        Dim Retval As Long
        Dim Count As Integer
        Dim Length As Integer
        Dim Ret As Integer
        Dim Ret_Rng As Boolean
        Dim strBuffer As String
        Ret_Rng = False
        ' Looks up a window of class "ThunderRT6FormDC", making at most 10 attempts, and stops
        ' when none is found.
        For Count = 0 To 9
            Retval = FindWindow("ThunderRT6FormDC", vbNullString)
            If (0 = Retval) Then
                Exit For
            Else
                Length = 255
                strBuffer = Space(Length)
                ' The 255-character buffer sets the longest title that can be read; the match
                ' requires "- nazobmplay" after the first character, and the handle is kept in
                ' m_hWnd_Nazobmplay.
                Ret = GetWindowText(CInt(Retval), strBuffer, Length)
                If 0 < strBuffer.IndexOf("- nazobmplay") Then
                    Me.m_hWnd_Nazobmplay = Retval
                    Ret_Rng = True
                    Exit For
                End If
            End If
        Next
        FindWindow_Nazobmplay = Ret_Rng
    End Function

    Private Sub pctRankingGraph_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctRankingGraph.Resize
        ' Repaints the graph on every resize so it is drawn again at the new size.
        Me.pctRankingGraph.Refresh()
    End Sub

End Class
