Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace SolmeTix.Clock
    ''' <summary>
    ''' Draws one frame of a skin for a given time: its layers in order, each placed, turned or slid
    ''' by the time, and plays the sound of a layer that becomes visible.
    ''' </summary>
    Public Class clsCreateClockBitmap
        ''' <summary>
        ''' Layer list from setXml. Flip walks it in index order, and these indexes are also the
        ''' keys of the loop-animation table and of aryVisible.
        ''' </summary>
        Private SkinXml() As SkinStructure = {}
        ''' <summary>
        ''' Name lookups for animation, digital and text entries, keyed by the names that layers
        ''' hold in LayerAnimeID, LayerDigitalID and LayerTextID.
        ''' </summary>
        Private AnimeXml As New Hashtable
        Private DigitalXml As New Hashtable
        Private TextXml As New Hashtable
        ''' <summary>
        ''' Only its image size is read, by Flip, to size each frame.
        ''' </summary>
        Private objBase As New SkinBase
        ''' <summary>
        ''' Random name -> the image id picked when the skin was loaded.
        ''' </summary>
        Private RandomPick As New Hashtable

        ''' <summary>
        ''' Image id -&gt; AllObject whose Obj is a Bitmap. It stays Nothing until setImage is
        ''' called, and getBitmap then gives every image-based layer no picture.
        ''' </summary>
        Private SkinImg As Hashtable
        ''' <summary>
        ''' Sound id -&gt; AllObject whose Obj is the WAV bytes that playLayerSound plays.
        ''' </summary>
        Private SkinSnd As New Hashtable

        Private intAnimationListNormal As New Hashtable
        Private intAnimationListLoop As New Hashtable
        ''' <summary>
        ''' Set by setDigitalStatus. isVisible hides a digital layer according to its digital's
        ''' type.
        ''' </summary>
        Private flgHideDate, flgHideTime, flgHideWeek As Boolean
        Private flgSmooth As Boolean
        Private flgPlaySound As Boolean
        Private flgDisableSecondHand As Boolean
        ''' <summary>
        ''' 100 means full movement. getFraction scales only LayerStartRefresh layers by it.
        ''' </summary>
        Private dblPercent As Double = 100

        ''' <summary>
        ''' The time of the frame to draw. When it is set from a DateTime, intWeek is 0 for Sunday
        ''' through 6, and it indexes a week digital's images.
        ''' </summary>
        Private intYear, intMonth, intWeek, intDay, intHour, intMinute, intSecond, intMillisecond As Integer

        ''' <summary>
        ''' setStartUp(False) sets the pending flag, and the next Flip consumes it. Flip copies it
        ''' into flgAftermath, which getStartUpAftermath reports for that one frame.
        ''' </summary>
        Private flgAftermathPending As Boolean
        Private flgAftermath As Boolean
        ''' <summary>
        ''' True after a Flip whose set of visible layers differs from the previous Flip's.
        ''' </summary>
        Private flgLayerChange As Boolean
        ''' <summary>
        ''' Layer indexes shown by the previous Flip. They are compared to detect a layer change and
        ''' to find newly shown layers for sound.
        ''' </summary>
        Private aryVisible As New List(Of Integer)
        ''' <summary>
        ''' Index of the layer whose sound was started last, or -1 when none.
        ''' </summary>
        Private intSoundLayer As Integer = -1

        ''' <summary>
        ''' The tables are kept as passed, keyed by name. Random picks are redrawn on every call, so
        ''' a layer's random image changes only when the skin is set again.
        ''' </summary>
        Public Sub setXml(ByVal pSkinXml() As SkinStructure, ByVal pAnimeXml As Hashtable, ByVal pDigitalXml As Hashtable, ByVal pTextXml As Hashtable, ByVal pRandomXml As Hashtable, ByVal pBase As SkinBase)
            SkinXml = pSkinXml
            AnimeXml = pAnimeXml
            DigitalXml = pDigitalXml
            TextXml = pTextXml
            objBase = pBase
            RandomPick = New Hashtable
            ' Masking clears the sign bit, so the seed stays non-negative after TickCount wraps
            ' round.
            Dim rnd As New Random(System.Environment.TickCount And Integer.MaxValue)
            For Each r As SkinRandom In pRandomXml.Values
                ' A random with no ids gets no entry. Its layer's lookup then gives Nothing,
                ' getBitmap returns Nothing, and Flip skips that layer.
                If r.RandomImageID.Length > 0 Then
                    ' Next's upper bound is exclusive: three ids give index 0, 1 or 2.
                    RandomPick(r.RandomName) = r.RandomImageID(rnd.Next(0, r.RandomImageID.Length))
                End If
            Next
        End Sub

        Public Sub setImage(ByVal pSkinImg As Hashtable)
            SkinImg = pSkinImg
        End Sub

        Public Sub setSound(ByVal pSkinSnd As Hashtable)
            SkinSnd = pSkinSnd
        End Sub

        ''' <summary>
        ''' Returns the very table passed to setImage.
        ''' </summary>
        Public Function getImage() As Hashtable
            Return SkinImg
        End Function

        ''' <summary>
        ''' Ending the start-up makes the next Flip its aftermath: every visible layer counts as new.
        ''' </summary>
        Public Sub setStartUp(ByVal flg As Boolean)
            ' setStartUp(True) records nothing; only the end of start-up matters here.
            If flg = False Then flgAftermathPending = True
        End Sub

        ''' <summary>
        ''' Flip keeps the skin's own size; frmMain scales the picture to the base size.
        ''' </summary>
        Public Sub setBaseSize(ByVal pBaseSize As Integer)
        End Sub

        ''' <summary>
        ''' Normal: animation type (0 to 10) -> frame, -1 idle. Loop: layer index -> frame.
        ''' </summary>
        Public Sub setAnimation(ByVal pNormal As Hashtable, ByVal pLoop As Hashtable)
            ' Both tables are read on every Flip, so the caller may change their contents between
            ' frames without calling this again.
            intAnimationListNormal = pNormal
            intAnimationListLoop = pLoop
        End Sub

        Public Sub setDigitalStatus(ByVal hideDate As Boolean, ByVal hideTime As Boolean, ByVal hideWeek As Boolean)
            flgHideDate = hideDate
            flgHideTime = hideTime
            flgHideWeek = hideWeek
        End Sub

        Public Sub setEtcSettings(ByVal smooth As Boolean, ByVal playSound As Boolean)
            flgSmooth = smooth
            flgPlaySound = playSound
        End Sub

        Public Sub setTime(ByVal dat As DateTime)
            ' DayOfWeek converts to 0 for Sunday through 6 for Saturday.
            setTime(dat.Year, dat.Month, dat.DayOfWeek, dat.Day, dat.Hour, dat.Minute, dat.Second, dat.Millisecond)
        End Sub

        ''' <summary>
        ''' The values must form a real date, because drawDigital builds a DateTime from them and
        ''' that constructor throws otherwise.
        ''' </summary>
        Public Sub setTime(ByVal pYear As Integer, ByVal pMonth As Integer, ByVal pWeek As Integer, ByVal pDay As Integer, ByVal pHour As Integer, ByVal pMinute As Integer, ByVal pSecond As Integer, ByVal pMillisecond As Integer)
            intYear = pYear
            intMonth = pMonth
            intWeek = pWeek
            intDay = pDay
            intHour = pHour
            intMinute = pMinute
            intSecond = pSecond
            intMillisecond = pMillisecond
        End Sub

        Public Sub setDisableSecondHand(ByVal flg As Boolean)
            flgDisableSecondHand = flg
        End Sub

        ''' <summary>
        ''' The start-up sweep: layers with LayerStartRefresh move only this percent of their way.
        ''' </summary>
        Public Sub setRad(ByVal percent As Double)
            ' For example, 50 halves a start-refresh hand's angle or slide distance.
            dblPercent = percent
        End Sub

        Public Function getLayerChange() As Boolean
            Return flgLayerChange
        End Function

        Public Function getStartUpAftermath() As Boolean
            Return flgAftermath
        End Function

        Public Function Flip() As Bitmap
            ' Each call returns a new bitmap to the caller. A width or height of 0 is raised to 1,
            ' since a Bitmap cannot have zero size.
            Dim bmp As New Bitmap(Math.Max(objBase.SkinImageSizeWidth, 1), Math.Max(objBase.SkinImageSizeHeight, 1), PixelFormat.Format32bppArgb)
            Dim g As Graphics = Graphics.FromImage(bmp)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.InterpolationMode = InterpolationMode.HighQualityBicubic

            ' The pending flag applies to this frame only. Clearing the previous visible list
            ' makes every visible layer count as new, so a layer change is reported and their
            ' sounds start.
            flgAftermath = flgAftermathPending
            flgAftermathPending = False
            If flgAftermath Then aryVisible.Clear()

            Dim visible As New List(Of Integer)
            ' Layers are drawn in index order, so later layers cover earlier ones.
            For i As Integer = 0 To SkinXml.Length - 1
                Dim layer As SkinStructure = SkinXml(i)
                If Not isVisible(layer) Then Continue For
                Dim pic As Bitmap = getLayerPicture(i, layer)
                ' A layer without a picture stays out of the visible list, so it neither counts
                ' toward a change nor plays its sound.
                If pic Is Nothing Then Continue For
                visible.Add(i)
                drawLayer(g, layer, pic)
            Next
            g.Dispose()

            ' The sets count as equal in any order. For example, a previous {0,2} and a current
            ' {2,0} give no change, but a current {0,3} does.
            flgLayerChange = Not (visible.Count = aryVisible.Count AndAlso visible.TrueForAll(AddressOf aryVisible.Contains))
            ' This must run before aryVisible is replaced, because it compares against the
            ' previous frame.
            playLayerSound(visible)
            aryVisible = visible
            Return bmp
        End Function

        Private Function isVisible(ByVal layer As SkinStructure) As Boolean
            If layer.LayerInvisible Then Return False
            ' A layer shows only when its month, day, weekday, hour and minute all fall inside
            ' their windows.
            If Not inWindow(intMonth, layer.LayerTimeStartMonth, layer.LayerTimeEndMonth) _
                OrElse Not inWindow(intDay, layer.LayerTimeStartDay, layer.LayerTimeEndDay) _
                OrElse Not inWindow(intWeek, layer.LayerTimeStartWeek, layer.LayerTimeEndWeek) _
                OrElse Not inWindow(intHour, layer.LayerTimeStart, layer.LayerTimeEnd) _
                OrElse Not inWindow(intMinute, layer.LayerTimeStartMinute, layer.LayerTimeEndMinute) Then Return False
            ' Turning off the second hand hides every layer that moves by seconds.
            If layer.LayerTimeType = TIME_TYPE.second AndAlso flgDisableSecondHand Then Return False
            ' A digital id that names no digital falls through to True.
            If layer.LayerDigitalID <> "" AndAlso DigitalXml.ContainsKey(layer.LayerDigitalID) Then
                Select Case CType(DigitalXml(layer.LayerDigitalID), SkinDigital).DigitalType
                    Case DIGITAL_TYPE.date
                        Return Not flgHideDate
                    Case DIGITAL_TYPE.time
                        Return Not flgHideTime
                    Case DIGITAL_TYPE.week
                        Return Not flgHideWeek
                End Select
            End If
            Return True
        End Function

        ''' <summary>
        ''' -1 leaves that side open; a start above the end wraps round.
        ''' </summary>
        Private Shared Function inWindow(ByVal value As Integer, ByVal intStart As Integer, ByVal intEnd As Integer) As Boolean
            Dim afterStart As Boolean = intStart = TIME_LIST.none OrElse value >= intStart
            Dim beforeEnd As Boolean = intEnd = TIME_LIST.none OrElse value <= intEnd
            ' For a wrapped window, either side is enough. With start 22 and end 6 for hours, 23
            ' passes through afterStart, 3 passes through beforeEnd, and 12 fails both. With start
            ' 9 and end 17, 12 must pass both.
            If intStart <> TIME_LIST.none AndAlso intEnd <> TIME_LIST.none AndAlso intStart > intEnd Then
                Return afterStart OrElse beforeEnd
            End If
            Return afterStart AndAlso beforeEnd
        End Function

        Private Function getBitmap(ByVal strID As String) As Bitmap
            ' This gives Nothing for a Nothing id, a missing table or an unknown id. The TryCast
            ' also gives Nothing when the entry holds something other than a Bitmap.
            If strID Is Nothing OrElse SkinImg Is Nothing OrElse Not SkinImg.ContainsKey(strID) Then Return Nothing
            Return TryCast(CType(SkinImg(strID), AllObject).Obj, Bitmap)
        End Function

        Private Function getLayerPicture(ByVal index As Integer, ByVal layer As SkinStructure) As Bitmap
            ' Sources are tried in this order: random, animation, digital, text, plain image. A
            ' set random id returns even when it finds no image, but an unknown animation, digital
            ' or text name falls through to the next source.
            If layer.LayerRandomID <> "" Then Return getBitmap(CStr(RandomPick(layer.LayerRandomID)))
            If layer.LayerAnimeID <> "" AndAlso AnimeXml.ContainsKey(layer.LayerAnimeID) Then
                Dim frames() As String = CType(AnimeXml(layer.LayerAnimeID), SkinAnimation).AnimationImageID
                If frames.Length = 0 Then Return Nothing
                Dim frame As Integer = 0
                ' A loop layer takes its own frame by layer index. Other layers share one frame
                ' per animation type, and the idle value -1 is raised to frame 0.
                If layer.LayerAnimeType = ANIMATION_LEVEL.loop Then
                    If intAnimationListLoop.ContainsKey(index) Then frame = CInt(intAnimationListLoop(index))
                ElseIf intAnimationListNormal.ContainsKey(layer.LayerAnimeType) Then
                    frame = Math.Max(CInt(intAnimationListNormal(layer.LayerAnimeType)), 0)
                End If
                ' A frame past the end is clamped to the last image: frame 7 of four frames shows
                ' frames(3).
                Return getBitmap(frames(Math.Min(frame, frames.Length - 1)))
            End If
            If layer.LayerDigitalID <> "" AndAlso DigitalXml.ContainsKey(layer.LayerDigitalID) Then
                Return drawDigital(CType(DigitalXml(layer.LayerDigitalID), SkinDigital))
            End If
            If layer.LayerTextID <> "" AndAlso TextXml.ContainsKey(layer.LayerTextID) Then
                Return drawText(CType(TextXml(layer.LayerTextID), SkinText))
            End If
            Return getBitmap(layer.LayerImageID)
        End Function

        ''' <summary>
        ''' The formatted time drawn with the character images side by side.
        ''' </summary>
        Private Function drawDigital(ByVal digital As SkinDigital) As Bitmap
            Dim pics As New List(Of Bitmap)
            ' A week digital picks one image by weekday index, with no character lookup.
            If digital.DigitalType = DIGITAL_TYPE.week Then
                If intWeek < digital.DigitalImageID.Length Then pics.Add(getBitmap(digital.DigitalImageID(intWeek)))
            Else
                Dim dat As New DateTime(intYear, intMonth, intDay, intHour, intMinute, intSecond)
                ' Each character of the formatted time is looked up in DigitalChar, and characters
                ' without an image are skipped. For example, "HH:mm" at 9:05 gives "09:05". With
                ' DigitalChar "0123456789:" this uses ids 0, 9, 10, 0 and 5.
                For Each c As Char In dat.ToString(digital.DigitalFormat)
                    Dim n As Integer = digital.DigitalChar.IndexOf(c)
                    If n >= 0 AndAlso n < digital.DigitalImageID.Length Then pics.Add(getBitmap(digital.DigitalImageID(n)))
                Next
            End If
            ' Missing images are removed so that the width sum and the drawing see only real
            ' bitmaps.
            pics.RemoveAll(Function(p) p Is Nothing)
            If pics.Count = 0 Then Return Nothing

            ' Images are laid out left to right and top-aligned. The width is their sum and the
            ' height is the tallest image's.
            Dim w As Integer = 0, h As Integer = 0
            For Each p As Bitmap In pics
                w += p.Width
                h = Math.Max(h, p.Height)
            Next
            Dim bmp As New Bitmap(w, h, PixelFormat.Format32bppArgb)
            Dim g As Graphics = Graphics.FromImage(bmp)
            Dim x As Integer = 0
            For Each p As Bitmap In pics
                g.DrawImage(p, x, 0, p.Width, p.Height)
                x += p.Width
            Next
            g.Dispose()
            Return bmp
        End Function

        Private Function drawText(ByVal text As SkinText) As Bitmap
            Dim f As New Font(text.FontName, text.FontSize)
            ' The bitmap is sized to the measured text, and is at least 1x1 when the text measures
            ' empty.
            Dim size As Size = TextRenderer.MeasureText(text.TextString, f)
            Dim bmp As New Bitmap(Math.Max(size.Width, 1), Math.Max(size.Height, 1), PixelFormat.Format32bppArgb)
            Dim g As Graphics = Graphics.FromImage(bmp)
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            g.DrawString(text.TextString, f, New SolidBrush(Color.FromArgb(text.FontColor)), 0, 0)
            g.Dispose()
            f.Dispose()
            Return bmp
        End Function

        ''' <summary>
        ''' The share of a turn that the layer's time type has gone: 0 for a still layer.
        ''' </summary>
        Private Function getFraction(ByVal layer As SkinStructure) As Double
            Dim fraction As Double
            Select Case layer.LayerTimeType
                Case TIME_TYPE.second
                    ' For example, 15 s gives 0.25. With smoothing on, 15.5 s adds 500/60000 for
                    ' about 0.2583.
                    fraction = intSecond / 60
                    If flgSmooth Then fraction += intMillisecond / 60000
                Case TIME_TYPE.minute
                    ' The minute hand also creeps with seconds: 30 min 30 s gives 30.5/60, about
                    ' 0.5083.
                    fraction = (intMinute + intSecond / 60) / 60
                Case TIME_TYPE.hour
                    ' The hour hand makes one turn in 12 hours: 15:30 gives (3 + 0.5)/12, about
                    ' 0.2917.
                    fraction = ((intHour Mod 12) + intMinute / 60) / 12
                Case Else
                    Return 0
            End Select
            ' A negative fraction turns or slides the layer the other way.
            If layer.LayerTimeReverse Then fraction = -fraction
            If layer.LayerStartRefresh Then fraction = fraction * dblPercent / 100
            Return fraction
        End Function

        Private Sub drawLayer(ByVal g As Graphics, ByVal layer As SkinStructure, ByVal pic As Bitmap)
            Dim fraction As Double = getFraction(layer)
            Dim x As Single = layer.LayerX, y As Single = layer.LayerY
            Select Case layer.LayerTimeRoll
                Case TIME_ROLL.rotate
                    ' Rotation is about the picture's centre at its drawn position: move the
                    ' origin there, turn, then move back.
                    g.TranslateTransform(x + pic.Width / 2.0F, y + pic.Height / 2.0F)
                    ' A fraction of 1 is a full 360-degree turn, and GDI+ turns positive angles
                    ' clockwise.
                    g.RotateTransform(CSng(fraction * 360))
                    g.TranslateTransform(-(x + pic.Width / 2.0F), -(y + pic.Height / 2.0F))
                Case TIME_ROLL.slide
                    ' Slide moves by the fraction of LayerSlideX across and LayerSlide down. For
                    ' example, fraction 0.5 with LayerSlideX 40 moves the layer 20 pixels.
                    x += CSng(fraction * layer.LayerSlideX)
                    y += CSng(fraction * layer.LayerSlide)
            End Select
            g.DrawImage(pic, x, y, pic.Width, pic.Height)
            ' The reset keeps this layer's rotation off the next layer drawn on the same Graphics.
            g.ResetTransform()
        End Sub

        ''' <summary>
        ''' Plays the sound of a layer that has just become visible, and stops it when its layer is
        ''' hidden again.
        ''' </summary>
        Private Sub playLayerSound(ByVal visible As List(Of Integer))
            ' The sound stops once its layer leaves view, so a looping sound does not outlive its
            ' layer.
            If intSoundLayer <> -1 AndAlso Not visible.Contains(intSoundLayer) Then
                My.Computer.Audio.Stop()
                intSoundLayer = -1
            End If
            ' Stopping happens even with sound turned off, but starting does not.
            If Not flgPlaySound Then Return
            For Each i As Integer In visible
                Dim id As String = SkinXml(i).LayerSoundID
                ' Only layers absent from the previous frame start a sound. In the start-up
                ' aftermath, aryVisible was cleared, so every visible layer qualifies.
                If id = "" OrElse aryVisible.Contains(i) OrElse Not SkinSnd.ContainsKey(id) Then Continue For
                Dim wav() As Byte = TryCast(CType(SkinSnd(id), AllObject).Obj, Byte())
                If wav Is Nothing Then Continue For
                ' Once plays a single time and any other type loops. Each Play replaces the sound
                ' before it, so when several layers appear in one frame, the last one plays and is
                ' tracked.
                If SkinXml(i).LayerSoundType = SOUNDTYPE_LIST.once Then
                    My.Computer.Audio.Play(New IO.MemoryStream(wav), AudioPlayMode.Background)
                Else
                    My.Computer.Audio.Play(New IO.MemoryStream(wav), AudioPlayMode.BackgroundLoop)
                End If
                intSoundLayer = i
            Next
        End Sub
    End Class
End Namespace
