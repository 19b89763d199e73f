Public Class RuleTests

    <Fact>
    Public Sub FilterStringsForEachComparison()
        Dim fi As New FilterInfo
        Assert.Equal("", fi.PTS.GetFilterString("PTS"))
        fi.PTS.SetItem(1500, 1)
        Assert.Equal("PTS = 1500", fi.PTS.GetFilterString("PTS"))
        fi.PTS.SetItem(1500, 2)
        Assert.Equal("PTS <> 1500", fi.PTS.GetFilterString("PTS"))
        fi.BP.SetItem(-1, 3)
        Assert.Equal("BP >= -1", fi.BP.GetFilterString("BP"))
        fi.Rank.SetItem(4, 4)
        Assert.Equal("RankNum <= 4", fi.Rank.GetFilterString("RankNum"))

        ' Dates compare by day, whatever the time of the row.
        Dim t As New DataTable
        t.Columns.Add("Date", GetType(Date))
        For Each d As Date In {#11/30/2026 11:00:00 PM#, #12/1/2026#, #12/1/2026 11:59:00 PM#, #12/2/2026#}
            t.Rows.Add(d)
        Next
        Dim count = Function(comp As Integer)
                        fi.DateFilter.SetItem(#12/1/2026 3:00:00 PM#, comp)
                        Return t.Select(fi.DateFilter.GetFilterString("Date")).Length
                    End Function
        Assert.Equal(2, count(1))
        Assert.Equal(2, count(2))
        Assert.Equal(3, count(3))
        Assert.Equal(3, count(4))
    End Sub

    <Fact>
    Public Sub MarksToNumbers()
        Assert.Equal({0, 1, 2, 3, 4, 5, 0, 0, 0}, Array.ConvertAll({"NoPlay", "×", "○", "★", "★★", "★★★", "", Nothing, "RivalAverage"}, AddressOf ClearToNumber))
        Assert.Equal({0, 1, 2, 3, 4, 5, 6, 0, 0, 0}, Array.ConvertAll({"E", "D", "C", "B", "A", "S", "SS", "AA", "", Nothing}, AddressOf RankToNumber))
    End Sub

    <Fact>
    Public Sub ScoreFileRoundTrips()
        Reset()
        Dim f As New frmMain
        Dim a As New BmsScore With {.Ranking = 1, .ClearMark = "★★", .PlayerID = "アリス", .PTS = 150000, .JPTS = 75000, .EXPTS = 1200, .Combo = 99, .Rank = "A", _
                                    .JG = 500, .GR = 200, .GO = 10, .BA = 3, .PO = 2, .BP = 5, .O1 = "1", .O2 = "", .O3 = "x", .O4 = "", _
                                    .LastPlay = #12/1/2026 1:02:03 PM#, .Scoreid = 4242, .Comment = "コメント"}
        Dim b As BmsScore = a
        b.Ranking = 2 : b.Scoreid = 0 : b.Comment = Nothing
        Call_(f, "Save_BmsScore", "bms_data/my_score/1.dat", New ArrayList From {a, b})
        Dim back As ArrayList = Call_(f, "Load_BmsScore", "bms_data/my_score/1.dat")
        Assert.Equal(2, back.Count)
        Assert.Equal(a, back(0))
        b.Comment = ""
        Assert.Equal(b, back(1))

        Dim list As New ArrayList From {New ListData With {.No = 101, .Name = "練習曲A"}, New ListData With {.No = 7, .Name = "x"}}
        Call_(f, "Save_ListData", "bms_data/my_score/list.dat", list)
        Assert.Equal(list, Call_(f, "Load_ListData", "bms_data/my_score/list.dat"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TotalNotesFromScore()
        Dim f As New frmMain
        Assert.Equal(833, Call_(f, "CalcTotalNotes", 150000, 500, 200, 100))
        f.Dispose()
    End Sub

End Class
