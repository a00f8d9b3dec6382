' Hosts a skinned clock as a borderless layered window and acts as the host that plugins call back
' into. Load checks the required folders, creates the plugins and reads every .skin archive into
' the skin menu, then SkinSet builds the clock renderer from one skin. tmrMain checks the time
' each second and restarts timed animation slots, tmrImageDraw redraws, and tmrAnimation and
' tmrAnimationLoop step frame counters. Every redraw goes through ImageDrawMain, which scales the
' rendered bitmap and hands it to SetFormBitmap. Settings pass through the Settings class, and a
' global low-level mouse hook drives click-through and hide-on-hover.
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal

Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Collections.Generic

Public Class frmMain
    Implements Global.SolmeTix.Plugin.IPluginHost_1

    ''' <summary>
    ''' Plugin instances created in Load, one per entry returned by FindPlugins; most calls into
    ''' them below are wrapped in Try so one throwing plugin does not stop the others.
    ''' </summary>
    Private plugins() As Global.SolmeTix.Plugin.IPlugin_1
    ''' <summary>
    ''' Popup windows opened by ShowMessage; disposed ones are pruned the next time ShowMessage
    ''' runs.
    ''' </summary>
    Private aryPopup As New ArrayList

#Region "構造体"
    ''' <summary>
    ''' Held in a field so the delegate passed to SetWindowsHookEx stays referenced and is not
    ''' collected while the native hook can still call it.
    ''' </summary>
    Public MouseHookProcedure As HookProc

    ''' <summary>
    ''' Handle returned by SetWindowsHookEx; zero means no hook is installed, which FormClosing
    ''' checks before unhooking.
    ''' </summary>
    Public hHook As Integer 'Hook
    Private Const WS_EX_LAYERED As Integer = &H80000
    Private Const WS_BORDER As Integer = &H800000
    Private Const WS_THICKFRAME As Integer = &H40000
    Private Const AC_SRC_OVER As Byte = &H0
    Private Const AC_SRC_ALPHA As Byte = &H1
    Private Const ULW_COLORKEY As Integer = 1
    Private Const ULW_ALPHA As Integer = 2
    Private Const ULW_OPAQUE As Integer = 4

    'Hook
    Const WH_KEYBOARD_LL As Integer = 13
    Const WH_MOUSE_LL As Integer = 14

    'Hook
    Const WH_MOUSE As Integer = 7
#End Region

    Private clock As zalvozo.SolmeTix.Clock.clsCreateClockBitmap
    Private SkinXml() As SkinStructure
    Private AnimeXml As Hashtable
    Private DigitalXml As Hashtable
    Private TextXml As Hashtable
    Private RandomXml As Hashtable
    Private objBase As SkinBase
    Private hasLangXML As Hashtable

    Private strSelectLang As String = "" '現在の言語名
    Public SelectLangXML As Language


    Private bmpBase As Bitmap
    Private SkinImg As Hashtable
    Private SkinSnd As Hashtable

REM マウス移動用
    Private flgMove As Boolean
    ''' <summary>
    ''' Cursor offset inside the form recorded at MouseDown; MouseMove moves the window by the
    ''' pointer's distance from it.
    ''' </summary>
    Private intPointX, intPointY As Integer

REM システム全体の大きさ
    Private dblScale As Double
    ''' <summary>
    ''' Window edge in pixels per unit of dblScale, so the clock is intBaseSize * dblScale pixels
    ''' wide, for example 50 * 4 = 200.
    ''' </summary>
    Private intBaseSize As Integer = 50

REM アニメーション用時間
    Private datAnimation As DateTime

REM 起動時アニメーション用時間
    Private intStartUp As Integer = 0
    ''' <summary>
    ''' True while the start-up animation runs; ImageDrawMain clears it once intStartUp passes 100,
    ''' and Load clears it at once when the start-up gimmick is off.
    ''' </summary>
    Private flgStartUp As Boolean = True

REM アニメーションレイヤー
    Private intAnimationListNormal As New Hashtable
    ''' <summary>
    ''' Normal animation slots 0 to 10 are keyed by trigger type: intAnimationListNormal holds the
    ''' current frame, or -1 when idle, and this table holds the longest frame count of any layer
    ''' using that type. The two loop tables are keyed by layer index instead.
    ''' </summary>
    Private intAnimationListNormalMax As New Hashtable
    Private intAnimationListLoop As New Hashtable
    Private intAnimationListLoopMax As New Hashtable

    ''' <summary>
    ''' Second of the last handled tick, so the per-second triggers in tmrMain_Tick fire once even
    ''' when two ticks land in the same second.
    ''' </summary>
    Dim intOldSec As Integer
    ''' <summary>
    ''' Alpha multiplier written into Matrix33 of the color matrix in ImageDrawMain; 1 leaves pixels
    ''' unchanged and 0.5 halves every pixel's alpha.
    ''' </summary>
    Public sukesuke As Double

REM スムースの速度
    Private intSmoothSpeed As Integer
REM 滑らかモードの設定
    Private flgSmooth As Boolean

REM 見切れ防止
    Public flgMikire As Boolean

REM デスクトップピン止め
    Public flgDesktopPinning As Boolean

REM Skin変更用メニュー
    Public mnuSkins() As ToolStripMenuItem

    Private arySkins As ArrayList
    ''' <summary>
    ''' Parsed skins in the order found; the same index addresses skinFileName and mnuSkins, and
    ''' intSkinID points into all three.
    ''' </summary>
    Private xmlSkins As New ArrayList
    Public intSkinID As Integer
    ''' <summary>
    ''' Skin that was active before the last successful SkinSet; SkinSet compares it with the skin
    ''' being replaced to choose between falling back and exiting.
    ''' </summary>
    Public intoldSkinID As Integer
    ''' <summary>
    ''' Maps a skin menu item name such as "mnuSkins03" to its index, for SelectSkin.
    ''' </summary>
    Private lstSkins As New Hashtable
    Private ordSkins As Hashtable

    Private skinFileName As New ArrayList

    Public mnuLanguage() As ToolStripMenuItem '言語変更用メニュー

    Private mnuPluginListSub As Hashtable
    Private mnuPluginList As Hashtable

    Public strCreator As String
    Public strCreatorURL As String

    ''' <summary>
    ''' Set when start-up or a skin load fails; it makes savesetting and loadsetting return at once
    ''' so a failed run does not write or apply settings.
    ''' </summary>
    Private flgEmergency As Boolean

    ''' <summary>
    ''' Pointer position relative to the form, updated by the mouse hook only in click-through mode
    ''' and read by ImageDrawMain.
    ''' </summary>
    Private pntMouse As Point

    ''' <summary>
    ''' Candidate sound files for PlayCloseSound; PlaySound plays the first one that exists.
    ''' </summary>
    Public strWindowCloseFile() As String

    Public strSoundWindowClose As String

    REM --- ここの設定はXMLファイルで管理する
    Private flgDateDisplay As Boolean
    Private flgTimeDisplay As Boolean
    Private flgWeekDisplay As Boolean
    Private flgClickThrough As Boolean
    Private flgMousehide As Boolean
    Private flgDisplayOut As Boolean
    Private flgNoAnimation As Boolean
    Private flgNoAntialiasing As Boolean
    Private intSplashPosition As Integer

    REM コナミコマンド用変数
    Private intKonamiCommand() As Integer = {Keys.Up, Keys.Up, Keys.Down, Keys.Down, Keys.Left, Keys.Right, Keys.Left, Keys.Right, Keys.B, Keys.A}
    ''' <summary>
    ''' Last ten key codes pressed without Ctrl, oldest at index 0, compared with intKonamiCommand
    ''' in frmMain_KeyDown.
    ''' </summary>
    Private intKeyInput(9) As Integer
    ''' <summary>
    ''' Working-area size of the primary screen, captured once in the constructor and used by the
    ''' position clamps.
    ''' </summary>
    Private intDisplayHeight, intDisplayWidth As Integer

    REM 時間すらせずにすらずに
    Private flgStopSecondHand As Boolean
    Private flgDisableSecondHand As Boolean

    REM 現在のスキン上の分、秒数
    Private intNowMinute As Integer

    REM 時報用
    Private flgPlaySound As Boolean

    ''' <summary>
    ''' Automatic skin change mode: Load picks a random skin when it is not none, and tmrMain_Tick
    ''' also switches on the half hour or the hour for the timed modes.
    ''' </summary>
    Private RandomSkin As RANDOM_LIST

    ''' <summary>
    ''' ANSI MCI command entry point used by PlaySound and StopSound; its return codes are stored in
    ''' wk and not checked.
    ''' </summary>
    Private Declare Function mciSendString Lib _
"winmm.dll" Alias "mciSendStringA" (ByVal lpstrCommand As String, _
ByVal lpstrReturnString As String, _
ByVal uReturnLength As Integer, _
ByVal hwndCallback As Integer) As Integer

    Private strLastPlaySound As String
    ''' <summary>
    ''' Fixed MCI alias, so only one sound device is open at a time and StopSound closes it before
    ''' another is opened.
    ''' </summary>
    Private Const SoundAlias As String = "closesound"

    ''' <summary>
    ''' Sizes the skin and language menu arrays to the number of matching files before Load fills
    ''' them; a missing folder leaves its array unallocated. Load fills only entries for valid
    ''' skins, so trailing skin entries can stay Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        intDisplayHeight = Screen.PrimaryScreen.WorkingArea.Height
        intDisplayWidth = Screen.PrimaryScreen.WorkingArea.Width

        REM メニューはスキンと言語のファイル数分
        If System.IO.Directory.Exists("Skin") Then ReDim mnuSkins(System.IO.Directory.GetFiles("Skin", "*.skin").Length - 1)
        If System.IO.Directory.Exists("lang") Then ReDim mnuLanguage(System.IO.Directory.GetFiles("lang", "*.xml").Length - 1)

        ' The close sound list starts with the single file named in the stored settings.
        strWindowCloseFile = New String() {New Settings().SettingRead().SoundWindowClose}
    End Sub

    Public ReadOnly Property MainForm() As System.Windows.Forms.Form Implements Global.SolmeTix.Plugin.IPluginHost_1.MainForm
        Get
            MainForm = Me
        End Get
    End Property

    ''' <summary>
    ''' Stacks popups: intWindowNum counts live popups with a different message ID and becomes the
    ''' new popup's slot. A popup with the same ID is closed and replaced, and its -1 cancels the +1
    ''' below so it is not counted. For example, with three live popups, one carrying strMessageid,
    ''' the new popup gets slot 2. The loop runs over a clone because items are removed inside it.
    ''' </summary>
    Public Sub ShowMessage(ByVal plugin As Global.SolmeTix.Plugin.IPlugin_1, ByVal strTitle As String, ByVal strMessage As String, ByVal intSecond As Integer, ByVal strMessageid As String) Implements Global.SolmeTix.Plugin.IPluginHost_1.ShowMessage

        Dim intWindowNum As Integer = 0
        Dim aryPopupCopy As ArrayList
        aryPopupCopy = CType(aryPopup.Clone(), ArrayList)
        Dim newPopup As frmPopupWindow
        Dim oldPopup As frmPopupWindow
        For Each oldPopup In aryPopupCopy
            ' A popup that has closed is dropped and not counted.
            If oldPopup.IsDisposed Then
                aryPopup.Remove(oldPopup)
                Continue For
            End If
            If strMessageid = oldPopup.strMessageid Then
                oldPopup.Close()
                aryPopup.Remove(oldPopup)
                intWindowNum -= 1
            End If
            intWindowNum = intWindowNum + 1
        Next

        aryPopupCopy.Clear()

        newPopup = New frmPopupWindow
        newPopup.strMessageid = strMessageid
        newPopup.strTitle = strTitle
        newPopup.strMessage = strMessage
        newPopup.intSec = intSecond
        newPopup.intWindowNum = intWindowNum
        newPopup.strOrderPlugin = plugin.Name
        newPopup.Show()
        aryPopup.Add(newPopup)

    End Sub

    ''' <summary>
    ''' Routes a popup's result to every plugin whose Name matches; a throwing plugin is skipped so
    ''' the rest still run.
    ''' </summary>
    Public Sub ResultMessage(ByVal strPluginName As String, ByVal strMessageid As String) Implements Global.SolmeTix.Plugin.IPluginHost_1.ResultMessage
        Dim p As Global.SolmeTix.Plugin.IPlugin_1
        For Each p In plugins
            Try
                If p.Name = strPluginName Then
                    p.ResultMessage(strMessageid)
                End If
            Catch ex As Exception
                REM エラーが出ても無視してプログラムのエラーをなくす
            End Try
        Next
    End Sub

    Public Sub ShowAlert(ByVal plugin As Global.SolmeTix.Plugin.IPlugin_1, ByVal msg As String) Implements Global.SolmeTix.Plugin.IPluginHost_1.ShowAlert
        MsgBox(msg)
    End Sub

#Region "表示方法にかかわるもの"

    ''' <summary>
    ''' WS_EX_LAYERED is required for UpdateLayeredWindow in SetFormBitmap to draw the window; the
    ''' border and sizing-frame bits are cleared so no frame surrounds the per-pixel alpha image.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams

            'レイヤードウィンドウを使用可能にする
            cp.ExStyle = cp.ExStyle Or WS_EX_LAYERED

            'ウィンドウ枠を消す
            cp.Style = cp.Style And (Not WS_BORDER)
            cp.Style = cp.Style And (Not WS_THICKFRAME)

            Return cp
        End Get
    End Property

    <DllImport("gdi32.dll", EntryPoint:="DeleteObject")> _
    Private Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function

    <DllImport("gdi32.dll", ExactSpelling:=True, SetLastError:=True)> _
    Public Shared Function SelectObject(ByVal hDC As IntPtr, ByVal hObject As IntPtr) As IntPtr
    End Function

    <DllImport("user32.dll", ExactSpelling:=True, SetLastError:=True)> _
    Public Shared Function UpdateLayeredWindow(ByVal hwnd As IntPtr, ByVal hdcDst As IntPtr, _
        <[In]()> ByRef pptDst As Point, <[In]()> ByRef psize As Size, ByVal hdcSrc As IntPtr, _
        <[In]()> ByRef pptSrc As Point, ByRef crKey As Integer, <[In]()> ByRef pblend As BLENDFUNCTION, _
        ByVal dwFlags As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Four bytes in native field order; Pack 1 keeps them adjacent as UpdateLayeredWindow expects.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Public Structure BLENDFUNCTION
        Public BlendOp As Byte
        Public BlendFlags As Byte
        Public SourceConstantAlpha As Byte
        Public AlphaFormat As Byte
    End Structure

    ''' <summary>
    ''' Pushes a bitmap to the layered window with per-pixel alpha: it is converted to a GDI bitmap,
    ''' selected into a memory DC and passed to UpdateLayeredWindow at the form's current location.
    ''' The size argument is the bitmap's size, so the window takes the size of whatever
    ''' ImageDrawMain rendered.
    ''' </summary>
    Public Sub SetFormBitmap(ByVal SrcBmp As Bitmap)
        Dim blend As BLENDFUNCTION = New BLENDFUNCTION
        Dim gMem As Graphics
        Dim gScreen As Graphics = Graphics.FromHwnd(IntPtr.Zero)
        gMem = Graphics.FromImage(SrcBmp)
        Dim hBitmap, hOldBitmap, hMemDC As IntPtr
        Dim hScreenDC As IntPtr = gScreen.GetHdc()
        hMemDC = gMem.GetHdc()
        hBitmap = SrcBmp.GetHbitmap(Color.Black)
        hOldBitmap = SelectObject(hMemDC, hBitmap)

        blend.BlendOp = AC_SRC_OVER
        blend.BlendFlags = 0
        ' 255 adds no whole-window fade; overall transparency comes from sukesuke in ImageDrawMain
        ' instead.
        blend.SourceConstantAlpha = 255
        blend.AlphaFormat = AC_SRC_ALPHA

        Dim ret As Boolean
        Dim bmpSize As Size
        Dim pntSource As Point
        bmpSize = New Size(SrcBmp.Width, SrcBmp.Height)
        pntSource = New Point(0, 0)
        ret = UpdateLayeredWindow(Me.Handle, hScreenDC, Me.Location, bmpSize, hMemDC, pntSource, 0, blend, ULW_ALPHA)

        ' The original bitmap is selected back before DeleteObject because GDI cannot delete a
        ' bitmap still selected into a DC; the DCs are released before their Graphics objects are
        ' disposed.
        SelectObject(hMemDC, hOldBitmap)
        DeleteObject(hBitmap)
        gMem.ReleaseHdc(hMemDC)
        gScreen.ReleaseHdc(hScreenDC)
        gMem.Dispose()
        gScreen.Dispose()

        ' The failure is raised only after the cleanup above has run; ImageDrawMain catches and
        ' discards it.
        If ret = False Then
            Throw New ApplicationException(Marshal.GetLastWin32Error().ToString())
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Read from the hook's lParam; only pt, the pointer position in screen coordinates, is used.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Class MouseHookStruct
        Public pt As Point
        Public hwnd As Integer
        Public wHitTestCode As Integer
        Public dwExtraInfo As Integer
    End Class

    ''' <summary>
    ''' Runs for every mouse event in the system while installed. After start-up, or earlier if
    ''' click-through or mouse-hide is on, it tests whether the pointer lies inside the form's
    ''' rectangle, edges included: inside, mouse-hide hides the form and click-through redraws it;
    ''' outside, mouse-hide shows it again. The event is always passed on through CallNextHookEx so
    ''' other hooks and windows still receive it.
    ''' </summary>
    Public Function MouseHookProc(ByVal nCode As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer
        Dim MyMouseHookStruct As MouseHookStruct = _
        DirectCast(PtrToStructure(lParam, GetType(MouseHookStruct)), MouseHookStruct)

        If (nCode >= 0) Then
            If flgClickThrough Or flgMousehide Or flgStartUp = False Then
                If flgClickThrough Then
                    ' Only click-through mode tracks the pointer, which ImageDrawMain uses to
                    ' clear the pixel under it.
                    pntMouse.X = MyMouseHookStruct.pt.X - Me.Left
                    pntMouse.Y = MyMouseHookStruct.pt.Y - Me.Top
                End If
                If (MyMouseHookStruct.pt.X - Me.Left >= 0 And MyMouseHookStruct.pt.X - Me.Left <= Me.Width And MyMouseHookStruct.pt.Y - Me.Top >= 0 And MyMouseHookStruct.pt.Y - Me.Top <= Me.Height) Then
                    REM 表示されてる場所にマウスがある場合
                    If flgMousehide And Me.Visible Then Me.Visible = False
                    If flgClickThrough Then
                        Call ImageDrawMain()
                    End If
                Else
                    If flgMousehide And Me.Visible = False Then Me.Visible = True
                End If
            End If
        End If
        Return CallNextHookEx(hHook, nCode, wParam, lParam)

    End Function

    ''' <summary>
    ''' True installs a global low-level mouse hook (thread ID 0) with this module's handle; False
    ''' removes the current one and clears hHook. A failure only shows a message, so a failed
    ''' install leaves hHook at zero.
    ''' </summary>
    Private Sub setMouseHook(ByVal flg As Boolean)
        Dim ret As Boolean
        If flg = True Then
            MouseHookProcedure = New HookProc(AddressOf Me.MouseHookProc)
            'インストール
            hHook = SetWindowsHookEx(WH_MOUSE_LL, MouseHookProcedure, GetModuleHandle(System.Diagnostics.Process.GetCurrentProcess.MainModule.ModuleName), 0)
            If (hHook = 0) Then
                MsgBox("SetWindowsHookEx Failed")
                Return
            End If
        Else
            ret = UnhookWindowsHookEx(hHook)
            If ret = False Then
                MsgBox("UnhookWindowsHookEx Failed")
                Return
            End If
            hHook = 0
        End If

    End Sub

    Public Declare Auto Function SetWindowsHookEx Lib "USER32.DLL" Alias "SetWindowsHookEx" (ByVal idHook As Integer, _
    ByVal lpfn As HookProc, _
    ByVal hInstance As IntPtr, _
    ByVal threadId As Integer) As Integer
    '【関数】UnhookWindowsHookEx
    '【機能】フック手続きをフックチェーンから解除する
    '【戻値】TRUEの場合，解除成功

    Public Declare Auto Function UnhookWindowsHookEx Lib "USER32.DLL" Alias "UnhookWindowsHookEx" (ByVal idHook As Integer) As Boolean

    Public Declare Auto Function CallNextHookEx Lib "USER32.DLL" Alias "CallNextHookEx" ( _
      ByVal idHook As Integer, _
      ByVal nCode As Integer, _
      ByVal wParam As IntPtr, _
      ByVal lParam As IntPtr) As Integer

    Public Declare Auto Function GetModuleHandle Lib "kernel32.DLL" Alias "GetModuleHandle" (ByVal lpModuleName As String) As IntPtr

    Public Delegate Function HookProc(ByVal nCode As Integer, _
  ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer

    ''' <summary>
    ''' Starts from the stored settings so values this form does not track, such as NoAnimation or
    ''' SplashPosition, keep their stored values, then overwrites the ones the form owns and writes
    ''' them. The skin is saved by its menu text, the skin name, which Load matches by name.
    ''' Afterwards each plugin's Initialize runs again, with its errors ignored.
    ''' </summary>
    Private Sub savesetting()
        If flgEmergency = True Then Return

        Dim NewSettings As Settings = New Settings().SettingRead()
        NewSettings.SoundWindowClose = strSoundWindowClose

        NewSettings.DisplayLeft = Me.Left
        NewSettings.DisplayTop = Me.Top

        NewSettings.TopMost = Me.TopMost
        NewSettings.sukesuke = sukesuke

        NewSettings.Scaling = dblScale
        NewSettings.Mikire = flgMikire

        NewSettings.DateDisplay = flgDateDisplay
        NewSettings.TimeDisplay = flgTimeDisplay
        NewSettings.WeekDisplay = flgWeekDisplay

        NewSettings.SkinID = mnuSkins(intSkinID).Text

        NewSettings.language = strSelectLang

        NewSettings.ClickThrough = flgClickThrough
        NewSettings.MouseHide = flgMousehide

        NewSettings.ToolTipDisable = ToolTipOff
        NewSettings.Smooth = flgSmooth

        NewSettings.SmoothSpeed = intSmoothSpeed
        NewSettings.DesktopPinning = flgDesktopPinning

        NewSettings.PlaySound = flgPlaySound
        NewSettings.SettingWrite()

        Dim p As Global.SolmeTix.Plugin.IPlugin_1
        For Each p In plugins
            Try
                p.Initialize()
            Catch ex As Exception
                REM エラーが出ても無視してプログラムのエラーをなくす
            End Try
        Next


    End Sub

    ''' <summary>
    ''' Copies the stored settings into the form's fields and applies them: tooltips, animation
    ''' timers and a forced redraw.
    ''' </summary>
    Friend Sub loadsetting()
        If flgEmergency = True Then Return
        REM 設定の構造体を読み込む
        Dim NewSettings As Settings = New Settings().SettingRead()


        flgDateDisplay = NewSettings.DateDisplay
        flgTimeDisplay = NewSettings.TimeDisplay
        flgWeekDisplay = NewSettings.WeekDisplay

        REM  滑らかモードオフ
        flgSmooth = NewSettings.Smooth
        intSmoothSpeed = NewSettings.SmoothSpeed

        flgMikire = NewSettings.Mikire

        Me.TopMost = NewSettings.TopMost


        flgMousehide = NewSettings.MouseHide
        setSukesuke(NewSettings.sukesuke)

        'デスクトップピン止めオフ
        flgDesktopPinning = NewSettings.DesktopPinning

        REM  マウス非有効モード
        ToolTipOff = NewSettings.ToolTipDisable

        REM アニメーションオフモード
        flgNoAnimation = NewSettings.NoAnimation

        REM アンチエイリアスオフモード
        flgNoAntialiasing = NewSettings.NoAntialiasing

        REM スプラッシュ位置設定
        intSplashPosition = NewSettings.SplashPosition

        REM クリックスルーモード
        flgClickThrough = NewSettings.ClickThrough

        REM 止めている時秒針を焼き付き防止モードオフ設定
        flgStopSecondHand = NewSettings.StopSecondHand

        REM 秒針を完全に消す
        flgDisableSecondHand = NewSettings.DisableSecondHand

        REM  時報オフモード
        flgPlaySound = NewSettings.PlaySound

        REM スキン自動変更ランダムオプション
        RandomSkin = NewSettings.RandomSkin

        Call TooltipNothing()

        REM オプションを反映する

        Call tmrAnimationLoop.Stop()
        ' Both animation timers are stopped first so turning animations off halts them; they
        ' restart only when animations are allowed.
        Call tmrAnimation.Stop()

        If flgNoAnimation = False Then
            Call tmrAnimation.Start()
            Call tmrAnimationLoop.Start()
        End If

        ' -1 matches no minute, so the next ImageDrawMain draws even when the second hand is
        ' stopped and the minute has not changed.
        intNowMinute = -1

        Call ImageDrawMain() 'スムースモードの間隔に近くすること


    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Not at Disposed: Mono's Application.Exit destroys the window first, which posts the quit
        ' of the main loop, and a message box that the save shows (the NTP plugin's alert) would take
        ' it and leave the process running. The hook is not set if Load ended early.
        If hHook <> 0 Then Call setMouseHook(False)
        ' Settings are written after the hook is removed; savesetting returns at once after an
        ' emergency.
        Call savesetting()
        ' Mono's NotifyIcon is not in the components container, so it is disposed here.
        icoTaskTray.Dispose()
    End Sub


    ''' <summary>
    ''' With Ctrl held, letters toggle options and arrows change size or skin; Ctrl+A, P and Z do
    ''' nothing. N, D and W redraw at once, while a scale change shows on the next timer redraw.
    ''' Without Ctrl, keys feed the ten-key sequence check.
    ''' </summary>
    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.Control = True Then

            REM キー入力
            Select Case e.KeyCode

                Case Keys.N
                    REM 時間表示スイッチ
                    flgTimeDisplay = Not flgTimeDisplay
                    Call ImageDrawMain()
                Case Keys.D
                    REM 日付表示スイッチ
                    flgDateDisplay = Not flgDateDisplay
                    Call ImageDrawMain()
                Case Keys.W
                    REM 曜日表示スイッチ
                    flgWeekDisplay = Not flgWeekDisplay
                    Call ImageDrawMain()
                Case Keys.A
                    Return
                Case Keys.F
                    Call hiding()
                Case Keys.T
                    Me.TopMost = Not Me.TopMost
                Case Keys.M

                    flgMikire = Not flgMikire
                Case Keys.K


                    flgDesktopPinning = Not flgDesktopPinning
                Case Keys.P
                    Return
                Case Keys.Z
                    Return
                Case Keys.Q

                    flgMousehide = Not flgMousehide

                ' Down enlarges and Up shrinks: dblScale rises only while below 10 and falls only
                ' while above 1, in steps of 1.
                Case Keys.Down
                    If dblScale < 10 Then
                        dblScale += 1
                    End If
                Case Keys.Up
                    If dblScale > 1 Then
                        dblScale -= 1
                    End If
                Case Keys.Right
                    REM 次のスキンに切り替え
                    If lstSkins.Count - 1 > intSkinID Then
                        Call SkinSet(intSkinID + 1)
                    End If

                Case Keys.Left
                    REM 前のスキンに切り替え
                    If intSkinID > 0 Then
                        Call SkinSet(intSkinID - 1)
                    End If
            End Select
        Else
            REM コマンド入力
            Dim i As Integer
            ' Shifts the buffer one place left and appends the new key, so it always holds the
            ' last ten keys; after Up Up Down Down Left Right Left Right B A it equals
            ' intKonamiCommand exactly.
            For i = 0 To intKeyInput.Length - 2
                intKeyInput(i) = intKeyInput(i + 1)
            Next
            intKeyInput(9) = CType(e.KeyCode, Integer)

            Dim isCommand As Boolean
            isCommand = True

            For i = 0 To intKonamiCommand.Length - 1
                If intKonamiCommand(i) <> intKeyInput(i) Then
                    isCommand = False
                End If
            Next

            ' omake1 is moved to the top-left of the working area on every such key press, and
            ' shown only when the whole sequence matches.
            omake1.Left = Screen.GetWorkingArea(Me).Left
            omake1.Top = Screen.GetWorkingArea(Me).Top
            If isCommand = True Then omake1.Show()


        End If
    End Sub

    ''' <summary>
    ''' Stores the grab point only on the first press of a drag, so a second button pressed mid-drag
    ''' does not reset it.
    ''' </summary>
    Private Sub frmMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If flgMove = False Then
            intPointX = e.X
            intPointY = e.Y
        End If
        flgMove = True
    End Sub

    ''' <summary>
    ''' Each move shifts the form by the pointer's offset from the grab point, keeping that point
    ''' under the cursor; desktop pinning blocks moving.
    ''' </summary>
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If flgDesktopPinning = True Then Exit Sub
        If flgMove = True Then
            Me.Top = Me.Top + e.Y - intPointY
            Me.Left = Me.Left + e.X - intPointX
        End If
    End Sub

    ''' <summary>
    ''' When flgMikire is on, the dropped form is kept inside the working area except for a 30-pixel
    ''' overhang to the right and bottom. For example, height 1040, intBaseSize 50 and dblScale 4
    ''' give a largest Top of 1040 - 200 + 30 = 870. Top or Left below zero becomes zero.
    ''' </summary>
    Public Sub frmMain_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If flgMove = True And flgMikire = True Then
            If Me.Top > intDisplayHeight - intBaseSize * dblScale + 30 Then
                Me.Top = CType(intDisplayHeight - intBaseSize * dblScale + 30, Integer)
            End If
            If Me.Left > intDisplayWidth - intBaseSize * dblScale + 30 Then
                Me.Left = CType(intDisplayWidth - intBaseSize * dblScale + 30, Integer)
            End If

            If Me.Top < 0 Then
                Me.Top = 0
            End If
            If Me.Left < 0 Then
                Me.Left = 0
            End If

        End If
        flgMove = False
        intPointY = 0
        intPointX = 0
    End Sub


    ''' <summary>
    ''' Start-up sequence with splash progress: check required folders and files and exit if any is
    ''' missing, create and initialise plugins, read every skin archive, select a skin, place the
    ''' window, start timers, add plugin menus, set the language, install the mouse hook and finally
    ''' apply settings through loadsetting. The form stays hidden until the hook is set.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Me.Visible = False

        Dim tmpSettings As Settings

        REM スプラッシュ画面を表示
        Dim loopcount As Integer = 0

        frmSplashBase.setStatus("すっきんやねん！　へようこそ", 5)

        Dim strError As String = ""

        REM ・Skinディレクトリの確認
        If System.IO.Directory.Exists("Skin") = False Then
            strError += "Skinディレクトリが見つかりませんでした" & vbCrLf
            flgEmergency = True
        End If

        REM ・imgディレクトリの確認
        If System.IO.Directory.Exists("img") = False Then
            strError += "imgディレクトリが見つかりませんでした" & vbCrLf
            flgEmergency = True
        End If

        REM ・Pluginディレクトリの確認
        If System.IO.Directory.Exists("Plugin") = False Then
            strError += "Pluginディレクトリが見つかりませんでした" & vbCrLf
            flgEmergency = True
        End If

        REM ・img/popup.pngの確認
        If System.IO.File.Exists("img/popup.png") = False Then
            strError += "img/popup.pngファイルが見つかりませんでした" & vbCrLf
            flgEmergency = True
        End If
        ' Exit is requested but the handler must still return itself; flgEmergency also keeps
        ' savesetting from writing when the form closes.
        If flgEmergency = True Then
            MsgBox(strError, MsgBoxStyle.Information)

            System.Windows.Forms.Application.Exit()
            Exit Sub
        End If


        frmSplashBase.setStatus("プラグインのロード中...", 10)


        REM プラグインのロード
        Dim pluginInfos As zalvozo.SolmeTix.PluginInfo() = SolmeTix.PluginInfo.FindPlugins()

        ' With no plugins found, ReDim with -1 gives an empty array, so the later For Each loops
        ' do nothing.
        ReDim plugins(pluginInfos.Length - 1)
        Dim i As Integer

        For i = 0 To plugins.Length - 1
            REM プラグインの初期化
            plugins(i) = pluginInfos(i).CreateInstance(Me)
        Next

        frmSplashBase.setStatus("プラグインの初期化中...", 15)

        Dim p As Global.SolmeTix.Plugin.IPlugin_1
        For Each p In plugins
            Try
                p.Initialize()

                loopcount += 1
                ' Progress rises from 20 toward 30 in proportion to plugins initialised; the
                ' second of four gives 20 + 2 / 4 * 10 = 25.
                frmSplashBase.setStatus(p.Name + "の初期化中...", CType(20 + loopcount / plugins.Length * 10, Integer))
            Catch ex As Exception
                REM エラーが出ても無視してプログラムのエラーをなくす
            End Try
        Next

        tmpSettings = New Settings
        tmpSettings = tmpSettings.SettingRead()

        Dim intSkinIDPos As Integer = 0

        REM ファイル一覧を取得

        frmSplashBase.setStatus("スキンファイルの取得中...", 30)

        Dim files() As String
        files = System.IO.Directory.GetFiles("Skin", "*.skin")
        loopcount = 0

        ' Each archive is unpacked into a folder named after the file, inspected and deleted
        ' again; only archives holding both Skin.xml and Skin.dat become menu entries.
        For Each f As String In files

            Dim objGzip As New GzipCompression
            Dim tmpFileName As String = System.IO.Path.GetFileNameWithoutExtension(f)

            For Each p In plugins
                REM プラグインのスキンの初期化
                Try
                    p.SkinInit(tmpFileName)
                Catch ex As Exception
                    REM エラーが出ても無視してプログラムのエラーをなくす
                End Try
            Next

            objGzip.Decompress(f, "Skin/" & tmpFileName)

            If System.IO.File.Exists("Skin/" & tmpFileName & "/Skin.xml") = True And System.IO.File.Exists("Skin/" & tmpFileName & "/Skin.dat") = True Then
                Dim tmpSkin As Skin = New Skin
                tmpSkin = tmpSkin.SettingRead("Skin/" & tmpFileName & "/Skin.xml")

                xmlSkins.Add(tmpSkin)
                ' loopcount counts only valid skins, so mnuSkins, xmlSkins, skinFileName and
                ' lstSkins share one compact index even when archives are skipped.
                mnuSkins(loopcount) = New ToolStripMenuItem
                mnuSkins(loopcount).Name = "mnuSkins" & loopcount.ToString("00")
                mnuSkins(loopcount).Text = tmpSkin.Base.SkinName

                ' The saved skin is matched by name; with no match the first valid skin is used,
                ' and if two skins share a name the later one wins.
                If tmpSettings.SkinID = mnuSkins(loopcount).Text Then
                    intSkinIDPos = loopcount
                End If
                lstSkins.Add("mnuSkins" & loopcount.ToString("00"), loopcount)

                mnuSkinChange.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuSkins(loopcount)})

                AddHandler mnuSkins(loopcount).Click, AddressOf SelectSkin
                skinFileName.Add(tmpFileName)


                loopcount += 1
                frmSplashBase.setStatus(tmpSkin.Base.SkinName & "を確認...", CType(30 + loopcount / files.Length * 30, Integer))
            End If
            ' The unpacked folder is removed for every archive, valid or not; SkinSet unpacks the
            ' chosen one again.
            If tmpFileName <> "" Then System.IO.Directory.Delete("Skin/" & tmpFileName, True)

        Next

        ' No usable skin was found, so the program exits before SkinSet could index an empty list.
        If xmlSkins.Count = 0 Then
            MsgBox("有効なスキンが見つかりませんでした")
            flgEmergency = True
            System.Windows.Forms.Application.Exit()
            Exit Sub
        End If

        frmSplashBase.setStatus("スキンをセット...", 65)
        If tmpSettings.RandomSkin = RANDOM_LIST.none Then
            Call SkinSet(intSkinIDPos)
        Else
            ' TickCount And Integer.MaxValue clears the sign bit for the seed; Next(0, n) returns
            ' 0 to n - 1, any valid skin index.
            Dim tmpRandomObject As New Random(System.Environment.TickCount And Integer.MaxValue)
            Call SkinSet(tmpRandomObject.Next(0, skinFileName.Count))
        End If

        ' SkinSet may have set flgEmergency and requested exit, in which case the rest of start-up
        ' is skipped.
        If flgEmergency = True Then Return
        Me.Top = tmpSettings.DisplayTop
        Me.Left = tmpSettings.DisplayLeft

        ' Initial window size from the stored scale; each later draw resizes the layered window to
        ' the rendered bitmap.
        Me.Height = CType(tmpSettings.Scaling * intBaseSize, Integer)
        Me.Width = CType(tmpSettings.Scaling * intBaseSize, Integer)

        Me.TopMost = tmpSettings.TopMost

        frmSplashBase.setStatus("時計の大きさをセット...", 70)
        REM デフォルト拡大率セット
        dblScale = tmpSettings.Scaling

        frmSplashBase.setStatus("タイマーを開始...", 75)
        REM タイマー設定
        tmrMain.Interval = 1000
        tmrMain.Start()

        ' Without the start-up gimmick, drawing starts on a one-second timer; otherwise a 50 ms
        ' timer drives ImageDrawMain through the start-up frames, and ImageDrawMain sets the
        ' normal interval when they end.
        If tmpSettings.NoStartUpGimmick = True Then
            tmrImageDraw.Interval = 1000
            tmrImageDraw.Start()
            flgStartUp = False
        Else
            tmrImageDraw.Interval = 50
            tmrImageDraw.Start()

        End If
        REM  滑らかモード
        flgSmooth = tmpSettings.Smooth
        intSmoothSpeed = tmpSettings.SmoothSpeed
        flgDateDisplay = tmpSettings.DateDisplay
        flgTimeDisplay = tmpSettings.TimeDisplay
        flgWeekDisplay = tmpSettings.WeekDisplay

        frmSplashBase.setStatus("透明度を設定...", 80)
        Call setSukesuke(tmpSettings.sukesuke)

        Me.ContextMenuStrip = mnuPopup
        ' Mono registers shortcut keys only when they are assigned after the menu is laid out.
        mnuPopup.PerformLayout()
        For Each item As ToolStripItem In mnuPopup.Items
            Dim menuItem As ToolStripMenuItem = TryCast(item, ToolStripMenuItem)
            If menuItem IsNot Nothing Then
                Dim shortcut As Keys = menuItem.ShortcutKeys
                menuItem.ShortcutKeys = Keys.None
                menuItem.ShortcutKeys = shortcut
            End If
        Next

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None

        Me.BackColor = Color.Lime

        REM アニメーションタイマー
        tmrAnimation.Interval = 25


        strSoundWindowClose = tmpSettings.SoundWindowClose

        frmSplashBase.setStatus("プラグインの起動中...", 85)
        Dim mnu As ToolStripMenuItem
        ' A plugin may return a menu item from Init, which is added under the plugins menu;
        ' Nothing means it adds no menu.
        For Each p In plugins
            Try
                mnu = p.Init

                If IsNothing(mnu) Then
                    Continue For
                Else
                    mnuPlugins.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnu})
                End If
            Catch ex As Exception
                REM エラーが出ても無視してプログラムのエラーをなくす
            End Try
        Next

        REM  マウス非有効モード
        ToolTipOff = tmpSettings.ToolTipDisable

        ' The language list is built next; with no stored language, a region other than Japan
        ' selects "English" and Japan keeps the default. SetMenuLang ignores any name not found in
        ' hasLangXML.
        frmSplashBase.setStatus("言語情報の読み込み中...", 90)

        REM 言語
        Call CreateLangList()

        REM 起動設定の言語を取得
        If tmpSettings.language Is Nothing = True Then
            REM XMLで保存されてない場合
            If System.Globalization.RegionInfo.CurrentRegion.Name <> "JP" Then
                tmpSettings.language = "English"
            Else
                tmpSettings.language = ""
            End If
        End If

        frmSplashBase.setStatus("言語を設定中...", 95)

        Call SetMenuLang(tmpSettings.language)

        frmSplashBase.setStatus("すっきんやねん起動完了", 100)

        REM マウスフックの設定
        flgMikire = tmpSettings.Mikire
        flgMousehide = tmpSettings.MouseHide
        ' The hook is installed after the flags it reads are set; loadsetting then reloads every
        ' flag and redraws.
        Call setMouseHook(True)
        Me.Visible = True

        Call loadsetting()


        ImageDrawMain()

    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        frmAboutBase.Show()
    End Sub

    ''' <summary>
    ''' Saves the current state, then fills the options form with texts and tooltips from the
    ''' selected language file and shows it inside a frmDisplayOptionBase host of 450 by 300 pixels.
    ''' </summary>
    Private Sub mnuDispOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDispOption.Click
        Dim frm As frmDisplayOptionMain
        frm = New frmDisplayOptionMain
        Dim frm2 As New frmDisplayOptionBase

        Call savesetting()

        Dim NewLang As New Language
        NewLang = NewLang.SettingRead(CStr(hasLangXML(strSelectLang)))

        frm.chkDateDisplay.Text = NewLang.DisplayDate
        frm.chkWeekDisplay.Text = NewLang.DisplayWeek
        frm.chkTimeDisplay.Text = NewLang.DisplayTime

        frm.tip.SetToolTip(frm.chkDateDisplay, NewLang.DisplayDateToolTip)
        frm.tip.SetToolTip(frm.chkWeekDisplay, NewLang.DisplayWeekToolTip)
        frm.tip.SetToolTip(frm.chkTimeDisplay, NewLang.DisplayTimeToolTip)


        frm.lblSkinListTitle.Text = NewLang.SkinListTitle

        frm.chkSmooth.Text = NewLang.SmoothCheck
        frm.tip.SetToolTip(frm.chkSmooth, NewLang.SecondHandSmoothlyToolTip)
        frm.tip.SetToolTip(frm.trcSmooth, NewLang.SmoothWindowBarTT)
        frm.LblSmooth.Text = NewLang.SmoothWindowText

        frm.chkDisplayOut.Text = NewLang.Hidden
        frm.chkMikire.Text = NewLang.DispOutGuard
        frm.chkKotei.Text = NewLang.fixedPosition
        frm.chkOverTop.Text = NewLang.OverTop
        frm.chkMousehide.Text = NewLang.MouseHide

        frm.lblToumeiTitle.Text = NewLang.TransparencyLevel

        frm.tip.SetToolTip(frm.chkDisplayOut, NewLang.HiddenToolTip)
        frm.tip.SetToolTip(frm.chkMikire, NewLang.DispOutGuardToolTip)
        frm.tip.SetToolTip(frm.chkKotei, NewLang.fixedPositionToolTip)
        frm.tip.SetToolTip(frm.chkOverTop, NewLang.OverTopToolTip)
        frm.tip.SetToolTip(frm.chkMousehide, NewLang.MouseHideToolTip)
        frm.tip.SetToolTip(frm.trcTransparency, NewLang.TransparencyWindowTrackBarTooltip)

        frm.chkTooltipOff.Text = NewLang.TooltipOff
        frm.tip.SetToolTip(frm.chkTooltipOff, NewLang.TooltipOffTooltip)

        frm.chkSplashOff.Text = NewLang.SplashScreenOff
        frm.tip.SetToolTip(frm.chkSplashOff, NewLang.SplashScreenOffTooltip)

        frm.lblSplashImage.Text = NewLang.SplashImageTitle


        frm.tabSkin.Text = NewLang.TabSkin
        frm.tabSmooth.Text = NewLang.TabSmooth
        frm.tabDisplay.Text = NewLang.TabDisplay
        frm.tabEtc.Text = NewLang.TabOther
        frm.tabSplash.Text = NewLang.TabSplash

        frm.btnOK.Text = NewLang.BtnOptionOk
        frm.btnCancel.Text = NewLang.BtnOptionCancel
        frm.btnOnSetting.Text = NewLang.BtnOptionApply

        frm.Text = NewLang.OptionTitle

        frm.chkNoAnimation.Text = NewLang.NoAnimation
        frm.tip.SetToolTip(frm.chkNoAnimation, NewLang.NoAnimationTooltip)

        frm.chkNoAntialiasing.Text = NewLang.NoAntialiasing
        frm.tip.SetToolTip(frm.chkNoAntialiasing, NewLang.NoAntialiasingTooltip)

        frm.chkNoStartUpGimmick.Text = NewLang.NoStartUpGimmick
        frm.tip.SetToolTip(frm.chkNoStartUpGimmick, NewLang.NoStartUpGimmickTooltip)

        frm.lblSplashPosition.Text = NewLang.SplashPosition

        frm.cboSplashPosition.Items.Add(NewLang.SplashPositionCenterMiddle)
        frm.cboSplashPosition.Items.Add(NewLang.SplashPositionLeftTop)
        frm.cboSplashPosition.Items.Add(NewLang.SplashPositionRightTop)
        frm.cboSplashPosition.Items.Add(NewLang.SplashPositionLeftBottom)
        frm.cboSplashPosition.Items.Add(NewLang.SplashPositionRightBottom)


        frm.btnStartUpInstall.Text = NewLang.StartUpInstall
        frm.tip.SetToolTip(frm.btnStartUpInstall, NewLang.StartUpInstallTooltip)
        frm.btnStartUpUninstall.Text = NewLang.StartUpUninstall
        frm.tip.SetToolTip(frm.btnStartUpUninstall, NewLang.StartUpUninstallTooltip)

        frm.strShortcutDescription = NewLang.ShortcutDescription
        frm.strShortcutInstallMessage = NewLang.ShortcutInstallMessage
        frm.strShortcutUninstallMessage = NewLang.ShortcutUninstallMessage

        ' The random checkbox is placed 25 pixels right of the localized label, whose width
        ' depends on the language.
        frm.chkSplashRandom.Left = frm.lblSplashImage.Left + frm.lblSplashImage.Width + 25
        frm.chkSplashRandom.Text = NewLang.SplashRandom
        frm.tip.SetToolTip(frm.chkSplashRandom, NewLang.SplashRandomTooltip)

        frm.chkClickThrough.Text = NewLang.ClickThrough
        frm.tip.SetToolTip(frm.chkClickThrough, NewLang.ClickThroughToolTip)

        frm.lblWindowSizeTitle.Text = NewLang.SizeChange
        frm.tip.SetToolTip(frm.lblWindowSizeTitle, NewLang.SizeChangeToolTip)

        frm.chkStopSecondHand.Text = NewLang.StopSecondHand
        frm.tip.SetToolTip(frm.chkStopSecondHand, NewLang.StopSecondHandToolTip)

        frm.chkDisableSecondHand.Text = NewLang.DisableSecondHand
        frm.tip.SetToolTip(frm.chkDisableSecondHand, NewLang.DisableSecondHand)

        frm.chkPlaySound.Text = NewLang.PlaySound
        frm.tip.SetToolTip(frm.chkPlaySound, NewLang.PlaySoundTooltip)

        REM スキン自動変更ランダムオプション
        frm.chkPlaySound.Checked = flgPlaySound

        frm.cboSkinRandomList.Items.Clear()

        frm.cboSkinRandomList.Items.Add(NewLang.RandomSkinListOff)
        frm.cboSkinRandomList.Items.Add(NewLang.RandomSkinListStartUp)
        frm.cboSkinRandomList.Items.Add(NewLang.RandomSkinList30Minutes)
        frm.cboSkinRandomList.Items.Add(NewLang.RandomSkinList1Hour)

        frm2.intMeWidth = 450
        frm2.intMeHeight = 300
        frm2.intMinWidth = 450
        frm2.intMinHeight = 300
        frm2.frmSub = frm
        frm2.colBackColor = SystemColors.Control

        frm2.Show()
    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        Call savesetting()
    End Sub

    Private Sub mnuEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEnd.Click
        System.Windows.Forms.Application.Exit()
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Help.ShowHelp(Me, "help.chm")
    End Sub

    Private Sub mnuFindSkin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFindSkin.Click
        System.Diagnostics.Process.Start("http://storage.example/soft/suki_skin.html")
    End Sub


    ''' <summary>
    ''' Draws one frame and advances the start-up animation. During start-up each call draws at
    ''' intStartUp percent and adds 5, so 0, 5, ..., 100 takes 21 calls, about a second on the 50 ms
    ''' timer; every other caller of this method advances it too. The call after 100 sets the normal
    ''' timer interval, ends start-up mode in the renderer and draws a full frame.
    ''' </summary>
    Public Sub ImageDrawMain()
        Dim tmpDateTime As DateTime
        tmpDateTime = Date.Now

        If flgStartUp = False Then
            ImageDrawMain(tmpDateTime)
        ElseIf intStartUp = 100 Then
            ImageDrawMain(tmpDateTime, intStartUp)
            intStartUp += 5
        ElseIf intStartUp > 100 Then
            If flgSmooth = True Then
                tmrImageDraw.Interval = intSmoothSpeed
            Else
                tmrImageDraw.Interval = 1000
            End If
            tmrImageDraw.Start()
            clock.setStartUp(False)
            ImageDrawMain(tmpDateTime)
            flgStartUp = False
        Else
            ImageDrawMain(tmpDateTime, intStartUp)
            intStartUp += 5
        End If

    End Sub

    Private Sub ImageDrawMain(ByVal dat As DateTime)
        ImageDrawMain(dat, 100)
    End Sub

    ''' <summary>
    ''' Renders the clock for the given time and percent and shows it. With the second hand stopped
    ''' and the minute unchanged, the frame is skipped only when animations are off; otherwise it is
    ''' still drawn so animations keep moving.
    ''' </summary>
    Private Sub ImageDrawMain(ByVal dat As DateTime, ByVal dblPercent As Double)
        If clock.getImage Is Nothing Then Exit Sub

        If flgStopSecondHand = True And intNowMinute = dat.Minute Then
            REM 時計がストップしてる時すらせずにすらずに
            If flgNoAnimation = True Then
                Exit Sub
            End If
        Else
            ' intNowMinute is updated only on full frames, so a start-up frame does not mark the
            ' minute as drawn.
            If dblPercent = 100 Then intNowMinute = dat.Minute
        End If

        REM 時計の大きさ
        clock.setBaseSize(intBaseSize)

        REM アニメーション
        clock.setAnimation(intAnimationListNormal, intAnimationListLoop)

        REM デジタルの表示状態
        clock.setDigitalStatus(Not flgDateDisplay, Not flgTimeDisplay, Not flgWeekDisplay)

        REM 滑らかモード
        clock.setEtcSettings(flgSmooth, flgPlaySound)

        ' In stopped-second-hand mode the time is passed with seconds 0; flgDisableSecondHand then
        ' decides whether the second hand is drawn at all.
        If flgStopSecondHand = True Then
            clock.setTime(dat.Year, dat.Month, dat.DayOfWeek, dat.Day, dat.Hour, dat.Minute, 0, dat.Millisecond)
            clock.setDisableSecondHand(flgDisableSecondHand)
        Else
            clock.setTime(dat)
            clock.setDisableSecondHand(False)
        End If

        REM 滑らかモード用パーセント
        clock.setRad(dblPercent)

        Dim bmpClock As Bitmap = clock.Flip()

        REM 時計作成
        Dim bmpAll As Bitmap
        Dim dblRatio As Double

        ' Ratio from skin pixels to screen pixels. For example, intBaseSize 100, dblScale 2 and a
        ' 400-pixel-wide skin give 0.5, so the output is half the source size.
        dblRatio = intBaseSize * dblScale / bmpBase.Width
        ' The target bitmap is the rendered clock scaled by dblRatio, rounded to whole pixels by
        ' CType.
        bmpAll = New Bitmap(CType(bmpClock.Width * dblRatio, Integer), CType(bmpClock.Height * dblRatio, Integer))
        Dim g As Graphics = Graphics.FromImage(bmpAll)
        If flgNoAntialiasing <> True Then
            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
        End If

        REM >透過処理開始

        Dim ia As ImageAttributes = New ImageAttributes()
        REM >ColorMatrixオブジェクトの作成
        Dim myColorMatrix As ColorMatrix = New ColorMatrix()

        REM >ColorMatrixを単位行列(描画が変化しない行列)にする
        myColorMatrix.Matrix00 = 1.0F
        myColorMatrix.Matrix11 = 1.0F
        myColorMatrix.Matrix22 = 1.0F
        ' Matrix33 scales alpha alone while RGB passes through, so sukesuke fades the whole clock
        ' evenly.
        myColorMatrix.Matrix33 = CType(sukesuke, Single)
        myColorMatrix.Matrix44 = 1.0F
        REM >ImageAttributesオブジェクトに設定
        ia.SetColorMatrix(myColorMatrix)
        REM >ImageAttributesを使用して描画タイプ透過処理

        REM <透過処理終了

        g.DrawImage(bmpClock, New Rectangle(0, 0, CType(bmpClock.Width * dblRatio, Integer), CType(bmpClock.Height * dblRatio, Integer)), 0, 0, bmpClock.Width, bmpClock.Height, GraphicsUnit.Pixel, ia)
        ia.Dispose()

        REM マウスがあればちょっとだけ透過
        If flgDesktopPinning = True And flgClickThrough = True Then
            ' In pinned click-through mode the pixel under the pointer gets alpha 0; a layered
            ' window takes no mouse input on fully transparent pixels, so the click reaches the
            ' window below. The bounds are strict, so X or Y of 0 is excluded.
            If pntMouse.X > 0 And pntMouse.X < bmpAll.Width And pntMouse.Y > 0 And pntMouse.Y < bmpAll.Height Then

                bmpAll.SetPixel(pntMouse.X + 0, pntMouse.Y + 0, System.Drawing.Color.FromArgb(0, bmpAll.GetPixel(pntMouse.X, pntMouse.Y)))
            End If
        End If

        Try
            SetFormBitmap(bmpAll)
        Catch ex As Exception

        End Try

        ' The bitmap returned by clock.Flip is disposed here together with the scaled copy.
        bmpClock.Dispose()
        bmpAll.Dispose()
        g.Dispose()

    End Sub

    ''' <summary>
    ''' Plays the first listed file that exists. Any previous sound is stopped first, whether or not
    ''' a file was found. The file is opened under the fixed alias and played; MCI errors are not
    ''' checked and exceptions are swallowed, so a missing or unreadable file gives silence.
    ''' </summary>
    Private Sub PlaySound(ByVal strFile() As String, ByVal PlayMode As AudioPlayMode)
        Dim flgFound = False
        Dim playFile As String = ""
        For Each s As String In strFile
            If System.IO.File.Exists(s) And flgFound = False Then
                playFile = s
                flgFound = True
            End If
        Next

        Call StopSound()

        Try
            If flgFound = True Then
                ' The path is quoted so a file name with spaces stays one MCI argument.
                Dim mciCmd As String = "Open """ & playFile & """ Alias " & SoundAlias & " "
                Dim strReturn As String = ""
                Dim wk As Integer = mciSendString(mciCmd, strReturn, 0, 0)

                mciCmd = "Play " & SoundAlias & " "
                strReturn = ""
                wk = mciSendString(mciCmd, strReturn, 0, 0)
                strLastPlaySound = SoundAlias
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub PlaySound(ByVal strFile() As String)
        Call PlaySound(strFile, AudioPlayMode.Background)
    End Sub

    ''' <summary>
    ''' Stops and closes the device under the last alias, then clears it so a second call does
    ''' nothing until another sound is played.
    ''' </summary>
    Public Sub StopSound()
        Dim mciCmd As String
        Dim strReturn As String
        Dim wk As Integer

        If strLastPlaySound = "" Then Exit Sub

        mciCmd = "Stop " & strLastPlaySound & " "
        strReturn = ""
        wk = mciSendString(mciCmd, strReturn, 0, 0)
        mciCmd = "Close " & strLastPlaySound & " "
        strReturn = ""
        wk = mciSendString(mciCmd, strReturn, 0, 0)

        strLastPlaySound = ""

    End Sub

    Public Sub PlayCloseSound()
        Call PlaySound(strWindowCloseFile)
    End Sub

    ''' <summary>
    ''' Loads skin number SkinID, an index into xmlSkins and skinFileName, into a fresh renderer.
    ''' tmrMain is paused meanwhile so the per-second logic does not see half-built tables. Named
    ''' animation, digital, text and random entries go into Hashtables; Skin.dat and Sound.dat are
    ''' read from the unpacked archive, which is deleted again.
    ''' </summary>
    Private Sub SkinSet(ByVal SkinID As Integer)
        Dim prevSkinID As Integer
        prevSkinID = intSkinID
        intSkinID = SkinID
        tmrMain.Stop()

        Try


            Dim i As Integer = 0
            clock = New zalvozo.SolmeTix.Clock.clsCreateClockBitmap

            AnimeXml = New Hashtable
            DigitalXml = New Hashtable
            TextXml = New Hashtable
            RandomXml = New Hashtable

            Dim tmpSkin As Skin = CType(xmlSkins.Item(intSkinID), Skin)
            SkinXml = tmpSkin.Skins
            ' Hashtable.Add throws on a repeated name, which sends the whole load to the Catch
            ' below.
            For i = tmpSkin.Animation.Length - 1 To 0 Step -1
                AnimeXml.Add(tmpSkin.Animation(i).AnimationName, tmpSkin.Animation(i))
            Next
            For i = tmpSkin.Digital.Length - 1 To 0 Step -1
                DigitalXml.Add(tmpSkin.Digital(i).DigitalName, tmpSkin.Digital(i))
            Next
            ' Text entries may be absent from a skin; animation, digital and random entries are
            ' read without a check.
            If IsNothing(tmpSkin.Text) = False Then
                For i = tmpSkin.Text.Length - 1 To 0 Step -1
                    TextXml.Add(tmpSkin.Text(i).TextName, tmpSkin.Text(i))
                Next
            End If
            For i = tmpSkin.Random.Length - 1 To 0 Step -1
                RandomXml.Add(tmpSkin.Random(i).RandomName, tmpSkin.Random(i))
            Next

            objBase = tmpSkin.Base

            REM フォルダを展開する
            Dim obj As New GzipCompression


            obj.Decompress("Skin/" & skinFileName(intSkinID) & ".skin", "Skin/" & skinFileName(intSkinID))

            Dim objHash As New AllObject
            ' The archive key is the skin's SkinPass wrapped in underscores.
            objHash.Pass = "_" & objBase.SkinPass & "_"

            SkinImg = objHash.HashtableLoad("Skin/" & skinFileName(intSkinID) & "/Skin.dat")
            SkinSnd = objHash.HashtableLoad("Skin/" & skinFileName(intSkinID) & "/Sound.dat")

            System.IO.Directory.Delete("Skin/" & skinFileName(intSkinID), True)

            Try
                ' bmpBase takes the skin's declared image size; ImageDrawMain divides by its width
                ' to get the scale ratio.
                bmpBase = New Bitmap(objBase.SkinImageSizeWidth, objBase.SkinImageSizeHeight)

            Catch ex As Exception
                Exit Sub
            End Try


            ' Loop tables are rebuilt for the new skin, and normal slots 0 to 10 below reset to
            ' idle (-1) with no frames.
            intAnimationListLoop.Clear()
            intAnimationListLoop = New Hashtable
            intAnimationListLoopMax.Clear()
            intAnimationListLoopMax = New Hashtable


            intAnimationListNormalMax(0) = 0 '   平日・休日切り替え
            intAnimationListNormalMax(1) = 0 '   AM・PM切り替え
            intAnimationListNormalMax(2) = 0 '   30秒毎更新
            intAnimationListNormalMax(3) = 0 '   1分毎更新
            intAnimationListNormalMax(4) = 0 '   5分毎更新
            intAnimationListNormalMax(5) = 0 '   10分毎更新
            intAnimationListNormalMax(6) = 0 '   15分毎更新
            intAnimationListNormalMax(7) = 0 '   30分毎更新
            intAnimationListNormalMax(8) = 0 '   1時間毎更新
            intAnimationListNormalMax(9) = 0 '   起動時毎更新
            intAnimationListNormalMax(10) = 0 '  プラグインから更新
            intAnimationListNormal(0) = -1 '   平日・休日切り替え
            intAnimationListNormal(1) = -1 '   AM・PM切り替え
            intAnimationListNormal(2) = -1 '   30秒毎更新
            intAnimationListNormal(3) = -1 '   1分毎更新
            intAnimationListNormal(4) = -1 '   5分毎更新
            intAnimationListNormal(5) = -1 '   10分毎更新
            intAnimationListNormal(6) = -1 '   15分毎更新
            intAnimationListNormal(7) = -1 '   30分毎更新
            intAnimationListNormal(8) = -1 '   1時間毎更新
            intAnimationListNormal(9) = -1 '   起動時毎更新
            intAnimationListNormal(10) = -1 '  プラグインから更新


            ' Each animated layer registers itself. Loop layers get their own counter from 0,
            ' limited by their frame count. Other layers share the slot of their LayerAnimeType,
            ' whose limit becomes the longest frame list among them; layers of type 3 with 4 and 6
            ' frames give slot 3 a limit of 6.
            For i = 0 To SkinXml.Length - 1
                If SkinXml(i).LayerAnimeID <> "" AndAlso SkinXml(i).LayerAnimeType <> ANIMATION_LEVEL.none Then
                    Dim objAnimation As SkinAnimation

                    If SkinXml(i).LayerAnimeType = ANIMATION_LEVEL.loop Then
                        objAnimation = CType(AnimeXml(SkinXml(i).LayerAnimeID), SkinAnimation)
                        intAnimationListLoop.Add(i, 0)

                        intAnimationListLoopMax.Add(i, objAnimation.AnimationImageID.Length)
                    Else
                        objAnimation = CType(AnimeXml(SkinXml(i).LayerAnimeID), SkinAnimation)
                        If intAnimationListNormalMax(SkinXml(i).LayerAnimeType) < objAnimation.AnimationImageID.Length Then
                            intAnimationListNormalMax(SkinXml(i).LayerAnimeType) = objAnimation.AnimationImageID.Length
                        End If
                    End If

                End If

            Next


            clock.setXml(SkinXml, AnimeXml, DigitalXml, TextXml, RandomXml, objBase)

            clock.setImage(SkinImg)
            clock.setSound(SkinSnd)
            clock.setStartUp(False)

            strCreator = objBase.SkinCreator
            strCreatorURL = objBase.HomePageURL

            Dim p As Global.SolmeTix.Plugin.IPlugin_1
            For Each p In plugins
                REM プラグインのスキンの初期化
                Try
                    p.SkinLoad(objBase.SkinName)
                Catch ex As Exception
                    REM エラーが出ても無視してプログラムのエラーをなくす
                End Try
            Next


            Call Refresh()

        Catch ex As Exception
            ' When intoldSkinID equals the skin being replaced, as on the first load where both
            ' start at 0, the program ends; otherwise SkinSet is called again with the previous
            ' skin.
            If intoldSkinID = prevSkinID Then
                MsgBox("Skin.datファイルが破損している可能性があります" & vbCrLf & "プログラムを終了します")
                flgEmergency = True
                System.Windows.Forms.Application.Exit()
                Exit Sub
            Else
                MsgBox("Skin.datファイルが正しくありません" & vbCrLf & "旧設定で読み直します")
                Call SkinSet(prevSkinID)
                Exit Sub
            End If
        End Try


        ' Reached only on success; the timer restarts and intNowMinute -1 forces the next draw.
        intoldSkinID = prevSkinID
        tmrMain.Start()

        intNowMinute = -1

    End Sub

    ''' <summary>
    ''' Skin menu item names are lstSkins keys, so the clicked item's Name gives its skin index;
    ''' sender is late-bound here.
    ''' </summary>
    Private Sub SelectSkin(ByVal sender As Object, ByVal e As System.EventArgs)
        Call SkinSet(CType(lstSkins.Item(sender.name), Integer))
    End Sub

    ''' <summary>
    ''' strLangName is a hasLangXML key such as "mnuLang00"; unknown keys are ignored. The language
    ''' file is read, menu texts and tooltips replaced, the tray text stored, and each plugin told
    ''' the file's base name.
    ''' </summary>
    Public Sub SetMenuLang(ByVal strLangName As String)
        If hasLangXML.ContainsKey(strLangName) = False Then Return

        Dim objLanguage As New Language
        Dim NewLang As Language = objLanguage.SettingRead(CStr(hasLangXML(strLangName)))

        strSelectLang = strLangName

        mnuSkinChange.Text = NewLang.SkinChange
        mnuSave.Text = NewLang.SaveSetting
        mnuEnd.Text = NewLang.AppEnd
        mnuLang.Text = NewLang.Langchange
        mnuHelp.Text = NewLang.Helpshow
        mnuFindSkin.Text = NewLang.FindSkin
        mnuPlugins.Text = NewLang.Plugin
        mnuDispOption.Text = NewLang.menuDisp
        mnuRestart.Text = NewLang.Restart


        mnuSkinChange.ToolTipText = NewLang.SkinChangeToolTip
        mnuSave.ToolTipText = NewLang.SaveSettingToolTip
        mnuEnd.ToolTipText = NewLang.AppEndToolTip
        mnuLang.ToolTipText = NewLang.LangchangeToolTip
        mnuHelp.ToolTipText = NewLang.HelpshowToolTip
        mnuPlugins.ToolTipText = NewLang.PluginToolTip
        mnuDispOption.ToolTipText = NewLang.menuDispToolTip
        mnuRestart.ToolTipText = NewLang.RestartToolTip

        Call TooltipNothing()

        ' Stored because tmrMain_Tick rebuilds the tray text from it every second.
        strTaskTrayText = NewLang.Tasktrayicon
        icoTaskTray.Text = strTaskTrayText

        ' The plugins get the language file name without its extension. For example,
        ' "lang/English.xml" gives strExtension "xml" and strFileName "English.xml", so
        ' Substring(0, 11 - 3 - 1) gives "English".
        Dim aryDot() As String = hasLangXML(strLangName).Split(".")
        Dim aryPath() As String = hasLangXML(strLangName).Split(System.IO.Path.DirectorySeparatorChar)
        Dim strExtension As String = aryDot(aryDot.Length - 1)
        Dim strFileName As String = aryPath(aryPath.Length - 1)

        Dim p As Global.SolmeTix.Plugin.IPlugin_1
        For Each p In plugins
            REM プラグインのスキンの初期化
            Try
                p.ChangeLanguage(strFileName.Substring(0, strFileName.Length - strExtension.Length - 1))
            Catch ex As Exception
                REM エラーが出ても無視してプログラムのエラーをなくす
            End Try
        Next

        ' The parsed language is published last, after the plugins were notified.
        SelectLangXML = NewLang
    End Sub


    Private strTaskTrayText As String
    Public ToolTipOff As Boolean
    ''' <summary>
    ''' Turns tooltips on the form and context menu on or off from ToolTipOff; when turning them off
    ''' it also blanks the texts of the items under mnuAbout.
    ''' </summary>
    Private Sub TooltipNothing()
        If ToolTipOff = False Then
            Me.ToolTip1.Active = True
            Me.mnuPopup.ShowItemToolTips = True
            Me.mnuPopup.Refresh()
        Else
            Me.ToolTip1.Active = False
            Me.mnuPopup.ShowItemToolTips = False

            Call TooltipClear(mnuAbout)
        End If
    End Sub

    Private Sub TooltipClear(ByVal mnu As ToolStripMenuItem)
        Dim p As Object
        For Each p In mnu.DropDownItems
            ' Compares the exact type name, so separators and subclasses of ToolStripMenuItem are
            ' left alone.
            If p.GetType().ToString() = "System.Windows.Forms.ToolStripMenuItem" Then
                p.ToolTipText = ""
            End If
        Next
    End Sub

    Private Sub CreateLangList()
        Dim tmpNumber As Integer = 0
        hasLangXML = New Hashtable

        If System.IO.Directory.Exists("lang") = False Then
            mnuLang.Enabled = False
            Exit Sub
        End If

        For Each l As String In System.IO.Directory.GetFiles("lang", "*.xml")
            Dim tmpXml As Language = New Language
            tmpXml = tmpXml.SettingRead(l)

            hasLangXML.Add("mnuLang" & tmpNumber.ToString("00"), l)
            mnuLanguage(tmpNumber) = New ToolStripMenuItem
            mnuLanguage(tmpNumber).Name = "mnuLang" & tmpNumber.ToString("00")
            mnuLanguage(tmpNumber).Text = tmpXml.LangName
            mnuLang.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {mnuLanguage(tmpNumber)})

            AddHandler mnuLanguage(tmpNumber).Click, AddressOf SelectLanguage

            tmpNumber = tmpNumber + 1

        Next

        If tmpNumber = 0 Then
            mnuLang.Enabled = False
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The clicked item's Name is its hasLangXML key.
    ''' </summary>
    Private Sub SelectLanguage(ByVal sender As Object, ByVal e As System.EventArgs)
        REM 選択された言語を設定する
        Call SetMenuLang(CType(sender.name, String))
    End Sub

    ''' <summary>
    ''' Runs about once a second. It updates the tray text and, after start-up, restarts the timed
    ''' animation slots when the second changes, switches skins randomly if configured, and hands
    ''' the time to every plugin on every tick. At 10:30:00 slots 2 to 7 restart, since 30 is a
    ''' multiple of 5, 10, 15 and 30, but not slot 8, which needs minute 0.
    ''' </summary>
    Public Sub tmrMain_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrMain.Tick
        Dim tmpTime As Date
        tmpTime = Date.Now

        ' NotifyIcon.Text throws ArgumentException above 63 characters, so strTaskTrayText plus the
        ' date string must stay within that.
        icoTaskTray.Text = strTaskTrayText & vbCrLf & tmpTime.ToString

        REM if起動アニメーションが表示してる時do not

        If flgStartUp = False Then
            REM 時分秒だけ取得
            Dim nowDate As Date
            nowDate = Date.Now
            Dim iYear, iMonth, iDayOfWeek, iDay, iHour, iMinute, iSecond As Integer

            iYear = nowDate.Year
            iMonth = nowDate.Month
            iDayOfWeek = CType(nowDate.DayOfWeek, Integer)
            iDay = nowDate.Day
            iHour = nowDate.Hour
            iMinute = nowDate.Minute
            iSecond = nowDate.Second

            If intOldSec <> iSecond Then
                REM 秒数が違った場合何かする
                If iSecond = 0 Or iSecond = 30 Then
                    ' Slot 2, the 30-second one, restarts at :00 and :30 of every minute.
                    intAnimationListNormal(2) = 0
                End If

                If iSecond = 0 Then
                    intAnimationListNormal(3) = 0
                End If

                If iSecond = 0 And iMinute Mod 5 = 0 Then
                    intAnimationListNormal(4) = 0
                End If

                If iSecond = 0 And iMinute Mod 10 = 0 Then
                    intAnimationListNormal(5) = 0
                End If

                If iSecond = 0 And iMinute Mod 15 = 0 Then
                    intAnimationListNormal(6) = 0
                End If

                If iSecond = 0 And iMinute Mod 30 = 0 Then
                    intAnimationListNormal(7) = 0
                End If

                If iSecond = 0 And iMinute = 0 Then
                    intAnimationListNormal(8) = 0
                End If

                ' A layer change reported by the renderer restarts slot 10, and slot 9 too unless
                ' the renderer is still in its start-up aftermath.
                If clock.getLayerChange = True Then
                    If clock.getStartUpAftermath = False Then
                        intAnimationListNormal(9) = 0
                    End If
                    intAnimationListNormal(10) = 0
                End If

                Select Case RandomSkin
                    Case RANDOM_LIST.none
                    Case RANDOM_LIST.start_up
                    Case RANDOM_LIST.once_every_30_minutes
                        ' A timed skin change needs a tick whose second is 0, and the random pick
                        ' may repeat the current skin.
                        If iSecond = 0 And (iMinute = 0 Or iMinute = 30) Then
                            Dim tmpRandomObject As New Random(System.Environment.TickCount And Integer.MaxValue)
                            Call SkinSet(tmpRandomObject.Next(0, skinFileName.Count))
                        End If

                    Case RANDOM_LIST.once_every_1_hour
                        If iSecond = 0 And iMinute = 0 Then
                            Dim tmpRandomObject As New Random(System.Environment.TickCount And Integer.MaxValue)
                            Call SkinSet(tmpRandomObject.Next(0, skinFileName.Count))
                        End If
                End Select


                intOldSec = iSecond
            End If

            Dim p As Global.SolmeTix.Plugin.IPlugin_1
            For Each p In plugins
                Try
                    p.Clock(iYear, iMonth, iDayOfWeek, iDay, iHour, iMinute, iSecond)
                Catch ex As Exception
                    REM エラーが出ても無視してプログラムのエラーをなくす
                End Try
            Next

        End If


    End Sub

    ''' <summary>
    ''' Toggles between hidden and shown, recording the state in flgDisplayOut. When showing without
    ''' mouse-hide, TopMost is set true then false to raise the form above other windows without
    ''' keeping it top-most.
    ''' </summary>
    Public Sub hiding()
        If flgDisplayOut = False Then
            flgDisplayOut = True
            Me.Visible = False
        Else
            flgDisplayOut = False
            Me.Visible = True
            If flgMousehide = False Then
                Me.TopMost = True
                Me.TopMost = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' A left click toggles visibility. With flgMikire off, the form is pulled back into the
    ''' working area using the limits of frmMain_MouseUp and redrawn.
    ''' </summary>
    Private Sub icoTaskTray_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles icoTaskTray.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Call hiding()
            If flgMikire = False Then
                If Me.Top < Screen.GetWorkingArea(Me).Top Then
                    Me.Top = Screen.GetWorkingArea(Me).Top
                End If
                If Me.Left < Screen.GetWorkingArea(Me).Left Then
                    Me.Left = Screen.GetWorkingArea(Me).Left
                End If

                ' Same 30-pixel overhang rule as in frmMain_MouseUp.
                If Me.Left > intDisplayWidth - intBaseSize * dblScale + 30 Then
                    Me.Left = CType(intDisplayWidth - intBaseSize * dblScale + 30, Integer)
                End If

                If Me.Top > intDisplayHeight - intBaseSize * dblScale + 30 Then
                    Me.Top = CType(intDisplayHeight - intBaseSize * dblScale + 30, Integer)
                End If

                ImageDrawMain()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Advances each active normal slot, 0 to 10, by one frame per tick and redraws only if any
    ''' advanced. A slot counts one past its limit and then goes idle: with limit 6 and start 0 it
    ''' reads 1 to 7 over seven ticks and -1 on the eighth.
    ''' </summary>
    Private Sub tmrAnimation_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAnimation.Tick
        Dim flgNext As Boolean = False
        Dim i As Integer = 0
        Do
            If intAnimationListNormal(i) <> -1 Then
                If intAnimationListNormalMax(i) >= intAnimationListNormal(i) Then
                    intAnimationListNormal(i) += 1
                    flgNext = True
                Else
                    intAnimationListNormal(i) = -1
                End If
            End If
            i += 1
        Loop While (i <= 10)
        REM 変更があっとき描画
        If flgNext = True Then Call ImageDrawMain()

    End Sub

    ''' <summary>
    ''' Draws the current loop frames, then advances each loop layer's counter and wraps it at its
    ''' frame count, so 3 frames cycle 0, 1, 2, 0. Changes go to a clone because assigning into a
    ''' Hashtable while enumerating its keys throws.
    ''' </summary>
    Private Sub tmrAnimationLoop_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAnimationLoop.Tick
        If intAnimationListLoop.Count = 0 Then Exit Sub

        Try

            If intAnimationListLoop.Count <> 0 Then
                Call ImageDrawMain()
            End If
            Dim tmpAnimationList As Hashtable
            tmpAnimationList = CType(intAnimationListLoop.Clone, Hashtable)
            Dim i As Integer
            For Each i In intAnimationListLoop.Keys
                tmpAnimationList(i) += 1
                If tmpAnimationList(i) >= intAnimationListLoopMax(i) Then
                    tmpAnimationList(i) = 0
                End If
            Next

            intAnimationListLoop.Clear()
            intAnimationListLoop = CType(tmpAnimationList.Clone, Hashtable)
            tmpAnimationList.Clear()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tmrImageDraw_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrImageDraw.Tick
        ImageDrawMain()
    End Sub

    ''' <summary>
    ''' Stores the alpha multiplier and redraws at once.
    ''' </summary>
    Public Sub setSukesuke(ByVal dblSukesuke As Double)
        sukesuke = dblSukesuke
        Call ImageDrawMain()
    End Sub

    Friend Function getSmoothFlag() As Boolean
        Return flgSmooth
    End Function

    Friend Function getSmoothInt() As Integer
        Return intSmoothSpeed
    End Function

    Friend Function getxmlSkins() As ArrayList
        Return xmlSkins
    End Function

    Friend Function getskinFileName() As ArrayList
        Return skinFileName
    End Function

    ''' <summary>
    ''' Converts a pixel size to dblScale: 200 with intBaseSize 50 gives 4, and getWindowSize does
    ''' the reverse.
    ''' </summary>
    Friend Sub setWindowSize(ByVal intWinSize As Integer)
        dblScale = CType(intWinSize / intBaseSize, Double)
        Call ImageDrawMain()
    End Sub

    Friend Function getWindowSize() As Integer
        Return CType(intBaseSize * dblScale, Integer)
    End Function

    Friend Function getClickThrough() As Boolean
        Return flgClickThrough
    End Function

    ''' <summary>
    ''' Ignored during start-up, when the start-up animation controls tmrImageDraw; ImageDrawMain
    ''' applies flgSmooth and intSmoothSpeed itself when start-up ends.
    ''' </summary>
    Friend Sub setSmoothFlag(ByVal pSmooth As Boolean)
        If flgStartUp = False Then
            If pSmooth = True Then
                flgSmooth = True
                tmrImageDraw.Interval = intSmoothSpeed
            Else
                tmrImageDraw.Interval = 1000
                flgSmooth = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes effect only after start-up and while smooth mode is on; otherwise the new speed is not
    ''' stored.
    ''' </summary>
    Friend Sub setSmoothInt(ByVal pSmooth As Integer)
        If flgStartUp = False Then
            If flgSmooth = True Then
                tmrImageDraw.Interval = pSmooth
                intSmoothSpeed = pSmooth
            End If
        End If
    End Sub

    ''' <summary>
    ''' Application.Restart shuts the application down and starts a new instance.
    ''' </summary>
    Private Sub mnuRestart_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRestart.Click
        Application.Restart()
    End Sub
End Class
