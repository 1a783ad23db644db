''' <summary>
''' Checks the list refresh and the bulk ranking fetch. TablePage builds a difficulty-table page
''' whose mname script array holds one multi-line record per song, made by Record. mnuListUpdate
''' reads that page from the server and writes group_1/&lt;level&gt;.dat in Shift_JIS, which
''' ListFile reads back.
''' </summary>
Public Class TableTests
    Private Shared Function Record(ByVal id As Integer, ByVal level As String, ByVal title As String, ByVal hash As String) As String
        ' Each record holds an id, a level string, a title, an IR link containing the hash, an
        ' artist and an empty field.
        Return "[" & id & ",""" & level & """," & vbLf & """" & title & """," & vbLf &
            """<a href='ir/" & hash & ".html?hash=" & hash & "'>IR</a>""," & vbLf & """artist""," & vbLf & """""]," & vbLf
    End Function

    Private Shared Function TablePage(ByVal records As String) As String
        Return "<html><head><script type=""text/javascript"">" & vbLf & "//曲のデータ" & vbLf & "var mname = [" & vbLf &
            records & "];" & vbLf & "</script></head><body></body></html>" & vbLf
    End Function

    Private Shared Function ListFile(ByVal level As Integer) As String
        Return File.ReadAllText("bms_data/group_1/" & level & ".dat", SJis)
    End Function

    <Fact>
    Public Sub RefreshWritesEachLevelsListFile()
        Using server As New PageServer
            server.Pages("table.html") = TablePage(
                Record(1, "★1", "Song One", H1) & Record(2, "★2", "<a href='x'>アルファ光線</a>", H2) & Record(3, "★1", "Song &quot;Three&quot;", H3) &
                Record(4, "★∞", "Song Four", H4) & Record(5, "(^^)", "Song Five", H5) & Record(6, "★?", "Song Six", H6))
            server.Chart(H2, "4,alice,1300,65,3,700,550,200,100,10,20,1,")
            Using f = StartFresh()
                f.mnuListUpdate.PerformClick()
                ' ★1 gathers the first and third records, in page order.
                Assert.Equal(H1 & vbTab & "Song One" & vbCrLf & H3 & vbTab & "Song ""Three""" & vbCrLf, ListFile(1))
                Assert.Equal(H2 & vbTab & "アルファ光線" & vbCrLf, ListFile(2))
                ' ★3 has no songs, but its file is still written, empty.
                Assert.Equal("", ListFile(3))
                Assert.Equal(H4 & vbTab & "Song Four" & vbCrLf, ListFile(25))
                ' Levels outside the numbered stars map to the last files: ★∞ to 25, (^^) to 26
                ' and ★? to 27.
                Assert.Equal(H5 & vbTab & "Song Five" & vbCrLf, ListFile(26))
                Assert.Equal(H6 & vbTab & "Song Six" & vbCrLf, ListFile(27))
                Assert.Equal("更新完了", f.lblState.Text)

                f.txtPlayerID.Text = "alice"
                SelectTable(f, 2)
                ' The Japanese title survives the Shift_JIS write and read, and H2's ranking
                ' supplies alice's score.
                Assert.Equal("アルファ光線", ScoreRow(f, 0, "player"))
                Assert.Equal(1300, Num(f, 0, "exscore"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub APageCutOffInARecordLeavesTheListsAsTheyWere()
        Using server As New PageServer
            Dim page = TablePage(Record(1, "★1", "Song One", H1))
            ' Ends the page inside its only record, before the artist field.
            server.Pages("table.html") = page.Substring(0, page.IndexOf("""artist"""))
            Using f = StartFresh()
                WriteTable(1, H2, "Song Two")
                f.mnuListUpdate.PerformClick()
                ' The old list is kept when the page cannot be parsed.
                Assert.Equal(H2 & vbTab & "Song Two" & vbCrLf, ListFile(1))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub FetchAllCachesTheRankingOfEverySongOfTheFirstGroup()
        Using server As New PageServer
            server.Chart(H1, "4,alice,1300,65,3,700,550,200,100,10,20,1,")
            server.Chart(H2, "6,bob,1900,95,4,999,900,100,20,5,5,0,", "6,alice,1800,90,4,990,850,100,20,5,5,0,")
            server.Chart(H3, "1,carol,500,25,1,100,100,200,150,50,80,0,")
            NewWorkDir()
            WriteTable(1, H1, "Song One")
            WriteTable(2, H2, "Song Two")
            ' Level 25 is the ★∞ node, which is still part of the first group.
            WriteTable(25, H3, "Song Three")
            Using f = StartForm()
                f.mnuRankingAllUpdate.PerformClick()
                ' The cache line is the page row exactly as given, ending in CRLF.
                Assert.Equal("4,alice,1300,65,3,700,550,200,100,10,20,1," & vbCrLf, File.ReadAllText("bms_data/ranking_score/" & H1 & ".dat"))
                Assert.Equal(2, File.ReadAllLines("bms_data/ranking_score/" & H2 & ".dat").Length)
                Assert.True(File.Exists("bms_data/ranking_score/" & H3 & ".dat"))
                Assert.Equal("Read OK", f.lblState.Text)
            End Using
        End Using
    End Sub
End Class
