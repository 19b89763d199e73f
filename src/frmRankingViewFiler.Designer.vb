Partial Class frmRankingViewFiler
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents cmb2Clear As System.Windows.Forms.ComboBox
    Friend WithEvents cmb2Rank As System.Windows.Forms.ComboBox
    Friend WithEvents txtPTS As System.Windows.Forms.TextBox
    Friend WithEvents cmb2PTS As System.Windows.Forms.ComboBox
    Friend WithEvents cmb2BP As System.Windows.Forms.ComboBox
    Friend WithEvents txtBP As System.Windows.Forms.TextBox
    Friend WithEvents cmbRank As System.Windows.Forms.ComboBox
    Friend WithEvents cmbClear As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDate As System.Windows.Forms.TextBox
    Friend WithEvents cmb2Date As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbClear = New System.Windows.Forms.ComboBox
        Me.cmb2Clear = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbRank = New System.Windows.Forms.ComboBox
        Me.cmb2Rank = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtPTS = New System.Windows.Forms.TextBox
        Me.cmb2PTS = New System.Windows.Forms.ComboBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtBP = New System.Windows.Forms.TextBox
        Me.cmb2BP = New System.Windows.Forms.ComboBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.cmb2Date = New System.Windows.Forms.ComboBox
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbClear)
        Me.GroupBox2.Controls.Add(Me.cmb2Clear)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(272, 40)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Clear"
        '
        'cmbClear
        '
        Me.cmbClear.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbClear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClear.Items.AddRange(New Object() {"NoPlay", "×", "○", "★", "★★", "★★★"})
        Me.cmbClear.Location = New System.Drawing.Point(3, 15)
        Me.cmbClear.Name = "cmbClear"
        Me.cmbClear.Size = New System.Drawing.Size(170, 20)
        Me.cmbClear.TabIndex = 2
        '
        'cmb2Clear
        '
        Me.cmb2Clear.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb2Clear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb2Clear.Items.AddRange(New Object() {"指定無し", "同じ", "除く", "以上", "以下"})
        Me.cmb2Clear.Location = New System.Drawing.Point(173, 15)
        Me.cmb2Clear.Name = "cmb2Clear"
        Me.cmb2Clear.Size = New System.Drawing.Size(96, 20)
        Me.cmb2Clear.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbRank)
        Me.GroupBox3.Controls.Add(Me.cmb2Rank)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 56)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(272, 40)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Rank"
        '
        'cmbRank
        '
        Me.cmbRank.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmbRank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRank.ItemHeight = 12
        Me.cmbRank.Items.AddRange(New Object() {"E", "D", "C", "B", "A", "S", "SS"})
        Me.cmbRank.Location = New System.Drawing.Point(3, 15)
        Me.cmbRank.Name = "cmbRank"
        Me.cmbRank.Size = New System.Drawing.Size(170, 20)
        Me.cmbRank.TabIndex = 2
        '
        'cmb2Rank
        '
        Me.cmb2Rank.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb2Rank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb2Rank.Items.AddRange(New Object() {"指定無し", "同じ", "除く", "以上", "以下"})
        Me.cmb2Rank.Location = New System.Drawing.Point(173, 15)
        Me.cmb2Rank.Name = "cmb2Rank"
        Me.cmb2Rank.Size = New System.Drawing.Size(96, 20)
        Me.cmb2Rank.TabIndex = 3
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtPTS)
        Me.GroupBox4.Controls.Add(Me.cmb2PTS)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 104)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(272, 40)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "PTS"
        '
        'txtPTS
        '
        Me.txtPTS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPTS.Location = New System.Drawing.Point(3, 15)
        Me.txtPTS.Name = "txtPTS"
        Me.txtPTS.Size = New System.Drawing.Size(170, 19)
        Me.txtPTS.TabIndex = 1
        '
        'cmb2PTS
        '
        Me.cmb2PTS.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb2PTS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb2PTS.Items.AddRange(New Object() {"指定無し", "同じ", "除く", "以上", "以下"})
        Me.cmb2PTS.Location = New System.Drawing.Point(173, 15)
        Me.cmb2PTS.Name = "cmb2PTS"
        Me.cmb2PTS.Size = New System.Drawing.Size(96, 20)
        Me.cmb2PTS.TabIndex = 4
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtBP)
        Me.GroupBox5.Controls.Add(Me.cmb2BP)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(272, 40)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "BP"
        '
        'txtBP
        '
        Me.txtBP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBP.Location = New System.Drawing.Point(3, 15)
        Me.txtBP.Name = "txtBP"
        Me.txtBP.Size = New System.Drawing.Size(170, 19)
        Me.txtBP.TabIndex = 5
        '
        'cmb2BP
        '
        Me.cmb2BP.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb2BP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb2BP.Items.AddRange(New Object() {"指定無し", "同じ", "除く", "以上", "以下"})
        Me.cmb2BP.Location = New System.Drawing.Point(173, 15)
        Me.cmb2BP.Name = "cmb2BP"
        Me.cmb2BP.Size = New System.Drawing.Size(96, 20)
        Me.cmb2BP.TabIndex = 6
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(288, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(288, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDate)
        Me.GroupBox1.Controls.Add(Me.cmb2Date)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 200)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 40)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Date"
        '
        'txtDate
        '
        Me.txtDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDate.Location = New System.Drawing.Point(3, 15)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(170, 19)
        Me.txtDate.TabIndex = 5
        '
        'cmb2Date
        '
        Me.cmb2Date.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb2Date.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb2Date.Items.AddRange(New Object() {"指定無し", "同じ", "除く", "以後", "以前"})
        Me.cmb2Date.Location = New System.Drawing.Point(173, 15)
        Me.cmb2Date.Name = "cmb2Date"
        Me.cmb2Date.Size = New System.Drawing.Size(96, 20)
        Me.cmb2Date.TabIndex = 6
        '
        'frmRankingViewFiler
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(378, 248)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRankingViewFiler"
        Me.ShowInTaskbar = False
        Me.Text = "表示条件を指定してください"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
