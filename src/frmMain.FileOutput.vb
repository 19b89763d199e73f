Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' FileOpen, Print and FileClose for the score and list files, which Load_BmsScore and
    ''' Load_ListData read back as Shift_JIS: the files are written in code page 932 as on a
    ''' Japanese Windows, whatever the runtime's own FileOpen would use (Mono's writes UTF-8).
    ''' A backslash in the path is taken as the folder separator.
    ''' </summary>
    Private m_OutputFiles As New Hashtable

    Private Sub FileOpen(ByVal FileNumber As Integer, ByVal FileName As String, ByVal Mode As OpenMode)
        m_OutputFiles(FileNumber) = New StreamWriter(FileName.Replace("\"c, Path.DirectorySeparatorChar), Mode = OpenMode.Append, Encoding.GetEncoding(932))
    End Sub

    Private Sub Print(ByVal FileNumber As Integer, ByVal ParamArray Output() As Object)
        For Each o As Object In Output
            CType(m_OutputFiles(FileNumber), StreamWriter).Write(o)
        Next
    End Sub

    Private Sub FileClose(ByVal FileNumber As Integer)
        CType(m_OutputFiles(FileNumber), StreamWriter).Close()
        m_OutputFiles.Remove(FileNumber)
    End Sub

End Class
