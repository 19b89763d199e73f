' Adds a DataView field to the main form's partial class.
Option Explicit On
Option Strict On


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' WithEvents lets form methods handle this view's events through Handles clauses.
    ''' </summary>
    Private WithEvents dvRanking As System.Data.DataView

#End Region

End Class
