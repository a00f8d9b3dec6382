''' <summary>
''' Holds the settings of one skin layer as public fields: string IDs that tie the layer to image,
''' anime, digital, text, random and sound entries, a position with two slide offsets, start and end
''' bounds for month, day, week, time and minute, and several flags. The constructor gives every
''' field a fixed default, and Clone builds a field-by-field copy. Enum-based settings are kept as
''' Integer through CInt, so code that reads them must convert back to the matching enum before
''' comparing.
''' </summary>
Public Class SkinStructure
    'スキンの構造
    Public LayerID As String
    Public LayerImageID As String
    Public LayerAnimeID As String
    Public LayerDigitalID As String
    Public LayerTextID As String
    Public LayerAnimeType As Integer
    Public LayerX As Integer
    Public LayerY As Integer
    Public LayerSlideX As Integer
    Public LayerSlide As Integer
    Public LayerTimeStartMonth As Integer
    Public LayerTimeEndMonth As Integer
    Public LayerTimeStartDay As Integer
    Public LayerTimeEndDay As Integer
    Public LayerTimeStartWeek As Integer
    Public LayerTimeEndWeek As Integer
    Public LayerTimeStart As Integer
    Public LayerTimeEnd As Integer
    Public LayerTimeStartMinute As Integer
    Public LayerTimeEndMinute As Integer
    Public LayerTimeType As Integer
    Public LayerTimeRoll As Integer
    Public LayerTimeReverse As Boolean
    Public LayerStartRefresh As Boolean
    Public LayerDigitalConstraint As Boolean
    Public LayerSynchronize As Boolean = False
    Public LayerRandomID As String
    Public LayerSoundID As String
    Public LayerSoundType As Integer
    Public LayerInvisible As Boolean
    Public LayerLock As Integer

    ''' <summary>
    ''' Gives every field a known starting value. A new layer links to no image, anime, digital,
    ''' text, random or sound entry, sits at 0,0 with no slide, and has every time bound at
    ''' TIME_LIST.none, so no time window is set.
    ''' </summary>
    Sub New()
        'スキンの構造
        LayerID = ""
        LayerImageID = ""
        LayerAnimeID = ""
        LayerDigitalID = ""
        LayerTextID = ""
        LayerAnimeType = CInt(ANIMETYPE_LIST.d_none)
        LayerX = 0
        LayerY = 0
        LayerSlideX = 0
        LayerSlide = 0
        LayerTimeStartMonth = CInt(TIME_LIST.none)
        LayerTimeEndMonth = CInt(TIME_LIST.none)
        LayerTimeStartDay = CInt(TIME_LIST.none)
        LayerTimeEndDay = CInt(TIME_LIST.none)
        LayerTimeStartWeek = CInt(TIME_LIST.none)
        LayerTimeEndWeek = CInt(TIME_LIST.none)
        LayerTimeStart = CInt(TIME_LIST.none)
        LayerTimeEnd = CInt(TIME_LIST.none)
        LayerTimeStartMinute = CInt(TIME_LIST.none)
        LayerTimeEndMinute = CInt(TIME_LIST.none) '-1=指定なし
        LayerTimeType = CInt(TIME_TYPE.d_none)
        LayerTimeRoll = CInt(TIME_ROLL.d_none)
        LayerTimeReverse = False
        LayerStartRefresh = False
        LayerDigitalConstraint = False
        LayerSynchronize = False
        LayerRandomID = ""
        LayerSoundID = ""
        ' Unlike the other enum-backed fields, which start at a none value, the sound type starts
        ' at softloop.
        LayerSoundType = CInt(SOUNDTYPE_LIST.softloop)
        LayerInvisible = False
        LayerLock = 0
    End Sub

    ''' <summary>
    ''' Copies all 31 fields into a fresh instance. Each field is a String, Integer or Boolean, so
    ''' changing the copy never changes the source layer. A field added to the class must also be
    ''' assigned here, or the clone silently keeps the constructor default for it.
    ''' </summary>
    Function Clone() As SkinStructure
        Dim tmpSkinStructure As New SkinStructure
        tmpSkinStructure.LayerAnimeID = LayerAnimeID
        tmpSkinStructure.LayerAnimeType = LayerAnimeType
        tmpSkinStructure.LayerDigitalConstraint = LayerDigitalConstraint
        tmpSkinStructure.LayerDigitalID = LayerDigitalID
        tmpSkinStructure.LayerID = LayerID
        tmpSkinStructure.LayerImageID = LayerImageID
        tmpSkinStructure.LayerRandomID = LayerRandomID
        tmpSkinStructure.LayerSlide = LayerSlide
        tmpSkinStructure.LayerSlideX = LayerSlideX
        tmpSkinStructure.LayerStartRefresh = LayerStartRefresh
        tmpSkinStructure.LayerSynchronize = LayerSynchronize
        tmpSkinStructure.LayerTextID = LayerTextID
        tmpSkinStructure.LayerTimeEnd = LayerTimeEnd
        tmpSkinStructure.LayerTimeEndDay = LayerTimeEndDay
        tmpSkinStructure.LayerTimeEndMinute = LayerTimeEndMinute
        tmpSkinStructure.LayerTimeEndMonth = LayerTimeEndMonth
        tmpSkinStructure.LayerTimeEndWeek = LayerTimeEndWeek
        tmpSkinStructure.LayerTimeReverse = LayerTimeReverse
        tmpSkinStructure.LayerTimeRoll = LayerTimeRoll
        tmpSkinStructure.LayerTimeStart = LayerTimeStart
        tmpSkinStructure.LayerTimeStartDay = LayerTimeStartDay
        tmpSkinStructure.LayerTimeStartMinute = LayerTimeStartMinute
        tmpSkinStructure.LayerTimeStartMonth = LayerTimeStartMonth
        tmpSkinStructure.LayerTimeStartWeek = LayerTimeStartWeek
        tmpSkinStructure.LayerTimeType = LayerTimeType
        tmpSkinStructure.LayerX = LayerX
        tmpSkinStructure.LayerY = LayerY
        tmpSkinStructure.LayerSoundID = LayerSoundID
        tmpSkinStructure.LayerSoundType = LayerSoundType
        tmpSkinStructure.LayerInvisible = LayerInvisible
        tmpSkinStructure.LayerLock = LayerLock
        Return tmpSkinStructure
    End Function
End Class
