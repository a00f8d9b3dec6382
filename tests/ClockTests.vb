Imports System.Drawing.Imaging
Imports System.IO
Imports Xunit
Imports zalvozo
Imports zalvozo.SolmeTix.Clock

''' <summary>
''' The renderer and the skin files of 001_zalvozo.
''' </summary>
<Collection("cwd")>
Public Class ClockTests
    ''' <summary>
    ''' A 101 x 101 picture: a hand from the centre straight up, or a filled square.
    ''' </summary>
    Private Shared Function MakeImage(ByVal hand As Boolean) As AllObject
        ' A 32bpp ARGB bitmap starts fully transparent, so the tests read alpha 0 as "nothing
        ' drawn here".
        Dim bmp As New Bitmap(101, 101, PixelFormat.Format32bppArgb)
        Dim g As Graphics = Graphics.FromImage(bmp)
        If hand Then
            ' The bar covers x 48 to 52 and y 5 to 50: it is centred on x 50 and runs from the
            ' centre up toward the top edge, which is a hand pointing at 12 before any rotation.
            g.FillRectangle(Brushes.Red, 48, 5, 5, 46)
        Else
            g.FillRectangle(Brushes.Blue, 0, 0, 101, 101)
        End If
        g.Dispose()
        Dim o As New AllObject
        o.Obj = bmp
        Return o
    End Function

    Private Shared Function MakeClock(ByVal layers() As SkinStructure, Optional ByVal digitals() As SkinDigital = Nothing) As clsCreateClockBitmap
        Dim images As New Hashtable
        images("hand") = MakeImage(True)
        images("square") = MakeImage(False)
        Dim digitalXml As New Hashtable
        If digitals IsNot Nothing Then
            For Each d As SkinDigital In digitals
                ' Digitals are keyed by DigitalName, the ID that a layer names in LayerDigitalID.
                digitalXml(d.DigitalName) = d
            Next
        End If
        Dim base As New SkinBase
        ' The base size matches the 101 x 101 pictures, and the output bitmap takes this width.
        base.SkinImageSizeWidth = 101
        base.SkinImageSizeHeight = 101
        Dim clock As New clsCreateClockBitmap
        ' Only the layers and digitals have content; the other tables are empty. Each setter below
        ' is called before any test calls setTime and Flip.
        clock.setXml(layers, New Hashtable, digitalXml, New Hashtable, New Hashtable, base)
        clock.setImage(images)
        clock.setSound(New Hashtable)
        clock.setAnimation(New Hashtable, New Hashtable)
        clock.setRad(100)
        Return clock
    End Function

    Private Shared Function Layer(ByVal image As String) As SkinStructure
        Dim l As New SkinStructure
        l.LayerImageID = image
        Return l
    End Function

    <Fact>
    Public Sub MinuteHandAtQuarterPastPointsRight()
        Dim hand As SkinStructure = Layer("hand")
        hand.LayerTimeType = TIME_TYPE.minute
        hand.LayerTimeRoll = TIME_ROLL.rotate
        Dim clock As clsCreateClockBitmap = MakeClock({hand})
        ' At 10:15 the minute hand is a quarter turn past 12. The upward bar, rotated about the
        ' centre, therefore lies along y 50 to the right: (80, 50) is covered, while (20, 50) to
        ' the left and (50, 20), its unrotated place, stay empty.
        clock.setTime(New DateTime(2026, 1, 5, 10, 15, 0))

        Dim bmp As Bitmap = clock.Flip()

        Assert.Equal(101, bmp.Width)
        Assert.True(bmp.GetPixel(80, 50).A > 0, "right of centre")
        Assert.Equal(0, bmp.GetPixel(20, 50).A)
        Assert.Equal(0, bmp.GetPixel(50, 20).A)
    End Sub

    <Fact>
    Public Sub TimeWindowsHideAndWrap()
        Dim night As SkinStructure = Layer("square")
        ' A start of 22 and an end of 5 make a window that crosses midnight: 12:00 lies outside
        ' it, and 23:00 and 03:00 lie inside.
        night.LayerTimeStart = 22
        night.LayerTimeEnd = 5
        Dim clock As clsCreateClockBitmap = MakeClock({night})

        clock.setTime(New DateTime(2026, 1, 5, 12, 0, 0))
        Assert.Equal(0, clock.Flip().GetPixel(50, 50).A)
        clock.setTime(New DateTime(2026, 1, 5, 23, 0, 0))
        Assert.True(clock.Flip().GetPixel(50, 50).A > 0)
        ' True on the draw where the layer went from hidden at 12:00 to shown at 23:00, and false
        ' at 03:00, where it stays shown.
        Assert.True(clock.getLayerChange())
        clock.setTime(New DateTime(2026, 1, 5, 3, 0, 0))
        Assert.True(clock.Flip().GetPixel(50, 50).A > 0)
        Assert.False(clock.getLayerChange())
    End Sub

    <Fact>
    Public Sub DateDigitalHidesWithSetDigitalStatus()
        Dim d As New SkinDigital
        d.DigitalName = "day"
        d.DigitalType = DIGITAL_TYPE.date
        d.DigitalFormat = "dd"
        d.DigitalChar = "0123456789"
        ' Each character of DigitalChar maps to the same square, so any day number covers the
        ' centre pixel.
        d.DigitalImageID = {"square", "square", "square", "square", "square", "square", "square", "square", "square", "square"}
        Dim l As New SkinStructure
        l.LayerDigitalID = "day"
        Dim clock As clsCreateClockBitmap = MakeClock({l}, {d})
        clock.setTime(New DateTime(2026, 1, 5, 12, 0, 0))

        Assert.True(clock.Flip().GetPixel(50, 50).A > 0)
        ' With the first flag True, the date-type digital is no longer drawn, as the transparent
        ' centre afterwards shows.
        clock.setDigitalStatus(True, False, False)
        Assert.Equal(0, clock.Flip().GetPixel(50, 50).A)
    End Sub

    <Fact>
    Public Sub SkinSettingReadReadsSkinXml()
        Dim path As String = IO.Path.GetTempFileName()
        ' Only SkinName, one width and one layer are given; every other value must come from the
        ' defaults.
        File.WriteAllText(path, "<?xml version=""1.0""?><Skin><Base><SkinName>Test</SkinName><SkinImageSizeWidth>120</SkinImageSizeWidth></Base>" &
                          "<Skins><SkinStructure><LayerImageID>dial</LayerImageID><LayerTimeType>2</LayerTimeType></SkinStructure></Skins></Skin>")
        Dim s As Skin = New Skin().SettingRead(path)
        Assert.Equal("Test", s.Base.SkinName)
        Assert.Equal(120, s.Base.SkinImageSizeWidth)
        Assert.Equal("dial", s.Skins(0).LayerImageID)
        ' LayerTimeType 2 in the XML reads back as TIME_TYPE.minute.
        Assert.Equal(TIME_TYPE.minute, CType(s.Skins(0).LayerTimeType, TIME_TYPE))
        ' LayerTimeStart is absent from the XML, so it keeps its default of -1.
        Assert.Equal(-1, s.Skins(0).LayerTimeStart)
        ' A missing file gives a new Skin with an empty SkinName rather than an exception.
        Assert.Equal("", New Skin().SettingRead(path & ".missing").Base.SkinName)
    End Sub

    <Fact>
    Public Sub SkinPackageRoundTrip()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "skin" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim table As New Hashtable
        table("square") = MakeImage(False)
        Dim writer As New AllObject
        writer.Pass = "_pw_"
        ' The whole table goes into one file, Skin.dat, with this password; Compress below names
        ' that file.
        writer.AllObjectSave(dir & "/Skin", table, False, True)
        File.WriteAllText(dir & "/Skin.xml", "<Skin/>")

        Dim gz As New GzipCompression
        ' Compress adds .skin to the name it is given, and Decompress restores both files into
        ' out.
        gz.Compress(dir & "/pack", {dir & "/Skin.dat", dir & "/Skin.xml"})
        gz.Decompress(dir & "/pack.skin", dir & "/out")

        Dim reader As New AllObject
        reader.Pass = "_pw_"
        Dim loaded As Hashtable = reader.HashtableLoad(dir & "/out/Skin.dat")
        ' A blue pixel after saving, compressing, decompressing and loading with the same Pass
        ' shows that the image data survives the round trip.
        Assert.Equal(Color.Blue.ToArgb(), CType(CType(loaded("square"), AllObject).Obj, Bitmap).GetPixel(3, 3).ToArgb())
        Assert.Equal("<Skin/>", File.ReadAllText(dir & "/out/Skin.xml"))

        ' A data file holding another class than a skin's is refused.
        Dim foreign As New Hashtable
        foreign("list") = New AllObject With {.Obj = New ArrayList}
        writer.AllObjectSave(dir & "/Foreign", foreign, False, True)
        ' HashtableLoad returns an empty table for a file that holds another class, rather than
        ' throwing.
        Assert.Empty(reader.HashtableLoad(dir & "/Foreign.dat"))

        ' A folder of single objects loads each good file, whichever file fails before it.
        Dim objects As New Hashtable
        For Each id As String In {"a", "b", "c", "d"}
            objects(id) = New AllObject With {.Id = id}
        Next
        ' With a folder path and no flags, each object is written as its own file in that folder.
        writer.AllObjectSave(dir & "/objs/", objects)
        File.WriteAllText(dir & "/objs/bad.dat", "not an object")
        Dim folder As New Hashtable
        reader.AllObjectLoad(dir & "/objs/", folder)
        ' The count is four, not five: bad.dat is skipped, and the good files on either side of it
        ' still load.
        Assert.Equal(4, folder.Count)
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub FindPluginsFindsThePluginInThePluginFolder()
        Using run As New RunFolder()
            ' The assembly is copied into the run folder's Plugin directory, so FindPlugins finds
            ' exactly one plugin.
            File.Copy(GetType(garvoRia.Settings).Assembly.Location, IO.Path.Combine(run.Path, "Plugin", "garvoRia.dll"))
            Dim found() As zalvozo.SolmeTix.PluginInfo = zalvozo.SolmeTix.PluginInfo.FindPlugins()
            Assert.Single(found)
            Dim host As New TestHost
            ' CreateInstance gives the new plugin the host passed in, so plugin.Host is the same
            ' object.
            Dim plugin As Global.SolmeTix.Plugin.IPlugin_1 = found(0).CreateInstance(host)
            Assert.Equal("時報", plugin.Name)
            Assert.Same(host, plugin.Host)
        End Using
    End Sub
End Class
