Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region

#Region " Form Closing時の処理 "

    '**************************************************
    '* Operation：frmMain_FormClosing
    '*--------------------------------------------------
    '* Target：Form Event
    '*--------------------------------------------------
    '* Summary：Form Closing時の処理
    '**************************************************

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' キーボードフックを解除する
        Keyboard.UnhookKeyboard()

        Dim ridx As Integer

        For ridx = 0 To DataGrid1.Columns.Count - 1
            If (DataGrid1.Columns(ridx).Visible = True) Then
                IniFileHandler.WritePrivateProfileString("zalnedexIRmemo PE", "ScoreGrid_" & ridx.ToString(), DataGrid1.Columns(ridx).Width.ToString(), GetAppPath() + IniFileName)
            Else
                IniFileHandler.WritePrivateProfileString("zalnedexIRmemo PE", "ScoreGrid_" & ridx.ToString(), (DataGrid1.Columns(ridx).Width * -1).ToString(), GetAppPath() + IniFileName)
            End If
        Next
    End Sub

#End Region

#Region "Form Load時の処理 - frmMain_Load"
    '**************************************************
    '* Operation：frmMain_Load
    '*--------------------------------------------------
    '* Target：Form Event
    '*--------------------------------------------------
    '* Summary：Form Load時の処理
    '**************************************************

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim h As Integer
        Dim tmpMnuItem As ToolStripMenuItem

        For h = 0 To m_GridViewColumns.GetLength(0) - 1
            ContextMenuStrip1.Items.Add(m_GridViewColumns(h, 0))


            tmpMnuItem = ContextMenuStrip1.Items(h)

            AddHandler tmpMnuItem.Click, AddressOf DataGrid_ColumnsEnableMenu

        Next

        'データテーブル[tblScore] 設定
        DataTable1 = New System.Data.DataTable("tblScore")
        DataTable3 = New System.Data.DataTable("tblRankingScore")


        Dim col As Integer

        For col = 0 To m_GridViewColumns.GetLength(0) - 1
            DataTable1.Columns.Add(m_GridViewColumns(col, 0), m_GridViewColumns(col, 1))
            DataTable3.Columns.Add(m_GridViewColumns(col, 0), m_GridViewColumns(col, 1))
            DataTable1.Columns(col).DefaultValue = m_GridViewColumns(col, 2)
        Next

        dvMyScore.Table = DataTable1
        dvRanking.Table = DataTable3

        'データグリッド設定
        DataGrid1.DataSource = dvMyScore
        DataGrid3.DataSource = dvRanking

        For col = 0 To m_GridViewColumns.GetLength(0) - 1
            DataGrid1.Columns(col).ReadOnly = True
            DataGrid3.Columns(col).ReadOnly = True
        Next

        Initialize()

        ' フックプロシージャを登録する
        Keyboard.HookKeyboard(AddressOf KeyboardCallback)
        m_HookMode = False

        Me.Text = MyWindowTitle & " [NumPad Hook=" & m_HookMode.ToString() & "]"
    End Sub
#End Region

    ''*****************************
    '* tblScore [自己スコアデータテーブル]
    '    ＊カラム名   :＊[0]
    '    ＊データ型   :＊[1]
    '    ＊初期値     :＊[2]
    ''*****************************

    ''*****************************
    '* tblRankingScore [ランキングスコアデータテーブル]
    '    ＊カラム名   :＊[0]
    '    ＊データ型   :＊[1]
    '    ＊初期値     :＊[2]
    ''*****************************


    ''*****************************
    '* m_GridViewColumns [グリッドビューのスパン]
    '    ＊カラム名   :＊[0]
    '    ＊データ型   :＊[1]
    '    ＊初期値     :＊[2]
    ''*****************************


    Public Function KeyboardCallback(ByVal Code As Integer, ByVal wParam As Integer, ByRef lParam As Keyboard.KBDLLHOOKSTRUCT) As Integer
        If Code = 0 Then
            ' 両キーが押された時に1回だけ切り替える(押し続け・キーを離した時は切り替えない)
            If (Keyboard.GetAsyncKeyState(VK_NUMPAD0) And &H8000) <> 0 And (Keyboard.GetAsyncKeyState(VK_NUMPAD_DECIMAL) And &H8000) <> 0 Then
                If Not m_HookKeysDown Then
                    m_HookMode = Not m_HookMode
                    Me.Text = MyWindowTitle & " [NumPad Hook=" & m_HookMode.ToString() & "]"
                End If
                m_HookKeysDown = True
            Else
                m_HookKeysDown = False
            End If


            If m_HookMode And (lParam.vkCode >= VK_NUMPAD5) And (lParam.vkCode <= VK_NUMPAD_DIVIDE) Then
                If wParam = 256 Then
                    ' Numpadのみ応答する
                    Select Case lParam.vkCode
                        Case VK_NUMPAD5
                            chkScoreView_Filter.Checked = Not chkScoreView_Filter.Checked
                        Case VK_NUMPAD_DIVIDE
                            If DataGrid1.CurrentCell Is Nothing Then
                                Exit Select
                            End If
                            If Not DataGrid1.CurrentCell Is Nothing Then
                                If DataGrid1.CurrentCell.RowIndex <= 0 Then
                                    Exit Select
                                End If
                                DataGrid1.CurrentCell = DataGrid1((3), DataGrid1.CurrentCell.RowIndex - 1)
                            End If
                        Case VK_NUMPAD8
                            If DataGrid1.CurrentCell Is Nothing Then
                                Exit Select
                            End If
                            If Not DataGrid1.CurrentCell Is Nothing And DataGrid1.CurrentCell.RowIndex < DataGrid1.Rows.Count - 1 Then
                                DataGrid1.CurrentCell = DataGrid1((3), DataGrid1.CurrentCell.RowIndex + 1)
                            End If
                        Case VK_NUMPAD6
                            RankingViewDraw(True)
                        Case VK_NUMPAD_MULTIPLY
                            If DataGrid3.CurrentCell Is Nothing Then
                                Exit Select
                            End If
                            If Not DataGrid3.CurrentCell Is Nothing Then
                                If DataGrid3.CurrentCell.RowIndex <= 0 Then
                                    Exit Select
                                End If
                                DataGrid3.CurrentCell = DataGrid3((3), DataGrid3.CurrentCell.RowIndex - 1)
                            End If
                        Case VK_NUMPAD9
                            If DataGrid3.CurrentCell Is Nothing Then
                                Exit Select
                            End If
                            If Not DataGrid3.CurrentCell Is Nothing And DataGrid3.CurrentCell.RowIndex < DataGrid3.Rows.Count - 1 Then
                                DataGrid3.CurrentCell = DataGrid3((3), DataGrid3.CurrentCell.RowIndex + 1)
                            End If
                        Case VK_NUMPAD_SUBTRACT
                            chkRankingView.Checked = Not chkRankingView.Checked
                        Case VK_NUMPAD_ADD
                            chkRankingGraph.Checked = Not chkRankingGraph.Checked
                    End Select
                End If

            End If
        End If

        KeyboardCallback = Keyboard.CallNextHookEx(Keyboard.KeyboardHandle, Code, wParam, lParam)
    End Function
    Private Sub frmMain_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        chkRankingView.Refresh()
    End Sub


#Region " 対象ユーザー管理ボタン押下-btnRivalMng_Click "
    '**************************************************
    '* Operation：btnRivalMng_Click
    '*--------------------------------------------------
    '* Target：btnRivalMng クリックイベント
    '*--------------------------------------------------
    '* Summary：対象ユーザー管理ボタン押下時の処理
    '**************************************************
    Private Sub btnRivalMng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRivalMng.Click
        Dim frmMng As frmRivalMrg


        frmMng = New frmRivalMrg

        frmMng.ShowDialog(Me)

        If frmMng.IsOK Then
            Load_RivalData()
        End If
        frmMng.Dispose()

    End Sub
#End Region

#Region " ログインボタン押下-btnLogin_Click "
    '**************************************************
    '* Operation：btnLogin_Click
    '*--------------------------------------------------
    '* Target：btnLogin クリックイベント
    '*--------------------------------------------------
    '* Summary：ログインボタン押下時の処理
    '**************************************************
    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        Dim id As String
        Dim password As String

        id = txtPlayerID.Text
        password = txtPassword.Text

        lblState.Text = "Login..."
        lblState.Refresh()

        If Login(id, password, m_cc) Then
            txtPlayerID.Enabled = False
            txtPassword.Enabled = False

            btnLogin.Enabled = False
            btnLogout.Enabled = True
            btnUpdate.Enabled = True

            m_IsLogin = True

            '*パスワード記録(Windowsのユーザーごとに暗号化する)
            IniFileHandler.WritePrivateProfileString("zalnedexIRmemo PE", "PlayerID", txtPlayerID.Text, GetAppPath() + IniFileName)
            IniFileHandler.WritePrivateProfileString("zalnedexIRmemo PE", "Password", Convert.ToBase64String(ProtectedData.Protect(Encoding.UTF8.GetBytes(txtPassword.Text), Nothing, DataProtectionScope.CurrentUser)), GetAppPath() + IniFileName)
        Else
            MsgBox("Login Failed...")
        End If
        lblState.Text = IIf(m_IsLogin, "Login OK", "Login Failed...")
    End Sub
#End Region

#Region " ノード選択イベント - TreeBmsGroupList_AfterSelect "
    '**************************************************
    '* Operation：TreeBmsGroupList_AfterSelect
    '*--------------------------------------------------
    '* Target：TreeBmsGroupList AfterSelectイベント
    '*--------------------------------------------------
    '* Summary：選択時の処理
    '**************************************************
    Private Sub TreeBmsGroupList_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeBmsGroupList.AfterSelect

        If Not (TreeBmsGroupList.SelectedNode.Parent Is Nothing) Then
            ScoreViewDraw(mnuAlwaysMyRankingUpdate.Checked)
        End If

    End Sub
#End Region

#Region " ログアウトボタン押下-btnLogout_Click "
    '**************************************************
    '* Operation：btnLogout_Click
    '*--------------------------------------------------
    '* Target：btnLogout クリックイベント
    '*--------------------------------------------------
    '* Summary：ログアウトボタン押下時の処理
    '**************************************************
    Private Sub btnLogout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogout.Click
        HttpGet(My.Settings.ZalnedexIR & ZalnedexIRLogoutUrl, m_cc)

        btnLogout.Enabled = False
        btnUpdate.Enabled = False

        txtPlayerID.Enabled = True
        txtPassword.Enabled = True
        btnLogin.Enabled = True

        m_IsLogin = False
    End Sub
#End Region

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ScoreViewDraw(True)
    End Sub

#Region " DataGrid_ColumnsEnableMenuを切り替えるよう - DataGrid_ColumnsEnableMenu "
    '**************************************************
    '* Operation：DataGrid_ColumnsEnableMenu
    '*--------------------------------------------------
    '* Target：-
    '*--------------------------------------------------
    '* Summary：DataGrid_ColumnsEnableMenuを切り替えるよう
    '**************************************************
    Private Sub DataGrid_ColumnsEnableMenu(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        For i = 0 To m_GridViewColumns.GetLength(0) - 1
            If m_GridViewColumns(i, 0) = sender.Text Then
                Call DataGrid_ColumnEnable(i, (DataGrid1.Columns(i).Width * IIf(sender.Checked = True, -1, 1)))
            End If
        Next
    End Sub
#End Region


#Region " ランキンググラフ表示 - mnuRankingView_Click "
    '**************************************************
    '* Operation：mnuRankingView_Click
    '*--------------------------------------------------
    '* Target：mnuRankingView_Click
    '*--------------------------------------------------
    '* Summary：ランキンググラフ表示
    '**************************************************
    Private Sub mnuRankingView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRankingView.Click
        SetRankingViewVisible(Not mnuRankingView.Checked)
    End Sub
#End Region

#Region " 常にランキング更新 - mnuAlwaysRankingUpdate_Click "
    '**************************************************
    '* Operation：mnuAlwaysRankingUpdate_Click
    '*--------------------------------------------------
    '* Target：mnuAlwaysRankingUpdate_Click
    '*--------------------------------------------------
    '* Summary：常にランキング更新
    '**************************************************
    Private Sub mnuAlwaysRankingUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAlwaysRankingUpdate.Click
        mnuAlwaysRankingUpdate.Checked = Not mnuAlwaysRankingUpdate.Checked
        If mnuAlwaysRankingUpdate.Checked Then
            IniFileHandler.WritePrivateProfileString("zalnedexIRmemo PE", "AlwaysRankingUpdate", 1, GetAppPath() + IniFileName)
        Else
            IniFileHandler.WritePrivateProfileString("zalnedexIRmemo PE", "AlwaysRankingUpdate", 0, GetAppPath() + IniFileName)
        End If

    End Sub
#End Region

#Region " 常に自己ランキング更新 - mnuAlwaysMyRankingUpdate_Click "
    '**************************************************
    '* Operation：mnuAlwaysMyRankingUpdate_Click
    '*--------------------------------------------------
    '* Target：mnuAlwaysMyRankingUpdate_Click
    '*--------------------------------------------------
    '* Summary：常に自己ランキング更新
    '**************************************************
    Private Sub mnuAlwaysMyRankingUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAlwaysMyRankingUpdate.Click
        mnuAlwaysMyRankingUpdate.Checked = Not mnuAlwaysMyRankingUpdate.Checked
        If mnuAlwaysMyRankingUpdate.Checked Then
            IniFileHandler.WritePrivateProfileString("zalnedexIRmemo PE", "AlwaysMyRankingUpdate", 1, GetAppPath() + IniFileName)
        Else
            IniFileHandler.WritePrivateProfileString("zalnedexIRmemo PE", "AlwaysMyRankingUpdate", 0, GetAppPath() + IniFileName)
        End If

    End Sub
#End Region

#Region " ランキングビューのみ更新ボタン押下-btnRankingViewUpdate_Click "
    '**************************************************
    '* Operation：btnRankingViewUpdate_Click
    '*--------------------------------------------------
    '* Target：btnRankingViewUpdate クリックイベント
    '*--------------------------------------------------
    '* Summary：ランキングビューのみ更新ボタン押下時の処理
    '**************************************************
    Private Sub btnRankingViewUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRankingViewUpdate.Click
        RankingViewDraw(True)
    End Sub
#End Region

#Region " 自己スコアフィルター有効 - chkScoreView_Filter_CheckedChanged "

    Private Sub chkScoreView_Filter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkScoreView_Filter.CheckedChanged
        If chkScoreView_Filter.Checked Then
            chkScoreView_Filter.CheckState = CheckState.Indeterminate
            ScoreListFilter(dvMyScore, m_MyScoreFilter, True, "")
        Else
            ScoreListFilter(dvMyScore, m_MyScoreFilter, False, "")
        End If
    End Sub
#End Region

#Region " ステータスを表示-chkStatus_CheckedChanged"
    '**************************************************
    '* Operation：chkStatus_CheckedChanged
    '*--------------------------------------------------
    '* Target：chkStatus
    '*--------------------------------------------------
    '* Summary：ビジーを表示
    '**************************************************
    Private Sub chkStatus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStatus.CheckedChanged
        Dim Visible As Boolean

        Visible = chkStatus.Checked

        splitMyScore.Visible = Visible
        txtStatus.Visible = Visible

        If chkStatus.Checked Then
            chkStatus.CheckState = CheckState.Indeterminate
        End If
    End Sub
#End Region

#Region " スコアビューカスタムフィルター表示 - btnScoreView_Filter_Custom_Click"
    '**************************************************
    '* Operation：btnScoreView_Filter_Custom_Click
    '*--------------------------------------------------
    '* Target：btnScoreView_Filter_Custom
    '*--------------------------------------------------
    '* Summary：スコアビューカスタムフィルター表示
    '**************************************************
    Private Sub btnScoreView_Filter_Custom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScoreView_Filter_Custom.Click
        Dim FilterGUI As frmRankingViewFiler

        FilterGUI = New frmRankingViewFiler
        FilterGUI.Initialize(m_MyScoreFilter)
        FilterGUI.ShowDialog(Me)

        If FilterGUI.bResult And chkScoreView_Filter.Checked Then
            ScoreListFilter(dvMyScore, m_MyScoreFilter, True, "")
        End If
        FilterGUI.Dispose()
    End Sub
#End Region

#Region " ランキングビューカスタムフィルター有効 - chkRankingView_Filter_CheckedChanged"
    '**************************************************
    '* Operation：chkRankingView_Filter_CheckedChanged
    '*--------------------------------------------------
    '* Target：chkRankingView_Filter_Custom
    '*--------------------------------------------------
    '* Summary：ランキングビューカスタムフィルター有効
    '**************************************************
    Private Sub chkRankingView_Filter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRankingView_Filter.CheckedChanged
        If sender.Checked = True Then
            sender.CheckState = CheckState.Indeterminate

            ScoreListFilter(dvRanking, m_RankingFilter, True, "")
        Else
            ScoreListFilter(dvRanking, m_RankingFilter, False, "")
        End If
    End Sub
#End Region

#Region " ランキングビューカスタムフィルター表示 - btnRankingView_Filter_Custom_Click"
    '**************************************************
    '* Operation：btnRankingView_Filter_Custom_Click
    '*--------------------------------------------------
    '* Target：btnRankingView_Filter_Custom
    '*--------------------------------------------------
    '* Summary：ランキングビューカスタムフィルター表示
    '**************************************************
    Private Sub btnRankingView_Filter_Custom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRankingView_Filter_Custom.Click
        Dim FilterGUI As frmRankingViewFiler

        FilterGUI = New frmRankingViewFiler
        FilterGUI.Initialize(m_RankingFilter)
        FilterGUI.ShowDialog(Me)

        If FilterGUI.bResult And chkRankingView_Filter.Checked Then
            ScoreListFilter(dvRanking, m_RankingFilter, True, "")
        End If
        FilterGUI.Dispose()
    End Sub
#End Region

    Private Sub TreeBmsGroupList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeBmsGroupList.MouseDown
        Dim TargetCollapseNode As TreeNode


        TargetCollapseNode = TreeBmsGroupList.GetNodeAt(e.X, e.Y)

        '*最上位ノードかを判定
        If Not (TargetCollapseNode Is Nothing) Then
            If TargetCollapseNode.Parent Is Nothing Then
                If (TargetCollapseNode.IsExpanded = True) Then
                    TargetCollapseNode.Collapse()

                    TargetCollapseNode.SelectedImageIndex = 0
                    TargetCollapseNode.ImageIndex = 0
                Else
                    TargetCollapseNode.Expand()

                    TargetCollapseNode.ImageIndex = 1
                    TargetCollapseNode.SelectedImageIndex = 1
                End If

            End If
        End If


    End Sub

#Region " ランキングビュー表示切替 - chkRankingView_CheckedChanged "
    '**************************************************
    '* Operation：chkRankingView_CheckedChanged
    '*--------------------------------------------------
    '* Target：chkRankingView
    '*--------------------------------------------------
    '* Summary：ランキングビュー表示切替
    '**************************************************
    Private Sub chkRankingView_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRankingView.CheckedChanged
        SetRankingViewVisible(chkRankingView.Checked)
    End Sub
#End Region

#Region " ランキングビューボタン描画 - chkRankingView_Paint "
    '**************************************************
    '* Operation：chkRankingView_Paint
    '*--------------------------------------------------
    '* Target：chkRankingView
    '*--------------------------------------------------
    '* Summary：チェック時のボタン描画
    '**************************************************
    Private Sub chkRankingView_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles chkRankingView.Paint
        If chkRankingView.Checked Then
            Dim backBrush As Drawing.Drawing2D.LinearGradientBrush
            Dim borderPen As Drawing.Pen = New Drawing.Pen(Drawing.Color.SteelBlue)

            backBrush = New Drawing.Drawing2D.LinearGradientBrush(e.ClipRectangle, Drawing.Color.White, Drawing.Color.DeepSkyBlue, Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal)

            e.Graphics.FillRectangle(backBrush, 0, 0, 47, 47)
            e.Graphics.DrawImage(chkRankingView.Image, 0, 0, 47, 47)
            e.Graphics.DrawRectangle(borderPen, 0, 0, 47, 47)
            backBrush.Dispose()
            borderPen.Dispose()
        End If
    End Sub
#End Region

#Region " ランキンググラフ表示切替 - chkRankingGraph_CheckedChanged "
    '**************************************************
    '* Operation：chkRankingGraph_CheckedChanged
    '*--------------------------------------------------
    '* Target：chkRankingGraph
    '*--------------------------------------------------
    '* Summary：ランキンググラフ表示切替
    '**************************************************
    Private Sub chkRankingGraph_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRankingGraph.CheckedChanged
        Dim Visible As Boolean

        Visible = chkRankingGraph.Checked

        splitRankingGraph.Visible = Visible
        pnlRankingGraph.Visible = Visible
    End Sub
#End Region

#Region " ランキンググラフ操作 - pctRankingGraph "
    '**************************************************
    '* Operation：pctRankingGraph_MouseHover
    '*--------------------------------------------------
    '* Target：pctRankingGraph
    '*--------------------------------------------------
    '* Summary：ホイール操作のためフォーカスを移す
    '**************************************************
    Private Sub pctRankingGraph_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctRankingGraph.MouseHover
        Dim pctGraph As PictureBox

        pctGraph = CType(sender, PictureBox)
        pctGraph.Select()
    End Sub

    '**************************************************
    '* Operation：pctRankingGraph_MouseWheel
    '*--------------------------------------------------
    '* Target：pctRankingGraph
    '*--------------------------------------------------
    '* Summary：プロットの拡大縮小
    '**************************************************
    Private Sub pctRankingGraph_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctRankingGraph.MouseWheel
        Dim oldScale As Double

        oldScale = m_PlotScale

        If e.Delta > 0 Then
            m_PlotScale += 0.4
        Else
            m_PlotScale -= 0.4
        End If

        If m_PlotScale < 1 Then
            m_PlotScale = 1
        ElseIf m_PlotScale > 8 Then
            m_PlotScale = 8
        End If

        m_pntPlot.X = CInt(m_pntPlot.X / (oldScale ^ 2) * (m_PlotScale ^ 2))
        m_pntPlot.Y = CInt(m_pntPlot.Y / (oldScale ^ 2) * (m_PlotScale ^ 2))

        If radioViewRivalGraph_Plot.Checked Then
            pctRankingGraph.Refresh()
        End If
    End Sub

    '**************************************************
    '* Operation：pctRankingGraph_MouseDown
    '*--------------------------------------------------
    '* Target：pctRankingGraph
    '*--------------------------------------------------
    '* Summary：プロットのドラッグ開始
    '**************************************************
    Private Sub pctRankingGraph_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctRankingGraph.MouseDown
        Select Case e.Button
            Case MouseButtons.Middle
                m_bPlotDrag = True
                m_pntPlotBase = pctRankingGraph.PointToScreen(New Drawing.Point(e.X, e.Y)) - CType(m_pntPlot, Drawing.Size)
        End Select
    End Sub

    '**************************************************
    '* Operation：pctRankingGraph_MouseUp
    '*--------------------------------------------------
    '* Target：pctRankingGraph
    '*--------------------------------------------------
    '* Summary：プロットのドラッグ終了
    '**************************************************
    Private Sub pctRankingGraph_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctRankingGraph.MouseUp
        Select Case e.Button
            Case MouseButtons.Middle
                m_bPlotDrag = False
        End Select
    End Sub

    '**************************************************
    '* Operation：pctRankingGraph_MouseMove
    '*--------------------------------------------------
    '* Target：pctRankingGraph
    '*--------------------------------------------------
    '* Summary：プロットのドラッグ移動
    '**************************************************
    Private Sub pctRankingGraph_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctRankingGraph.MouseMove
        If m_bPlotDrag Then
            Dim pntMouse As Drawing.Point = New Drawing.Point(e.X, e.Y)

            pntMouse = pctRankingGraph.PointToScreen(pntMouse)
            m_pntPlot = pntMouse - CType(m_pntPlotBase, Drawing.Size)

            If radioViewRivalGraph_Plot.Checked Then
                pctRankingGraph.Refresh()
            End If
        End If
    End Sub
#End Region

    ''*****************************
    '* TreeBmsGroupList [TreeView型] 
    '    ＊カラム名   :＊TreeBmsGroupList
    '    ＊データ型   :＊System.Windows.Forms.TreeView
    '    ＊初期値     :＊TreeBmsGroupList
    ''*****************************

    ''*****************************
    '* splitMyScore [Splitter型] 
    '    ＊カラム名   :＊splitMyScore
    '    ＊データ型   :＊System.Windows.Forms.Splitter
    '    ＊初期値     :＊splitMyScore
    ''*****************************

    ''*****************************
    '* btnLogin [Button型] 
    '    ＊カラム名   :＊btnLogin
    '    ＊データ型   :＊System.Windows.Forms.Button
    '    ＊初期値     :＊btnLogin
    ''*****************************

    ''*****************************
    '* txtPassword [TextBox型] 
    '    ＊カラム名   :＊txtPassword
    '    ＊データ型   :＊System.Windows.Forms.TextBox
    '    ＊初期値     :＊txtPassword
    ''*****************************

    ''*****************************
    '* txtPlayerID [TextBox型] 
    '    ＊カラム名   :＊txtPlayerID
    '    ＊データ型   :＊System.Windows.Forms.TextBox
    '    ＊初期値     :＊txtPlayerID
    ''*****************************

End Class
