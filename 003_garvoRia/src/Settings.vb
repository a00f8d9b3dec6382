' Persists the plugin's three settings (chime enabled, custom sound path, language name) as XML in
' Plugin/PluginTimeSignal.xml, a path resolved against the process's current directory. Callers
' create a throwaway instance, call SettingRead to get the stored copy, change it, and call
' SettingWrite, which overwrites the whole file.
Option Strict On
Option Explicit On 
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.IO

Public Class Settings
    Private _flgTimeSignal As Boolean
    Private _SoundTimeSignal As String = ""
    Private _Lang As String
    Public Property flgTimeSignal() As Boolean
        Get
            Return _flgTimeSignal
        End Get
        Set(ByVal value As Boolean)
            _flgTimeSignal = value
        End Set
    End Property

    Public Property SoundTimeSignal() As String
        Get
            Return _SoundTimeSignal
        End Get
        Set(ByVal value As String)
            _SoundTimeSignal = value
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
    ''' <summary>
    ''' XmlSerializer needs this parameterless constructor, and the defaults it leaves are what
    ''' SettingRead returns when no file can be read.
    ''' </summary>
    Public Sub New()
        _flgTimeSignal = False
    End Sub
    '***************************************
    '設定を書き込み
    '***************************************
    Public Sub SettingWrite()
        Dim xs1 As New XmlSerializer(GetType(Settings))
        Dim fs1 As New FileStream("Plugin/PluginTimeSignal.xml", FileMode.Create)
        xs1.Serialize(fs1, Me)
        fs1.Close()
    End Sub
    '***************************************
    '設定を読み込み
    '***************************************
    Public Function SettingRead() As Settings
        Dim xs1 As New XmlSerializer(GetType(Settings))
        ' Any failure to open or parse the file leaves this default, so a missing file reads as
        ' chime off.
        SettingRead = New Settings
        Try
            Using fs1 As New FileStream("Plugin/PluginTimeSignal.xml", FileMode.Open)
                SettingRead = CType(xs1.Deserialize(fs1), Settings)
            End Using
        Catch
        End Try
    End Function
End Class
