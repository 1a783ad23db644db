''' <summary>
''' Checks what a fresh start builds: the group tree from the shipped bms_data, a written
''' config.ini, and the note count table read from totalnotes.dat.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartShowsTheGroupTreeAndWritesConfig()
        Using f = StartFresh()
            Dim group = f.TreeBmsGroupList.Nodes(0)
            Assert.Equal("LR難易度表", group.Text)
            Assert.Equal("*All", group.Nodes(0).Text)
            ' *All plus 27 table nodes, with node 25 being ★∞.
            Assert.Equal(28, group.Nodes.Count)
            Assert.Equal("★∞", group.Nodes(25).Text)
            Assert.Contains("RankingViewVisible=1", Ini())
        End Using
    End Sub

    <Fact>
    Public Sub TheNoteCountTableKeepsTheFirstNonzeroNumberOfEachChart()
        NewWorkDir()
        ' Only H1's 1000 and H5's 700 are kept. "many" and 0 are dropped, the later H1 line is
        ' ignored, H4 has no count, and H5's extra field is ignored.
        WriteSJis("bms_data/totalnotes.dat", String.Join(vbCrLf, {H1 & ",1000", H2 & ",many", H3 & ",0", H1 & ",500", H4, H5 & ",700,x"}) & vbCrLf)
        Using f = StartForm()
            Dim notes = CType(Field(f, "m_TotalNotesHT"), Hashtable)
            Assert.Equal(2, notes.Count)
            Assert.Equal(1000, notes(H1))
            Assert.Equal(700, notes(H5))
        End Using
    End Sub
End Class
