Imports SolmeTix.Plugin

''' <summary>
''' A host of the tests' own: records the messages and alerts that plugins send.
''' </summary>
Public Class TestHost
    Implements IPluginHost_1

    Public Messages As New List(Of String)
    Public Alerts As New List(Of String)
    Private _form As New Form

    Public ReadOnly Property MainForm() As Form Implements IPluginHost_1.MainForm
        Get
            Return _form
        End Get
    End Property

    Public Sub ShowMessage(ByVal plugin As IPlugin_1, ByVal strTitle As String, ByVal strMessage As String, ByVal intSecond As Integer, ByVal strMessageid As String) Implements IPluginHost_1.ShowMessage
        Messages.Add(strMessage)
    End Sub

    Public Sub ShowAlert(ByVal plugin As IPlugin_1, ByVal msg As String) Implements IPluginHost_1.ShowAlert
        Alerts.Add(msg)
    End Sub

    Public Sub ResultMessage(ByVal strPluginName As String, ByVal strMessageid As String) Implements IPluginHost_1.ResultMessage
    End Sub
End Class

''' <summary>
''' Closes each message box once it shows, so that a test can go on past one; Stop it when done.
''' </summary>
Public Module ModalCloser
    Public Function StartModalCloser() As Timer
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                                    If box IsNot Nothing Then box.Close()
                                End Sub
        closer.Start()
        Return closer
    End Function
End Module

''' <summary>
''' Runs a test in a fresh current directory holding a Plugin folder, as the program's run folder
''' does; tests that use it share one collection, so they never run at once.
''' </summary>
Public Class RunFolder
    Implements IDisposable

    Private ReadOnly _old As String
    Public ReadOnly Path As String

    Public Sub New()
        _old = IO.Directory.GetCurrentDirectory()
        Path = IO.Path.Combine(IO.Path.GetTempPath(), "run" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(Path, "Plugin"))
        IO.Directory.SetCurrentDirectory(Path)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.SetCurrentDirectory(_old)
        IO.Directory.Delete(Path, True)
    End Sub
End Class
