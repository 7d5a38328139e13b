Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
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
                    resourceMan = New Global.System.Resources.ResourceManager("WRDB.Graph.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property BtnSelectAllHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BtnSelectAllHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Builder_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Builder_16x", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CalculatorHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CalculatorHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Close_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Close_16x", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CopyHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CopyHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DeleteFolderHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeleteFolderHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DeleteHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DeleteHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Filter2HS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Filter2HS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GoToFirstMsg() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GoToFirstMsg", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GoToLastMsg() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GoToLastMsg", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GoToNextHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GoToNextHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GoToPrevious() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GoToPrevious", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GoToPreviousMessage() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GoToPreviousMessage", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Help() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Help", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property List_BulletsHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("List_BulletsHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NewDocumentHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NewDocumentHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NewReportHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NewReportHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Open() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Open", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OpenFolder_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OpenFolder_16x", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property OpenTable() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OpenTable", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PlayHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PlayHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PropertiesHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PropertiesHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RemoveFromCollection_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RemoveFromCollection_16x", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SearchWebHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SearchWebHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SelectAll_16x() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SelectAll_16x", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TextboxHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TextboxHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gotonextmsg() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("gotonextmsg", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property openfolderhs() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("openfolderhs", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property saveHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("saveHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
