Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Noodle timer settings stored as XML at Plugin/PluginNoodle.xml, relative to the current
''' directory.
''' </summary>
Public Class Settings
    ''' <summary>
    ''' Empty means no custom sound, so PlaySound falls back to the embedded resource.
    ''' </summary>
    Private _SoundNoodle As String = ""
    Private _Lang As String = ""

    Public Property SoundNoodle() As String
        Get
            Return _SoundNoodle
        End Get
        Set(ByVal value As String)
            _SoundNoodle = value
        End Set
    End Property

    Public Property Lang() As String
        Get
            Return _Lang
        End Get
        Set(ByVal value As String)
            _Lang = value
        End Set
    End Property

    Public Sub SettingWrite()
        Dim xs1 As New XmlSerializer(GetType(Settings))
        Dim fs1 As New FileStream("Plugin/PluginNoodle.xml", FileMode.Create)
        xs1.Serialize(fs1, Me)
        fs1.Close()
    End Sub

    ''' <summary>
    ''' Returns a new instance; a missing or unreadable file gives the defaults.
    ''' </summary>
    Public Function SettingRead() As Settings
        Dim xs1 As New XmlSerializer(GetType(Settings))
        SettingRead = New Settings
        Try
            Using fs1 As New FileStream("Plugin/PluginNoodle.xml", FileMode.Open)
                SettingRead = CType(xs1.Deserialize(fs1), Settings)
            End Using
        Catch
        End Try
    End Function
End Class
