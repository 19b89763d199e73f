' Paints the ranking graph picture box in one of two modes chosen by radio buttons: a bar view
' (EXPTS, PTS or a judgement breakdown called Analyze) that compares the selected ranking row of
' DataGrid3 with the selected own-score row of DataGrid1, or a scrollable scatter plot of every
' row in dvRanking. The paint handler first fills a gradient background, then returns early unless
' both grids have a current row. In bar mode it copies the selected rows into the shared fields
' m_SelectedRankingScore and m_SelectedMyScore and gets a note total through CalcTotalNotes. It
' sizes bars and labels as fractions of the control height, so the drawing resizes with the box.
' In plot mode it sizes a larger virtual canvas from m_PlotScale, clamps the shared scroll point
' m_pntPlot, and offsets every line, label and point by it.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "ランキンググラフ"
    ''' <summary>
    ''' Runs on every repaint of pctRankingGraph. Nearly every position and size below is a fraction
    ''' of the control's height, so at Height 360 one Height/90 unit is 4 pixels. Assigning these
    ''' Double results to Integer variables rounds to the nearest whole number, and an exact half
    ''' goes to the even neighbour, so 97.5 becomes 98.
    ''' </summary>
    Private Sub pctRankingGraph_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctRankingGraph.Paint
        Dim x, y As Integer
        Dim rectRangkingGraph As Rectangle
        Dim lingradModoGraph As System.Drawing.Drawing2D.LinearGradientBrush

        ' rectRangkingGraph is never given a location, so it keeps X = 0 and Y = 0 and takes only
        ' Width and Height from the control. Because Y is 0, every "(Height - Y)" expression below
        ' equals the full height.
        pctRankingGraph.RectangleToClient(rectRangkingGraph)
        rectRangkingGraph.Width = pctRankingGraph.Width
        rectRangkingGraph.Height = pctRankingGraph.Height

        ' The diagonal gradient covers the whole control and is painted before the early exit
        ' below, so the background appears even when nothing is selected. The brush is disposed
        ' right after the single fill.
        lingradModoGraph = New System.Drawing.Drawing2D.LinearGradientBrush( _
                                    rectRangkingGraph, _
                                    Color.AliceBlue, _
                                    Color.LightSkyBlue, _
                                    System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal)
        e.Graphics.FillRectangle(lingradModoGraph, rectRangkingGraph)
        lingradModoGraph.Dispose()

        '個別ランキング情報が選択されていない場合はグラフとか表示できない
        If DataGrid1.CurrentRow Is Nothing Or DataGrid3.CurrentRow Is Nothing Then Exit Sub

        ' Bar mode: every option except the plot radio button lands here. The three sub-modes
        ' share one pen, brush and font and differ in their scale lines, labels and bar maths.
        If radioViewRivalGraph_Plot.Checked = False Then
            Dim penMarkLine As New Pen(Color.Black)
            Dim brushMark As New SolidBrush(Color.Black)
            ' The font height scales with the box: Height 360 gives 11-pixel text and Height 720
            ' gives 22-pixel text.
            Dim fontMark As New Font("MS Gothic", rectRangkingGraph.Height * (11 / 360), FontStyle.Regular, GraphicsUnit.Pixel)

            If radioViewRivalGraph_EXPTS.Checked Then
                '目盛り線
                x = rectRangkingGraph.X + rectRangkingGraph.Height * (8 / 45)
                For i As Integer = 1 To 10
                    y = rectRangkingGraph.Y + (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * i
                    e.Graphics.DrawLine(penMarkLine, _
                                x, y, x + CInt(rectRangkingGraph.Height * (14 / 45)), y)
                Next

                '目盛り値
                x = rectRangkingGraph.Height * (1 / 45)
                e.Graphics.DrawString("MAX", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 1 - 4)
                e.Graphics.DrawString("AAA", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 2 - 4)
                e.Graphics.DrawString(" AA", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 3 - 4)
                e.Graphics.DrawString("  A", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 4 - 4)
                e.Graphics.DrawString("  B", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 5 - 4)
                e.Graphics.DrawString("  C", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 6 - 4)
                e.Graphics.DrawString("  D", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 7 - 4)
                e.Graphics.DrawString("  E", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 8 - 4)
                e.Graphics.DrawString("  F", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 9 - 4)
            ElseIf radioViewRivalGraph_PTS.Checked Then
                '目盛り線
                x = rectRangkingGraph.X + rectRangkingGraph.Height * (4 / 30)
                ' Eleven lines at Height/12 intervals for the fixed 0 to 200000 PTS scale. At
                ' Height 360 they fall at y = 30, 60, ... 330, one line per 20000 points.
                For i As Integer = 1 To 11
                    y = rectRangkingGraph.Y + (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * i
                    e.Graphics.DrawLine(penMarkLine, _
                                x, y, x + CInt(rectRangkingGraph.Height * (14 / 45)), y)
                Next

                '目盛り値
                x = rectRangkingGraph.Height * (1 / 45)
                e.Graphics.DrawString("200000", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * 1 - 4)
                e.Graphics.DrawString("180000", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * 2 - 4)
                e.Graphics.DrawString("160000", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * 3 - 4)
                e.Graphics.DrawString("140000", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * 4 - 4)
                e.Graphics.DrawString("120000", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * 5 - 4)
                e.Graphics.DrawString("100000", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * 6 - 4)
                e.Graphics.DrawString(" 80000", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * 7 - 4)
                e.Graphics.DrawString(" 60000", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * 8 - 4)
                e.Graphics.DrawString(" 40000", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * 9 - 4)
                e.Graphics.DrawString(" 20000", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * 10 - 4)
                e.Graphics.DrawString("     0", fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * 11 - 4)
            ElseIf radioViewRivalGraph_Analyze.Checked Then
                ' Analyze scale: the same eleven Height/12 lines as the PTS view, each labelled
                ' with a percentage of the note total.
                x = rectRangkingGraph.X + rectRangkingGraph.Height * (8 / 90)
                For i As Integer = 1 To 11
                    y = rectRangkingGraph.Y + (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * i

                    e.Graphics.DrawLine(penMarkLine, _
                                x, y, x + CInt(rectRangkingGraph.Height * (14 / 45)), y)

                    e.Graphics.DrawString(String.Format("{0,4:0%}", (10 - (i - 1)) / 10), fontMark, brushMark, 4, y - 4)
                Next
            End If

            ' The selected rival row's counts are cached in m_SelectedRankingScore. When dvRanking
            ' is empty, the field keeps whatever it held before. Each cell goes through CInt, so
            ' the grid must expose these nine named columns.
            If dvRanking.Count > 0 Then
                'ランキングデータの各点の値を保持しておく
                m_SelectedRankingScore.PTS = CInt(DataGrid3.CurrentRow.Cells("PTS").Value)
                m_SelectedRankingScore.JPTS = CInt(DataGrid3.CurrentRow.Cells("JPTS").Value)
                m_SelectedRankingScore.EXPTS = CInt(DataGrid3.CurrentRow.Cells("EXPTS").Value)
                m_SelectedRankingScore.JG = CInt(DataGrid3.CurrentRow.Cells("JG").Value)
                m_SelectedRankingScore.GR = CInt(DataGrid3.CurrentRow.Cells("GR").Value)
                m_SelectedRankingScore.GO = CInt(DataGrid3.CurrentRow.Cells("GO").Value)
                m_SelectedRankingScore.BA = CInt(DataGrid3.CurrentRow.Cells("BA").Value)
                m_SelectedRankingScore.PO = CInt(DataGrid3.CurrentRow.Cells("PO").Value)
                m_SelectedRankingScore.BP = CInt(DataGrid3.CurrentRow.Cells("BP").Value)
            End If
            ' Same copy for the player's own selected row from DataGrid1. Only these nine fields
            ' are refreshed here, so m_SelectedMyScore.ClearMark, read below, keeps the value it
            ' was given elsewhere.
            If dvMyScore.Count > 0 Then
                'ランキングデータの各点の値を保持しておく
                m_SelectedMyScore.PTS = CInt(DataGrid1.CurrentRow.Cells("PTS").Value)
                m_SelectedMyScore.JPTS = CInt(DataGrid1.CurrentRow.Cells("JPTS").Value)
                m_SelectedMyScore.EXPTS = CInt(DataGrid1.CurrentRow.Cells("EXPTS").Value)
                m_SelectedMyScore.JG = CInt(DataGrid1.CurrentRow.Cells("JG").Value)
                m_SelectedMyScore.GR = CInt(DataGrid1.CurrentRow.Cells("GR").Value)
                m_SelectedMyScore.GO = CInt(DataGrid1.CurrentRow.Cells("GO").Value)
                m_SelectedMyScore.BA = CInt(DataGrid1.CurrentRow.Cells("BA").Value)
                m_SelectedMyScore.PO = CInt(DataGrid1.CurrentRow.Cells("PO").Value)
                m_SelectedMyScore.BP = CInt(DataGrid1.CurrentRow.Cells("BP").Value)
            End If

            ' Bars are drawn only when there is ranking data, chkRankingGraph is checked and both
            ' grids have a real current row. VB's And evaluates every operand, which works here
            ' because the early exit above already guarantees both CurrentRow values are set.
            If dvRanking.Count > 0 And _
                chkRankingGraph.Checked And _
                DataGrid3.CurrentRow.Index >= 0 And _
                DataGrid1.CurrentRow.Index >= 0 Then
                ' ts is the note total used as the 100 percent mark. ms first holds the player's
                ' note total and is later reused as the y of the bottom scale line. mi is the
                ' pixel span between the top and bottom lines, and gh is the top edge of a bar.
                Dim ts As Integer
                Dim ms As Integer
                Dim mi As Integer
                Dim gh As Integer
                Dim steps, step_notes As Integer
                Dim rivalColor1, rivalColor2, rivalColor3 As Brush
                Dim rivalColor4 As Brush
                Dim myColor5, myColor6 As Brush

                ' The note total comes from the rival row by default.
                ts = CalcTotalNotes(m_SelectedRankingScore.PTS, _
                                    m_SelectedRankingScore.JG, _
                                    m_SelectedRankingScore.GR, _
                                    m_SelectedRankingScore.GO)
                ' When the player's ClearMark is non-zero, the smaller of the two note totals
                ' wins: a rival total of 1000 and a player total of 980 give ts = 980.
                If m_SelectedMyScore.ClearMark <> 0 Then
                    '解析グラフは自身がクリアしている時のみTs表示
                    ms = CalcTotalNotes(m_SelectedMyScore.PTS, _
                                        m_SelectedMyScore.JG, _
                                        m_SelectedMyScore.GR, _
                                        m_SelectedMyScore.GO)
                    If ts > ms Then
                        ts = ms
                    End If
                End If
                ' The EXPTS scale tops out at twice the note total, so ts = 1000 gives a maximum
                ' of 2000.
                step_notes = ts * 2
                ' The Total caption and its value, right-aligned to six characters, sit Height/30
                ' above the bottom edge at fixed x offsets of 8 and 32 pixels.
                e.Graphics.DrawString("Total", fontMark, brushMark, 8, rectRangkingGraph.Bottom - rectRangkingGraph.Height * (1 / 30))
                e.Graphics.DrawString(String.Format("{0,6:0}", ts), fontMark, brushMark, 32, rectRangkingGraph.Bottom - rectRangkingGraph.Height * (1 / 30))


                If radioViewRivalGraph_EXPTS.Checked Then
                    steps = rectRangkingGraph.Y + (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 1
                    ms = rectRangkingGraph.Y + (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 10
                    mi = ms - steps

                    '目盛り値
                    x = rectRangkingGraph.Height * (4 / 45)
                    e.Graphics.DrawString(String.Format("{0,5:0}", step_notes), fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 1 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", Math.Ceiling(step_notes * 8 / 9)), fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 2 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", Math.Ceiling(step_notes * 7 / 9)), fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 3 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", Math.Ceiling(step_notes * 6 / 9)), fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 4 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", Math.Ceiling(step_notes * 5 / 9)), fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 5 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", Math.Ceiling(step_notes * 4 / 9)), fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 6 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", Math.Ceiling(step_notes * 3 / 9)), fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 7 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", Math.Ceiling(step_notes * 2 / 9)), fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 8 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", Math.Ceiling(step_notes * 1 / 9)), fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 9 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", 0), fontMark, brushMark, x, (rectRangkingGraph.Height - rectRangkingGraph.Y) / 11 * 10 - 4)

                    ' The ARGB hex literals are Integer values with an alpha byte below FF, so the
                    ' bars are partly see-through over the scale lines. rivalColor1 fills the
                    ' rival bar and rivalColor2 the player's bar.
                    rivalColor1 = New SolidBrush(Color.FromArgb(&HAAFF0000))
                    rivalColor2 = New SolidBrush(Color.FromArgb(&HAA00A4B7))

                    x = rectRangkingGraph.Height * (2 / 9)
                    ' A bar's top is the baseline (steps + mi) raised by the score's share of mi.
                    ' At Height 330 with EXPTS 1500 and step_notes 2000: 300 - 270*0.75 = 97.5,
                    ' which rounds to 98. The fill height (mi - gh + steps) is then 202, so the
                    ' bar ends exactly on the zero line at 300.
                    gh = steps + mi - (mi * m_SelectedRankingScore.EXPTS / step_notes)
                    e.Graphics.FillRectangle(rivalColor1, _
                                x, gh, _
                                CInt(rectRangkingGraph.Height * (8 / 90)), (mi - gh + steps))
                    ' The caption and the score are printed above the bar, at Height/90 and
                    ' 5*Height/90 from the top.
                    e.Graphics.DrawString("Rival", fontMark, brushMark, x, rectRangkingGraph.Height * (1 / 90))
                    e.Graphics.DrawString(CStr(m_SelectedRankingScore.EXPTS), fontMark, brushMark, x, rectRangkingGraph.Height * (5 / 90))

                    x = rectRangkingGraph.Height * (32 / 90)
                    gh = steps + mi - (mi * m_SelectedMyScore.EXPTS / step_notes)
                    e.Graphics.FillRectangle(rivalColor2, _
                                x, gh, _
                                CInt(rectRangkingGraph.Height * (8 / 90)), (mi - gh + steps))
                    e.Graphics.DrawString("You", fontMark, brushMark, x, rectRangkingGraph.Height * (1 / 90))
                    e.Graphics.DrawString(CStr(m_SelectedMyScore.EXPTS), fontMark, brushMark, x, rectRangkingGraph.Height * (5 / 90))

                    x = rectRangkingGraph.Height * (44 / 90)
                    ' The difference column is the player's EXPTS minus the rival's, so a positive
                    ' number means the player is ahead.
                    e.Graphics.DrawString(CStr(m_SelectedMyScore.EXPTS - m_SelectedRankingScore.EXPTS), fontMark, brushMark, x, rectRangkingGraph.Height * (5 / 90))
                ElseIf radioViewRivalGraph_PTS.Checked Then
                    ' Same top and bottom line geometry as the PTS scale drawn above: steps at
                    ' Height/12 and ms at 11*Height/12.
                    steps = rectRangkingGraph.Y + (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * 1
                    ms = rectRangkingGraph.Y + (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * 11
                    mi = ms - steps

                    x = rectRangkingGraph.Height * (4 / 30)
                    rivalColor1 = New SolidBrush(Color.FromArgb(&HAAFF0000))
                    rivalColor2 = New SolidBrush(Color.FromArgb(&HAA00A4B7))

                    x = rectRangkingGraph.Height * (8 / 45)
                    ' PTS bars scale against the fixed maximum 200000 rather than the note total.
                    ' At Height 360 (steps 30, mi 300) with PTS 150000: gh = 330 - 225 = 105,
                    ' giving a bar 225 pixels tall.
                    gh = steps + mi - (mi * m_SelectedRankingScore.PTS / (200000))
                    e.Graphics.FillRectangle(rivalColor1, _
                                x, gh, _
                                CInt(rectRangkingGraph.Height * (8 / 90)), (mi - gh + steps))
                    e.Graphics.DrawString("Rival", fontMark, brushMark, x, rectRangkingGraph.Height * (1 / 90))
                    e.Graphics.DrawString(CStr(m_SelectedRankingScore.PTS), fontMark, brushMark, x, rectRangkingGraph.Height * (5 / 90))

                    x = rectRangkingGraph.Height * (14 / 45)
                    gh = steps + mi - (mi * m_SelectedMyScore.PTS / (200000))
                    e.Graphics.FillRectangle(rivalColor2, _
                                x, gh, _
                                CInt(rectRangkingGraph.Height * (8 / 90)), (mi - gh + steps))
                    e.Graphics.DrawString("You", fontMark, brushMark, x, rectRangkingGraph.Height * (1 / 90))
                    e.Graphics.DrawString(CStr(m_SelectedMyScore.PTS), fontMark, brushMark, x, rectRangkingGraph.Height * (5 / 90))

                    x = rectRangkingGraph.Height * (20 / 45)
                    ' Player PTS minus rival PTS, printed to the right of the two bars.
                    e.Graphics.DrawString(CStr(m_SelectedMyScore.PTS - m_SelectedRankingScore.PTS), fontMark, brushMark, x, rectRangkingGraph.Height * (5 / 90))
                ElseIf radioViewRivalGraph_Analyze.Checked Then
                    Dim ry As Integer
                    Dim cp As Integer

                    ' Analyze mode stacks each score's judgement counts into one bar whose full
                    ' height mi stands for ts notes.
                    steps = rectRangkingGraph.Y + (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * 1
                    ms = rectRangkingGraph.Y + (rectRangkingGraph.Height - rectRangkingGraph.Y) / 12 * 11
                    mi = ms - steps

                    ' Opaque segment colours shared by both stacked bars and the legend:
                    ' rivalColor1 to rivalColor4 for JG, GR, GO and BA, myColor5 for PO and
                    ' myColor6 for the 空PO overflow.
                    rivalColor1 = New SolidBrush(Color.FromArgb(&HFF00A4B7))
                    rivalColor2 = New SolidBrush(Color.FromArgb(&HFFFFFF00))
                    rivalColor3 = New SolidBrush(Color.FromArgb(&HFF00FF00))
                    rivalColor4 = New SolidBrush(Color.FromArgb(&HFFFF0000))
                    myColor5 = New SolidBrush(Color.FromArgb(&HFF000000))
                    myColor6 = New SolidBrush(Color.FromArgb(&HFF999999))

                    ' x is the left edge of the rival's stacked bar and cp is the width of every
                    ' bar segment (Height*8/90).
                    x = rectRangkingGraph.Height * (12 / 90)
                    cp = rectRangkingGraph.Height * (8 / 90)

                    '個人グラフ
                    y = steps + mi - (mi * m_SelectedRankingScore.JG / ts)
                    ' The JG segment runs from the baseline up to y. Each later segment keeps the
                    ' previous top in ry, moves y up by mi*count/ts and fills the difference, so
                    ' the segments sit end to end. With mi 300, ts 1000, JG 700 and GR 200, JG
                    ' spans 210 pixels and GR the next 60.
                    ry = mi - y + steps
                    e.Graphics.FillRectangle(rivalColor1, x, y, cp, ry)
                    ry = y
                    y = y - (mi * m_SelectedRankingScore.GR / ts)
                    ry = ry - y
                    e.Graphics.FillRectangle(rivalColor2, x, y, cp, ry)
                    ry = y
                    y = y - (mi * m_SelectedRankingScore.GO / ts)
                    ry = ry - y
                    e.Graphics.FillRectangle(rivalColor3, x, y, cp, ry)
                    ry = y
                    y = y - (mi * m_SelectedRankingScore.BA / ts)
                    ry = ry - y
                    e.Graphics.FillRectangle(rivalColor4, x, y, cp, ry)
                    ry = y
                    y = y - (mi * m_SelectedRankingScore.PO / ts)
                    ry = ry - y
                    e.Graphics.FillRectangle(myColor5, x, y, cp, ry)
                    ' The last segment spans from the current y down to the top line, steps. When
                    ' the five counts add up to more than ts, y has climbed above steps and this
                    ' fill shows the overflow. Counts of 700, 200, 50, 30 and 40 against ts 1000
                    ' total 1020, an overflow of 20 notes, or 6 pixels at mi 300.
                    ry = steps - y
                    e.Graphics.FillRectangle(myColor6, x, y, cp, ry)

                    e.Graphics.DrawString("Rival", fontMark, brushMark, x, rectRangkingGraph.Height * (1 / 90))

                    ' The player's stacked bar repeats the same walk with m_SelectedMyScore,
                    ' Height*12/90 to the right of the rival's bar.
                    x = rectRangkingGraph.Height * (24 / 90)
                    '個人グラフ
                    y = steps + mi - (mi * m_SelectedMyScore.JG / ts)
                    ry = mi - y + steps
                    e.Graphics.FillRectangle(rivalColor1, x, y, cp, ry)
                    ry = y
                    y = y - (mi * m_SelectedMyScore.GR / ts)
                    ry = ry - y
                    e.Graphics.FillRectangle(rivalColor2, x, y, cp, ry)
                    ry = y
                    y = y - (mi * m_SelectedMyScore.GO / ts)
                    ry = ry - y
                    e.Graphics.FillRectangle(rivalColor3, x, y, cp, ry)
                    ry = y
                    y = y - (mi * m_SelectedMyScore.BA / ts)
                    ry = ry - y
                    e.Graphics.FillRectangle(rivalColor4, x, y, cp, ry)
                    ry = y
                    y = y - (mi * m_SelectedMyScore.PO / ts)
                    ry = ry - y
                    e.Graphics.FillRectangle(myColor5, x, y, cp, ry)
                    ry = steps - y
                    e.Graphics.FillRectangle(myColor6, x, y, cp, ry)

                    e.Graphics.DrawString("You", fontMark, brushMark, x, rectRangkingGraph.Height * (1 / 90))

                    x = rectRangkingGraph.Height * (38 / 90)

                    ' Legend names sit at Height*6/90, 18/90 ... 66/90, one every 48/360 of the
                    ' height. The swatches below sit at 40/360, 88/360 and so on, so each swatch
                    ' and its count line falls between one name and the next.
                    e.Graphics.DrawString("JG", fontMark, brushMark, x, rectRangkingGraph.Height * (6 / 90))
                    e.Graphics.DrawString("GR", fontMark, brushMark, x, rectRangkingGraph.Height * (18 / 90))
                    e.Graphics.DrawString("GO", fontMark, brushMark, x, rectRangkingGraph.Height * (30 / 90))
                    e.Graphics.DrawString("BA", fontMark, brushMark, x, rectRangkingGraph.Height * (42 / 90))
                    e.Graphics.DrawString("PO", fontMark, brushMark, x, rectRangkingGraph.Height * (54 / 90))
                    e.Graphics.DrawString("空PO", fontMark, brushMark, x, rectRangkingGraph.Height * (66 / 90))

                    ' Legend swatches are Height*6/90 wide and Height*2/90 tall.
                    cp = rectRangkingGraph.Height * (6 / 90)
                    ry = rectRangkingGraph.Height * (2 / 90)

                    e.Graphics.FillRectangle(rivalColor1, x, CInt(rectRangkingGraph.Height * 40 / 360), cp, ry)
                    e.Graphics.FillRectangle(rivalColor2, x, CInt(rectRangkingGraph.Height * 88 / 360), cp, ry)
                    e.Graphics.FillRectangle(rivalColor3, x, CInt(rectRangkingGraph.Height * 136 / 360), cp, ry)
                    e.Graphics.FillRectangle(rivalColor4, x, CInt(rectRangkingGraph.Height * 184 / 360), cp, ry)
                    e.Graphics.FillRectangle(myColor5, x, CInt(rectRangkingGraph.Height * 232 / 360), cp, ry)
                    e.Graphics.FillRectangle(myColor6, x, CInt(rectRangkingGraph.Height * 280 / 360), cp, ry)

                    ' Rival figures column: a percentage of ts beside each legend name and the raw
                    ' count beside each swatch.
                    x = rectRangkingGraph.Height * (44 / 90)

                    e.Graphics.DrawString("Rival", fontMark, brushMark, x, rectRangkingGraph.Height * (1 / 90))

                    ' k is how far the five counts exceed ts (their sum minus ts); it is shown as
                    ' 空PO, and rp is PO less that excess. Counts of 700, 200, 50, 30 and 40 with
                    ' ts 1000 give k = 20 and rp = 20. If the counts sum to less than ts, k is
                    ' negative and rp is larger than PO.
                    Dim k As Integer
                    '空POは最後に例外処理
                    k = -(ts - m_SelectedRankingScore.JG - m_SelectedRankingScore.GR - m_SelectedRankingScore.GO - m_SelectedRankingScore.BA - m_SelectedRankingScore.PO)

                    Dim rp As Integer
                    rp = m_SelectedRankingScore.PO - k

                    ' Each share is count / ts. VB's / is floating-point division, so 700 / 1000
                    ' prints as "  70.0%", padded to seven characters.
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", m_SelectedRankingScore.JG / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (6 / 90))
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", m_SelectedRankingScore.GR / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (18 / 90))
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", m_SelectedRankingScore.GO / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (30 / 90))
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", m_SelectedRankingScore.BA / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (42 / 90))
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", rp / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (54 / 90))
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", k / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (66 / 90))

                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedRankingScore.JG), fontMark, brushMark, x, rectRangkingGraph.Height * 40 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedRankingScore.GR), fontMark, brushMark, x, rectRangkingGraph.Height * 88 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedRankingScore.GO), fontMark, brushMark, x, rectRangkingGraph.Height * 136 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedRankingScore.BA), fontMark, brushMark, x, rectRangkingGraph.Height * 184 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", rp), fontMark, brushMark, x, rectRangkingGraph.Height * 232 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", k), fontMark, brushMark, x, rectRangkingGraph.Height * 280 / 360)

                    ' Difference column: player minus rival.
                    x = rectRangkingGraph.Height * (56 / 90)

                    '空POは最後に例外処理
                    Dim rk As Integer
                    ' rk is the player's own excess over ts, computed the same way as k.
                    rk = -(ts - m_SelectedMyScore.JG - m_SelectedMyScore.GR - m_SelectedMyScore.GO - m_SelectedMyScore.BA - m_SelectedMyScore.PO)

                    ' k and rp are overwritten with differences while they still hold the rival
                    ' values. k becomes the player's excess minus the rival's, and rp the player's
                    ' adjusted PO (PO - rk) minus the rival's adjusted PO. If the rival has k 20
                    ' and rp 20, and the player's counts sum to 1005 with PO 25, then rk = 5, k =
                    ' -15 and rp = 0.
                    k = rk - k
                    rp = m_SelectedMyScore.PO - rk - rp

                    e.Graphics.DrawString("diff", fontMark, brushMark, x, rectRangkingGraph.Height * (1 / 90))

                    ' The JG, GR, GO and BA differences are taken straight from the two scores;
                    ' only PO and 空PO use the adjusted rp and k.
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", (m_SelectedMyScore.JG - m_SelectedRankingScore.JG) / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (6 / 90))
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", (m_SelectedMyScore.GR - m_SelectedRankingScore.GR) / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (18 / 90))
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", (m_SelectedMyScore.GO - m_SelectedRankingScore.GO) / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (30 / 90))
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", (m_SelectedMyScore.BA - m_SelectedRankingScore.BA) / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (42 / 90))
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", rp / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (54 / 90))
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", k / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (66 / 90))

                    e.Graphics.DrawString(String.Format("{0,7:0}", (m_SelectedMyScore.JG - m_SelectedRankingScore.JG)), fontMark, brushMark, x, rectRangkingGraph.Height * 40 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", (m_SelectedMyScore.GR - m_SelectedRankingScore.GR)), fontMark, brushMark, x, rectRangkingGraph.Height * 88 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", (m_SelectedMyScore.GO - m_SelectedRankingScore.GO)), fontMark, brushMark, x, rectRangkingGraph.Height * 136 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", (m_SelectedMyScore.BA - m_SelectedRankingScore.BA)), fontMark, brushMark, x, rectRangkingGraph.Height * 184 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", rp), fontMark, brushMark, x, rectRangkingGraph.Height * 232 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", k), fontMark, brushMark, x, rectRangkingGraph.Height * 280 / 360)

                    ' The player's own figures column sits at Height*68/90.
                    x = rectRangkingGraph.Height * (68 / 90)

                    ' k and rp are recomputed from the player's counts alone, because the lines
                    ' above left differences in them.
                    k = -(ts - m_SelectedMyScore.JG - m_SelectedMyScore.GR - m_SelectedMyScore.GO - m_SelectedMyScore.BA - m_SelectedMyScore.PO)
                    rp = m_SelectedMyScore.PO - k

                    e.Graphics.DrawString("You", fontMark, brushMark, x, rectRangkingGraph.Height * (1 / 90))

                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", m_SelectedMyScore.JG / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (6 / 90))
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", m_SelectedMyScore.GR / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (18 / 90))
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", m_SelectedMyScore.GO / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (30 / 90))
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", m_SelectedMyScore.BA / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (42 / 90))
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", rp / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (54 / 90))
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", k / ts), fontMark, brushMark, x, rectRangkingGraph.Height * (66 / 90))

                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedMyScore.JG), fontMark, brushMark, x, rectRangkingGraph.Height * 40 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedMyScore.GR), fontMark, brushMark, x, rectRangkingGraph.Height * 88 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedMyScore.GO), fontMark, brushMark, x, rectRangkingGraph.Height * 136 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedMyScore.BA), fontMark, brushMark, x, rectRangkingGraph.Height * 184 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", rp), fontMark, brushMark, x, rectRangkingGraph.Height * 232 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", k), fontMark, brushMark, x, rectRangkingGraph.Height * 280 / 360)

                End If
            End If
        Else
            ' Plot mode: a scatter of every ranking row, drawn with fixed-size fonts that do not
            ' depend on the control height.
            Dim penMarkLine As New Pen(Color.Black)
            Dim penMarkLine2 As New Pen(Color.Honeydew)
            Dim fontScale As New Font("MS Gothic", 11, FontStyle.Regular, GraphicsUnit.Pixel)
            Dim fontPTS As New Font("MS Gothic", 13, FontStyle.Bold, GraphicsUnit.Pixel)

            ' The virtual canvas is 256 * m_PlotScale^2 pixels square, so m_PlotScale 2 gives
            ' 1024. The background gradient above was already drawn at the control's own size.
            rectRangkingGraph.Width = 256 * (m_PlotScale ^ 2)
            rectRangkingGraph.Height = 256 * (m_PlotScale ^ 2)

            ' Plot mode needs only the ranking view and does not read DataGrid1 or
            ' chkRankingGraph. The selected rival row is copied into m_SelectedRankingScore as in
            ' bar mode.
            If dvRanking.Count > 0 Then

                m_SelectedRankingScore.PTS = CInt(DataGrid3.CurrentRow.Cells("PTS").Value)
                m_SelectedRankingScore.JPTS = CInt(DataGrid3.CurrentRow.Cells("JPTS").Value)
                m_SelectedRankingScore.EXPTS = CInt(DataGrid3.CurrentRow.Cells("EXPTS").Value)
                m_SelectedRankingScore.JG = CInt(DataGrid3.CurrentRow.Cells("JG").Value)
                m_SelectedRankingScore.GR = CInt(DataGrid3.CurrentRow.Cells("GR").Value)
                m_SelectedRankingScore.GO = CInt(DataGrid3.CurrentRow.Cells("GO").Value)
                m_SelectedRankingScore.BA = CInt(DataGrid3.CurrentRow.Cells("BA").Value)
                m_SelectedRankingScore.PO = CInt(DataGrid3.CurrentRow.Cells("PO").Value)
                m_SelectedRankingScore.BP = CInt(DataGrid3.CurrentRow.Cells("BP").Value)

                Dim step_notes As Integer
                Dim step_ptfLimit As Integer
                Dim ovs As Integer
                Dim pv As Point
                Dim gd As Integer


                ' Here step_notes is the rival's note total as returned by CalcTotalNotes, neither
                ' doubled nor capped by the player's total. It is the full width of the BP axis.
                step_notes = CalcTotalNotes(m_SelectedRankingScore.PTS, _
                                        m_SelectedRankingScore.JG, _
                                        m_SelectedRankingScore.GR, _
                                        m_SelectedRankingScore.GO)
                ' This is the number of label intervals on each axis: 2.5 per unit of
                ' m_PlotScale^2, converted to Integer. Scale 2 gives 10, and scale 1 gives 2.5,
                ' which rounds to the even value 2.
                step_ptfLimit = 10 * (m_PlotScale ^ 2) / 4
                ' ovs is a margin of 1/40 of the canvas on every side, and gd is the drawable span
                ' between the margins. A 1024 canvas gives ovs 26 (25.6 rounded) and gd 972.
                ovs = rectRangkingGraph.Height / 40
                gd = rectRangkingGraph.Height - ovs * 2

                ' m_pntPlot is clamped to 0..gd on both axes and the clamped value is written back
                ' to the field, so scrolling cannot push the view past the plotted area.
                If m_pntPlot.X > gd Then
                    m_pntPlot.X = gd
                ElseIf m_pntPlot.X < 0 Then
                    m_pntPlot.X = 0
                End If
                If m_pntPlot.Y > gd Then
                    m_pntPlot.Y = gd
                ElseIf m_pntPlot.Y < 0 Then
                    m_pntPlot.Y = 0
                End If

                ' pv is the offset subtracted from every canvas coordinate. It puts the canvas
                ' point ovs + m_pntPlot at the centre of the control: a canvas x of ovs +
                ' m_pntPlot.X, minus pv.X, equals Width/2.
                pv = m_pntPlot
                pv.X = pv.X - pctRankingGraph.Width / 2 + ovs
                pv.Y = pv.Y - pctRankingGraph.Height / 2 + ovs

                ' The zoom factor caption goes in the bottom-right corner, for example "x4" for
                ' m_PlotScale 2.
                e.Graphics.DrawString("x" & CStr(m_PlotScale ^ 2), fontScale, Brushes.Black, pctRankingGraph.Width - 32, pctRankingGraph.Height - 16)


                '縦軸
                For i As Integer = 0 To 10
                    ' Eleven horizontal grid lines at tenths of gd span the canvas and are shifted
                    ' by pv, so they scroll with the view.
                    e.Graphics.DrawLine(penMarkLine2, _
                                        ovs - pv.X, _
                                        ovs + CInt(gd * i / 10) - pv.Y, _
                                        ovs + gd - pv.X, _
                                        ovs + CInt(gd * i / 10) - pv.Y)
                Next

                ' The vertical axis line stays at x = 44 whatever the horizontal scroll; only its
                ' tick labels and marks follow pv.Y.
                e.Graphics.DrawLine(penMarkLine, 44, 0, 44, pctRankingGraph.Height)
                For i As Integer = 0 To step_ptfLimit
                    ' Draws step_ptfLimit + 1 labels, from 200000 at the top (i = 0) down to 0 at
                    ' the bottom. With step_ptfLimit 10, each step is 20000 points and gd/10
                    ' pixels.
                    e.Graphics.DrawString(CStr(CInt(200000 * (step_ptfLimit - i) / step_ptfLimit)), _
                                        fontScale, _
                                        Brushes.Black, _
                                        0, _
                                        ovs + CInt(gd * i / step_ptfLimit) - pv.Y - 4)
                    e.Graphics.DrawLine(penMarkLine, _
                                        40, _
                                        ovs + CInt(gd * i / step_ptfLimit) - pv.Y, _
                                        48, _
                                        ovs + CInt(gd * i / step_ptfLimit) - pv.Y)
                Next

                '横軸
                For i As Integer = 0 To 10
                    ' Eleven vertical grid lines at tenths of gd, scrolled by pv.
                    e.Graphics.DrawLine(penMarkLine2, _
                                        ovs + CInt(gd * i / 10) - pv.X, _
                                        ovs - pv.Y, _
                                        ovs + CInt(gd * i / 10) - pv.X, _
                                        ovs + gd - pv.Y)
                Next

                ' The horizontal axis line stays 44 pixels above the control's bottom edge
                ' whatever the vertical scroll. Its labels sit 38 pixels up and its tick marks
                ' span from 48 to 40 pixels up.
                e.Graphics.DrawLine(penMarkLine, 0, pctRankingGraph.Height - 44, pctRankingGraph.Width, pctRankingGraph.Height - 44)
                For i As Integer = 0 To step_ptfLimit
                    ' BP labels run from step_notes at the left (i = 0) to 0 at the right, so a
                    ' smaller BP plots further right. With step_notes 1000 and step_ptfLimit 10
                    ' they read 1000, 900, ... 0.
                    e.Graphics.DrawString(CStr(CInt(step_notes - (step_notes * i / step_ptfLimit))), _
                                        fontScale, _
                                        Brushes.Black, _
                                        ovs + CInt(gd * i / step_ptfLimit) - pv.X, _
                                        pctRankingGraph.Height - 38)
                    e.Graphics.DrawLine(penMarkLine, _
                                        ovs + CInt(gd * i / step_ptfLimit) - pv.X, _
                                        pctRankingGraph.Height - 48, _
                                        ovs + CInt(gd * i / step_ptfLimit) - pv.X, _
                                        pctRankingGraph.Height - 40)
                Next

                Dim dr As DataRowView
                Dim str As String

                ' Every row of dvRanking is plotted, not only the selected one.
                For Each dr In dvRanking
                    ' Each row gets a 4x4 marker centred on its point: x = ovs + gd -
                    ' gd*BP/step_notes, which puts BP 0 at the right edge, and y = ovs + gd -
                    ' gd*PTS/200000, which puts 200000 at the top. With gd 972 and step_notes
                    ' 1000, BP 100 lands 97.2 pixels left of the right margin.
                    e.Graphics.FillRectangle(Brushes.Yellow, _
                                            CInt(ovs + gd - gd * (dr.Item("BP") / step_notes) - pv.X - 2), _
                                            CInt(ovs + gd - gd * (dr.Item("PTS") / 200000) - pv.Y - 2), _
                                            4, 4)

                    ' When radioViewRivalView1 is checked, each point is labelled with its Name;
                    ' otherwise with its Date column.
                    If radioViewRivalView1.Checked Then
                        str = dr.Item("Name")
                        ' The name equal to txtPlayerID.Text is drawn in bold red and the name of
                        ' the row selected in DataGrid3 in bold blue. If both match, the first
                        ' test wins. All other names use the plain black scale font.
                        If str = txtPlayerID.Text Then
                            e.Graphics.DrawString(str, fontPTS, Brushes.Red, _
                                                ovs + gd - gd * (dr.Item("BP") / step_notes) - pv.X, _
                                                ovs + gd - gd * (dr.Item("PTS") / 200000) - pv.Y - 4)
                        ElseIf str = DataGrid3.CurrentRow.Cells("Name").Value Then
                            e.Graphics.DrawString(str, fontPTS, Brushes.Blue, _
                                                ovs + gd - gd * (dr.Item("BP") / step_notes) - pv.X, _
                                                ovs + gd - gd * (dr.Item("PTS") / 200000) - pv.Y - 4)
                        Else
                            e.Graphics.DrawString(str, fontScale, Brushes.Black, _
                                                ovs + gd - gd * (dr.Item("BP") / step_notes) - pv.X, _
                                                ovs + gd - gd * (dr.Item("PTS") / 200000) - pv.Y - 4)
                        End If
                    Else
                        ' The date view labels every point with its Date value in plain black.
                        str = dr.Item("Date")
                        e.Graphics.DrawString(str, fontScale, Brushes.Black, _
                                                ovs + gd - gd * (dr.Item("BP") / step_notes) - pv.X, _
                                                ovs + gd - gd * (dr.Item("PTS") / 200000) - pv.Y - 4)
                    End If
                Next
            End If
        End If

    End Sub

#End Region


End Class
