''' <summary>
''' Stand-in for the Windows shell's link object (there is no COM here): Save writes the link's
''' fields to the given file, one "Name=Value" a line.
''' </summary>
Public Class ShellLink
    Public Enum ShellLinkDisplayMode
        Normal = 1
    End Enum

    Public TargetPath As String = ""
    Public Description As String = ""
    Public DisplayMode As ShellLinkDisplayMode = ShellLinkDisplayMode.Normal
    Public WorkingDirectory As String = ""

    Public Sub Save(ByVal strPath As String)
        System.IO.File.WriteAllLines(strPath, New String() { _
            "TargetPath=" & TargetPath, _
            "Description=" & Description, _
            "DisplayMode=" & CInt(DisplayMode).ToString(), _
            "WorkingDirectory=" & WorkingDirectory})
    End Sub
End Class
