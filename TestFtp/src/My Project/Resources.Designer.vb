Option Strict On
Option Explicit On

Namespace My.Resources

    'The program's images and icons, read from My Project\Resources.resx.
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("TestFtp.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property connected() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("connected"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property disconnected() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("disconnected"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Open() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Open"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property large_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("large_icon"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property list() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("list"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property details() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("details"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property thumbnails() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("thumbnails"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tiles() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("tiles"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
