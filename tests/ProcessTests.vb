''' <summary>
''' Runs Process (Button7), which refuses until every node of the hierarchy has a saved comparison
''' and then writes the alternatives' utilities and the criteria weights into TextBox3. The tests
''' then check that the results tab charts and the cost-weighted analysis on TabPage4 use those
''' numbers.
''' </summary>
Public Class ProcessTests
    <Fact>
    Public Sub ProcessGivesTheUtilitiesOfBothAlternatives()
        Using f = ShowMain()
            OpenSurvey(f)
            Survey(f, "Goal", "L3", "L5", "R3")
            ' With only Goal saved, Button7 refuses.
            Assert.Equal({"Error: The survey list is not completed yet for the entier hierarchy. Please finish the pairwise comparisons first."}, Answer(Sub() f.Button7.PerformClick()))
            SurveyAll(f)
            Assert.Empty(Answer(Sub() f.Button7.PerformClick()))
            Assert.StartsWith(vbTab & vbTab & "--- Alternatives Utility [%] ---" & vbCrLf & vbCrLf & "ABC: 0.656" & vbCrLf & "Conventional: 0.344", f.TextBox3.Text)
            Assert.Contains("Cost: 62.3%" & vbCrLf & "Time: 13.8%" & vbCrLf & "Quality: 23.9%", f.TextBox3.Text)
        End Using
        ' Two lines without commas load as two criteria with no sub-criteria, so each criterion
        ' compares the two alternatives itself.
        Dim file = IO.Path.GetTempFileName()
        IO.File.WriteAllText(file, "Stage 0" & vbCrLf & "Stage 1" & vbCrLf)
        Using f = ShowMain()
            Answer(Sub() f.Button5.PerformClick(), file)
            OpenSurvey(f)
            Survey(f, "Goal", "L3")
            ' L5 and R7 are the leaf answers SurveyAll gives, so the utilities match the run
            ' above.
            Survey(f, "Goal/Stage 0", "L5")
            Survey(f, "Goal/Stage 1", "R7")
            Assert.Empty(Answer(Sub() f.Button7.PerformClick()))
            Assert.Contains("ABC: 0.656" & vbCrLf & "Conventional: 0.344", f.TextBox3.Text)
            ' L3 between two criteria gives the matrix {{1,3},{1/3,1}}; the column sums 4/3 and 4
            ' normalise both rows to 0.75 and 0.25.
            Assert.Contains("Stage 0: 75.0%" & vbCrLf & "Stage 1: 25.0%", f.TextBox3.Text)
            f.TabControl1.SelectedTab = f.TabPage3
            Assert.Equal({"Stage 0", "Stage 1"}, f.zg1.GraphPane.CurveList.Select(Function(c) c.Label.Text))
            Assert.Equal({0.75, 0.25}, f.zg2.GraphPane.CurveList.Cast(Of ZedGraph.PieItem)().Select(Function(p) p.Value))
        End Using
    End Sub

    <Fact>
    Public Sub ResultsDrawBarsAndPieSlicesForTheSelectedNode()
        Using f = ShowMain()
            OpenSurvey(f)
            SurveyAll(f)
            f.Button7.PerformClick()
            f.TabControl1.SelectedTab = f.TabPage3
            ' Before any node is picked, zg1 holds one curve per criterion of Goal and zg2 one pie
            ' slice per weight.
            Assert.Equal({"Cost", "Time", "Quality"}, f.zg1.GraphPane.CurveList.Select(Function(c) c.Label.Text))
            Assert.Equal({0.623, 0.138, 0.239}, f.zg2.GraphPane.CurveList.Cast(Of ZedGraph.PieItem)().Select(Function(p) p.Value))
            f.TreeView2.SelectedNode = Find(f.TreeView2, "Goal/Cost/Indirect Costs")
            Assert.Equal("Indirect Costs", f.zg1.GraphPane.Title.Text)
            ' Indirect Costs compared the alternatives with R7, giving the matrix {{1,1/7},{7,1}},
            ' whose normalised rows average 0.125 and 0.875.
            Assert.Equal({0.125, 0.875}, f.zg2.GraphPane.CurveList.Cast(Of ZedGraph.PieItem)().Select(Function(p) Math.Round(p.Value, 3)))
        End Using
    End Sub

    <Fact>
    Public Sub CostWeightedAnalysisNeedsProcessAndNumbers()
        Using f = ShowMain()
            f.TabControl1.SelectedTab = f.TabPage4
            ' Before Process has run, Button12 only warns; just the caption is checked.
            Assert.Equal("Warning", Answer(Sub() f.Button12.PerformClick()).Single().Split(":"c)(0))
            OpenSurvey(f)
            SurveyAll(f)
            f.Button7.PerformClick()
            f.TabControl1.SelectedTab = f.TabPage4
            f.TextBox1.Text = "100"
            f.TextBox2.Text = "many"
            Assert.Equal({"Error: Invalid arguments. Please make sure to enter valid nymbers for the costs."}, Answer(Sub() f.Button12.PerformClick()))
            f.TextBox2.Text = "50"
            Assert.Empty(Answer(Sub() f.Button12.PerformClick()))
            ' Each ratio is utility over cost share: ABC 0.656 / (100/150) = 0.984 and
            ' Conventional 0.344 / (50/150) = 1.031, so the higher ratio wins.
            Assert.Equal("Alternatives Cost Weighted Ratios:" & vbCrLf & "ABC: 0.984" & vbCrLf & "Conventional: 1.031" & vbCrLf & "------------------------" & vbCrLf & "The preferred alternative is: Conventional", f.Label6.Text)
            f.Button13.PerformClick()
            Assert.Equal("", f.TextBox1.Text & f.TextBox2.Text)
        End Using
    End Sub
End Class
