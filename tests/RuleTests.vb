''' <summary>
''' Checks the numeric rules behind the survey: the reciprocal matrix built from a rate list, the
''' priorities derived from it, how typed rates are clamped, and the consistency ratio.
''' </summary>
Public Class RuleTests
    <Fact>
    Public Sub ListToMatrixFillsReciprocalsAndPrioritizeMatrixAveragesTheNormalizedRows()
        Using f = ShowMain()
            ' The list holds the upper triangle row by row, (0,1)=2, (0,2)=4 and (1,2)=2, with
            ' reciprocals below the diagonal; Goal's three children set the size.
            Dim m = f.ListToMatrix(New ArrayList From {2.0, 4.0, 2.0}, f.TreeView1.Nodes(0))
            Assert.Equal(New Double(,) {{1, 2, 4}, {0.5, 1, 2}, {0.25, 0.5, 1}}, m)
            ' The column sums are 1.75, 3.5 and 7, so every normalised column is 4/7, 2/7, 1/7,
            ' and so are the row averages.
            Assert.Equal({0.571429, 0.285714, 0.142857}, f.PrioritizeMatrix(m).Select(Function(x) Math.Round(x, 6)))
            Dim leaf = f.ListToMatrix(New ArrayList From {5.0}, Find(f.TreeView1, "Goal/Cost/Direct Costs"))
            Assert.Equal(New Double(,) {{1, 5}, {0.2, 1}}, leaf)
            Assert.Equal({0.833333, 0.166667}, f.PrioritizeMatrix(leaf).Select(Function(x) Math.Round(x, 6)))
        End Using
    End Sub

    <Fact>
    Public Sub TypedRatesAreClampedToTheScaleAndZeroOrTextFallsBackToTheRadioButton()
        Using f = ShowMain()
            OpenSurvey(f)
            ' Each pass types 20 and 0.01, which act as 9 and 1/9. The third rate is unusable, so
            ' the checked L3 applies there, and both passes give the same weights.
            For Each unusable In {"0", "none"}
                f.TreeView2.SelectedNode = f.TreeView2.Nodes(0)
                Dim rows = f.TabPage2.Controls.OfType(Of Panel)().ToList()
                rows(0).Controls("ManualRate").Text = "20"
                rows(1).Controls("ManualRate").Text = "0.01"
                rows(2).Controls("ManualRate").Text = unusable
                CType(rows(2).Controls("L3"), RadioButton).Checked = True
                Assert.Empty(Answer(Sub() f.Button6.PerformClick()))
                Assert.Equal({"Cost=   (0.332)", "Time=   (0.279)", "Quality=   (0.389)"}, ChildTexts(f.TreeView2.Nodes(0)))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ConsistencyRatioDividesByTheRandomIndexOfTheMatrixSize()
        Using f = ShowMain()
            f.TreeView1.SelectedNode = f.TreeView1.Nodes(0)
            ' Budget makes four criteria, and Button8 checks all nodes so that it enters the
            ' survey; six answers cover the 4·3/2 pairs.
            Answer(Sub() f.Button1.PerformClick(), "Budget")
            f.Button8.PerformClick()
            OpenSurvey(f)
            Survey(f, "Goal", "L3", "L5", "L7", "R3", "L3", "L5")
            Assert.Contains(f.TabPage2.Controls.OfType(Of Label)(), Function(l) l.Text.EndsWith("CR= 0.184"))
            ' A 2x2 matrix is always consistent, so its ratio is 0.
            Survey(f, "Goal/Cost", "L9")
            Assert.Contains(f.TabPage2.Controls.OfType(Of Label)(), Function(l) l.Text.EndsWith("CR= 0.000"))
        End Using
    End Sub

    <Fact>
    Public Sub UncheckingACriterionDropsItsParentsSavedComparison()
        Using f = ShowMain()
            OpenSurvey(f)
            Survey(f, "Goal", "L3", "L5", "R3")
            Survey(f, "Goal/Cost", "L3")
            f.TabControl1.SelectedTab = f.TabPage1
            ' Unchecking Quality changes Goal's children, which drops Goal's saved comparison but
            ' keeps Cost's.
            Find(f.TreeView1, "Goal/Quality").Checked = False
            OpenSurvey(f)
            Assert.NotEqual(Drawing.Color.Red, f.TreeView2.Nodes(0).ForeColor)
            Assert.Equal(Drawing.Color.Red, Find(f.TreeView2, "Goal/Cost").ForeColor)
        End Using
    End Sub
End Class
