' Fetches song lists and per-song ranking pages over HTTP, then turns them into level-sorted list
' files, cached score files, rows of the tblScore table and summary text. ListToMemory parses a
' list page and writes one file per child node of a group in TreeBmsGroupList. ScoreViewDraw walks
' the selected node, or every sibling when its Tag is "All", and calls MyScoreView once per list
' file; MyScoreView reads each song's scores from a .dat cache or fetches them through
' LunaticRaveIrToMemory. Totals accumulate in m_MyScoreStatus or m_VsRivalStatus, so ScoreViewDraw
' zeroes them before the first MyScoreView call and reads them only after the last.
' ScoreListFilter separately narrows a DataView through its RowFilter.
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " 定数宣言·変数宣言 "
#End Region

#Region " LunaticRaveのスコアHTMLを読み取る "
    ''' <summary>
    ''' Returns one BmsScore per &lt;score&gt;…&lt;/score&gt; block of the fetched page, in page
    ''' order. The page is read line by line, so each field must sit on its own line in the form
    ''' &lt;tag&gt;value&lt;/tag&gt;.
    ''' </summary>
    Private Function LunaticRaveIrToMemory(ByVal strUrl As String) As System.Collections.ArrayList
        Dim lstScore As New System.Collections.ArrayList
        Dim strHtml As String
        Dim HtmlRecords() As String
        Dim r As BmsScore
        Dim i As Integer
        Dim max, min, length As Integer
        ' Any exception, whether from the fetch, a bad line or a failed conversion, ends the whole
        ' parse and returns Nothing, so no caller saves a partial list over a good cache.
        Try
            strHtml = HttpGet(strUrl, m_cc)
            ' Splitting on LF alone leaves any CR at the end of each line. It does no harm,
            ' because values are cut off at the last "</".
            HtmlRecords = strHtml.Split(New Char() {ControlChars.Lf})
            i = 0
            ' One record variable is refilled for each block. The reset at each "<score" line
            ' clears values left from the previous block, and a "<scores>" wrapper line only
            ' triggers a harmless reset.
            r = New BmsScore
            For i = 0 To HtmlRecords.Length - 1
                If HtmlRecords(i).IndexOf("<score") <> -1 Then
                    r.rank = 0
                    r.player = ""
                    r.exscore = 0
                    r.rate = 0
                    r.clear = 0
                    r.combo = 0
                    r.pgreat = 0
                    r.great = 0
                    r.good = 0
                    r.bad = 0
                    r.poor = 0
                    r.random = 0
                    r.comment = ""
                ElseIf HtmlRecords(i).IndexOf("</score>") <> -1 Then
                    lstScore.Add(r)

                Else
                    ' The value sits between the first ">" and the last "</". For example,
                    ' "<exscore>1234</exscore>" gives min 9, max 13 and length 4, so the value is
                    ' "1234"; leading indentation shifts both ends equally.
                    min = HtmlRecords(i).IndexOf(">")
                    min = min + Len(">")
                    max = HtmlRecords(i).LastIndexOf("</")
                    length = max - min
                    ' Zero length means an empty element such as "<comment></comment>", so the
                    ' field keeps its reset value. Lines that match none of the tags below are
                    ' skipped whatever their length.
                    If length <> 0 Then    '空要素
                        If HtmlRecords(i).IndexOf("<rank>") <> -1 Then
                            ' Numeric fields take the text through implicit conversion, so
                            ' non-numeric text throws and ends the parse through the Catch.
                            r.rank = New String(HtmlRecords(i).ToCharArray(min, length))
                        ElseIf HtmlRecords(i).IndexOf("<player>") <> -1 Then
                            r.player = New String(HtmlRecords(i).ToCharArray(min, length))
                        ElseIf HtmlRecords(i).IndexOf("<exscore>") <> -1 Then
                            r.exscore = New String(HtmlRecords(i).ToCharArray(min, length))
                        ElseIf HtmlRecords(i).IndexOf("<rate>") <> -1 Then
                            r.rate = New String(HtmlRecords(i).ToCharArray(min, length))
                        ElseIf HtmlRecords(i).IndexOf("<clear>") <> -1 Then
                            r.clear = New String(HtmlRecords(i).ToCharArray(min, length))
                        ElseIf HtmlRecords(i).IndexOf("<combo>") <> -1 Then
                            r.combo = New String(HtmlRecords(i).ToCharArray(min, length))
                        ElseIf HtmlRecords(i).IndexOf("<pgreat>") <> -1 Then
                            r.pgreat = New String(HtmlRecords(i).ToCharArray(min, length))
                        ElseIf HtmlRecords(i).IndexOf("<great>") <> -1 Then
                            r.great = New String(HtmlRecords(i).ToCharArray(min, length))
                        ElseIf HtmlRecords(i).IndexOf("<good>") <> -1 Then
                            r.good = New String(HtmlRecords(i).ToCharArray(min, length))
                        ElseIf HtmlRecords(i).IndexOf("<bad>") <> -1 Then
                            r.bad = New String(HtmlRecords(i).ToCharArray(min, length))
                        ElseIf HtmlRecords(i).IndexOf("<poor>") <> -1 Then
                            r.poor = New String(HtmlRecords(i).ToCharArray(min, length))
                        ElseIf HtmlRecords(i).IndexOf("<random>") <> -1 Then
                            r.random = New String(HtmlRecords(i).ToCharArray(min, length))
                        ElseIf HtmlRecords(i).IndexOf("<comment>") <> -1 Then
                            r.comment = New String(HtmlRecords(i).ToCharArray(min, length))
                        End If
                    End If
                End If
            Next
        Catch e As System.Exception
            lstScore = Nothing
        End Try
        Return lstScore
    End Function
#End Region

#Region " LunaticRaveのリスト読み取り&アップデート "
    ''' <summary>
    ''' Parses a list page into ListData entries, writes them into the files named by the Tags of
    ''' the children of group node node_no, and returns the number of entries parsed. Any exception
    ''' is swallowed: the count read so far is still returned, and a failure before the write loop
    ''' leaves every file untouched.
    ''' </summary>
    Private Function ListToMemory(ByVal url As String, ByVal node_no As Integer) As Integer
        Dim listDataList As New System.Collections.ArrayList
        Dim FileNo As Integer
        Dim HtmlRecords() As String
        Dim strHtml As String
        Dim i As Integer
        Dim min, max, length As Integer
        Dim flgStart As Boolean

        Try
            strHtml = HttpGet(url, m_cc)
            HtmlRecords = strHtml.Split(New Char() {ControlChars.Lf})
            i = 0
            flgStart = False
            lblState.Text = "更新中"
            lblState.Refresh()

            ' Only lines between the "//曲のデータ" marker and the next "</script>" are scanned, and
            ' the marker line itself is scanned too.
            While i < HtmlRecords.Length
                If HtmlRecords(i).IndexOf("//曲のデータ") <> -1 Then
                    flgStart = True
                ElseIf HtmlRecords(i).IndexOf("</script>") <> -1 Then
                    flgStart = False
                End If

                If flgStart Then
                    ' An entry starts at a line holding "★" or ,"(^^). The lines after it are read
                    ' as title and hash, and i is advanced past them inside this block.
                    min = HtmlRecords(i).IndexOf("★")
                    If min = -1 Then
                        min = HtmlRecords(i).IndexOf(",""(^^)")
                    End If
                    If min <> -1 Then
                        Dim lstData As New ListData
                        ' These special marks map to levels 25, 26 and 27, which reach a file only
                        ' when the group has at least that many children plus one.
                        If HtmlRecords(i).IndexOf(",""★∞") <> -1 Then
                            lstData.Level = 25
                        ElseIf HtmlRecords(i).IndexOf(",""(^^)") <> -1 Then
                            lstData.Level = 26
                        ElseIf HtmlRecords(i).IndexOf(",""★?") <> -1 Then
                            lstData.Level = 27
                        Else
                            ' A numeric level is the text after "★" up to the last "</" if there
                            ' is one, otherwise up to the last quote. For example, ,"★12" yields
                            ' "12" and level 12. Non-numeric text gives -2, which matches no child
                            ' index and so is never written.
                            min = min + Len("★")
                            max = HtmlRecords(i).LastIndexOf(""""c)
                            length = HtmlRecords(i).LastIndexOf("</")
                            If length <> -1 Then
                                max = length
                            End If
                            If IsNumeric(New String(HtmlRecords(i).ToCharArray(min, max - min))) Then
                                lstData.Level = New String(HtmlRecords(i).ToCharArray(min, max - min))
                            Else
                                lstData.Level = -2
                            End If
                        End If

                        i = i + 1
                        ' The title is the text after the first quote, or after "'>" when the
                        ' title is wrapped in a link, up to the last "</" or else the last quote.
                        ' HTML entities and backslash-escaped quotes are then undone; a line with
                        ' no quote gets the placeholder name.
                        min = HtmlRecords(i).IndexOf(""""c)
                        max = HtmlRecords(i).LastIndexOf(""""c)
                        If min <> -1 Then
                            min = min + 1
                            length = HtmlRecords(i).IndexOf("'>")
                            If length <> -1 Then
                                min = length + 2
                            End If
                            length = HtmlRecords(i).LastIndexOf("</")
                            If length <> -1 Then
                                max = length
                            End If
                            If min <> -1 Then
                                lstData.Name = New String(HtmlRecords(i).ToCharArray(min, max - min))
                                lstData.Name = lstData.Name.Replace("&quot;", """")
                                lstData.Name = lstData.Name.Replace("\""", """")
                                lstData.Name = lstData.Name.Replace("&lt;", "<")
                                lstData.Name = lstData.Name.Replace("&gt;", ">")
                                lstData.Name = lstData.Name.Trim()
                            End If
                        Else
                            lstData.Name = "!!!No Title!!!"
                        End If

                        i = i + 1
                        ' The entry is kept only when "hash=" is present and the last quote is not
                        ' exactly six characters after it, and No is then the 32 characters after
                        ' "hash=". A kept entry also steps over two more lines. A dropped entry
                        ' resumes scanning after its hash line, and running past the last line
                        ' throws into the Catch.
                        min = HtmlRecords(i).IndexOf("hash=")
                        max = HtmlRecords(i).LastIndexOf(""""c)
                        If Not (min = -1) And Not ((min + 6) = max) Then
                            min = min + Len("hash=")
                            lstData.No = New String(HtmlRecords(i).ToCharArray(min, 32))
                            i = i + 1
                            min = HtmlRecords(i).IndexOf(""""c) + 1
                            max = HtmlRecords(i).LastIndexOf(""""c) - 1
                            i = i + 1
                            min = HtmlRecords(i).IndexOf(""""c) + 1
                            max = HtmlRecords(i).LastIndexOf(""""c) - 1
                            listDataList.Add(lstData)
                        End If

                    End If
                End If
                i += 1
            End While

            ' Child i's file receives the entries of level i, one "hash<TAB>title" line each, and
            ' is overwritten even when no entry has that level. Child 0 gets no file.
            FileNo = FreeFile()
            For i = 1 To TreeBmsGroupList.Nodes(node_no).GetNodeCount(False) - 1
                FileOpen(FileNo, TreeBmsGroupList.Nodes(node_no).Nodes(i).Tag, OpenMode.Output)
                For Each Data As ListData In listDataList
                    If Data.Level = i Then
                        Print(FileNo, Data.No & vbTab)
                        Print(FileNo, Data.Name + vbCrLf)
                    End If
                Next
                FileClose(FileNo)
            Next i

            lblState.Text = "更新完了"
            lblState.Refresh()
        Catch e As System.Exception
        End Try

        Return listDataList.Count
    End Function
#End Region

#Region " スコア表示 "
    ''' <summary>
    ''' Adds one tblScore row per entry of list file FileName, tagged with GroupName, and adds the
    ''' player's result to shared counters: clear and rank tallies normally, or per-rival
    ''' win/lose/draw counts and score differences when IsVsRival is set. Counters are never reset
    ''' here, so ScoreViewDraw can sum several lists into one total.
    ''' </summary>
    Private Sub MyScoreView(ByVal FileName As String, ByVal GroupName As String, ByVal UpdateMode As Boolean, ByVal IsVsRival As Boolean)
        Dim i As Integer = 0
        Dim lstScore As System.Collections.ArrayList
        Dim ScoreFileName As String
        Dim URL As String
        Dim listDataList As System.Collections.ArrayList
        Dim dr As DataRow
        Dim rBlank As BmsScore
        Dim rMyScore As BmsScore

        listDataList = Load_ListData(FileName)
        rBlank = New BmsScore
        rBlank.comment = ""

        For Each lstData As ListData In listDataList
            lstScore = Nothing
            lblStateInfo.Text = lstData.Name
            lblStateInfo.Refresh()

            ' The cache file and the ranking URL are both keyed by the song hash, and the URL also
            ' carries the player ID from txtPlayerID.
            ScoreFileName = RankingScoreDir + lstData.No + ".dat"
            URL = My.Settings.LunaticRaveIR + lstData.No + My.Settings.LunaticRaveIR2 + txtPlayerID.Text

            ' Update mode always refetches and overwrites the cache. View mode fetches only when
            ' no cache file exists. A failed fetch gives Nothing, which Save_BmsScore does not
            ' write.
            If UpdateMode Then  'Update
                ' Bmsスコアをインターネットから取得する
                lstScore = LunaticRaveIrToMemory(URL)
                Save_BmsScore(ScoreFileName, lstScore)
            Else                'View
                If File.Exists(ScoreFileName) Then
                    lstScore = Load_BmsScore(ScoreFileName)
                Else
                    lstScore = LunaticRaveIrToMemory(URL)
                    Save_BmsScore(ScoreFileName, lstScore)
                End If
            End If

            ' The player's record is the last score whose player equals txtPlayerID. Without a
            ' match the blank record is used, so the song is counted under rBlank's clear and rank
            ' values.
            rMyScore = rBlank
            If lstScore IsNot Nothing Then
                If lstScore.Count > 0 Then
                    For Each rScore As BmsScore In lstScore
                        If rScore.player = txtPlayerID.Text Then
                            rMyScore = rScore
                        End If
                    Next
                End If
            End If

            If Not IsVsRival Then
                '通常モード
                m_MyScoreStatus.Clear(rMyScore.clear) += 1
                m_MyScoreStatus.Rank(rMyScore.rank) += 1
            Else
                '対戦モード
                For Each rivalStatus As VsRivalStatus In m_VsRivalStatus
                    ' Each rival's score is cleared before GetRivalScore, so a rival left unfilled
                    ' for this song keeps the blank record and drops out through the exscore > 0
                    ' test.
                    rivalStatus.Score(0) = rBlank 'スコアクリア
                Next
                Dim rRivalScore As BmsScore = GetRivalScore(lstData.No, m_VsRivalStatus, cmbRivalDiff.SelectedIndex, UpdateMode)   '仮常態のスコアリストセット
                For Each rivalStatus As VsRivalStatus In m_VsRivalStatus
                    ' A song counts only when both sides have an exscore above zero. For example,
                    ' 1500 against 1420 adds a win and +80 to ScoreDiff(0), while 1400 against
                    ' 1420 adds a loss and -20.
                    If (rMyScore.exscore > 0) And (rivalStatus.Score(0).exscore > 0) Then
                        If rMyScore.exscore > rivalStatus.Score(0).exscore Then
                            rivalStatus.Decide(0) += 1
                        ElseIf rMyScore.exscore < rivalStatus.Score(0).exscore Then
                            rivalStatus.Decide(1) += 1
                        Else
                            rivalStatus.Decide(2) += 1
                        End If
                        rivalStatus.ScoreDiff(0) += rMyScore.exscore - rivalStatus.Score(0).exscore
                    End If
                Next

                ' For a played song, the row's rank, exscore, rate and combo become differences
                ' from rRivalScore, so rival mode shows margins there. The other columns keep the
                ' player's own values.
                If rMyScore.exscore > 0 Then
                    rMyScore.rank -= rRivalScore.rank
                    rMyScore.exscore -= rRivalScore.exscore
                    rMyScore.rate -= rRivalScore.rate
                    rMyScore.combo -= rRivalScore.combo
                End If

            End If
            ' The "player" column receives the song title. Score columns are filled only when a
            ' score list with at least one row exists; otherwise the row carries just title, group
            ' and hash.
            dr = DataSet1.Tables("tblScore").NewRow
            dr.Item("player") = lstData.Name
            dr.Item("Group") = GroupName
            dr.Item("hash") = lstData.No

            If Not lstScore Is Nothing Then
                If lstScore.Count > 0 Then
                    dr.Item("rank") = rMyScore.rank
                    dr.Item("exscore") = rMyScore.exscore
                    dr.Item("rate") = rMyScore.rate
                    dr.Item("clear") = rMyScore.clear
                    dr.Item("combo") = rMyScore.combo
                    dr.Item("pgreat") = rMyScore.pgreat
                    dr.Item("great") = rMyScore.great
                    dr.Item("good") = rMyScore.good
                    dr.Item("bad") = rMyScore.bad
                    dr.Item("poor") = rMyScore.poor
                    dr.Item("random") = rMyScore.random
                    dr.Item("comment") = rMyScore.comment
                End If
            End If

            DataSet1.Tables("tblScore").Rows.Add(dr)

            ' The percentage uses the index before it is incremented. With three songs the bar
            ' shows 0, 33 and 67, then is reset to 0 rather than reaching 100.
            ProgressBar1.Value = (i * 100) / listDataList.Count
            ProgressBar1.Refresh()
            i += 1
        Next

        ProgressBar1.Value = 0
        lblStateInfo.Text = ""
    End Sub

    ''' <summary>
    ''' Rebuilds tblScore for the node selected in TreeBmsGroupList and writes a summary into
    ''' txtStatus. UpdateMode passes through to make MyScoreView refetch every song. The counters
    ''' for the mode chosen by the radio buttons are zeroed first, because MyScoreView only adds to
    ''' them.
    ''' </summary>
    Private Sub ScoreViewDraw(ByVal UpdateMode As Boolean)
        Dim rval_status As VsRivalStatus
        Dim i As Integer
        Dim ParentNode As TreeNode
        Dim ChildNode As TreeNode
        Dim MyClear(8) As Integer
        Dim MyRank(8) As Integer
        Dim strRivalStatus As String
        Dim vs_rival_status As VsRivalStatus
        Dim decide_num As Integer
        Dim j As Integer

        Me.txtStatus.Text = ""
        If Me.radioViewMyView1.Checked Then  'Myスコア
            ' New nine-element arrays zero the clear and rank tallies.
            m_MyScoreStatus.Clear = MyClear
            m_MyScoreStatus.Rank = MyRank
            Me.pnlRival.Visible = False
        Else  '対戦結果
            For Each rval_status In m_VsRivalStatus
                For i = 0 To rval_status.Decide.Length - 1
                    rval_status.Decide(i) = 0
                Next
                rval_status.ScoreDiff(0) = 0
            Next
            Me.pnlRival.Visible = True
        End If

        ' Mono's DataGrid cannot move its current row while rows are added to a bound, empty list,
        ' so the grid is unbound while the list is filled.
        DataGrid1.DataSource = Nothing
        ' A selected node without a parent loads nothing. A child whose Tag is "All" loads each
        ' sibling from index 1, passing its Tag as the list file and its Text as the group name;
        ' any other child loads only its own list.
        If TreeBmsGroupList.SelectedNode IsNot Nothing Then
            If TreeBmsGroupList.SelectedNode.Parent IsNot Nothing Then  '[No Group]以外がスタート
                If TreeBmsGroupList.SelectedNode.Tag = "All" Then
                    ParentNode = TreeBmsGroupList.SelectedNode.Parent 'Renew選択時は同じ親を持つノードを全部検索用のリストに追加する。
                    DataSet1.Tables("tblScore").Clear()
                    DataGrid1.CaptionText = TreeBmsGroupList.SelectedNode.Parent.Text
                    If Me.radioViewMyView1.Checked Then
                        DataGrid1.CaptionText += " - 自己スコア"
                    Else
                        DataGrid1.CaptionText += " - " & cmbRivalDiff.Text
                    End If
                    For j = 1 To ParentNode.GetNodeCount(False) - 1
                        lblState.Text = "Reading " & j & "/" & ParentNode.GetNodeCount(False) - 1
                        lblState.Refresh()
                        MyScoreView(CType(ParentNode.Nodes(j).Tag, String), ParentNode.Nodes(j).Text, UpdateMode, radioViewMyView2.Checked)
                        ' DoEvents between lists lets the window repaint and handle input during
                        ' long fetches.
                        Application.DoEvents()
                    Next j
                    lblState.Text = "Read OK"
                Else
                    ChildNode = TreeBmsGroupList.SelectedNode
                    lblState.Text = "Reading "
                    lblState.Refresh()

                    DataSet1.Tables("tblScore").Clear()
                    DataGrid1.CaptionText = ChildNode.Text
                    If Me.radioViewMyView1.Checked Then
                        DataGrid1.CaptionText += " - 自己スコア"
                    Else
                        DataGrid1.CaptionText += " - " & cmbRivalDiff.Text
                    End If
                    MyScoreView(CType(ChildNode.Tag, String), ChildNode.Text, UpdateMode, radioViewMyView2.Checked)
                    lblState.Text = "Read OK"
                End If
            End If
        End If
        DataGrid1.DataSource = dvMyScore

        If Me.radioViewMyView1.Checked Then  'Myスコア
            ' Total sums clear values 0 to 5 only, the same six printed below, and ranks 0 to 6
            ' print from E up to SS.
            Me.txtStatus.Text = vbCrLf + " Total : " + (m_MyScoreStatus.Clear(0) + m_MyScoreStatus.Clear(1) + m_MyScoreStatus.Clear(2) + m_MyScoreStatus.Clear(3) + m_MyScoreStatus.Clear(4) + m_MyScoreStatus.Clear(5)).ToString() + "曲" + vbCrLf + vbCrLf
            Me.txtStatus.AppendText(" Excellent : " & m_MyScoreStatus.Clear(5).ToString("000") + vbCrLf)
            Me.txtStatus.AppendText(" Perfect   : " & m_MyScoreStatus.Clear(4).ToString("000") + vbCrLf)
            Me.txtStatus.AppendText(" FullCombo : " & m_MyScoreStatus.Clear(3).ToString("000") + vbCrLf)
            Me.txtStatus.AppendText(" Nomal     : " & m_MyScoreStatus.Clear(2).ToString("000") + vbCrLf)
            Me.txtStatus.AppendText(" Failed    : " & m_MyScoreStatus.Clear(1).ToString("000") + vbCrLf)
            Me.txtStatus.AppendText(" NoPlay    : " & m_MyScoreStatus.Clear(0).ToString("000") + vbCrLf)
            Me.txtStatus.AppendText(vbCrLf)
            Me.txtStatus.AppendText(" SS : " & m_MyScoreStatus.Rank(6).ToString("000") + vbCrLf)
            Me.txtStatus.AppendText(" S  : " & m_MyScoreStatus.Rank(5).ToString("000") + vbCrLf)
            Me.txtStatus.AppendText(" A  : " & m_MyScoreStatus.Rank(4).ToString("000") + vbCrLf)
            Me.txtStatus.AppendText(" B  : " & m_MyScoreStatus.Rank(3).ToString("000") + vbCrLf)
            Me.txtStatus.AppendText(" C  : " & m_MyScoreStatus.Rank(2).ToString("000") + vbCrLf)
            Me.txtStatus.AppendText(" D  : " & m_MyScoreStatus.Rank(1).ToString("000") + vbCrLf)
            Me.txtStatus.AppendText(" E  : " & m_MyScoreStatus.Rank(0).ToString("000") + vbCrLf)
        Else
            Me.txtStatus.Text = ""
            For Each vs_rival_status In m_VsRivalStatus
                decide_num = vs_rival_status.Decide(0) + vs_rival_status.Decide(1) + vs_rival_status.Decide(2)

                strRivalStatus = ""
                ' With no decided songs the divisor becomes 1, so every share prints as 0.00%. For
                ' example, 12 wins, 6 losses and 2 draws give 60.00%, 30.00% and 10.00%, and a
                ' ScoreDiff of 240 prints an average of +12.
                If decide_num = 0 Then decide_num = 1
                strRivalStatus = strRivalStatus & " " & vs_rival_status.Name + vbCrLf
                strRivalStatus += " Win  : " & vs_rival_status.Decide(0).ToString("000") & " (" & String.Format("{0:#0.00%}", vs_rival_status.Decide(0) / decide_num) & ")" + vbCrLf
                strRivalStatus += " Lose : " & vs_rival_status.Decide(1).ToString("000") & " (" & String.Format("{0:#0.00%}", vs_rival_status.Decide(1) / decide_num) & ")" + vbCrLf
                strRivalStatus += " Draw : " & vs_rival_status.Decide(2).ToString("000") & " (" & String.Format("{0:#0.00%}", vs_rival_status.Decide(2) / decide_num) & ")" + vbCrLf
                strRivalStatus += " 平均スコア差 : " & String.Format("{0:+#;-#;0}", vs_rival_status.ScoreDiff(0) / decide_num) + vbCrLf + vbCrLf
                Me.txtStatus.AppendText(strRivalStatus)

                ' The same summary text also becomes the caption of that rival's radio button.
                vs_rival_status.radioSelect.Text = strRivalStatus
            Next
        End If
        System.GC.Collect()
    End Sub

    ''' <summary>
    ''' Builds a RowFilter from the clear, rank, exscore and rate conditions whose comp flag is set,
    ''' joins them with AND, and applies the result to dvDst. The empty If branches leave out the
    ''' separator before the first condition. With bFilter False the filter is an empty string,
    ''' which shows every row.
    ''' </summary>
    Private Sub ScoreListFilter(ByVal dvDst As DataView, ByVal fi As FilterInfo, ByVal bFilter As Boolean)
        Dim strFilter As String = ""

        If bFilter Then
            If fi.Clear.comp Then
                strFilter = strFilter & fi.Clear.GetFilterString("clear")
            End If

            If fi.RANK.comp Then
                If strFilter = "" Then
                Else
                    strFilter = strFilter & " AND "
                End If
                strFilter = strFilter & fi.RANK.GetFilterString("rank")
            End If

            If fi.EXSCORE.comp Then
                If strFilter = "" Then
                Else
                    strFilter = strFilter & " AND "
                End If
                strFilter = strFilter & fi.EXSCORE.GetFilterString("exscore")
            End If

            If fi.RATE.comp Then
                If strFilter = "" Then
                Else
                    strFilter = strFilter & " AND "
                End If
                strFilter = strFilter & fi.RATE.GetFilterString("rate")
            End If
        End If
        dvDst.RowFilter = strFilter
    End Sub
#End Region

#Region "Focusされるまで定義しておこう"
#End Region

End Class
