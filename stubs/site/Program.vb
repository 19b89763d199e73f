' Stand-in for the BMS-song ranking site (My.Settings.ZalnedexIR) and its two difficulty-table
' pages (My.Settings.難易度表, 高難易度表), on loopback. It keeps players, songs and scores in a
' tab-separated data file (site.dat) and builds every page from that data, in Shift_JIS (form
' posts are URL-decoded as Shift_JIS too):
'   POST action=loginplayer / GET ?action=logoutplayer      session cookie
'   GET ?action=getbmsranking&bmsid=N                        every player's best score of N
'   GET ?action=getbmsranking&limitone=2&limitrhs=1&bmsid=N  the session player's scores of N
'   POST action=delete / action=editcomment                  the session player's own score
'   GET /table.html, /table2.html                            the song lists of table 1 and 2
' Start: mono site.exe PORT [DATAFILE]

Public Class SiteServer
    Private ReadOnly Sjis As Encoding = Encoding.GetEncoding(932)
    Private ReadOnly DataFile As String
    Private ReadOnly Listener As New HttpListener
    Private ReadOnly Players As New List(Of String())
    Private ReadOnly Songs As New List(Of String())
    Private ReadOnly Scores As New List(Of String())
    Private ReadOnly Sessions As New Dictionary(Of String, String)

    ' Columns of a score line
    Private Const S_ID As Integer = 1, S_PLAYER As Integer = 2, S_SONG As Integer = 3, S_PTS As Integer = 6, S_STARS As Integer = 18, S_COMMENT As Integer = 20

    Public Sub New(ByVal Port As Integer, ByVal DataFile As String)
        Me.DataFile = DataFile
        For Each line As String In File.ReadAllLines(DataFile, Encoding.UTF8)
            If line.StartsWith("#") OrElse line.Trim = "" Then Continue For
            Dim f() As String = line.Split(ControlChars.Tab)
            Select Case f(0)
                Case "player" : Players.Add(f)
                Case "song" : Songs.Add(f)
                Case "score"
                    ReDim Preserve f(S_COMMENT)
                    Scores.Add(f)
            End Select
        Next
        Listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        Listener.Start()
        Dim t As New Threading.Thread(AddressOf Serve)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Sub [Stop]()
        Listener.Close()
    End Sub

    Private Sub Serve()
        Do
            Dim ctx As HttpListenerContext
            Try
                ctx = Listener.GetContext()
            Catch ex As Exception
                Exit Do
            End Try
            Try
                Dim body As String = Answer(ctx)
                Dim bytes() As Byte = Sjis.GetBytes(body)
                ctx.Response.ContentType = "text/html; charset=Shift_JIS"
                ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            Catch ex As Exception
                Console.Error.WriteLine(ex)
                ctx.Response.StatusCode = 500
            End Try
            ctx.Response.Close()
        Loop
    End Sub

    Private Function Answer(ByVal ctx As HttpListenerContext) As String
        Dim req As HttpListenerRequest = ctx.Request
        If req.Url.AbsolutePath = "/table.html" Then Return TablePage("1")
        If req.Url.AbsolutePath = "/table2.html" Then Return TablePage("2")

        Dim q As New Dictionary(Of String, String)
        For Each k As String In req.QueryString.AllKeys
            If k IsNot Nothing Then q(k) = req.QueryString(k)
        Next
        If req.HttpMethod = "POST" Then
            For Each pair As String In New StreamReader(req.InputStream, Encoding.ASCII).ReadToEnd().Split("&"c)
                Dim kv() As String = pair.Split(New Char() {"="c}, 2)
                If kv.Length = 2 Then q(Web.HttpUtility.UrlDecode(kv(0), Sjis)) = Web.HttpUtility.UrlDecode(kv(1), Sjis)
            Next
        End If
        Dim player As String = Nothing
        Dim sid As Cookie = req.Cookies("sid")
        If sid IsNot Nothing AndAlso Sessions.ContainsKey(sid.Value) Then player = Sessions(sid.Value)

        Select Case Arg(q, "action")
            Case "loginplayer"
                player = Nothing
                For Each p As String() In Players
                    If p(1) = Arg(q, "playername") AndAlso p(2) = Arg(q, "password") AndAlso p(1) <> "" Then player = p(1)
                Next
                If player IsNot Nothing Then
                    Dim id As String = Guid.NewGuid.ToString("N")
                    Sessions(id) = player
                    ctx.Response.SetCookie(New Cookie("sid", id, "/"))
                End If
            Case "logoutplayer"
                If sid IsNot Nothing Then Sessions.Remove(sid.Value)
                player = Nothing
            Case "getbmsranking"
                Return Page(player, RankingRows(Arg(q, "bmsid"), If(q.ContainsKey("limitone"), If(player, ""), Nothing)))
            Case "delete", "editcomment"
                Dim s As String() = Scores.Find(Function(x) x(S_ID) = Arg(q, "scoreid") AndAlso x(S_PLAYER) = player)
                If s IsNot Nothing Then
                    If Arg(q, "action") = "delete" Then
                        If Arg(q, "confirm") = "1" Then Scores.Remove(s)
                    Else
                        s(S_COMMENT) = Arg(q, "comment")
                    End If
                    Save()
                End If
        End Select
        Return Page(player, "")
    End Function

    Private Shared Function Arg(ByVal q As Dictionary(Of String, String), ByVal key As String) As String
        Return If(q.ContainsKey(key), q(key), "")
    End Function

    Private Shared Function Page(ByVal player As String, ByVal content As String) As String
        Dim sb As New StringBuilder("<html><head><title>ranking</title></head><body>" & vbLf)
        If player IsNot Nothing Then
            sb.Append("  <div class=""copy""><a href=""/player/" & player & """>" & player & "</a> logged in</div>" & vbLf)
        End If
        Return sb.Append(content).Append("</body></html>" & vbLf).ToString
    End Function

    ''' <summary>
    ''' Table rows of song N, highest PTS first: every player's best score, or, with an own player,
    ''' all of that player's scores with their score ids.
    ''' </summary>
    Private Function RankingRows(ByVal bmsid As String, ByVal own As String) As String
        Dim rows As New List(Of String())
        For Each s As String() In Scores
            If s(S_SONG) <> bmsid Then Continue For
            If own IsNot Nothing Then
                If s(S_PLAYER) = own Then rows.Add(s)
            Else
                Dim best As String() = rows.Find(Function(x) x(S_PLAYER) = s(S_PLAYER))
                If best Is Nothing Then
                    rows.Add(s)
                ElseIf CInt(s(S_PTS)) > CInt(best(S_PTS)) Then
                    rows(rows.IndexOf(best)) = s
                End If
            End If
        Next
        rows.Sort(Function(a, b) CInt(b(S_PTS)).CompareTo(CInt(a(S_PTS))))

        Dim sb As New StringBuilder("<table>" & vbLf)
        Dim n As Integer = 0
        For Each s As String() In rows
            n += 1
            Dim link As String = "<a href=""?action=commentform&scoreid=" & s(S_ID) & """ target=""_blank"">#</a>"
            Dim td As New List(Of String)
            td.Add("<th rowspan=2 class=""mark"">" & If(own IsNot Nothing, link, "") & "</th>")
            td.Add("<td class=""no"">" & n & "</td>")
            td.Add("<td class=""clear"">" & s(4) & "</td>")
            td.Add("<td class=""player""><a href=""/player/" & s(S_PLAYER) & """>" & s(S_PLAYER) & "</a></td>")
            td.Add("<td>-</td>")
            td.Add("<td class=""pts"">" & s(6) & "</td>")
            td.Add("<td>" & s(7) & "</td>")
            td.Add("<td>-</td>")
            td.Add("<td>-</td>")
            td.Add("<td>" & s(8) & "</td>")
            td.Add("<td><a href=""?action=rank"">" & s(5) & "</a></td>")
            For c As Integer = 9 To 17
                td.Add("<td>" & s(c) & "</td>")
            Next
            td.Add("<td>-</td>")
            td.Add("</tr><tr>")
            Dim stars As Integer = CInt(s(S_STARS))
            td.Add("<td>" & If(stars > 0, "<span class=""S" & stars & """>" & New String("★"c, stars) & "</span>", "") & "</td>")
            Dim comment As String = s(S_COMMENT).Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;")
            If own IsNot Nothing Then
                td.Add("<td>[<a href=""?action=commentform&scoreid=" & s(S_ID) & """>EDIT</a>] " & comment & "</td>")
            Else
                td.Add("<td>" & comment & "</td>")
            End If
            td.Add("<td>" & s(19) & "</td></tr>")
            sb.Append("<tr>" & vbLf).Append(String.Join(vbLf, td)).Append(vbLf)
        Next
        Return sb.Append("</table>" & vbLf).ToString
    End Function

    ''' <summary>
    ''' A table page: a script block whose songs are five lines each (level, name, bmsid, date,
    ''' author). Table 1 gives the id as a ranking link, table 2 as a plain quoted number.
    ''' </summary>
    Private Function TablePage(ByVal table As String) As String
        Dim sb As New StringBuilder("<html><head><script type=""text/javascript"">" & vbLf & "var mname = [" & vbLf & "//曲のデータ" & vbLf)
        Dim n As Integer = 0
        For Each s As String() In Songs
            If s(1) <> table Then Continue For
            n += 1
            sb.Append("[" & n & ",""" & s(3) & """" & vbLf)
            sb.Append(",""" & s(4).Replace("""", "\""") & """" & vbLf)
            If table = "1" Then
                sb.Append(",""http://127.0.0.1/?action=getbmsranking&bmsid=" & s(2) & """" & vbLf)
            Else
                sb.Append(",""" & s(2) & """," & vbLf)
            End If
            sb.Append(",""" & s(5) & """" & vbLf)
            sb.Append(",""" & s(6) & """]," & vbLf)
        Next
        Return sb.Append("];" & vbLf & "</script></head><body></body></html>" & vbLf).ToString
    End Function

    Private Sub Save()
        Dim lines As New List(Of String)
        For Each l As List(Of String()) In New List(Of String())() {Players, Songs, Scores}
            For Each f As String() In l
                lines.Add(String.Join(ControlChars.Tab, f))
            Next
        Next
        File.WriteAllLines(DataFile, lines, New UTF8Encoding(False))
    End Sub
End Class

Module Program
    Sub Main(ByVal args() As String)
        Dim dataFile As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "site.dat"))
        Dim site As New SiteServer(CInt(args(0)), dataFile)
        Console.WriteLine("site stand-in on http://127.0.0.1:" & args(0) & "/ with " & dataFile)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
