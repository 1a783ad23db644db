''' <summary>
''' Checks the score view. With table ★1 selected, tblScore holds one row per listed song, with the
''' song title in its player column. The player's numbers come from each chart's ranking page, which
''' is also cached under bms_data/ranking_score, and the status text counts the results.
''' </summary>
Public Class ScoreTests
    <Fact>
    Public Sub SelectingATableListsThePlayersScoresAndCounts()
        Using server As New PageServer, f = ShowStarOne(server)
            Assert.Equal(2, f.tblScore.Rows.Count)
            Assert.Equal("Song One", ScoreRow(f, 0, "player"))
            Assert.Equal(1300, Num(f, 0, "exscore"))
            Assert.Equal(3, Num(f, 0, "clear"))
            Assert.Equal("nice", ScoreRow(f, 0, "comment"))
            Assert.Equal(1800, Num(f, 1, "exscore"))
            Assert.True(File.Exists("bms_data/ranking_score/" & H1 & ".dat"))

            f.chkStatus.Checked = True
            Assert.True(f.txtStatus.Visible)
            Dim status = f.txtStatus.Text
            Assert.Contains(" Total : 2曲", status)
            Assert.Contains(" Perfect   : 001", status)
            Assert.Contains(" FullCombo : 001", status)
            Assert.Contains(" NoPlay    : 000", status)
            Assert.Contains(" SS : 001", status)
            Assert.Contains(" A  : 001", status)
        End Using
    End Sub

    <Fact>
    Public Sub ASecondViewReadsTheCacheAndUpdateFetchesAgain()
        ' Declared outside the Using block so the form outlives the first server.
        Dim f As frmMain
        Using server As New PageServer
            f = ShowStarOne(server)
        End Using
        ' The first server is closed by now, so the next selection can only be served from the
        ' cache files.
        Using f
            SelectTable(f, 0)
            Assert.Equal("LR難易度表 - 自己スコア", f.DataGrid1.CaptionText)
            Assert.Equal(1300, Num(f, 0, "exscore"))

            Using server As New PageServer
                server.Chart(H1, "4,alice,1400,70,3,700,600,200,100,10,20,1,")
                ' H2's page now has no rows.
                server.Chart(H2)
                SelectTable(f, 1)
                f.btnUpdate.PerformClick()
                Assert.Equal(1400, Num(f, 0, "exscore"))
                ' An empty ranking leaves the cell DBNull, whereas a ranking that lacks the player
                ' gives 0 and an empty comment, as the next test shows.
                Assert.True(IsDBNull(ScoreRow(f, 1, "exscore")))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub APlayerMissingFromTheRankingHasNoScores()
        Using server As New PageServer, f = ShowStarOne(server, "zed")
            ' zed is in neither page, so both songs count as unplayed.
            Assert.Equal(0, Num(f, 0, "exscore"))
            Assert.Equal("", ScoreRow(f, 1, "comment"))
            Assert.Contains(" NoPlay    : 002", f.txtStatus.Text)
            Assert.Contains(" E  : 002", f.txtStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ThePlayerIdIsReadBackAtTheNextStart()
        Dim f = StartFresh()
        f.txtPlayerID.Text = "alice"
        ' Setting Text in code raises no Validated event, so the event is raised by hand to make
        ' the form store the id.
        Raise(f.txtPlayerID, "OnValidated", EventArgs.Empty)
        ' Restart disposes f, so only the new form needs a Using block.
        Using again = Restart(f)
            Assert.Equal("alice", again.txtPlayerID.Text)
        End Using
    End Sub
End Class
