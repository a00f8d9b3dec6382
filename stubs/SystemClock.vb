''' <summary>
''' Stand-in for setting the system clock, which belongs to the host: compiled into 004_briviTix
''' so that its unqualified Today and TimeOfDay bind here. The getters give the real date and time;
''' the setters record what they were given and leave this machine's clock alone.
''' </summary>
Public Module SystemClock
    Public SetDate As Date
    Public SetTime As Date

    Public Property Today() As Date
        Get
            Return DateTime.Today
        End Get
        Set(ByVal value As Date)
            SetDate = value.Date
        End Set
    End Property

    Public Property TimeOfDay() As Date
        Get
            Return New Date(DateTime.Now.TimeOfDay.Ticks)
        End Get
        Set(ByVal value As Date)
            SetTime = New Date(value.TimeOfDay.Ticks)
        End Set
    End Property
End Module
