''' <summary>
''' Tests frmMain's ranking graph picture box: how it paints under each rival-graph view, how it
''' paints a one-row ranking, and how it pans and zooms. Each test selects a chart and raises the
''' control's protected event handlers through Raise. It then checks private form state through
''' Field. Paint renders the box off-screen and returns the image as base64, so two renderings can
''' be compared as plain strings. Drag replays a middle-button press, one move and a release.
''' </summary>
Public Class GraphTests
    Private Shared Function Paint(ByVal f As frmMain) As String
        Using shot As New Bitmap(f.pctRankingGraph.Width, f.pctRankingGraph.Height), g = Graphics.FromImage(shot), png As New MemoryStream
            Raise(f.pctRankingGraph, "OnPaint", New PaintEventArgs(g, New Rectangle(Point.Empty, shot.Size)))
            shot.Save(png, Imaging.ImageFormat.Png)
            Return Convert.ToBase64String(png.ToArray())
        End Using
    End Function

    <Fact>
    Public Sub EachViewPaintsTheSelectedRowAgainstTheOwnScore()
        Using server As New PageServer, f = ShowStarOne(server)
            f.chkRankingGraph.Checked = True
            Raise(f.DataGrid1, "OnClick", EventArgs.Empty)
            f.DataGrid3.CurrentRowIndex = 2
            ' The set keeps only distinct images, so a count of 3 shows that each of the three
            ' views painted differently for the same selected row.
            Dim shots As New HashSet(Of String)
            For Each view In {f.radioViewRivalGraph1, f.radioViewRivalGraph2, f.radioViewRivalGraph3}
                view.Checked = True
                shots.Add(Paint(f))
                ' The selected ranking score stays 1000 whatever view is checked, so switching
                ' views changes only the drawing, not the selection.
                Assert.Equal(1000, CType(Field(f, "m_SelectedRankingScore"), BmsScore).exscore)
            Next
            Assert.Equal(3, shots.Count)
            Assert.Equal(1300, CType(Field(f, "m_SelectedMyScore"), BmsScore).exscore)
        End Using
    End Sub

    <Fact>
    Public Sub ViewsPaintASingleRowRankingWithNoNoteCount()
        Using server As New PageServer
            server.Chart(H3, "4,alice,1300,65,3,700,550,200,100,10,20,1,")
            NewWorkDir()
            WriteTable(1, H3, "Song Three")
            Using f = StartForm()
                f.txtPlayerID.Text = "alice"
                SelectTable(f, 1)
                f.chkRankingGraph.Checked = True
                Raise(f.DataGrid1, "OnClick", EventArgs.Empty)
                For Each view In {f.radioViewRivalGraph1, f.radioViewRivalGraph3}
                    view.Checked = True
                    ' The image is discarded; the loop checks that painting a single-row ranking
                    ' does not throw and that the selection stays on that row.
                    Paint(f)
                    Assert.Equal(1300, CType(Field(f, "m_SelectedRankingScore"), BmsScore).exscore)
                Next
            End Using
        End Using
    End Sub

    Private Shared Sub Drag(ByVal pic As PictureBox, ByVal x0 As Integer, ByVal y0 As Integer, ByVal x1 As Integer, ByVal y1 As Integer)
        Raise(pic, "OnMouseDown", New MouseEventArgs(MouseButtons.Middle, 1, x0, y0, 0))
        Raise(pic, "OnMouseMove", New MouseEventArgs(MouseButtons.Middle, 0, x1, y1, 0))
        Raise(pic, "OnMouseUp", New MouseEventArgs(MouseButtons.Middle, 1, x1, y1, 0))
    End Sub

    <Fact>
    Public Sub PlotPansByTheMiddleDragAndZoomsWithinItsBounds()
        Using server As New PageServer, f = ShowStarOne(server)
            f.chkRankingGraph.Checked = True
            f.radioViewRivalGraph3.Checked = True
            Raise(f.DataGrid1, "OnClick", EventArgs.Empty)
            Dim pic = f.pctRankingGraph
            Drag(pic, 10, 10, 40, 30)
            ' Dragging from (10,10) to (40,30) pans the plot by (30,20).
            Assert.Equal(New Point(30, 20), CType(Field(f, "m_pntPlot"), Point))
            Drag(pic, 100, 100, 110, 105)
            ' A second drag of (10,5) adds to the first offset: (30,20)+(10,5) gives (40,25).
            Assert.Equal(New Point(40, 25), CType(Field(f, "m_pntPlot"), Point))
            Raise(pic, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 0))
            ' A move with no button held leaves the pan unchanged.
            Assert.Equal(New Point(40, 25), CType(Field(f, "m_pntPlot"), Point))

            For i = 1 To 20
                Raise(pic, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
            Next
            ' Twenty notches up stop at 8.0, so zoom is capped there.
            Assert.Equal(8.0, CDbl(Field(f, "m_PlotScale")))
            For i = 1 To 20
                Raise(pic, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
            Next
            ' Twenty notches down stop at 1.0, the lower bound.
            Assert.Equal(1.0, CDbl(Field(f, "m_PlotScale")))
        End Using
    End Sub
End Class
