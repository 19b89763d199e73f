Imports System.Data.OleDb
Imports System.Text

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    '注意: 以降のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.pnlLogin = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.borderTxt1 = New System.Windows.Forms.Label
        Me.txtPlayerID = New System.Windows.Forms.TextBox
        Me.lblPassword = New System.Windows.Forms.Label
        Me.lblPlayerID = New System.Windows.Forms.Label
        Me.btnLogout = New System.Windows.Forms.Button
        Me.btnLogin = New System.Windows.Forms.Button
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.chkRankingView = New System.Windows.Forms.CheckBox
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlRankingView = New System.Windows.Forms.Panel
        Me.pnlRankingGrid = New System.Windows.Forms.Panel
        Me.DataGrid3 = New System.Windows.Forms.DataGridView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.lblRankingViewMusicName = New System.Windows.Forms.Label
        Me.pnlRankingGridMnu = New System.Windows.Forms.Panel
        Me.radioViewRivalView2 = New System.Windows.Forms.RadioButton
        Me.radioViewRivalView1 = New System.Windows.Forms.RadioButton
        Me.splitRankingGraph = New System.Windows.Forms.Splitter
        Me.pnlRankingViewButtons = New System.Windows.Forms.Panel
        Me.btnRankingView_Filter_Custom = New System.Windows.Forms.Button
        Me.chkRankingGraph = New System.Windows.Forms.CheckBox
        Me.chkRankingView_Filter = New System.Windows.Forms.CheckBox
        Me.btnRankingViewUpdate = New System.Windows.Forms.Button
        Me.pnlRankingGraph = New System.Windows.Forms.Panel
        Me.pctRankingGraph = New System.Windows.Forms.PictureBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.radioViewRivalGraph_Plot = New System.Windows.Forms.RadioButton
        Me.radioViewRivalGraph_Analyze = New System.Windows.Forms.RadioButton
        Me.radioViewRivalGraph_EXPTS = New System.Windows.Forms.RadioButton
        Me.splitMain_Ranking = New System.Windows.Forms.Splitter
        Me.pnlScoreView = New System.Windows.Forms.Panel
        Me.splitMyScore = New System.Windows.Forms.Splitter
        Me.DataGrid1 = New System.Windows.Forms.DataGridView
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.pnlRival = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnRivalMng = New System.Windows.Forms.Button
        Me.cmbRivalDiff = New System.Windows.Forms.ComboBox
        Me.radioViewMyView2 = New System.Windows.Forms.RadioButton
        Me.radioViewMyView1 = New System.Windows.Forms.RadioButton
        Me.pnlScoreViewButtons = New System.Windows.Forms.Panel
        Me.chkStatus = New System.Windows.Forms.CheckBox
        Me.btnScoreView_Filter_Custom = New System.Windows.Forms.Button
        Me.chkScoreView_Filter = New System.Windows.Forms.CheckBox
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.pnlStatusBar = New System.Windows.Forms.Panel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.lblStateInfo = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.dvRanking = New System.Data.DataView
        Me.dvMyScore = New System.Data.DataView
        Me.TreeBmsGroupList = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlGroupList = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.WebClient1 = New System.Net.WebClient
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRankingView = New System.Windows.Forms.ToolStripMenuItem
        Me.設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ID別トップランキングToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAlwaysRankingUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRankingAllUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.自己ランキングToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAlwaysMyRankingUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuListUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuOJUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetting = New System.Windows.Forms.ToolStripMenuItem
        Me.radioViewRivalGraph_PTS = New System.Windows.Forms.RadioButton
        Me.pnlLogin.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlRankingView.SuspendLayout()
        Me.pnlRankingGrid.SuspendLayout()
        CType(Me.DataGrid3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRankingGridMnu.SuspendLayout()
        Me.pnlRankingViewButtons.SuspendLayout()
        Me.pnlRankingGraph.SuspendLayout()
        CType(Me.pctRankingGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.pnlScoreView.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.pnlScoreViewButtons.SuspendLayout()
        Me.pnlStatusBar.SuspendLayout()
        CType(Me.dvRanking, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dvMyScore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGroupList.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLogin
        '
        Me.pnlLogin.Controls.Add(Me.Panel1)
        Me.pnlLogin.Controls.Add(Me.chkRankingView)
        Me.pnlLogin.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLogin.Location = New System.Drawing.Point(0, 24)
        Me.pnlLogin.Name = "pnlLogin"
        Me.pnlLogin.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.pnlLogin.Size = New System.Drawing.Size(952, 54)
        Me.pnlLogin.TabIndex = 29
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.borderTxt1)
        Me.Panel1.Controls.Add(Me.txtPlayerID)
        Me.Panel1.Controls.Add(Me.lblPassword)
        Me.Panel1.Controls.Add(Me.lblPlayerID)
        Me.Panel1.Controls.Add(Me.btnLogout)
        Me.Panel1.Controls.Add(Me.btnLogin)
        Me.Panel1.Controls.Add(Me.txtPassword)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(684, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(268, 50)
        Me.Panel1.TabIndex = 6
        '
        'borderTxt1
        '
        Me.borderTxt1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.borderTxt1.Location = New System.Drawing.Point(0, 2)
        Me.borderTxt1.Name = "borderTxt1"
        Me.borderTxt1.Size = New System.Drawing.Size(2, 46)
        Me.borderTxt1.TabIndex = 8
        Me.borderTxt1.Text = "Label1"
        '
        'txtPlayerID
        '
        Me.txtPlayerID.Location = New System.Drawing.Point(60, 2)
        Me.txtPlayerID.MaxLength = 32
        Me.txtPlayerID.Name = "txtPlayerID"
        Me.txtPlayerID.Size = New System.Drawing.Size(136, 19)
        Me.txtPlayerID.TabIndex = 2
        '
        'lblPassword
        '
        Me.lblPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPassword.Location = New System.Drawing.Point(4, 26)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(56, 24)
        Me.lblPassword.TabIndex = 1
        Me.lblPassword.Text = "Password"
        Me.lblPassword.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPlayerID
        '
        Me.lblPlayerID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlayerID.Location = New System.Drawing.Point(4, 2)
        Me.lblPlayerID.Name = "lblPlayerID"
        Me.lblPlayerID.Size = New System.Drawing.Size(56, 24)
        Me.lblPlayerID.TabIndex = 0
        Me.lblPlayerID.Text = "PlayerID"
        Me.lblPlayerID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLogout
        '
        Me.btnLogout.Enabled = False
        Me.btnLogout.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLogout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLogout.Location = New System.Drawing.Point(200, 26)
        Me.btnLogout.Name = "btnLogout"
        Me.btnLogout.Size = New System.Drawing.Size(64, 20)
        Me.btnLogout.TabIndex = 5
        Me.btnLogout.Text = "Logout"
        '
        'btnLogin
        '
        Me.btnLogin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLogin.Location = New System.Drawing.Point(200, 2)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(64, 20)
        Me.btnLogin.TabIndex = 4
        Me.btnLogin.Text = "Login"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(60, 26)
        Me.txtPassword.MaxLength = 32
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(136, 19)
        Me.txtPassword.TabIndex = 3
        '
        'chkRankingView
        '
        Me.chkRankingView.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkRankingView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkRankingView.ForeColor = System.Drawing.SystemColors.Control
        Me.chkRankingView.Image = CType(resources.GetObject("chkRankingView.Image"), System.Drawing.Image)
        Me.chkRankingView.Location = New System.Drawing.Point(2, 2)
        Me.chkRankingView.Name = "chkRankingView"
        Me.chkRankingView.Size = New System.Drawing.Size(48, 48)
        Me.chkRankingView.TabIndex = 8
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlRankingView)
        Me.pnlMain.Controls.Add(Me.splitMain_Ranking)
        Me.pnlMain.Controls.Add(Me.pnlScoreView)
        Me.pnlMain.Controls.Add(Me.pnlStatusBar)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.ForeColor = System.Drawing.SystemColors.Control
        Me.pnlMain.Location = New System.Drawing.Point(108, 82)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(844, 549)
        Me.pnlMain.TabIndex = 32
        '
        'pnlRankingView
        '
        Me.pnlRankingView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRankingView.Controls.Add(Me.pnlRankingGrid)
        Me.pnlRankingView.Controls.Add(Me.splitRankingGraph)
        Me.pnlRankingView.Controls.Add(Me.pnlRankingViewButtons)
        Me.pnlRankingView.Controls.Add(Me.pnlRankingGraph)
        Me.pnlRankingView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRankingView.Location = New System.Drawing.Point(0, 188)
        Me.pnlRankingView.Name = "pnlRankingView"
        Me.pnlRankingView.Padding = New System.Windows.Forms.Padding(4)
        Me.pnlRankingView.Size = New System.Drawing.Size(844, 337)
        Me.pnlRankingView.TabIndex = 39
        '
        'pnlRankingGrid
        '
        Me.pnlRankingGrid.Controls.Add(Me.DataGrid3)
        Me.pnlRankingGrid.Controls.Add(Me.lblRankingViewMusicName)
        Me.pnlRankingGrid.Controls.Add(Me.pnlRankingGridMnu)
        Me.pnlRankingGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRankingGrid.Location = New System.Drawing.Point(32, 4)
        Me.pnlRankingGrid.Name = "pnlRankingGrid"
        Me.pnlRankingGrid.Size = New System.Drawing.Size(466, 327)
        Me.pnlRankingGrid.TabIndex = 43
        '
        'DataGrid3
        '
        Me.DataGrid3.AllowUserToAddRows = False
        Me.DataGrid3.AllowUserToDeleteRows = False
        Me.DataGrid3.AllowUserToResizeRows = False
        Me.DataGrid3.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DataGrid3.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGrid3.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGrid3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGrid3.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid3.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGrid3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid3.Location = New System.Drawing.Point(0, 43)
        Me.DataGrid3.Name = "DataGrid3"
        Me.DataGrid3.RowHeadersVisible = False
        Me.DataGrid3.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGrid3.RowTemplate.Height = 16
        Me.DataGrid3.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGrid3.Size = New System.Drawing.Size(466, 284)
        Me.DataGrid3.TabIndex = 36
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'lblRankingViewMusicName
        '
        Me.lblRankingViewMusicName.AutoSize = True
        Me.lblRankingViewMusicName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblRankingViewMusicName.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRankingViewMusicName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRankingViewMusicName.Location = New System.Drawing.Point(0, 28)
        Me.lblRankingViewMusicName.Name = "lblRankingViewMusicName"
        Me.lblRankingViewMusicName.Size = New System.Drawing.Size(109, 15)
        Me.lblRankingViewMusicName.TabIndex = 3
        Me.lblRankingViewMusicName.Text = "                 "
        '
        'pnlRankingGridMnu
        '
        Me.pnlRankingGridMnu.Controls.Add(Me.radioViewRivalView2)
        Me.pnlRankingGridMnu.Controls.Add(Me.radioViewRivalView1)
        Me.pnlRankingGridMnu.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRankingGridMnu.Location = New System.Drawing.Point(0, 0)
        Me.pnlRankingGridMnu.Name = "pnlRankingGridMnu"
        Me.pnlRankingGridMnu.Size = New System.Drawing.Size(466, 28)
        Me.pnlRankingGridMnu.TabIndex = 37
        '
        'radioViewRivalView2
        '
        Me.radioViewRivalView2.Appearance = System.Windows.Forms.Appearance.Button
        Me.radioViewRivalView2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioViewRivalView2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radioViewRivalView2.Location = New System.Drawing.Point(118, 0)
        Me.radioViewRivalView2.Name = "radioViewRivalView2"
        Me.radioViewRivalView2.Size = New System.Drawing.Size(112, 24)
        Me.radioViewRivalView2.TabIndex = 2
        Me.radioViewRivalView2.Text = "自己ランキング"
        Me.radioViewRivalView2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'radioViewRivalView1
        '
        Me.radioViewRivalView1.Appearance = System.Windows.Forms.Appearance.Button
        Me.radioViewRivalView1.Checked = True
        Me.radioViewRivalView1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioViewRivalView1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radioViewRivalView1.Location = New System.Drawing.Point(0, 0)
        Me.radioViewRivalView1.Name = "radioViewRivalView1"
        Me.radioViewRivalView1.Size = New System.Drawing.Size(112, 24)
        Me.radioViewRivalView1.TabIndex = 1
        Me.radioViewRivalView1.TabStop = True
        Me.radioViewRivalView1.Text = "ランキング"
        Me.radioViewRivalView1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'splitRankingGraph
        '
        Me.splitRankingGraph.Dock = System.Windows.Forms.DockStyle.Right
        Me.splitRankingGraph.Location = New System.Drawing.Point(498, 4)
        Me.splitRankingGraph.Name = "splitRankingGraph"
        Me.splitRankingGraph.Size = New System.Drawing.Size(4, 327)
        Me.splitRankingGraph.TabIndex = 39
        Me.splitRankingGraph.TabStop = False
        Me.splitRankingGraph.Visible = False
        '
        'pnlRankingViewButtons
        '
        Me.pnlRankingViewButtons.Controls.Add(Me.btnRankingView_Filter_Custom)
        Me.pnlRankingViewButtons.Controls.Add(Me.chkRankingGraph)
        Me.pnlRankingViewButtons.Controls.Add(Me.chkRankingView_Filter)
        Me.pnlRankingViewButtons.Controls.Add(Me.btnRankingViewUpdate)
        Me.pnlRankingViewButtons.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlRankingViewButtons.Location = New System.Drawing.Point(4, 4)
        Me.pnlRankingViewButtons.Name = "pnlRankingViewButtons"
        Me.pnlRankingViewButtons.Size = New System.Drawing.Size(28, 327)
        Me.pnlRankingViewButtons.TabIndex = 41
        '
        'btnRankingView_Filter_Custom
        '
        Me.btnRankingView_Filter_Custom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRankingView_Filter_Custom.Image = CType(resources.GetObject("btnRankingView_Filter_Custom.Image"), System.Drawing.Image)
        Me.btnRankingView_Filter_Custom.Location = New System.Drawing.Point(0, 60)
        Me.btnRankingView_Filter_Custom.Name = "btnRankingView_Filter_Custom"
        Me.btnRankingView_Filter_Custom.Size = New System.Drawing.Size(24, 24)
        Me.btnRankingView_Filter_Custom.TabIndex = 29
        '
        'chkRankingGraph
        '
        Me.chkRankingGraph.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkRankingGraph.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkRankingGraph.ForeColor = System.Drawing.SystemColors.Control
        Me.chkRankingGraph.Location = New System.Drawing.Point(0, 90)
        Me.chkRankingGraph.Name = "chkRankingGraph"
        Me.chkRankingGraph.Size = New System.Drawing.Size(24, 24)
        Me.chkRankingGraph.TabIndex = 28
        '
        'chkRankingView_Filter
        '
        Me.chkRankingView_Filter.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkRankingView_Filter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkRankingView_Filter.ForeColor = System.Drawing.SystemColors.Control
        Me.chkRankingView_Filter.Image = CType(resources.GetObject("chkRankingView_Filter.Image"), System.Drawing.Image)
        Me.chkRankingView_Filter.Location = New System.Drawing.Point(0, 30)
        Me.chkRankingView_Filter.Name = "chkRankingView_Filter"
        Me.chkRankingView_Filter.Size = New System.Drawing.Size(24, 24)
        Me.chkRankingView_Filter.TabIndex = 27
        '
        'btnRankingViewUpdate
        '
        Me.btnRankingViewUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRankingViewUpdate.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRankingViewUpdate.ForeColor = System.Drawing.SystemColors.Control
        Me.btnRankingViewUpdate.Image = CType(resources.GetObject("btnRankingViewUpdate.Image"), System.Drawing.Image)
        Me.btnRankingViewUpdate.Location = New System.Drawing.Point(0, 0)
        Me.btnRankingViewUpdate.Name = "btnRankingViewUpdate"
        Me.btnRankingViewUpdate.Size = New System.Drawing.Size(24, 24)
        Me.btnRankingViewUpdate.TabIndex = 26
        '
        'pnlRankingGraph
        '
        Me.pnlRankingGraph.AutoScroll = True
        Me.pnlRankingGraph.Controls.Add(Me.pctRankingGraph)
        Me.pnlRankingGraph.Controls.Add(Me.Panel4)
        Me.pnlRankingGraph.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRankingGraph.Location = New System.Drawing.Point(502, 4)
        Me.pnlRankingGraph.Name = "pnlRankingGraph"
        Me.pnlRankingGraph.Size = New System.Drawing.Size(336, 327)
        Me.pnlRankingGraph.TabIndex = 42
        Me.pnlRankingGraph.Visible = False
        '
        'pctRankingGraph
        '
        Me.pctRankingGraph.BackColor = System.Drawing.SystemColors.Window
        Me.pctRankingGraph.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctRankingGraph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pctRankingGraph.Location = New System.Drawing.Point(0, 24)
        Me.pctRankingGraph.Name = "pctRankingGraph"
        Me.pctRankingGraph.Size = New System.Drawing.Size(336, 303)
        Me.pctRankingGraph.TabIndex = 38
        Me.pctRankingGraph.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.radioViewRivalGraph_PTS)
        Me.Panel4.Controls.Add(Me.radioViewRivalGraph_Plot)
        Me.Panel4.Controls.Add(Me.radioViewRivalGraph_Analyze)
        Me.Panel4.Controls.Add(Me.radioViewRivalGraph_EXPTS)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(336, 24)
        Me.Panel4.TabIndex = 40
        '
        'radioViewRivalGraph_Plot
        '
        Me.radioViewRivalGraph_Plot.Appearance = System.Windows.Forms.Appearance.Button
        Me.radioViewRivalGraph_Plot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioViewRivalGraph_Plot.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radioViewRivalGraph_Plot.Location = New System.Drawing.Point(252, 0)
        Me.radioViewRivalGraph_Plot.Name = "radioViewRivalGraph_Plot"
        Me.radioViewRivalGraph_Plot.Size = New System.Drawing.Size(80, 24)
        Me.radioViewRivalGraph_Plot.TabIndex = 2
        Me.radioViewRivalGraph_Plot.Text = "PLOT"
        Me.radioViewRivalGraph_Plot.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'radioViewRivalGraph_Analyze
        '
        Me.radioViewRivalGraph_Analyze.Appearance = System.Windows.Forms.Appearance.Button
        Me.radioViewRivalGraph_Analyze.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioViewRivalGraph_Analyze.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radioViewRivalGraph_Analyze.Location = New System.Drawing.Point(168, 0)
        Me.radioViewRivalGraph_Analyze.Name = "radioViewRivalGraph_Analyze"
        Me.radioViewRivalGraph_Analyze.Size = New System.Drawing.Size(80, 24)
        Me.radioViewRivalGraph_Analyze.TabIndex = 1
        Me.radioViewRivalGraph_Analyze.Text = "ANALYZE"
        Me.radioViewRivalGraph_Analyze.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'radioViewRivalGraph_EXPTS
        '
        Me.radioViewRivalGraph_EXPTS.Appearance = System.Windows.Forms.Appearance.Button
        Me.radioViewRivalGraph_EXPTS.Checked = True
        Me.radioViewRivalGraph_EXPTS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioViewRivalGraph_EXPTS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radioViewRivalGraph_EXPTS.Location = New System.Drawing.Point(84, 0)
        Me.radioViewRivalGraph_EXPTS.Name = "radioViewRivalGraph_EXPTS"
        Me.radioViewRivalGraph_EXPTS.Size = New System.Drawing.Size(80, 24)
        Me.radioViewRivalGraph_EXPTS.TabIndex = 0
        Me.radioViewRivalGraph_EXPTS.TabStop = True
        Me.radioViewRivalGraph_EXPTS.Text = "EX PTS"
        Me.radioViewRivalGraph_EXPTS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'splitMain_Ranking
        '
        Me.splitMain_Ranking.Dock = System.Windows.Forms.DockStyle.Top
        Me.splitMain_Ranking.Location = New System.Drawing.Point(0, 184)
        Me.splitMain_Ranking.Name = "splitMain_Ranking"
        Me.splitMain_Ranking.Size = New System.Drawing.Size(844, 4)
        Me.splitMain_Ranking.TabIndex = 38
        Me.splitMain_Ranking.TabStop = False
        '
        'pnlScoreView
        '
        Me.pnlScoreView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlScoreView.Controls.Add(Me.splitMyScore)
        Me.pnlScoreView.Controls.Add(Me.DataGrid1)
        Me.pnlScoreView.Controls.Add(Me.txtStatus)
        Me.pnlScoreView.Controls.Add(Me.pnlRival)
        Me.pnlScoreView.Controls.Add(Me.Panel3)
        Me.pnlScoreView.Controls.Add(Me.pnlScoreViewButtons)
        Me.pnlScoreView.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlScoreView.Location = New System.Drawing.Point(0, 0)
        Me.pnlScoreView.Name = "pnlScoreView"
        Me.pnlScoreView.Padding = New System.Windows.Forms.Padding(4, 4, 6, 4)
        Me.pnlScoreView.Size = New System.Drawing.Size(844, 184)
        Me.pnlScoreView.TabIndex = 41
        '
        'splitMyScore
        '
        Me.splitMyScore.Dock = System.Windows.Forms.DockStyle.Right
        Me.splitMyScore.ForeColor = System.Drawing.SystemColors.Control
        Me.splitMyScore.Location = New System.Drawing.Point(536, 32)
        Me.splitMyScore.Name = "splitMyScore"
        Me.splitMyScore.Size = New System.Drawing.Size(4, 146)
        Me.splitMyScore.TabIndex = 45
        Me.splitMyScore.TabStop = False
        Me.splitMyScore.Visible = False
        '
        'DataGrid1
        '
        Me.DataGrid1.AllowUserToAddRows = False
        Me.DataGrid1.AllowUserToDeleteRows = False
        Me.DataGrid1.AllowUserToResizeRows = False
        Me.DataGrid1.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGrid1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGrid1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGrid1.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid1.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid1.Location = New System.Drawing.Point(32, 32)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.RowHeadersVisible = False
        Me.DataGrid1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGrid1.RowTemplate.Height = 16
        Me.DataGrid1.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGrid1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGrid1.Size = New System.Drawing.Size(508, 146)
        Me.DataGrid1.TabIndex = 27
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.SystemColors.Window
        Me.txtStatus.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtStatus.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtStatus.Location = New System.Drawing.Point(540, 32)
        Me.txtStatus.Multiline = True
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtStatus.Size = New System.Drawing.Size(160, 146)
        Me.txtStatus.TabIndex = 44
        Me.txtStatus.Visible = False
        '
        'pnlRival
        '
        Me.pnlRival.AutoScroll = True
        Me.pnlRival.BackColor = System.Drawing.SystemColors.Window
        Me.pnlRival.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRival.Location = New System.Drawing.Point(700, 32)
        Me.pnlRival.Name = "pnlRival"
        Me.pnlRival.Size = New System.Drawing.Size(136, 146)
        Me.pnlRival.TabIndex = 46
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnRivalMng)
        Me.Panel3.Controls.Add(Me.cmbRivalDiff)
        Me.Panel3.Controls.Add(Me.radioViewMyView2)
        Me.Panel3.Controls.Add(Me.radioViewMyView1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(32, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(804, 28)
        Me.Panel3.TabIndex = 43
        '
        'btnRivalMng
        '
        Me.btnRivalMng.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRivalMng.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRivalMng.Location = New System.Drawing.Point(370, 1)
        Me.btnRivalMng.Name = "btnRivalMng"
        Me.btnRivalMng.Size = New System.Drawing.Size(80, 24)
        Me.btnRivalMng.TabIndex = 6
        Me.btnRivalMng.Text = "ライバル管理"
        '
        'cmbRivalDiff
        '
        Me.cmbRivalDiff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRivalDiff.Items.AddRange(New Object() {"ライバル選択", "ライバルトップ", "ライバル平均", "ライバルワースト", "ランキングトップ", "ランキング平均", "ランキングワースト", "一つ上の順位", "一つ下の順位"})
        Me.cmbRivalDiff.Location = New System.Drawing.Point(236, 3)
        Me.cmbRivalDiff.MaxDropDownItems = 16
        Me.cmbRivalDiff.Name = "cmbRivalDiff"
        Me.cmbRivalDiff.Size = New System.Drawing.Size(128, 20)
        Me.cmbRivalDiff.TabIndex = 5
        '
        'radioViewMyView2
        '
        Me.radioViewMyView2.Appearance = System.Windows.Forms.Appearance.Button
        Me.radioViewMyView2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioViewMyView2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radioViewMyView2.Location = New System.Drawing.Point(118, 1)
        Me.radioViewMyView2.Name = "radioViewMyView2"
        Me.radioViewMyView2.Size = New System.Drawing.Size(112, 24)
        Me.radioViewMyView2.TabIndex = 3
        Me.radioViewMyView2.Text = "VS ライバル"
        Me.radioViewMyView2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'radioViewMyView1
        '
        Me.radioViewMyView1.Appearance = System.Windows.Forms.Appearance.Button
        Me.radioViewMyView1.Checked = True
        Me.radioViewMyView1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioViewMyView1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radioViewMyView1.Location = New System.Drawing.Point(0, 1)
        Me.radioViewMyView1.Name = "radioViewMyView1"
        Me.radioViewMyView1.Size = New System.Drawing.Size(112, 24)
        Me.radioViewMyView1.TabIndex = 2
        Me.radioViewMyView1.TabStop = True
        Me.radioViewMyView1.Text = "自己スコア"
        Me.radioViewMyView1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlScoreViewButtons
        '
        Me.pnlScoreViewButtons.Controls.Add(Me.chkStatus)
        Me.pnlScoreViewButtons.Controls.Add(Me.btnScoreView_Filter_Custom)
        Me.pnlScoreViewButtons.Controls.Add(Me.chkScoreView_Filter)
        Me.pnlScoreViewButtons.Controls.Add(Me.btnUpdate)
        Me.pnlScoreViewButtons.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlScoreViewButtons.Location = New System.Drawing.Point(4, 4)
        Me.pnlScoreViewButtons.Name = "pnlScoreViewButtons"
        Me.pnlScoreViewButtons.Size = New System.Drawing.Size(28, 174)
        Me.pnlScoreViewButtons.TabIndex = 41
        '
        'chkStatus
        '
        Me.chkStatus.AccessibleDescription = "ステータス表示"
        Me.chkStatus.AccessibleName = "llllll"
        Me.chkStatus.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkStatus.Image = CType(resources.GetObject("chkStatus.Image"), System.Drawing.Image)
        Me.chkStatus.Location = New System.Drawing.Point(0, 90)
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.Size = New System.Drawing.Size(24, 24)
        Me.chkStatus.TabIndex = 28
        '
        'btnScoreView_Filter_Custom
        '
        Me.btnScoreView_Filter_Custom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnScoreView_Filter_Custom.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnScoreView_Filter_Custom.ForeColor = System.Drawing.SystemColors.Control
        Me.btnScoreView_Filter_Custom.Image = CType(resources.GetObject("btnScoreView_Filter_Custom.Image"), System.Drawing.Image)
        Me.btnScoreView_Filter_Custom.Location = New System.Drawing.Point(0, 60)
        Me.btnScoreView_Filter_Custom.Name = "btnScoreView_Filter_Custom"
        Me.btnScoreView_Filter_Custom.Size = New System.Drawing.Size(24, 24)
        Me.btnScoreView_Filter_Custom.TabIndex = 27
        '
        'chkScoreView_Filter
        '
        Me.chkScoreView_Filter.AccessibleDescription = "条件を指定して表示します"
        Me.chkScoreView_Filter.AccessibleName = "llllll"
        Me.chkScoreView_Filter.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkScoreView_Filter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkScoreView_Filter.Image = CType(resources.GetObject("chkScoreView_Filter.Image"), System.Drawing.Image)
        Me.chkScoreView_Filter.Location = New System.Drawing.Point(0, 30)
        Me.chkScoreView_Filter.Name = "chkScoreView_Filter"
        Me.chkScoreView_Filter.Size = New System.Drawing.Size(24, 24)
        Me.chkScoreView_Filter.TabIndex = 25
        '
        'btnUpdate
        '
        Me.btnUpdate.AccessibleDescription = "aaa"
        Me.btnUpdate.AccessibleName = "bbb"
        Me.btnUpdate.Enabled = False
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdate.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUpdate.Image = CType(resources.GetObject("btnUpdate.Image"), System.Drawing.Image)
        Me.btnUpdate.Location = New System.Drawing.Point(0, 0)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(24, 24)
        Me.btnUpdate.TabIndex = 24
        '
        'pnlStatusBar
        '
        Me.pnlStatusBar.Controls.Add(Me.ProgressBar1)
        Me.pnlStatusBar.Controls.Add(Me.lblStateInfo)
        Me.pnlStatusBar.Controls.Add(Me.lblState)
        Me.pnlStatusBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlStatusBar.Location = New System.Drawing.Point(0, 525)
        Me.pnlStatusBar.Name = "pnlStatusBar"
        Me.pnlStatusBar.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlStatusBar.Size = New System.Drawing.Size(844, 24)
        Me.pnlStatusBar.TabIndex = 26
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBar1.Location = New System.Drawing.Point(2, 2)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(632, 20)
        Me.ProgressBar1.TabIndex = 25
        '
        'lblStateInfo
        '
        Me.lblStateInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStateInfo.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblStateInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStateInfo.Location = New System.Drawing.Point(634, 2)
        Me.lblStateInfo.Name = "lblStateInfo"
        Me.lblStateInfo.Size = New System.Drawing.Size(104, 20)
        Me.lblStateInfo.TabIndex = 27
        Me.lblStateInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblState
        '
        Me.lblState.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblState.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblState.Location = New System.Drawing.Point(738, 2)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(104, 20)
        Me.lblState.TabIndex = 26
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TreeBmsGroupList
        '
        Me.TreeBmsGroupList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeBmsGroupList.FullRowSelect = True
        Me.TreeBmsGroupList.HideSelection = False
        Me.TreeBmsGroupList.HotTracking = True
        Me.TreeBmsGroupList.ImageIndex = 0
        Me.TreeBmsGroupList.ImageList = Me.ImageList1
        Me.TreeBmsGroupList.Location = New System.Drawing.Point(0, 0)
        Me.TreeBmsGroupList.Name = "TreeBmsGroupList"
        Me.TreeBmsGroupList.SelectedImageIndex = 0
        Me.TreeBmsGroupList.ShowLines = False
        Me.TreeBmsGroupList.ShowRootLines = False
        Me.TreeBmsGroupList.Size = New System.Drawing.Size(104, 549)
        Me.TreeBmsGroupList.TabIndex = 17
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'pnlGroupList
        '
        Me.pnlGroupList.Controls.Add(Me.TreeBmsGroupList)
        Me.pnlGroupList.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlGroupList.Location = New System.Drawing.Point(0, 82)
        Me.pnlGroupList.Name = "pnlGroupList"
        Me.pnlGroupList.Size = New System.Drawing.Size(104, 549)
        Me.pnlGroupList.TabIndex = 34
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(104, 82)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 549)
        Me.Splitter1.TabIndex = 35
        Me.Splitter1.TabStop = False
        '
        'WebClient1
        '
        Me.WebClient1.BaseAddress = ""
        Me.WebClient1.CachePolicy = Nothing
        Me.WebClient1.Credentials = Nothing
        Me.WebClient1.Encoding = CType(resources.GetObject("WebClient1.Encoding"), System.Text.Encoding)
        Me.WebClient1.Headers = CType(resources.GetObject("WebClient1.Headers"), System.Net.WebHeaderCollection)
        Me.WebClient1.QueryString = CType(resources.GetObject("WebClient1.QueryString"), System.Collections.Specialized.NameValueCollection)
        Me.WebClient1.UseDefaultCredentials = False
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 78)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(952, 4)
        Me.Panel2.TabIndex = 38
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.表示ToolStripMenuItem, Me.設定ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(952, 24)
        Me.MenuStrip1.TabIndex = 39
        '
        '表示ToolStripMenuItem
        '
        Me.表示ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRankingView})
        Me.表示ToolStripMenuItem.Name = "表示ToolStripMenuItem"
        Me.表示ToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.表示ToolStripMenuItem.Text = "表示"
        '
        'mnuRankingView
        '
        Me.mnuRankingView.Name = "mnuRankingView"
        Me.mnuRankingView.Size = New System.Drawing.Size(137, 22)
        Me.mnuRankingView.Text = "Ranking View"
        '
        '設定ToolStripMenuItem
        '
        Me.設定ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ID別トップランキングToolStripMenuItem, Me.自己ランキングToolStripMenuItem, Me.mnuListUpdate, Me.mnuOJUpdate, Me.mnuSetting})
        Me.設定ToolStripMenuItem.Name = "設定ToolStripMenuItem"
        Me.設定ToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.設定ToolStripMenuItem.Text = "設定"
        '
        'ID別トップランキングToolStripMenuItem
        '
        Me.ID別トップランキングToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAlwaysRankingUpdate, Me.mnuRankingAllUpdate})
        Me.ID別トップランキングToolStripMenuItem.Name = "ID別トップランキングToolStripMenuItem"
        Me.ID別トップランキングToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.ID別トップランキングToolStripMenuItem.Text = "ID別トップランキング"
        '
        'mnuAlwaysRankingUpdate
        '
        Me.mnuAlwaysRankingUpdate.Name = "mnuAlwaysRankingUpdate"
        Me.mnuAlwaysRankingUpdate.Size = New System.Drawing.Size(122, 22)
        Me.mnuAlwaysRankingUpdate.Text = "常時更新"
        '
        'mnuRankingAllUpdate
        '
        Me.mnuRankingAllUpdate.Name = "mnuRankingAllUpdate"
        Me.mnuRankingAllUpdate.Size = New System.Drawing.Size(122, 22)
        Me.mnuRankingAllUpdate.Text = "全取得"
        '
        '自己ランキングToolStripMenuItem
        '
        Me.自己ランキングToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAlwaysMyRankingUpdate})
        Me.自己ランキングToolStripMenuItem.Name = "自己ランキングToolStripMenuItem"
        Me.自己ランキングToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.自己ランキングToolStripMenuItem.Text = "自己ランキング"
        '
        'mnuAlwaysMyRankingUpdate
        '
        Me.mnuAlwaysMyRankingUpdate.Name = "mnuAlwaysMyRankingUpdate"
        Me.mnuAlwaysMyRankingUpdate.Size = New System.Drawing.Size(180, 22)
        Me.mnuAlwaysMyRankingUpdate.Text = "ログイン中は常時更新"
        '
        'mnuListUpdate
        '
        Me.mnuListUpdate.Name = "mnuListUpdate"
        Me.mnuListUpdate.Size = New System.Drawing.Size(166, 22)
        Me.mnuListUpdate.Text = "難易度表更新"
        '
        'mnuOJUpdate
        '
        Me.mnuOJUpdate.Name = "mnuOJUpdate"
        Me.mnuOJUpdate.Size = New System.Drawing.Size(166, 22)
        Me.mnuOJUpdate.Text = "OverJoy更新"
        '
        'mnuSetting
        '
        Me.mnuSetting.Name = "mnuSetting"
        Me.mnuSetting.Size = New System.Drawing.Size(166, 22)
        Me.mnuSetting.Text = "設定"
        '
        'radioViewRivalGraph_PTS
        '
        Me.radioViewRivalGraph_PTS.Appearance = System.Windows.Forms.Appearance.Button
        Me.radioViewRivalGraph_PTS.Checked = True
        Me.radioViewRivalGraph_PTS.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioViewRivalGraph_PTS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radioViewRivalGraph_PTS.Location = New System.Drawing.Point(0, 0)
        Me.radioViewRivalGraph_PTS.Name = "radioViewRivalGraph_PTS"
        Me.radioViewRivalGraph_PTS.Size = New System.Drawing.Size(80, 24)
        Me.radioViewRivalGraph_PTS.TabIndex = 3
        Me.radioViewRivalGraph_PTS.TabStop = True
        Me.radioViewRivalGraph_PTS.Text = "PTS"
        Me.radioViewRivalGraph_PTS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(952, 631)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.pnlGroupList)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlLogin)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MinimumSize = New System.Drawing.Size(320, 200)
        Me.Name = "frmMain"
        Me.Text = MyWindowTitle
        Me.pnlLogin.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlRankingView.ResumeLayout(False)
        Me.pnlRankingGrid.ResumeLayout(False)
        Me.pnlRankingGrid.PerformLayout()
        CType(Me.DataGrid3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRankingGridMnu.ResumeLayout(False)
        Me.pnlRankingViewButtons.ResumeLayout(False)
        Me.pnlRankingGraph.ResumeLayout(False)
        CType(Me.pctRankingGraph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.pnlScoreView.ResumeLayout(False)
        Me.pnlScoreView.PerformLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.pnlScoreViewButtons.ResumeLayout(False)
        Me.pnlStatusBar.ResumeLayout(False)
        CType(Me.dvRanking, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dvMyScore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGroupList.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region


End Class
