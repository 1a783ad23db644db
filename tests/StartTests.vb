Public Class StartTests
    <Fact>
    Public Sub StartShowsTheGroupTreeAndWritesConfig()
        Using f = StartFresh()
            Dim group = f.TreeBmsGroupList.Nodes(0)
            Assert.Equal("LR難易度表", group.Text)
            Assert.Equal("*All", group.Nodes(0).Text)
            Assert.Equal(28, group.Nodes.Count)
            Assert.Equal("★∞", group.Nodes(25).Text)
            Assert.Contains("RankingViewVisible=1", Ini())
        End Using
    End Sub
End Class
