Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The stopwatch's images and sounds, read from brisaRix.Resources.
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
                    resourceMan = New Global.System.Resources.ResourceManager("brisaRix.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property STW_base() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("STW_base", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property _stop() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_stop", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property b0() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b0", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property b1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property b2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property b3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property b4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b4", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property b5() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b5", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property b6() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b6", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property b7() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b7", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property b8() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b8", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property b9() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("b9", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property close_push() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("close_push", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property colon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("colon", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property mini_push() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mini_push", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property reset() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("reset", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property reset_push() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("reset_push", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property s0() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("s0", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property s1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("s1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property s2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("s2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property s3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("s3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property s4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("s4", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property s5() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("s5", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property s6() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("s6", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property s7() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("s7", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property s8() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("s8", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property s9() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("s9", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property start() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("start", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property start_push() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("start_push", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property stop_push() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("stop_push", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property STWsound1() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("STWsound1", resourceCulture)
            End Get
        End Property
        Friend ReadOnly Property STWsound2() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("STWsound2", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
