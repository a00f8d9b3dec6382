Imports System.IO
Imports Xunit

''' <summary>
''' The main window of 001_zalvozo, started in a run folder holding the sample skins.
''' </summary>
<Collection("cwd")>
Partial Public Class ProgramTests
    ''' <summary>
    ''' KeyedMain subclasses frmMain only to reach its protected key and mouse handlers, so tests
    ''' can feed input straight into the form without a real input queue.
    ''' </summary>
    Private Class KeyedMain
        Inherits zalvozo.frmMain
        ''' <summary>
        ''' Raises the form's key handling as if the combination had been typed; the tests pass
        ''' Control combined with an arrow or a letter.
        ''' </summary>
        Public Sub Press(ByVal key As Keys)
            OnKeyDown(New KeyEventArgs(key))
        End Sub

        ''' <summary>
        ''' Replays a left-button drag in order: press at (10,10), one move, then release at the
        ''' offset point. For example, Drag(5,-3) moves to and releases at (15,7).
        ''' </summary>
        Public Sub Drag(ByVal dx As Integer, ByVal dy As Integer)
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0))
            OnMouseMove(New MouseEventArgs(MouseButtons.Left, 0, 10 + dx, 10 + dy, 0))
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, 10 + dx, 10 + dy, 0))
        End Sub
    End Class

    ''' <summary>
    ''' Lays out the data folders that the program reads, as the start command does.
    ''' </summary>
    Private Shared Function LayOut(ByVal run As RunFolder) As RunFolder
        ' Goes three folders up from the test output folder into the 001_zalvozo project, where
        ' the sample data lives.
        Dim source As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "001_zalvozo")
        ' Each folder is created first because File.Copy does not create directories. Copying
        ' without overwrite cannot collide here, since the run folder is new.
        For Each folder As String In {"Skin", "img", "lang"}
            Directory.CreateDirectory(Path.Combine(run.Path, folder))
            For Each f As String In Directory.GetFiles(Path.Combine(source, folder))
                File.Copy(f, Path.Combine(run.Path, folder, Path.GetFileName(f)))
            Next
        Next
        ' Returns the same RunFolder, so a caller can write Using LayOut(New RunFolder()) and the
        ' folder is still disposed.
        Return run
    End Function

    <Fact>
    Public Sub StartListsTheSkinsAndCtrlRightSwitchesToTheNext()
        Using LayOut(New RunFolder())
            Dim main As New KeyedMain
            main.Show()
            ' The names are sorted because their order is not relied on; exactly the two sample
            ' skins must be found.
            Assert.Equal({"Small", "Standard"}, main.getskinFileName().Cast(Of String)().OrderBy(Function(s) s).ToArray())
            Dim first As Integer = main.intSkinID

            main.Press(Keys.Control Or Keys.Right)
            Assert.Equal(first + 1, main.intSkinID)
            ' With only two skins, a second Ctrl+Right must leave the index where it is, so
            ' stepping stops at the last skin rather than wrapping.
            main.Press(Keys.Control Or Keys.Right)
            Assert.Equal(first + 1, main.intSkinID)
            main.Press(Keys.Control Or Keys.Left)
            Assert.Equal(first, main.intSkinID)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SavedSettingsAreLoadedAtTheNextStart()
        Using LayOut(New RunFolder())
            Dim main As New KeyedMain
            main.Show()
            ' Ctrl+Right changes the skin, and after Ctrl+D the saved settings must show the date
            ' display off.
            main.Press(Keys.Control Or Keys.Right)
            main.Press(Keys.Control Or Keys.D)
            main.mnuSave.PerformClick()
            ' Read before Close, because the skin is saved by its menu text, and SkinID is
            ' compared with this text below.
            Dim skin As String = main.mnuSkins(main.intSkinID).Text
            main.Close()

            Dim saved As zalvozo.Settings = New zalvozo.Settings().SettingRead()
            Assert.Equal(skin, saved.SkinID)
            Assert.False(saved.DateDisplay)

            ' A second form started in the same run folder must come up on the saved skin.
            Dim again As New KeyedMain
            again.Show()
            Assert.Equal(skin, again.mnuSkins(again.intSkinID).Text)
            again.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LanguageMenuSwitchesTheMenuTexts()
        Using LayOut(New RunFolder())
            Dim main As New KeyedMain
            main.Show()
            ' First throws if no item reads "English", so the sample lang folder must hold that
            ' language.
            Dim english As ToolStripMenuItem = main.mnuLanguage.First(Function(m) m.Text = "English")
            english.PerformClick()
            Assert.Equal("Exit", main.mnuEnd.Text)
            Assert.Equal("English", main.SelectLangXML.LangName)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PluginMenusSwitchToEnglishAndBackToJapanese()
        Using run As RunFolder = LayOut(New RunFolder())
            Dim root As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..")
            ' One type is taken from each plugin assembly, and its Location gives the DLL to copy
            ' into the Plugin folder that RunFolder created.
            For Each part As Type In {GetType(garvoRia.Settings), GetType(telneFen.Settings), GetType(briviTix.Settings), GetType(brisaRix.Settings), GetType(lanreBex.Settings)}
                File.Copy(part.Assembly.Location, Path.Combine(run.Path, "Plugin", Path.GetFileName(part.Assembly.Location)))
            Next
            ' The parts' plugin texts, as the start command copies them.
            For Each f As String In Directory.GetFiles(root, "Plugin*.xml", SearchOption.AllDirectories)
                ' Keeps a file only when its grandparent folder's name starts with "00". For
                ' example, root/002_lanreBex/bin/Plugin.xml passes. Two kept files with one name
                ' would make File.Copy throw.
                If Path.GetFileName(Path.GetDirectoryName(Path.GetDirectoryName(f))).StartsWith("00") Then File.Copy(f, Path.Combine(run.Path, "Plugin", Path.GetFileName(f)))
            Next
            Dim main As New KeyedMain
            main.Show()
            ' Re-reads the plugin menu on each call and sorts ordinally, so the check ignores menu
            ' order and culture.
            Dim menuTexts As Func(Of String()) = Function() main.mnuPlugins.DropDownItems.Cast(Of ToolStripItem)().Select(Function(m) m.Text).OrderBy(Function(t) t, StringComparer.Ordinal).ToArray()
            Dim japanese() As String = {"アラーム", "ストップウォッチ", "ラーメンタイマー", "時報", "時間合わせ"}
            Assert.Equal(japanese, menuTexts())

            main.mnuLanguage.First(Function(m) m.Text = "English").PerformClick()
            ' Only checks that no Japanese text remains, not which English texts replace them.
            Assert.Empty(menuTexts().Intersect(japanese))
            main.mnuLanguage.First(Function(m) m.Text = "日本語").PerformClick()
            Assert.Equal(japanese, menuTexts())
            main.Close()
        End Using
    End Sub

    Private Shared Function OpenPopups() As zalvozo.frmPopupWindow()
        Return Application.OpenForms.OfType(Of zalvozo.frmPopupWindow)().ToArray()
    End Function

    <Fact>
    Public Sub PopupAfterAClosedOneTakesTheBottomSlot()
        Using LayOut(New RunFolder())
            Dim main As New KeyedMain
            main.Show()
            Dim plugin As New garvoRia.PluginTimeSignal.PluginTimeSignal
            main.ShowMessage(plugin, "title", "first", 15, "first")
            OpenPopups().Single().Close()
            main.ShowMessage(plugin, "title", "second", 15, "second")
            ' After the first popup is closed, the next one must reuse slot 0 rather than take
            ' slot 1.
            Assert.Equal(0, OpenPopups().Single().intWindowNum)
            OpenPopups().Single().Close()
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SplashTopRightSitsAtTheTopRight()
        Using LayOut(New RunFolder())
            Dim s As New zalvozo.Settings
            s.SplashPosition = 2
            s.SettingWrite()
            Dim splash As New zalvozo.frmSplashBase
            splash.Show()
            ' Setting 2 must put the splash at x = working width − splash width − 3, y = 0. For
            ' example, with a 1920 working width and a 400 splash width, that is (1517,0).
            Assert.Equal(New Point(Screen.PrimaryScreen.WorkingArea.Width - splash.Width - 3, 0), splash.Location)
            splash.Close()

            ' With the splash screen turned off, no splash picture shows.
            s.SplashScreen = True
            s.SettingWrite()
            ' The splash pictures are counted before, so the check below holds whatever splash
            ' windows are already open.
            Dim pictures As Integer = Application.OpenForms.OfType(Of zalvozo.frmSplashMain)().Count()
            Dim off As New zalvozo.frmSplashBase
            off.Show()
            Assert.Equal(pictures, Application.OpenForms.OfType(Of zalvozo.frmSplashMain)().Count())
        End Using
    End Sub

    <Fact>
    Public Sub MalformedSettingsFallBackAndCanBeWrittenAgain()
        Using New RunFolder()
            ' RandomSkin holds a non-boolean value. SettingRead must still return a Settings, and
            ' writing over the bad file must give a file that reads back 3.
            File.WriteAllText("Setting.xml", "<?xml version=""1.0""?><Settings><RandomSkin>sometimes</RandomSkin></Settings>")
            Dim s As zalvozo.Settings = New zalvozo.Settings().SettingRead()
            s.SplashPosition = 3
            s.SettingWrite()
            Assert.Equal(3, New zalvozo.Settings().SettingRead().SplashPosition)
        End Using
    End Sub

    <Fact>
    Public Sub WaitAndLayeredWindowsWorkThroughTheWindowsStandIn()
        Dim watch As Stopwatch = Stopwatch.StartNew()
        zalvozo.SolmeTix.Common.Subroutine.Wait(200)
        ' 190 allows a little timer slack below 200 ms, and 1000 bounds how late Wait may return.
        Assert.InRange(watch.ElapsedMilliseconds, 190, 1000)

        Dim splash As New zalvozo.frmSplashMain
        splash.Show()
        ' Only checks that setting a blank 40×30 bitmap and closing do not throw.
        splash.SetFormBitmap(New Bitmap(40, 30))
        splash.Close()
    End Sub
End Class
