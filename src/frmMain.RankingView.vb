' Loads, caches and shows the online ranking for the chart selected in the main score grid.
' RankingViewDraw gets the selected chart's hash from SelectedBmsToLRHash. RankingView then fills
' the ranking table from a per-hash cache file, or from LunaticRaveIrToMemory at a URL built from
' settings, the hash and the player ID when there is no cache or an update is forced.
' GetRivalScore reads the same cache file, merges rival entries into the rival structures and
' picks one comparison score by mode. The other helpers handle HTTP reads, the executable path,
' and grid column hiding saved to an ini file through Win32 profile calls.
Option Explicit On
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Windows.Forms.DataGridTableStyle
Imports System.Windows.Forms.DataGridColumnStyle
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    '現在選択しているBMSのランキンググラフを描画する
#End Region

#Region "Categorized Constants"
#End Region

#Region "Ordinary Variables"
#End Region

#Region "Categorized Variables"

#End Region

#Region "Groups"
    '自分のスコアの統計データ
    Protected Structure MyScoreStatus
        ''' <summary>
        ''' Each element holds a count of scores, per clear result in Clear and per score rank in
        ''' Rank.
        ''' </summary>
        Dim Clear() As Integer  'クリア結果の統計
        Dim Rank() As Integer   'スコアRANK統計
    End Structure

    'ライバルのスコア
    Protected Structure VsRivalStatus
        Dim Decide() As Integer     '判定人数(ポイントの多い判定)
        Dim ScoreDiff() As Integer  '自己ベストを最新でない自分のスコア
        Dim Name As String          'ライバルの名前
        Dim Active As Boolean       '参照するかどうか(参加しない時 False)
        ''' <summary>
        ''' Only element 0 is read or written in this code. Because the array is a reference held
        ''' inside the structure, writing Score(0) through a loop copy of the structure still
        ''' changes the caller's Rivals entry.
        ''' </summary>
        Dim Score() As BmsScore     'ライバル自身のスコア
        Dim radioSelect As RadioButton
    End Structure
#End Region

#Region "Function"
    '指定された条件に合ったスコアをランキングデータから抽出する関数
    Private Function GetRivalScore(ByVal LRHash As String, _
        ByRef Rivals As ArrayList, ByVal DiffMode As Integer, ByVal UpdateMode As Boolean) As BmsScore
        ' GetRivalScore and RankingView build the same cache path and URL, so a download by either
        ' one becomes the cache that the other reads.
        Dim strRankingScoreDat As String
        Dim strRankingUrl As String
        Dim aryRivalScores As New ArrayList
        Dim RivalScore As New BmsScore
        Dim score As BmsScore
        Dim RIVAL As VsRivalStatus
        strRankingScoreDat = RankingScoreDir & LRHash & ".dat"
        strRankingUrl = My.Settings.LunaticRaveIR & LRHash & My.Settings.LunaticRaveIR2 & txtPlayerID.Text

        ' A forced update always goes to the network and then saves the result, whatever it is, to
        ' the cache file.
        If UpdateMode Then
            '強制更新なら
            aryRivalScores = LunaticRaveIrToMemory(strRankingUrl)
            ' A forced update overwrites the cache with whatever was fetched, unless the fetch failed.
            Save_BmsScore(strRankingScoreDat, aryRivalScores)
        Else
            'キャッシュファイル有無&ソート順の確認
            If File.Exists(strRankingScoreDat) Then
                'キャッシュあり
                aryRivalScores = Load_BmsScore(strRankingScoreDat)
            Else
                'キャッシュ無し
                aryRivalScores = LunaticRaveIrToMemory(strRankingUrl)
                ' On a cache miss the result is saved only when it has entries, so an empty fetch
                ' leaves no file and the next call tries the network again.
                If aryRivalScores IsNot Nothing AndAlso aryRivalScores.Count > 0 Then Save_BmsScore(strRankingScoreDat, aryRivalScores)
            End If
        End If
        ' Later code loops over and counts the list, so a Nothing result is replaced by an empty
        ' list.
        If aryRivalScores Is Nothing Then aryRivalScores = New ArrayList

        'ライバルのスコアを統合する
        For Each score In aryRivalScores
            ' Ranking entries are matched to rivals by exact player name. The first rival with
            ' that name takes the entry, and a rival with no matching entry keeps whatever
            ' Score(0) held before.
            For Each RIVAL In Rivals
                If RIVAL.Name = score.player Then
                    RIVAL.Score(0) = score
                    Exit For
                End If
            Next
        Next

        '引数"DiffMode"に対応するスコアを抽出する
        Select Case DiffMode
            Case 0
                ' Mode 0 returns the rival chosen by m_RivalSelectedIndex, so that index must lie
                ' inside Rivals.
                RivalScore = CType(Rivals(m_RivalSelectedIndex).Score(0), BmsScore)
            Case 1
                'ライバル中ベストスコア
                For Each RIVAL In Rivals
                    ' Keeps the highest exscore. The comparison starts from the freshly created
                    ' RivalScore, so that object is returned if no rival's exscore is above its
                    ' starting exscore.
                    If RIVAL.Score(0).exscore > RivalScore.exscore Then
                        RivalScore = RIVAL.Score(0)
                    End If
                Next
            Case 2
                'ライバル中平均点スコア
                Dim intCurrentRow As Integer = 0    '現在処理中の行番号
                For Each RIVAL In Rivals
                    ' Only rivals with a positive exscore are summed, so an unplayed entry does
                    ' not pull the average down. For exscores 1200, 0 and 1001, the sum is 2201
                    ' over 2 rows.
                    If RIVAL.Score(0).exscore > 0 Then
                        RivalScore.exscore += RIVAL.Score(0).exscore
                        RivalScore.combo += RIVAL.Score(0).combo
                        RivalScore.pgreat += RIVAL.Score(0).pgreat
                        RivalScore.great += RIVAL.Score(0).great
                        RivalScore.good += RIVAL.Score(0).good
                        RivalScore.bad += RIVAL.Score(0).bad
                        RivalScore.poor += RIVAL.Score(0).poor
                        RivalScore.rank += RIVAL.Score(0).rank
                        intCurrentRow += 1
                    End If
                Next

                If intCurrentRow > 0 Then
                    ' The "/" operator gives a Double, and CType to Integer rounds half to even.
                    ' In the example above, 2201 / 2 = 1100.5 becomes 1100. Fields such as rate,
                    ' random and comment are not averaged.
                    RivalScore.exscore = CType(RivalScore.exscore / intCurrentRow, Integer)
                    RivalScore.combo = CType(RivalScore.combo / intCurrentRow, Integer)
                    RivalScore.pgreat = CType(RivalScore.pgreat / intCurrentRow, Integer)
                    RivalScore.great = CType(RivalScore.great / intCurrentRow, Integer)
                    RivalScore.good = CType(RivalScore.good / intCurrentRow, Integer)
                    RivalScore.bad = CType(RivalScore.bad / intCurrentRow, Integer)
                    RivalScore.poor = CType(RivalScore.poor / intCurrentRow, Integer)
                    RivalScore.rank = CType(RivalScore.rank / intCurrentRow, Integer)
                End If

            Case 3
                'ライバル中が全滅している場合
                RivalScore.exscore = 32767
                ' Finds the lowest positive exscore. Starting at 32767 lets the first real score
                ' below that value replace the placeholder.
                For Each RIVAL In Rivals
                    If RIVAL.Score(0).exscore > 0 Then
                        If RIVAL.Score(0).exscore < RivalScore.exscore Then RivalScore = RIVAL.Score(0)
                    End If
                Next

            Case 4
                '全員中第1位スコア
                If aryRivalScores.Count > 0 Then RivalScore = CType(aryRivalScores(0), BmsScore)

            Case 5
                '全員平均点スコア
                Dim intCurrentRow As Integer = 0    '現在処理中の行番号
                ' Same averaging as mode 2, but over every ranking entry with a positive exscore,
                ' and the clear value is averaged as well.
                For Each score In aryRivalScores
                    If score.exscore > 0 Then
                        RivalScore.clear += score.clear
                        RivalScore.exscore += score.exscore
                        RivalScore.combo += score.combo
                        RivalScore.pgreat += score.pgreat
                        RivalScore.great += score.great
                        RivalScore.good += score.good
                        RivalScore.bad += score.bad
                        RivalScore.poor += score.poor
                        RivalScore.rank += score.rank
                        intCurrentRow += 1
                    End If
                Next
                If intCurrentRow > 0 Then
                    RivalScore.clear = CType(RivalScore.clear / intCurrentRow, Integer)
                    RivalScore.exscore = CType(RivalScore.exscore / intCurrentRow, Integer)
                    RivalScore.combo = CType(RivalScore.combo / intCurrentRow, Integer)
                    RivalScore.pgreat = CType(RivalScore.pgreat / intCurrentRow, Integer)
                    RivalScore.great = CType(RivalScore.great / intCurrentRow, Integer)
                    RivalScore.good = CType(RivalScore.good / intCurrentRow, Integer)
                    RivalScore.bad = CType(RivalScore.bad / intCurrentRow, Integer)
                    RivalScore.poor = CType(RivalScore.poor / intCurrentRow, Integer)
                    RivalScore.rank = CType(RivalScore.rank / intCurrentRow, Integer)
                End If

            Case 6
                '全体が全滅している場合
                If aryRivalScores.Count > 0 Then RivalScore = CType(aryRivalScores(aryRivalScores.Count - 1), BmsScore)

            Case 7
                '自分より1つ上の記録
                Dim intRowLoop As Integer = 0   '行カウンタ
                For intRowLoop = 0 To aryRivalScores.Count - 1
                    ' Finds the player's own row by ID and takes the row before it. A player on
                    ' the first row gets their own row back.
                    If txtPlayerID.Text = aryRivalScores(intRowLoop).player Then
                        If intRowLoop > 0 Then
                            RivalScore = CType(aryRivalScores(intRowLoop - 1), BmsScore)
                        Else
                            RivalScore = CType(aryRivalScores(0), BmsScore)
                        End If
                        Exit For
                    End If
                Next

                ' Falls back to the last row if the player was not found. The same fallback also
                ' applies when the chosen row's exscore is 0.
                If RivalScore.exscore = 0 And aryRivalScores.Count > 0 Then
                    '見つからなければ、全体最下位
                    RivalScore = CType(aryRivalScores(aryRivalScores.Count - 1), BmsScore)
                End If

            Case 8
                '自分より一つ下の記録
                Dim intRowLoop As Integer = 0   '行カウンタ
                For intRowLoop = 0 To aryRivalScores.Count - 1
                    If txtPlayerID.Text = aryRivalScores(intRowLoop).player Then
                        ' If the player is on the last row, nothing is picked, and the fallback
                        ' below then returns that same last row. For 10 entries with the player at
                        ' index 9, index 9 is returned.
                        If intRowLoop >= aryRivalScores.Count - 1 Then
                            Exit For
                        Else
                            RivalScore = CType(aryRivalScores(intRowLoop + 1), BmsScore)
                        End If
                        Exit For
                    End If
                Next

                If RivalScore.exscore = 0 And aryRivalScores.Count > 0 Then
                    '見つからなければ、全体最下位
                    RivalScore = CType(aryRivalScores(aryRivalScores.Count - 1), BmsScore)
                End If

        End Select
        ' A DiffMode outside 0 to 8 returns the freshly created BmsScore.
        Return RivalScore
    End Function

    'ランキングをデータビューにコピーする
    '引数："LRHash"にはBMSファイルのMD5ハッシュ値を入れる。
    Private Function RankingView(ByVal LRHash As String, ByRef ViewDataSet As DataSet, ByVal UpdateMode As Boolean) As Integer
        ' Stays 999 when the player's ID is not in the list. Otherwise it becomes the player's
        ' 1-based position, and a later duplicate of the ID overwrites an earlier one.
        Dim intRanking As Integer = 999                 '5桁目以降の自分のスコアランキング(表示用)
        Dim intCurrentRow As Integer = 0                '現在処理中の行番号
        Dim strRankingScoreDat As String                'スコアキャッシュデータの保管場所
        Dim strRankingUrl As String                     'ランキングデータのURL
        Dim aryRankingScores As New ArrayList           'スコアデータから抽出された最新のデータの保管先
        Dim myBestscore As BmsScore                     '各行のスコアデータ(一時保管先)
        Dim NewRecord As DataRow                        'データテーブルの新しいレコード(一時保管先)

        strRankingScoreDat = RankingScoreDir & LRHash & ".dat"
        strRankingUrl = My.Settings.LunaticRaveIR & LRHash & My.Settings.LunaticRaveIR2 & txtPlayerID.Text

        If UpdateMode Then
            '強制更新なら
            aryRankingScores = LunaticRaveIrToMemory(strRankingUrl)
            Save_BmsScore(strRankingScoreDat, aryRankingScores)
        Else
            'キャッシュファイル有無&ソート順の確認
            If File.Exists(strRankingScoreDat) Then
                'キャッシュあり
                aryRankingScores = Load_BmsScore(strRankingScoreDat)
            Else
                'キャッシュ無し
                aryRankingScores = LunaticRaveIrToMemory(strRankingUrl)
                Save_BmsScore(strRankingScoreDat, aryRankingScores)
            End If
        End If
        If aryRankingScores Is Nothing Then aryRankingScores = New ArrayList

        ' Each cached entry becomes one row of Tables(0), in list order. The column names used
        ' below must exist in that table's schema.
        For Each myBestscore In aryRankingScores
            NewRecord = ViewDataSet.Tables(0).NewRow()
            '自分のスコアかチェック
            If myBestscore.player = txtPlayerID.Text Then
                intRanking = intCurrentRow + 1    '4桁目以降のランキング発見
            End If

            '以下、スコアキャッシュをデータビューのレコードセットに移し変える
            NewRecord("rank") = myBestscore.rank
            NewRecord("player") = myBestscore.player
            NewRecord("exscore") = myBestscore.exscore
            NewRecord("rate") = myBestscore.rate
            NewRecord("clear") = myBestscore.clear
            NewRecord("combo") = myBestscore.combo
            NewRecord("pgreat") = myBestscore.pgreat
            NewRecord("great") = myBestscore.great
            NewRecord("good") = myBestscore.good
            NewRecord("bad") = myBestscore.bad
            NewRecord("poor") = myBestscore.poor
            NewRecord("random") = myBestscore.random
            NewRecord("comment") = myBestscore.comment
            ViewDataSet.Tables(0).Rows.Add(NewRecord)
            ' The value is taken before the counter is incremented, so with 50 entries the bar
            ' runs 0, 2, … 98 and is then reset. Count is at least 1 inside the loop, so the
            ' division is never by zero.
            ProgressBar1.Value = CType(intCurrentRow * 100 / aryRankingScores.Count, Integer)
            ProgressBar1.Refresh()
            intCurrentRow += 1
        Next
        ProgressBar1.Value = 0
        Return intRanking
    End Function

    '2個目のランキング一覧を描画する
    Private Sub RankingViewDraw(ByVal UpdateMode As Boolean)
        Dim BoolMyRankingUpdate As Boolean  'ランキングの自己データの強制更新
        Dim BoolRankingUpdate As Boolean    'ランキング全体データの強制更新
        Dim strLRHash As String             'MD5ハッシュ
        ' A forced update overrides both menu settings. Only BoolRankingUpdate is passed on to
        ' RankingView.
        If UpdateMode Then
            '強制更新ならば
            BoolMyRankingUpdate = True
            BoolRankingUpdate = True
        Else
            'キャッシュの優先確認
            BoolMyRankingUpdate = Me.mnuAlwaysMyRankingUpdate.Checked
            BoolRankingUpdate = Me.mnuAlwaysRankingUpdate.Checked
        End If

        strLRHash = SelectedBmsToLRHash()

        ' Runs only when a chart is selected and the ranking view is turned on from its menu item.
        If strLRHash <> "" And mnuRankingView.Checked Then
            lblState.Text = "Reading"
            lblState.Refresh()
            '表示の実行
            ' Unbound while filled, as the score list is in ScoreViewDraw.
            DataGrid3.DataSource = Nothing
            ' Clears the rows while the grid is unbound, so RankingView refills the table from
            ' scratch rather than adding to old rows.
            DataSet2.Tables(0).Clear()
            Dim Ranking As Integer = RankingView(strLRHash, DataSet2, BoolRankingUpdate)
            DataGrid3.DataSource = dvRanking
            ' Column 2 of the current main-grid row supplies the caption's chart text, followed by
            ' the position returned by RankingView, or 999 if the player was not found.
            DataGrid3.CaptionText = DataGrid1.Item(DataGrid1.CurrentRowIndex, 2) & " - ID別トップランキング中 " & Ranking & "位"
            lblState.Text = "Read OK"
            If DataGrid3.AllowNavigation And dvRanking.Count > 0 Then DataGrid3.CurrentRowIndex = 0
            ' Refresh forces the ranking graph box to repaint, which redraws the graph from the
            ' newly loaded data.
            pctRankingGraph.Refresh()       'グラフ描画
        End If
        ' Runs on every call, even when nothing was loaded.
        GC.Collect()
    End Sub

    'HTTP接続を管理する
    Private Function HttpGet(ByVal url As String, ByVal cc As CookieContainer) As String
        'WebRequestオブジェクトの作成
        Dim req As HttpWebRequest = CType(HttpWebRequest.Create(url), HttpWebRequest)
        'Cookieコンテナを指定
        req.CookieContainer = cc
        'サーバーからの応答を受信するためのWebResponseを取得
        Dim res As WebResponse = req.GetResponse()
        '応答データを受信するためのStreamを取得
        Dim resStream As Stream = res.GetResponseStream()

        Dim data As String

        '受信して表示
        Dim sr As New StreamReader(resStream, m_encoder)
        ' Reads the whole response body as text, decoded with m_encoder.
        data = sr.ReadToEnd()
        sr.Close()

        'リソースを解放する
        resStream.Close()

        Return data

    End Function

    'バイナリデータを返す
    Private Function HttpGetStream(ByVal url As String, ByVal cc As CookieContainer) As Stream
        'WebRequestオブジェクトの作成
        Dim req As HttpWebRequest = CType(HttpWebRequest.Create(url), HttpWebRequest)
        'Cookieコンテナを指定
        req.CookieContainer = cc
        'サーバーからの応答を受信するためのWebResponseを取得
        Dim res As WebResponse = req.GetResponse()
        '応答データを受信するためのStreamを取得
        Dim resStream As Stream = res.GetResponseStream()

        ' The caller receives the open response stream and is responsible for reading it and
        ' closing it.
        Return resStream

    End Function

    '実行ファイルのファイルパスを返却する
    Public Shared Function GetAppPath() As String
        ' GetDirectoryName returns the path without a trailing separator, so anything appended to
        ' it must begin with one.
        Return IO.Path.GetDirectoryName( _
                System.Reflection.Assembly.GetExecutingAssembly.Location)
    End Function

    '各データグリッドの列を短縮化する
    Private Sub DataGrid_RowEnable(ByVal RowNumber As Integer, ByRef MenuObj As MenuItem, ByVal RowEnable As Boolean)
        ' RowNumber indexes DataGrid1's columns, and DataGrid3's matching column sits one position
        ' lower. RowNumber 3, for example, maps to DataGrid3 column 2. RowNumber must therefore be
        ' at least 1.
        MenuObj.Checked = RowEnable
        If Not RowEnable Then
            '列を短縮する
            DataGrid1.TableStyles(0).GridColumnStyles(RowNumber).Width = 0
            DataGrid3.TableStyles(0).GridColumnStyles(RowNumber - 1).Width = 0
            'config.iniに書き込み
            IniFileHandler.WritePrivateProfileString("LunaticRaveIRmemo PE", _
                "ScoreGrid_" & RowNumber, "0", GetAppPath() & IniFileName)
        Else
            '列を拡大する
            DataGrid1.TableStyles(0).GridColumnStyles(RowNumber).Width = m_ScoreColumnRowWidth(RowNumber)
            DataGrid3.TableStyles(0).GridColumnStyles(RowNumber - 1).Width = m_ScoreColumnRowWidth(RowNumber)
            'config.iniに書き込み
            IniFileHandler.WritePrivateProfileString("LunaticRaveIRmemo PE", _
                "ScoreGrid_" & RowNumber, "1", GetAppPath() & IniFileName)
        End If
    End Sub

    'フォーカス枠を描画するかどうか
    Protected Overrides ReadOnly Property ShowFocusCues() As Boolean
        Get
            ' Returning False means this form never shows keyboard focus cues.
            Return False
        End Get
    End Property

    '現在選択されているBMSからLRHash値を得る
    Private Function SelectedBmsToLRHash() As String
        SelectedBmsToLRHash = ""
        ' Returns an empty string when the score view has no rows. Otherwise it returns column 14
        ' of the current main-grid row, which is the hash that callers use in cache file names and
        ' URLs.
        If dvMyScore.Count > 0 Then SelectedBmsToLRHash = CType(DataGrid1.Item(DataGrid1.CurrentRowIndex, 14), String)
    End Function
#End Region


End Class

''' <summary>
''' Holds Win32 declarations for reading and writing ini-style profile files. The "A" entry points
''' pass strings as ANSI.
''' </summary>
Friend Class IniFileHandler
    ' Win32 APIの宣言
    Declare Function GetPrivateProfileString Lib "KERNEL32.DLL" Alias "GetPrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Uses the same entry point as above but fills a raw byte buffer, so the caller must decode
    ''' the bytes.
    ''' </summary>
    Declare Function GetPrivateProfileStringByByteArray Lib "KERNEL32.DLL" Alias "GetPrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As Byte(), ByVal nSize As Integer, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Returns the integer stored under the key, or nDefault if the key cannot be read as a number.
    ''' </summary>
    Declare Function GetPrivateProfileInt Lib "KERNEL32.DLL" Alias "GetPrivateProfileIntA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Writes one key's value and creates the file or section if either is missing. A nonzero
    ''' return means success.
    ''' </summary>
    Declare Function WritePrivateProfileString Lib "KERNEL32.DLL" Alias "WritePrivateProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

End Class
