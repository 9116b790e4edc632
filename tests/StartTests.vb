''' <summary>
''' Checks a freshly shown FormMain: its Goal root with three criteria, and the About box that the
''' Help menu opens.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub ShownFormLoadsSampleUnderGoal()
        Using f = ShowMain()
            Assert.Equal("Goal", f.TreeView1.Nodes(0).Name)
            Assert.Equal(3, f.TreeView1.Nodes(0).Nodes.Count)
        End Using
    End Sub

    <Fact>
    Public Sub HelpAboutShowsTitleAndVersionAndOkCloses()
        Using f = ShowMain()
            f.AboutToolStripMenuItem.PerformClick()
            ' PerformClick returns while the box stays open, so it is found among the open forms.
            Dim about = Application.OpenForms.OfType(Of AboutBox)().Single()
            Assert.Equal("WindowsApplication1", about.LabelProductName.Text)
            Assert.Equal("Version 1.0.0.0", about.LabelVersion.Text)
            about.OKButton.PerformClick()
            Assert.Empty(Application.OpenForms.OfType(Of AboutBox)())
        End Using
    End Sub
End Class
