<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetting
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblZalnedexIR = New System.Windows.Forms.Label
        Me.txtZalnedexIR = New System.Windows.Forms.TextBox
        Me.lbl難易度表 = New System.Windows.Forms.Label
        Me.txt難易度表 = New System.Windows.Forms.TextBox
        Me.lbl高難易度表 = New System.Windows.Forms.Label
        Me.txt高難易度表 = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblZalnedexIR
        '
        Me.lblZalnedexIR.Location = New System.Drawing.Point(8, 12)
        Me.lblZalnedexIR.Name = "lblZalnedexIR"
        Me.lblZalnedexIR.Size = New System.Drawing.Size(80, 16)
        Me.lblZalnedexIR.Text = "zalnedexIR"
        '
        'txtZalnedexIR
        '
        Me.txtZalnedexIR.Location = New System.Drawing.Point(92, 8)
        Me.txtZalnedexIR.Name = "txtZalnedexIR"
        Me.txtZalnedexIR.Size = New System.Drawing.Size(320, 19)
        Me.txtZalnedexIR.TabIndex = 0
        '
        'lbl難易度表
        '
        Me.lbl難易度表.Location = New System.Drawing.Point(8, 40)
        Me.lbl難易度表.Name = "lbl難易度表"
        Me.lbl難易度表.Size = New System.Drawing.Size(80, 16)
        Me.lbl難易度表.Text = "難易度表"
        '
        'txt難易度表
        '
        Me.txt難易度表.Location = New System.Drawing.Point(92, 36)
        Me.txt難易度表.Name = "txt難易度表"
        Me.txt難易度表.Size = New System.Drawing.Size(320, 19)
        Me.txt難易度表.TabIndex = 1
        '
        'lbl高難易度表
        '
        Me.lbl高難易度表.Location = New System.Drawing.Point(8, 68)
        Me.lbl高難易度表.Name = "lbl高難易度表"
        Me.lbl高難易度表.Size = New System.Drawing.Size(80, 16)
        Me.lbl高難易度表.Text = "高難易度表"
        '
        'txt高難易度表
        '
        Me.txt高難易度表.Location = New System.Drawing.Point(92, 64)
        Me.txt高難易度表.Name = "txt高難易度表"
        Me.txt高難易度表.Size = New System.Drawing.Size(320, 19)
        Me.txt高難易度表.TabIndex = 2
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(256, 96)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(337, 96)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'frmSetting
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(420, 128)
        Me.Controls.Add(Me.lblZalnedexIR)
        Me.Controls.Add(Me.txtZalnedexIR)
        Me.Controls.Add(Me.lbl難易度表)
        Me.Controls.Add(Me.txt難易度表)
        Me.Controls.Add(Me.lbl高難易度表)
        Me.Controls.Add(Me.txt高難易度表)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetting"
        Me.ShowInTaskbar = False
        Me.Text = "設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblZalnedexIR As System.Windows.Forms.Label
    Friend WithEvents txtZalnedexIR As System.Windows.Forms.TextBox
    Friend WithEvents lbl難易度表 As System.Windows.Forms.Label
    Friend WithEvents txt難易度表 As System.Windows.Forms.TextBox
    Friend WithEvents lbl高難易度表 As System.Windows.Forms.Label
    Friend WithEvents txt高難易度表 As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
