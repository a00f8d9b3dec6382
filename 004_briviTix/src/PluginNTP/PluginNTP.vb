' Plugs NTP time synchronization into the host application. Init builds a drop-down menu and hands
' it to the host. Initialize syncs once at start-up when the saved flag is on. Clock triggers a
' daily sync at midnight while automatic sync is checked. Every sync path goes through
' Synchronize, which reads the saved server name and language, asks the server for the time and
' sets the system date and time. Host must be assigned before any sync runs or the dialog opens,
' since messages and the dialog's owner come from it.
Imports System.IO
Imports System.Windows.Forms
Imports SolmeTix.Plugin
Imports System.Xml.Serialization

Namespace PluginNTP
Public Class PluginNTP
    Implements IPlugin_1
    ''' <summary>
    ''' Holds the single server-change dialog, so repeated menu clicks reuse it instead of opening
    ''' copies.
    ''' </summary>
    Private _mainForm As System.Windows.Forms.Form
    Private _host As IPluginHost_1

    Private mnuStartUpSynchronize As New ToolStripMenuItem
    Private mnuAutoSynchronize As New ToolStripMenuItem
    Private mnuChangeNtp As New ToolStripMenuItem
    Private mnuSynchronizeNtp As New ToolStripMenuItem
    Private mnuMenu As New ToolStripMenuItem

    REM プラグイン名
    Readonly Property Name() As String Implements IPlugin_1.Name
        Get
            Return "時間合わせ"
        End Get
    End Property

    REM バージョン
    Readonly Property Version() As String Implements IPlugin_1.Version
        Get
            Return System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString()
        End Get
    End Property

    REM 説明
    Readonly Property Description() As String Implements IPlugin_1.Description
        Get
            Return "NTPサーバーに時刻を問い合わせて、時間合わせをします"
        End Get
    End Property

    ''' <summary>
    ''' Second-of-minute captured on the first Clock call; -1 means it has not been captured yet.
    ''' </summary>
    Private intInitializeSeq As Integer = -1

    Public Sub Clock(ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intWeek As Integer, ByVal intDay As Integer, ByVal intHour As Integer, ByVal intMinute As Integer, ByVal intSecond As Integer) Implements IPlugin_1.Clock

        ' Fixes the daily trigger second once: if the first call arrives at second 37, the
        ' automatic sync later fires only at 00:00:37.
        If intInitializeSeq = -1 Then
            intInitializeSeq = intSecond
        End If
        ' Syncs only when the clock reads 00:00 and the captured second, and only while automatic
        ' sync is checked in the menu.
        If intHour = 0 And intMinute = 0 And intSecond = intInitializeSeq And mnuAutoSynchronize.Checked = True Then
            Call Synchronize()
        End If
    End Sub

    REM ホスト
    Property Host() As IPluginHost_1 Implements IPlugin_1.Host
        Set(ByVal value As IPluginHost_1)
            _host = value
        End Set
        Get
            Return _host
        End Get
    End Property

    REM 初期化
    Public Function Init() As System.Windows.Forms.ToolStripMenuItem Implements IPlugin_1.Init
        REM 親要素　メニューのプラグイン名を設定する
        mnuMenu.Text = Name
        mnuMenu.ToolTipText = Description
        REM 今すぐ時間を合わせる
        mnuSynchronizeNtp.Text = "今すぐ時間を合わせる"
        mnuSynchronizeNtp.ToolTipText = "NTPサーバーに時間を問い合わせます"
        mnuMenu.DropDownItems.AddRange(New ToolStripItem() {mnuSynchronizeNtp})
        AddHandler mnuSynchronizeNtp.Click, AddressOf SynchronizeNtp

        REM NTPサーバー変更メニュー
        mnuChangeNtp.Text = "NTPサーバー変更"
        mnuChangeNtp.ToolTipText = "NTPサーバー変更"
        mnuMenu.DropDownItems.AddRange(New ToolStripItem() {mnuChangeNtp})
        AddHandler mnuChangeNtp.Click, AddressOf ChangeNtp
        REM 起動時に自動的に時間を合わせる
        mnuStartUpSynchronize.Text = "起動時に時間を合わせる"
        mnuStartUpSynchronize.ToolTipText = "起動時同期"
        mnuMenu.DropDownItems.AddRange(New ToolStripItem() {mnuStartUpSynchronize})
        AddHandler mnuStartUpSynchronize.Click, AddressOf StartUpSynchronize
        REM 毎日自動的に時間を合わせる
        mnuAutoSynchronize.Text = "毎日自動的に時間を合わせる"
        mnuAutoSynchronize.ToolTipText = "自動同期"
        mnuMenu.DropDownItems.AddRange(New ToolStripItem() {mnuAutoSynchronize})
        AddHandler mnuAutoSynchronize.Click, AddressOf AutoSynchronize

        REM 設定読み込み
        Dim clsSuki As New Settings
        ' Check marks come from the saved file, or from the Settings defaults when that file
        ' cannot be read.
        Dim clsSetting As Settings = clsSuki.SettingRead
        REM メニュー初期化
        mnuStartUpSynchronize.Checked = clsSetting.StartUpSynchronize
        mnuAutoSynchronize.Checked = clsSetting.AutoSynchronize
        ' The host receives the parent item with all four children already attached and wired to
        ' their handlers.
        Return mnuMenu
    End Function

    REM 起動時初期化
    Public Sub Initialize() Implements IPlugin_1.Initialize
        REM 設定読み込み
        Dim clsSuki As New Settings
        ' Reads the file again rather than relying on the menu state, so it works whether or not
        ' Init ran first.
        Dim clsSetting As Settings = clsSuki.SettingRead
        If clsSetting.StartUpSynchronize = True Then
            Call Synchronize()
        End If
    End Sub
    REM スキンInit
    Public Sub SkinInit(ByVal strSkinName As String) Implements IPlugin_1.SkinInit

    End Sub

    REM Form_Load より処理される
    Public Sub SkinLoad(ByVal strSkinName As String) Implements IPlugin_1.SkinLoad

    End Sub

    Public Sub ChangeLanguage(ByVal strLangName As String) Implements IPlugin_1.ChangeLanguage
        REM 定義ファイル存在確認
        Dim strIniFile As String = "Plugin/PluginNTP" & strLangName & ".xml"

        ' Example: language "en" looks for Plugin/PluginNTPen.xml. When it is absent the method
        ' returns before saving, so neither the menu texts nor the stored language change.
        If File.Exists(strIniFile) = False Then
            Exit Sub
        End If

        REM 言語設定ロード
        Dim clsSuki As New Settings
        Dim clsSetting As Settings = clsSuki.SettingRead
        ' Storing the language lets Synchronize later load the same file for its success message.
        clsSetting.Lang = strLangName
        clsSetting.SettingWrite()

        REM 文字設定ロード
        Dim clsLangSuki As New Language
        Dim clsLang As Language = clsLangSuki.SettingRead(strIniFile)

        REM メニュー
        mnuMenu.Text = clsLang.PluginName
        mnuMenu.ToolTipText = clsLang.PluginNameToolTip
        mnuChangeNtp.Text = clsLang.ChangeNTPServer
        mnuChangeNtp.ToolTipText = clsLang.ChangeNTPServerToolTip
        mnuSynchronizeNtp.Text = clsLang.TimeSynchronization
        mnuSynchronizeNtp.ToolTipText = clsLang.TimeSynchronizationToolTip
        mnuStartUpSynchronize.Text = clsLang.StartUpSynchronize
        mnuStartUpSynchronize.ToolTipText = clsLang.StartUpSynchronizeToolTip
        mnuAutoSynchronize.Text = clsLang.AutoSynchronize
        mnuAutoSynchronize.ToolTipText = clsLang.AutoSynchronizeToolTip
    End Sub

    REM プラグインサーバーに対するメッセージ処理
    Public Sub ResultMessage(ByVal strMessageid As String) Implements IPlugin_1.ResultMessage
    End Sub

    REM アンロード
    Public Sub Unload() Implements IPlugin_1.Unload

    End Sub

    REM NTPサーバー変更
    Private Sub ChangeNtp(ByVal sender As Object, ByVal e As EventArgs)
        ' A dialog the user has closed is disposed, so a new one is created; a dialog that is
        ' still open is just brought forward.
        If _mainForm Is Nothing OrElse _mainForm.IsDisposed = True Then
            _mainForm = New ChangeNTPServer
            ' Owner ties the dialog to the host's main window, which requires Host to be set
            ' beforehand.
            _mainForm.Owner = _host.MainForm
            _mainForm.Show()
        Else
            _mainForm.Activate()
        End If
    End Sub

    REM 今すぐにNTPサーバーに問い合わせメニュー
    Private Sub SynchronizeNtp(ByVal sender As Object, ByVal e As EventArgs)
        Call Synchronize()
    End Sub
    REM NTPサーバーに問い合わせ
    Private Sub Synchronize()
        REM 初期化
        Dim clsGetNTP As New SolmeTix.Net.getNTP
        Dim clsNtpSuki As New Settings
        Dim clsNtp As Settings = clsNtpSuki.SettingRead
        REM 言語設定ロード
        Dim clsLangSuki As New Language
        ' Message text comes from the language file named by the saved Lang value.
        Dim clsLang As Language = clsLangSuki.SettingRead("Plugin/PluginNTP" & clsNtp.Lang & ".xml")
        REM 時間合わせ
        Try
            ' Queries the configured server; any failure here or while setting the clock falls
            ' into the alert below.
            Dim datNtp As Date = clsGetNTP.DoSocketNTPTime(clsNtp.strNtpUrl)
            ' The date is set first and the time second, both from the same NTP result.
            Today = datNtp
            TimeOfDay = datNtp
            Me.Host.ShowMessage(Me, "Synchronize", clsLang.MessageSucceed, 3, "")

        Catch ex As Exception
                ' The alert text is fixed Japanese. It gives missing permission to change the
                ' clock, or the server being out of service, as likely causes.
                Me.Host.ShowAlert(Me, "日時を変更できませんでした。" & Chr(13) & Chr(10) & _
                "１、日時を変更する権限が無い場合があります。" & Chr(13) & Chr(10) & _
                "２、NTPサーバーがサービスを休止してる場合があります。")
        End Try
    End Sub
    REM 起動時に時間を合わせる
    Private Sub StartUpSynchronize(ByVal sender As Object, ByVal e As EventArgs)
        REM トグル
        mnuStartUpSynchronize.Checked = Not mnuStartUpSynchronize.Checked
        ' Re-reads the saved settings so only this flag changes, and the server and language are
        ' written back as they were.
        Dim clsSuki As New Settings
        Dim clsSetting As Settings = clsSuki.SettingRead
        clsSetting.StartUpSynchronize = mnuStartUpSynchronize.Checked
        clsSetting.SettingWrite()
    End Sub
    REM 毎日自動的に時間を合わせるメニュー
    Private Sub AutoSynchronize(ByVal sender As Object, ByVal e As EventArgs)
        REM トグル
        mnuAutoSynchronize.Checked = Not mnuAutoSynchronize.Checked
        ' Same read-modify-write as the start-up toggle, applied to the daily flag.
        Dim clsSuki As New Settings
        Dim clsSetting As Settings = clsSuki.SettingRead
        clsSetting.AutoSynchronize = mnuAutoSynchronize.Checked
        clsSetting.SettingWrite()
    End Sub
End Class
End Namespace
