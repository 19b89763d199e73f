<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts frmMain as the program does, in the test's output folder, which holds bms_data and
''' config.ini. Each test lays down its own config.ini, Rival.xml and cache files first.
''' </summary>
Module TestHelper
    Public ReadOnly AppDir As String = frmMain.GetAppPath()
    Public ReadOnly Sjis As Encoding = Encoding.GetEncoding(932)

    Public Sub Reset(Optional ByVal ini As String = "", Optional ByVal rivals As String() = Nothing)
        For Each tm As Timer In Timers
            tm.Stop()
        Next
        Directory.SetCurrentDirectory(AppDir)
        File.WriteAllText(Path.Combine(AppDir, "config.ini"), "[zalnedexIRmemo PE]" & vbLf & ini)
        For Each d As String In New String() {"bms_data/my_score", "bms_data/ranking_score"}
            If Directory.Exists(d) Then Directory.Delete(d, True)
            Directory.CreateDirectory(d)
        Next
        If File.Exists("Rival.xml") Then File.Delete("Rival.xml")
        If rivals IsNot Nothing Then
            Dim xml As New StringBuilder("<DataSet_RivalMng>" & vbLf)
            For Each r As String In rivals
                Dim p() As String = r.Split(":"c)
                xml.Append("<tblRival><RivalID>" & p(0) & "</RivalID><Active>" & p(1) & "</Active></tblRival>" & vbLf)
            Next
            File.WriteAllText("Rival.xml", xml.ToString & "</DataSet_RivalMng>")
        End If
    End Sub

    Public Function StartMain() As frmMain
        Dim f As New frmMain
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Public Function Ini(ByVal key As String) As String
        For Each line As String In File.ReadAllLines(Path.Combine(AppDir, "config.ini"))
            If line.StartsWith(key & "=") Then Return line.Substring(key.Length + 1)
        Next
        Return Nothing
    End Function

    ''' <summary>A private member of the form (method, field or property).</summary>
    Public Function Call_(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim m As MethodInfo = target.GetType().GetMethod(name, flags)
        If m IsNot Nothing Then Return m.Invoke(target, args)
        Dim fi As FieldInfo = target.GetType().GetField(name, flags)
        If args.Length = 1 Then fi.SetValue(target, args(0)) : Return Nothing
        Return fi.GetValue(target)
    End Function

    ''' <summary>A score cache line as Save_BmsScore writes it.</summary>
    Public Function ScoreLine(ByVal rank As Integer, ByVal clear As String, ByVal player As String, ByVal pts As Integer, ByVal rk As String, ByVal jg As Integer, ByVal gr As Integer, ByVal bp As Integer, ByVal day As Date, Optional ByVal scoreid As Long = 0, Optional ByVal comment As String = "") As String
        Return String.Join(",", New String() {rank, clear, player, pts, pts \ 2, jg * 2 + gr, 100, rk, jg, gr, 10, bp - 2, 2, bp, "", "", "", "", CStr(day), scoreid, comment})
    End Function

    Public Sub WriteCache(ByVal folder As String, ByVal id As Integer, ByVal ParamArray lines() As String)
        File.WriteAllText("bms_data/" & folder & "/" & id & ".dat", String.Join(vbCrLf, lines) & vbCrLf, Sjis)
    End Sub

    Private ReadOnly Timers As New List(Of Timer)

    ''' <summary>Answers the next modal box of type T, then closes it if it is still open.</summary>
    Public Sub AnswerNextDialog(Of T As Form)(ByVal answer As Action(Of T))
        Dim tm As New Timer With {.Interval = 50}
        Timers.Add(tm)
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If f.Modal AndAlso f.Visible AndAlso TypeOf f Is T Then
                                        tm.Stop()
                                        Try
                                            answer(CType(f, T))
                                        Finally
                                            If f.Visible AndAlso f.DialogResult = DialogResult.None Then f.Close()
                                        End Try
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub
End Module

Module Scores
    ''' <summary>
    ''' alice's own scores of songs 101 and 102 (level ★1 of the first group) and the ID ranking of
    ''' song 101, as cache files; then the form is started logged out with PlayerID alice.
    ''' </summary>
    Public Function StartWithScores(Optional ByVal ini As String = "", Optional ByVal rivals As String() = Nothing) As frmMain
        Reset("PlayerID=alice" & vbLf & ini, rivals)
        WriteCache("my_score", 101, ScoreLine(1, "○", "alice", 150000, "A", 500, 200, 12, #12/1/2026#, 11, "first"))
        WriteCache("my_score", 102, ScoreLine(1, "★", "alice", 180000, "S", 700, 100, 3, #12/2/2026#, 12, ""))
        WriteCache("ranking_score", 101, _
                   ScoreLine(1, "★", "bob", 160000, "AA", 600, 150, 8, #11/30/2026#), _
                   ScoreLine(2, "○", "alice", 150000, "A", 500, 200, 12, #12/1/2026#), _
                   ScoreLine(3, "×", "carol", 140000, "B", 450, 220, 30, #11/29/2026#))
        Dim f As frmMain = StartMain()
        f.TreeBmsGroupList.SelectedNode = f.TreeBmsGroupList.Nodes(0).Nodes(1)
        f.DataGrid1.CurrentCell = f.DataGrid1(3, 0)
        Application.DoEvents()
        Return f
    End Function

    Public Function Column(ByVal grid As DataGridView, ByVal name As String) As List(Of String)
        Dim values As New List(Of String)
        For Each r As DataGridViewRow In grid.Rows
            values.Add(CStr(r.Cells(name).FormattedValue))
        Next
        Return values
    End Function
End Module

''' <summary>
''' The site stand-in on a free loopback port, with a copy of its data file, and the settings
''' pointed at it.
''' </summary>
Public Class SiteFixture
    Implements IDisposable
    Public ReadOnly Server As site.SiteServer
    Public ReadOnly DataFile As String = Path.GetTempFileName()

    Public Sub New(Optional ByVal extraData As String = "")
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        File.Copy(Path.Combine(AppDir, "site.dat"), DataFile, True)
        File.AppendAllText(DataFile, extraData)
        Server = New site.SiteServer(port, DataFile)
        Dim settings As prinoRex.My.MySettings = prinoRex.My.MySettings.Default
        settings.ZalnedexIR = "http://127.0.0.1:" & port & "/"
        settings.難易度表 = settings.ZalnedexIR & "table.html"
        settings.高難易度表 = settings.ZalnedexIR & "table2.html"
    End Sub

    Public Function Data() As String
        Return File.ReadAllText(DataFile)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Stop()
        File.Delete(DataFile)
    End Sub
End Class
