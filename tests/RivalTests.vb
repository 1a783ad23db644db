''' <summary>
''' Drives rival management and the VS view. WriteRivals puts Rival.xml in the working folder before
''' the form starts. With radioViewMyView2 checked, DataGrid1 shows differences between the player's
''' row and another row, and cmbRivalDiff chooses which row. The dialog tests arm OnDialog before
''' pressing btnRivalMng, because the modal frmRivalMrg blocks the click and only OnDialog's timer
''' can act on it.
''' </summary>
Public Class RivalTests
    Private Shared Sub WriteRivals(ParamArray ids As String())
        Dim xml = "<?xml version=""1.0"" standalone=""yes""?>" & vbCrLf & "<DataSet_RivalMng>" & vbCrLf
        For Each id In ids
            ' Every written rival is marked active.
            xml &= "  <tblRival>" & vbCrLf & "    <RivalID>" & id & "</RivalID>" & vbCrLf & "    <Active>true</Active>" & vbCrLf & "  </tblRival>" & vbCrLf
        Next
        File.WriteAllText("Rival.xml", xml & "</DataSet_RivalMng>" & vbCrLf)
    End Sub

    Private Shared Function RivalButtons(ByVal f As frmMain) As String()
        ' Sorted by text so the check does not depend on the order in which the buttons were
        ' added.
        Return f.pnlRival.Controls.Cast(Of Control)().Select(Function(c) c.Text).OrderBy(Function(t) t).ToArray()
    End Function

    <Fact>
    Public Sub OkWritesRivalXmlAndShowsAButtonPerActiveRival()
        Using f = StartFresh()
            OnDialog(Of frmRivalMrg)(
                Sub(d)
                    d.DataTable_RivalMng.Rows.Add("bob", True)
                    ' carol is saved to Rival.xml but gets no button, because she is inactive.
                    d.DataTable_RivalMng.Rows.Add("carol", False)
                    d.DataTable_RivalMng.Rows.Add("dave", True)
                    d.btnApply.PerformClick()
                End Sub)
            f.btnRivalMng.PerformClick()
            Assert.Contains("<RivalID>carol</RivalID>", File.ReadAllText("Rival.xml"))
            Assert.Equal({"bob", "dave"}, RivalButtons(f))

            Dim saved = File.ReadAllText("Rival.xml")
            Dim canceled = False
            OnDialog(Of frmRivalMrg)(
                Sub(d)
                    d.DataTable_RivalMng.Rows.Add("erin", True)
                    ' erin is added and then cancelled, so the file and the buttons must come out
                    ' unchanged.
                    d.btnCancel.PerformClick()
                    canceled = True
                End Sub)
            f.btnRivalMng.PerformClick()
            ' Proves the dialog was really shown and cancelled, not skipped.
            Assert.True(canceled)
            Assert.Equal(saved, File.ReadAllText("Rival.xml"))
            Assert.Equal({"bob", "dave"}, RivalButtons(f))
        End Using
    End Sub

    <Fact>
    Public Sub VsModeShowsTheDifferencesAndTheResultsAgainstTheSelectedRival()
        Using server As New PageServer
            server.Chart(H1, "4,alice,1300,65,3,700,550,200,100,10,20,1,", "2,bob,1000,50,2,300,400,200,150,50,80,0,")
            server.Chart(H2, "6,bob,1900,95,4,999,900,100,20,5,5,0,", "6,alice,1800,90,4,990,850,100,20,5,5,0,")
            NewWorkDir()
            WriteTable(1, H1, "Song One", H2, "Song Two")
            WriteRivals("bob")
            Using f = StartForm()
                f.txtPlayerID.Text = "alice"
                f.radioViewMyView2.Checked = True
                SelectTable(f, 1)
                Assert.Equal("★1 - ライバル選択", f.DataGrid1.CaptionText)
                ' Song One: alice's 1300 minus bob's 1000 gives 300.
                Assert.Equal(300, Num(f, 0, "exscore"))
                ' Song Two: 1800 minus 1900 gives -100, and combo 990 minus 999 gives -9.
                Assert.Equal(-100, Num(f, 1, "exscore"))
                Assert.Equal(-9, Num(f, 1, "combo"))
                ' pgreat holds alice's own 550, not a difference.
                Assert.Equal(550, Num(f, 0, "pgreat"))
                ' One win and one loss over two songs, and the mean difference is (300 - 100) / 2
                ' = +100.
                Dim status = " bob" & vbCrLf &
                    " Win  : 001 (50.00%)" & vbCrLf &
                    " Lose : 001 (50.00%)" & vbCrLf &
                    " Draw : 000 (0.00%)" & vbCrLf &
                    " 平均スコア差 : +100" & vbCrLf & vbCrLf
                Assert.Equal(status, f.txtStatus.Text)
                ' The rival's button carries the same summary.
                Assert.Equal(status, f.pnlRival.Controls(0).Text)
            End Using
        End Using
    End Sub

    ''' <summary>alice's exscore difference in the VS view by the combo box's mode, with rivals bob and carol.</summary>
    <Theory>
    <InlineData(2, "alice", 400)>
    <InlineData(3, "alice", 500)>
    <InlineData(5, "alice", 260)>
    <InlineData(6, "alice", 700)>
    <InlineData(7, "alice", -200)>
    <InlineData(7, "erin", 0)>
    <InlineData(8, "alice", 300)>
    <InlineData(8, "dave", 0)>
    Public Sub EachModeComparesWithItsOwnScore(ByVal mode As Integer, ByVal player As String, ByVal difference As Integer)
        ' alice has 1300, erin 1500, bob 1000, carol 800 and dave 600. Mode 2 gives 400, which is
        ' 1300 minus 900, the mean of rivals bob and carol. Mode 3 gives 500, 1300 minus carol's
        ' 800. Mode 5 gives 260, 1300 minus 1040, the mean of all five. Mode 6 gives 700, 1300
        ' minus dave's 600. Mode 7 gives -200, 1300 minus erin's 1500, and erin herself gets 0.
        ' Mode 8 gives 300, 1300 minus bob's 1000, and dave gets 0.
        Using server As New PageServer
            server.Chart(H1, "6,erin,1500,75,5,900,650,200,50,5,5,0,", "5,alice,1300,65,3,700,550,200,100,10,20,1,", "4,bob,1000,50,2,300,400,200,150,50,80,0,",
                         "3,carol,800,40,2,300,300,200,150,50,80,0,", "2,dave,600,30,1,100,200,200,150,50,80,0,")
            NewWorkDir()
            WriteTable(1, H1, "Song One")
            WriteRivals("bob", "carol")
            Using f = StartForm()
                f.txtPlayerID.Text = player
                f.radioViewMyView2.Checked = True
                SelectTable(f, 1)
                f.cmbRivalDiff.SelectedIndex = mode
                Assert.Equal(difference, Num(f, 0, "exscore"))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ModesReadingTheWholeRankingLeaveAnEmptyRankingUnplayed()
        Using server As New PageServer
            ' H1's page has no score rows at all.
            server.Chart(H1)
            NewWorkDir()
            WriteTable(1, H1, "Song One")
            WriteRivals("bob")
            Using f = StartForm()
                f.txtPlayerID.Text = "alice"
                f.radioViewMyView2.Checked = True
                SelectTable(f, 1)
                ' Each of these modes leaves the cell DBNull, not a number, when the ranking is
                ' empty.
                For Each mode In {4, 6, 7, 8}
                    f.cmbRivalDiff.SelectedIndex = mode
                    Assert.True(IsDBNull(ScoreRow(f, 0, "exscore")))
                Next
            End Using
        End Using
    End Sub
End Class
