''' <summary>
''' Edits the criteria hierarchy in TreeView1 through the form's buttons and menus, and answers each
''' modal prompt with Answer, which reports every dialog as its caption followed by its message.
''' Each test shows a fresh FormMain and disposes it at the end. Several tests first save a Goal
''' comparison with Survey. A red Goal node in TreeView2 then shows whether a later edit kept or
''' dropped that saved comparison.
''' </summary>
Public Class HierarchyTests
    <Fact>
    Public Sub AddChildAsksForANameAndRemoveDeletesTheSelectedNode()
        Using f = ShowMain()
            f.TreeView1.SelectedNode = Find(f.TreeView1, "Goal/Cost")
            ' Button1 asks for a name and adds it as a child of the selected node; Cost already
            ' holds Direct and Indirect Costs, so Budget lands at index 2.
            Assert.Equal({"Add New Criteria: Please enter the criterion name"}, Answer(Sub() f.Button1.PerformClick(), "Budget"))
            Assert.Equal("Budget", f.TreeView1.Nodes(0).Nodes(0).Nodes(2).Text)
            f.TreeView1.SelectedNode = Find(f.TreeView1, "Goal/Cost/Direct Costs")
            ' Button2 removes the selected node without any dialog, so Answer reports nothing and
            ' Indirect Costs moves up to index 0.
            Assert.Empty(Answer(Sub() f.Button2.PerformClick()))
            Assert.Equal({"Indirect Costs", "Budget"}, ChildTexts(Find(f.TreeView1, "Goal/Cost")))
        End Using
    End Sub

    <Fact>
    Public Sub EditingRefusesNoSelectionAFourthLevelAndRemovingTheGoal()
        Using f = ShowMain()
            OpenSurvey(f)
            Survey(f, "Goal", "L3", "L5", "R3")
            f.TabControl1.SelectedTab = f.TabPage1
            f.TreeView1.SelectedNode = Nothing
            ' With nothing selected Button1 refuses before asking for a name; the message box has
            ' no text box, so "X" only confirms it, and the single entry shows that no name prompt
            ' followed.
            Assert.Equal({"Error: Please select a node first."}, Answer(Sub() f.Button1.PerformClick(), "X"))
            Assert.Equal({"Error: Operation is not permitted."}, Answer(Sub() f.Button2.PerformClick()))
            f.TreeView1.SelectedNode = Find(f.TreeView1, "Goal/Time/Traffic Delay")
            ' Traffic Delay already sits on the third level (Goal, Time, Traffic Delay), so adding
            ' a child under it is refused.
            Assert.Equal({"Error: Four-Level hierarchies are not supported in this version."}, Answer(Sub() f.Button1.PerformClick(), "X"))
            f.TreeView1.SelectedNode = f.TreeView1.Nodes(0)
            ' The root cannot be removed either, as the node count below confirms.
            Assert.Equal({"Error: Operation is not permitted."}, Answer(Sub() f.Button2.PerformClick()))
            Assert.Equal(1, f.TreeView1.Nodes.Count)
            Assert.Equal(0, Find(f.TreeView1, "Goal/Time/Traffic Delay").Nodes.Count)
            OpenSurvey(f)
            ' None of the refused edits dropped the Goal comparison saved above, so Goal is still
            ' red.
            Assert.Equal(Drawing.Color.Red, f.TreeView2.Nodes(0).ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub ResetAndLoadDefaultSettingsRestoreTheDefaultHierarchyAndDropTheSurvey()
        Using f = ShowMain()
            OpenSurvey(f)
            Survey(f, "Goal", "L3", "L5", "R3")
            f.TabControl1.SelectedTab = f.TabPage1
            ' Cost is removed straight from the tree; Button3 must bring back all three criteria
            ' and clear the saved Goal comparison.
            f.TreeView1.Nodes(0).Nodes(0).Remove()
            f.Button3.PerformClick()
            Assert.Equal(3, f.TreeView1.Nodes(0).Nodes.Count)
            OpenSurvey(f)
            Assert.NotEqual(Drawing.Color.Red, f.TreeView2.Nodes(0).ForeColor)
            Survey(f, "Goal", "L3", "L5", "R3")
            f.TreeView1.Nodes(0).Nodes(0).Remove()
            ' The menu item does the same reset and also switches back to the hierarchy tab.
            f.LoadDefaultSettingsToolStripMenuItem.PerformClick()
            Assert.Same(f.TabPage1, f.TabControl1.SelectedTab)
            Assert.Equal(3, f.TreeView1.Nodes(0).Nodes.Count)
            OpenSurvey(f)
            Assert.NotEqual(Drawing.Color.Red, f.TreeView2.Nodes(0).ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub SavedHierarchyLoadsBackFromTheFileMenu()
        ' A unique name in the temp folder keeps runs apart; Button4 asks for the path to save to.
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".txt")
        Using f = ShowMain()
            f.TreeView1.Nodes(0).Nodes(2).Nodes(1).Remove()
            Answer(Sub() f.Button4.PerformClick(), file)
            ' Each criterion is written on one line: its name, then its sub-criteria, each after a
            ' comma and a space, ending in CRLF. The Goal root is not written, and Quality keeps
            ' only Durability.
            Assert.Equal("Cost, Direct Costs, Indirect Costs" & vbCrLf & "Time, Construction Time, Traffic Delay" & vbCrLf & "Quality, Durability" & vbCrLf, IO.File.ReadAllText(file))
            f.TreeView1.Nodes(0).Nodes(2).Remove()
            ' Cancelling the save prompt leaves the file as it was, so it still ends with Quality
            ' although Quality was removed.
            Answer(Sub() f.Button4.PerformClick(), CStr(Nothing))
            Assert.EndsWith("Quality, Durability" & vbCrLf, IO.File.ReadAllText(file))
        End Using
        Using f = ShowMain()
            Answer(Sub() f.LoadHierarchyToolStripMenuItem.PerformClick(), file)
            Assert.Equal({"Durability"}, ChildTexts(Find(f.TreeView1, "Goal/Quality")))
            OpenSurvey(f)
            Survey(f, "Goal", "L3", "L5", "R3")
            f.TabControl1.SelectedTab = f.TabPage1
            ' Cancelling Button5's file prompt must change nothing, so the Goal comparison saved
            ' just before stays red.
            Answer(Sub() f.Button5.PerformClick(), CStr(Nothing))
            OpenSurvey(f)
            Assert.Equal(Drawing.Color.Red, f.TreeView2.Nodes(0).ForeColor)
        End Using
    End Sub

    <Fact>
    Public Sub UncheckedCriteriaLeaveTheSurveyUntilCheckAllAndTheGoalStaysChecked()
        Using f = ShowMain()
            ' Unchecked nodes are left out of TreeView2: Time disappears, and Cost, left with only
            ' Indirect Costs, has no children there.
            Find(f.TreeView1, "Goal/Time").Checked = False
            Find(f.TreeView1, "Goal/Cost/Direct Costs").Checked = False
            OpenSurvey(f)
            Assert.Equal({"Cost", "Quality"}, ChildTexts(f.TreeView2.Nodes(0)))
            Assert.Equal(0, Find(f.TreeView2, "Goal/Cost").Nodes.Count)
            f.TabControl1.SelectedTab = f.TabPage1
            ' Button8 checks every node again; the count of 9 is all descendants of Goal, that is
            ' three criteria with two sub-criteria each.
            f.Button8.PerformClick()
            OpenSurvey(f)
            Assert.Equal(9, f.TreeView2.Nodes(0).GetNodeCount(True))
            Assert.Equal({"Error: Invalid action. Hierarchy root cannot be excluded."}, Answer(Sub() f.TreeView1.Nodes(0).Checked = False))
            Assert.True(f.TreeView1.Nodes(0).Checked)
        End Using
    End Sub

    <Fact>
    Public Sub SetAltsNamesTheAlternativesAndAnEmptyAnswerKeepsTheDefault()
        Using f = ShowMain()
            ' Button14 asks once per alternative; the empty second answer keeps the default
            ' Conventional, and the cost labels read "<name> Costs:".
            Dim said = Answer(Sub() f.Button14.PerformClick(), "Steel", "")
            Assert.Equal({"Define Alternative: Please enter the name for Alternative 1", "Define Alternative: Please enter the name for Alternative 2"}, said)
            f.TabControl1.SelectedTab = f.TabPage4
            Assert.Equal("Steel Costs:", f.Label3.Text)
            Assert.Equal("Conventional Costs:", f.Label4.Text)
        End Using
    End Sub
End Class
