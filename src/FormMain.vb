Imports ZedGraph
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Pairwise-comparison form. TreeView1 holds the editable criteria hierarchy and TreeView2 holds
''' the checked copy being surveyed. Each saved survey sits at the same index in NodePlaceList and
''' RateList, so every insert or removal must touch both lists together.
''' </summary>
Public Class FormMain
    ' Dim Values
    Dim RateList As New ArrayList()
    ''' <summary>
    ''' NodePlaceList holds the TreeNode whose survey was saved. RateList, at the same index, holds
    ''' that survey's ArrayList of Double ratings in row order. Lookups match by node Name, not by
    ''' object, and where a scan meets several matches only the last one found is used.
    ''' </summary>
    Dim NodePlaceList As New ArrayList()
    ''' <summary>
    ''' Set by the Process button only when every node in TreeView2 has a saved survey.
    ''' </summary>
    Dim CDone As Boolean = False
    ''' <summary>
    ''' Status label created in code and added to the pairwise tab after each save or process; with
    ''' AutoSize on, its text wraps at 250 pixels.
    ''' </summary>
    Dim messagelabel As New System.Windows.Forms.Label
    ''' <summary>
    ''' Global utility of the first alternative, summed over leaves by the Process button. Zero
    ''' means results are not ready, which blocks charting and the cost comparison.
    ''' </summary>
    Dim ABCSum As Double
    ''' <summary>
    ''' Global utility of the second alternative, built the same way as ABCSum.
    ''' </summary>
    Dim ConvSum As Double
    ''' <summary>
    ''' Starts True so the first visit to the pairwise tab builds TreeView2. Any hierarchy edit or
    ''' load sets it again, and CopyUnchecked clears it.
    ''' </summary>
    Dim hierarchychanged As Boolean = True
    ''' <summary>
    ''' Chart buffers filled by DrawPlots. BarAllList gets one PointPairList per stacked segment and
    ''' BarNameList gets its legend name.
    ''' </summary>
    Dim BarAllList As New ArrayList()
    Dim BarNameList As New ArrayList()
    ''' <summary>
    ''' Scratch list reused for every segment; DrawPlots copies it into a new PointPairList before
    ''' clearing it again, so segments do not share points.
    ''' </summary>
    Dim BarDataList As New PointPairList()
    ''' <summary>
    ''' Display names of the two alternatives compared under every leaf criterion; leaf surveys and
    ''' charts always have exactly these two entries, first alternative at index 0.
    ''' </summary>
    Dim Alt1 As String = "ABC"
    Dim Alt2 As String = "Conventional"

    ''' <summary>
    ''' Maps a node Name to the rating list last saved for it. It is used only to re-check the
    ''' matching radio buttons or refill the text boxes when that node's survey is shown again, and
    ''' entries are dropped whenever the node's children change.
    ''' </summary>
    Dim RadioButtonLists As New Hashtable()


    ''' <summary>
    ''' Removing a node invalidates the saved surveys of the node, of its direct children and of its
    ''' parent, since the parent's set of children changes. The root and an empty selection are
    ''' refused.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Remove button
        If TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode.Level = 0 Then
            ' MsgBox with an omitted middle argument uses the default OK button and the given
            ' title.
            MsgBox("Operation is not permitted.", , "Error")
            Exit Sub
        End If
        hierarchychanged = True
        Dim numtoremove As Boolean
        Dim templist As New ArrayList()
        Dim cc As Integer
        Dim shidx As Integer
        Dim shidx2 As Integer
        Dim shidx3 As Integer
        ' Indices are collected first and removed afterwards, so the loop bound stays valid while
        ' the scan runs.
        For shidx = 0 To NodePlaceList.Count - 1
            If NodePlaceList.Item(shidx).name = TreeView1.SelectedNode.Name Then
                templist.Add(shidx)
                If RadioButtonLists.ContainsKey(TreeView1.SelectedNode.Name) Then
                    RadioButtonLists.Remove(TreeView1.SelectedNode.Name)

                End If
            End If
            ' Only direct children are matched here; deeper descendants are not scanned.
            If TreeView1.SelectedNode.Nodes.Count > 0 Then
                For shidx2 = 0 To TreeView1.SelectedNode.Nodes.Count - 1

                    If NodePlaceList.Item(shidx).name = TreeView1.SelectedNode.Nodes(shidx2).Name Then
                        templist.Add(shidx)
                        If RadioButtonLists.ContainsKey(TreeView1.SelectedNode.Nodes(shidx2).Name) Then
                            RadioButtonLists.Remove(TreeView1.SelectedNode.Nodes(shidx2).Name)

                        End If
                    End If
                Next
            End If
        Next
        ' Indices were collected in ascending order, so removing from the end keeps the earlier
        ' ones pointing at the same entries. Example: with indices 1 and 4, entry 4 goes first and
        ' entry 1 is still at index 1.
        For shidx3 = templist.Count - 1 To 0 Step -1
            NodePlaceList.RemoveAt(templist(shidx3))
            RateList.RemoveAt(templist(shidx3))
        Next


        ' finding the parent and deleting it also (forget completing this level for the parent
        Dim Parentindex As Integer = 0
        numtoremove = False
        ' The parent's survey compared the old set of children, so it is dropped too, together
        ' with its remembered ratings.
        If TreeView1.SelectedNode.Level > 0 Then
            For cc = 0 To NodePlaceList.Count - 1
                If NodePlaceList.Item(cc).name = TreeView1.SelectedNode.Parent.Name Then
                    Parentindex = cc
                    numtoremove = True
                End If
            Next
            If numtoremove = True Then
                NodePlaceList.RemoveAt(Parentindex)
                RateList.RemoveAt(Parentindex)
            End If
            If RadioButtonLists.ContainsKey(TreeView1.SelectedNode.Parent.Name) Then
                RadioButtonLists.Remove(TreeView1.SelectedNode.Parent.Name)

            End If
        End If
        ' The node is detached only after its surveys are cleared, because the scans above read
        ' its Name and its children.
        Try
            If TreeView1.SelectedNode.Parent.Name <> "" Then
                TreeView1.SelectedNode.Remove()
                TreeView1.Select()

            End If
        Catch ex As NullReferenceException
            MsgBox("Operation is not permitted.", , "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Adds a child, named by the user, under the selected node. Only the root and first-level
    ''' criteria accept children, which keeps the hierarchy at three levels.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        'ADD Button
        hierarchychanged = True
        Try

            ' Find out the new name for the node
            If TreeView1.SelectedNode.Level < 2 Then

                If TreeView1.SelectedNode.Name <> "" Then
                    Dim newNode As New TreeNode
                    Dim Parentindex As Integer
                    Dim numtoremove As Boolean
                    Dim loopindex As Integer
                    ' Cancelling the prompt or leaving it blank returns an empty string, and then
                    ' nothing is added.
                    newNode.Name = InputBox("Please enter the criterion name", "Add New Criteria")
                    If newNode.Name <> "" Then
                        newNode.Text = newNode.Name

                        TreeView1.SelectedNode.Nodes.Add(newNode)
                        TreeView1.Select()

                        ' This has to be done to remove the node from the rate arraylist
                        numtoremove = False

                        ' The selected node now has a different child set, so its remembered
                        ' ratings and saved survey no longer fit and are discarded.
                        If RadioButtonLists.ContainsKey(TreeView1.SelectedNode.Name) Then
                            RadioButtonLists.Remove(TreeView1.SelectedNode.Name)

                        End If

                        For loopindex = 0 To NodePlaceList.Count - 1

                            If TreeView1.SelectedNode.Name = NodePlaceList.Item(loopindex).name Then
                                Parentindex = loopindex
                                numtoremove = True

                            End If
                        Next
                        If numtoremove = True Then
                            ' renews the list
                            NodePlaceList.RemoveAt(Parentindex)
                            RateList.RemoveAt(Parentindex)

                        End If
                    End If
                Else

                    MsgBox("Please select a node first.", , "Error")
                End If

            Else
                MsgBox("Four-Level hierarchies are not supported in this version.", , "Error")
            End If
        Catch ex As NullReferenceException
            MsgBox("Please select a node first.", , "Error")
        End Try

    End Sub

    ''' <summary>
    ''' Resets to the default hierarchy file and forgets all saved surveys, whose indices referred
    ''' to the old tree.
    ''' </summary>
    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Default Button
        hierarchychanged = True
        ' sample.txt is opened relative to the working directory.
        Load_Default("sample.txt")
        NodePlaceList.Clear()
        RateList.Clear()

    End Sub
    ''' <summary>
    ''' Rebuilds TreeView1 from a text file with one line per criterion, as "Criterion, Sub1, Sub2".
    ''' The first item becomes a child of a fixed, checked "Goal" root and the rest become its
    ''' sub-criteria, all checked. Example: "Cost, Labour, Material" gives Goal, then Cost, then
    ''' Labour and Material. A line without ", " gives a criterion with no sub-criteria.
    ''' </summary>
    Private Sub Load_Default(ByVal filename As String)

        ' Reset the default state (will always vary)
        TreeView1.Nodes.Clear()
        Dim newMetaNode As New TreeNode
        newMetaNode.Name = "Goal"
        newMetaNode.Text = "Goal"
        newMetaNode.Checked = True
        ' The root is named "Goal" in both trees, so name-based lookups treat it like any other
        ' node.
        TreeView1.Nodes.Add(newMetaNode)
        ' Reads and splits the main tree
        Dim sr As StreamReader
        sr = File.OpenText(filename)
        Dim textline As String
        Dim asplit() As String
        Dim parentnode As TreeNode
        Dim childnode As TreeNode
        textline = sr.ReadLine
        ' ReadLine returns Nothing at end of file, and in VB an empty string compares equal to
        ' vbNullString, so reading also stops at the first blank line.
        While textline <> vbNullString
            ' The separator is comma plus space; a comma without the space stays inside the name.
            asplit = Split(textline, ", ")
            parentnode = New TreeNode
            parentnode.Name = asplit(0)
            parentnode.Text = asplit(0)
            parentnode.Checked = True
            newMetaNode.Nodes.Add(parentnode)

            For loopcounter = 1 To asplit.Length - 1

                childnode = New TreeNode
                childnode.Name = asplit(loopcounter)
                childnode.Text = asplit(loopcounter)
                childnode.Checked = True
                parentnode.Nodes.Add(childnode)

            Next
            textline = sr.ReadLine
        End While
        sr.Close()

    End Sub

    ''' <summary>
    ''' Loads the default hierarchy at startup and prepares the status label, which is only placed
    ''' on a tab later.
    ''' </summary>
    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Willl resease me form default...
        Load_Default("sample.txt")
        ' The label is positioned here once; MaximumSize with height 0 caps only the width, so
        ' long messages wrap onto more lines.
        messagelabel.Location = New System.Drawing.Point(830, 520)
        messagelabel.AutoSize = True
        messagelabel.MaximumSize = New Size(250, 0)
        Label1.Visible = False
        ' This will be to trace off the original tree.
        TreeView1.Nodes(0).Expand()

    End Sub

    ''' <summary>
    ''' Writes TreeView1, unchecked nodes included, in the comma-separated format Load_Default
    ''' reads. Cancelling the dialog blanks the file name, so nothing is written.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' Save Hierarchy
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then SaveFileDialog1.FileName = ""
        Dim filename As String
        Dim alp As Integer
        Dim bet As Integer
        filename = SaveFileDialog1.FileName
        If filename <> "" Then
            ' Writing an empty string with append False truncates the file; each criterion line is
            ' then appended.
            My.Computer.FileSystem.WriteAllText(filename, "", False)
            Dim currentstring As String
            For alp = 0 To TreeView1.Nodes(0).Nodes.Count - 1
                ' Text is written rather than Name; in TreeView1 the two are set to the same value
                ' when nodes are created.
                currentstring = TreeView1.Nodes(0).Nodes(alp).Text
                For bet = 0 To TreeView1.Nodes(0).Nodes(alp).Nodes.Count - 1
                    currentstring = currentstring + ", " + TreeView1.Nodes(0).Nodes(alp).Nodes(bet).Text
                Next
                currentstring = currentstring + vbCrLf
                My.Computer.FileSystem.WriteAllText(filename, currentstring, True)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Loads a hierarchy from a user-chosen file. Saved surveys are cleared because their indices
    ''' and names refer to the previous tree.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Load hierarchy button
        hierarchychanged = True
        Dim filename As String
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then OpenFileDialog1.FileName = ""
        filename = OpenFileDialog1.FileName
        If filename <> "" Then
            Load_Default(filename)
            NodePlaceList.Clear()
            RateList.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Builds one comparison row: left label, nine radio buttons, right label and a text box for a
    ''' typed rating. The button Names encode the rating GetRateFromPanel reads: "1" is equal, "L3"
    ''' to "L9" favour the left item with 3 to 9, and "R3" to "R9" favour the right item with 1/3 to
    ''' 1/9. All nine share the panel, so they act as one radio group.
    ''' </summary>
    Public Function MakeSurveyItem(ByVal left As String, ByVal right As String, ByVal place As Integer) As System.Windows.Forms.Panel
        Dim xpanel As Panel
        Dim xlabelleft As System.Windows.Forms.Label
        Dim xradio1, xradio2, xradio3, xradio4, xradio5, xradio6, xradio7, xradio8, xradio9 As RadioButton
        Dim xlabelright As System.Windows.Forms.Label
        Dim reference As Point
        Dim manualrate As TextBox

        xpanel = New Panel
        xlabelleft = New System.Windows.Forms.Label
        xlabelright = New System.Windows.Forms.Label

        manualrate = New TextBox

        ' First the location for the top panel
        xpanel.Size = New Size(TabPage1.Size.Width - 320, 60)
        ' Rows are 60 pixels tall and stacked 65 apart: place 0 at y 5, place 1 at y 70, place 2
        ' at y 135.
        xpanel.Location = New Point(0, 65 * place + 5)
        ' The panel Name is the row number as text.
        xpanel.Name = place

        ' reference is the position of the centre "1" button. For a 680-pixel panel it is x 280,
        ' with L9 at 120 on the left and R9 at 440 on the right, 40 pixels per step.
        reference = New Point(xpanel.Size.Width / 2 - 60, 0)


        xlabelleft.Text = left
        xlabelleft.AutoSize = True
        xlabelleft.MaximumSize = New Size(150, 0)
        xlabelleft.Location = New Point(0, reference.Y)
        xlabelright.Text = right
        xlabelright.AutoSize = True
        xlabelright.MaximumSize = New Size(150, 0)
        xlabelright.Location = New Point(reference.X + 240, reference.Y)

        ' GetRateFromPanel finds this box by type, not by Name, and only the first text box in the
        ' panel is read.
        manualrate.Name = "ManualRate"
        manualrate.Size = New System.Drawing.Size(50, 20)
        manualrate.Location = New Point(reference.X + 400, reference.Y)
        ' Ten characters is enough for values such as "0.11111111".
        manualrate.MaxLength = 10


        xradio1 = New RadioButton
        ' Text shows only the magnitude; the Name carries the side, which decides whether the
        ' value or its reciprocal is used.
        xradio1.Text = "1"
        xradio1.Name = "1"
        xradio1.Size = New System.Drawing.Size(25, 20)

        xradio2 = New RadioButton
        xradio2.Text = "3"
        xradio2.Name = "L3"
        xradio2.Size = New System.Drawing.Size(25, 20)

        xradio3 = New RadioButton
        xradio3.Text = "5"
        xradio3.Name = "L5"
        xradio3.Size = New System.Drawing.Size(25, 20)

        xradio4 = New RadioButton
        xradio4.Text = "7"
        xradio4.Name = "L7"
        xradio4.Size = New System.Drawing.Size(25, 20)

        xradio5 = New RadioButton
        xradio5.Text = "9"
        xradio5.Name = "L9"
        xradio5.Size = New System.Drawing.Size(25, 20)

        xradio6 = New RadioButton
        xradio6.Text = "3"
        xradio6.Name = "R3"
        xradio6.Size = New System.Drawing.Size(25, 20)

        xradio7 = New RadioButton
        xradio7.Text = "5"
        xradio7.Name = "R5"
        xradio7.Size = New System.Drawing.Size(25, 20)

        xradio8 = New RadioButton
        xradio8.Text = "7"
        xradio8.Name = "R7"
        xradio8.Size = New System.Drawing.Size(25, 20)

        xradio9 = New RadioButton
        xradio9.Text = "9"
        xradio9.Name = "R9"
        xradio9.Size = New System.Drawing.Size(25, 20)

        ' Positioning

        xradio1.Location = reference
        xradio2.Location = New Point(reference.X - 40, reference.Y)
        xradio3.Location = New Point(reference.X - 80, reference.Y)
        xradio4.Location = New Point(reference.X - 120, reference.Y)
        xradio5.Location = New Point(reference.X - 160, reference.Y)
        xradio6.Location = New Point(reference.X + 40, reference.Y)
        xradio7.Location = New Point(reference.X + 80, reference.Y)
        xradio8.Location = New Point(reference.X + 120, reference.Y)
        xradio9.Location = New Point(reference.X + 160, reference.Y)

        ' Add the items to the panel

        xpanel.Controls.Add(xlabelleft)
        xpanel.Controls.Add(xlabelright)
        xpanel.Controls.Add(manualrate)
        xpanel.Controls.Add(xradio1)
        xpanel.Controls.Add(xradio6)
        xpanel.Controls.Add(xradio7)
        xpanel.Controls.Add(xradio8)
        xpanel.Controls.Add(xradio9)
        xpanel.Controls.Add(xradio2)
        xpanel.Controls.Add(xradio3)
        xpanel.Controls.Add(xradio4)
        xpanel.Controls.Add(xradio5)

        Return xpanel
    End Function
    ''' <summary>
    ''' On entering the pairwise tab, removes the old survey rows and puts back the fixed buttons.
    ''' TreeView2 is rebuilt from TreeView1's checked nodes only after a hierarchy change, and
    ''' GreenNode then reapplies saved weights and colours.
    ''' </summary>
    Private Sub TabControl1_Selected(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.Selected
        ' Enters the pairweise survey
        If TabControl1.SelectedTab IsNot TabPage2 Then Exit Sub
        Label1.Visible = True
        ' Clearing also detaches TreeView2 and the status label, which are re-added where needed.
        TabPage2.Controls.Clear()
        TabPage2.Controls.Add(Button6)
        TabPage2.Controls.Add(Button7)
        TabPage2.Controls.Add(Button11)
        If hierarchychanged Then
            CopyUnchecked()
            GreenNode()
        End If
        ' TreeView2 is added again because a control has one parent at a time, and the results tab
        ' takes it over when that tab is entered.
        TabPage2.Controls.Add(TreeView2)
        TreeView2.Refresh()
        TreeView2.Nodes(0).Expand()

        ' With no selection, no survey rows are shown until the user picks a node.
        TreeView2.SelectedNode = Nothing
    End Sub

    ''' <summary>
    ''' End stops the process at once, without the normal form closing.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Exit application
        End
    End Sub

    Private Sub TabPage1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Enter
        TreeView1.Select()
        Label1.Visible = False
    End Sub
    ''' <summary>
    ''' Copies the checked part of TreeView1 into TreeView2 through temp.txt in the working
    ''' directory, using the same line format as Load_Default. An unchecked criterion drops out with
    ''' all its children, while an unchecked sub-criterion drops out alone. Criteria left with a
    ''' single child are then flattened, since one child gives nothing to compare.
    ''' </summary>
    Private Sub CopyUnchecked()
        ' Cleared first, so that later edits set it again.
        hierarchychanged = False
        Dim i As Integer
        Dim j As Integer
        Dim currentstring As String
        ' Truncate, then append one line per checked criterion.
        My.Computer.FileSystem.WriteAllText("temp.txt", "", False)
        For i = 0 To TreeView1.Nodes(0).Nodes.Count - 1
            If TreeView1.Nodes(0).Nodes(i).Checked Then
                currentstring = TreeView1.Nodes(0).Nodes(i).Text
                For j = 0 To TreeView1.Nodes(0).Nodes(i).Nodes.Count - 1
                    ' A criterion whose children are all unchecked is written without sub-items
                    ' and becomes a leaf compared directly by the two alternatives.
                    If TreeView1.Nodes(0).Nodes(i).Nodes(j).Checked Then
                        currentstring = currentstring + ", " + TreeView1.Nodes(0).Nodes(i).Nodes(j).Text
                    End If
                Next
                currentstring = currentstring + vbCrLf
                My.Computer.FileSystem.WriteAllText("temp.txt", currentstring, True)
            End If
        Next

        ' now the temp.txt will have the checked hierarchy! Read it and convert it into TreeView2
        TreeView2.Nodes.Clear()
        Dim newMetaNode As New TreeNode
        newMetaNode.Name = "Goal"
        newMetaNode.Text = "Goal"
        ' TreeView2 nodes are not checked; only TreeView1 uses check boxes.
        TreeView2.Nodes.Add(newMetaNode)
        ' Reads and splits the main tree
        Dim sr As StreamReader
        sr = File.OpenText("temp.txt")
        Dim textline As String
        Dim asplit() As String
        Dim parentnode As TreeNode
        Dim childnode As TreeNode
        textline = sr.ReadLine
        While textline <> vbNullString
            asplit = Split(textline, ", ")
            parentnode = New TreeNode
            parentnode.Name = asplit(0)
            parentnode.Text = asplit(0)
            newMetaNode.Nodes.Add(parentnode)

            For loopcounter = 1 To asplit.Length - 1

                childnode = New TreeNode
                childnode.Name = asplit(loopcounter)
                childnode.Text = asplit(loopcounter)
                parentnode.Nodes.Add(childnode)

            Next
            textline = sr.ReadLine
        End While
        sr.Close()
        ' The removal of the parents
        If TreeView2.GetNodeCount(False) >= 1 Then
            Dim numtoremove As Boolean
            Dim rcounter As Integer
            Dim placeindex As Integer
            For rcounter = 0 To TreeView2.Nodes(0).GetNodeCount(False) - 1
                If TreeView2.Nodes(0).Nodes(rcounter).GetNodeCount(False) = 1 Then
                    numtoremove = False
                    placeindex = 0
                    For j = 0 To NodePlaceList.Count - 1
                        ' The lone child's saved survey compared the two alternatives under it,
                        ' and is no longer reachable once the child is removed.
                        If NodePlaceList.Item(j).name = TreeView2.Nodes(0).Nodes(rcounter).Nodes(0).Name Then
                            placeindex = j
                            numtoremove = True
                        End If
                    Next

                    If numtoremove = True Then
                        ' renews the list
                        NodePlaceList.RemoveAt(placeindex)
                        RateList.RemoveAt(placeindex)

                    End If
                    ' The criterion's remembered ratings described a different child set, so they
                    ' are dropped.
                    If RadioButtonLists.ContainsKey(TreeView2.Nodes(0).Nodes(rcounter).Name) Then
                        RadioButtonLists.Remove(TreeView2.Nodes(0).Nodes(rcounter).Name)

                    End If
                    ' Removing the single child does not shift the criterion's index, so rcounter
                    ' still walks the criteria in order.
                    TreeView2.Nodes(0).Nodes(rcounter).Nodes(0).Remove()
                End If
            Next

        End If

    End Sub
    ''' <summary>
    ''' Replaces the survey area with one row per unordered pair of the node's children, in the
    ''' order (0,1), (0,2), …, (1,2), …. This is the order in which ListToMatrix fills the upper
    ''' triangle, so the ratings line up with matrix cells. Example: children A, B and C give rows
    ''' A–B, A–C and B–C. Any exception is swallowed.
    ''' </summary>
    Private Sub GenerateSurveyPI(ByRef node As TreeNode)

        ' This function is to generate the immediate survey of the selected parent node
        Try


            'Clear the Pannel
            Dim currentrow As Integer
            TabPage2.Controls.Clear()
            TabPage2.Controls.Add(TreeView2)
            TabPage2.Controls.Add(Button6)
            TabPage2.Controls.Add(Button7)
            TabPage2.Controls.Add(Button11)
            TabPage2.Controls.Add(messagelabel)
            ' A node without children gets a single row of the first alternative against the
            ' second, placed at row 1 (y 70) below a heading label.
            If node.GetNodeCount(True) = 0 Then
                Dim xlabel As New System.Windows.Forms.Label
                xlabel.Location = New Point(3, 3)
                xlabel.AutoSize = True
                ' Text before "=" drops the weight suffix that saving adds, such as "=   (0.250)".
                xlabel.Text = Split(TreeView2.SelectedNode.Text, "=")(0) + ":"
                TabPage2.Controls.Add(xlabel)
                TabPage2.Controls.Add(MakeSurveyItem(Alt1, Alt2, 1))
                Exit Sub
            End If
            For i As Integer = 0 To node.Nodes.Count - 1
                ' Starting j at i + 1 skips the diagonal and the mirrored pairs, so n children
                ' give n(n−1)/2 rows; three children give three rows.
                For j As Integer = i + 1 To node.Nodes.Count - 1
                    ' one row made for each item...
                    TabPage2.Controls.Add(MakeSurveyItem(node.Nodes(i).Name, node.Nodes(j).Name, currentrow))
                    currentrow = currentrow + 1
                Next
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' On the pairwise tab, rebuilds the survey for the new node and, if ratings were remembered
    ''' for it, restores them row by row. On any other tab, it draws the charts once the Process
    ''' button has produced results.
    ''' </summary>
    Private Sub TreeView2_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView2.AfterSelect

        If TabControl1.SelectedIndex = 1 Then
            GenerateSurveyPI(TreeView2.SelectedNode)
            Try
                Dim rowcounter As Integer = 0
                Dim optionselected As String
                If RadioButtonLists.ContainsKey(TreeView2.SelectedNode.Name) Then

                    ' Panels are counted in control order, which is the order GenerateSurveyPI
                    ' added them, so the nth panel gets the nth remembered rating.
                    For i As Integer = 0 To TabPage2.Controls.Count - 1

                        If TypeOf TabPage2.Controls.Item(i) Is Panel Then
                            rowcounter = rowcounter + 1
                            ' Ratings from radio buttons are exactly 1, 3, 5, 7, 9 or the same
                            ' Double quotients 1/3 to 1/9, so these exact comparisons match. Any
                            ' other value came from the text box; a typed 2, for example, falls to
                            ' Case Else and is written back into the text box.
                            Select Case RadioButtonLists.Item(TreeView2.SelectedNode.Name)(rowcounter - 1)

                                Case 1
                                    optionselected = "1"
                                Case 3
                                    optionselected = "L3"
                                Case 5
                                    optionselected = "L5"
                                Case 7
                                    optionselected = "L7"
                                Case 9
                                    optionselected = "L9"
                                Case 1 / 3
                                    optionselected = "R3"
                                Case 1 / 5
                                    optionselected = "R5"
                                Case 1 / 7
                                    optionselected = "R7"
                                Case 1 / 9
                                    optionselected = "R9"
                                Case Else
                                    optionselected = "TextBox"
                            End Select
                            Dim rbutton As RadioButton
                            Dim j As Integer

                            If optionselected = "TextBox" Then
                                For j = 0 To TabPage2.Controls.Item(i).Controls.Count - 1

                                    If TypeOf TabPage2.Controls.Item(i).Controls.Item(j) Is TextBox Then
                                        TabPage2.Controls.Item(i).Controls.Item(j).Text = RadioButtonLists.Item(TreeView2.SelectedNode.Name)(rowcounter - 1)

                                    End If
                                Next
                            Else
                                For j = 0 To TabPage2.Controls.Item(i).Controls.Count - 1

                                    ' The Name test picks the one radio button whose encoded
                                    ' rating equals the remembered value; checking it clears the
                                    ' others in the same panel.
                                    If TypeOf TabPage2.Controls.Item(i).Controls.Item(j) Is RadioButton And TabPage2.Controls.Item(i).Controls.Item(j).Name = optionselected Then
                                        rbutton = TabPage2.Controls.Item(i).Controls.Item(j)

                                        rbutton.Checked = True
                                    End If
                                Next
                            End If
                        End If


                    Next

                End If

            Catch ex As Exception

            End Try
        Else

            ' do the graphing if the results are ready.
            If ABCSum <> 0 Then
                ' ABCSum is zero until Process runs, so charts appear only afterwards. DrawPlots
                ' fills the bar chart and DrawPie the pie chart for the same node.
                DrawPlots(TreeView2.SelectedNode)
                DrawPie()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Reads one row's rating, preferring a typed number over the radio buttons. A typed value is
    ''' clamped into the range 1/9 to 9, while zero or text that is not a number falls back to the
    ''' checked radio button. Returns 0 when neither gives a value, which callers treat as
    ''' unanswered. Examples: "12" gives 9, "0.05" gives 1/9, and "0" or "abc" use the radio button.
    ''' </summary>
    Private Function GetRateFromPanel(ByRef thepanel As Panel) As Double

        'Returns the selected rate from a Paneltab '
        Dim tempreading As Double
        Dim cntr As Integer
        Dim drctinpt As Boolean
        drctinpt = False
        For cntr = 0 To thepanel.Controls.Count - 1
            If TypeOf thepanel.Controls.Item(cntr) Is TextBox Then
                Try


                    If thepanel.Controls.Item(cntr).Text <> "" Then
                        drctinpt = True
                        ' Converting non-numeric text to Double throws, and the handler below then
                        ' switches to the radio buttons.
                        tempreading = (thepanel.Controls.Item(cntr).Text)

                        ' A typed 0 is not a valid ratio, so it counts as no typed input.
                        If tempreading = 0 Then
                            drctinpt = False

                        ElseIf tempreading > 9 Then
                            tempreading = 9
                        ElseIf tempreading < 1 / 9 Then
                            tempreading = 1 / 9
                        End If
                    End If

                Catch ex As Exception
                    drctinpt = False
                End Try
                ' Only the first text box in the panel is considered.
                Exit For
            End If
        Next
        If drctinpt = False Then
            Dim rbtn As RadioButton
            For cntr = 0 To thepanel.Controls.Count - 1
                If TypeOf thepanel.Controls.Item(cntr) Is RadioButton Then
                    rbtn = thepanel.Controls.Item(cntr)
                    If rbtn.Checked Then
                        ' The Name is mapped back to its value; a left-side Name gives the number
                        ' itself and a right-side Name gives its reciprocal.
                        Select Case rbtn.Name
                            Case "1"
                                tempreading = 1
                            Case "L3"
                                tempreading = 3
                            Case "L5"
                                tempreading = 5
                            Case "L7"
                                tempreading = 7
                            Case "L9"
                                tempreading = 9
                            Case "R3"
                                tempreading = 1 / 3
                            Case "R5"
                                tempreading = 1 / 5
                            Case "R7"
                                tempreading = 1 / 7
                            Case "R9"
                                tempreading = 1 / 9
                        End Select
                    End If

                End If
            Next
        End If
        Return tempreading
    End Function

    ''' <summary>
    ''' Saves the survey on screen for the selected node. Every row must be answered; the ratings
    ''' then become a reciprocal matrix, priorities are written into the children's text, the
    ''' consistency ratio is shown, and the ratings are stored in NodePlaceList, RateList and
    ''' RadioButtonLists.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        ' Saves the current comparison to the linear storage...


        Dim tcntr As Integer
        Dim pnlchkd As Panel
        Dim checkothers As Boolean
        checkothers = False
        For tcntr = 0 To TabPage2.Controls.Count - 1
            If TypeOf TabPage2.Controls.Item(tcntr) Is Panel Then
                pnlchkd = TabPage2.Controls.Item(tcntr)
                ' Any row returning 0 marks the survey as incomplete.
                If GetRateFromPanel(pnlchkd) = 0 Then
                    checkothers = True
                End If
            End If
        Next
        If checkothers = True Then
            MsgBox("Survey list is not complete yet.", , "Error")
        Else

            Dim cntr As Integer
            Dim rate As New ArrayList
            Dim singmatrix As Double(,)
            Dim weightvector As Double()
            Dim rowvector As Double()
            Dim CI, columnsum As Double
            Dim lambdamax As Double
            Dim CR As Double
            Dim q As Integer
            Dim j As Integer
            Dim k As Integer
            Dim counter As Integer

            ' Ratings are taken in panel order, which is the pair order ListToMatrix expects.
            For cntr = 0 To TabPage2.Controls.Count - 1
                ' take the highest level to 2.
                If TypeOf TabPage2.Controls.Item(cntr) Is Panel Then
                    ' choose the highest level form multiple levels
                    pnlchkd = TabPage2.Controls.Item(cntr)
                    rate.Add(GetRateFromPanel(pnlchkd))
                End If

            Next

            ' Save it to the main rate array list
            If rate.Count > 0 Then

                singmatrix = ListToMatrix(rate, TreeView2.SelectedNode)
                weightvector = PrioritizeMatrix(singmatrix)
                rowvector = New Double(singmatrix.GetLength(0) - 1) {}
                ' rowvector(q) holds the sum of column q of the matrix.
                For q = 0 To singmatrix.GetLength(0) - 1
                    ' initialising the Row vectors
                    For j = 0 To singmatrix.GetLength(0) - 1
                        columnsum += singmatrix(j, q)
                    Next
                    rowvector(q) = columnsum
                    columnsum = 0
                Next
                ' The experimental Weighted sum vector

                For j = 0 To rowvector.GetLength(0) - 1
                    ' lambdamax is the sum of each column sum times the matching priority.
                    ' Example: for [[1,3],[1/3,1]] the column sums are 4/3 and 4 and the
                    ' priorities 0.75 and 0.25, so lambdamax is 1 + 1 = 2, equal to n, and CI is
                    ' 0.
                    lambdamax += rowvector(j) * weightvector(j)

                Next
                ' CI = (lambdamax − n) / (n − 1). CR then divides by GetRI(n), which is 0 for one
                ' or two items, so two-item surveys always report CR 0.
                CI = (lambdamax - rowvector.GetLength(0)) / (rowvector.GetLength(0) - 1)
                ' Calculation of the consistency ratio
                If GetRI(rowvector.GetLength(0)) <> 0 Then

                    CR = CI / GetRI(rowvector.GetLength(0))
                Else
                    CR = 0
                End If
                ' renewing the node to include calculations
                For k = 0 To TreeView2.SelectedNode.Nodes.Count - 1

                    ' Child text becomes "Name=   (0.250)". Weights between 0 and 1 format to
                    ' exactly five characters, which is what the later Substring(…, 5) reads back.
                    TreeView2.SelectedNode.Nodes(k).Text = Split(TreeView2.SelectedNode.Nodes(k).Text, "=")(0) + "=   (" + Format(weightvector(k), "0.000") + ")"

                Next

                ' Upsert: a new survey is inserted at index 0, since nodeind stays 0. An existing
                ' one is replaced by inserting at its index and removing the old entry, which has
                ' shifted one place up. Example: an entry at index 2 gets the new one inserted at
                ' 2, and the old one, now at 3, is removed.
                If NodePlaceList.Count = 0 Then
                    RateList.Add(rate)
                    NodePlaceList.Add(TreeView2.SelectedNode)
                Else
                    Dim found As Boolean
                    found = False
                    Dim nodeind As Integer
                    nodeind = 0
                    Dim cnode As TreeNode
                    For counter = 0 To NodePlaceList.Count - 1


                        cnode = NodePlaceList.Item(counter)
                        If cnode.Name = TreeView2.SelectedNode.Name Then
                            found = True
                            nodeind = counter
                        End If
                    Next
                    RateList.Insert(nodeind, rate)
                    NodePlaceList.Insert(nodeind, TreeView2.SelectedNode)

                    If found = True Then
                        RateList.RemoveAt(nodeind + 1)
                        NodePlaceList.RemoveAt(nodeind + 1)
                    End If

                End If
                ' Show Survey Complete Message and CR
                messagelabel.Text = "'" + Split(TreeView2.SelectedNode.Text, "=")(0) + "' saved." + vbCrLf + " CR= " + Format(CR, "0.000")
                TabPage2.Controls.Add(messagelabel)
                ' Red marks a surveyed node; GreenNode then recomputes every saved node's child
                ' weights and rebinds the stored nodes.
                TreeView2.SelectedNode.ForeColor = Color.Red
                GreenNode()
            Else
                MsgBox("Survey list is not complete yet.", , "Error")
            End If
            ' Kept by name so the rows can be restored when the node is selected again.
            If RadioButtonLists.ContainsKey(TreeView2.SelectedNode.Name) Then
                RadioButtonLists.Item(TreeView2.SelectedNode.Name) = rate
            Else
                RadioButtonLists.Add(TreeView2.SelectedNode.Name, rate)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Builds the square reciprocal comparison matrix. Its size is the node's child count, or 2 for
    ''' a leaf, which compares the two alternatives. The diagonal is 1, the upper triangle is filled
    ''' row by row from list, and lower cell (j,i) is 1/(i,j). Example: list 3, 5, 1/3 for three
    ''' children gives rows [1,3,5], [1/3,1,1/3] and [1/5,3,1].
    ''' </summary>
    Public Function ListToMatrix(ByVal list As ArrayList, ByVal thenode As TreeNode) As Double(,)

        Dim itemcount As Integer
        Dim listindex As Integer
        Dim loopvar As Integer
        Dim loopvar2 As Integer
        itemcount = thenode.Nodes.Count
        If itemcount = 0 Then
            itemcount = 2
        End If
        Dim listmatrix(itemcount - 1, itemcount - 1) As Double

        For loopvar = 0 To itemcount - 1

            For loopvar2 = 0 To itemcount - 1
                If loopvar = loopvar2 Then
                    listmatrix(loopvar, loopvar2) = 1
                ElseIf loopvar2 > loopvar Then
                    ' If list is shorter than the upper triangle, the remaining cells stay 0.
                    If list.Count > listindex Then
                        listmatrix(loopvar, loopvar2) = list.Item(listindex)
                        listindex = listindex + 1
                    End If
                Else
                    ' Lower cells are filled in a later row than their mirror, so the upper value
                    ' is always already set; a 0 upper value leaves the mirror at 0 as well.
                    If listmatrix(loopvar2, loopvar) > 0 Then

                        listmatrix(loopvar, loopvar2) = 1 / (listmatrix(loopvar2, loopvar))

                    End If
                End If
            Next
        Next

        Return listmatrix

    End Function
    ''' <summary>
    ''' Approximates the priority vector by dividing each column by its column sum and then
    ''' averaging each row, so the entries add up to 1. Example: [[1,3],[1/3,1]] has column sums 4/3
    ''' and 4, normalises to [[0.75,0.75],[0.25,0.25]], and gives priorities 0.75 and 0.25.
    ''' </summary>
    Public Function PrioritizeMatrix(ByVal matrix As Double(,)) As Double()
        Dim returnvector((matrix.GetLength(0) - 1)) As Double

        Dim sum As Double
        Dim transmat((matrix.GetLength(0) - 1), (matrix.GetLength(1) - 1)) As Double
        Dim loop1 As Integer
        Dim loop2 As Integer
        Dim loop3 As Integer
        Dim loop4 As Integer
        Dim loop5 As Integer

        For loop1 = 0 To matrix.GetLength(0) - 1
            For loop2 = 0 To matrix.GetLength(0) - 1

                sum = sum + matrix(loop2, loop1)
            Next
            For loop3 = 0 To matrix.GetLength(0) - 1
                transmat(loop3, loop1) = matrix(loop3, loop1) / sum
            Next
            ' sum is shared by both passes, so it is reset after every column and after every row.
            sum = 0

        Next


        For loop4 = 0 To matrix.GetLength(0) - 1
            For loop5 = 0 To matrix.GetLength(0) - 1
                sum = sum + transmat(loop4, loop5)
            Next
            returnvector(loop4) = sum / (matrix.GetLength(0))
            sum = 0
        Next

        Return returnvector
    End Function

    ''' <summary>
    ''' Process button. It requires a saved survey for every node in TreeView2, the root and every
    ''' leaf included. Over leaves only, it then adds each alternative's local priority times the
    ''' leaf's weight, and for sub-criteria also the parent criterion's weight, giving ABCSum and
    ''' ConvSum. Finally it writes a report to TextBox3.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        CDone = False
        'Check if consistncy checks are complete!!!
        Dim header As String = ""

        ' GetNodeCount(True) on the tree counts every node at all levels, Goal included, so the
        ' counts match only when the number of saved entries equals the number of nodes.
        If NodePlaceList.Count = TreeView2.GetNodeCount(True) Then
            CDone = True
        End If
        If CDone = False Then
            MsgBox("The survey list is not completed yet for the entier hierarchy. Please finish the pairwise comparisons first.", , "Error")
        Else
            Dim cycle As Integer
            Dim savednode As TreeNode
            Dim counter As Integer
            ABCSum = 0
            ConvSum = 0
            ' Loops trhough the NodePlaceList and calculates the sum of weights (sort of globalizes the parents weight)
            For cycle = 0 To NodePlaceList.Count - 1
                savednode = NodePlaceList.Item(cycle)
                ' If this node is the lowest in the tree
                If savednode.GetNodeCount(True) = 0 Then
                    If savednode.Level = 2 Then
                        ' Weights are read back from the node text, as the five characters after
                        ' the last "(". Example: leaf "Labour=   (0.400)", parent "Cost=
                        ' (0.500)" and an alternative priority of 0.75 add 0.75 × 0.4 × 0.5 =
                        ' 0.15.
                        ABCSum = ABCSum + ((PrioritizeMatrix(ListToMatrix(RateList.Item(cycle), savednode)))(0)) * CDbl(savednode.Text.Substring(savednode.Text.LastIndexOf("(") + 1, 5)) * CDbl(savednode.Parent.Text.Substring(savednode.Parent.Text.LastIndexOf("(") + 1, 5))
                        ConvSum = ConvSum + ((PrioritizeMatrix(ListToMatrix(RateList.Item(cycle), savednode)))(1)) * CDbl(savednode.Text.Substring(savednode.Text.LastIndexOf("(") + 1, 5)) * CDbl(savednode.Parent.Text.Substring(savednode.Parent.Text.LastIndexOf("(") + 1, 5))
                    ElseIf savednode.Level = 1 Then
                        ' A top-level criterion without sub-criteria uses only its own weight.
                        ABCSum = ABCSum + ((PrioritizeMatrix(ListToMatrix(RateList.Item(cycle), savednode)))(0)) * CDbl(savednode.Text.Substring(savednode.Text.LastIndexOf("(") + 1, 5))
                        ConvSum = ConvSum + ((PrioritizeMatrix(ListToMatrix(RateList.Item(cycle), savednode)))(1)) * CDbl(savednode.Text.Substring(savednode.Text.LastIndexOf("(") + 1, 5))
                    End If

                End If

            Next
            ' READY TO MAKE THE PIE CHART!
            Try
                TextBox3.Text = ""
                TextBox3.Text = vbTab + vbTab + "--- Alternatives Utility [%] ---" + vbCrLf + vbCrLf + Alt1 + ": " + Format(ABCSum, "0.000") + vbCrLf + Alt2 + ": " + Format(ConvSum, "0.000") + vbCrLf + vbCrLf
                ' Show criteria contribution to the overall utility

                header = vbTab + vbTab + "--- Criteria Utility Contribution [%] ---" + vbCrLf + vbCrLf

                For counter = 0 To TreeView2.Nodes(0).Nodes.Count - 1

                    header = header + TreeView2.Nodes(0).Nodes(counter).Name + ": " + vbCrLf
                    ' For each criterion, the utility times the criterion weight is rounded to
                    ' three decimals and then multiplied by 100. Example: ABCSum 0.6 and weight
                    ' 0.5 give 0.3, shown as 30.
                    header = header + Alt1 + ": " + CStr(CDbl(Format(ABCSum * CDbl(TreeView2.Nodes(0).Nodes(counter).Text.Substring(TreeView2.Nodes(0).Nodes(counter).Text.LastIndexOf("(") + 1, 5)), "0.000")) * 100) + vbTab
                    header = header + Alt2 + ": " + CStr(CDbl(Format(ConvSum * CDbl(TreeView2.Nodes(0).Nodes(counter).Text.Substring(TreeView2.Nodes(0).Nodes(counter).Text.LastIndexOf("(") + 1, 5)), "0.000")) * 100) + vbCrLf

                Next
                header = header + vbCrLf + vbTab + vbTab + "--- Synthesized Criteria Weights ---" + vbCrLf + vbCrLf
                For counter = 0 To TreeView2.Nodes(0).Nodes.Count - 1

                    ' The weight shown as a percentage: 0.250 becomes "25.0%".
                    header = header + TreeView2.Nodes(0).Nodes(counter).Name + ": " + Format(CDbl(TreeView2.Nodes(0).Nodes(counter).Text.Substring(TreeView2.Nodes(0).Nodes(counter).Text.LastIndexOf("(") + 1, 5)) * 100, "0.0") + "%" + vbCrLf

                Next

                header = header + vbCrLf
                TextBox3.Text = TextBox3.Text + header
                messagelabel.Text = "Process Complete"
                TabPage2.Controls.Add(messagelabel)
            Catch ex As Exception
                MsgBox(ex.Message, , "Error")
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Rechecks every node down to three levels. Each change raises AfterCheck, which marks the
    ''' hierarchy as changed and runs CheckTreatment.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' This module checks all the wboxes...
        Dim k1 As Integer
        Dim k2 As Integer
        Dim k3 As Integer

        For k1 = 0 To TreeView1.Nodes.Count - 1
            If Not TreeView1.Nodes.Item(k1).Checked Then
                TreeView1.Nodes.Item(k1).Checked = True
            End If
            For k2 = 0 To TreeView1.Nodes.Item(k1).Nodes.Count - 1
                If Not TreeView1.Nodes.Item(k1).Nodes.Item(k2).Checked Then
                    TreeView1.Nodes.Item(k1).Nodes.Item(k2).Checked = True
                End If
                For k3 = 0 To TreeView1.Nodes.Item(k1).Nodes.Item(k2).Nodes.Count - 1
                    If Not TreeView1.Nodes.Item(k1).Nodes.Item(k2).Nodes.Item(k3).Checked Then
                        TreeView1.Nodes.Item(k1).Nodes.Item(k2).Nodes.Item(k3).Checked = True
                    End If

                Next
            Next
        Next


    End Sub
    Public Function GetColor(ByVal order As Integer) As System.Drawing.Color
        Dim clr As New Color
        ' Cycles through eleven colours by position, so order 12 gives Blue. A negative order
        ' leaves a negative remainder that matches no case, and the empty default Color is
        ' returned.
        Select Case order Mod 11

            Case 0
                clr = Color.Red
            Case 1
                clr = Color.Blue
            Case 2
                clr = Color.LightGreen
            Case 3
                clr = Color.Aqua
            Case 4
                clr = Color.Orange
            Case 5
                clr = Color.Olive
            Case 6
                clr = Color.Gold
            Case 7
                clr = Color.Gray
            Case 8
                clr = Color.GreenYellow
            Case 9
                clr = Color.LemonChiffon
            Case 10
                clr = Color.LightPink

        End Select
        Return clr
    End Function
    ''' <summary>
    ''' Moves TreeView2 onto the results tab, clears both graphs and selects the root. Selecting
    ''' raises AfterSelect, which draws the whole-hierarchy charts if results exist; an empty tree's
    ''' exception is swallowed.
    ''' </summary>
    Private Sub TabPage3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage3.Enter
        Label1.Visible = False
        TabPage3.Controls.Add(TreeView2)
        TreeView2.Refresh()
        TreeView2.SelectedNode = Nothing

        zg1.GraphPane.GraphObjList.Clear()
        zg1.GraphPane.CurveList.Clear()
        zg2.GraphPane.GraphObjList.Clear()
        zg2.GraphPane.CurveList.Clear()
        Try
            TreeView2.SelectedNode = TreeView2.Nodes(0)
            TreeView2.Nodes(0).Expand()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Draws a horizontal stacked bar chart. Each list1 entry is one segment series with points
    ''' (value, 1) and (value, 2), so y positions 1 and 2 line up with the two alternative labels,
    ''' and each alternative's segments stack to its total. Legend names come from names and colours
    ''' follow GetColor by position.
    ''' </summary>
    Public Sub DrawBar(ByVal list1 As ArrayList, ByVal names As ArrayList)
        ' make sure to clear the previous picture...

        zg1.GraphPane.GraphObjList.Clear()
        zg1.GraphPane.CurveList.Clear()

        Dim curripoint As Integer
        ' bar is the control's own pane, so the settings below draw directly on zg1.
        Dim bar = zg1.GraphPane
        Dim barItem(list1.Count - 1) As BarItem

        bar.Title.Text = TreeView2.SelectedNode.Name
        bar.XAxis.Title.Text = "Alternatives Utility [%]"
        bar.YAxis.Title.Text = "Alternatives"
        bar.Legend.FontSpec.Size = 13

        Try

            For curripoint = 0 To list1.Count - 1

                barItem(curripoint) = bar.AddBar(names(curripoint), list1(curripoint), GetColor(curripoint))
                ' Gradient from the segment colour through white and back, at 90 degrees.
                barItem(curripoint).Bar.Fill = New Fill(GetColor(curripoint), Color.White, GetColor(curripoint), 90.0F)

            Next
        Catch ex As Exception

        End Try
        ' With the base on Y, bars grow along X and each y position is one alternative.
        bar.BarSettings.Base = BarBase.Y
        bar.BarSettings.Type = BarType.Stack


        bar.Chart.Fill = New Fill(Color.White, Color.FromArgb(255, 255, 166), 45.0F)
        ' Draw names...
        Dim labels As String()
        ' Two text labels for the two alternatives, in index order.
        labels = {Alt1, Alt2}
        bar.YAxis.Scale.TextLabels = labels
        bar.YAxis.Type = AxisType.Text
        bar.XAxis.MajorGrid.IsVisible = True
        bar.XAxis.MinorGrid.IsVisible = True
        ' Minor grid lines every 0.025 of utility.
        bar.XAxis.Scale.MinorStep = 0.025

        ' Calculate Chart Scales (now required by ZedGraph)
        zg1.AxisChange()
        ' Refresh the graph (this can be done within the timer to create a animated line graph)
        TabPage3.Refresh()

    End Sub

    ''' <summary>
    ''' Draws the pie for the selected node. A leaf gets two slices from the alternatives' local
    ''' priorities. Any other node gets one slice per child, sized by the weight in its text and
    ''' labelled with the text before "=". Errors are swallowed, so a node without saved weights
    ''' leaves the pie empty.
    ''' </summary>
    Public Sub DrawPie()

        ' This part is for the PieChart
        zg2.GraphPane.GraphObjList.Clear()
        zg2.GraphPane.CurveList.Clear()

        ' Create a new graphpane
        Dim myPane As GraphPane
        myPane = zg2.GraphPane

        'Set Title Text and Font
        myPane.Title.Text = TreeView2.SelectedNode.Name
        myPane.Title.FontSpec.IsItalic = True
        myPane.Title.FontSpec.Size = 20
        myPane.Title.FontSpec.Family = "Times New Roman"

        'Set grapbackground Preferences
        myPane.Fill = New Fill(Color.White, Color.Goldenrod, 45)

        'Set Pie Preferences
        myPane.Chart.Fill.Type = FillType.None

        'Manaul Legend Creation
        myPane.Legend.Position = LegendPos.Float
        myPane.Legend.Location = New Location(0.99F, 0.01F, CoordType.PaneFraction, AlignH.Right, AlignV.Top)
        myPane.Legend.FontSpec.Size = 13
        myPane.Legend.IsHStack = False
        ' Slices carry their own labels, so the legend is hidden.
        myPane.Legend.IsVisible = False
        ' Check if there are no subnodes add the Pie slices

        Try


            If TreeView2.SelectedNode.GetNodeCount(False) = 0 Then
                Dim finder As Integer

                For finder = 0 To NodePlaceList.Count - 1
                    If TreeView2.SelectedNode.Name = NodePlaceList.Item(finder).name Then
                        ' The leaf's ratings are found by Name among the saved entries; one pair
                        ' of slices is drawn for each entry whose Name matches.
                        myPane.AddPieSlice(PrioritizeMatrix(ListToMatrix(RateList.Item(finder), TreeView2.SelectedNode))(0), Color.Navy, Color.White, 45, 0, Alt1)
                        myPane.AddPieSlice(PrioritizeMatrix(ListToMatrix(RateList.Item(finder), TreeView2.SelectedNode))(1), Color.Purple, Color.White, 45, 0, Alt2)

                    End If
                Next
            Else
                ' adds slices for all SubNodes
                Dim slices(TreeView2.SelectedNode.GetNodeCount(False) - 1) As PieItem
                For sc = 0 To TreeView2.SelectedNode.GetNodeCount(False) - 1
                    ' A slice's value is the five-character weight after the last "(", for example
                    ' 0.250 for "Cost=   (0.250)".
                    slices(sc) = myPane.AddPieSlice(CDbl(TreeView2.SelectedNode.Nodes.Item(sc).Text.Substring(TreeView2.SelectedNode.Nodes.Item(sc).Text.LastIndexOf("(") + 1, 5)), GetColor(sc), Color.White, 45, 0, Split(TreeView2.SelectedNode.Nodes.Item(sc).Text, "=")(0))
                    slices(sc).LabelDetail.FontSpec.Size = 11

                Next
            End If
        Catch ex As Exception

        End Try

        'Calculate Chart Scales (now required by ZedGraph)
        zg2.AxisChange()
        ' Refresh the graph (this can be done within the timer to create a animated line graph)
        TabPage3.Refresh()

    End Sub

    ''' <summary>
    ''' Fills the bar buffers according to the node's level and passes them to DrawBar; errors are
    ''' swallowed.
    ''' </summary>
    Private Sub DrawPlots(ByRef thenode As TreeNode)
        Dim arank As Double
        Dim brank As Double
        BarAllList.Clear()
        BarNameList.Clear()
        arank = 0
        brank = 0
        Dim overallrank As Double = 0
        Dim loopvar As Integer
        Dim loopvar2 As Integer
        Dim loopvar3 As Integer
        Try


            ' Root: for each criterion, the segment for each alternative is its global utility
            ' times the criterion weight.
            If thenode.Level = 0 Then
                ' We are looking at the tree as a whole
                For loopvar = 0 To thenode.Nodes.Count - 1
                    ' Dataholder
                    BarDataList.Clear()
                    BarDataList.Add(ABCSum * CDbl(thenode.Nodes(loopvar).Text.Substring(thenode.Nodes(loopvar).Text.LastIndexOf("(") + 1, 5)), 1)
                    BarDataList.Add(ConvSum * CDbl(thenode.Nodes(loopvar).Text.Substring(thenode.Nodes(loopvar).Text.LastIndexOf("(") + 1, 5)), 2)
                    ' add the datalist to the bar draw
                    BarAllList.Add(New PointPairList(BarDataList))
                    BarNameList.Add(thenode.Nodes(loopvar).Name)

                Next
                DrawBar(BarAllList, BarNameList)
                Exit Sub
            ElseIf thenode.Level = 1 And thenode.Nodes.Count > 0 Then
                ' the prioritized vector for a mid level tree. Assumption is that all checks are done bfore control passes over here.

                ' get the matrix for this level.
                For loopvar = 0 To NodePlaceList.Count - 1
                    ' Mid-level criterion with children: arank and brank add each child's
                    ' alternative priority times that child's weight, using the children's saved
                    ' surveys.
                    If thenode.Name = NodePlaceList.Item(loopvar).name Then
                        ' keep the index
                        For loopvar2 = 0 To thenode.Nodes.Count - 1
                            For loopvar3 = 0 To NodePlaceList.Count - 1
                                If NodePlaceList.Item(loopvar3).name = thenode.Nodes(loopvar2).Name Then
                                    arank = arank + (PrioritizeMatrix(ListToMatrix(RateList(loopvar3), thenode.Nodes(loopvar2))))(0) * CDbl(thenode.Nodes(loopvar2).Text.Substring(thenode.Nodes(loopvar2).Text.LastIndexOf("(") + 1, 5))
                                    brank = brank + (PrioritizeMatrix(ListToMatrix(RateList(loopvar3), thenode.Nodes(loopvar2))))(1) * CDbl(thenode.Nodes(loopvar2).Text.Substring(thenode.Nodes(loopvar2).Text.LastIndexOf("(") + 1, 5))
                                End If
                            Next

                            ' get the weight priority of that node from all over the priority array 
                        Next

                        ' Example: arank 0.6 and brank 0.4 give an overallrank of 1.0, so a child
                        ' weighted 0.25 gets segments 0.15 and 0.1.
                        overallrank = arank + brank

                        ' now for each of the alternativers in each of the nodes, get teh weight score times the parents total
                        For loopvar4 = 0 To NodePlaceList.Item(loopvar).Nodes.Count - 1

                            ' Dataholder
                            BarDataList.Clear()

                            ' Values are read from the children of the saved entry for this node,
                            ' while the segment names come from thenode's children at the same
                            ' index.
                            BarDataList.Add((arank / overallrank) * CDbl(NodePlaceList(loopvar).Nodes(loopvar4).Text.Substring(NodePlaceList(loopvar).Nodes(loopvar4).Text.LastIndexOf("(") + 1, 5)), 1)
                            BarDataList.Add((brank / overallrank) * CDbl(NodePlaceList(loopvar).Nodes(loopvar4).Text.Substring(NodePlaceList(loopvar).Nodes(loopvar4).Text.LastIndexOf("(") + 1, 5)), 2)
                            ' add the datalist to the bar draw
                            BarAllList.Add(New PointPairList(BarDataList))
                            BarNameList.Add(thenode.Nodes.Item(loopvar4).Name)

                        Next
                        DrawBar(BarAllList, BarNameList)

                    End If
                Next

            Else
                ' Yes the maximum level
                For loopvar = 0 To NodePlaceList.Count - 1
                    ' Any other node, a leaf, gets one bar of its own two local priorities.
                    If thenode.Name = NodePlaceList.Item(loopvar).name Then
                        arank = PrioritizeMatrix(ListToMatrix(RateList.Item(loopvar), thenode))(0)
                        brank = PrioritizeMatrix(ListToMatrix(RateList.Item(loopvar), thenode))(1)
                        BarDataList.Clear()
                        BarDataList.Add(arank, 1)
                        BarDataList.Add(brank, 2)
                        BarNameList.Add(thenode.Name)
                        BarAllList.Add(New PointPairList(BarDataList))

                        DrawBar(BarAllList, BarNameList)


                    End If

                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Makes the checked node the selection so that CheckTreatment acts on it. Resetting the root's
    ''' Checked raises AfterCheck again with Checked True, which takes the Else path.
    ''' </summary>
    Private Sub TreeView1_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterCheck
        TreeView1.SelectedNode = e.Node
        ' what has to happen if a treatment is checked or unchecked
        If e.Node.Level = 0 And Not e.Node.Checked Then
            MsgBox("Invalid action. Hierarchy root cannot be excluded.", , "Error")
            e.Node.Checked = True
        Else
            hierarchychanged = True
            CheckTreatment()
        End If

    End Sub
    ''' <summary>
    ''' Saves the session as four files sharing a base name, which is the chosen name minus its
    ''' extension: base plus "I" holds the hierarchy text, and "P", "R" and "D" hold NodePlaceList,
    ''' RateList and RadioButtonLists through BinaryFormatter. Example: "run.txt" gives runI, runP,
    ''' runR and runD.
    ''' </summary>
    Public Sub SaveStat()


        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then SaveFileDialog1.FileName = ""
        Dim placestring As String
        Dim alreadyexists As Boolean
        placestring = SaveFileDialog1.FileName
        ' With a cancelled dialog the name is empty, no "." is found and the empty-name message
        ' follows.
        If placestring.LastIndexOf(".") >= 0 Then
            placestring = placestring.Substring(0, placestring.LastIndexOf("."))
        End If
        alreadyexists = My.Computer.FileSystem.FileExists(placestring)
        If placestring <> "" Then

            ' If the name without extension exists as a file, it is taken to be one of the session
            ' files and its last letter is dropped. Choosing "runP" again gives base "run" and
            ' overwrites that session.
            If alreadyexists Then
                placestring = placestring.Substring(0, placestring.Length - 1)
            End If
            ' Truncate the hierarchy file, then append one line per criterion in the Load_Default
            ' format.
            My.Computer.FileSystem.WriteAllText(placestring + "I", "", False)

            'prints the files
            Dim alp As Integer
            Dim bet As Integer
            Dim currentstring As String

            For alp = 0 To TreeView1.Nodes(0).Nodes.Count - 1
                currentstring = TreeView1.Nodes(0).Nodes(alp).Text
                For bet = 0 To TreeView1.Nodes(0).Nodes(alp).Nodes.Count - 1
                    currentstring = currentstring + ", " + TreeView1.Nodes(0).Nodes(alp).Nodes(bet).Text
                Next
                currentstring = currentstring + vbCrLf
                My.Computer.FileSystem.WriteAllText(placestring + "I", currentstring, True)
            Next

            ' creates new file streams, a formatter, and serializes the object graph
            Dim pFS As FileStream = New FileStream(placestring + "P", FileMode.Create)
            Dim pFS2 As FileStream = New FileStream(placestring + "R", FileMode.Create)
            Dim pFS3 As FileStream = New FileStream(placestring + "D", FileMode.Create)
            Dim pFormatter As BinaryFormatter = New BinaryFormatter
            pFormatter.Serialize(pFS, NodePlaceList)
            pFormatter.Serialize(pFS2, RateList)
            pFormatter.Serialize(pFS3, RadioButtonLists)
            pFS.Close()
            pFS2.Close()
            pFS3.Close()
        Else
            MsgBox("You should enter a name for this session", , "Error")
        End If

    End Sub
    ''' <summary>
    ''' The user picks any one of the four session files, and dropping its last character gives the
    ''' base name. TreeView1 is rebuilt from "I", the lists from "P" and "R", and the remembered
    ''' ratings from "D" when that file exists. Any failure shows the not-found message.
    ''' </summary>
    Public Sub LoadStat()

        Try

            If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then OpenFileDialog1.FileName = ""
            Dim placestring As String
            placestring = OpenFileDialog1.FileName
            If placestring <> "" Then
                hierarchychanged = True
                ' "runP" becomes "run"; any of the four suffixes works because each is one letter.
                placestring = Strings.Left(placestring, placestring.Length - 1)
                Load_Default(placestring + "I")
                TabPage1.Refresh()
                Dim pFormatter As BinaryFormatter = New BinaryFormatter With {.Binder = New SessionBinder()}
                Using pFS As FileStream = New FileStream(placestring + "P", FileMode.Open), pFS2 As FileStream = New FileStream(placestring + "R", FileMode.Open)
                    NodePlaceList = DirectCast(pFormatter.Deserialize(pFS), ArrayList)
                    ' Names are reset to the text before "=", so name lookups against the trees
                    ' still match.
                    For Each savednode As TreeNode In NodePlaceList
                        savednode.Name = Split(savednode.Text, "=")(0)
                    Next
                    RateList = DirectCast(pFormatter.Deserialize(pFS2), ArrayList)
                End Using
                If My.Computer.FileSystem.FileExists(placestring + "D") Then
                    Using pFS3 As FileStream = New FileStream(placestring + "D", FileMode.Open)
                        RadioButtonLists = DirectCast(pFormatter.Deserialize(pFS3), Hashtable)
                    End Using
                End If
                ' GreenNode works on TreeView2 as it stands now; hierarchychanged makes the next
                ' visit to the pairwise tab rebuild it and reapply.
                GreenNode()
                TreeView1.Nodes(0).Expand()
            Else
                MsgBox("You should enter a name for this session", , "Error")

            End If
        Catch ex As Exception
            MsgBox("No saved state have been found with that name!", , "Error")

        End Try

    End Sub
    ''' <summary>
    ''' For each saved node found by Name in TreeView2, using the first match anywhere, marks it
    ''' red, recomputes priorities from its ratings and rewrites its children's text with the
    ''' weights. Any NodePlaceList entry named like one of those children is replaced by that
    ''' TreeView2 child, so later reads of Level, Parent and Text see the current weights.
    ''' </summary>
    Public Sub GreenNode()
        'When we are sharing a tree node...

        Dim coun As Integer
        Dim childindex As Integer
        Dim placeindex As Integer
        For coun = 0 To NodePlaceList.Count - 1
            ' Saved nodes absent from TreeView2, such as unchecked ones, are skipped.
            If TreeView2.Nodes.Find(NodePlaceList.Item(coun).name, True).Length > 0 Then

                TreeView2.Nodes.Find(NodePlaceList.Item(coun).name, True)(0).ForeColor = Color.Red
                Dim nmatrix As Double(,) = ListToMatrix(RateList(coun), TreeView2.Nodes.Find(NodePlaceList.Item(coun).name, True)(0))
                Dim xpri As Double() = PrioritizeMatrix(nmatrix)
                For childindex = 0 To TreeView2.Nodes.Find(NodePlaceList.Item(coun).name, True)(0).Nodes.Count - 1

                    ' Rewriting keeps the text before "=" and appends the new "=   (0.000)"
                    ' weight.
                    TreeView2.Nodes.Find(NodePlaceList.Item(coun).name, True)(0).Nodes(childindex).Text = Split(TreeView2.Nodes.Find(NodePlaceList.Item(coun).name, True)(0).Nodes(childindex).Text, "=")(0) + "=   (" + Format(xpri(childindex), "0.000") + ")"
                    'loads the array list
                    For placeindex = 0 To NodePlaceList.Count - 1

                        If TreeView2.Nodes.Find(NodePlaceList.Item(coun).name, True)(0).Nodes(childindex).Name = NodePlaceList.Item(placeindex).name Then
                            NodePlaceList(placeindex) = TreeView2.Nodes.Find(NodePlaceList.Item(coun).name, True)(0).Nodes(childindex)
                        End If

                    Next
                Next

            End If
        Next

    End Sub

    ''' <summary>
    ''' Selects the node under the cursor, so that Add and Remove act on the clicked node.
    ''' </summary>
    Private Sub TreeView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TreeView1.Click
        TreeView1.SelectedNode = TreeView1.GetNodeAt(TreeView1.PointToClient(System.Windows.Forms.Cursor.Position))

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        SaveStat()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        LoadStat()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click

        'Saves the state of the file:
        SaveStat()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Loads a state

        LoadStat()

    End Sub
    ''' <summary>
    ''' Keeps saved surveys consistent with the checked set. Unchecking drops the node's own survey,
    ''' its direct children's surveys, their remembered ratings, and the parent's. Checking drops
    ''' only the parent's, because its child set grows.
    ''' </summary>
    Private Sub CheckTreatment()
        ' CHECKS IF A CRITERIA IS CHECKED OR UNCHECKED
        Dim numtoremove As Boolean
        Dim templist As ArrayList
        Dim cc As Integer
        Dim counter As Integer
        Dim shidx As Integer
        Dim shidx2 As Integer

        Dim cntr As Integer
        ' Uncheck a node
        If TreeView1.SelectedNode.Checked = False Then


            If RadioButtonLists.ContainsKey(TreeView1.SelectedNode.Name) Then
                RadioButtonLists.Remove(TreeView1.SelectedNode.Name)
            End If

            templist = New ArrayList()
            ' Indices are collected during the scan and removed in reverse afterwards, as in the
            ' Remove button.
            For shidx = 0 To NodePlaceList.Count - 1
                If NodePlaceList.Item(shidx).name = TreeView1.SelectedNode.Name Then
                    templist.Add(shidx)
                End If
                If TreeView1.SelectedNode.Nodes.Count > 0 Then
                    For shidx2 = 0 To TreeView1.SelectedNode.Nodes.Count - 1

                        If NodePlaceList.Item(shidx).name = TreeView1.SelectedNode.Nodes(shidx2).Name Then
                            templist.Add(shidx)
                            If RadioButtonLists.ContainsKey(TreeView1.SelectedNode.Nodes(shidx2).Name) Then
                                RadioButtonLists.Remove(TreeView1.SelectedNode.Nodes(shidx2).Name)
                            End If
                        End If
                    Next
                End If
            Next
            For cntr = templist.Count - 1 To 0 Step -1
                NodePlaceList.RemoveAt(templist(cntr))
                RateList.RemoveAt(templist(cntr))
            Next


            ' finding the parent and deleting it also (forget completing this level for the parent
            counter = 0
            numtoremove = False
            ' The root has no parent, so only lower levels reach the parent step.
            If TreeView1.SelectedNode.Level > 0 Then


                If RadioButtonLists.ContainsKey(TreeView1.SelectedNode.Parent.Name) Then
                    RadioButtonLists.Remove(TreeView1.SelectedNode.Parent.Name)
                End If
                For cc = 0 To NodePlaceList.Count - 1
                    If NodePlaceList.Item(cc).name = TreeView1.SelectedNode.Parent.Name Then
                        counter = cc
                        numtoremove = True
                    End If
                Next

                If numtoremove = True Then
                    NodePlaceList.RemoveAt(counter)
                    RateList.RemoveAt(counter)
                End If

            End If
        Else
            ' Re add the node if the parent has a list to it as well..

            counter = 0
            numtoremove = False
            ' A re-checked node changes its parent's comparison set, so the parent must be
            ' surveyed again.
            If TreeView1.SelectedNode.Level > 0 Then


                'is parent there
                For cc = 0 To NodePlaceList.Count - 1

                    If NodePlaceList.Item(cc).name = TreeView1.SelectedNode.Parent.Name Then
                        counter = cc
                        numtoremove = True
                    End If
                    If RadioButtonLists.ContainsKey(TreeView1.SelectedNode.Parent.Name) Then

                        RadioButtonLists.Remove(TreeView1.SelectedNode.Parent.Name)
                    End If
                Next

                If numtoremove = True Then
                    NodePlaceList.RemoveAt(counter)
                    RateList.RemoveAt(counter)
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' Random-index divisor for the consistency ratio, keyed by matrix order. Orders 1 and 2, and
    ''' any order outside 1 to 15, give 0, which the callers turn into CR 0.
    ''' </summary>
    Public Function GetRI(ByVal n As Integer) As Double
        Dim rindex As Double
        rindex = 0
        Select Case n
            Case 1
                rindex = 0
            Case 2
                rindex = 0
            Case 3
                rindex = 0.58
            Case 4
                rindex = 0.9
            Case 5
                rindex = 1.12
            Case 6
                rindex = 1.24
            Case 7
                rindex = 1.32
            Case 8
                rindex = 1.41
            Case 9
                rindex = 1.45
            Case 10
                rindex = 1.49
            Case 11
                rindex = 1.51
            Case 12
                rindex = 1.48
            Case 13
                rindex = 1.56
            Case 14
                rindex = 1.57
            Case 15
                rindex = 1.59
        End Select
        Return rindex
    End Function

    ''' <summary>
    ''' Same as the Load button, then returns to the hierarchy tab, even after a cancel.
    ''' </summary>
    Private Sub LoadHierarchyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadHierarchyToolStripMenuItem.Click
        ' Load hierarchy button
        hierarchychanged = True
        Dim filename As String
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then OpenFileDialog1.FileName = ""
        filename = OpenFileDialog1.FileName
        If filename <> "" Then
            Load_Default(filename)
            NodePlaceList.Clear()
            RateList.Clear()
        End If
        TabControl1.SelectTab(0)
    End Sub

    ''' <summary>
    ''' Same as the Default button, then switches to the hierarchy tab.
    ''' </summary>
    Private Sub LoadDefaultSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadDefaultSettingsToolStripMenuItem.Click
        ' Default Button
        hierarchychanged = True
        Load_Default("sample.txt")
        NodePlaceList.Clear()
        RateList.Clear()
        TabControl1.SelectTab(0)
    End Sub

    Private Sub SaveStateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveStateToolStripMenuItem.Click
        ' SaveState
        SaveStat()
    End Sub

    ''' <summary>
    ''' Loads a session, then shows the hierarchy tab with the restored tree.
    ''' </summary>
    Private Sub LoadStateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadStateToolStripMenuItem.Click
        ' LoadState
        LoadStat()
        TabControl1.SelectTab(0)
    End Sub

    Private Sub TabPage4_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage4.Enter
        ' Both values are 0 before Process has run.
        Label5.Text = "Alternatives Utility [%]:" + vbCrLf + Alt1 + ": " + Format(ABCSum, "0.000") + vbCrLf + Alt2 + ": " + Format(ConvSum, "0.000")
        Label6.Text = ""
        Label3.Text = Alt1 + " Costs:"
        Label4.Text = Alt2 + " Costs:"
        Label1.Visible = False
    End Sub

    ''' <summary>
    ''' Divides each alternative's utility by its share of the total cost; the higher ratio is
    ''' preferred and ties go to the second alternative. Example: costs 100 and 300 give shares 0.25
    ''' and 0.75, and utilities 0.6 and 0.4 give 2.4 and 0.533, so the first alternative is
    ''' preferred.
    ''' </summary>
    Private Sub Button12_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim altacosts As Double = 0
        Dim altbcosts As Double = 0
        ' A zero utility means Process has not run.
        If ABCSum = 0 Or ConvSum = 0 Then
            MsgBox("The model should be processed first. If the pair-wise comparisons are completed, press the Process button in the 'Pairwise Comparisons' Tab", , "Warning")
        Else


            Try
                ' Non-numeric text throws on conversion and is caught below with the
                ' invalid-arguments message.
                altacosts = TextBox1.Text
                altbcosts = TextBox2.Text
                Dim costsum As Double
                Dim CPa As Double
                Dim CPb As Double
                Dim Aa As Double
                Dim Ab As Double
                Dim Preferred As String
                costsum = altacosts + altbcosts
                CPa = altacosts / costsum
                CPb = altbcosts / costsum
                Aa = ABCSum / CPa
                Ab = ConvSum / CPb

                If Aa > Ab Then
                    Preferred = Alt1
                Else
                    Preferred = Alt2
                End If
                Label6.Text = "Alternatives Cost Weighted Ratios:" + vbCrLf + Alt1 + ": " + Format(Aa, "0.000") + vbCrLf + Alt2 + ": " + Format(Ab, "0.000") + vbCrLf + "------------------------" + vbCrLf + "The preferred alternative is: " + Preferred
            Catch ex As Exception
                MsgBox("Invalid arguments. Please make sure to enter valid nymbers for the costs.", , "Error")
            End Try
        End If


    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        TextBox1.Text = ""
        TextBox2.Text = ""
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        AboutBox.Show()
    End Sub

    ''' <summary>
    ''' Names are labels only; saved ratings keep index order, so renaming does not reorder any
    ''' results.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' Set Alts
        Alt1 = InputBox("Please enter the name for Alternative 1", "Define Alternative", "ABC")
        Alt2 = InputBox("Please enter the name for Alternative 2", "Define Alternative", "Conventional")
        If Alt1 = "" Then
            Alt1 = "ABC"
        End If
        If Alt2 = "" Then
            Alt2 = "Conventional"
        End If
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Saves the survey on screen before the selection moves, on the pairwise tab only. If some
    ''' rows are answered and others are not, it warns and discards them. If none are answered or
    ''' there are no rows, it does nothing. If all are answered, it runs the same steps as the Save
    ''' button. SelectedNode here is still the node being left.
    ''' </summary>
    Private Sub TreeView2_BeforeSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles TreeView2.BeforeSelect
        ' This makes sure if the user has answered all questions before moving to another comparison or the model will not be saved!

        ' Checks to see if there are Uncompleted comparisons on the worksheet
        ' If the tabs are still unvisited (booltrack1 = false), incomplete comparisons will be ignored
        ' If some are incontistent, still give a warning
        Dim answered As Integer
        If TabControl1.SelectedIndex = 1 Then
            Dim n As Integer
            Dim notvalue As Boolean
            Dim booltrack1 As Boolean
            notvalue = False
            booltrack1 = False
            For n = 0 To TabPage2.Controls.Count - 1
                If TypeOf TabPage2.Controls.Item(n) Is Panel Then
                    booltrack1 = True
                    ' A return of 0 counts as unanswered, and any other value counts as answered.
                    If GetRateFromPanel(TabPage2.Controls.Item(n)) = 0 Then
                        notvalue = True
                    Else
                        answered = answered + 1
                    End If
                End If
            Next
            If notvalue And answered > 0 Then
                MsgBox("Survey list is not complete yet. Uncompleted comparisons are discarded!", , "Error")
            ElseIf notvalue And answered = 0 Then

            ElseIf Not booltrack1 Then

            Else


                Dim cntr As Integer
                Dim rate As New ArrayList
                Dim singmatrix As Double(,)
                Dim weightvector As Double()
                Dim rowvector As Double()
                Dim CI, columnsum As Double
                Dim lambdamax As Double
                Dim CR As Double
                Dim q As Integer
                Dim j As Integer
                Dim k As Integer
                Dim counter As Integer

                For cntr = 0 To TabPage2.Controls.Count - 1
                    ' take the highest level to 2.
                    If TypeOf TabPage2.Controls.Item(cntr) Is Panel Then
                        ' choose the highest level form multiple levels
                        rate.Add(GetRateFromPanel(TabPage2.Controls.Item(cntr)))
                    End If

                Next

                ' Save it to the main rate array list
                If rate.Count > 0 Then

                    ' Same matrix, priority and consistency steps as the Save button, applied to
                    ' the node being left.
                    singmatrix = ListToMatrix(rate, TreeView2.SelectedNode)
                    weightvector = PrioritizeMatrix(singmatrix)
                    rowvector = New Double(singmatrix.GetLength(0) - 1) {}
                    For q = 0 To singmatrix.GetLength(0) - 1
                        ' initialising the Row vectors
                        For j = 0 To singmatrix.GetLength(0) - 1
                            columnsum += singmatrix(j, q)
                        Next
                        rowvector(q) = columnsum
                        columnsum = 0
                    Next
                    ' The experimental Weighted sum vector

                    For j = 0 To rowvector.GetLength(0) - 1
                        lambdamax += rowvector(j) * weightvector(j)

                    Next
                    CI = (lambdamax - rowvector.GetLength(0)) / (rowvector.GetLength(0) - 1)
                    ' Calculation of the consistency ratio
                    If GetRI(rowvector.GetLength(0)) <> 0 Then

                        CR = CI / GetRI(rowvector.GetLength(0))
                    Else
                        CR = 0
                    End If
                    ' renewing the node to include calculations
                    For k = 0 To TreeView2.SelectedNode.Nodes.Count - 1

                        TreeView2.SelectedNode.Nodes(k).Text = Split(TreeView2.SelectedNode.Nodes(k).Text, "=")(0) + "=   (" + Format(weightvector(k), "0.000") + ")"

                    Next

                    ' Same replace-or-insert-at-front update of the parallel lists as the Save
                    ' button.
                    If NodePlaceList.Count = 0 Then
                        RateList.Add(rate)
                        NodePlaceList.Add(TreeView2.SelectedNode)
                    Else
                        Dim found As Boolean
                        found = False
                        Dim nodeind As Integer
                        nodeind = 0
                        Dim cnode As TreeNode
                        For counter = 0 To NodePlaceList.Count - 1


                            cnode = NodePlaceList.Item(counter)
                            If cnode.Name = TreeView2.SelectedNode.Name Then
                                found = True
                                nodeind = counter
                            End If
                        Next
                        RateList.Insert(nodeind, rate)
                        NodePlaceList.Insert(nodeind, TreeView2.SelectedNode)

                        If found = True Then
                            RateList.RemoveAt(nodeind + 1)
                            NodePlaceList.RemoveAt(nodeind + 1)
                        End If

                    End If
                    ' Show Survey Complete Message and CR
                    messagelabel.Text = "'" + Split(TreeView2.SelectedNode.Text, "=")(0) + "' saved." + vbCrLf + " CR= " + Format(CR, "0.000")
                    TabPage2.Controls.Add(messagelabel)
                    TreeView2.SelectedNode.ForeColor = Color.Red
                    GreenNode()
                Else
                    MsgBox("Survey list is not complete yet.", , "Error")
                End If
                ' Stored so that returning to this node restores its answers.
                If RadioButtonLists.ContainsKey(TreeView2.SelectedNode.Name) Then
                    RadioButtonLists.Item(TreeView2.SelectedNode.Name) = rate
                Else
                    RadioButtonLists.Add(TreeView2.SelectedNode.Name, rate)

                End If

            End If

        End If
    End Sub
End Class
