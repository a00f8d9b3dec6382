Imports System.Xml.Serialization

''' <summary>
''' A skin's Skin.xml: its base data and the layers, animations, digitals, texts and randoms that
''' the layers refer to by name.
''' </summary>
Public Class Skin
    Public Base As New SkinBase
    ''' <summary>
    ''' The layers, index 0 drawn first.
    ''' </summary>
    Public Skins() As SkinStructure = {}
    Public Animation() As SkinAnimation = {}
    Public Digital() As SkinDigital = {}
    ''' <summary>
    ''' May be absent from a skin, and then stays Nothing.
    ''' </summary>
    Public Text() As SkinText
    Public Random() As SkinRandom = {}

    ''' <summary>
    ''' Returns a new instance; a missing or malformed file gives an empty skin and the error is
    ''' swallowed.
    ''' </summary>
    Public Function SettingRead(ByVal strFileName As String) As Skin
        Dim SettingSerializer As New XmlSerializer(GetType(Skin))
        SettingRead = New Skin()
        Try
            Using fs As New System.IO.FileStream(strFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                SettingRead = DirectCast(SettingSerializer.Deserialize(fs), Skin)
            End Using
        Catch
        End Try
    End Function
End Class

Public Class SkinBase
    Public SkinName As String = ""
    Public SkinCreator As String = ""
    Public HomePageURL As String = ""
    Public SkinPass As String = ""
    ''' <summary>
    ''' The size of the drawn picture.
    ''' </summary>
    Public SkinImageSizeWidth As Integer
    Public SkinImageSizeHeight As Integer
End Class

Public Class SkinAnimation
    Public AnimationName As String = ""
    ''' <summary>
    ''' The frames, as image ids.
    ''' </summary>
    Public AnimationImageID() As String = {}
End Class

Public Class SkinDigital
    Public DigitalName As String = ""
    Public DigitalType As DIGITAL_TYPE
    ''' <summary>
    ''' A .NET date format such as "HH:mm" or "yyyy/MM/dd".
    ''' </summary>
    Public DigitalFormat As String = ""
    ''' <summary>
    ''' The characters that have images; DigitalImageID holds one image id per character. A week
    ''' digital has seven ids instead, Sunday first.
    ''' </summary>
    Public DigitalChar As String = ""
    Public DigitalImageID() As String = {}
End Class

Public Class SkinText
    Public TextName As String = ""
    Public TextString As String = ""
    Public FontName As String = ""
    Public FontSize As Single
    ''' <summary>
    ''' ARGB.
    ''' </summary>
    Public FontColor As Integer
End Class

Public Class SkinRandom
    Public RandomName As String = ""
    ''' <summary>
    ''' One of these is picked at random when the skin loads.
    ''' </summary>
    Public RandomImageID() As String = {}
End Class

''' <summary>
''' In the order of the options dialog's combo box.
''' </summary>
Public Enum RANDOM_LIST
    none
    start_up
    once_every_30_minutes
    once_every_1_hour
End Enum

Public Enum TIME_LIST
    none = -1
End Enum

''' <summary>
''' A layer's animation type: 0 to 10 are the timed slots that frmMain's timers restart.
''' </summary>
Public Enum ANIMATION_LEVEL
    none = -1
    [loop] = 11
End Enum

Public Enum ANIMETYPE_LIST
    d_none = ANIMATION_LEVEL.none
End Enum

Public Enum TIME_TYPE
    d_none
    second
    minute
    hour
End Enum

Public Enum TIME_ROLL
    d_none
    rotate
    slide
End Enum

Public Enum SOUNDTYPE_LIST
    softloop
    once
End Enum

Public Enum DIGITAL_TYPE
    [date]
    time
    week
End Enum
