Public Class frmSetting

    '表示のたびに現在の設定を読み込む
    Private Sub frmSetting_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            Me.txtZalnedexIR.Text = My.Settings.ZalnedexIR
            Me.txt難易度表.Text = My.Settings.難易度表
            Me.txt高難易度表.Text = My.Settings.高難易度表
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        My.Settings.ZalnedexIR = Me.txtZalnedexIR.Text
        My.Settings.難易度表 = Me.txt難易度表.Text
        My.Settings.高難易度表 = Me.txt高難易度表.Text
        My.Settings.Save()
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
