' Test helpers: show the main form, answer its modal dialogs as a user would, fill in its survey rows.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Helpers

    Friend Function ShowMain() As FormMain
        Dim f As New FormMain()
        f.Show()
        Return f
    End Function

    ' Runs a job; each modal dialog that it opens gets the next answer typed into its text box and is confirmed,
    ' or is cancelled where that answer is Nothing.
    ' Returns what each dialog said: its caption, then its message or labels.
    Friend Function Answer(ByVal job As Action, ByVal ParamArray answers() As String) As List(Of String)
        Dim said As New List(Of String)
        Dim pending As New Queue(Of String)(answers)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal)
                If dialog Is Nothing Then Return
                t.Stop()
                Dim message = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Dim text As String = dialog.Text & ": " & If(message Is Nothing, "", message.GetValue(dialog))
                Dim reply As String = If(pending.Count > 0, pending.Dequeue(), "")
                For Each c As Control In dialog.Controls
                    If TypeOf c Is Label Then text = (text & " " & c.Text).Replace(":  ", ": ")
                    If TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown) Then c.Text = reply
                Next
                said.Add(text)
                CType(If(reply Is Nothing, dialog.CancelButton, dialog.AcceptButton), Button).PerformClick()
                t.Start()
            End Sub
        t.Start()
        Try
            job()
        Finally
            t.Dispose()
        End Try
        Return said
    End Function

    ' Opens the Pairwise Comparison tab as a user would.
    Friend Sub OpenSurvey(ByVal f As FormMain)
        f.TabControl1.SelectedTab = f.TabPage2
    End Sub

    ' Selects the node of TreeView2 at path ("Goal", "Goal/Cost", ...), answers each row, saves: an answer that
    ' names a radio button ("1", "L3", "R5", ...) clicks it, any other is typed into the row's ManualRate box.
    Friend Function Survey(ByVal f As FormMain, ByVal path As String, ByVal ParamArray radios() As String) As List(Of String)
        f.TreeView2.SelectedNode = Find(f.TreeView2, path)
        Dim rows = f.TabPage2.Controls.OfType(Of Panel)().ToList()
        For i As Integer = 0 To radios.Length - 1
            Dim target As Control = If(rows(i).Controls(radios(i)), rows(i).Controls("ManualRate"))
            target.Select()
            If TypeOf target Is RadioButton Then CType(target, RadioButton).Checked = True Else target.Text = radios(i)
        Next
        Return Answer(Sub() f.Button6.PerformClick())
    End Function

    ' Answers the whole default hierarchy: Goal, each criterion, and each sub-criterion's two alternatives.
    Friend Sub SurveyAll(ByVal f As FormMain)
        Survey(f, "Goal", "L3", "L5", "R3")
        For Each criterion In {"Cost", "Time", "Quality"}
            Survey(f, "Goal/" & criterion, "L3")
            For Each leaf As TreeNode In Find(f.TreeView2, "Goal/" & criterion).Nodes
                Survey(f, "Goal/" & criterion & "/" & Split(leaf.Text, "=")(0), If(leaf.Index = 0, "L5", "R7"))
            Next
        Next
    End Sub

    ' The texts of a node's children, in order.
    Friend Function ChildTexts(ByVal node As TreeNode) As IEnumerable(Of String)
        Return node.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text)
    End Function

    Friend Function Find(ByVal tree As TreeView, ByVal path As String) As TreeNode
        Dim nodes = tree.Nodes
        Dim node As TreeNode = Nothing
        For Each part In path.Split("/"c)
            node = nodes.Cast(Of TreeNode)().First(Function(n) Split(n.Text, "=")(0) = part)
            nodes = node.Nodes
        Next
        Return node
    End Function
End Module
