Public Class StartTests
    <Fact>
    Public Sub ShownFormLoadsSampleUnderGoal()
        Using f As New FormMain()
            f.Show()
            Assert.Equal("Goal", f.TreeView1.Nodes(0).Name)
            Assert.Equal(3, f.TreeView1.Nodes(0).Nodes.Count)
        End Using
    End Sub
End Class
