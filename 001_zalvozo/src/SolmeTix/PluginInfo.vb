Imports System.IO
Imports System.Reflection

Namespace SolmeTix
    ''' <summary>
    ''' A public class implementing IPlugin_1 in a DLL of the Plugin folder.
    ''' </summary>
    Public Class PluginInfo
        Private _Location As String
        Private _ClassName As String

        Private Sub New(ByVal strLocation As String, ByVal strClassName As String)
            _Location = strLocation
            _ClassName = strClassName
        End Sub

        ''' <summary>
        ''' Loads every DLL in the Plugin folder of the current directory; a DLL that fails to load
        ''' is skipped.
        ''' </summary>
        Public Shared Function FindPlugins() As PluginInfo()
            Dim plugins As New ArrayList
            Dim strInterface As String = GetType(Global.SolmeTix.Plugin.IPlugin_1).FullName

            For Each dll As String In Directory.GetFiles(Path.GetFullPath("Plugin"), "*.dll")
                Try
                    Dim asm As [Assembly] = [Assembly].LoadFrom(dll)
                    For Each t As Type In asm.GetTypes()
                        If t.IsClass AndAlso t.IsPublic AndAlso Not t.IsAbstract AndAlso Not t.GetInterface(strInterface) Is Nothing Then
                            plugins.Add(New PluginInfo(dll, t.FullName))
                        End If
                    Next
                Catch ex As Exception
                End Try
            Next

            Return CType(plugins.ToArray(GetType(PluginInfo)), PluginInfo())
        End Function

        ''' <summary>
        ''' Makes an instance of the plugin class and hands it the host.
        ''' </summary>
        Public Function CreateInstance(ByVal host As Global.SolmeTix.Plugin.IPluginHost_1) As Global.SolmeTix.Plugin.IPlugin_1
            Dim plugin As Global.SolmeTix.Plugin.IPlugin_1 = _
                CType([Assembly].LoadFrom(_Location).CreateInstance(_ClassName), Global.SolmeTix.Plugin.IPlugin_1)
            plugin.Host = host
            Return plugin
        End Function
    End Class
End Namespace
