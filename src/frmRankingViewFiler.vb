''' <summary>
''' Dialog that edits a shared FilterInfo for a ranking view. Initialize loads each filter's value
''' and comparison index into the controls, OK writes them back into the same object, and bResult
''' tells the caller which button closed it. Initialize must run before OK, since btnOK_Click writes
''' through m_FilterInfo.
''' </summary>
Public Class frmRankingViewFiler

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加してください。

    End Sub

    Public bResult As Boolean

    Protected m_FilterInfo As FilterInfo

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
        bResult = True

        ' Clear and Rank are read back from the combo text through ClearToNumber and RankToNumber,
        ' while Initialize sets them directly as list indexes.
        m_FilterInfo.Clear.SetItem(ClearToNumber(cmbClear.Text), cmb2Clear.SelectedIndex)
        m_FilterInfo.Rank.SetItem(RankToNumber(cmbRank.Text), cmb2Rank.SelectedIndex)

        ' The range check keeps CInt from overflowing; CInt rounds halves to even, so "2.5" stores
        ' 2.
        If IsNumeric(txtPTS.Text) AndAlso Math.Abs(CDbl(txtPTS.Text)) <= Integer.MaxValue Then
            m_FilterInfo.PTS.SetItem(CInt(txtPTS.Text), cmb2PTS.SelectedIndex)
        Else
            ' Non-numeric or empty text, or a number beyond Integer, is stored as -1.
            m_FilterInfo.PTS.SetItem(-1, cmb2PTS.SelectedIndex)
        End If

        If IsNumeric(txtBP.Text) AndAlso Math.Abs(CDbl(txtBP.Text)) <= Integer.MaxValue Then
            m_FilterInfo.BP.SetItem(CInt(txtBP.Text), cmb2BP.SelectedIndex)
        Else
            m_FilterInfo.BP.SetItem(-1, cmb2BP.SelectedIndex)
        End If


        If IsDate(txtDate.Text) Then
            m_FilterInfo.DateFilter.SetItem(CDate(txtDate.Text), cmb2Date.SelectedIndex)
        Else
            ' An unparseable date stores 0001/01/01, the earliest DateTime.
            m_FilterInfo.DateFilter.SetItem(CDate("0001/01/01"), cmb2Date.SelectedIndex)
        End If

    End Sub

    Public Sub Initialize(ByVal Filter As FilterInfo)

        m_FilterInfo = Filter


        ' val and comp are used directly as list indexes, so a value outside a list's range makes
        ' SelectedIndex throw.
        cmbClear.SelectedIndex = m_FilterInfo.Clear.val
        cmb2Clear.SelectedIndex = m_FilterInfo.Clear.comp

        cmbRank.SelectedIndex = m_FilterInfo.Rank.val
        cmb2Rank.SelectedIndex = m_FilterInfo.Rank.comp

        txtPTS.Text = m_FilterInfo.PTS.val.ToString
        cmb2PTS.SelectedIndex = m_FilterInfo.PTS.comp

        txtBP.Text = m_FilterInfo.BP.val.ToString
        cmb2BP.SelectedIndex = m_FilterInfo.BP.comp

        txtDate.Text = m_FilterInfo.DateFilter.val.ToString("yyyy/MM/dd")
        cmb2Date.SelectedIndex = m_FilterInfo.DateFilter.comp

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        bResult = False
    End Sub

    Private Sub frmRankingViewFiler_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
