Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The noodle timer's sound, read from lanreBex.Resources.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("lanreBex.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property SoundNoodle() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("SoundNoodle", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
