Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Stopwatch settings stored as XML at Plugin/PluginSTW.xml, relative to the current directory.
''' </summary>
Public Class Settings
    Private _Position As Point
    Private _Lang As String = ""

    ''' <summary>
    ''' Where the stopwatch window opens; written when it closes.
    ''' </summary>
    Public Property Position() As Point
        Get
            Return _Position
        End Get
        Set(ByVal value As Point)
            _Position = value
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
        Dim fs1 As New FileStream("Plugin/PluginSTW.xml", FileMode.Create)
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
            Using fs1 As New FileStream("Plugin/PluginSTW.xml", FileMode.Open)
                SettingRead = CType(xs1.Deserialize(fs1), Settings)
            End Using
        Catch
        End Try
    End Function
End Class
