''' <summary>
''' スコアビュー・ランキングビューの表示条件。frmRankingViewFilerが渡されたオブジェクトに書き込む。
''' </summary>
Public Class FilterInfo

    ' 比較方法(frmRankingViewFilerのコンボのインデックス)
    Public Enum FilterStatus
        None = 0        '指定無し
        Same = 1        '同じ
        Except = 2      '除く
        AtLeast = 3     '以上/以後
        AtMost = 4      '以下/以前
    End Enum

    Public Class FilterItem(Of T)
        Public val As T
        Public comp As FilterStatus

        Public Sub SetItem(ByVal val As T, ByVal comp As Integer)
            Me.val = val
            Me.comp = comp
        End Sub

        ''' <summary>
        ''' DataViewのRowFilter条件。日付は日単位で比べる。
        ''' </summary>
        Public Function GetFilterString(ByVal column As String) As String
            Dim v As String = CStr(CObj(val))
            Dim v2 As String = v
            If TypeOf CObj(val) Is Date Then
                Dim d As Date = CDate(CObj(val)).Date
                v = "#" & d.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"
                v2 = "#" & d.AddDays(1).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#"
                Select Case comp
                    Case FilterStatus.Same
                        Return "(" & column & " >= " & v & " AND " & column & " < " & v2 & ")"
                    Case FilterStatus.Except
                        Return "(" & column & " < " & v & " OR " & column & " >= " & v2 & ")"
                    Case FilterStatus.AtMost
                        Return column & " < " & v2
                End Select
            End If
            Select Case comp
                Case FilterStatus.Same
                    Return column & " = " & v
                Case FilterStatus.Except
                    Return column & " <> " & v
                Case FilterStatus.AtLeast
                    Return column & " >= " & v
                Case FilterStatus.AtMost
                    Return column & " <= " & v
            End Select
            Return ""
        End Function
    End Class

    Public Clear As New FilterItem(Of Integer)
    Public Rank As New FilterItem(Of Integer)
    Public PTS As New FilterItem(Of Integer)
    Public BP As New FilterItem(Of Integer)
    Public DateFilter As New FilterItem(Of Date)

End Class

Public Module ScoreMark

    ''' <summary>
    ''' クリアマークを番号に(NoPlay × ○ ★ ★★ ★★★ -> 0-5)。それ以外は0。
    ''' </summary>
    Public Function ClearToNumber(ByVal ClearMark As String) As Integer
        Dim i As Integer = Array.IndexOf(New String() {"NoPlay", "×", "○", "★", "★★", "★★★"}, ClearMark)
        Return IIf(i < 0, 0, i)
    End Function

    ''' <summary>
    ''' ランクを番号に(E D C B A S SS -> 0-6)。それ以外は0。
    ''' </summary>
    Public Function RankToNumber(ByVal Rank As String) As Integer
        Dim i As Integer = Array.IndexOf(New String() {"E", "D", "C", "B", "A", "S", "SS"}, Rank)
        Return IIf(i < 0, 0, i)
    End Function

End Module
