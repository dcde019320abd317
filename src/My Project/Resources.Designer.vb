Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    '''   A strongly-typed resource class, for looking up localized strings, etc.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Queue_Terminal.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property server() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("server", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property computer() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("computer", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ledCornerGray() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ledCornerGray", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property calculator() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("calculator", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property database1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("database1", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VB_logo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VB_logo", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property keyring_icon() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("keyring_icon", resourceCulture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
