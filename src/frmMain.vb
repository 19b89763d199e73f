' Partial definition of the application's main window: the constructor runs the designer's
' InitializeComponent and then creates the form's shared state, which includes the grid column
' specification, rival list, two independent filters, one cookie container and a Shift_JIS
' encoder. The rest is field and constant declarations: designer controls, relative data and
' configuration paths, server query strings, two Win32 window-lookup imports, and flags for login,
' plot dragging and numeric-keypad hook handling. Members declared elsewhere in the class read and
' update these fields, so their initial values come from the constructor.
Option Explicit On
Option Strict On

Imports System.Data
Imports System.Drawing
Imports System.Text
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナー生成コード "

    ''' <summary>
    ''' Fields are set only after InitializeComponent returns, so designer-created controls exist
    ''' before any of this state is attached to them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加してください。
        ' グリッドのカラム: カラム名, データ型, 初期値
        m_GridViewColumns = New Object(,) { _
            {"Order", GetType(String), ""}, {"Name", GetType(String), ""}, {"ID", GetType(Integer), 0}, _
            {"Clear", GetType(String), ""}, {"ClearNum", GetType(Integer), 0}, _
            {"Rank", GetType(String), ""}, {"RankNum", GetType(Integer), 0}, _
            {"PTS", GetType(Integer), 0}, {"JPTS", GetType(Integer), 0}, {"EXPTS", GetType(Integer), 0}, _
            {"Combo", GetType(Integer), 0}, {"JG", GetType(Integer), 0}, {"GR", GetType(Integer), 0}, _
            {"GO", GetType(Integer), 0}, {"BA", GetType(Integer), 0}, {"PO", GetType(Integer), 0}, _
            {"BP", GetType(Integer), 0}, {"O1", GetType(String), ""}, {"O2", GetType(String), ""}, _
            {"O3", GetType(String), ""}, {"O4", GetType(String), ""}, _
            {"Date", GetType(Date), DBNull.Value}, {"Comment", GetType(String), ""}}
        ' Untyped ArrayList: under Option Strict On each element must be explicitly cast back to
        ' its real type when read.
        m_VsRivalStatus = New ArrayList
        ' Separate FilterInfo instances, so filter settings for the score view and for the ranking
        ' view never affect each other.
        m_MyScoreFilter = New FilterInfo
        m_RankingFilter = New FilterInfo
        ' A single container created once, so cookies set at login travel with every later request
        ' that uses it.
        m_cc = New Net.CookieContainer
        ' キャッシュファイルと同じShift_JIS
        m_encoder = Encoding.GetEncoding(932)
        ' Starts at 1 so the plot is drawn unscaled until the scale is changed.
        m_PlotScale = 1
    End Sub

    'Form は、コンポーネント一覧に後処理を実行するために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer created no components, so the check avoids a
        ' null dereference; on the finalizer path (disposing False) managed objects are left
        ' alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always reached, whichever branch ran above, so the base Form releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ : 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents WebClient1 As System.Net.WebClient
    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents lblPlayerID As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents txtPlayerID As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnLogin As System.Windows.Forms.Button
    Friend WithEvents TreeBmsGroupList As System.Windows.Forms.TreeView
    Friend WithEvents btnLogout As System.Windows.Forms.Button
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGridView
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents DataGrid3 As System.Windows.Forms.DataGridView
    Friend WithEvents pnlLogin As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlRankingView As System.Windows.Forms.Panel
    Friend WithEvents pnlStatusBar As System.Windows.Forms.Panel
    Friend WithEvents pnlGroupList As System.Windows.Forms.Panel
    Friend WithEvents pnlRankingViewButtons As System.Windows.Forms.Panel
    Friend WithEvents pnlScoreView As System.Windows.Forms.Panel
    Friend WithEvents pnlScoreViewButtons As System.Windows.Forms.Panel
    Friend WithEvents splitMain_Ranking As System.Windows.Forms.Splitter
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnRankingViewUpdate As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkRankingView_Filter As System.Windows.Forms.CheckBox
    Friend WithEvents chkScoreView_Filter As System.Windows.Forms.CheckBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents borderTxt1 As System.Windows.Forms.Label
    Friend WithEvents chkRankingView As System.Windows.Forms.CheckBox
    Friend WithEvents lblStateInfo As System.Windows.Forms.Label
    Friend WithEvents chkRankingGraph As System.Windows.Forms.CheckBox
    Friend WithEvents splitRankingGraph As System.Windows.Forms.Splitter
    Friend WithEvents pnlRankingGraph As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents radioViewRivalGraph_EXPTS As System.Windows.Forms.RadioButton
    Friend WithEvents radioViewRivalGraph_Analyze As System.Windows.Forms.RadioButton
    Friend WithEvents pnlRankingGrid As System.Windows.Forms.Panel
    Friend WithEvents pnlRankingGridMnu As System.Windows.Forms.Panel
    Friend WithEvents radioViewRivalView1 As System.Windows.Forms.RadioButton
    Friend WithEvents radioViewRivalView2 As System.Windows.Forms.RadioButton
    Friend WithEvents btnScoreView_Filter_Custom As System.Windows.Forms.Button
    Friend WithEvents btnRankingView_Filter_Custom As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents radioViewMyView1 As System.Windows.Forms.RadioButton
    Friend WithEvents radioViewMyView2 As System.Windows.Forms.RadioButton
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents chkStatus As System.Windows.Forms.CheckBox
    Friend WithEvents splitMyScore As System.Windows.Forms.Splitter
    Friend WithEvents dvMyScore As DataView
    Friend WithEvents cmbRivalDiff As System.Windows.Forms.ComboBox
    Friend WithEvents btnRivalMng As System.Windows.Forms.Button
    Friend WithEvents radioViewRivalGraph_Plot As System.Windows.Forms.RadioButton
    Friend WithEvents pctRankingGraph As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents 表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRankingView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ID別トップランキングToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAlwaysRankingUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRankingAllUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 自己ランキングToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAlwaysMyRankingUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuListUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOJUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblRankingViewMusicName As System.Windows.Forms.Label
    Friend WithEvents radioViewRivalGraph_PTS As System.Windows.Forms.RadioButton
    Friend WithEvents pnlRival As System.Windows.Forms.Panel

#End Region

#Region "定数"
    'My Windows Title
    Protected Const MyWindowTitle As String = "zalnedexIR memo Personal Edition"
    '対象リスト定数
    Protected Const BmsGroupListFileName As String = "bms_data\\bms_group_list.dat"
    ''' <summary>
    ''' Visual Basic strings have no escape sequences, so each \\ here is two literal backslash
    ''' characters.
    ''' </summary>
    Protected Const GroupDirHead As String = "bms_data\\group_"
    Protected Const ListFileName As String = "group.dat"
    Protected Const NewListFileName As String = "BmsList.dat"
    'マイスコア保存フォルダ
    Protected Const MyScoreDir As String = "bms_data/my_score/"
    Protected Const RankingScoreDir As String = "bms_data/ranking_score/"
    'iniファイル
    Protected Const IniFileName As String = "\\config.ini"
    ''WebCrawler用定数
    Protected Const ZalnedexIRLogoutUrl As String = "?action=logoutplayer"
    ''' <summary>
    ''' Both ranking queries end in bmsid=, so the caller appends an id to form the query, which
    ''' begins with ? and is relative to some base address.
    ''' </summary>
    Protected Const MyRankingUrl As String = "?action=getbmsranking&limitone=2&limitrhs=1&bmsid="
    Protected Const RankingUrl As String = "?action=getbmsranking&bmsid="
    Protected Const ListMax As Integer = 512

    Protected m_GroupList As ArrayList

    Protected m_SelectedMyScore As BmsScore
    Protected m_SelectedRankingScore As BmsScore

    Protected m_MyScoreFilter As FilterInfo
    Protected m_RankingFilter As FilterInfo

#End Region

    'My Appクラス
    Protected m_hWnd_Nazobmplay As Long
    Protected m_zalnedexBMPath As String
    Protected Const ZalnedexBmExe As String = "nazobmplay.exe"
    Protected Const ZalnedexIrIdList As String = "nbmbmsid.cache"
    Protected Const ZalnedexBmsFileList As String = "nbmbmshdr.cache"

    Protected DataTable1 As DataTable
    Protected DataTable3 As DataTable
    ''' <summary>
    ''' First index selects the column; second index 0 is the name, 1 the type, 2 the default value.
    ''' </summary>
    Protected m_GridViewColumns(,) As Object
    ''' <summary>
    ''' Auto picks the ANSI or Unicode entry point for the platform. Passing Nothing for either
    ''' argument makes it match any class or title, and the result is a zero IntPtr when no window
    ''' matches.
    ''' </summary>
    Public Declare Auto Function FindWindow Lib "USER32.DLL" _
         Alias "FindWindow" _
        (ByVal lpClassName As String, _
         ByVal lpWindowName As String) _
        As IntPtr

    ''' <summary>
    ''' Bound to the ANSI entry point with a ByVal String buffer, which the call writes into. The
    ''' caller must pass a string already at least nMaxCount characters long. The return value is
    ''' the number of characters copied, or 0 on failure.
    ''' </summary>
    Private Declare Function GetWindowText Lib "user32" _
          Alias "GetWindowTextA" _
          (ByVal hWnd As Integer, _
           ByVal lpString As String, _
           ByVal nMaxCount As Integer) _
          As Integer

    Protected m_cc As Net.CookieContainer
    Protected m_IsLogin As Boolean
    ' 直前のNazoirToMemoryが読み込みに失敗したか(失敗した内容はキャッシュに保存しない)
    Protected m_NazoirFailed As Boolean
    Protected m_RankingViewVisible As Boolean

    Protected m_encoder As System.Text.Encoding
    Protected m_MyScoreStatus As MyScoreStatus


    ''' <summary>
    ''' Filled and read through casts, as no element type is enforced.
    ''' </summary>
    Protected m_VsRivalStatus As ArrayList 'VsRivalList

    Protected m_RivalSelectedIndex As Integer
    ''' <summary>
    ''' Plot drag state: the flag marks an active drag, the two points hold positions during it, and
    ''' the scale starts at 1.
    ''' </summary>
    Protected m_bPlotDrag As Boolean
    Protected m_pntPlotBase As Point
    Protected m_pntPlot As Point
    Protected m_PlotScale As Double


    ''' <summary>
    ''' Standard Win32 virtual-key codes for numeric keypad keys, from 0x60 (NumPad0) through 0x6F
    ''' (Divide).
    ''' </summary>
    Protected Const VK_NUMPAD0 As Integer = 96
    Protected Const VK_NUMPAD5 As Integer = 101
    Protected Const VK_NUMPAD6 As Integer = 102
    Protected Const VK_NUMPAD7 As Integer = 103
    Protected Const VK_NUMPAD8 As Integer = 104
    Protected Const VK_NUMPAD9 As Integer = 105
    Protected Const VK_NUMPAD_MULTIPLY As Integer = 106
    Protected Const VK_NUMPAD_ADD As Integer = 107
    Protected Const VK_NUMPAD_SEPARATOR As Integer = 108
    Protected Const VK_NUMPAD_SUBTRACT As Integer = 109
    Protected Const VK_NUMPAD_DECIMAL As Integer = 110
    Protected Const VK_NUMPAD_DIVIDE As Integer = 111

    ''' <summary>
    ''' Works together with m_HookKeysDown below, which tracks the VK_NUMPAD0 and VK_NUMPAD_DECIMAL
    ''' keys.
    ''' </summary>
    Protected m_HookMode As Boolean
    ' NumPad0とDecimalが押されたままか(フックモード切替用)
    Protected m_HookKeysDown As Boolean

End Class
