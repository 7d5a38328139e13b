'------------------------------------------------------------------------------
' Strongly typed access to the part's resources (My/Resources/Resources.resx), in the usual generated style.
'------------------------------------------------------------------------------

Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WRDB.Download.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Parameter_Codes() As String
            Get
                Return ResourceManager.GetString("Parameter_Codes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Country_Codes() As String
            Get
                Return ResourceManager.GetString("Country_Codes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property StateCodes() As String
            Get
                Return ResourceManager.GetString("StateCodes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property blue_MarkerA() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("blue_MarkerA", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrowDn() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowDn", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrowLt() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowLt", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrowRt() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowRt", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ArrowUp() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ArrowUp", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ZoomPan1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ZoomPan1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Close_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Close_16x", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _126_Edit_16x16_72() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_126_Edit_16x16_72", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
