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
                    resourceMan = New Global.System.Resources.ResourceManager("AlreRo_2020.Resources", GetType(Resources).Assembly)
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
        Friend ReadOnly Property Register_DC_Splash_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Register_DC_Splash_3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>A blank placeholder image.</summary>
        Friend ReadOnly Property Register_DC_Splash_Back() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Register_DC_Splash_Back", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>A blank placeholder image.</summary>
        Friend ReadOnly Property Register_DC_Splash_Back_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Register_DC_Splash_Back_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>A blank placeholder image.</summary>
        Friend ReadOnly Property exclamation() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("exclamation", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>A blank placeholder image.</summary>
        Friend ReadOnly Property TitleBlockUpdater_Excel_Link_Icon_Large() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TitleBlockUpdater_Excel_Link_Icon_Large", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>A blank placeholder image.</summary>
        Friend ReadOnly Property TitleBlockUpdater_AutoCAD_Icon_Large() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TitleBlockUpdater_AutoCAD_Icon_Large", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>A blank placeholder image.</summary>
        Friend ReadOnly Property AlreRo_inter_link_00() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AlreRo_inter_link_00", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>A blank placeholder image.</summary>
        Friend ReadOnly Property AlreRo_InterLink() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AlreRo_InterLink", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Textfile0() As String
            Get
                Return ResourceManager.GetString("Textfile0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property textfile2() As String
            Get
                Return ResourceManager.GetString("textfile2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property textfile3() As String
            Get
                Return ResourceManager.GetString("textfile3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property textfile4() As String
            Get
                Return ResourceManager.GetString("textfile4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property textfile5() As String
            Get
                Return ResourceManager.GetString("textfile5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TextFile6() As String
            Get
                Return ResourceManager.GetString("TextFile6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Textfile7() As String
            Get
                Return ResourceManager.GetString("Textfile7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Textfile8() As String
            Get
                Return ResourceManager.GetString("Textfile8", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
