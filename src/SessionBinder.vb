' Lets LoadStat bring back only the types that SaveStat writes into a saved session, so that a session file
' from elsewhere cannot make the formatter build any other object.
Friend Class SessionBinder
    Inherits System.Runtime.Serialization.SerializationBinder

    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
        For Each saved As Type In {GetType(ArrayList), GetType(Hashtable), GetType(TreeNode), GetType(OwnerDrawPropertyBag), GetType(Color)}
            If saved.FullName = typeName Then Return saved
        Next
        Throw New System.Runtime.Serialization.SerializationException("A saved session holds no " + typeName + ".")
    End Function
End Class
