' Adds to the main form a data view whose events it can handle.
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナ で生成されたコード "

    ''' <summary>
    ''' WithEvents allows Handles clauses on this view's events, such as ListChanged.
    ''' </summary>
    Private WithEvents dvRanking As System.Data.DataView
#End Region

End Class
