''' <summary>
''' Binds the AllObject and Hashtable stored in Skin.dat and Sound.dat to this program's types,
''' whatever assembly wrote the file; other types take the formatter's own binding.
''' </summary>
Public Class VersionConverter
    Inherits System.Runtime.Serialization.SerializationBinder

    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
        Select Case typeName.Substring(typeName.LastIndexOf(".") + 1)
            Case "AllObject"
                Return GetType(AllObject)
            Case "Hashtable"
                Return GetType(Hashtable)
        End Select
        Return Nothing
    End Function
End Class
