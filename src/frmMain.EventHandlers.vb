' Event handlers of the main form connect its menus, buttons, check boxes, group tree and graph
' picture box to helper routines that draw, filter and show or hide the score and ranking views.
' Settings changed here (player ID and two auto-update flags) are written to the INI file under
' the application path as soon as they change. The score list and the ranking list each have a
' filter check box and a custom dialog that edits m_MyScoreFilter or m_RankingFilter, and both
' apply it through ScoreListFilter. The ranking graph keeps a zoom factor in m_PlotScale and a pan
' offset in m_pntPlot. These fields are shared by the wheel and drag handlers, and MouseDown must
' set the drag base before MouseMove can use it.
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "宣言"
    'アプリケーション

    'フィルタ


    '再生記録グラフ

#End Region

#Region " Windows フォーム デザイナで生成されたコード "

#End Region

#Region "フォーム"

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 初期処理
        Initialize()

    End Sub

    ''' <summary>
    ''' Repaints the owner-drawn ranking view button each time the form moves.
    ''' </summary>
    Private Sub frmMain_Move(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Move
        chkRankingView.Refresh()

    End Sub


#End Region

#Region "ライバル"

    ' ライバル：'管理'クリック
    Private Sub btnRivalMng_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRivalMng.Click
        Dim RivalMng As New frmRivalMrg

        ' ライバル管理ダイアログ
        RivalMng.ShowDialog(Me)

        ' OKの場合は再表示
        ' The result is read after the modal dialog closes. Rivals are reloaded only on OK.
        If RivalMng.IsOK() Then
            ' ライバル
            Load_RivalData()
        End If

    End Sub

    Private Sub TreeBmsGroupList_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeBmsGroupList.AfterSelect
        ' Only nodes with a parent trigger a redraw. Clicking a top-level group node selects it
        ' but leaves the score view unchanged.
        If Not (TreeBmsGroupList.SelectedNode.Parent Is Nothing) Then
            ' The redraw flag comes from the "always update my ranking" menu check here, while the
            ' update button always passes True.
            Call ScoreViewDraw(mnuAlwaysMyRankingUpdate.Checked)
        End If

    End Sub

#End Region

#Region "更新ボタン"

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' Forces a full redraw, then moves the grid cursor to the first row when navigation is
        ' allowed.
        ScoreViewDraw(True)

        ' 先頭選択
        If DataGrid1.AllowNavigation Then
            DataGrid1.CurrentRowIndex = 0
        End If

    End Sub

#End Region

#Region "設定"

    Private Sub mnuSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetting.Click
        ' Opens the settings form's default instance modally, with no owner form passed.
        My.Forms.frmSetting.ShowDialog()

    End Sub

    ''' <summary>
    ''' Validated fires after focus leaves the box and validation succeeds. The ID is written on
    ''' every such exit, even when the text has not changed.
    ''' </summary>
    Private Sub txtPlayerID_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlayerID.Validated
        ' The player ID and the update flags go to section "LunaticRaveIRmemo PE". Whatever reads
        ' them back must use the same section name.
        IniFileHandler.WritePrivateProfileString(
                "LunaticRaveIRmemo PE",
                "PlayerID",
                txtPlayerID.Text,
                GetAppPath() & IniFileName)

    End Sub

#End Region

#Region "'行毎に表示/非表示を'クリック"

    Private Sub mnuScore_rank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScore_rank.Click
        ' Each row menu passes its own row index, from 1 to 13, and the state opposite to its
        ' current check mark. A new row item needs an index not already in use.
        DataGrid_RowEnable(1, mnuScore_rank, Not mnuScore_rank.Checked)

    End Sub

    Private Sub mnuScore_player_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScore_player.Click
        DataGrid_RowEnable(2, mnuScore_player, Not mnuScore_player.Checked)

    End Sub

    Private Sub mnuScore_exscore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScore_exscore.Click
        DataGrid_RowEnable(3, mnuScore_exscore, Not mnuScore_exscore.Checked)

    End Sub

    Private Sub mnuScore_rate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScore_rate.Click
        DataGrid_RowEnable(4, mnuScore_rate, Not mnuScore_rate.Checked)

    End Sub

    Private Sub mnuScore_clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScore_clear.Click
        DataGrid_RowEnable(5, mnuScore_clear, Not mnuScore_clear.Checked)

    End Sub

    Private Sub mnuScore_combo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScore_combo.Click
        DataGrid_RowEnable(6, mnuScore_combo, Not mnuScore_combo.Checked)

    End Sub

    Private Sub mnuScore_pgreat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScore_pgreat.Click
        DataGrid_RowEnable(7, mnuScore_pgreat, Not mnuScore_pgreat.Checked)

    End Sub

    Private Sub mnuScore_great_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScore_great.Click
        DataGrid_RowEnable(8, mnuScore_great, Not mnuScore_great.Checked)

    End Sub

    Private Sub mnuScore_good_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScore_good.Click
        DataGrid_RowEnable(9, mnuScore_good, Not mnuScore_good.Checked)

    End Sub

    Private Sub mnuScore_bad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScore_bad.Click
        DataGrid_RowEnable(10, mnuScore_bad, Not mnuScore_bad.Checked)

    End Sub

    Private Sub mnuScore_poor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScore_poor.Click
        DataGrid_RowEnable(11, mnuScore_poor, Not mnuScore_poor.Checked)

    End Sub

    Private Sub mnuScore_random_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScore_random.Click
        DataGrid_RowEnable(12, mnuScore_random, Not mnuScore_random.Checked)

    End Sub

    Private Sub mnuScore_comment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuScore_comment.Click
        DataGrid_RowEnable(13, mnuScore_comment, Not mnuScore_comment.Checked)

    End Sub

#End Region

#Region "ランキング"

    Private Sub mnuRankingView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRankingView.Click
        SetRankingViewVisible(Not mnuRankingView.Checked)

    End Sub

    ' 全譜面参照ランキング描画
    Private Sub mnuAlwaysRankingUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAlwaysRankingUpdate.Click
        ' The check mark is flipped here in code, so the value written is the state after the
        ' click. A checked item stores "1" and an unchecked item stores "0".
        mnuAlwaysRankingUpdate.Checked = Not mnuAlwaysRankingUpdate.Checked
        If mnuAlwaysRankingUpdate.Checked Then
            IniFileHandler.WritePrivateProfileString(
                "LunaticRaveIRmemo PE",
                "AlwaysRankingUpdate",
                "1",
                GetAppPath() & IniFileName)
        Else
            IniFileHandler.WritePrivateProfileString(
                "LunaticRaveIRmemo PE",
                "AlwaysRankingUpdate",
                "0",
                GetAppPath() & IniFileName)
        End If

    End Sub

    ' 自分のスコアのランキング描画
    Private Sub mnuAlwaysMyRankingUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAlwaysMyRankingUpdate.Click
        ' Same toggle-and-store pattern as the full ranking flag. This flag is also read live by
        ' the tree's AfterSelect handler.
        mnuAlwaysMyRankingUpdate.Checked = Not mnuAlwaysMyRankingUpdate.Checked

        If mnuAlwaysMyRankingUpdate.Checked Then
            IniFileHandler.WritePrivateProfileString(
                "LunaticRaveIRmemo PE",
                "AlwaysMyRankingUpdate",
                "1",
                GetAppPath() & IniFileName)
        Else
            IniFileHandler.WritePrivateProfileString(
                "LunaticRaveIRmemo PE",
                "AlwaysMyRankingUpdate",
                "0",
                GetAppPath() & IniFileName)
        End If

    End Sub

#End Region

#Region "ランキンビューアップデート"

    Private Sub btnRankingViewUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRankingViewUpdate.Click
        ' 描画
        RankingViewDraw(True)

        ' 先頭選択
        If DataGrid3.AllowNavigation And dvRanking.Count > 0 Then
            ' `And` evaluates both operands. The first row is selected only when the ranking view
            ' has at least one row.
            DataGrid3.CurrentRowIndex = 0
        End If

    End Sub

#End Region

#Region "スコアフィルタリング"

    Private Sub chkScoreView_Filter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkScoreView_Filter.CheckedChanged

        ' The score filter box acts as an on/off switch. Checked applies m_MyScoreFilter, and
        ' unchecked calls ScoreListFilter with False.
        If chkScoreView_Filter.Checked Then
            ' 不確定状態
            chkScoreView_Filter.CheckState = CheckState.Indeterminate
            ' Indeterminate still counts as Checked, so the box keeps reading as on while it shows
            ' the indeterminate mark.
            ScoreListFilter(dvMyScore, m_MyScoreFilter, True)
        Else
            ScoreListFilter(dvMyScore, m_MyScoreFilter, False)
        End If

    End Sub


    Private Sub chkStatus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStatus.CheckedChanged
        Dim ViewFlag As Boolean

        ' The splitter and the status text box are shown or hidden together, so the status panel
        ' never appears without its splitter.
        ViewFlag = chkStatus.Checked
        splitMyScore.Visible = ViewFlag
        txtStatus.Visible = ViewFlag

        ' 不確定状態
        If chkStatus.Checked Then
            chkStatus.CheckState = CheckState.Indeterminate
        End If

    End Sub


    ' スコアリスト：'カスタム'
    Private Sub btnScoreView_Filter_Custom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScoreView_Filter_Custom.Click
        ' The custom dialog is initialised from the current score filter. On OK the filter is
        ' re-run only if filtering is switched on. Otherwise the edited settings wait until the
        ' box is next checked.
        Dim RankingViewFilter As New frmRankingViewFiler

        ' フィルタ情報の設定
        RankingViewFilter.Initialize(m_MyScoreFilter)

        ' ランキングビューフィルタダイアログ
        RankingViewFilter.ShowDialog(Me)

        ' 結果の反映とフィルタリング
        If RankingViewFilter.bResult And chkScoreView_Filter.Checked Then
            ScoreListFilter(dvMyScore, m_MyScoreFilter, True)
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' after its result has been read.
        RankingViewFilter.Dispose()

    End Sub

#End Region

#Region "ランキングビューフィルタリング"

    Private Sub chkRankingView_Filter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRankingView_Filter.CheckedChanged
        ' The sender is read late-bound as the ranking filter box. The logic is the same as the
        ' score filter switch, but it applies m_RankingFilter to dvRanking.
        If sender.Checked = True Then
            ' 不確定状態
            sender.CheckState = CheckState.Indeterminate
            ScoreListFilter(dvRanking, m_RankingFilter, True)
        Else
            ScoreListFilter(dvRanking, m_RankingFilter, False)
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the score list's custom filter button, but works on m_RankingFilter and dvRanking.
    ''' </summary>
    Private Sub btnRankingView_Filter_Custom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRankingView_Filter_Custom.Click
        Dim RankingViewFilter As New frmRankingViewFiler

        ' フィルタ情報の設定
        RankingViewFilter.Initialize(m_RankingFilter)

        ' ランキングビューフィルタダイアログ
        RankingViewFilter.ShowDialog(Me)

        ' 結果の反映とフィルタリング
        If RankingViewFilter.bResult And chkRankingView_Filter.Checked Then
            ScoreListFilter(dvRanking, m_RankingFilter, True)
        End If
        RankingViewFilter.Dispose()

    End Sub

#End Region

#Region "ツリーノード展開・収束"

    Private Sub TreeBmsGroupList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeBmsGroupList.MouseDown
        Dim node As TreeNode

        ' GetNodeAt returns Nothing when the press lands on empty tree space, and then nothing
        ' happens.
        node = TreeBmsGroupList.GetNodeAt(e.X, e.Y)
        If Not (node Is Nothing) Then
            ' Only top-level nodes are toggled, on any mouse button. Image index 1 marks an
            ' expanded group and 0 a collapsed one, for both the normal and the selected image.
            If node.Parent Is Nothing Then
                If node.IsExpanded Then
                    node.Collapse()
                    node.SelectedImageIndex = 0
                    node.ImageIndex = 0
                Else
                    node.Expand()
                    node.ImageIndex = 1
                    node.SelectedImageIndex = 1
                End If
            End If
        End If

    End Sub

#End Region

#Region "ランキングビュー"

    ' ランキングビューの操作
    Private Sub chkRankingView_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRankingView.CheckedChanged
        SetRankingViewVisible(chkRankingView.Checked)

    End Sub

    ' ランキングビューボタンの描画
    Private Sub chkRankingView_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles chkRankingView.Paint
        Dim grBrush As LinearGradientBrush

        ' Custom drawing happens only while the button is checked. A diagonal white-to-sky-blue
        ' gradient, the button image and a steel-blue frame are drawn over a fixed 47 by 47 area.
        ' The pen and brush are disposed at the end of each paint.
        If chkRankingView.Checked = True Then
            Dim pen As New Pen(Color.SteelBlue)
            grBrush = New LinearGradientBrush(e.ClipRectangle, Color.White, Color.DeepSkyBlue, LinearGradientMode.ForwardDiagonal)
            e.Graphics.FillRectangle(grBrush, 0, 0, 47, 47)
            e.Graphics.DrawImage(chkRankingView.Image, 0, 0, 47, 47)
            e.Graphics.DrawRectangle(pen, 0, 0, 47, 47)
            pen.Dispose()
            grBrush.Dispose()
        End If

    End Sub

#End Region

#Region "再生記録グラフ"

    Private Sub chkRankingGraph_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRankingGraph.CheckedChanged
        Dim bVisible As Boolean

        ' The graph panel and its splitter share one visibility flag.
        bVisible = chkRankingGraph.Checked

        splitRankingGraph.Visible = bVisible
        pnlRankingGraph.Visible = bVisible

    End Sub

    ' マウスが乗った時、フォーカスを設定
    Private Sub pctRankingGraph_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctRankingGraph.MouseHover
        ' Focusing the picture box on hover lets it receive MouseWheel events, because wheel input
        ' goes to the focused control.
        Dim pic As PictureBox = CType(sender, PictureBox)
        pic.Select()

    End Sub


    ' マウスホイールによるズーム
    Private Sub pctRankingGraph_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctRankingGraph.MouseWheel
        Dim PrevScale As Double

        ' 現在のスケールを保持
        PrevScale = m_PlotScale

        ' 拡大率の算出
        If e.Delta > 0 Then
            ' Each wheel notch in either direction changes the scale by 0.4, and the result is
            ' clamped to the range 1 to 8.
            m_PlotScale += 0.4
        Else
            m_PlotScale -= 0.4
        End If
        If m_PlotScale < 1 Then m_PlotScale = 1
        If m_PlotScale > 8 Then m_PlotScale = 8

        ' 現在のP2からの変換
        m_pntPlot.X = CInt(m_pntPlot.X / (PrevScale ^ 2) * (m_PlotScale ^ 2))
        m_pntPlot.Y = CInt(m_pntPlot.Y / (PrevScale ^ 2) * (m_PlotScale ^ 2))

        ' 描画
        If radioViewRivalGraph3.Checked Then
            ' A redraw is requested only while radioViewRivalGraph3 is checked. Otherwise the new
            ' scale and offset only stay in the fields.
            pctRankingGraph.Refresh()
        End If

    End Sub

    ' マウスボタンを押した時の処理
    Private Sub pctRankingGraph_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctRankingGraph.MouseDown
        Select Case e.Button
            ' The middle button starts a plot drag. The base is kept in screen coordinates, less
            ' the current offset, so the plot continues from where it is.
            Case MouseButtons.Middle
                ' プロットドラッグ
                m_bPlotDrag = True
                ' Example: with offset (10,0), a press at screen point (500,300) stores a base of
                ' (490,300).
                m_pntPlotBase = Me.pctRankingGraph.PointToScreen(New Point(e.X, e.Y)) - CType(m_pntPlot, Size)
        End Select

    End Sub

    ' マウスボタンを離した時の処理
    Private Sub pctRankingGraph_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctRankingGraph.MouseUp
        Select Case e.Button
            ' Releasing the middle button ends the drag. Releasing other buttons leaves
            ' m_bPlotDrag unchanged.
            Case MouseButtons.Middle
                ' プロットドラッグ
                m_bPlotDrag = False
        End Select

    End Sub

    ' マウスドラッグ時のプロット移動
    Private Sub pctRankingGraph_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pctRankingGraph.MouseMove
        Dim pntMove As Point

        ' プロットドラッグ中なら移動
        If m_bPlotDrag Then
            ' 移動値の取得
            pntMove = New Point(e.X, e.Y)
            pntMove = Me.pctRankingGraph.PointToScreen(pntMove)
            ' The offset is the current screen point minus the base. Continuing the example,
            ' moving to (520,310) gives an offset of (30,10). Screen coordinates keep this stable
            ' even if the picture box moves during the drag.
            m_pntPlot = pntMove - CType(m_pntPlotBase, Size)
            ' 再描画
            If radioViewRivalGraph3.Checked Then
                pctRankingGraph.Refresh()
            End If
        End If


    End Sub

#End Region


End Class
