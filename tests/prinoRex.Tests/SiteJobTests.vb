Imports System.IO

Public Class SiteJobTests

    Private Shared Function Login(ByVal id As String, ByVal password As String, Optional ByVal rivals As String() = Nothing, Optional ByVal answer As Action(Of Form) = Nothing) As frmMain
        Reset("", rivals)
        Dim f As frmMain = StartMain()
        If answer IsNot Nothing Then AnswerNextDialog(answer)
        f.txtPlayerID.Text = id
        f.txtPassword.Text = password
        f.btnLogin.PerformClick()
        Return f
    End Function

    Private Shared Sub SelectLevel(ByVal f As frmMain, ByVal group As Integer, ByVal level As Integer)
        f.TreeBmsGroupList.SelectedNode = f.TreeBmsGroupList.Nodes(group).Nodes(level)
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub LoginSavesCredentialsAndRefusalSavesNothing()
        Using site As New SiteFixture
            Dim f As frmMain = Login("alice", "pw")
            Assert.True(f.btnLogout.Enabled)
            Assert.True(f.btnUpdate.Enabled)
            Assert.False(f.btnLogin.Enabled)
            Assert.Equal("alice", Ini("PlayerID"))
            Assert.Equal("pw", Ini("Password"))

            Dim ownPage As String = prinoRex.My.MySettings.Default.ZalnedexIR & "?action=getbmsranking&limitone=2&limitrhs=1&bmsid=101"
            Assert.Contains("class=""copy""", Call_(f, "HttpGet", ownPage, Call_(f, "m_cc")))
            f.btnLogout.PerformClick()
            Assert.True(f.btnLogin.Enabled)
            Assert.False(f.btnUpdate.Enabled)
            Assert.DoesNotContain("class=""copy""", Call_(f, "HttpGet", ownPage, Call_(f, "m_cc")))
            f.Close()

            For Each wrong As String() In {New String() {"alice", "bad"}, New String() {"", ""}}
                Dim box As String = Nothing
                f = Login(wrong(0), wrong(1), Nothing, Sub(b) box = b.GetType().Name)
                Assert.Contains("MessageBox", box)
                Assert.False(f.btnLogout.Enabled)
                Assert.Null(Ini("Password"))
                f.Close()
            Next
        End Using
    End Sub

End Class
