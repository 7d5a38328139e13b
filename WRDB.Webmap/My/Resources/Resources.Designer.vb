Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WRDB.Webmap.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property AddTable() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("AddTable", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property AddTable1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("AddTable1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property ArrangeWindowsHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ArrangeWindowsHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property ArrowDn() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ArrowDn", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property ArrowLt() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ArrowLt", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property ArrowRt() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ArrowRt", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property ArrowUp() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ArrowUp", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property BingHybrid() As String
            Get
                Return ResourceManager.GetString("BingHybrid", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property blue_MarkerA() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("blue_MarkerA", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property BMDUtil() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("BMDUtil", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Book_openHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Book_openHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Book_StackOfReportsHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Book_StackOfReportsHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Btngrap22() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Btngrap22", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Btngraph2() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Btngraph2", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Btngraph21() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Btngraph21", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Btngraph211() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Btngraph211", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Btngraph2111() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Btngraph2111", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Btngraph21111() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Btngraph21111", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Btngraph211111() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Btngraph211111", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Btngraph2111111() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Btngraph2111111", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property btnWQ2() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("btnWQ2", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Calendar_scheduleHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Calendar_scheduleHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property CascadeWindowsHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CascadeWindowsHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property CheckBoxHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckBoxHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property CheckBoxHS2() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckBoxHS2", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Close() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Close", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property closeHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("closeHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Collapse() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Collapse", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property CopyHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CopyHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property cursorHand() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("cursorHand", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property DataContainer_MoveFirstHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DataContainer_MoveFirstHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property DataContainer_MoveLastHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DataContainer_MoveLastHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property DataContainer_MoveNextHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DataContainer_MoveNextHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property DataContainer_MovePreviousHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DataContainer_MovePreviousHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property DataGrid() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DataGrid", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property DataGrid12() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DataGrid12", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property DeleteHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DeleteHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property DeleteHS1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("DeleteHS1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property EditGrid111() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EditGrid111", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property EditGrid12() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EditGrid12", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property EditInformation() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EditInformation", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property EditInformationHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EditInformationHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property EnvelopeHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EnvelopeHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Expand() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Expand", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property filldownhs() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("filldownhs", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property filluphs() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("filluphs", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property FindHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("FindHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property FullScreen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("FullScreen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property GoogleMap() As String
            Get
                Return ResourceManager.GetString("GoogleMap", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property GoogleSatellite() As String
            Get
                Return ResourceManager.GetString("GoogleSatellite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property GoToNextMessage() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToNextMessage", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property GoToPreviousMessage() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToPreviousMessage", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property GoToPreviousMessage1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToPreviousMessage1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property graphhs() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("graphhs", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Help() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Help", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property HighlightHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("HighlightHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Hourglass() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Hourglass", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property ImportXMLHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ImportXMLHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Legend() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Legend", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Map() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Map", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property NavForward() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("NavForward", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property NewReportHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("NewReportHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property NoDataTile() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("NoDataTile", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Open2() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Open2", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property OpenLast1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("OpenLast1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property PauseHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PauseHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property PlayHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PlayHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property PointerHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PointerHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property PreviousPageHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PreviousPageHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property PrintHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PrintHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property PropertiesHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PropertiesHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property PushpinHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PushpinHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property QuickInfo() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("QuickInfo", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property RecolorPictureHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("RecolorPictureHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property RemoveTable() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("RemoveTable", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property ResizeHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ResizeHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property RulerHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("RulerHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property SaveAllHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SaveAllHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property saveHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("saveHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property SearchWebHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SearchWebHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property SelectGrid() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SelectGrid", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property SelectGrid1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SelectGrid1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property SelectGrid11() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SelectGrid11", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property StopHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("StopHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property TableHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("TableHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property TimeRange() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("TimeRange", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property VoggGrid2() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("VoggGrid2", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property WCS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("WCS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property Web() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Web", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property WMSMap() As String
            Get
                Return ResourceManager.GetString("WMSMap", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property WRDB() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("WRDB", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property WrdbBig() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("WrdbBig", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property YahooMap() As String
            Get
                Return ResourceManager.GetString("YahooMap", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property YahooSatellite() As String
            Get
                Return ResourceManager.GetString("YahooSatellite", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ZoomExtents() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomExtents", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property ZoomHS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomHS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property ZoomIn() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomIn", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property ZoomOut() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomOut", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property ZoomPan() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomPan", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property ZoomPan1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomPan1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property ZoomPrev() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomPrev", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property ZoomWin() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomWin", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
    End Module
End Namespace
