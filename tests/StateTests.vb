''' <summary>
''' Saves a finished survey under a name with Button11 and loads it into a new form with Button10.
''' Process must then give the same text as before. A stored file holding a type outside the saved
''' session's types must make the load fail.
''' </summary>
Public Class StateTests
    <Fact>
    Public Sub LoadStateRestoresTheSurveySoProcessGivesTheSameUtilities()
        ' A base path without extension; the test later overwrites state & "D" and gives state &
        ' "I" to the load prompt.
        Dim state = IO.Path.Combine(IO.Path.GetTempPath(), "ahp" & Guid.NewGuid().ToString("N"))
        Dim before As String
        Using f = ShowMain()
            OpenSurvey(f)
            SurveyAll(f)
            f.Button7.PerformClick()
            before = f.TextBox3.Text
            Answer(Sub() f.Button11.PerformClick(), state)
        End Using
        Using f = ShowMain()
            Answer(Sub() f.Button10.PerformClick(), state & "I")
            OpenSurvey(f)
            Assert.Equal(Drawing.Color.Red, f.TreeView2.Nodes(0).ForeColor)
            Assert.Empty(Answer(Sub() f.Button7.PerformClick()))
            Assert.Contains("ABC: 0.656", before)
            Assert.Equal(before, f.TextBox3.Text)
        End Using
        ' A Hashtable holding a Version is not among the types SessionBinder lets a session bring
        ' back.
        Using stream = IO.File.Create(state & "D")
            Dim formatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            formatter.Serialize(stream, New Hashtable From {{"Goal", New Version(1, 0)}})
        End Using
        Using f = ShowMain()
            Assert.Contains("Error: No saved state have been found with that name!", Answer(Sub() f.Button10.PerformClick(), state & "I"))
        End Using
    End Sub
End Class
