' Declares the contract between a Windows Forms host and its plugins. The host exposes its main
' form and calls for showing messages and alerts. Each plugin exposes descriptive text, a settable
' reference to its host, lifecycle, skin and language hooks, and a menu item.
Imports System.Windows.Forms

Public Interface IPluginHost_1
    ReadOnly Property MainForm() As Form
    ''' <summary>
    ''' The strMessageid argument has the same form as the id passed to both ResultMessage members.
    ''' </summary>
    Sub ShowMessage(ByVal plugin As IPlugin_1, ByVal strTitle As String, ByVal strMessage As String, ByVal intSecond As Integer, ByVal strMessageid As String)
    Sub ShowAlert(ByVal plugin As IPlugin_1, ByVal msg As String)
    Sub ResultMessage(ByVal strPluginName As String, ByVal strMessageid As String)
End Interface

Public Interface IPlugin_1
    ReadOnly Property Name() As String
    ReadOnly Property Version() As String
    ReadOnly Property Description() As String
    Property Host() As IPluginHost_1
    Sub Initialize()
    Sub SkinInit(ByVal strSkinName As String)
    Sub SkinLoad(ByVal strSkinName As String)
    Sub ChangeLanguage(ByVal strLangName As String)
    Sub ResultMessage(ByVal strMessageid As String)
    ''' <summary>
    ''' Returns a Windows Forms menu item rather than a status value.
    ''' </summary>
    Function Init() As ToolStripMenuItem
    Sub Unload()
    ''' <summary>
    ''' Receives the date and time split into separate integer fields, including a week field.
    ''' </summary>
    Sub Clock(ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intWeek As Integer, ByVal intDay As Integer, ByVal intHour As Integer, ByVal intMinute As Integer, ByVal intSecond As Integer)

End Interface
