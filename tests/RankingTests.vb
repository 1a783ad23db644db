''' <summary>
''' Checks the ranking pane against pages from a local PageServer. ShowStarOne serves H1 and H2 and
''' selects table ★1, and each test then moves DataGrid1's current row to pick a song and reads
''' tblRankingScore and DataGrid3's caption. Fetched rankings are cached in the working folder. The
''' tests tell a fetch from a cache read by counting server.Requests or by changing the served page.
''' </summary>
Public Class RankingTests
    <Fact>
    Public Sub SelectingASongListsItsRankingWithThePlayersPlace()
        Using server As New PageServer, f = ShowStarOne(server)
            ' Row 1 is Song Two. Its page lists alice first and carol second, so the caption's 1位
            ' is alice's position in the list, not her rank value of 6.
            f.DataGrid1.CurrentRowIndex = 1
            Application.DoEvents()
            Assert.Equal(2, f.tblRankingScore.Rows.Count)
            Assert.Equal("carol", f.tblRankingScore.Rows(1)("player"))
            Assert.Equal("Song Two - ID別トップランキング中 1位", f.DataGrid3.CaptionText)

            f.DataGrid1.CurrentRowIndex = 0
            Assert.Equal(3, f.tblRankingScore.Rows.Count)
            ' In Song One's page alice comes second after erin, hence 2位.
            Assert.Equal("Song One - ID別トップランキング中 2位", f.DataGrid3.CaptionText)

            ' A player absent from the ranking is shown as 999位.
            f.txtPlayerID.Text = "zed"
            f.DataGrid1.CurrentRowIndex = 1
            Assert.Equal("Song Two - ID別トップランキング中 999位", f.DataGrid3.CaptionText)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateFetchesTheRankingAgain()
        Using server As New PageServer, f = ShowStarOne(server)
            ' The H2 page now has three rows, but selecting the song still shows the two cached
            ' ones until the update button fetches again.
            server.Chart(H2, "6,alice,1800,90,4,999,850,100,20,5,5,0,", "5,dave,1500,75,2,400,600,300,100,40,60,2,", "3,carol,1200,60,1,400,500,200,100,40,60,2,")
            f.DataGrid1.CurrentRowIndex = 1
            Assert.Equal(2, f.tblRankingScore.Rows.Count)
            f.btnRankingViewUpdate.PerformClick()
            Assert.Equal(3, f.tblRankingScore.Rows.Count)
            Assert.Equal("dave", f.tblRankingScore.Rows(1)("player"))

            ' Commas in a name or a comment survive the cache; a failed update keeps the cache.
            server.Pages("ir/" & H2 & ".html") = RankingPage("6,alice,1800,90,4,999,850,100,20,5,5,0,", "5,dave,1500,75,2,400,600,300,100,40,60,2,gg").Replace("dave", "dave, jr").Replace(">gg<", ">gg, wp<")
            f.btnRankingViewUpdate.PerformClick()
            ' With the page gone the server answers 404, so this update fails and the cached comma
            ' page must stay.
            server.Pages.Remove("ir/" & H2 & ".html")
            f.btnRankingViewUpdate.PerformClick()
            ' Leaving the row and coming back reads the song's ranking again.
            f.DataGrid1.CurrentRowIndex = 0
            f.DataGrid1.CurrentRowIndex = 1
            Assert.Equal(2, f.tblRankingScore.Rows.Count)
            Assert.Equal("dave, jr", f.tblRankingScore.Rows(1)("player"))
            Assert.Equal(1500, f.tblRankingScore.Rows(1)("exscore"))
            Assert.Equal("gg, wp", f.tblRankingScore.Rows(1)("comment"))
            ' alice's row in the comma page had an empty comment.
            Assert.Equal("", f.tblRankingScore.Rows(0)("comment"))
        End Using
    End Sub

    <Fact>
    Public Sub TheOptionsAndTheViewToggleSurviveARestart()
        Using server As New PageServer
            ' This is not in a Using block because Restart closes and disposes this form.
            Dim f = ShowStarOne(server)
            f.mnuAlwaysRankingUpdate.PerformClick()
            f.mnuAlwaysMyRankingUpdate.PerformClick()
            f.mnuRankingView.PerformClick()
            Assert.False(f.chkRankingView.Checked)
            Using again = Restart(f)
                Assert.True(again.mnuAlwaysRankingUpdate.Checked)
                Assert.True(again.mnuAlwaysMyRankingUpdate.Checked)
                Assert.False(again.mnuRankingView.Checked)
                Assert.False(again.pnlRankingView.Visible)

                again.chkRankingView.Checked = True
                Assert.True(again.pnlRankingView.Visible)
                Assert.Contains("RankingViewVisible=1", Ini())
                ' Both charts are cached, yet the options fetch them again.
                Dim before = server.Requests
                again.txtPlayerID.Text = "alice"
                SelectTable(again, 1)
                ' Selecting the table requests both chart pages, once each.
                Assert.Equal(before + 2, server.Requests)
                again.DataGrid1.CurrentRowIndex = 1
                ' Picking a song then requests its ranking again.
                Assert.True(server.Requests > before + 2)
            End Using
        End Using
    End Sub
End Class
