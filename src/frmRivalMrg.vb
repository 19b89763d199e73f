Public Class frmRivalMrg

    'ライバル一覧ファイル(frmMain.Load_RivalDataが読む)
    Protected Const RivalFileName As String = "Rival.xml"

    Public IsOK As Boolean

    Protected m_RivalData As DataSet

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        m_RivalData = New DataSet("DataSet_RivalMng")
        With m_RivalData.Tables.Add("tblRival")
            .Columns.Add("RivalID", GetType(String)).AllowDBNull = False
            .Columns.Add("Active", GetType(Boolean)).DefaultValue = True
        End With
        If IO.File.Exists(RivalFileName) Then
            m_RivalData.ReadXml(RivalFileName)
        End If
        Me.grdRival.DataSource = m_RivalData.Tables("tblRival")
        Me.grdRival.Columns("RivalID").ReadOnly = True
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim id As String = Me.txtRivalID.Text.Trim
        If id = "" Or m_RivalData.Tables("tblRival").Select("RivalID = '" & id.Replace("'", "''") & "'").Length > 0 Then
            Exit Sub
        End If
        m_RivalData.Tables("tblRival").Rows.Add(id, True)
        Me.txtRivalID.Text = ""
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Not Me.grdRival.CurrentRow Is Nothing Then
            CType(Me.grdRival.CurrentRow.DataBoundItem, DataRowView).Delete()
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.grdRival.EndEdit()
        Me.BindingContext(m_RivalData.Tables("tblRival")).EndCurrentEdit()
        m_RivalData.WriteXml(RivalFileName, XmlWriteMode.IgnoreSchema)
        IsOK = True
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
