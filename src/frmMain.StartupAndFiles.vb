' Keeps the main form's score and ranking views in step with the user's choices, loads startup
' state, and reads and writes the data files behind the views. Most event handlers only repaint
' pctRankingGraph or call ScoreViewDraw or RankingViewDraw. Initialize reads ini settings, builds
' the group and table tree from Shift_JIS list files, applies column visibility, then loads the
' rivals from XML and the total-notes table. mnuRankingAllUpdate fetches each song's ranking with
' LunaticRaveIrToMemory and caches it through Save_BmsScore, and Load_BmsScore reads that format
' back. Form-level state shared here includes m_GroupList, m_VsRivalStatus, m_RivalSelectedIndex
' and m_TotalNotesHT.
Option Explicit On

Imports System
Imports System.IO
Imports System.Collections
Imports System.Text
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Environment
Imports System.Drawing
Imports System.Drawing.Drawing2D

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each rival-graph radio button only forces pctRankingGraph to repaint and changes no state.
    ''' When buttons in one container switch, both the old and the new button raise CheckedChanged,
    ''' so a single switch repaints twice.
    ''' </summary>
    Private Sub radioViewRivalGraph1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioViewRivalGraph1.CheckedChanged
        Me.pctRankingGraph.Refresh()
    End Sub

    Private Sub radioViewRivalGraph2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioViewRivalGraph2.CheckedChanged
        Me.pctRankingGraph.Refresh()
    End Sub

    Private Sub radioViewRivalGraph3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioViewRivalGraph3.CheckedChanged
        Me.pctRankingGraph.Refresh()
    End Sub

    ''' <summary>
    ''' Moving the current cell or clicking in DataGrid1 redraws the ranking view. The
    ''' dvMyScore.Count guard skips the redraw while the score view has no rows.
    ''' </summary>
    Private Sub DataGrid1_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.CurrentCellChanged
        If dvMyScore.Count > 0 Then
            RankingViewDraw(False)
        End If
    End Sub

    Private Sub DataGrid1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Click
        If dvMyScore.Count > 0 Then
            RankingViewDraw(False)
        End If
    End Sub

    ''' <summary>
    ''' Selecting the whole row of the current cell on every paint keeps the row highlight on the
    ''' current cell. The guard avoids selecting a row in an empty view.
    ''' </summary>
    Private Sub DataGrid1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles DataGrid1.Paint
        If dvMyScore.Count > 0 Then
            Me.DataGrid1.Select(Me.DataGrid1.CurrentCell.RowNumber)
        End If
    End Sub

    ''' <summary>
    ''' Changing the current cell in DataGrid3 only repaints the graph.
    ''' </summary>
    Private Sub DataGrid3_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid3.CurrentCellChanged
        Me.pctRankingGraph.Refresh()
    End Sub


    ''' <summary>
    ''' Same row-highlight rule as DataGrid1_Paint, guarded by dvRanking instead.
    ''' </summary>
    Private Sub DataGrid3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles DataGrid3.Paint
        If dvRanking.Count > 0 Then
            Me.DataGrid3.Select(Me.DataGrid3.CurrentCell.RowNumber)
        End If
    End Sub

    ''' <summary>
    ''' Draws a two-bar icon over chkRankingGraph: filled bars in two opaque colours when checked,
    ''' black outlines when unchecked.
    ''' </summary>
    Private Sub chkRankingGraph_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles chkRankingGraph.Paint
        Dim g As Graphics
        Dim pen As Pen
        Dim sbrush, rbrush As Brush

        ' Indeterminate still counts as checked for a CheckBox, so Checked stays True and the test
        ' below still takes the filled branch. sender is late-bound Object here.
        If sender.Checked = True Then
            sender.CheckState = CheckState.Indeterminate
        End If

        '現在のグラフィックスを取得
        g = e.Graphics

        ' The pen is made in both branches but only drawn with when unchecked. It is disposed at
        ' the end either way, while the brushes are disposed inside the branch that creates them.
        pen = New Pen(Color.Black)
        If sender.Checked = True Then
            rbrush = New SolidBrush(Color.FromArgb(&HFFFF0000))
            sbrush = New SolidBrush(Color.FromArgb(&HFF00A4B7))

            ' The bars span y 6 to 22 (6+16) and y 4 to 22 (4+18), so they share a bottom edge and
            ' the right bar stands 2 pixels taller.
            g.FillRectangle(rbrush, 3, 6, 6, 16)
            g.FillRectangle(sbrush, 15, 4, 6, 18)
            rbrush.Dispose()
            sbrush.Dispose()
        Else
            g.DrawRectangle(pen, 3, 6, 6, 16)
            g.DrawRectangle(pen, 15, 4, 6, 18)
        End If
        pen.Dispose()
    End Sub


    '***********************************************************************
    ' スコアビューとランキングビューの表示の種類を選択する
    '***********************************************************************
    Private Sub radioViewMyView1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioViewMyView1.CheckedChanged
        ' Choosing the first score-view mode redraws the score view.
        Call ScoreViewDraw(False)
    End Sub

    ''' <summary>
    ''' This handler does nothing itself. If both buttons share a container, switching to this mode
    ''' unchecks radioViewMyView1, and that button's handler then does the redraw.
    ''' </summary>
    Private Sub radioViewMyView2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioViewMyView2.CheckedChanged
    End Sub

    ''' <summary>
    ''' Moving the splitter or resizing the form changes the graph's area, so it is repainted at its
    ''' new size.
    ''' </summary>
    Private Sub splitMain_Ranking_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splitMain_Ranking.SplitterMoved
        Me.pctRankingGraph.Refresh()
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.pctRankingGraph.Refresh()
    End Sub

    Private Sub mnuListUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuListUpdate.Click
        ' Passes the difficulty-table setting and 0 to ListToMemory. Nothing else on the form is
        ' refreshed here.
        Call ListToMemory(My.Settings.難易度表, 0)
    End Sub

    Private Sub cmbRivalDiff_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRivalDiff.SelectedIndexChanged
        ' The rival difficulty choice only affects the second view mode, so the redraw is skipped
        ' in the other mode. radioRivals_CheckedChanged applies the opposite test and redraws only
        ' when index 0 is selected.
        If radioViewMyView2.Checked = True Then
            Call ScoreViewDraw(False)
        End If
    End Sub

    ''' <summary>
    ''' Downloads and caches the ranking of every song in every table of the first group, showing
    ''' table progress in lblState and song progress in lblStateInfo and ProgressBar1.
    ''' </summary>
    Private Sub mnuRankingAllUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRankingAllUpdate.Click
        Dim i, j As Integer
        Dim strFileName As String
        Dim AlllistDatas, listDatas As ArrayList
        Dim BmsScores As ArrayList

        ' i counts finished tables. With 5 tables the label reads "Reading 0/5" through "Reading
        ' 4/5" and never 5/5 before "Read OK".
        i = 0
        'すべてのBMS更新
        '全ランキングを保存
        ' Only the first group in m_GroupList is walked, so the tables of every other group are
        ' never downloaded by this menu item.
        AlllistDatas = Load_ListData(GroupDirHead & m_GroupList(0).No & "\\" & ListFileName)

        For Each tableData As ListData In AlllistDatas
            Me.lblState.Text = "Reading " & i & "/" & AlllistDatas.Count
            Me.lblState.Refresh()
            ' VB strings have no escapes, so "\\" puts two backslashes in the path. Windows path
            ' handling treats them as one separator.
            strFileName = GroupDirHead & m_GroupList(0).No & "\\" & tableData.No & ".dat"

            listDatas = Load_ListData(strFileName)

            j = 0
            For Each songData As ListData In listDatas

                Me.lblStateInfo.Text = songData.Name
                Me.lblStateInfo.Refresh()

                ' The request is the first setting, the song number, the second setting, then the
                ' player ID. The cache file is named by song number alone, so a song listed in two
                ' tables is fetched twice and the second fetch overwrites the first.
                BmsScores = LunaticRaveIrToMemory(My.Settings.LunaticRaveIR & songData.No & My.Settings.LunaticRaveIR2 & txtPlayerID.Text)
                Call Save_BmsScore(RankingScoreDir & songData.No & ".dat", BmsScores)
                ProgressBar1.Value = (j * 100) / listDatas.Count
                ProgressBar1.Refresh()
                j = j + 1
            Next

            ProgressBar1.Value = 0
            Me.lblStateInfo.Text = ""
            i = i + 1
            ' Messages are only pumped once per table. Between tables the window can respond;
            ' inside the song loop only the explicit Refresh calls update the labels and bar.
            System.Windows.Forms.Application.DoEvents()
        Next
        Me.lblState.Text = "Read OK"
    End Sub

    '***********************************************************************
    ' LunaticRaveIRmemo PE	の初期処理	
    '***********************************************************************
    Private Sub Initialize()
        ' Settings come from the "LunaticRaveIRmemo PE" section of the ini file beside the
        ' application, read into 1024-character buffers. The rival combo is set to index 0 before
        ' Load_RivalData runs. This order matters because checking the first rival button calls
        ' radioRivals_CheckedChanged, which redraws only when that index is 0. The combo's own
        ' SelectedIndexChanged runs while no rivals are loaded yet.
        Dim i, j As Integer
        Dim bufPlayerID As New System.Text.StringBuilder(1024)
        Dim bufAlwaysRankingUpdate As New System.Text.StringBuilder(1024)
        Dim bufAlwaysMyRankingUpdate As New System.Text.StringBuilder(1024)
        Dim bufScoreGrid As New System.Text.StringBuilder(1024)
        Dim bufNazoPath As New System.Text.StringBuilder(1024)
        Dim bufRankingViewVisible As New System.Text.StringBuilder(1024)

        Dim listDatas As ArrayList
        Dim groupData, tableData As ListData

        '*************************************************************************
        'iniファイルの初期設定が行われていないフィールドを初期化 
        '*************************************************************************
        'PlayerIDの設定読み込み
        Call IniFileHandler.GetPrivateProfileString("LunaticRaveIRmemo PE", "PlayerID", "", bufPlayerID, bufPlayerID.Capacity, GetAppPath() & IniFileName)
        Me.txtPlayerID.Text = bufPlayerID.ToString()

        'ナゾBMS再生コマンドの設定
        Call IniFileHandler.GetPrivateProfileString("LunaticRaveIRmemo PE", "NazoBMPlay", "", bufNazoPath, bufNazoPath.Capacity, GetAppPath() & IniFileName)
        m_nazoBMPath = bufNazoPath.ToString()

        ' The default is "1", so a missing key shows the ranking view. Any value other than the
        ' exact text "1" hides it. SetRankingViewVisible also writes the result back, so a stored
        ' "yes" is saved again as 0.
        Call IniFileHandler.GetPrivateProfileString("LunaticRaveIRmemo PE", "RankingViewVisible", "1", bufRankingViewVisible, bufRankingViewVisible.Capacity, GetAppPath() & IniFileName)
        If bufRankingViewVisible.ToString() = "1" Then
            Call SetRankingViewVisible(True)
        Else
            Call SetRankingViewVisible(False)
        End If

        Call IniFileHandler.GetPrivateProfileString("LunaticRaveIRmemo PE", "AlwaysRankingUpdate", "0", bufAlwaysRankingUpdate, bufAlwaysRankingUpdate.Capacity, GetAppPath() & IniFileName)
        ' Both Always... options default to off, and only the exact text "1" turns them on.
        If bufAlwaysRankingUpdate.ToString() = "1" Then
            mnuAlwaysRankingUpdate.Checked = True
        Else
            mnuAlwaysRankingUpdate.Checked = False
        End If


        Call IniFileHandler.GetPrivateProfileString("LunaticRaveIRmemo PE", "AlwaysMyRankingUpdate", "0", bufAlwaysMyRankingUpdate, bufAlwaysMyRankingUpdate.Capacity, GetAppPath() & IniFileName)
        If bufAlwaysMyRankingUpdate.ToString() = "1" Then
            mnuAlwaysMyRankingUpdate.Checked = True
        Else
            mnuAlwaysMyRankingUpdate.Checked = False
        End If

        '****************************************************************************
        ' ツリービュー初期設定
        '****************************************************************************
        m_GroupList = Load_ListData(BmsGroupListFileName)
        ' i and j are positional indices into Nodes, so they assume the tree starts empty. Group
        ' nodes use images 0 and 1 (unselected and selected), and every child uses image 2.
        i = 0
        For Each groupData In m_GroupList

            TreeBmsGroupList.Nodes.Add(groupData.Name)
            TreeBmsGroupList.Nodes(i).ImageIndex = 0
            TreeBmsGroupList.Nodes(i).SelectedImageIndex = 1

            ' Each group's table list lives at GroupDirHead, the group number, and ListFileName.
            ' An empty list gives a group holding only the "*All" node.
            listDatas = Load_ListData(GroupDirHead & groupData.No & "\\" & ListFileName)

            '全体表示ノードの挿入
            TreeBmsGroupList.Nodes(i).Nodes.Add("*All")
            ' Child 0 is always "*All", tagged "All". Table k sits at child k+1 and is tagged with
            ' the full path of its .dat file, so a handler can tell the two kinds apart by Tag.
            TreeBmsGroupList.Nodes(i).Nodes(0).Tag = "All"
            TreeBmsGroupList.Nodes(i).Nodes(0).ImageIndex = 2
            TreeBmsGroupList.Nodes(i).Nodes(0).SelectedImageIndex = 2

            j = 0
            For Each tableData In listDatas
                TreeBmsGroupList.Nodes(i).Nodes.Add(tableData.Name)
                TreeBmsGroupList.Nodes(i).Nodes(j + 1).Tag = GroupDirHead & groupData.No & "\\" & tableData.No & ".dat"
                TreeBmsGroupList.Nodes(i).Nodes(j + 1).ImageIndex = 2
                TreeBmsGroupList.Nodes(i).Nodes(j + 1).SelectedImageIndex = 2
                j = j + 1
            Next
            i = i + 1
        Next

        '現在のモード
        m_ScoreColumnRowWidth(0) = 40 'モード
        m_ScoreColumnRowWidth(1) = 40 'RANK
        m_ScoreColumnRowWidth(2) = 200 'PLAYER
        m_ScoreColumnRowWidth(3) = 40 'ExScore
        m_ScoreColumnRowWidth(4) = 40 'Rate
        m_ScoreColumnRowWidth(5) = 40 'Clear
        m_ScoreColumnRowWidth(6) = 40 'Combo
        m_ScoreColumnRowWidth(7) = 40 'Pgreat
        m_ScoreColumnRowWidth(8) = 40 'Great
        m_ScoreColumnRowWidth(9) = 40 'Good
        m_ScoreColumnRowWidth(10) = 40 'bad
        m_ScoreColumnRowWidth(11) = 40 'Poor
        m_ScoreColumnRowWidth(12) = 40 'random
        m_ScoreColumnRowWidth(13) = 40 'comment
        m_ScoreColumnRowWidth(14) = 40 'BPM

        '各カラムの表示非表示の設定を反映
        Dim DataGridEnable() As Boolean

        ' One ScoreGrid_n key is read for each element of m_ScoreColumnRowWidth. The default is
        ' "1", so missing keys show the column, and only the exact text "0" hides it.
        ReDim DataGridEnable(m_ScoreColumnRowWidth.Length - 1)
        For i = 0 To m_ScoreColumnRowWidth.Length - 1
            Call IniFileHandler.GetPrivateProfileString("LunaticRaveIRmemo PE", "ScoreGrid_" & i, "1", bufScoreGrid, bufScoreGrid.Capacity, GetAppPath() & IniFileName)
            If bufScoreGrid.ToString = "0" Then
                DataGridEnable(i) = False
            Else
                DataGridEnable(i) = True
            End If
        Next i

        ' 各データグリッドの表示非表示のフラグをスコアビューの初期設定値にコピー
        Call DataGrid_RowEnable(1, mnuScore_rank, DataGridEnable(1))
        ' Only flags 1 to 13 are passed on here. Flags 0 (mode) and 14 (BPM) are read but not
        ' applied by this code.
        Call DataGrid_RowEnable(2, mnuScore_player, DataGridEnable(2))
        Call DataGrid_RowEnable(3, mnuScore_exscore, DataGridEnable(3))
        Call DataGrid_RowEnable(4, mnuScore_rate, DataGridEnable(4))
        Call DataGrid_RowEnable(5, mnuScore_clear, DataGridEnable(5))
        Call DataGrid_RowEnable(6, mnuScore_combo, DataGridEnable(6))
        Call DataGrid_RowEnable(7, mnuScore_pgreat, DataGridEnable(7))
        Call DataGrid_RowEnable(8, mnuScore_great, DataGridEnable(8))
        Call DataGrid_RowEnable(9, mnuScore_good, DataGridEnable(9))
        Call DataGrid_RowEnable(10, mnuScore_bad, DataGridEnable(10))
        Call DataGrid_RowEnable(11, mnuScore_poor, DataGridEnable(11))
        Call DataGrid_RowEnable(12, mnuScore_random, DataGridEnable(12))
        Call DataGrid_RowEnable(13, mnuScore_comment, DataGridEnable(13))

        '*************************************************************************
        ' ライバル難易度表選択コンボボックスの設定
        ' （成績ソート）
        '*************************************************************************

        Me.cmbRivalDiff.SelectedIndex = 0

        '*************************************************************************
        ' ライバルの登録情報を取得する
        ' （成績ソート）
        '*************************************************************************
        Call Load_RivalData()

        '*************************************************************************
        ' BMSの総ノーツ数のテーブルを作る
        '*************************************************************************
        Call Load_TotalNotes()

    End Sub

    ''' <summary>
    ''' Keeps the ranking panel, its splitter, the menu check and the checkbox in one state and
    ''' saves that state to the ini file as 1 or 0.
    ''' </summary>
    Private Sub SetRankingViewVisible(ByVal Value As Boolean)

        Me.pnlRankingView.Visible = Value
        Me.splitMain_Ranking.Visible = Value
        Me.mnuRankingView.Checked = Value
        Me.chkRankingView.Checked = Value
        ' With the ranking view shown, the score panel docks to the top and the ranking panel
        ' takes the remaining space. With it hidden, the score panel fills the form.
        If Value Then
            Me.pnlScoreView.Dock = DockStyle.Top
            Call IniFileHandler.WritePrivateProfileString("LunaticRaveIRmemo PE", "RankingViewVisible", 1, GetAppPath() & IniFileName)
        Else
            Me.pnlScoreView.Dock = DockStyle.Fill
            Call IniFileHandler.WritePrivateProfileString("LunaticRaveIRmemo PE", "RankingViewVisible", 0, GetAppPath() & IniFileName)
        End If

    End Sub

#Region "データ読み込み処理"
    '************************************************************************
    ' 関数名		Load_ListData
    ' 機能			リストの番号と名前をファイルから読み込む
    ' 引数			FileName					ファイル名
    ' 戻値			ArrayList					ListDataのリスト
    '************************************************************************
    Private Function Load_ListData(ByVal FileName As String) As ArrayList


        ' Returns a new ArrayList with one ListData per line, in file order. An empty file gives
        ' an empty list, and a missing file throws from the StreamReader constructor.
        Dim st As StreamReader
        Dim line As String
        Dim val() As String
        Dim listData As ListData
        Dim listDatas As ArrayList

        listDatas = New ArrayList()

        ' Code page 932 is Shift_JIS. Each line must hold the number, a tab and the name; a line
        ' without a tab throws when val(1) is read, and Using still closes the file.
        st = New StreamReader(FileName, System.Text.Encoding.GetEncoding(932))
        Using st
            While st.Peek() <> -1
                line = st.ReadLine()
                ' Only the first two tab-separated parts are used, so a name that contains another
                ' tab is cut at that tab. A blank line also has no second part and throws.
                val = line.Split(vbTab)

                listData.No = val(0)
                listData.Name = val(1)
                listDatas.Add(listData)
            End While
        End Using

        Return listDatas

    End Function

    '************************************************************************
    ' 関数名		Load_RivalData
    ' 機能			XMLからライバルの登録情報を読み込む
    '************************************************************************
    Private Sub Load_RivalData()
        ' Rebuilds the rival buttons and m_VsRivalStatus from RivalXml. Each record must be a
        ' tblRival element holding RivalID and then Active, in that order, inside
        ' DataSet_RivalMng, because ReadElementString checks element names in sequence.
        Dim radioSelect As RadioButton
        Dim VsRivalStatus As VsRivalStatus

        Dim Xml As XmlTextReader
        Dim tmpDecide() As Integer
        Dim tmpScoreDiff() As Integer
        Dim tmpBmsScore() As BmsScore


        '*************************************************************************
        ' 既存のライバルコントロール、変数を全消去する
        '*************************************************************************
        pnlRival.Controls.Clear()
        ' Everything is cleared first so a reload does not duplicate buttons. The index is reset
        ' to 0 even when no rivals load.
        m_VsRivalStatus.Clear()
        m_RivalSelectedIndex = 0

        '*************************************************************************
        ' ライバルの登録情報を取得する
        ' （成績ソート）
        '*************************************************************************
        If File.Exists(RivalXml) Then
            ' RivalXml is resolved against the current directory, not GetAppPath() as the ini
            ' file is.
            Xml = New XmlTextReader(RivalXml)
            ' With no resolver, the reader does not fetch external resources such as DTDs
            ' referenced by the file.
            Xml.XmlResolver = Nothing
            Xml.ReadStartElement("DataSet_RivalMng")

            Do While Xml.Read
                If Xml.IsStartElement Then
                    Xml.ReadStartElement("tblRival")
                    ' New arrays are made for each record: Decide holds 3 elements, and ScoreDiff
                    ' and Score hold 1 each. This way no two rivals share the same array objects.
                    ReDim tmpDecide(0 To 2)
                    ReDim tmpScoreDiff(0)
                    ReDim tmpBmsScore(0)

                    VsRivalStatus.Name = Xml.ReadElementString("RivalID")
                    VsRivalStatus.Active = Xml.ReadElementString("Active")
                    VsRivalStatus.Decide = tmpDecide
                    VsRivalStatus.ScoreDiff = tmpScoreDiff
                    VsRivalStatus.Score = tmpBmsScore

                    '***********************************************************************
                    '活動中のライバルのデータのみコントロールを作成
                    '***********************************************************************
                    If VsRivalStatus.Active = True Then

                        ' Inactive rivals get no button and are not added to m_VsRivalStatus, so
                        ' list indices count active rivals only.
                        radioSelect = New RadioButton()
                        pnlRival.Controls.Add(radioSelect)
                        radioSelect.Appearance = Appearance.Button
                        radioSelect.FlatStyle = FlatStyle.System
                        ' The Location is replaced by layout because Dock is Top, and every button
                        ' stacks at the top of pnlRival.
                        radioSelect.Location = New System.Drawing.Point(408, -1)
                        radioSelect.Name = "radioRival" & VsRivalStatus.Name
                        radioSelect.Size = New System.Drawing.Size(112, 80)
                        radioSelect.TabIndex = 50
                        radioSelect.Text = VsRivalStatus.Name
                        radioSelect.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                        radioSelect.Dock = DockStyle.Top

                        '***********************************************************************
                        'ライバル選択中かどうかはコントロールのTagで判断
                        '***********************************************************************
                        radioSelect.Tag = m_VsRivalStatus.Count

                        ' The Tag was set to the list count before Add, so it equals the index
                        ' this entry receives. For example, the third active rival gets Tag 2, and
                        ' radioRivals_CheckedChanged maps the button back to its entry through
                        ' that Tag.
                        VsRivalStatus.radioSelect = radioSelect
                        AddHandler VsRivalStatus.radioSelect.CheckedChanged, New System.EventHandler(AddressOf radioRivals_CheckedChanged)
                        m_VsRivalStatus.Add(VsRivalStatus)
                    End If

                    Xml.ReadEndElement()
                End If
            Loop
            Xml.Close()

        End If

        '***********************************************************************
        '１つ目のライバル選択コントロールをチェック状態にする
        '***********************************************************************
        If Not m_VsRivalStatus.Count = 0 Then
            ' Sending the buttons back from last to first leaves the first rival deepest in the
            ' z-order. Docking starts from the back, so the first rival sits at the top and the
            ' buttons read in file order.
            For j As Integer = m_VsRivalStatus.Count - 1 To 0 Step -1
                m_VsRivalStatus(j).radioSelect.SendToBack()
            Next j
            ' Checking the first button raises its CheckedChanged, which sets m_RivalSelectedIndex
            ' to 0 and may redraw the score view.
            m_VsRivalStatus(0).radioSelect.checked = True
        End If

        '***********************************************************************
        'ライバル情報取得処理終わり
        '***********************************************************************

    End Sub


    Public Sub radioRivals_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        If sender.Checked = True Then

            ' Unchecking the previous button also raises this event, so only the newly checked
            ' button updates the index. The Integer stored in Tag becomes the selected rival's
            ' position in m_VsRivalStatus.
            m_RivalSelectedIndex = sender.tag
            'スコアの成績ソートを更新
            If cmbRivalDiff.SelectedIndex = 0 Then
                Call ScoreViewDraw(False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Overwrites FileName with every entry as number, comma, name, comma. Print adds no line
    ''' breaks, so all entries end up on one line.
    ''' </summary>
    Private Sub Save_ListData(ByVal FileName As String, ByRef ListDatas As ArrayList)
        Dim listData As ListData
        Dim FreeFileNo As Integer
        FreeFileNo = FreeFile()
        ' FreeFile supplies a file number not in use, and Output mode truncates any existing file.
        FileOpen(FreeFileNo, FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
        For Each listData In ListDatas
            Print(FreeFileNo, listData.No & ",")
            Print(FreeFileNo, listData.Name & ",")
        Next
        FileClose(FreeFileNo)
    End Sub

    Private Function Load_BmsScore(ByVal FileName As String) As ArrayList

        Dim st As StreamReader
        Dim line As String
        Dim val() As String
        Dim BmsScore As BmsScore
        Dim BmsScores As ArrayList

        BmsScores = New ArrayList()

        st = New StreamReader(FileName, System.Text.Encoding.GetEncoding(932))
        Using st
            While st.Peek() <> -1
                line = st.ReadLine()
                ' The field order matches Save_BmsScore, which writes commas in the player and the
                ' comment as &#44;. A line with fewer than 13 fields throws, and Using still
                ' closes the file.
                val = line.Split(","c)
                ' CInt throws on a non-numeric field. Fields after index 12 are ignored, and BPM
                ' is not set, so it keeps its default value.
                BmsScore.rank = CInt(val(0))
                BmsScore.player = val(1).Replace("&#44;", ",")
                BmsScore.exscore = CInt(val(2))
                BmsScore.rate = CInt(val(3))
                BmsScore.clear = CInt(val(4))
                BmsScore.combo = CInt(val(5))
                BmsScore.pgreat = CInt(val(6))
                BmsScore.great = CInt(val(7))
                BmsScore.good = CInt(val(8))
                BmsScore.bad = CInt(val(9))
                BmsScore.poor = CInt(val(10))
                ' random is read with CByte, so a value outside 0 to 255 throws. Save_BmsScore
                ' writes the Byte as plain digits, so saved files stay in range.
                BmsScore.random = CByte(val(11))
                BmsScore.comment = val(12).Replace("&#44;", ",")
                BmsScores.Add(BmsScore)
            End While
        End Using

        Return BmsScores

    End Function

    ''' <summary>
    ''' Writes the list in the format Load_BmsScore reads. An empty list still truncates the file,
    ''' unlike Nothing, which keeps the previous cache.
    ''' </summary>
    Private Sub Save_BmsScore(ByVal FileName As String, ByRef BmsScores As ArrayList)
        Dim BmsScore As BmsScore
        Dim FreeFileNo As Integer

        ' A failed fetch gives Nothing and leaves the cache as it is.
        If BmsScores Is Nothing Then Exit Sub
        FreeFileNo = FreeFile()
        FileOpen(FreeFileNo, FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

        For Each BmsScore In BmsScores
            ' BPM is not written; each record is 13 comma-separated fields ending in CRLF. Commas
            ' in the player and the comment are written as &#44;.
            Print(FreeFileNo, BmsScore.rank & ",")
            ' A player "a,b" with rank 3 is written as "3,a&#44;b,". This keeps the comma count at
            ' 12 per record, so loading splits the fields in the right places.
            Print(FreeFileNo, Replace(BmsScore.player, ",", "&#44;") & ",")
            Print(FreeFileNo, BmsScore.exscore & ",")
            Print(FreeFileNo, BmsScore.rate & ",")
            Print(FreeFileNo, BmsScore.clear & ",")
            Print(FreeFileNo, BmsScore.combo & ",")
            Print(FreeFileNo, BmsScore.pgreat & ",")
            Print(FreeFileNo, BmsScore.great & ",")
            Print(FreeFileNo, BmsScore.good & ",")
            Print(FreeFileNo, BmsScore.bad & ",")
            Print(FreeFileNo, BmsScore.poor & ",")
            Print(FreeFileNo, BmsScore.random & ",")
            Print(FreeFileNo, Replace(BmsScore.comment, ",", "&#44;") & vbCrLf)
        Next
        FileClose(FreeFileNo)
    End Sub

    ''' <summary>
    ''' Fills m_TotalNotesHT with song key to total notes from BmsTotalNotesFileName. The table is
    ''' not cleared first, so keys already present keep their values.
    ''' </summary>
    Private Sub Load_TotalNotes()
        Dim st As StreamReader
        Dim line As String
        Dim val() As String
        Dim TotalNotes As Integer

        ' Missing files throw here. Each line is key, notes, and any further fields are ignored.
        st = New StreamReader(BmsTotalNotesFileName, System.Text.Encoding.GetEncoding(932))
        While st.Peek() <> -1
            line = st.ReadLine()
            val = line.Split(","c)

            '総ノーツのデータにカンマ区切りで2つ以上の項目がある
            If val.Length >= 2 Then
                '数値でなかったらスキップ
                If Not IsNumeric(val(1)) Then
                    ' IsNumeric accepts text such as "2.5", which CInt then rounds to 2. A value
                    ' beyond Integer range passes IsNumeric, but CInt throws on it.
                    Continue While
                End If

                'データに0だったらスキップ
                TotalNotes = CInt(val(1))
                If TotalNotes = 0 Then
                    Continue While
                End If

                'データに重複があったらスキップ
                If m_TotalNotesHT.Contains(val(0)) = True Then
                    ' The first occurrence of a key wins. For lines "abc,1200", "abc,900", "def,0"
                    ' and "ghi,x", only abc maps to 1200. Hashtable keys compare case-sensitively
                    ' here.
                    Continue While
                End If
                'BMSの総ノーツ数をテーブルに追加
                m_TotalNotesHT.Add(val(0), TotalNotes)

            End If
        End While
        ' The reader is closed only when the loop finishes. An exception thrown inside the loop
        ' leaves it open.
        st.Close()
    End Sub


#End Region



End Class
