Option Strict On
Option Explicit On

Namespace My.Resources
    ''' <summary>
    ''' The program's icon and theme images (blank placeholders in Resources.resx).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Apotek.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Apotek() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Apotek"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property BELRAVIO_Medium() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BELRAVIO_Medium"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Green_Doted() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Green_Doted"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Light_Blue() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Light_Blue"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pink() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pink"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Silver() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Silver"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Violet() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Violet"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Yellow() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Yellow"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
