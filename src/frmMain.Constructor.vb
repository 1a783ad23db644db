Imports System.Data.OleDb
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        m_TotalNotesHT = New Hashtable
        m_MyScoreFilter = New FilterInfo
        m_RankingFilter = New FilterInfo
        m_cc = New System.Net.CookieContainer
        ' ReDim with upper bound 14 gives fifteen elements, indexes 0 to 14.
        ReDim m_ScoreColumnRowWidth(14)
        m_VsRivalStatus = New ArrayList
        m_encoder = System.Text.Encoding.GetEncoding(932)
        ' Must be nonzero before any wheel zoom, since zooming divides by the previous scale.
        m_PlotScale = 1
    End Sub

End Class
