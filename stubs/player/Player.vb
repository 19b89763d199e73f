' Stand-in for the BMS player (nazobmplay.exe) that the program starts with the path of the
' selected song (Enter on a score row). It plays nothing: it appends each path it is started with
' to nazobmplay.log beside itself. Beside it lie the player's two caches that the program reads,
' in Shift_JIS: nbmbmsid.cache (player id, tab, ranking-site bmsid) and nbmbmshdr.cache (BMS
' path, tab, header key ending in the player id); the player id is characters 8 to 15 of the
' first column of nbmbmsid.cache.

Module Player
    Sub Main(ByVal args() As String)
        File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "nazobmplay.log"), String.Join(" ", args) & vbLf)
    End Sub
End Module
