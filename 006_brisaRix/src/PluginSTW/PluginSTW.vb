Imports SolmeTix.Plugin
Imports System.IO

Namespace PluginSTW
''' <summary>
''' Stopwatch plugin: its menu item opens the stopwatch window, one at a time.
''' </summary>
Public Class PluginSTW
    Implements IPlugin_1

    ''' <summary>
    ''' The stopwatch window last opened, or Nothing before the first click; OpenStopwatch tells an
    ''' open window from a closed one by IsDisposed.
    ''' </summary>
    Private _mainForm As Form
    Private _host As IPluginHost_1
    ''' <summary>
    ''' Created with the plugin, so Init and ChangeLanguage work on the same item: Init hands it to
    ''' the host, and ChangeLanguage later retitles it in place.
    ''' </summary>
    Private mnuMenu As New ToolStripMenuItem()

    Public ReadOnly Property Name() As String Implements IPlugin_1.Name
        Get
            Return "ストップウォッチ"
        End Get
    End Property

    Public ReadOnly Property Version() As String Implements IPlugin_1.Version
        Get
            ' Reports the version of the assembly this code is compiled into, not the host's
            ' version.
            Return System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements IPlugin_1.Description
        Get
            Return "ストップウォッチを表示します"
        End Get
    End Property

    Public Property Host() As IPluginHost_1 Implements IPlugin_1.Host
        Set(ByVal value As IPluginHost_1)
            _host = value
        End Set
        Get
            Return _host
        End Get
    End Property

    Public Function Init() As ToolStripMenuItem Implements IPlugin_1.Init
        AddHandler mnuMenu.Click, AddressOf OpenStopwatch
        ' The texts start from Name and Description; ChangeLanguage may replace them later with
        ' the language file's entries.
        mnuMenu.Text = Me.Name
        mnuMenu.ToolTipText = Me.Description
        Return mnuMenu
    End Function

    Public Sub Clock(ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intWeek As Integer, ByVal intDay As Integer, ByVal intHour As Integer, ByVal intMinute As Integer, ByVal intSecond As Integer) Implements IPlugin_1.Clock
    End Sub

    Public Sub Initialize() Implements IPlugin_1.Initialize
    End Sub

    Public Sub SkinInit(ByVal strSkinName As String) Implements IPlugin_1.SkinInit
    End Sub

    Public Sub SkinLoad(ByVal strSkinName As String) Implements IPlugin_1.SkinLoad
    End Sub

    ''' <summary>
    ''' Keeps the language whose Plugin/PluginSTW&lt;lang&gt;.xml exists and sets the menu texts from
    ''' it; STW reads its texts from it.
    ''' </summary>
    Public Sub ChangeLanguage(ByVal strLangName As String) Implements IPlugin_1.ChangeLanguage
        ' A language without its own file is ignored entirely, so neither the saved Lang nor the
        ' menu texts change.
        If File.Exists("Plugin/PluginSTW" & strLangName & ".xml") = False Then
            Exit Sub
        End If
        ' Reading first and writing back keeps the saved Position while only Lang changes; a
        ' missing settings file reads as defaults, so the first change creates
        ' Plugin/PluginSTW.xml.
        Dim setting As Settings = New Settings().SettingRead()
        setting.Lang = strLangName
        setting.SettingWrite()
        ' Entries absent from the language file keep the Language defaults, and an unreadable file
        ' gives all defaults.
        Dim objLanguage As Language = New Language().SettingRead("Plugin/PluginSTW" & strLangName & ".xml")
        mnuMenu.Text = objLanguage.PluginName
        mnuMenu.ToolTipText = objLanguage.PluginNameToolTip
    End Sub

    Public Sub ResultMessage(ByVal Messageid As String) Implements IPlugin_1.ResultMessage
    End Sub

    Public Sub Unload() Implements IPlugin_1.Unload
    End Sub

    Private Sub OpenStopwatch(ByVal sender As Object, ByVal e As EventArgs)
        ' An open stopwatch is brought to the front; a closed one is replaced.
        If _mainForm IsNot Nothing AndAlso _mainForm.IsDisposed = False Then
            _mainForm.Activate()
            Exit Sub
        End If
        ' _host must have been set through Host before the first click; the host's main form
        ' becomes the window's owner.
        _mainForm = New STW()
        _mainForm.Owner = _host.MainForm
        _mainForm.Show()
    End Sub
End Class
End Namespace
