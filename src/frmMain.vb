' Declares the main window's controls, data objects, path constants and working state. It inherits
' from Form and lists the designer's WithEvents controls: a group tree, score and ranking data
' grids, grid column styles, menus, panels and splitters. It also declares two data sets with
' score tables, their columns and a data view. File and folder constants give relative locations
' for group lists, note totals, ranking caches and configuration. Protected fields hold the state
' that the form's methods share: the loaded group list, the current selections, filters, rival
' comparison data, a cookie container, and the state of dragging and scaling a plot.
Imports System.Data
Imports System.Data.OleDb
Imports System.Web
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Runtime
Imports System.Reflection.Emit

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "
    'フォーム オーバーライドは、フォーム定義を消去するために dispose 処理をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only when Dispose is called explicitly, not from a finalizer, so owned
        ' managed components are released only on that path.
        If disposing Then
            ' components stays Nothing when no component was created with the container, so the
            ' guard avoids a NullReferenceException on Dispose.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so the form's own window handle and child controls are
        ' always released, whatever disposing is.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields; assigning a new object to a field
    ''' detaches the handlers from the old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents WebClient1 As System.Net.WebClient
    Friend WithEvents DataSet1 As System.Data.DataSet
    ''' <summary>
    ''' A plain DataTable whose columns are the dc_ fields below; bound grids show whatever rows it
    ''' holds.
    ''' </summary>
    Friend WithEvents tblScore As System.Data.DataTable
    Friend WithEvents lblPlayerID As System.Windows.Forms.Label
    Friend WithEvents txtPlayerID As System.Windows.Forms.TextBox
    Friend WithEvents TreeBmsGroupList As System.Windows.Forms.TreeView
    ''' <summary>
    ''' The old Windows Forms DataGrid lays out its columns from the DataGridTableStyle objects
    ''' whose mapping name matches the bound table, not from the column order.
    ''' </summary>
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuScore_rank As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScore_player As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScore_exscore As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScore_rate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScore_combo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScore_pgreat As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScore_great As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScore_good As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScore_bad As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScore_poor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScore_random As System.Windows.Forms.MenuItem
    Friend WithEvents mnuScore_comment As System.Windows.Forms.MenuItem
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents DataGridTextBoxColumn19 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn20 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumn40 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn41 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn42 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn43 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn44 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn45 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn46 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn47 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn48 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn49 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRankingView As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents DataGrid3 As System.Windows.Forms.DataGrid
    Friend WithEvents mnuRankingView_Parent As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAlwaysRankingUpdate As System.Windows.Forms.MenuItem
    Friend WithEvents pnlLogin As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents pnlRankingView As System.Windows.Forms.Panel
    Friend WithEvents pnlStatusBar As System.Windows.Forms.Panel
    Friend WithEvents pnlGroupList As System.Windows.Forms.Panel
    Friend WithEvents pnlRankingViewButtons As System.Windows.Forms.Panel
    Friend WithEvents pnlScoreView As System.Windows.Forms.Panel
    Friend WithEvents pnlScoreViewButtons As System.Windows.Forms.Panel
    Friend WithEvents splitMain_Ranking As System.Windows.Forms.Splitter
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents mnuAlwaysMyRankingUpdate As System.Windows.Forms.MenuItem
    Friend WithEvents btnRankingViewUpdate As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents chkRankingView_Filter As System.Windows.Forms.CheckBox
    Friend WithEvents chkScoreView_Filter As System.Windows.Forms.CheckBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents borderTxt1 As System.Windows.Forms.Label
    Friend WithEvents chkRankingView As System.Windows.Forms.CheckBox
    Friend WithEvents lblStateInfo As System.Windows.Forms.Label
    Friend WithEvents chkRankingGraph As System.Windows.Forms.CheckBox
    Friend WithEvents splitRankingGraph As System.Windows.Forms.Splitter
    Friend WithEvents pnlRankingGraph As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents radioViewRivalGraph1 As System.Windows.Forms.RadioButton
    Friend WithEvents radioViewRivalGraph2 As System.Windows.Forms.RadioButton
    Friend WithEvents pnlRankingGrid As System.Windows.Forms.Panel
    Friend WithEvents mnuListUpdate As System.Windows.Forms.MenuItem
    Friend WithEvents btnScoreView_Filter_Custom As System.Windows.Forms.Button
    Friend WithEvents btnRankingView_Filter_Custom As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents radioViewMyView1 As System.Windows.Forms.RadioButton
    Friend WithEvents radioViewMyView2 As System.Windows.Forms.RadioButton
    Friend WithEvents mnuRankingAllUpdate As System.Windows.Forms.MenuItem
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox
    Friend WithEvents chkStatus As System.Windows.Forms.CheckBox
    Friend WithEvents splitMyScore As System.Windows.Forms.Splitter
    ''' <summary>
    ''' The columns of this table style map to table columns by MappingName, so renaming a
    ''' DataColumn without updating the matching MyScoreColumn_ entry leaves that grid column empty.
    ''' </summary>
    Friend WithEvents tblstyle_MyScore As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents MyScoreColumn_Group As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents MyScoreColumn_clear As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents MyScoreColumn_player As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents MyScoreColumn_rank As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents MyScoreColumn_exscore As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents MyScoreColumn_pgreat As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents MyScoreColumn_great As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents MyScoreColumn_good As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents MyScoreColumn_bad As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents MyScoreColumn_poor As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents MyScoreColumn_rate As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents MyScoreColumn_comment As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents MyScoreColumn_Hash As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' A DataView sorts and filters its rows without changing the table beneath it, so clearing its
    ''' RowFilter or Sort brings back the full table.
    ''' </summary>
    Friend WithEvents dvMyScore As System.Data.DataView
    Friend WithEvents DataGridTextBoxColumn1 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn2 As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents cmbRivalDiff As System.Windows.Forms.ComboBox
    Friend WithEvents btnRivalMng As System.Windows.Forms.Button
    Friend WithEvents MyScoreColumn_combo As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents DataGridTextBoxColumn3 As System.Windows.Forms.DataGridTextBoxColumn
    ''' <summary>
    ''' The dc_ columns make up the schema of one score table; each column's type decides how the
    ''' bound grid sorts and formats it.
    ''' </summary>
    Friend WithEvents dc_Group As System.Data.DataColumn
    Friend WithEvents dc_rank As System.Data.DataColumn
    Friend WithEvents dc_exscore As System.Data.DataColumn
    Friend WithEvents dc_rate As System.Data.DataColumn
    Friend WithEvents dc_clear As System.Data.DataColumn
    Friend WithEvents dc_combo As System.Data.DataColumn
    Friend WithEvents dc_pgreat As System.Data.DataColumn
    Friend WithEvents dc_great As System.Data.DataColumn
    Friend WithEvents dc_good As System.Data.DataColumn
    Friend WithEvents dc_bad As System.Data.DataColumn
    Friend WithEvents dc_poor As System.Data.DataColumn
    Friend WithEvents dc_random As System.Data.DataColumn
    Friend WithEvents dc_comment As System.Data.DataColumn
    Friend WithEvents dc_player As System.Data.DataColumn
    ''' <summary>
    ''' A second score table with its own DataColumn1 to DataColumn15 set, kept apart so that its
    ''' rows and bindings don't affect tblScore.
    ''' </summary>
    Friend WithEvents tblRankingScore As System.Data.DataTable
    Friend WithEvents DataColumn1 As System.Data.DataColumn
    Friend WithEvents DataColumn2 As System.Data.DataColumn
    Friend WithEvents DataColumn3 As System.Data.DataColumn
    Friend WithEvents DataColumn4 As System.Data.DataColumn
    Friend WithEvents DataColumn5 As System.Data.DataColumn
    Friend WithEvents DataColumn6 As System.Data.DataColumn
    Friend WithEvents DataColumn7 As System.Data.DataColumn
    Friend WithEvents DataColumn8 As System.Data.DataColumn
    Friend WithEvents DataColumn9 As System.Data.DataColumn
    Friend WithEvents DataColumn10 As System.Data.DataColumn
    Friend WithEvents DataColumn11 As System.Data.DataColumn
    Friend WithEvents DataColumn12 As System.Data.DataColumn
    Friend WithEvents DataColumn13 As System.Data.DataColumn
    Friend WithEvents DataColumn14 As System.Data.DataColumn
    Friend WithEvents DataColumn15 As System.Data.DataColumn
    Friend WithEvents dc_Hash As System.Data.DataColumn
    Friend WithEvents DataSet2 As System.Data.DataSet
    Friend WithEvents MyScoreColumn_random As System.Windows.Forms.DataGridTextBoxColumn
    Friend WithEvents pnlRival As System.Windows.Forms.Panel
#End Region

#Region "定数&変数の定義"

    ''' <summary>
    ''' Visual Basic strings have no escape sequences, so each "\\" here is two literal backslash
    ''' characters. All these paths are relative and resolve against the process's current
    ''' directory, not the executable's folder.
    ''' </summary>
    Protected Const BmsGroupListFileName As String = "bms_data\\bms_group_list.dat"
    Protected Const BmsTotalNotesFileName As String = "bms_data\\totalnotes.dat"
    ''' <summary>
    ''' Ends with "group_" and no separator, so it is only the start of a directory name, and
    ''' something must be appended to it before use.
    ''' </summary>
    Protected Const GroupDirHead As String = "bms_data\\group_"
    ''' <summary>
    ''' Bare file names with no folder; they have to be joined to a directory before they can be
    ''' opened.
    ''' </summary>
    Protected Const ListFileName As String = "group.dat"
    Protected Const NewListFileName As String = "BmsList.dat"
    ''' <summary>
    ''' Forward slashes, since File.Exists checks the cache files under this folder and Mono maps
    ''' no backslashes there; Windows takes either.
    ''' </summary>
    Protected Const RankingScoreDir As String = "bms_data/ranking_score/"
    ''' <summary>
    ''' The leading separator means this is appended to a directory path; used alone it would be a
    ''' rooted path.
    ''' </summary>
    Protected Const IniFileName As String = "\\config.ini"
    Protected Const ListMax As Integer = 512

    ''' <summary>
    ''' An untyped ArrayList, so each element has to be cast back to its real type when read.
    ''' </summary>
    Protected m_GroupList As ArrayList
    Protected m_SelectedMyScore As BmsScore
    Protected m_SelectedRankingScore As BmsScore
    ''' <summary>
    ''' An untyped Hashtable; its indexer returns Nothing for a missing key rather than throwing, so
    ''' callers must check the result.
    ''' </summary>
    Protected m_TotalNotesHT As Hashtable

    ''' <summary>
    ''' WithEvents controls declared outside the designer region still bind to Handles clauses in
    ''' the same way.
    ''' </summary>
    Friend WithEvents mnuScore_clear As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetting As System.Windows.Forms.MenuItem
    Friend WithEvents radioViewRivalGraph3 As System.Windows.Forms.RadioButton
    Friend WithEvents pctRankingGraph As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Two separate FilterInfo references, so each view can keep its own filter settings.
    ''' </summary>
    Protected m_MyScoreFilter As FilterInfo
    Protected m_RankingFilter As FilterInfo

    ''' <summary>
    ''' Holds a folder path that is combined with NazoBmExe and the two cache file names below.
    ''' </summary>
    Protected m_nazoBMPath As String
    Protected Const NazoBmExe As String = "nazobmplay.exe"

    Protected Const NazoIrIdList As String = "nbmbmsid.cache"
    Protected Const NazoBmsFileList As String = "nbmbmshdr.cache"
    ''' <summary>
    ''' A CookieContainer keeps the cookies a server sets, and requests that share it send them
    ''' back, so holding it in a field keeps a session across calls.
    ''' </summary>
    Protected m_cc As System.Net.CookieContainer


    ''' <summary>
    ''' An Integer array field is Nothing until it is assigned, so it must be null-checked before
    ''' indexing.
    ''' </summary>
    Protected m_ScoreColumnRowWidth As Integer()

    Protected m_RankingViewVisible As Boolean

    ''' <summary>
    ''' The Encoding used to turn bytes into strings; reading with a different encoding would garble
    ''' non-ASCII text.
    ''' </summary>
    Protected m_encoder As System.Text.Encoding

    Protected m_MyScoreStatus As MyScoreStatus


    ''' <summary>
    ''' Another untyped ArrayList, read together with m_RivalSelectedIndex below.
    ''' </summary>
    Protected m_VsRivalStatus As ArrayList
    Protected m_RivalSelectedIndex As Integer


    ''' <summary>
    ''' A flag marking that a plot drag is in progress; mouse handlers set it on press and clear it
    ''' on release, so moves are tracked only in between.
    ''' </summary>
    Protected m_bPlotDrag As Boolean
    ''' <summary>
    ''' Point is a structure, so assigning one of these fields copies the coordinates; later changes
    ''' to one point don't affect the other.
    ''' </summary>
    Protected m_pntPlotBase As Point
    Protected m_pntPlot As Point

    ''' <summary>
    ''' A Double field starts at 0.0 until it is assigned, so the plot scale must be set before any
    ''' drawing multiplies by it.
    ''' </summary>
    Protected m_PlotScale As Double
#End Region


End Class
