''' <summary>
''' Saves pairwise comparisons from the survey tab. The tests check the weights shown in TreeView2's
''' node texts, the red saved mark, the CR label, the refusal of an unanswered row, and typed rates.
''' </summary>
Public Class SurveyTests
    <Fact>
    Public Sub SaveComparisonWeighsCriteriaAndSavesGoal()
        Using f = ShowMain()
            OpenSurvey(f)
            Dim said = Survey(f, "Goal", "L3", "L5", "R3")
            Assert.Empty(said)
            Dim goal = f.TreeView2.Nodes(0)
            Assert.Equal({"Cost=   (0.623)", "Time=   (0.138)", "Quality=   (0.239)"}, ChildTexts(goal))
            Assert.Equal(Drawing.Color.Red, goal.ForeColor)
            Assert.Contains(f.TabPage2.Controls.OfType(Of Label)(), Function(l) l.Text = "'Goal' saved." & vbCrLf & " CR= 0.373")
        End Using
    End Sub

    <Fact>
    Public Sub AnUnansweredRowIsRefused()
        Using f = ShowMain()
            OpenSurvey(f)
            ' Two answers for three rows are refused, so Goal stays unsaved and Cost shows no
            ' weight.
            Assert.Equal({"Error: Survey list is not complete yet."}, Survey(f, "Goal", "L3", "L5"))
            Assert.Equal("Cost", f.TreeView2.Nodes(0).Nodes(0).Text)
            Assert.NotEqual(Drawing.Color.Red, f.TreeView2.Nodes(0).ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub TypedRateIsSavedFromTheManualRateBoxLeftOfTheTree()
        Using f = ShowMain()
            OpenSurvey(f)
            ' The first row's typed 4 is used in place of a radio button.
            Survey(f, "Goal", "4", "L3", "R5")
            Assert.Equal({"Cost=   (0.582)", "Time=   (0.102)", "Quality=   (0.316)"}, ChildTexts(f.TreeView2.Nodes(0)))
            Dim box = f.TabPage2.Controls.OfType(Of Panel)().First().Controls("ManualRate")
            Assert.True(box.RectangleToScreen(box.ClientRectangle).Right <= f.TreeView2.RectangleToScreen(f.TreeView2.ClientRectangle).Left)
        End Using
    End Sub

    <Fact>
    Public Sub CriterionWithOneSubCriterionBecomesALeaf()
        Dim file = IO.Path.GetTempFileName()
        ' Cost with one sub-criterion shows no children in TreeView2, while Time keeps its two.
        IO.File.WriteAllText(file, "Cost, Direct Costs" & vbCrLf & "Time, Construction Time, Traffic Delay" & vbCrLf)
        Using f = ShowMain()
            Answer(Sub() f.Button5.PerformClick(), file)
            OpenSurvey(f)
            Assert.Equal(0, Find(f.TreeView2, "Goal/Cost").Nodes.Count)
            Assert.Equal(2, Find(f.TreeView2, "Goal/Time").Nodes.Count)
        End Using
    End Sub
End Class
