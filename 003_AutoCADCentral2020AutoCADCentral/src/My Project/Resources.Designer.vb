Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>Strongly typed access to My Project/Resources.resx.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("AutoCAD_Central_2020.AutoCAD_Central_2020.Resources", GetType(Resources).Assembly)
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

        ''' <summary>A blank placeholder image.</summary>
        Friend ReadOnly Property AlreRo_2020_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AlreRo_2020_32x32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>A blank placeholder image.</summary>
        Friend ReadOnly Property AlreRo_2020_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AlreRo_2020_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
