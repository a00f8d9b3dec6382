Imports SolmeTix.Plugin
Imports System.IO

Namespace PluginNoodle
''' <summary>
''' Noodle timer plugin: its menu item starts a three-minute timer on the host's clock, and Clock
''' rings when it ends.
''' </summary>
Public Class PluginNoodle
    Implements IPlugin_1

    ''' <summary>
    ''' Used for both the end time and the finished message's text.
    ''' </summary>
    Private Const NoodleMinutes As Integer = 3

    ''' <summary>
    ''' The sound window, kept so that a second click brings it forward instead of opening another
    ''' one.
    ''' </summary>
    Private _mainForm As Form
    Private _host As IPluginHost_1
    Private mnuMenu As New ToolStripMenuItem()
    Private mnuChangeSound As New ToolStripMenuItem()
    ''' <summary>
    ''' The host time of the last Clock call; the timer counts from it.
    ''' </summary>
    Private datLastClock As Date = Date.Now
    ''' <summary>
    ''' End time in host clock terms; it matters only while flgNoodle is True.
    ''' </summary>
    Private datNoodleEnd As Date
    ''' <summary>
    ''' True while the timer runs. The menu item's check mark mirrors it.
    ''' </summary>
    Public flgNoodle As Boolean = False
    ''' <summary>
    ''' Holds the open MCI alias. Empty means StopSound stops My.Computer.Audio instead.
    ''' </summary>
    Dim strLastPlaySound As String = ""

    ''' <summary>
    ''' ANSI MCI entry point that opens, plays, stops and closes the custom sound file under an
    ''' alias. Its return codes are ignored.
    ''' </summary>
    Private Declare Ansi Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" _
    (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, _
    ByVal uReturnLength As Integer, ByVal hwndCallback As Integer) As Integer

    Public ReadOnly Property Name() As String Implements IPlugin_1.Name
        Get
            Return "ラーメンタイマー"
        End Get
    End Property

    Public ReadOnly Property Version() As String Implements IPlugin_1.Version
        Get
            Return System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements IPlugin_1.Description
        Get
            Return "3分経ったら音を鳴らしてお知らせします"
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

    ''' <summary>
    ''' The top item starts the timer; the child item opens the sound window.
    ''' </summary>
    Public Function Init() As ToolStripMenuItem Implements IPlugin_1.Init
        ' A click restarts the timer from the last host time, even while it is already running.
        AddHandler mnuMenu.Click, AddressOf StartNoodle
        mnuMenu.Text = Me.Name
        mnuMenu.ToolTipText = Me.Description

        mnuChangeSound.Text = "アラーム音変更"
        mnuMenu.DropDownItems.AddRange(New ToolStripItem() {mnuChangeSound})
        AddHandler mnuChangeSound.Click, AddressOf ChangeSound
        Return mnuMenu
    End Function

    Public Sub Clock(ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intWeek As Integer, ByVal intDay As Integer, ByVal intHour As Integer, ByVal intMinute As Integer, ByVal intSecond As Integer) Implements IPlugin_1.Clock
        ' The timer compares host time rather than the PC clock, so its end follows the clock the
        ' host shows.
        datLastClock = New Date(intYear, intMonth, intDay, intHour, intMinute, intSecond)
        ' Fires once: the flag is cleared before the sound plays and the message shows.
        If flgNoodle = True And datLastClock >= datNoodleEnd Then
            flgNoodle = False
            mnuMenu.Checked = False
            PlaySound("SoundNoodle")
            _host.ShowMessage(Me, Me.Name, NoodleMinutes.ToString & "分経ちました", -1, "Noodle")
        End If
    End Sub

    Public Sub Initialize() Implements IPlugin_1.Initialize
    End Sub

    Public Sub SkinInit(ByVal strSkinName As String) Implements IPlugin_1.SkinInit
    End Sub

    Public Sub SkinLoad(ByVal strSkinName As String) Implements IPlugin_1.SkinLoad
    End Sub

    ''' <summary>
    ''' An unknown language (no Plugin/PluginNoodle&lt;lang&gt;.xml) leaves texts and settings as
    ''' they are.
    ''' </summary>
    Public Sub ChangeLanguage(ByVal strLangName As String) Implements IPlugin_1.ChangeLanguage
        ' The path is relative, so it resolves against the current directory.
        If File.Exists("Plugin/PluginNoodle" & strLangName & ".xml") = False Then
            Exit Sub
        End If
        ' Reading before writing keeps the saved SoundNoodle while the language changes.
        Dim setting As Settings = New Settings().SettingRead()
        setting.Lang = strLangName
        setting.SettingWrite()
        Dim objLanguage As Language = New Language().SettingRead("Plugin/PluginNoodle" & strLangName & ".xml")
        mnuMenu.Text = objLanguage.PluginName
        mnuMenu.ToolTipText = objLanguage.PluginNameToolTip
        mnuChangeSound.Text = objLanguage.SoundEffect
        mnuChangeSound.ToolTipText = objLanguage.SoundEffectToolTip
    End Sub

    ''' <summary>
    ''' A click on the message stops the sound.
    ''' </summary>
    Public Sub ResultMessage(ByVal Messageid As String) Implements IPlugin_1.ResultMessage
        StopSound()
    End Sub

    Public Sub Unload() Implements IPlugin_1.Unload
    End Sub

    ''' <summary>
    ''' Plays the file in Settings.SoundNoodle when it exists, else the resource SoundNoodle.
    ''' </summary>
    Public Sub PlaySound(ByVal strFile As String, ByVal PlayMode As AudioPlayMode)
        Dim setting As Settings = New Settings().SettingRead()
        Try
            ' Stopping first closes any previous alias before the same alias is opened again.
            StopSound()
            ' Only the name SoundNoodle with an existing file uses MCI. Any other name, or a
            ' missing file, plays the embedded resource.
            If strFile = "SoundNoodle" And File.Exists(setting.SoundNoodle) Then
                ' The path is quoted so that spaces survive, and the alias is the name passed in.
                mciSendString("Open " & """" & setting.SoundNoodle & """" & " Alias " & strFile & " ", "", 0, 0)
                mciSendString("Play " & strFile & " ", "", 0, 0)
                ' Remembering the alias lets StopSound stop and close it later.
                strLastPlaySound = strFile
            Else
                My.Computer.Audio.Play(My.Resources.SoundNoodle, PlayMode)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Sub PlaySound(ByVal strFile As String)
        PlaySound(strFile, AudioPlayMode.Background)
    End Sub
    Public Sub StopSound()
        If strLastPlaySound = "" Then
            My.Computer.Audio.Stop()
        Else
            mciSendString("Stop " & strLastPlaySound & " ", "", 0, 0)
            mciSendString("Close " & strLastPlaySound & " ", "", 0, 0)
        End If
        ' Cleared in both branches, so the next stop goes to My.Computer.Audio unless a file is
        ' opened again.
        strLastPlaySound = ""
    End Sub

    Private Sub StartNoodle(ByVal sender As Object, ByVal e As EventArgs)
        ' Counts from the last Clock time, so before the first Clock call it counts from when the
        ' instance was created.
        datNoodleEnd = datLastClock.AddMinutes(NoodleMinutes)
        flgNoodle = True
        mnuMenu.Checked = True
    End Sub

    Private Sub ChangeSound(ByVal sender As Object, ByVal e As EventArgs)
        ' An open window is reused, and a closed, disposed one is replaced.
        If _mainForm IsNot Nothing AndAlso _mainForm.IsDisposed = False Then
            _mainForm.Activate()
            Exit Sub
        End If
        _mainForm = New SoundChange()
        ' Owned by the host's main form, so it stays above that form.
        _mainForm.Owner = _host.MainForm
        _mainForm.Show()
    End Sub
End Class
End Namespace
