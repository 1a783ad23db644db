Option Strict On

Imports System
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Globalization
Imports System.Windows.Forms
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Friend WithEvents dc_Status As System.Data.DataColumn
    Friend WithEvents dc_Version As System.Data.DataColumn
    Friend WithEvents dc_Maniac_level As System.Data.DataColumn
    Friend WithEvents dc_SP_level As System.Data.DataColumn
    Friend WithEvents dc_DP_level As System.Data.DataColumn
    Friend WithEvents dc_Maniac_Point As System.Data.DataColumn

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.pnlLogin = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.borderTxt1 = New System.Windows.Forms.Label
        Me.txtPlayerID = New System.Windows.Forms.TextBox
        Me.lblPlayerID = New System.Windows.Forms.Label
        Me.chkRankingView = New System.Windows.Forms.CheckBox
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlRankingView = New System.Windows.Forms.Panel
        Me.pnlRankingGrid = New System.Windows.Forms.Panel
        Me.DataGrid3 = New System.Windows.Forms.DataGrid
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.mnuScore_rank = New System.Windows.Forms.MenuItem
        Me.mnuScore_player = New System.Windows.Forms.MenuItem
        Me.mnuScore_exscore = New System.Windows.Forms.MenuItem
        Me.mnuScore_rate = New System.Windows.Forms.MenuItem
        Me.mnuScore_clear = New System.Windows.Forms.MenuItem
        Me.mnuScore_combo = New System.Windows.Forms.MenuItem
        Me.mnuScore_pgreat = New System.Windows.Forms.MenuItem
        Me.mnuScore_great = New System.Windows.Forms.MenuItem
        Me.mnuScore_good = New System.Windows.Forms.MenuItem
        Me.mnuScore_bad = New System.Windows.Forms.MenuItem
        Me.mnuScore_poor = New System.Windows.Forms.MenuItem
        Me.mnuScore_random = New System.Windows.Forms.MenuItem
        Me.mnuScore_comment = New System.Windows.Forms.MenuItem
        Me.dvRanking = New System.Data.DataView
        Me.tblRankingScore = New System.Data.DataTable
        Me.DataColumn1 = New System.Data.DataColumn
        Me.DataColumn2 = New System.Data.DataColumn
        Me.DataColumn3 = New System.Data.DataColumn
        Me.DataColumn4 = New System.Data.DataColumn
        Me.DataColumn5 = New System.Data.DataColumn
        Me.DataColumn6 = New System.Data.DataColumn
        Me.DataColumn7 = New System.Data.DataColumn
        Me.DataColumn8 = New System.Data.DataColumn
        Me.DataColumn9 = New System.Data.DataColumn
        Me.DataColumn10 = New System.Data.DataColumn
        Me.DataColumn11 = New System.Data.DataColumn
        Me.DataColumn12 = New System.Data.DataColumn
        Me.DataColumn13 = New System.Data.DataColumn
        Me.DataColumn14 = New System.Data.DataColumn
        Me.DataColumn15 = New System.Data.DataColumn
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle
        Me.DataGridTextBoxColumn40 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn41 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn1 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn42 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn43 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn2 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn44 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn45 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn46 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn3 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn47 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn48 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn49 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.splitRankingGraph = New System.Windows.Forms.Splitter
        Me.pnlRankingViewButtons = New System.Windows.Forms.Panel
        Me.btnRankingView_Filter_Custom = New System.Windows.Forms.Button
        Me.chkRankingGraph = New System.Windows.Forms.CheckBox
        Me.chkRankingView_Filter = New System.Windows.Forms.CheckBox
        Me.btnRankingViewUpdate = New System.Windows.Forms.Button
        Me.pnlRankingGraph = New System.Windows.Forms.Panel
        Me.pctRankingGraph = New System.Windows.Forms.PictureBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.radioViewRivalGraph3 = New System.Windows.Forms.RadioButton
        Me.radioViewRivalGraph2 = New System.Windows.Forms.RadioButton
        Me.radioViewRivalGraph1 = New System.Windows.Forms.RadioButton
        Me.splitMain_Ranking = New System.Windows.Forms.Splitter
        Me.pnlScoreView = New System.Windows.Forms.Panel
        Me.splitMyScore = New System.Windows.Forms.Splitter
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.dvMyScore = New System.Data.DataView
        Me.tblScore = New System.Data.DataTable
        Me.dc_Group = New System.Data.DataColumn
        Me.dc_rank = New System.Data.DataColumn
        Me.dc_exscore = New System.Data.DataColumn
        Me.dc_rate = New System.Data.DataColumn
        Me.dc_clear = New System.Data.DataColumn
        Me.dc_combo = New System.Data.DataColumn
        Me.dc_pgreat = New System.Data.DataColumn
        Me.dc_great = New System.Data.DataColumn
        Me.dc_good = New System.Data.DataColumn
        Me.dc_bad = New System.Data.DataColumn
        Me.dc_poor = New System.Data.DataColumn
        Me.dc_random = New System.Data.DataColumn
        Me.dc_comment = New System.Data.DataColumn
        Me.dc_player = New System.Data.DataColumn
        Me.dc_Hash = New System.Data.DataColumn
        Me.tblstyle_MyScore = New System.Windows.Forms.DataGridTableStyle
        Me.MyScoreColumn_Group = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MyScoreColumn_rank = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MyScoreColumn_player = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MyScoreColumn_exscore = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MyScoreColumn_rate = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MyScoreColumn_clear = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MyScoreColumn_combo = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MyScoreColumn_pgreat = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MyScoreColumn_great = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MyScoreColumn_good = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MyScoreColumn_bad = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MyScoreColumn_poor = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MyScoreColumn_random = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MyScoreColumn_comment = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MyScoreColumn_Hash = New System.Windows.Forms.DataGridTextBoxColumn
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.pnlRival = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnRivalMng = New System.Windows.Forms.Button
        Me.cmbRivalDiff = New System.Windows.Forms.ComboBox
        Me.radioViewMyView2 = New System.Windows.Forms.RadioButton
        Me.radioViewMyView1 = New System.Windows.Forms.RadioButton
        Me.pnlScoreViewButtons = New System.Windows.Forms.Panel
        Me.chkStatus = New System.Windows.Forms.CheckBox
        Me.btnScoreView_Filter_Custom = New System.Windows.Forms.Button
        Me.chkScoreView_Filter = New System.Windows.Forms.CheckBox
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.pnlStatusBar = New System.Windows.Forms.Panel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.lblStateInfo = New System.Windows.Forms.Label
        Me.lblState = New System.Windows.Forms.Label
        Me.TreeBmsGroupList = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlGroupList = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.WebClient1 = New System.Net.WebClient
        Me.DataSet1 = New System.Data.DataSet
        Me.DataGridTextBoxColumn19 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.DataGridTextBoxColumn20 = New System.Windows.Forms.DataGridTextBoxColumn
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuRankingView = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuRankingView_Parent = New System.Windows.Forms.MenuItem
        Me.mnuAlwaysRankingUpdate = New System.Windows.Forms.MenuItem
        Me.mnuRankingAllUpdate = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuAlwaysMyRankingUpdate = New System.Windows.Forms.MenuItem
        Me.mnuListUpdate = New System.Windows.Forms.MenuItem
        Me.mnuSetting = New System.Windows.Forms.MenuItem
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.DataSet2 = New System.Data.DataSet
        Me.pnlLogin.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlRankingView.SuspendLayout()
        Me.pnlRankingGrid.SuspendLayout()
        CType(Me.DataGrid3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dvRanking, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tblRankingScore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRankingViewButtons.SuspendLayout()
        Me.pnlRankingGraph.SuspendLayout()
        CType(Me.pctRankingGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.pnlScoreView.SuspendLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dvMyScore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tblScore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.pnlScoreViewButtons.SuspendLayout()
        Me.pnlStatusBar.SuspendLayout()
        Me.pnlGroupList.SuspendLayout()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlLogin
        '
        Me.pnlLogin.Controls.Add(Me.Panel1)
        Me.pnlLogin.Controls.Add(Me.chkRankingView)
        Me.pnlLogin.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLogin.Location = New System.Drawing.Point(0, 0)
        Me.pnlLogin.Name = "pnlLogin"
        Me.pnlLogin.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.pnlLogin.Size = New System.Drawing.Size(952, 54)
        Me.pnlLogin.TabIndex = 29
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.borderTxt1)
        Me.Panel1.Controls.Add(Me.txtPlayerID)
        Me.Panel1.Controls.Add(Me.lblPlayerID)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(744, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(208, 50)
        Me.Panel1.TabIndex = 6
        '
        'borderTxt1
        '
        Me.borderTxt1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.borderTxt1.Location = New System.Drawing.Point(0, 2)
        Me.borderTxt1.Name = "borderTxt1"
        Me.borderTxt1.Size = New System.Drawing.Size(2, 46)
        Me.borderTxt1.TabIndex = 8
        Me.borderTxt1.Text = "Label1"
        '
        'txtPlayerID
        '
        Me.txtPlayerID.Location = New System.Drawing.Point(56, 0)
        Me.txtPlayerID.MaxLength = 32
        Me.txtPlayerID.Name = "txtPlayerID"
        Me.txtPlayerID.Size = New System.Drawing.Size(136, 19)
        Me.txtPlayerID.TabIndex = 2
        '
        'lblPlayerID
        '
        Me.lblPlayerID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlayerID.Location = New System.Drawing.Point(0, 0)
        Me.lblPlayerID.Name = "lblPlayerID"
        Me.lblPlayerID.Size = New System.Drawing.Size(56, 24)
        Me.lblPlayerID.TabIndex = 0
        Me.lblPlayerID.Text = "PlayerID"
        Me.lblPlayerID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkRankingView
        '
        Me.chkRankingView.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkRankingView.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkRankingView.ForeColor = System.Drawing.SystemColors.Control
        Me.chkRankingView.Image = CType(resources.GetObject("chkRankingView.Image"), System.Drawing.Image)
        Me.chkRankingView.Location = New System.Drawing.Point(2, 2)
        Me.chkRankingView.Name = "chkRankingView"
        Me.chkRankingView.Size = New System.Drawing.Size(48, 48)
        Me.chkRankingView.TabIndex = 8
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlRankingView)
        Me.pnlMain.Controls.Add(Me.splitMain_Ranking)
        Me.pnlMain.Controls.Add(Me.pnlScoreView)
        Me.pnlMain.Controls.Add(Me.pnlStatusBar)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.ForeColor = System.Drawing.SystemColors.Control
        Me.pnlMain.Location = New System.Drawing.Point(108, 58)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(844, 573)
        Me.pnlMain.TabIndex = 32
        '
        'pnlRankingView
        '
        Me.pnlRankingView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRankingView.Controls.Add(Me.pnlRankingGrid)
        Me.pnlRankingView.Controls.Add(Me.splitRankingGraph)
        Me.pnlRankingView.Controls.Add(Me.pnlRankingViewButtons)
        Me.pnlRankingView.Controls.Add(Me.pnlRankingGraph)
        Me.pnlRankingView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRankingView.Location = New System.Drawing.Point(0, 188)
        Me.pnlRankingView.Name = "pnlRankingView"
        Me.pnlRankingView.Padding = New System.Windows.Forms.Padding(4)
        Me.pnlRankingView.Size = New System.Drawing.Size(844, 361)
        Me.pnlRankingView.TabIndex = 39
        '
        'pnlRankingGrid
        '
        Me.pnlRankingGrid.Controls.Add(Me.DataGrid3)
        Me.pnlRankingGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRankingGrid.Location = New System.Drawing.Point(32, 4)
        Me.pnlRankingGrid.Name = "pnlRankingGrid"
        Me.pnlRankingGrid.Size = New System.Drawing.Size(466, 351)
        Me.pnlRankingGrid.TabIndex = 43
        '
        'DataGrid3
        '
        Me.DataGrid3.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DataGrid3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGrid3.CaptionBackColor = System.Drawing.SystemColors.ControlDark
        Me.DataGrid3.CaptionFont = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataGrid3.CaptionForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid3.ContextMenu = Me.ContextMenu1
        Me.DataGrid3.DataMember = ""
        Me.DataGrid3.DataSource = Me.dvRanking
        Me.DataGrid3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid3.Location = New System.Drawing.Point(0, 0)
        Me.DataGrid3.Name = "DataGrid3"
        Me.DataGrid3.ReadOnly = True
        Me.DataGrid3.RowHeadersVisible = False
        Me.DataGrid3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGrid3.Size = New System.Drawing.Size(466, 351)
        Me.DataGrid3.TabIndex = 36
        Me.DataGrid3.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle3})
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuScore_rank, Me.mnuScore_player, Me.mnuScore_exscore, Me.mnuScore_rate, Me.mnuScore_clear, Me.mnuScore_combo, Me.mnuScore_pgreat, Me.mnuScore_great, Me.mnuScore_good, Me.mnuScore_bad, Me.mnuScore_poor, Me.mnuScore_random, Me.mnuScore_comment})
        '
        'mnuScore_rank
        '
        Me.mnuScore_rank.Checked = True
        Me.mnuScore_rank.Index = 0
        Me.mnuScore_rank.Text = "rank"
        '
        'mnuScore_player
        '
        Me.mnuScore_player.Checked = True
        Me.mnuScore_player.Index = 1
        Me.mnuScore_player.Text = "player"
        '
        'mnuScore_exscore
        '
        Me.mnuScore_exscore.Checked = True
        Me.mnuScore_exscore.Index = 2
        Me.mnuScore_exscore.Text = "exscore"
        '
        'mnuScore_rate
        '
        Me.mnuScore_rate.Checked = True
        Me.mnuScore_rate.Index = 3
        Me.mnuScore_rate.Text = "rate"
        '
        'mnuScore_clear
        '
        Me.mnuScore_clear.Checked = True
        Me.mnuScore_clear.Index = 4
        Me.mnuScore_clear.Text = "clear"
        '
        'mnuScore_combo
        '
        Me.mnuScore_combo.Checked = True
        Me.mnuScore_combo.Index = 5
        Me.mnuScore_combo.Text = "combo"
        '
        'mnuScore_pgreat
        '
        Me.mnuScore_pgreat.Checked = True
        Me.mnuScore_pgreat.Index = 6
        Me.mnuScore_pgreat.Text = "pgreat"
        '
        'mnuScore_great
        '
        Me.mnuScore_great.Checked = True
        Me.mnuScore_great.Index = 7
        Me.mnuScore_great.Text = "great"
        '
        'mnuScore_good
        '
        Me.mnuScore_good.Checked = True
        Me.mnuScore_good.Index = 8
        Me.mnuScore_good.Text = "good"
        '
        'mnuScore_bad
        '
        Me.mnuScore_bad.Checked = True
        Me.mnuScore_bad.Index = 9
        Me.mnuScore_bad.Text = "bad"
        '
        'mnuScore_poor
        '
        Me.mnuScore_poor.Checked = True
        Me.mnuScore_poor.Index = 10
        Me.mnuScore_poor.Text = "poor"
        '
        'mnuScore_random
        '
        Me.mnuScore_random.Checked = True
        Me.mnuScore_random.Index = 11
        Me.mnuScore_random.Text = "random"
        '
        'mnuScore_comment
        '
        Me.mnuScore_comment.Checked = True
        Me.mnuScore_comment.Index = 12
        Me.mnuScore_comment.Text = "comment"
        '
        'dvRanking
        '
        Me.dvRanking.Table = Me.tblRankingScore
        '
        'tblRankingScore
        '
        Me.tblRankingScore.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn2, Me.DataColumn3, Me.DataColumn4, Me.DataColumn5, Me.DataColumn6, Me.DataColumn7, Me.DataColumn8, Me.DataColumn9, Me.DataColumn10, Me.DataColumn11, Me.DataColumn12, Me.DataColumn13, Me.DataColumn14, Me.DataColumn15})
        Me.tblRankingScore.TableName = "tblRankingScore"
        '
        'DataColumn1
        '
        Me.DataColumn1.ColumnName = "Group"
        '
        'DataColumn2
        '
        Me.DataColumn2.ColumnName = "rank"
        Me.DataColumn2.DataType = GetType(Short)
        '
        'DataColumn3
        '
        Me.DataColumn3.ColumnName = "exscore"
        Me.DataColumn3.DataType = GetType(Short)
        '
        'DataColumn4
        '
        Me.DataColumn4.ColumnName = "rate"
        Me.DataColumn4.DataType = GetType(Short)
        '
        'DataColumn5
        '
        Me.DataColumn5.ColumnName = "clear"
        Me.DataColumn5.DataType = GetType(Short)
        '
        'DataColumn6
        '
        Me.DataColumn6.ColumnName = "combo"
        Me.DataColumn6.DataType = GetType(Short)
        '
        'DataColumn7
        '
        Me.DataColumn7.ColumnName = "pgreat"
        Me.DataColumn7.DataType = GetType(Short)
        '
        'DataColumn8
        '
        Me.DataColumn8.ColumnName = "great"
        Me.DataColumn8.DataType = GetType(Short)
        '
        'DataColumn9
        '
        Me.DataColumn9.ColumnName = "good"
        Me.DataColumn9.DataType = GetType(Short)
        '
        'DataColumn10
        '
        Me.DataColumn10.ColumnName = "bad"
        Me.DataColumn10.DataType = GetType(Short)
        '
        'DataColumn11
        '
        Me.DataColumn11.ColumnName = "poor"
        Me.DataColumn11.DataType = GetType(Short)
        '
        'DataColumn12
        '
        Me.DataColumn12.ColumnName = "random"
        Me.DataColumn12.DataType = GetType(Byte)
        '
        'DataColumn13
        '
        Me.DataColumn13.ColumnName = "comment"
        '
        'DataColumn14
        '
        Me.DataColumn14.ColumnName = "player"
        '
        'DataColumn15
        '
        Me.DataColumn15.ColumnName = "Hash"
        '
        'DataGridTableStyle3
        '
        Me.DataGridTableStyle3.DataGrid = Me.DataGrid3
        Me.DataGridTableStyle3.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumn40, Me.DataGridTextBoxColumn41, Me.DataGridTextBoxColumn1, Me.DataGridTextBoxColumn42, Me.DataGridTextBoxColumn43, Me.DataGridTextBoxColumn2, Me.DataGridTextBoxColumn44, Me.DataGridTextBoxColumn45, Me.DataGridTextBoxColumn46, Me.DataGridTextBoxColumn3, Me.DataGridTextBoxColumn47, Me.DataGridTextBoxColumn48, Me.DataGridTextBoxColumn49})
        Me.DataGridTableStyle3.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle3.MappingName = "tblRankingScore"
        Me.DataGridTableStyle3.RowHeadersVisible = False
        '
        'DataGridTextBoxColumn40
        '
        Me.DataGridTextBoxColumn40.Format = ""
        Me.DataGridTextBoxColumn40.FormatInfo = Nothing
        Me.DataGridTextBoxColumn40.HeaderText = "rank"
        Me.DataGridTextBoxColumn40.MappingName = "rank"
        Me.DataGridTextBoxColumn40.Width = 30
        '
        'DataGridTextBoxColumn41
        '
        Me.DataGridTextBoxColumn41.Format = ""
        Me.DataGridTextBoxColumn41.FormatInfo = Nothing
        Me.DataGridTextBoxColumn41.HeaderText = "player"
        Me.DataGridTextBoxColumn41.MappingName = "player"
        Me.DataGridTextBoxColumn41.Width = 125
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Format = ""
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "exscore"
        Me.DataGridTextBoxColumn1.MappingName = "exscore"
        Me.DataGridTextBoxColumn1.Width = 50
        '
        'DataGridTextBoxColumn42
        '
        Me.DataGridTextBoxColumn42.Format = ""
        Me.DataGridTextBoxColumn42.FormatInfo = Nothing
        Me.DataGridTextBoxColumn42.HeaderText = "rate"
        Me.DataGridTextBoxColumn42.MappingName = "rate"
        Me.DataGridTextBoxColumn42.Width = 50
        '
        'DataGridTextBoxColumn43
        '
        Me.DataGridTextBoxColumn43.Format = ""
        Me.DataGridTextBoxColumn43.FormatInfo = Nothing
        Me.DataGridTextBoxColumn43.HeaderText = "clear"
        Me.DataGridTextBoxColumn43.MappingName = "clear"
        Me.DataGridTextBoxColumn43.Width = 50
        '
        'DataGridTextBoxColumn2
        '
        Me.DataGridTextBoxColumn2.Format = ""
        Me.DataGridTextBoxColumn2.FormatInfo = Nothing
        Me.DataGridTextBoxColumn2.HeaderText = "combo"
        Me.DataGridTextBoxColumn2.MappingName = "combo"
        Me.DataGridTextBoxColumn2.Width = 50
        '
        'DataGridTextBoxColumn44
        '
        Me.DataGridTextBoxColumn44.Format = ""
        Me.DataGridTextBoxColumn44.FormatInfo = Nothing
        Me.DataGridTextBoxColumn44.HeaderText = "pgreat"
        Me.DataGridTextBoxColumn44.MappingName = "pgreat"
        Me.DataGridTextBoxColumn44.Width = 50
        '
        'DataGridTextBoxColumn45
        '
        Me.DataGridTextBoxColumn45.Format = ""
        Me.DataGridTextBoxColumn45.FormatInfo = Nothing
        Me.DataGridTextBoxColumn45.HeaderText = "great"
        Me.DataGridTextBoxColumn45.MappingName = "great"
        Me.DataGridTextBoxColumn45.Width = 50
        '
        'DataGridTextBoxColumn46
        '
        Me.DataGridTextBoxColumn46.Format = ""
        Me.DataGridTextBoxColumn46.FormatInfo = Nothing
        Me.DataGridTextBoxColumn46.HeaderText = "good"
        Me.DataGridTextBoxColumn46.MappingName = "good"
        Me.DataGridTextBoxColumn46.Width = 50
        '
        'DataGridTextBoxColumn3
        '
        Me.DataGridTextBoxColumn3.Format = ""
        Me.DataGridTextBoxColumn3.FormatInfo = Nothing
        Me.DataGridTextBoxColumn3.HeaderText = "bad"
        Me.DataGridTextBoxColumn3.MappingName = "bad"
        Me.DataGridTextBoxColumn3.Width = 50
        '
        'DataGridTextBoxColumn47
        '
        Me.DataGridTextBoxColumn47.Format = ""
        Me.DataGridTextBoxColumn47.FormatInfo = Nothing
        Me.DataGridTextBoxColumn47.HeaderText = "poor"
        Me.DataGridTextBoxColumn47.MappingName = "poor"
        Me.DataGridTextBoxColumn47.Width = 50
        '
        'DataGridTextBoxColumn48
        '
        Me.DataGridTextBoxColumn48.Format = ""
        Me.DataGridTextBoxColumn48.FormatInfo = Nothing
        Me.DataGridTextBoxColumn48.HeaderText = "random"
        Me.DataGridTextBoxColumn48.MappingName = "random"
        Me.DataGridTextBoxColumn48.Width = 50
        '
        'DataGridTextBoxColumn49
        '
        Me.DataGridTextBoxColumn49.Format = ""
        Me.DataGridTextBoxColumn49.FormatInfo = Nothing
        Me.DataGridTextBoxColumn49.HeaderText = "comment"
        Me.DataGridTextBoxColumn49.MappingName = "comment"
        Me.DataGridTextBoxColumn49.Width = 50
        '
        'splitRankingGraph
        '
        Me.splitRankingGraph.Dock = System.Windows.Forms.DockStyle.Right
        Me.splitRankingGraph.Location = New System.Drawing.Point(498, 4)
        Me.splitRankingGraph.Name = "splitRankingGraph"
        Me.splitRankingGraph.Size = New System.Drawing.Size(4, 351)
        Me.splitRankingGraph.TabIndex = 39
        Me.splitRankingGraph.TabStop = False
        Me.splitRankingGraph.Visible = False
        '
        'pnlRankingViewButtons
        '
        Me.pnlRankingViewButtons.Controls.Add(Me.btnRankingView_Filter_Custom)
        Me.pnlRankingViewButtons.Controls.Add(Me.chkRankingGraph)
        Me.pnlRankingViewButtons.Controls.Add(Me.chkRankingView_Filter)
        Me.pnlRankingViewButtons.Controls.Add(Me.btnRankingViewUpdate)
        Me.pnlRankingViewButtons.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlRankingViewButtons.Location = New System.Drawing.Point(4, 4)
        Me.pnlRankingViewButtons.Name = "pnlRankingViewButtons"
        Me.pnlRankingViewButtons.Size = New System.Drawing.Size(28, 351)
        Me.pnlRankingViewButtons.TabIndex = 41
        '
        'btnRankingView_Filter_Custom
        '
        Me.btnRankingView_Filter_Custom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRankingView_Filter_Custom.Image = CType(resources.GetObject("btnRankingView_Filter_Custom.Image"), System.Drawing.Image)
        Me.btnRankingView_Filter_Custom.Location = New System.Drawing.Point(0, 48)
        Me.btnRankingView_Filter_Custom.Name = "btnRankingView_Filter_Custom"
        Me.btnRankingView_Filter_Custom.Size = New System.Drawing.Size(24, 24)
        Me.btnRankingView_Filter_Custom.TabIndex = 29
        '
        'chkRankingGraph
        '
        Me.chkRankingGraph.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkRankingGraph.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkRankingGraph.ForeColor = System.Drawing.SystemColors.Control
        Me.chkRankingGraph.Location = New System.Drawing.Point(0, 72)
        Me.chkRankingGraph.Name = "chkRankingGraph"
        Me.chkRankingGraph.Size = New System.Drawing.Size(24, 24)
        Me.chkRankingGraph.TabIndex = 28
        '
        'chkRankingView_Filter
        '
        Me.chkRankingView_Filter.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkRankingView_Filter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkRankingView_Filter.ForeColor = System.Drawing.SystemColors.Control
        Me.chkRankingView_Filter.Image = CType(resources.GetObject("chkRankingView_Filter.Image"), System.Drawing.Image)
        Me.chkRankingView_Filter.Location = New System.Drawing.Point(0, 24)
        Me.chkRankingView_Filter.Name = "chkRankingView_Filter"
        Me.chkRankingView_Filter.Size = New System.Drawing.Size(24, 24)
        Me.chkRankingView_Filter.TabIndex = 27
        '
        'btnRankingViewUpdate
        '
        Me.btnRankingViewUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRankingViewUpdate.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnRankingViewUpdate.ForeColor = System.Drawing.SystemColors.Control
        Me.btnRankingViewUpdate.Image = CType(resources.GetObject("btnRankingViewUpdate.Image"), System.Drawing.Image)
        Me.btnRankingViewUpdate.Location = New System.Drawing.Point(0, 0)
        Me.btnRankingViewUpdate.Name = "btnRankingViewUpdate"
        Me.btnRankingViewUpdate.Size = New System.Drawing.Size(24, 24)
        Me.btnRankingViewUpdate.TabIndex = 26
        '
        'pnlRankingGraph
        '
        Me.pnlRankingGraph.AutoScroll = True
        Me.pnlRankingGraph.Controls.Add(Me.pctRankingGraph)
        Me.pnlRankingGraph.Controls.Add(Me.Panel4)
        Me.pnlRankingGraph.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRankingGraph.Location = New System.Drawing.Point(502, 4)
        Me.pnlRankingGraph.Name = "pnlRankingGraph"
        Me.pnlRankingGraph.Size = New System.Drawing.Size(336, 351)
        Me.pnlRankingGraph.TabIndex = 42
        Me.pnlRankingGraph.Visible = False
        '
        'pctRankingGraph
        '
        Me.pctRankingGraph.BackColor = System.Drawing.SystemColors.Window
        Me.pctRankingGraph.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pctRankingGraph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pctRankingGraph.Location = New System.Drawing.Point(0, 24)
        Me.pctRankingGraph.Name = "pctRankingGraph"
        Me.pctRankingGraph.Size = New System.Drawing.Size(336, 327)
        Me.pctRankingGraph.TabIndex = 38
        Me.pctRankingGraph.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.radioViewRivalGraph3)
        Me.Panel4.Controls.Add(Me.radioViewRivalGraph2)
        Me.Panel4.Controls.Add(Me.radioViewRivalGraph1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(336, 24)
        Me.Panel4.TabIndex = 40
        '
        'radioViewRivalGraph3
        '
        Me.radioViewRivalGraph3.Appearance = System.Windows.Forms.Appearance.Button
        Me.radioViewRivalGraph3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioViewRivalGraph3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radioViewRivalGraph3.Location = New System.Drawing.Point(176, 0)
        Me.radioViewRivalGraph3.Name = "radioViewRivalGraph3"
        Me.radioViewRivalGraph3.Size = New System.Drawing.Size(80, 24)
        Me.radioViewRivalGraph3.TabIndex = 2
        Me.radioViewRivalGraph3.Text = "PLOT"
        Me.radioViewRivalGraph3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'radioViewRivalGraph2
        '
        Me.radioViewRivalGraph2.Appearance = System.Windows.Forms.Appearance.Button
        Me.radioViewRivalGraph2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioViewRivalGraph2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radioViewRivalGraph2.Location = New System.Drawing.Point(88, 0)
        Me.radioViewRivalGraph2.Name = "radioViewRivalGraph2"
        Me.radioViewRivalGraph2.Size = New System.Drawing.Size(80, 24)
        Me.radioViewRivalGraph2.TabIndex = 1
        Me.radioViewRivalGraph2.Text = "ANALYZE"
        Me.radioViewRivalGraph2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'radioViewRivalGraph1
        '
        Me.radioViewRivalGraph1.Appearance = System.Windows.Forms.Appearance.Button
        Me.radioViewRivalGraph1.Checked = True
        Me.radioViewRivalGraph1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioViewRivalGraph1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radioViewRivalGraph1.Location = New System.Drawing.Point(0, 0)
        Me.radioViewRivalGraph1.Name = "radioViewRivalGraph1"
        Me.radioViewRivalGraph1.Size = New System.Drawing.Size(80, 24)
        Me.radioViewRivalGraph1.TabIndex = 0
        Me.radioViewRivalGraph1.TabStop = True
        Me.radioViewRivalGraph1.Text = "EX Point"
        Me.radioViewRivalGraph1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'splitMain_Ranking
        '
        Me.splitMain_Ranking.Dock = System.Windows.Forms.DockStyle.Top
        Me.splitMain_Ranking.Location = New System.Drawing.Point(0, 184)
        Me.splitMain_Ranking.Name = "splitMain_Ranking"
        Me.splitMain_Ranking.Size = New System.Drawing.Size(844, 4)
        Me.splitMain_Ranking.TabIndex = 38
        Me.splitMain_Ranking.TabStop = False
        '
        'pnlScoreView
        '
        Me.pnlScoreView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlScoreView.Controls.Add(Me.splitMyScore)
        Me.pnlScoreView.Controls.Add(Me.DataGrid1)
        Me.pnlScoreView.Controls.Add(Me.txtStatus)
        Me.pnlScoreView.Controls.Add(Me.pnlRival)
        Me.pnlScoreView.Controls.Add(Me.Panel3)
        Me.pnlScoreView.Controls.Add(Me.pnlScoreViewButtons)
        Me.pnlScoreView.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlScoreView.Location = New System.Drawing.Point(0, 0)
        Me.pnlScoreView.Name = "pnlScoreView"
        Me.pnlScoreView.Padding = New System.Windows.Forms.Padding(4, 4, 6, 4)
        Me.pnlScoreView.Size = New System.Drawing.Size(844, 184)
        Me.pnlScoreView.TabIndex = 41
        '
        'splitMyScore
        '
        Me.splitMyScore.Dock = System.Windows.Forms.DockStyle.Right
        Me.splitMyScore.ForeColor = System.Drawing.SystemColors.Control
        Me.splitMyScore.Location = New System.Drawing.Point(536, 32)
        Me.splitMyScore.Name = "splitMyScore"
        Me.splitMyScore.Size = New System.Drawing.Size(4, 146)
        Me.splitMyScore.TabIndex = 45
        Me.splitMyScore.TabStop = False
        Me.splitMyScore.Visible = False
        '
        'DataGrid1
        '
        Me.DataGrid1.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DataGrid1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGrid1.CaptionBackColor = System.Drawing.SystemColors.ControlDark
        Me.DataGrid1.CaptionFont = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DataGrid1.CaptionForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.ContextMenu = Me.ContextMenu1
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.DataSource = Me.dvMyScore
        Me.DataGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(32, 32)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.PreferredColumnWidth = 50
        Me.DataGrid1.ReadOnly = True
        Me.DataGrid1.RowHeadersVisible = False
        Me.DataGrid1.RowHeaderWidth = 15
        Me.DataGrid1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGrid1.Size = New System.Drawing.Size(508, 146)
        Me.DataGrid1.TabIndex = 27
        Me.DataGrid1.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.tblstyle_MyScore})
        '
        'dvMyScore
        '
        Me.dvMyScore.Table = Me.tblScore
        '
        'tblScore
        '
        Me.tblScore.Columns.AddRange(New System.Data.DataColumn() {Me.dc_Group, Me.dc_rank, Me.dc_exscore, Me.dc_rate, Me.dc_clear, Me.dc_combo, Me.dc_pgreat, Me.dc_great, Me.dc_good, Me.dc_bad, Me.dc_poor, Me.dc_random, Me.dc_comment, Me.dc_player, Me.dc_Hash})
        Me.tblScore.TableName = "tblScore"
        '
        'dc_Group
        '
        Me.dc_Group.ColumnName = "Group"
        '
        'dc_rank
        '
        Me.dc_rank.ColumnName = "rank"
        Me.dc_rank.DataType = GetType(Short)
        '
        'dc_exscore
        '
        Me.dc_exscore.ColumnName = "exscore"
        Me.dc_exscore.DataType = GetType(Short)
        '
        'dc_rate
        '
        Me.dc_rate.ColumnName = "rate"
        Me.dc_rate.DataType = GetType(Short)
        '
        'dc_clear
        '
        Me.dc_clear.ColumnName = "clear"
        Me.dc_clear.DataType = GetType(Short)
        '
        'dc_combo
        '
        Me.dc_combo.ColumnName = "combo"
        Me.dc_combo.DataType = GetType(Short)
        '
        'dc_pgreat
        '
        Me.dc_pgreat.ColumnName = "pgreat"
        Me.dc_pgreat.DataType = GetType(Short)
        '
        'dc_great
        '
        Me.dc_great.ColumnName = "great"
        Me.dc_great.DataType = GetType(Short)
        '
        'dc_good
        '
        Me.dc_good.ColumnName = "good"
        Me.dc_good.DataType = GetType(Short)
        '
        'dc_bad
        '
        Me.dc_bad.ColumnName = "bad"
        Me.dc_bad.DataType = GetType(Short)
        '
        'dc_poor
        '
        Me.dc_poor.ColumnName = "poor"
        Me.dc_poor.DataType = GetType(Short)
        '
        'dc_random
        '
        Me.dc_random.ColumnName = "random"
        Me.dc_random.DataType = GetType(Byte)
        '
        'dc_comment
        '
        Me.dc_comment.ColumnName = "comment"
        '
        'dc_player
        '
        Me.dc_player.ColumnName = "player"
        '
        'dc_Hash
        '
        Me.dc_Hash.ColumnName = "Hash"
        '
        'tblstyle_MyScore
        '
        Me.tblstyle_MyScore.DataGrid = Me.DataGrid1
        Me.tblstyle_MyScore.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.MyScoreColumn_Group, Me.MyScoreColumn_rank, Me.MyScoreColumn_player, Me.MyScoreColumn_exscore, Me.MyScoreColumn_rate, Me.MyScoreColumn_clear, Me.MyScoreColumn_combo, Me.MyScoreColumn_pgreat, Me.MyScoreColumn_great, Me.MyScoreColumn_good, Me.MyScoreColumn_bad, Me.MyScoreColumn_poor, Me.MyScoreColumn_random, Me.MyScoreColumn_comment, Me.MyScoreColumn_Hash})
        Me.tblstyle_MyScore.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.tblstyle_MyScore.MappingName = "tblScore"
        Me.tblstyle_MyScore.PreferredColumnWidth = 50
        Me.tblstyle_MyScore.RowHeadersVisible = False
        Me.tblstyle_MyScore.RowHeaderWidth = 15
        '
        'MyScoreColumn_Group
        '
        Me.MyScoreColumn_Group.Format = ""
        Me.MyScoreColumn_Group.FormatInfo = Nothing
        Me.MyScoreColumn_Group.MappingName = "Group"
        Me.MyScoreColumn_Group.Width = 30
        '
        'MyScoreColumn_rank
        '
        Me.MyScoreColumn_rank.Format = ""
        Me.MyScoreColumn_rank.FormatInfo = Nothing
        Me.MyScoreColumn_rank.HeaderText = "rank"
        Me.MyScoreColumn_rank.MappingName = "rank"
        Me.MyScoreColumn_rank.Width = 30
        '
        'MyScoreColumn_player
        '
        Me.MyScoreColumn_player.Format = ""
        Me.MyScoreColumn_player.FormatInfo = Nothing
        Me.MyScoreColumn_player.HeaderText = "player"
        Me.MyScoreColumn_player.MappingName = "player"
        Me.MyScoreColumn_player.Width = 200
        '
        'MyScoreColumn_exscore
        '
        Me.MyScoreColumn_exscore.Format = ""
        Me.MyScoreColumn_exscore.FormatInfo = Nothing
        Me.MyScoreColumn_exscore.HeaderText = "exscore"
        Me.MyScoreColumn_exscore.MappingName = "exscore"
        Me.MyScoreColumn_exscore.Width = 50
        '
        'MyScoreColumn_rate
        '
        Me.MyScoreColumn_rate.Format = ""
        Me.MyScoreColumn_rate.FormatInfo = Nothing
        Me.MyScoreColumn_rate.HeaderText = "rate"
        Me.MyScoreColumn_rate.MappingName = "rate"
        Me.MyScoreColumn_rate.Width = 40
        '
        'MyScoreColumn_clear
        '
        Me.MyScoreColumn_clear.Format = ""
        Me.MyScoreColumn_clear.FormatInfo = Nothing
        Me.MyScoreColumn_clear.HeaderText = "clear"
        Me.MyScoreColumn_clear.MappingName = "clear"
        Me.MyScoreColumn_clear.Width = 45
        '
        'MyScoreColumn_combo
        '
        Me.MyScoreColumn_combo.Format = ""
        Me.MyScoreColumn_combo.FormatInfo = Nothing
        Me.MyScoreColumn_combo.HeaderText = "combo"
        Me.MyScoreColumn_combo.MappingName = "combo"
        Me.MyScoreColumn_combo.Width = 50
        '
        'MyScoreColumn_pgreat
        '
        Me.MyScoreColumn_pgreat.Format = ""
        Me.MyScoreColumn_pgreat.FormatInfo = Nothing
        Me.MyScoreColumn_pgreat.HeaderText = "pgreat"
        Me.MyScoreColumn_pgreat.MappingName = "pgreat"
        Me.MyScoreColumn_pgreat.Width = 40
        '
        'MyScoreColumn_great
        '
        Me.MyScoreColumn_great.Format = ""
        Me.MyScoreColumn_great.FormatInfo = Nothing
        Me.MyScoreColumn_great.HeaderText = "great"
        Me.MyScoreColumn_great.MappingName = "great"
        Me.MyScoreColumn_great.Width = 40
        '
        'MyScoreColumn_good
        '
        Me.MyScoreColumn_good.Format = ""
        Me.MyScoreColumn_good.FormatInfo = Nothing
        Me.MyScoreColumn_good.HeaderText = "good"
        Me.MyScoreColumn_good.MappingName = "good"
        Me.MyScoreColumn_good.Width = 40
        '
        'MyScoreColumn_bad
        '
        Me.MyScoreColumn_bad.Format = ""
        Me.MyScoreColumn_bad.FormatInfo = Nothing
        Me.MyScoreColumn_bad.HeaderText = "bad"
        Me.MyScoreColumn_bad.MappingName = "bad"
        Me.MyScoreColumn_bad.Width = 40
        '
        'MyScoreColumn_poor
        '
        Me.MyScoreColumn_poor.Format = ""
        Me.MyScoreColumn_poor.FormatInfo = Nothing
        Me.MyScoreColumn_poor.HeaderText = "poor"
        Me.MyScoreColumn_poor.MappingName = "poor"
        Me.MyScoreColumn_poor.Width = 40
        '
        'MyScoreColumn_random
        '
        Me.MyScoreColumn_random.Format = ""
        Me.MyScoreColumn_random.FormatInfo = Nothing
        Me.MyScoreColumn_random.HeaderText = "random"
        Me.MyScoreColumn_random.MappingName = "random"
        Me.MyScoreColumn_random.Width = 50
        '
        'MyScoreColumn_comment
        '
        Me.MyScoreColumn_comment.Format = ""
        Me.MyScoreColumn_comment.FormatInfo = Nothing
        Me.MyScoreColumn_comment.HeaderText = "comment"
        Me.MyScoreColumn_comment.MappingName = "comment"
        Me.MyScoreColumn_comment.Width = 50
        '
        'MyScoreColumn_Hash
        '
        Me.MyScoreColumn_Hash.Format = ""
        Me.MyScoreColumn_Hash.FormatInfo = Nothing
        Me.MyScoreColumn_Hash.HeaderText = "Hash"
        Me.MyScoreColumn_Hash.MappingName = "Hash"
        Me.MyScoreColumn_Hash.Width = 0
        '
        'txtStatus
        '
        Me.txtStatus.BackColor = System.Drawing.SystemColors.Window
        Me.txtStatus.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtStatus.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtStatus.Location = New System.Drawing.Point(540, 32)
        Me.txtStatus.Multiline = True
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtStatus.Size = New System.Drawing.Size(160, 146)
        Me.txtStatus.TabIndex = 44
        Me.txtStatus.Visible = False
        '
        'pnlRival
        '
        Me.pnlRival.AutoScroll = True
        Me.pnlRival.BackColor = System.Drawing.SystemColors.Window
        Me.pnlRival.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRival.Location = New System.Drawing.Point(700, 32)
        Me.pnlRival.Name = "pnlRival"
        Me.pnlRival.Size = New System.Drawing.Size(136, 146)
        Me.pnlRival.TabIndex = 46
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnRivalMng)
        Me.Panel3.Controls.Add(Me.cmbRivalDiff)
        Me.Panel3.Controls.Add(Me.radioViewMyView2)
        Me.Panel3.Controls.Add(Me.radioViewMyView1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(32, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(804, 28)
        Me.Panel3.TabIndex = 43
        '
        'btnRivalMng
        '
        Me.btnRivalMng.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRivalMng.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRivalMng.Location = New System.Drawing.Point(376, 0)
        Me.btnRivalMng.Name = "btnRivalMng"
        Me.btnRivalMng.Size = New System.Drawing.Size(80, 24)
        Me.btnRivalMng.TabIndex = 6
        Me.btnRivalMng.Text = "ライバル管理"
        '
        'cmbRivalDiff
        '
        Me.cmbRivalDiff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRivalDiff.Items.AddRange(New Object() {"ライバル選択", "ライバルトップ", "ライバル平均", "ライバルワースト", "ランキングトップ", "ランキング平均", "ランキングワースト", "一つ上の順位", "一つ下の順位"})
        Me.cmbRivalDiff.Location = New System.Drawing.Point(240, 0)
        Me.cmbRivalDiff.MaxDropDownItems = 16
        Me.cmbRivalDiff.Name = "cmbRivalDiff"
        Me.cmbRivalDiff.Size = New System.Drawing.Size(128, 20)
        Me.cmbRivalDiff.TabIndex = 5
        '
        'radioViewMyView2
        '
        Me.radioViewMyView2.Appearance = System.Windows.Forms.Appearance.Button
        Me.radioViewMyView2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioViewMyView2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radioViewMyView2.Location = New System.Drawing.Point(120, 0)
        Me.radioViewMyView2.Name = "radioViewMyView2"
        Me.radioViewMyView2.Size = New System.Drawing.Size(112, 24)
        Me.radioViewMyView2.TabIndex = 3
        Me.radioViewMyView2.Text = "VS ライバル"
        Me.radioViewMyView2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'radioViewMyView1
        '
        Me.radioViewMyView1.Appearance = System.Windows.Forms.Appearance.Button
        Me.radioViewMyView1.Checked = True
        Me.radioViewMyView1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radioViewMyView1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.radioViewMyView1.Location = New System.Drawing.Point(0, 0)
        Me.radioViewMyView1.Name = "radioViewMyView1"
        Me.radioViewMyView1.Size = New System.Drawing.Size(112, 24)
        Me.radioViewMyView1.TabIndex = 2
        Me.radioViewMyView1.TabStop = True
        Me.radioViewMyView1.Text = "自己スコア"
        Me.radioViewMyView1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlScoreViewButtons
        '
        Me.pnlScoreViewButtons.Controls.Add(Me.chkStatus)
        Me.pnlScoreViewButtons.Controls.Add(Me.btnScoreView_Filter_Custom)
        Me.pnlScoreViewButtons.Controls.Add(Me.chkScoreView_Filter)
        Me.pnlScoreViewButtons.Controls.Add(Me.btnUpdate)
        Me.pnlScoreViewButtons.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlScoreViewButtons.Location = New System.Drawing.Point(4, 4)
        Me.pnlScoreViewButtons.Name = "pnlScoreViewButtons"
        Me.pnlScoreViewButtons.Size = New System.Drawing.Size(28, 174)
        Me.pnlScoreViewButtons.TabIndex = 41
        '
        'chkStatus
        '
        Me.chkStatus.AccessibleDescription = "ステータス表示"
        Me.chkStatus.AccessibleName = "llllll"
        Me.chkStatus.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkStatus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkStatus.Image = CType(resources.GetObject("chkStatus.Image"), System.Drawing.Image)
        Me.chkStatus.Location = New System.Drawing.Point(0, 72)
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.Size = New System.Drawing.Size(24, 24)
        Me.chkStatus.TabIndex = 28
        '
        'btnScoreView_Filter_Custom
        '
        Me.btnScoreView_Filter_Custom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnScoreView_Filter_Custom.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnScoreView_Filter_Custom.ForeColor = System.Drawing.SystemColors.Control
        Me.btnScoreView_Filter_Custom.Image = CType(resources.GetObject("btnScoreView_Filter_Custom.Image"), System.Drawing.Image)
        Me.btnScoreView_Filter_Custom.Location = New System.Drawing.Point(0, 48)
        Me.btnScoreView_Filter_Custom.Name = "btnScoreView_Filter_Custom"
        Me.btnScoreView_Filter_Custom.Size = New System.Drawing.Size(24, 24)
        Me.btnScoreView_Filter_Custom.TabIndex = 27
        '
        'chkScoreView_Filter
        '
        Me.chkScoreView_Filter.AccessibleDescription = "条件を指定して表示します"
        Me.chkScoreView_Filter.AccessibleName = "llllll"
        Me.chkScoreView_Filter.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkScoreView_Filter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkScoreView_Filter.Image = CType(resources.GetObject("chkScoreView_Filter.Image"), System.Drawing.Image)
        Me.chkScoreView_Filter.Location = New System.Drawing.Point(0, 24)
        Me.chkScoreView_Filter.Name = "chkScoreView_Filter"
        Me.chkScoreView_Filter.Size = New System.Drawing.Size(24, 24)
        Me.chkScoreView_Filter.TabIndex = 25
        '
        'btnUpdate
        '
        Me.btnUpdate.AccessibleDescription = "aaa"
        Me.btnUpdate.AccessibleName = "bbb"
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdate.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnUpdate.Image = CType(resources.GetObject("btnUpdate.Image"), System.Drawing.Image)
        Me.btnUpdate.Location = New System.Drawing.Point(0, 0)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(24, 24)
        Me.btnUpdate.TabIndex = 24
        '
        'pnlStatusBar
        '
        Me.pnlStatusBar.Controls.Add(Me.ProgressBar1)
        Me.pnlStatusBar.Controls.Add(Me.lblStateInfo)
        Me.pnlStatusBar.Controls.Add(Me.lblState)
        Me.pnlStatusBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlStatusBar.Location = New System.Drawing.Point(0, 549)
        Me.pnlStatusBar.Name = "pnlStatusBar"
        Me.pnlStatusBar.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlStatusBar.Size = New System.Drawing.Size(844, 24)
        Me.pnlStatusBar.TabIndex = 26
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressBar1.Location = New System.Drawing.Point(2, 2)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(632, 20)
        Me.ProgressBar1.TabIndex = 25
        '
        'lblStateInfo
        '
        Me.lblStateInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStateInfo.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblStateInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStateInfo.Location = New System.Drawing.Point(634, 2)
        Me.lblStateInfo.Name = "lblStateInfo"
        Me.lblStateInfo.Size = New System.Drawing.Size(104, 20)
        Me.lblStateInfo.TabIndex = 27
        Me.lblStateInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblState
        '
        Me.lblState.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblState.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblState.Location = New System.Drawing.Point(738, 2)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(104, 20)
        Me.lblState.TabIndex = 26
        Me.lblState.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TreeBmsGroupList
        '
        Me.TreeBmsGroupList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeBmsGroupList.FullRowSelect = True
        Me.TreeBmsGroupList.HideSelection = False
        Me.TreeBmsGroupList.HotTracking = True
        Me.TreeBmsGroupList.ImageIndex = 0
        Me.TreeBmsGroupList.ImageList = Me.ImageList1
        Me.TreeBmsGroupList.Location = New System.Drawing.Point(0, 0)
        Me.TreeBmsGroupList.Name = "TreeBmsGroupList"
        Me.TreeBmsGroupList.SelectedImageIndex = 0
        Me.TreeBmsGroupList.ShowLines = False
        Me.TreeBmsGroupList.ShowRootLines = False
        Me.TreeBmsGroupList.Size = New System.Drawing.Size(104, 573)
        Me.TreeBmsGroupList.TabIndex = 17
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'pnlGroupList
        '
        Me.pnlGroupList.Controls.Add(Me.TreeBmsGroupList)
        Me.pnlGroupList.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlGroupList.Location = New System.Drawing.Point(0, 58)
        Me.pnlGroupList.Name = "pnlGroupList"
        Me.pnlGroupList.Size = New System.Drawing.Size(104, 573)
        Me.pnlGroupList.TabIndex = 34
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(104, 58)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(4, 573)
        Me.Splitter1.TabIndex = 35
        Me.Splitter1.TabStop = False
        '
        'WebClient1
        '
        Me.WebClient1.BaseAddress = ""
        Me.WebClient1.CachePolicy = Nothing
        Me.WebClient1.Credentials = Nothing
        Me.WebClient1.Encoding = CType(resources.GetObject("WebClient1.Encoding"), System.Text.Encoding)
        Me.WebClient1.Headers = CType(resources.GetObject("WebClient1.Headers"), System.Net.WebHeaderCollection)
        Me.WebClient1.QueryString = CType(resources.GetObject("WebClient1.QueryString"), System.Collections.Specialized.NameValueCollection)
        Me.WebClient1.UseDefaultCredentials = False
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "NewDataSet"
        Me.DataSet1.Locale = New System.Globalization.CultureInfo("ja-JP")
        Me.DataSet1.Tables.AddRange(New System.Data.DataTable() {Me.tblScore})
        '
        'DataGridTextBoxColumn19
        '
        Me.DataGridTextBoxColumn19.Format = ""
        Me.DataGridTextBoxColumn19.FormatInfo = Nothing
        Me.DataGridTextBoxColumn19.Width = 75
        '
        'DataGridTextBoxColumn20
        '
        Me.DataGridTextBoxColumn20.Format = ""
        Me.DataGridTextBoxColumn20.FormatInfo = Nothing
        Me.DataGridTextBoxColumn20.Width = 75
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRankingView})
        Me.MenuItem1.Text = "表示"
        '
        'mnuRankingView
        '
        Me.mnuRankingView.Checked = True
        Me.mnuRankingView.Index = 0
        Me.mnuRankingView.Text = "Ranking View"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRankingView_Parent, Me.MenuItem4, Me.mnuListUpdate, Me.mnuSetting})
        Me.MenuItem2.Text = "設定"
        '
        'mnuRankingView_Parent
        '
        Me.mnuRankingView_Parent.Index = 0
        Me.mnuRankingView_Parent.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAlwaysRankingUpdate, Me.mnuRankingAllUpdate})
        Me.mnuRankingView_Parent.Text = "ID別トップランキング"
        '
        'mnuAlwaysRankingUpdate
        '
        Me.mnuAlwaysRankingUpdate.Index = 0
        Me.mnuAlwaysRankingUpdate.Text = "常時更新"
        '
        'mnuRankingAllUpdate
        '
        Me.mnuRankingAllUpdate.Index = 1
        Me.mnuRankingAllUpdate.Text = "全取得"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAlwaysMyRankingUpdate})
        Me.MenuItem4.Text = "自己ランキング"
        '
        'mnuAlwaysMyRankingUpdate
        '
        Me.mnuAlwaysMyRankingUpdate.Index = 0
        Me.mnuAlwaysMyRankingUpdate.Text = "ログイン中は常時更新"
        '
        'mnuListUpdate
        '
        Me.mnuListUpdate.Index = 2
        Me.mnuListUpdate.Text = "難易度表更新"
        '
        'mnuSetting
        '
        Me.mnuSetting.Index = 3
        Me.mnuSetting.Text = "設定"
        '
        'Panel2
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 54)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(952, 4)
        Me.Panel2.TabIndex = 38
        '
        'DataSet2
        '
        Me.DataSet2.DataSetName = "NewDataSet"
        Me.DataSet2.Locale = New System.Globalization.CultureInfo("ja-JP")
        Me.DataSet2.Tables.AddRange(New System.Data.DataTable() {Me.tblRankingScore})
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(952, 631)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.pnlGroupList)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.pnlLogin)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(320, 200)
        Me.Name = "frmMain"
        Me.Text = "LunaticRaveIR memo Personal Edition"
        Me.pnlLogin.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlRankingView.ResumeLayout(False)
        Me.pnlRankingGrid.ResumeLayout(False)
        CType(Me.DataGrid3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dvRanking, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tblRankingScore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRankingViewButtons.ResumeLayout(False)
        Me.pnlRankingGraph.ResumeLayout(False)
        CType(Me.pctRankingGraph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.pnlScoreView.ResumeLayout(False)
        Me.pnlScoreView.PerformLayout()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dvMyScore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tblScore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.pnlScoreViewButtons.ResumeLayout(False)
        Me.pnlStatusBar.ResumeLayout(False)
        Me.pnlGroupList.ResumeLayout(False)
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
