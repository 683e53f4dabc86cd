Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("LORLEVO.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Red_Light() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Red_Light", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Red_Ulight() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Red_Ulight", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Green_Light() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Green_Light", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Green_Ulight() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Green_Ulight", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Yellow_Light() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Yellow_Light", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Yellow_Ulight() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Yellow_Ulight", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LED_Light_G() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LED_Light_G", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LED_Ulight_G() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LED_Ulight_G", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 开关_合() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("开关_合", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 开关_断() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("开关_断", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
