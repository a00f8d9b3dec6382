Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Xunit

''' <summary>
''' The main window's jobs, driven through its menus, keys, mouse and tray icon. Windows that
''' reach the main window as frmMain use the program's own instance of it.
''' </summary>
Partial Public Class ProgramTests
    ''' <summary>
    ''' Raises a control's event the way Windows Forms does, through its protected On... method.
    ''' </summary>
    Private Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        ' GetMethod finds the protected On... method by name, and Invoke passes e as its only
        ' argument, so the control's handlers run as they would for a real event. A misspelt name
        ' makes GetMethod return Nothing and Invoke throw.
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    Private Shared Function OpenForm(Of T As Form)() As T
        ' SingleOrDefault gives Nothing when no form of type T is open and throws when two are
        ' open.
        Return Application.OpenForms.OfType(Of T)().SingleOrDefault()
    End Function

    Private Shared Function ProgramMain() As zalvozo.frmMain
        ' This is the My.Forms default instance, the same object that other windows reach as
        ' frmMain; a New frmMain would leave them working on a different window.
        Dim main As zalvozo.frmMain = zalvozo.My.MyProject.Forms.frmMain
        main.Show()
        Return main
    End Function

    <Fact>
    Public Sub DragStopsAtTheKeepOnScreenLimitAndNotAtAllWhenPinned()
        Using LayOut(New RunFolder())
            Dim main As New KeyedMain
            main.Show()
            Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
            ' The window may overhang the working area by 30 pixels on the right and at the
            ' bottom, so a drag to the far corner stops there.
            Dim limit As New Point(area.Width - main.Width + 30, area.Height - main.Height + 30)

            ' Ctrl+M turns on the keep-on-screen limit that the first drag is checked against.
            ' Ctrl+K then pins the window, so the second drag leaves it at that limit.
            main.Press(Keys.Control Or Keys.M)
            main.Drag(area.Width, area.Height)
            Assert.Equal(limit, main.Location)
            main.Press(Keys.Control Or Keys.K)
            main.Drag(-100, -100)
            Assert.Equal(limit, main.Location)
            main.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The pixels of the picture that ImageDrawMain last set up, drawn at a fixed time.
    ''' </summary>
    Private Shared Function Drawn(ByVal main As zalvozo.frmMain) As Integer()
        ' Reads the private clock field by reflection; if the field is renamed, GetField returns
        ' Nothing.
        Dim clock As zalvozo.SolmeTix.Clock.clsCreateClockBitmap = GetType(zalvozo.frmMain).GetField("clock", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main)
        ' A fixed time makes the pictures comparable, so only the display switches differ between
        ' calls.
        clock.setTime(New DateTime(2026, 1, 7, 10, 10, 30))
        clock.setRad(100)
        Dim bmp As Bitmap = clock.Flip()
        ' The pixels are flattened row by row, with x = i Mod width and y = i \ width; in a
        ' 101-wide picture, i = 205 is (3, 2).
        Return Enumerable.Range(0, bmp.Width * bmp.Height).Select(Function(i) bmp.GetPixel(i Mod bmp.Width, i \ bmp.Width).ToArgb()).ToArray()
    End Function

    ''' <summary>
    ''' The window's width once the timer's redraw has resized it.
    ''' </summary>
    Private Shared Function RedrawnWidth(ByVal main As zalvozo.frmMain) As Integer
        ' Width changes only once the pending redraw has run, so the loop pumps messages ten times
        ' with 20 ms pauses, about 200 ms, before reading it.
        main.ImageDrawMain()
        For i As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
        Return main.Width
    End Function

    <Fact>
    Public Sub KeysHideTimeAndWeekdayAndResizeTheClock()
        Using LayOut(New RunFolder())
            Dim main As New KeyedMain
            main.Show()
            Dim all() As Integer = Drawn(main)
            ' Ctrl+N and Ctrl+W each toggle one part of the picture, so pressing both again below
            ' must give back the first picture exactly.
            main.Press(Keys.Control Or Keys.N)
            Dim noTime() As Integer = Drawn(main)
            main.Press(Keys.Control Or Keys.W)
            Dim noWeek() As Integer = Drawn(main)
            Assert.NotEqual(all, noTime)
            Assert.NotEqual(noTime, noWeek)
            main.Press(Keys.Control Or Keys.N)
            main.Press(Keys.Control Or Keys.W)
            Assert.Equal(all, Drawn(main))

            Dim size As Integer = main.Width
            ' Ctrl+Down widens the window by 50 pixels, and Ctrl+Up takes it back by the same
            ' step.
            main.Press(Keys.Control Or Keys.Down)
            Assert.Equal(size + 50, RedrawnWidth(main))
            main.Press(Keys.Control Or Keys.Up)
            Assert.Equal(size, RedrawnWidth(main))
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub OptionsOkSavesAndAppliesCancelLeavesTheFile()
        Using LayOut(New RunFolder())
            Dim main As zalvozo.frmMain = ProgramMain()
            main.mnuDispOption.PerformClick()
            Dim dialog As zalvozo.frmDisplayOptionMain = OpenForm(Of zalvozo.frmDisplayOptionMain)()
            ' A drag past the screen's edge brings the frame back inside, and the dialog with it.
            Dim frame As zalvozo.frmDisplayOptionBase = OpenForm(Of zalvozo.frmDisplayOptionBase)()
            ' The dialog's offset from its frame, which must be the same after the drag.
            Dim offset As New Size(dialog.Left - frame.Left, dialog.Top - frame.Top)
            Raise(frame, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 200, 10, 0))
            ' The move goes 3000 pixels past the screen's edge to the right and down; the frame is
            ' pulled back inside and the dialog keeps its offset.
            Raise(frame, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 3200, 3010, 0))
            Raise(frame, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 3200, 3010, 0))
            Assert.Equal(frame.Location + offset, dialog.Location)
            dialog.chkMikire.Checked = True
            dialog.btnOK.PerformClick()
            ' OK both writes Mikire to the settings file and applies it to the running main
            ' window.
            Assert.True(New zalvozo.Settings().SettingRead().Mikire)
            Assert.True(main.flgMikire)

            main.mnuDispOption.PerformClick()
            ' A snapshot of the file taken after OK: Cancel must leave it unchanged and close the
            ' dialog.
            Dim saved As String = File.ReadAllText("Setting.xml")
            dialog = OpenForm(Of zalvozo.frmDisplayOptionMain)()
            dialog.chkMikire.Checked = False
            dialog.btnCancel.PerformClick()
            Assert.Equal(saved, File.ReadAllText("Setting.xml"))
            Assert.Null(OpenForm(Of zalvozo.frmDisplayOptionMain)())
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub StartUpInstallWritesTheLinkAndUninstallRemovesIt()
        Using LayOut(New RunFolder())
            Dim main As zalvozo.frmMain = ProgramMain()
            main.mnuDispOption.PerformClick()
            Dim dialog As zalvozo.frmDisplayOptionMain = OpenForm(Of zalvozo.frmDisplayOptionMain)()
            dialog.TabControl1.SelectedTab = dialog.tabEtc
            Dim link As String = Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\zalvozo.lnk"
            ' Each button ends with a message box.
            Dim closer As Timer = StartModalCloser()
            dialog.btnStartUpInstall.PerformClick()
            Assert.True(File.Exists(link))
            dialog.btnStartUpUninstall.PerformClick()
            Assert.False(File.Exists(link))
            closer.Stop()
            dialog.btnCancel.PerformClick()
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheCurrentSkinsName()
        Using LayOut(New RunFolder())
            Dim main As zalvozo.frmMain = ProgramMain()
            ' Picks any skin whose menu text differs from the current one's, so the name shown in
            ' About proves that the switch took place.
            Dim other As ToolStripMenuItem = main.mnuSkins.First(Function(m) m.Text <> main.mnuSkins(main.intSkinID).Text)
            other.PerformClick()
            main.mnuAbout.PerformClick()
            Assert.Equal(other.Text, OpenForm(Of zalvozo.frmAboutMain)().lblSkinName.Text)
            ' Closing the text, as Esc does, closes the base window at its next redraw.
            OpenForm(Of zalvozo.frmAboutMain)().Close()
            ' A mouse move over the base window triggers its redraw, which is when it closes.
            Raise(OpenForm(Of zalvozo.frmAboutBase)(), "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
            Assert.Null(OpenForm(Of zalvozo.frmAboutBase)())
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ThirtySecondAnimationsRestartAtTheHalfMinute()
        Using LayOut(New RunFolder())
            Dim s As New zalvozo.Settings
            ' Written before the window is created, so the window reads the setting when it
            ' starts.
            s.NoStartUpGimmick = True
            s.SettingWrite()
            Dim main As New KeyedMain
            main.Show()
            Dim slots As Hashtable = GetType(zalvozo.frmMain).GetField("intAnimationListNormal", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main)
            Dim watch As Stopwatch = Stopwatch.StartNew()
            ' No message loop runs here, so no animation step moves a slot between a tick and the check.
            Do
                ' Ticks are called directly for at most 31 seconds, long enough to cross one
                ' half-minute. Slot 2 reaching 0 marks the restart, and slot 1 must still be -1.
                main.tmrMain_Tick(Nothing, Nothing)
                Threading.Thread.Sleep(50)
            Loop Until slots(2) = 0 Or watch.ElapsedMilliseconds > 31000
            Assert.Equal(0, slots(2))
            Assert.Equal(-1, slots(1))
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub KonamiCommandShowsOmakeOnlyInItsOrder()
        Using LayOut(New RunFolder())
            Dim main As New KeyedMain
            main.Show()
            ' Right comes before Left here, where the command has them the other way round, so
            ' nothing opens; only the exact order below opens omake1.
            For Each k As Keys In {Keys.Up, Keys.Up, Keys.Down, Keys.Down, Keys.Right, Keys.Left, Keys.Left, Keys.Right, Keys.B, Keys.A}
                main.Press(k)
            Next
            Assert.Null(OpenForm(Of zalvozo.omake1)())
            For Each k As Keys In {Keys.Up, Keys.Up, Keys.Down, Keys.Down, Keys.Left, Keys.Right, Keys.Left, Keys.Right, Keys.B, Keys.A}
                main.Press(k)
            Next
            OpenForm(Of zalvozo.omake1)().Close()
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PopupWithAnOpenIdReplacesItAndItsClickReachesThePlugin()
        Using run As RunFolder = LayOut(New RunFolder())
            File.Copy(GetType(telneFen.Settings).Assembly.Location, Path.Combine(run.Path, "Plugin", "telneFen.dll"))
            Dim main As zalvozo.frmMain = ProgramMain()
            ' Index 0 is taken to be the alarm plugin copied in above; plugins is the window's
            ' private array.
            Dim plugin As telneFen.PluginAlarm.PluginAlarm = CType(GetType(zalvozo.frmMain).GetField("plugins", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main), Object())(0)
            main.ShowMessage(plugin, "title", "first", -1, "Alarm")
            ' A second message with the same id replaces the first popup rather than adding
            ' another.
            main.ShowMessage(plugin, "title", "second", -1, "Alarm")
            Assert.Equal("second", OpenPopups().Single().strMessage)

            plugin.flgAlarmAlertStop = True
            ' Clicking the message reaches the plugin, which clears its alert flag, and closes the
            ' popup.
            Raise(OpenPopups().Single().lblMessage, "OnClick", EventArgs.Empty)
            Assert.False(plugin.flgAlarmAlertStop)
            Assert.Empty(OpenPopups())
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TrayIconClickHidesAndShowsTheClock()
        Using LayOut(New RunFolder())
            Dim main As New KeyedMain
            main.Show()
            ' Each left click on the tray icon toggles the window's visibility.
            Raise(main.icoTaskTray, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Assert.False(main.Visible)
            Raise(main.icoTaskTray, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            Assert.True(main.Visible)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub MouseHideHidesTheClockUnderThePointer()
        Using LayOut(New RunFolder())
            Dim main As New KeyedMain
            main.Show()
            ' Ctrl+Q turns on hiding under the pointer, which the hook procedure below acts on.
            main.Press(Keys.Control Or Keys.Q)
            ' An unmanaged block the size of the hook structure, because the hook procedure reads
            ' its last argument as a pointer to one; it is freed after the checks.
            Dim hook As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(GetType(zalvozo.frmMain.MouseHookStruct)))
            Marshal.StructureToPtr(New zalvozo.frmMain.MouseHookStruct With {.pt = New Point(main.Left + 10, main.Top + 10)}, hook, False)
            ' A point 10 pixels inside the window hides it; a point 100 pixels beyond its
            ' bottom-right corner shows it again.
            main.MouseHookProc(0, IntPtr.Zero, hook)
            Assert.False(main.Visible)
            Marshal.StructureToPtr(New zalvozo.frmMain.MouseHookStruct With {.pt = New Point(main.Right + 100, main.Bottom + 100)}, hook, False)
            main.MouseHookProc(0, IntPtr.Zero, hook)
            Assert.True(main.Visible)
            Marshal.FreeHGlobal(hook)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ExitSavesTheClocksSettings()
        Using LayOut(New RunFolder())
            Dim main As New KeyedMain
            main.Show()
            main.Location = New Point(123, 45)
            ' Exit disposes the window and saves its location as DisplayLeft and DisplayTop.
            main.mnuEnd.PerformClick()
            Assert.True(main.IsDisposed)
            Dim saved As zalvozo.Settings = New zalvozo.Settings().SettingRead()
            Assert.Equal(New Point(123, 45), New Point(saved.DisplayLeft, saved.DisplayTop))
        End Using
    End Sub
End Class
