''' <summary>
''' 1曲分のスコア。ランキングページ、自己スコア・ランキングのキャッシュファイルの1行に当たる。
''' </summary>
Public Structure BmsScore
    Public Ranking As Integer
    Public ClearMark As String
    Public PlayerID As String
    Public PTS As Integer
    Public JPTS As Integer
    Public EXPTS As Integer
    Public Combo As Integer
    Public Rank As String
    Public JG As Integer
    Public GR As Integer
    Public GO As Integer
    Public BA As Integer
    Public PO As Integer
    Public BP As Integer
    Public O1 As String
    Public O2 As String
    Public O3 As String
    Public O4 As String
    Public LastPlay As Date
    Public Scoreid As Long
    Public Comment As String
End Structure

''' <summary>
''' リストファイルの1行(番号とタブと名前)。難易度表の曲ではLevelも持つ。
''' </summary>
Public Structure ListData
    Public No As Integer
    Public Name As String
    Public Level As Integer
End Structure
