' Paints the ranking comparison picture box in one of three views chosen by radio buttons: a pair
' of EX score bars against a grade scale, stacked judgement bars with a table of percentages and
' counts, or a pannable scatter of every ranking row. Each paint first fills a diagonal gradient.
' It then copies the current rows of the ranking grid and the my-score grid into the
' m_SelectedRankingScore and m_SelectedMyScore fields. It also looks up a note count in
' m_TotalNotesHT, keyed by the my-score row's column 14, and falls back to half of the ranking
' grid's first EX score. The first two views place everything as a fraction of the box height. The
' scatter view sizes itself from m_PlotScale and treats m_pntPlot as a pan position, which it
' clamps and writes back.
Imports System.Drawing.Drawing2D

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Redraws the whole picture on every call. Besides painting, it changes state read by other
    ''' code: the two selected-score fields, and m_pntPlot in the scatter view.
    ''' </summary>
    Private Sub pctRankingGraph_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctRankingGraph.Paint
        Dim rect As Rectangle
        Dim lbx As LinearGradientBrush
        ' These short names change role between views. h and j are scale-line positions. m and l
        ' are the top and bottom rows, and l later becomes each segment's height. s is the running
        ' bar top in the stacked view but the plot margin in the scatter view. p is the tick
        ' count, and q is a bar top.
        Dim i, j, h, l, m, p, q, s As Integer
        Dim fb As SolidBrush
        Dim drawFont, drawFontBold As Font
        Dim drawPen, drawMesh As Pen
        ' In the stacked view drawx holds the bar width and drawy the bar's left edge. Elsewhere
        ' drawx is an x position or, in the scatter view, the plot side length.
        Dim maxExScore, heightscale, drawx, drawy As Integer
        Dim rivalpb, rivalgb, rivalbb, rivalcb1, rivalcb2, rivalbab, rivalpob, rivalkpb As SolidBrush
        Dim emptyPoor, plainPoor, myEmptyPoor As Integer
        Dim totalNotesEntry As Object
        Dim totalNotes As Integer
        Dim plotOffset As Point
        Dim PlayerID As String

        pctRankingGraph.RectangleToClient(rect)
        ' rect is a fresh structure whose X and Y stay 0, so every later y that adds rect.Y is
        ' measured from the box's top edge.
        rect.Width = pctRankingGraph.Width
        rect.Height = pctRankingGraph.Height

        lbx = New LinearGradientBrush( _
                                      rect, _
                                      Color.AliceBlue, _
                                      Color.LightSkyBlue, _
                                      LinearGradientMode.ForwardDiagonal)

        e.Graphics.FillRectangle(lbx, rect)

        ' Unchecked view 3 means one of the two bar views, and view 1 then picks the EX score bars
        ' over the stacked judgement bars. Checked view 3 goes to the scatter plot in the Else
        ' branch.
        If radioViewRivalGraph3.Checked = False Then
            drawPen = New Pen(Color.Black)
            fb = New SolidBrush(Color.Black)
            ' The font height is a fixed fraction of the box height, so text scales with the box
            ' just as the positions do.
            drawFont = New Font("MS Gothic", rect.Height * 0.030555555555555555, FontStyle.Regular, GraphicsUnit.Pixel)

            If radioViewRivalGraph1.Checked Then
                ' Ten lines are spaced at elevenths of the height. With a height of 360, the first
                ' line is at about 33 and the tenth at about 327; that tenth line is the zero line
                ' for the bars.
                h = rect.X + rect.Height * 0.17777777777777778
                For i = 1 To 10
                    j = rect.Y + (rect.Height - rect.Y) / 11 * i
                    e.Graphics.DrawLine(drawPen, h, j, h + CInt(rect.Height * 0.3111111111111111), j)
                Next
                h = rect.Height * 0.022222222222222223
                ' Text sits 4 pixels above its line so that it roughly centres on it. Grade labels
                ' fill rows 1 to 9, and row 10 is left for the 0 label drawn in the EX column.
                e.Graphics.DrawString("MAX", drawFont, fb, h, (rect.Height - rect.Y) / 11 * 1 - 4)
                e.Graphics.DrawString("AAA", drawFont, fb, h, (rect.Height - rect.Y) / 11 * 2 - 4)
                e.Graphics.DrawString(" AA", drawFont, fb, h, (rect.Height - rect.Y) / 11 * 3 - 4)
                e.Graphics.DrawString("  A", drawFont, fb, h, (rect.Height - rect.Y) / 11 * 4 - 4)
                e.Graphics.DrawString("  B", drawFont, fb, h, (rect.Height - rect.Y) / 11 * 5 - 4)
                e.Graphics.DrawString("  C", drawFont, fb, h, (rect.Height - rect.Y) / 11 * 6 - 4)
                e.Graphics.DrawString("  D", drawFont, fb, h, (rect.Height - rect.Y) / 11 * 7 - 4)
                e.Graphics.DrawString("  E", drawFont, fb, h, (rect.Height - rect.Y) / 11 * 8 - 4)
                e.Graphics.DrawString("  F", drawFont, fb, h, (rect.Height - rect.Y) / 11 * 9 - 4)
            Else
                ' The percentage view uses eleven lines at twelfths of the height, from 100% at
                ' the top to 0% at the bottom.
                h = rect.X + rect.Height * 0.08888888888888889
                For i = 1 To 11
                    j = rect.Y + (rect.Height - rect.Y) / 12 * i
                    e.Graphics.DrawLine(drawPen, h, j, h + CInt(rect.Height * 0.3111111111111111), j)
                    ' (10 - (i - 1)) / 10 is a Double division, so i = 1 shows 100% and i = 11
                    ' shows 0%. The ,4 pads each label to four characters.
                    e.Graphics.DrawString(String.Format("{0,4:0%}", (10 - (i - 1)) / 10), drawFont, fb, 4, j - 4)
                Next
            End If

            ' ランキング選択欄から情報取得
            If dvRanking.Count > 0 And DataGrid3.CurrentRowIndex >= 0 And DataGrid1.CurrentRowIndex >= 0 Then
                ' Ranking grid columns: 2 is the EX score and 6 to 10 are the five judgement
                ' counts. When the guard fails, the fields keep whatever an earlier paint stored
                ' and are drawn as they are.
                m_SelectedRankingScore.exscore = DataGrid3.Item(DataGrid3.CurrentRowIndex, 2)
                m_SelectedRankingScore.pgreat = DataGrid3.Item(DataGrid3.CurrentRowIndex, 6)
                m_SelectedRankingScore.great = DataGrid3.Item(DataGrid3.CurrentRowIndex, 7)
                m_SelectedRankingScore.good = DataGrid3.Item(DataGrid3.CurrentRowIndex, 8)
                m_SelectedRankingScore.bad = DataGrid3.Item(DataGrid3.CurrentRowIndex, 9)
                m_SelectedRankingScore.poor = DataGrid3.Item(DataGrid3.CurrentRowIndex, 10)
            End If

            If dvMyScore.Count > 0 Then
                ' The my-score grid holds the same values one column to the right: 3 for the EX
                ' score and 7 to 11 for the counts.
                m_SelectedMyScore.exscore = DataGrid1.Item(DataGrid1.CurrentRowIndex, 3)
                m_SelectedMyScore.pgreat = DataGrid1.Item(DataGrid1.CurrentRowIndex, 7)
                m_SelectedMyScore.great = DataGrid1.Item(DataGrid1.CurrentRowIndex, 8)
                m_SelectedMyScore.good = DataGrid1.Item(DataGrid1.CurrentRowIndex, 9)
                m_SelectedMyScore.bad = DataGrid1.Item(DataGrid1.CurrentRowIndex, 10)
                m_SelectedMyScore.poor = DataGrid1.Item(DataGrid1.CurrentRowIndex, 11)
            End If

            ' Without a ranking row, or with chkRankingGraph unchecked, only the empty scale is
            ' drawn.
            If dvRanking.Count > 0 And chkRankingGraph.Checked And _
                DataGrid3.CurrentRowIndex >= 0 And DataGrid1.CurrentRowIndex >= 0 Then

                ' The lookup key is column 14 of the current my-score row. A missing entry or a
                ' non-numeric value leaves totalNotes at 0, which triggers the fallback below.
                totalNotesEntry = m_TotalNotesHT(DataGrid1.Item(DataGrid1.CurrentRowIndex, 14))

                totalNotes = 0
                If Not totalNotesEntry Is Nothing Then
                    If IsNumeric(totalNotesEntry) Then
                        totalNotes = CInt(totalNotesEntry)
                    End If
                End If

                ' When the lookup misses or is not numeric, half the value at row index 0, column
                ' 2 of the ranking grid is used instead. The Double result is rounded into an
                ' Integer, so 2469 gives 1234.
                If totalNotes = 0 Then
                    totalNotes = CInt(DataGrid3.Item(0, 2)) / 2
                End If

                ' maxExScore is the EX score ceiling drawn as MAX, at two per note, so 1000 notes
                ' give 2000.
                maxExScore = totalNotes * 2

                e.Graphics.DrawString("Total", drawFont, fb, 8, rect.Bottom - rect.Height * 0.03333333333333333)
                ' The note count is right-aligned to six characters just after the Total label,
                ' near the bottom edge.
                e.Graphics.DrawString(String.Format("{0,6:0}", totalNotes), drawFont, fb, 32, rect.Bottom - rect.Height * 0.03333333333333333)

                If radioViewRivalGraph1.Checked Then
                    ' m is the MAX row and l is the zero row, both rounded to Integer. With a
                    ' height of 360, m is 33, l is 327 and heightscale is 294.
                    m = rect.Y + (rect.Height - rect.Y) / 11 * 1
                    l = rect.Y + (rect.Height - rect.Y) / 11 * 10
                    heightscale = l - m
                    drawx = rect.Height * 0.08888888888888889
                    e.Graphics.DrawString(String.Format("{0,5:0}", maxExScore), drawFont, fb, drawx, (rect.Height - rect.Y) / 11 * 1 - 4)
                    ' Row k shows maxExScore * (10 - k) / 9 rounded up, so the nine gaps split the
                    ' range evenly. For 2000 the second row shows Math.Ceiling(1777.8) = 1778.
                    e.Graphics.DrawString(String.Format("{0,5:0}", Math.Ceiling(maxExScore * 8 / 9)), drawFont, fb, drawx, (rect.Height - rect.Y) / 11 * 2 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", Math.Ceiling(maxExScore * 7 / 9)), drawFont, fb, drawx, (rect.Height - rect.Y) / 11 * 3 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", Math.Ceiling(maxExScore * 6 / 9)), drawFont, fb, drawx, (rect.Height - rect.Y) / 11 * 4 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", Math.Ceiling(maxExScore * 5 / 9)), drawFont, fb, drawx, (rect.Height - rect.Y) / 11 * 5 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", Math.Ceiling(maxExScore * 4 / 9)), drawFont, fb, drawx, (rect.Height - rect.Y) / 11 * 6 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", Math.Ceiling(maxExScore * 3 / 9)), drawFont, fb, drawx, (rect.Height - rect.Y) / 11 * 7 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", Math.Ceiling(maxExScore * 2 / 9)), drawFont, fb, drawx, (rect.Height - rect.Y) / 11 * 8 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", Math.Ceiling(maxExScore * 1 / 9)), drawFont, fb, drawx, (rect.Height - rect.Y) / 11 * 9 - 4)
                    e.Graphics.DrawString(String.Format("{0,5:0}", 0), drawFont, fb, drawx, (rect.Height - rect.Y) / 11 * 10 - 4)

                    rivalpb = New SolidBrush(Color.FromArgb(&HAAFF0000))
                    rivalgb = New SolidBrush(Color.FromArgb(&HAA00A4B7))
                    drawx = rect.Height * 0.2222222222222222
                    ' The bar top is the zero row minus the score's share of heightscale, and the
                    ' height passed next brings it back to the zero row. For 1500 of 2000 with
                    ' heightscale 294, the share is 220.5, q rounds to 106, and the bar is 221
                    ' tall.
                    q = m + heightscale - heightscale * m_SelectedRankingScore.exscore / maxExScore
                    e.Graphics.FillRectangle(rivalpb, drawx, q, CInt(rect.Height * 0.08888888888888889), heightscale - q + m)
                    e.Graphics.DrawString("Rival", drawFont, fb, drawx, rect.Height * 0.011111111111111112)
                    ' The rival's name label and EX score sit above the bar, at fixed fractions of
                    ' the height.
                    e.Graphics.DrawString(m_SelectedRankingScore.exscore, drawFont, fb, drawx, rect.Height * 0.05555555555555555)

                    drawx = rect.Height * 0.35555555555555557
                    q = m + heightscale - heightscale * m_SelectedMyScore.exscore / maxExScore
                    e.Graphics.FillRectangle(rivalgb, drawx, q, CInt(rect.Height * 0.08888888888888889), heightscale - q + m)
                    e.Graphics.DrawString("You", drawFont, fb, drawx, rect.Height * 0.011111111111111112)
                    e.Graphics.DrawString(m_SelectedMyScore.exscore, drawFont, fb, drawx, rect.Height * 0.05555555555555555)

                    drawx = rect.Height * 0.4888888888888889
                    ' The third column is your EX score minus the rival's, so a positive number
                    ' means you are ahead.
                    e.Graphics.DrawString(m_SelectedMyScore.exscore - m_SelectedRankingScore.exscore, drawFont, fb, drawx, rect.Height * 0.05555555555555555)
                Else
                    'Bar graph Y coordinate configration
                    m = rect.Y + (rect.Height - rect.Y) / 12 * 1
                    l = rect.Y + (rect.Height - rect.Y) / 12 * 11
                    ' Here m is the 100% row and l the 0% row at twelfths. With a height of 360, m
                    ' is 30, l is 330 and heightscale is 300.
                    heightscale = l - m
                    'Bar graph fill color configration
                    rivalbb = New SolidBrush(Color.FromArgb(&HFF00A4B7))
                    rivalcb1 = New SolidBrush(Color.FromArgb(&HFFFFFF00))
                    rivalcb2 = New SolidBrush(Color.FromArgb(&HFF00FF00))
                    rivalbab = New SolidBrush(Color.FromArgb(&HFFFF0000))
                    rivalpob = New SolidBrush(Color.FromArgb(&HFF000000))
                    ' The same six brushes colour the bars and the legend swatches, so changing
                    ' one changes both.
                    rivalkpb = New SolidBrush(Color.FromArgb(&HFF999999))
                    'Bar graph filling(Rival)
                    drawx = rect.Height * 0.08888888888888889
                    drawy = rect.Height * 0.13333333333333333
                    ' Segments stack upward from the 0% line in the order JG, GR, GO, BA, PO. s is
                    ' the running top, and l becomes each segment's height as the old top minus
                    ' the new one. Scaling is by totalNotes, not maxExScore, so 100% means every
                    ' note is judged.
                    s = m + heightscale - heightscale * m_SelectedRankingScore.pgreat / totalNotes
                    ' Worked example with heightscale 300 and 1000 notes: pgreat 800 gives s = 30
                    ' + 300 - 240 = 90, so the first segment runs from 90 down to 330 with l =
                    ' 240.
                    l = heightscale - s + m
                    e.Graphics.FillRectangle(rivalbb, drawy, s, drawx, l)
                    l = s
                    ' Continuing the example, great 150 moves s up by 45 to 45, and l = 90 - 45
                    ' gives that segment a height of 45.
                    s = s - heightscale * m_SelectedRankingScore.great / totalNotes
                    l = l - s
                    e.Graphics.FillRectangle(rivalcb1, drawy, s, drawx, l)
                    l = s
                    s = s - heightscale * m_SelectedRankingScore.good / totalNotes
                    l = l - s
                    e.Graphics.FillRectangle(rivalcb2, drawy, s, drawx, l)
                    l = s
                    s = s - heightscale * m_SelectedRankingScore.bad / totalNotes
                    l = l - s
                    e.Graphics.FillRectangle(rivalbab, drawy, s, drawx, l)
                    l = s
                    s = s - heightscale * m_SelectedRankingScore.poor / totalNotes
                    l = l - s
                    e.Graphics.FillRectangle(rivalpob, drawy, s, drawx, l)
                    ' Gray is painted from the running top s up to the 100% line m, after the
                    ' black poor segment. It only has positive height when the counts sum past
                    ' totalNotes, and it then covers the part of poor that is the excess.
                    l = m - s
                    e.Graphics.FillRectangle(rivalkpb, drawy, s, drawx, l)
                    e.Graphics.DrawString("Rival", drawFont, fb, drawy, rect.Height * 0.011111111111111112)
                    'Bar graph filling(You)
                    drawy = rect.Height * 0.26666666666666666
                    ' Your bar repeats the same five-step stacking with the same brushes at a
                    ' second x position, so both bars share one scale.
                    s = m + heightscale - heightscale * m_SelectedMyScore.pgreat / totalNotes
                    l = heightscale - s + m
                    e.Graphics.FillRectangle(rivalbb, drawy, s, drawx, l)
                    l = s
                    s = s - heightscale * m_SelectedMyScore.great / totalNotes
                    l = l - s
                    e.Graphics.FillRectangle(rivalcb1, drawy, s, drawx, l)
                    l = s
                    s = s - heightscale * m_SelectedMyScore.good / totalNotes
                    l = l - s
                    e.Graphics.FillRectangle(rivalcb2, drawy, s, drawx, l)
                    l = s
                    s = s - heightscale * m_SelectedMyScore.bad / totalNotes
                    l = l - s
                    e.Graphics.FillRectangle(rivalbab, drawy, s, drawx, l)
                    l = s
                    s = s - heightscale * m_SelectedMyScore.poor / totalNotes
                    l = l - s
                    e.Graphics.FillRectangle(rivalpob, drawy, s, drawx, l)
                    l = m - s
                    e.Graphics.FillRectangle(rivalkpb, drawy, s, drawx, l)
                    e.Graphics.DrawString("You", drawFont, fb, drawy, rect.Height * 0.011111111111111112)

                    'Legend labels
                    drawy = rect.Height * 0.4222222222222222
                    ' Each label's y matches the y of the percentage drawn in each column below,
                    ' so every row reads across as one category.
                    e.Graphics.DrawString("JG", drawFont, fb, drawy, rect.Height * 0.06666666666666667)
                    e.Graphics.DrawString("GR", drawFont, fb, drawy, rect.Height * 0.2)
                    e.Graphics.DrawString("GO", drawFont, fb, drawy, rect.Height * 0.3333333333333333)
                    e.Graphics.DrawString("BA", drawFont, fb, drawy, rect.Height * 0.4666666666666667)
                    e.Graphics.DrawString("PO", drawFont, fb, drawy, rect.Height * 0.6)
                    e.Graphics.DrawString("空PO", drawFont, fb, drawy, rect.Height * 0.7333333333333333)
                    'Legend colors
                    drawx = rect.Height * 0.06666666666666667
                    l = rect.Height * 0.022222222222222223
                    ' Each swatch's y matches the y of the count rows in the columns below, so a
                    ' colour sits beside its count.
                    e.Graphics.FillRectangle(rivalbb, drawy, CInt(rect.Height * 40 / 360), drawx, l)
                    e.Graphics.FillRectangle(rivalcb1, drawy, CInt(rect.Height * 88 / 360), drawx, l)
                    e.Graphics.FillRectangle(rivalcb2, drawy, CInt(rect.Height * 136 / 360), drawx, l)
                    e.Graphics.FillRectangle(rivalbab, drawy, CInt(rect.Height * 184 / 360), drawx, l)
                    e.Graphics.FillRectangle(rivalpob, drawy, CInt(rect.Height * 232 / 360), drawx, l)
                    e.Graphics.FillRectangle(rivalkpb, drawy, CInt(rect.Height * 280 / 360), drawx, l)

                    'Rival column
                    drawx = rect.Height * 0.4888888888888889
                    e.Graphics.DrawString("Rival", drawFont, fb, drawx, rect.Height * 0.011111111111111112)
                    ' Judgements beyond the note count are counted as empty poors. The excess of
                    ' the five counts over totalNotes goes to 空PO, and the rest of poor stays PO.
                    ' For example, with 1000 notes and counts 800/150/20/10/40, the sum is 1020,
                    ' so 空PO is 20 and PO is 20.
                    emptyPoor = -(totalNotes - m_SelectedRankingScore.pgreat - m_SelectedRankingScore.great - m_SelectedRankingScore.good - m_SelectedRankingScore.bad - m_SelectedRankingScore.poor)
                    ' When the counts sum to less than totalNotes, emptyPoor is negative and
                    ' plainPoor exceeds poor. For example, with 1000 notes and counts
                    ' 800/150/20/10/10, the sum is 990, so emptyPoor is -10 and plainPoor is 20.
                    plainPoor = m_SelectedRankingScore.poor - emptyPoor
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", m_SelectedRankingScore.pgreat / totalNotes), drawFont, fb, drawx, rect.Height * 0.06666666666666667)
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", m_SelectedRankingScore.great / totalNotes), drawFont, fb, drawx, rect.Height * 0.2)
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", m_SelectedRankingScore.good / totalNotes), drawFont, fb, drawx, rect.Height * 0.3333333333333333)
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", m_SelectedRankingScore.bad / totalNotes), drawFont, fb, drawx, rect.Height * 0.4666666666666667)
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", plainPoor / totalNotes), drawFont, fb, drawx, rect.Height * 0.6)
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", emptyPoor / totalNotes), drawFont, fb, drawx, rect.Height * 0.7333333333333333)
                    ' Counts are right-aligned to seven characters on the swatch rows, under the
                    ' percentages.
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedRankingScore.pgreat), drawFont, fb, drawx, rect.Height * 40 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedRankingScore.great), drawFont, fb, drawx, rect.Height * 88 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedRankingScore.good), drawFont, fb, drawx, rect.Height * 136 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedRankingScore.bad), drawFont, fb, drawx, rect.Height * 184 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", plainPoor), drawFont, fb, drawx, rect.Height * 232 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", emptyPoor), drawFont, fb, drawx, rect.Height * 280 / 360)

                    'Difference column
                    drawx = rect.Height * 0.6222222222222222
                    ' Order matters here: emptyPoor and plainPoor still hold the rival's
                    ' excess and adjusted poor from the Rival column. The next two lines turn them
                    ' into your value minus the rival's. Only after that does the Your column
                    ' recompute them.
                    myEmptyPoor = -(totalNotes - m_SelectedMyScore.pgreat - m_SelectedMyScore.great - m_SelectedMyScore.good - m_SelectedMyScore.bad - m_SelectedMyScore.poor)
                    ' Example: the rival has 空PO 20 and PO 20, and your counts sum to 1005 with
                    ' poor 30. Your excess is 5, so emptyPoor becomes 5 - 20 = -15 and plainPoor
                    ' becomes 30 - 5 - 20 = 5.
                    emptyPoor = myEmptyPoor - emptyPoor
                    plainPoor = m_SelectedMyScore.poor - myEmptyPoor - plainPoor
                    e.Graphics.DrawString("diff", drawFont, fb, drawx, rect.Height * 0.011111111111111112)
                    ' Differences are your count minus the rival's, scaled by totalNotes.
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", (m_SelectedMyScore.pgreat - m_SelectedRankingScore.pgreat) / totalNotes), drawFont, fb, drawx, rect.Height * 0.06666666666666667)
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", (m_SelectedMyScore.great - m_SelectedRankingScore.great) / totalNotes), drawFont, fb, drawx, rect.Height * 0.2)
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", (m_SelectedMyScore.good - m_SelectedRankingScore.good) / totalNotes), drawFont, fb, drawx, rect.Height * 0.3333333333333333)
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", (m_SelectedMyScore.bad - m_SelectedRankingScore.bad) / totalNotes), drawFont, fb, drawx, rect.Height * 0.4666666666666667)
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", plainPoor / totalNotes), drawFont, fb, drawx, rect.Height * 0.6)
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", emptyPoor / totalNotes), drawFont, fb, drawx, rect.Height * 0.7333333333333333)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedMyScore.pgreat - m_SelectedRankingScore.pgreat), drawFont, fb, drawx, rect.Height * 40 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedMyScore.great - m_SelectedRankingScore.great), drawFont, fb, drawx, rect.Height * 88 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedMyScore.good - m_SelectedRankingScore.good), drawFont, fb, drawx, rect.Height * 136 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedMyScore.bad - m_SelectedRankingScore.bad), drawFont, fb, drawx, rect.Height * 184 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", plainPoor), drawFont, fb, drawx, rect.Height * 232 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", emptyPoor), drawFont, fb, drawx, rect.Height * 280 / 360)

                    'Your column
                    drawx = rect.Height * 0.7555555555555555
                    ' This recomputation overwrites the differences, which have already been
                    ' drawn, with your own split of poor.
                    emptyPoor = -(totalNotes - m_SelectedMyScore.pgreat - m_SelectedMyScore.great - m_SelectedMyScore.good - m_SelectedMyScore.bad - m_SelectedMyScore.poor)
                    plainPoor = m_SelectedMyScore.poor - emptyPoor
                    e.Graphics.DrawString("You", drawFont, fb, drawx, rect.Height * 0.011111111111111112)
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", m_SelectedMyScore.pgreat / totalNotes), drawFont, fb, drawx, rect.Height * 0.06666666666666667)
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", m_SelectedMyScore.great / totalNotes), drawFont, fb, drawx, rect.Height * 0.2)
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", m_SelectedMyScore.good / totalNotes), drawFont, fb, drawx, rect.Height * 0.3333333333333333)
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", m_SelectedMyScore.bad / totalNotes), drawFont, fb, drawx, rect.Height * 0.4666666666666667)
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", plainPoor / totalNotes), drawFont, fb, drawx, rect.Height * 0.6)
                    e.Graphics.DrawString(String.Format("{0,7:0.0%}", emptyPoor / totalNotes), drawFont, fb, drawx, rect.Height * 0.7333333333333333)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedMyScore.pgreat), drawFont, fb, drawx, rect.Height * 40 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedMyScore.great), drawFont, fb, drawx, rect.Height * 88 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedMyScore.good), drawFont, fb, drawx, rect.Height * 136 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", m_SelectedMyScore.bad), drawFont, fb, drawx, rect.Height * 184 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", plainPoor), drawFont, fb, drawx, rect.Height * 232 / 360)
                    e.Graphics.DrawString(String.Format("{0,7:0}", emptyPoor), drawFont, fb, drawx, rect.Height * 280 / 360)

                End If
            End If
        Else
            drawPen = New Pen(Color.Black)
            drawMesh = New Pen(Color.Honeydew)
            ' The scatter view uses fixed pixel font sizes, so text does not grow with
            ' m_PlotScale.
            drawFont = New Font("MS Gothic", 11, FontStyle.Regular, GraphicsUnit.Pixel)
            drawFontBold = New Font("MS Gothic", 13, FontStyle.Bold, GraphicsUnit.Pixel)

            ' rect becomes a square whose side is 256 times the square of m_PlotScale, independent
            ' of the box size; a scale of 2 gives 1024.
            rect.Width = CInt(256 * m_PlotScale ^ 2)
            rect.Height = CInt(256 * m_PlotScale ^ 2)

            ' ランキング選択欄から情報取得
            If dvRanking.Count > 0 And DataGrid3.CurrentRowIndex >= 0 And DataGrid1.CurrentRowIndex >= 0 Then
                ' Only the rival fields are refreshed in this view, because the scatter plot does
                ' not read your selected score.
                m_SelectedRankingScore.exscore = DataGrid3.Item(DataGrid3.CurrentRowIndex, 2)
                m_SelectedRankingScore.pgreat = DataGrid3.Item(DataGrid3.CurrentRowIndex, 6)
                m_SelectedRankingScore.great = DataGrid3.Item(DataGrid3.CurrentRowIndex, 7)
                m_SelectedRankingScore.good = DataGrid3.Item(DataGrid3.CurrentRowIndex, 8)
                m_SelectedRankingScore.bad = DataGrid3.Item(DataGrid3.CurrentRowIndex, 9)
                m_SelectedRankingScore.poor = DataGrid3.Item(DataGrid3.CurrentRowIndex, 10)

                totalNotesEntry = m_TotalNotesHT(DataGrid1.Item(DataGrid1.CurrentRowIndex, 14))

                totalNotes = 0

                If Not totalNotesEntry Is Nothing Then
                    If IsNumeric(totalNotesEntry) Then
                        totalNotes = CInt(totalNotesEntry)
                    End If
                End If

                If totalNotes = 0 Then
                    totalNotes = CInt(DataGrid3.Item(0, 2)) / 2
                End If
                maxExScore = totalNotes * 2

                ' p is the number of tick intervals on each axis, rounded by CInt. A scale of 2
                ' gives 10, and a scale of 1 gives 2.5, which rounds to 2.
                p = CInt(10 * m_PlotScale ^ 2 / 4)
                s = CInt(rect.Height / 40)
                ' s is a margin of one fortieth of the square, and drawx is the plot side left
                ' after a margin on both ends. For 1024, s is 26 and drawx is 972.
                drawx = rect.Height - s * 2

                ' The pan position is clamped to 0..drawx and written back to m_pntPlot, so later
                ' readers see the clamped value.
                If m_pntPlot.X > drawx Then
                    m_pntPlot.X = drawx
                ElseIf m_pntPlot.X < 0 Then
                    m_pntPlot.X = 0
                End If
                If m_pntPlot.Y > drawx Then
                    m_pntPlot.Y = drawx
                ElseIf m_pntPlot.Y < 0 Then
                    m_pntPlot.Y = 0
                End If

                ' Subtracting plotOffset moves the plot point at s + m_pntPlot to the centre of
                ' the box, since s + m_pntPlot.X - plotOffset.X equals half the width.
                plotOffset = m_pntPlot
                plotOffset.X = plotOffset.X - pctRankingGraph.Width / 2 + s
                plotOffset.Y = plotOffset.Y - pctRankingGraph.Height / 2 + s

                ' The zoom factor sits at a fixed spot near the bottom-right corner and does not
                ' pan.
                e.Graphics.DrawString("x" & m_PlotScale ^ 2, drawFont, Brushes.Black, pctRankingGraph.Width - 32, pctRankingGraph.Height - 16)
                For i = 0 To 10
                    ' Eleven horizontal mesh lines mark tenths of the plot side and move with the
                    ' vertical and horizontal pan.
                    e.Graphics.DrawLine(drawMesh, s - plotOffset.X, s + CInt(drawx * i / 10) - plotOffset.Y, s + drawx - plotOffset.X, s + CInt(drawx * i / 10) - plotOffset.Y)
                Next

                ' The y axis is fixed at x = 44 and does not pan. Its labels pan only vertically,
                ' so they stay at the left edge.
                e.Graphics.DrawLine(drawPen, 44, 0, 44, pctRankingGraph.Height)
                ' Y ticks run from maxExScore at the top down to 0 at the bottom.
                For i = 0 To p
                    ' Label i shows maxExScore * (p - i) / p; with p = 10 and a maximum of 2000,
                    ' the labels are 2000, 1800, and so on down to 0.
                    e.Graphics.DrawString( _
                                           CInt(maxExScore * (p - i) / p).ToString(), _
                                           drawFont, Brushes.Black, 0, s + CInt(drawx * i / p) - plotOffset.Y - 4)
                    ' Each tick crosses the fixed axis, from x = 40 to 48.
                    e.Graphics.DrawLine(drawPen, 40, s + CInt(drawx * i / p) - plotOffset.Y, 48, s + CInt(drawx * i / p) - plotOffset.Y)
                Next
                For i = 0 To 10
                    e.Graphics.DrawLine(drawMesh, s + CInt(drawx * i / 10) - plotOffset.X, s - plotOffset.Y, s + CInt(drawx * i / 10) - plotOffset.X, s + drawx - plotOffset.Y)
                Next
                ' The x axis is fixed 44 pixels above the bottom edge, and its labels and ticks
                ' below pan only horizontally.
                e.Graphics.DrawLine(drawPen, 0, pctRankingGraph.Height - 44, pctRankingGraph.Width, pctRankingGraph.Height - 44)

                ' X ticks run from totalNotes at the left to 0 at the right, matching the point
                ' mapping below.
                For i = 0 To p
                    ' With 1000 notes and p = 10, the labels read 1000, 900, and so on down to 0
                    ' from left to right.
                    e.Graphics.DrawString( _
                                           CInt(totalNotes - totalNotes * i / p).ToString(), _
                                           drawFont, Brushes.Black, s + CInt(drawx * i / p) - plotOffset.X, pctRankingGraph.Height - 38)
                    e.Graphics.DrawLine(drawPen, s + CInt(drawx * i / p) - plotOffset.X, pctRankingGraph.Height - 48, s + CInt(drawx * i / p) - plotOffset.X, pctRankingGraph.Height - 40)
                Next
                For Each rankingRow As DataRowView In dvRanking
                    ' x moves left as item 9 plus item 10 grows as a share of totalNotes, and y
                    ' rises with item 2 as a share of maxExScore. For example, with drawx 972, s
                    ' 26 and a sum of 50 of 1000, x is 998 - 48.6, about 949, before panning. The
                    ' -2 centres the 4-by-4 marker.
                    e.Graphics.FillRectangle(Brushes.Yellow, CInt((s + drawx) - drawx * ((rankingRow.Item(9) + rankingRow.Item(10)) / totalNotes) - plotOffset.X - 2), CInt((s + drawx) - drawx * (rankingRow.Item(2) / maxExScore) - plotOffset.Y - 2), 4, 4)

                    PlayerID = rankingRow.Item(13)
                    ' The player's own ID is checked first, so it stays red even when it is also
                    ' the selected ranking row.
                    If PlayerID = txtPlayerID.Text Then
                        e.Graphics.DrawString(PlayerID, drawFontBold, Brushes.Red, (s + drawx) - drawx * ((rankingRow.Item(9) + rankingRow.Item(10)) / totalNotes) - plotOffset.X, (s + drawx) - drawx * (rankingRow.Item(2) / maxExScore) - plotOffset.Y - 4)
                    ElseIf PlayerID = DataGrid3.Item(DataGrid3.CurrentRowIndex, 1) Then
                        ' The ID in column 1 of the current ranking grid row is shown in bold
                        ' blue, drawn 4 pixels above the marker's centre.
                        e.Graphics.DrawString(PlayerID, drawFontBold, Brushes.Blue, (s + drawx) - drawx * ((rankingRow.Item(9) + rankingRow.Item(10)) / totalNotes) - plotOffset.X, (s + drawx) - drawx * (rankingRow.Item(2) / maxExScore) - plotOffset.Y - 4)
                    Else
                        ' Every other ID uses the regular black font at the same offset from its
                        ' marker.
                        e.Graphics.DrawString(PlayerID, drawFont, Brushes.Black, (s + drawx) - drawx * ((rankingRow.Item(9) + rankingRow.Item(10)) / totalNotes) - plotOffset.X, (s + drawx) - drawx * (rankingRow.Item(2) / maxExScore) - plotOffset.Y - 4)
                    End If
                Next

            End If

        End If

    End Sub
End Class
