Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' User settings persisted as Setting.xml via XmlSerializer. Only public read/write properties are
''' written, so a new setting needs a property, not just a field. XmlSerializer also needs the
''' public parameterless constructor.
''' </summary>
Public Class Settings
    ''' <summary>
    ''' Defaults to "0" in the constructor and is stored as text, not as a number.
    ''' </summary>
    Private _SkinID As String
    Private _DisplayLeft As Integer
    Private _DisplayTop As Integer
    Private _TopMost As Boolean
    ''' <summary>
    ''' Defaults to 1 in the constructor and is serialized through the sukesuke property as a
    ''' Double.
    ''' </summary>
    Private _sukesuke As Double
    ''' <summary>
    ''' Kept as text but exposed only as a Double through Scaling, so the XML holds a number rather
    ''' than this string.
    ''' </summary>
    Private _Scaling As String
    Private _Mikire As Boolean
    Private _DateDisplay As Boolean
    Private _TimeDisplay As Boolean
    Private _WeekDisplay As Boolean
    ''' <summary>
    ''' The inline initializer runs before Sub New, which never assigns this field. A Setting.xml
    ''' without this element therefore leaves it as "".
    ''' </summary>
    Private _SoundWindowClose As String = ""
    Private _language As String
    Private _ClickThrough As Boolean
    Private _MouseHide As Boolean
    Private _ToolTipDisable As Boolean
    Private _Smooth As Boolean
    ''' <summary>
    ''' Defaults to 250 in the constructor.
    ''' </summary>
    Private _SmoothSpeed As Integer
    Private _SplashScreen As Boolean
    Private _DesktopPinning As Boolean
    Private _NoAnimation As Boolean
    Private _NoStartUpGimmick As Boolean
    Private _NoAntialiasing As Boolean
    ''' <summary>
    ''' Defaults to 4 in the constructor.
    ''' </summary>
    Private _SplashPosition As Integer
    Private _SplashImage As String
    Private _StopSecondHand As Boolean
    Private _DisableSecondHand As Boolean
    ''' <summary>
    ''' Defaults to True in the constructor, so a file that lacks this element reads it back as
    ''' True.
    ''' </summary>
    Private _PlaySound As Boolean
    ''' <summary>
    ''' Written to XML by enum member name. A name unknown to RANDOM_LIST makes Deserialize throw,
    ''' and SettingRead then falls back to all defaults.
    ''' </summary>
    Private _RandomSkin As RANDOM_LIST

    ''' <summary>
    ''' Every property in this class except Scaling passes its value straight to and from its
    ''' backing field with no validation. Negative positions, empty strings or any other value are
    ''' stored and written to Setting.xml exactly as given.
    ''' </summary>
    Public Property RandomSkin() As RANDOM_LIST
        Get
            Return _RandomSkin
        End Get
        Set(ByVal Value As RANDOM_LIST)
            _RandomSkin = Value
        End Set
    End Property
    Public Property StopSecondHand() As Boolean
        Get
            Return _StopSecondHand
        End Get
        Set(ByVal Value As Boolean)
            _StopSecondHand = Value
        End Set
    End Property
    Public Property PlaySound() As Boolean
        Get
            Return _PlaySound
        End Get
        Set(ByVal Value As Boolean)
            _PlaySound = Value
        End Set
    End Property
    Public Property DisableSecondHand() As Boolean
        Get
            Return _DisableSecondHand
        End Get
        Set(ByVal Value As Boolean)
            _DisableSecondHand = Value
        End Set
    End Property
    Public Property SplashImage() As String
        Get
            Return _SplashImage
        End Get
        Set(ByVal Value As String)
            _SplashImage = Value
        End Set
    End Property
    Public Property NoAnimation() As Boolean
        Get
            Return _NoAnimation
        End Get
        Set(ByVal Value As Boolean)
            _NoAnimation = Value
        End Set
    End Property
    Public Property NoStartUpGimmick() As Boolean
        Get
            Return _NoStartUpGimmick
        End Get
        Set(ByVal Value As Boolean)
            _NoStartUpGimmick = Value
        End Set
    End Property
    Public Property NoAntialiasing() As Boolean
        Get
            Return _NoAntialiasing
        End Get
        Set(ByVal Value As Boolean)
            _NoAntialiasing = Value
        End Set
    End Property
    Public Property SplashPosition() As Integer
        Get
            Return _SplashPosition
        End Get
        Set(ByVal Value As Integer)
            _SplashPosition = Value
        End Set
    End Property
    Public Property DesktopPinning() As Boolean
        Get
            Return _DesktopPinning
        End Get
        Set(ByVal Value As Boolean)
            _DesktopPinning = Value
        End Set
    End Property
    Public Property SplashScreen() As Boolean
        Get
            Return _SplashScreen
        End Get
        Set(ByVal Value As Boolean)
            _SplashScreen = Value
        End Set
    End Property
    Public Property SmoothSpeed() As Integer
        Get
            Return _SmoothSpeed
        End Get
        Set(ByVal Value As Integer)
            _SmoothSpeed = Value
        End Set
    End Property
    Public Property Smooth() As Boolean
        Get
            Return _Smooth
        End Get
        Set(ByVal Value As Boolean)
            _Smooth = Value
        End Set
    End Property
    Public Property ToolTipDisable() As Boolean
        Get
            Return _ToolTipDisable
        End Get
        Set(ByVal Value As Boolean)
            _ToolTipDisable = Value
        End Set
    End Property
    Public Property MouseHide() As Boolean
        Get
            Return _MouseHide
        End Get
        Set(ByVal Value As Boolean)
            _MouseHide = Value
        End Set
    End Property
    Public Property ClickThrough() As Boolean
        Get
            Return _ClickThrough
        End Get
        Set(ByVal Value As Boolean)
            _ClickThrough = Value
        End Set
    End Property
    Public Property language() As String
        Get
            Return _language
        End Get
        Set(ByVal Value As String)
            _language = Value
        End Set
    End Property
    Public Property SkinID() As String
        Get
            Return _SkinID
        End Get
        Set(ByVal Value As String)
            _SkinID = Value
        End Set
    End Property
    Public Property WeekDisplay() As Boolean
        Get
            Return _WeekDisplay
        End Get
        Set(ByVal Value As Boolean)
            _WeekDisplay = Value
        End Set
    End Property
    Public Property DateDisplay() As Boolean
        Get
            Return _DateDisplay
        End Get
        Set(ByVal Value As Boolean)
            _DateDisplay = Value
        End Set
    End Property
    Public Property TimeDisplay() As Boolean
        Get
            Return _TimeDisplay
        End Get
        Set(ByVal Value As Boolean)
            _TimeDisplay = Value
        End Set
    End Property
    ''' <summary>
    ''' No range check is applied, and both DisplayLeft and DisplayTop default to 0 in the
    ''' constructor.
    ''' </summary>
    Public Property DisplayLeft() As Integer
        Get
            Return _DisplayLeft
        End Get
        Set(ByVal Value As Integer)
            _DisplayLeft = Value
        End Set
    End Property
    Public Property DisplayTop() As Integer
        Get
            Return _DisplayTop
        End Get
        Set(ByVal Value As Integer)
            _DisplayTop = Value
        End Set
    End Property
    Public Property TopMost() As Boolean
        Get
            Return _TopMost
        End Get
        Set(ByVal Value As Boolean)
            _TopMost = Value
        End Set
    End Property
    Public Property sukesuke() As Double
        Get
            Return _sukesuke
        End Get
        Set(ByVal Value As Double)
            _sukesuke = Value
        End Set
    End Property
    ''' <summary>
    ''' XmlSerializer reads and writes this as a Double through the property, so the XML form does
    ''' not depend on how CStr formats the string field.
    ''' </summary>
    Public Property Scaling() As Double
        Get
            ' _Scaling is only assigned "3" in the constructor or CStr output in the setter. With
            ' the default, the getter returns 3.0.
            Return CDbl(_Scaling)
        End Get
        Set(ByVal Value As Double)
            ' CStr formats with the current culture, and so does CDbl in the getter. For example,
            ' 2.5 is stored as "2.5" or "2,5" and reads back as 2.5 when the culture is the same.
            _Scaling = CStr(Value)
        End Set
    End Property
    Public Property Mikire() As Boolean
        Get
            Return _Mikire
        End Get
        Set(ByVal Value As Boolean)
            _Mikire = Value
        End Set
    End Property
    Public Property SoundWindowClose() As String
        Get
            Return _SoundWindowClose
        End Get
        Set(ByVal Value As String)
            _SoundWindowClose = Value
        End Set
    End Property
    ''' <summary>
    ''' XmlSerializer runs this constructor before applying the file. Any element missing from
    ''' Setting.xml keeps the value set here, so files without newer settings still load.
    ''' </summary>
    Sub New()
        ' Fields not assigned here keep their inline or type defaults. _SoundWindowClose is "",
        ' and _StopSecondHand, _DisableSecondHand, _DesktopPinning and _SplashScreen are False.
        _DisplayLeft = 0
        _DisplayTop = 0
        _SmoothSpeed = 250
        _TopMost = False
        ' Stored as the string "3", which the Scaling getter returns as 3.0.
        _Scaling = "3"
        _Mikire = False
        _sukesuke = 1
        _SkinID = "0"
        _ClickThrough = False
        _MouseHide = False
        _ToolTipDisable = False
        _Smooth = False
        _NoAnimation = False
        _NoStartUpGimmick = False
        _NoAntialiasing = False
        _SplashPosition = 4
        _SplashImage = ""
        '追加分
        _DateDisplay = True
        _TimeDisplay = True
        _WeekDisplay = True
        _PlaySound = True
        '乱数文字保持
        _RandomSkin = RANDOM_LIST.none
        ' An empty string is the default, and nothing in this class gives it a meaning.
        _language = ""
    End Sub
    ''' <summary>
    ''' Writes Setting.xml in the current working directory. FileMode.Create replaces an existing
    ''' file.
    ''' </summary>
    Sub SettingWrite()
        ' A new serializer is built on each call and covers only the public read/write properties
        ' of Settings.
        Dim testSerializer As New XmlSerializer(GetType(Settings))
        ' The relative path resolves against the current working directory. SettingWrite and
        ' SettingRead therefore see the same file only while that directory is unchanged.
        Dim myWriteFileStream As New FileStream("Setting.xml", FileMode.Create)
        ' Serializes Me, so any property changes made before this call are what gets written.
        testSerializer.Serialize(myWriteFileStream, Me)
        ' Nothing here catches exceptions. A failure opening the file or serializing propagates to
        ' the caller, unlike in SettingRead.
        myWriteFileStream.Close()
    End Sub
    ''' <summary>
    ''' Returns a new instance and never changes Me, so callers must use the return value.
    ''' </summary>
    Function SettingRead() As Settings
        ' Built before the Try, so an exception from the constructor of XmlSerializer is not
        ' swallowed by the Catch below.
        Dim testSerializer As New XmlSerializer(GetType(Settings))
        ' Created first, so an all-defaults instance is returned when the file is missing, locked
        ' or malformed and the exception is swallowed.
        Dim SettingTemp As New Settings
        ' The bare Catch swallows every exception. A missing file, a locked file, malformed XML or
        ' an unknown RANDOM_LIST name all end the same way, and the caller cannot tell defaults
        ' from a loaded file.
        Try
            ' FileMode.Open throws if the file is missing. FileAccess.Read lets a read-only file
            ' open. Using closes the stream even when Deserialize throws.
            Using myReadFileStream As New FileStream("Setting.xml", FileMode.Open, FileAccess.Read)
                ' SettingTemp is replaced only when Deserialize succeeds. A partial read never
                ' leaks out, because the earlier defaults instance is kept on failure.
                SettingTemp = DirectCast(testSerializer.Deserialize(myReadFileStream), Settings)
            End Using
        Catch
        End Try
        ' The caller must assign this result, for example to its own settings variable, because
        ' the instance SettingRead was called on keeps its old values.
        Return SettingTemp
    End Function
End Class
