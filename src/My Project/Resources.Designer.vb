Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The program's own images and icons (Resources.resx), as the resource designer gives them.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("cyraRio.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property MinAUF() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MinAUF"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MinZu() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MinZu"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PlSRV() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("PlSRV"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Rnok01() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Rnok01"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Rok01() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Rok01"), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
