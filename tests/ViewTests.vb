Imports System.ComponentModel

''' <summary>
''' Covers filters, column hiding, the settings dialog and the group tree, each through the same
''' path a user takes, with dialogs answered by OnDialog.
''' </summary>
Public Class ViewTests
    <Fact>
    Public Sub AConditionSetInTheDialogFiltersTheListAndUntickingClearsIt()
        Using server As New PageServer, f = ShowStarOne(server)
            f.chkScoreView_Filter.Checked = True
            Assert.Equal(2, f.dvMyScore.Count)
            ' Asks for exscore of at least 1000 and clear equal to 4. Song One (clear 3, 1300)
            ' drops out and Song Two (clear 4, 1800) stays.
            OnDialog(Of frmRankingViewFiler)(
                Sub(d)
                    d.txtEXSCORE.Text = "1000"
                    d.cmb2EXSCORE.SelectedIndex = 3
                    d.cmbClear.SelectedIndex = 4
                    d.cmb2Clear.SelectedIndex = 1
                    d.btnOK.PerformClick()
                End Sub)
            f.btnScoreView_Filter_Custom.PerformClick()
            ' The clear condition comes before the exscore condition in the built filter.
            Assert.Equal("clear = 4 AND exscore >= 1000", f.dvMyScore.RowFilter)
            Assert.Equal(1, f.dvMyScore.Count)
            Assert.Equal("Song Two", f.dvMyScore(0)("player"))
            ' Unticking empties the filter, so both songs show again.
            f.chkScoreView_Filter.Checked = False
            Assert.Equal(2, f.dvMyScore.Count)

            ' Song Two is selected, so the ranking grid holds alice at rank 6 and carol at rank 3.
            f.DataGrid1.CurrentRowIndex = 1
            OnDialog(Of frmRankingViewFiler)(
                Sub(d)
                    d.txtRANK.Text = "6"
                    d.cmb2RANK.SelectedIndex = 2
                    d.btnOK.PerformClick()
                End Sub)
            ' The ranking filter is set first and takes effect only once its box is ticked.
            f.btnRankingView_Filter_Custom.PerformClick()
            f.chkRankingView_Filter.Checked = True
            Assert.Equal("rank <> 6", f.DataGrid3.DataSource.RowFilter)
            Assert.Equal("carol", f.DataGrid3.DataSource(0)("player"))
        End Using
    End Sub

    <Fact>
    Public Sub AHiddenColumnStaysHiddenAfterARestart()
        Dim f = StartFresh()
        ' Hiding exscore zeroes its column in both grids: column 3 of the score grid and column 2
        ' of the ranking grid.
        f.mnuScore_exscore.PerformClick()
        Assert.Equal(0, f.DataGrid1.TableStyles(0).GridColumnStyles(3).Width)
        Assert.Equal(0, f.DataGrid3.TableStyles(0).GridColumnStyles(2).Width)
        Using again = Restart(f)
            Assert.False(again.mnuScore_exscore.Checked)
            Assert.Equal(0, again.DataGrid1.TableStyles(0).GridColumnStyles(3).Width)
            again.mnuScore_exscore.PerformClick()
            ' Showing the column again restores width 40 and saves it as visible in config.ini.
            Assert.Equal(40, again.DataGrid3.TableStyles(0).GridColumnStyles(2).Width)
            Assert.Contains("ScoreGrid_3=1", Ini())
        End Using
    End Sub

    <Fact>
    Public Sub TheSettingsDialogKeepsAnEditOnOkAndDropsItOnCancel()
        ' Sets the property through its descriptor, as the PropertyGrid itself would.
        Dim Edit = Sub(d As frmSetting, address As String)
                       TypeDescriptor.GetProperties(d.PropertyGrid1.SelectedObject)("LunaticRaveIR").SetValue(d.PropertyGrid1.SelectedObject, address)
                   End Sub
        Using f = StartFresh()
            OnDialog(Of frmSetting)(Sub(d)
                                        Edit(d, "http://127.0.0.1:1/kept/")
                                        d.btnOK.PerformClick()
                                    End Sub)
            f.mnuSetting.PerformClick()
            ' Reloading from storage shows that OK saved the edit rather than only holding it in
            ' memory.
            Settings.Reload()
            Assert.Equal("http://127.0.0.1:1/kept/", Settings.LunaticRaveIR)

            OnDialog(Of frmSetting)(Sub(d)
                                        Edit(d, "http://127.0.0.1:1/dropped/")
                                        d.btnCancel.PerformClick()
                                    End Sub)
            f.mnuSetting.PerformClick()
            ' The cancelled edit must not reach the settings either.
            Assert.Equal("http://127.0.0.1:1/kept/", Settings.LunaticRaveIR)
        End Using
    End Sub

    <Fact>
    Public Sub PressingOnAGroupNodeOpensAndClosesIt()
        Using f = StartFresh()
            Dim group = f.TreeBmsGroupList.Nodes(0)
            ' A left press two pixels inside the group node's bounds.
            Dim press As New MouseEventArgs(MouseButtons.Left, 1, group.Bounds.X + 2, group.Bounds.Y + 2, 0)
            Raise(f.TreeBmsGroupList, "OnMouseDown", press)
            ' Each press toggles the node: the first opens it and the second closes it.
            Assert.True(group.IsExpanded)
            Raise(f.TreeBmsGroupList, "OnMouseDown", press)
            Assert.False(group.IsExpanded)
        End Using
    End Sub
End Class
