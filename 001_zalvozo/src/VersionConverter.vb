''' <summary>
''' Binds the AllObject and Hashtable stored in Skin.dat and Sound.dat to this program's types,
''' whatever assembly wrote the file, and the Bitmap that an image entry holds; any other type is
''' refused, so a data file can create no object of another class.
''' </summary>
Public Class VersionConverter
    Inherits System.Runtime.Serialization.SerializationBinder

    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
        Select Case typeName.Substring(typeName.LastIndexOf(".") + 1)
            Case "AllObject"
                Return GetType(AllObject)
            Case "Hashtable"
                Return GetType(Hashtable)
            Case "Bitmap"
                Return GetType(Bitmap)
        End Select
        Throw New System.Runtime.Serialization.SerializationException(typeName)
    End Function
End Class
