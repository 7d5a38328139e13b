Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "18.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WRDB.Resources", GetType(Resources).Assembly)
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
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _126_Edit_16x16_72() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_126_Edit_16x16_72", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _Function() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_Function", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ActualSizeHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ActualSizeHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AddTable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AddTable", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AddTableHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AddTableHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AddToFavorites() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AddToFavorites", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ai() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ai", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ai1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ai1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ai2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ai2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ai3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ai3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Aquarius() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Aquarius", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ArrangeSideBySideHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ArrangeSideBySideHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ArrangeTables_5622_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ArrangeTables_5622_32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ArrangeWindowsHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ArrangeWindowsHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ArrowDn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ArrowDn", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ArrowLt() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ArrowLt", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ArrowRt() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ArrowRt", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ArrowUp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ArrowUp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AttachmentHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AttachmentHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BMDUtil() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BMDUtil", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property book_open() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("book_open", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Book_openHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Book_openHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Book_StackOfReportsHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Book_StackOfReportsHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Book_StackOfReportsHS1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Book_StackOfReportsHS1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnEditTS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnEditTS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Btngrap22() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Btngrap22", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Btngraph2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Btngraph2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtngraphDepth() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtngraphDepth", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtngraphHist() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtngraphHist", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtngraphLoadDur() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtngraphLoadDur", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtngraphLong() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtngraphLong", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtngraphProb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtngraphProb", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtngraphSelect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtngraphSelect", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtngraphSelectAll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtngraphSelectAll", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtngraphSelectNone() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtngraphSelectNone", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtngraphSelectWin() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtngraphSelectWin", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtngraphWidth() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtngraphWidth", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Btnnew2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Btnnew2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Btnopen2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Btnopen2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnOpenA2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnOpenA2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Btnopenm2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Btnopenm2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnopenR() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnopenR", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnOpens2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnOpens2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnopenT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnopenT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Btnrange2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Btnrange2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnrangeHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnrangeHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnRptP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnRptP", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnRptS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnRptS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnRptS1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnRptS1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnRptSP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnRptSP", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnRptSP1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnRptSP1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnRptSP11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnRptSP11", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnRptSP111() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnRptSP111", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnRptSP1111() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnRptSP1111", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnRptSP1112() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnRptSP1112", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnRptSP12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnRptSP12", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnSelectAll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnSelectAll", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BtnSelectAllHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BtnSelectAllHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btnWQ2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btnWQ2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BuilderDialog_movedown() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BuilderDialog_movedown", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Calculator() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Calculator", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Calculator1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Calculator1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CalculatorAgg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CalculatorAgg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CalculatorBMWP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CalculatorBMWP", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CalculatorDissMetals() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CalculatorDissMetals", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CalculatorDO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CalculatorDO", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CalculatorLoad() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CalculatorLoad", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CalculatorLowFlow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CalculatorLowFlow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CalculatorLSI() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CalculatorLSI", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CalculatorMissing() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CalculatorMissing", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CalculatorTSI() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CalculatorTSI", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CalculatorTSI1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CalculatorTSI1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CalculatorTSI11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CalculatorTSI11", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Calendar_scheduleHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Calendar_scheduleHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CascadeWindowsHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CascadeWindowsHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CascadeWindowsHS1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CascadeWindowsHS1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CDSNet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CDSNet", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ChangeSourceControl_13158() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ChangeSourceControl_13158", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Checkbox() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Checkbox", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CheckGrammarHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckGrammarHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ClearWindowContent() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ClearWindowContent", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Close() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Close", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Close_16x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Close_16x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property closehs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("closehs", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CollapseAll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CollapseAll", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Comment() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Comment", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property compareversionsHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("compareversionsHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property compareversionsHS1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("compareversionsHS1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Copy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Copy", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CopyFolder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CopyFolder", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CopyFolderHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CopyFolderHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CopyHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CopyHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Critical() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Critical", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Cut() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Cut", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CutHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CutHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DataContainer_MoveFirstHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DataContainer_MoveFirstHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DataContainer_MoveLastHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DataContainer_MoveLastHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DataContainer_MoveNextHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DataContainer_MoveNextHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DataContainer_MovePreviousHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DataContainer_MovePreviousHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Delete", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DeleteFolder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DeleteFolder", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property deletefolderhs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("deletefolderhs", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property deletehs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("deletehs", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DeleteTable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DeleteTable", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Document() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Document", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Document1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Document1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DoubleLeftArrowHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DoubleLeftArrowHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DoubleRightArrow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DoubleRightArrow", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DoubleRightArrowHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DoubleRightArrowHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Edit_RedoHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Edit_RedoHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Edit_UndoHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Edit_UndoHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EditInformation() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditInformation", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EditInformationHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditInformationHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EditTable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditTable", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EditTableHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditTableHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EnvelopeHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EnvelopeHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property EPDBIG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EPDBIG", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TALVONORGray() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TALVONORGray", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ExpandAll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ExpandAll", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property filldownhs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("filldownhs", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property filluphs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("filluphs", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Filter2HS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Filter2HS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Find() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Find", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FindHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FindHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FindNext() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FindNext", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FormRun() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormRun", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FormulaEvaluator() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormulaEvaluator", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Create Master Table.
        '''</summary>
        Friend ReadOnly Property frmPrefs_btnCreateMaster_Click_CreateMasterTable() As String
            Get
                Return ResourceManager.GetString("frmPrefs_btnCreateMaster_Click_CreateMasterTable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Enter the name of the new master table you wish to create.
        '''</summary>
        Friend ReadOnly Property frmPrefs_btnCreateMaster_Click_EnterTheNameOfTheNewMasterTableYouWishToCreate() As String
            Get
                Return ResourceManager.GetString("frmPrefs_btnCreateMaster_Click_EnterTheNameOfTheNewMasterTableYouWishToCreate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to That table already exists, either select it from the dropdown line or specify a different name..
        '''</summary>
        Friend ReadOnly Property frmPrefs_btnCreateMaster_Click_ThatTableAlreadyExistsEitherSelectItFromTheDropDownLineOrSpecifyADifferentName() As String
            Get
                Return ResourceManager.GetString("frmPrefs_btnCreateMaster_Click_ThatTableAlreadyExistsEitherSelectItFromTheDropDownLineOrSp" &
                        "ecifyADifferentName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to That table name prefix is reserved, specify a different name..
        '''</summary>
        Friend ReadOnly Property frmPrefs_btnCreateMaster_Click_ThatTableNamePrefixIsReservedSpecifyADifferentName() As String
            Get
                Return ResourceManager.GetString("frmPrefs_btnCreateMaster_Click_ThatTableNamePrefixIsReservedSpecifyADifferentName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to This workspace is configured so that all WRDB projects require a non-blank password.  This is done to enhance security in enterprise environments..
        '''</summary>
        Friend ReadOnly Property frmPrefs_btnOK_Click_ThisWorkspaceIsConfiguredSoThatAllWRDBProjectsRequireANonBlankPasswordThisIsDoneToEnhanceSecurityInEnterpriseEnvironments() As String
            Get
                Return ResourceManager.GetString("frmPrefs_btnOK_Click_ThisWorkspaceIsConfiguredSoThatAllWRDBProjectsRequireANonBlankPasswo" &
                        "rdThisIsDoneToEnhanceSecurityInEnterpriseEnvironments", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You must select a valid WRDB schema before continuing..
        '''</summary>
        Friend ReadOnly Property frmPrefs_btnOK_Click_YouMustSelectAValidWRDBSchemaBeforeContinuing() As String
            Get
                Return ResourceManager.GetString("frmPrefs_btnOK_Click_YouMustSelectAValidWRDBSchemaBeforeContinuing", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Successfully connected to database. The database user will _
        '''0have database privileges that allow table creation, deletion, editing, and updating..
        '''</summary>
        Friend ReadOnly Property frmPrefs_btnTest_Click_SuccessfullyConnectedToDatabaseTheDatabaseUserWill0HaveDatabasePrivilegesThatAllowTableCreationDeletion() As String
            Get
                Return ResourceManager.GetString("frmPrefs_btnTest_Click_SuccessfullyConnectedToDatabaseTheDatabaseUserWill0HaveDatabasePrivi" &
                        "legesThatAllowTableCreationDeletion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Test Connection.
        '''</summary>
        Friend ReadOnly Property frmPrefs_btnTest_Click_TestConnection() As String
            Get
                Return ResourceManager.GetString("frmPrefs_btnTest_Click_TestConnection", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Database Name.
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboDatabaseType_SelectedIndexChanged_DatabaseName() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboDatabaseType_SelectedIndexChanged_DatabaseName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Note: 0Tables are all stored inside a single database file..
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboDatabaseType_SelectedIndexChanged_Note0TablesAreAllStoredInsideASingleDatabaseFile() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboDatabaseType_SelectedIndexChanged_Note0TablesAreAllStoredInsideASingleDatabaseF" &
                        "ile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Note: This provider communicates with the database server using TCP/IP port number ({0}).  By default, you may have to configure your computer&apos;s (and workgroup&apos;s) firewall to allow traffic through this port..
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboDatabaseType_SelectedIndexChanged_NoteThisProviderCommunicatesWithTheDatabaseServerUsingTCPIPPortNumberPortByDefaultYouMayHaveToConfigureYourComputerAndWorkgroupSFirewallToAllowTrafficThroughThisPortInfo() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboDatabaseType_SelectedIndexChanged_NoteThisProviderCommunicatesWithTheDatabaseS" &
                        "erverUsingTCPIPPortNumberPortByDefaultYouMayHaveToConfigureYourComputerAndWorkg" &
                        "roupSFirewallToAllowTrafficThroughThisPortInfo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Schema Name.
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboDatabaseType_SelectedIndexChanged_SchemaName() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboDatabaseType_SelectedIndexChanged_SchemaName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Server Name.
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboDatabaseType_SelectedIndexChanged_ServerName() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboDatabaseType_SelectedIndexChanged_ServerName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to System DSN.
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboDatabaseType_SelectedIndexChanged_SystemDSN() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboDatabaseType_SelectedIndexChanged_SystemDSN", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The fdb database file MUST be stored in the root directory of the server..
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboDatabaseType_SelectedIndexChanged_TheFdbDatabaseFileMUSTBeStoredInTheRootDirectoryOfTheServer() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboDatabaseType_SelectedIndexChanged_TheFdbDatabaseFileMUSTBeStoredInTheRootDirecto" &
                        "ryOfTheServer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The username and password entries are optional and will normally not be used for this data provider..
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboDatabaseType_SelectedIndexChanged_TheUsernameAndPasswordEntriesAreOptionalAndWillNormallyNotBeUsedForThisDataProvider() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboDatabaseType_SelectedIndexChanged_TheUsernameAndPasswordEntriesAreOptionalAndWill" &
                        "NormallyNotBeUsedForThisDataProvider", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The Access provider has limited functionality and poor performance.  Consider using SQLite for a local storage data provider..
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboDatabaseType_SelectionChangeCommitted_TheAccessProviderHasLimitedFunctionalityAndPoorPerformanceConsiderUsingSQLiteForALocalStorageDataProvider() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboDatabaseType_SelectionChangeCommitted_TheAccessProviderHasLimitedFunctionalityAn" &
                        "dPoorPerformanceConsiderUsingSQLiteForALocalStorageDataProvider", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The DuckDB provider shows great promise for local data storage, like SQLite, but is not yet implemented.  Please select a different provider..
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboDatabaseType_SelectionChangeCommitted_TheDuckDBProviderShowsGreatPromiseForLocalDataStorageLikeSQLiteButIsNotYetImplementedPleaseSelectADifferentProvider() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboDatabaseType_SelectionChangeCommitted_TheDuckDBProviderShowsGreatPromiseForLoca" &
                        "lDataStorageLikeSQLiteButIsNotYetImplementedPleaseSelectADifferentProvider", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &lt;Create New Master Table&gt;.
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboMasterTable_DropDown_CreateNewMasterTable() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboMasterTable_DropDown_CreateNewMasterTable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Master Table.
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboMasterTable_DropDown_MasterTable() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboMasterTable_DropDown_MasterTable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No Master Tables have been identified for this project. What do you want to do?.
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboMasterTable_DropDown_NoMasterTablesHaveBeenIdentifiedForThisProjectWhatDoYouWantToDo() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboMasterTable_DropDown_NoMasterTablesHaveBeenIdentifiedForThisProjectWhatDoYouWan" &
                        "tToDo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Select a working table and change it to a master.
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboMasterTable_DropDown_SelectAWorkingTableAndChangeItToAMaster() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboMasterTable_DropDown_SelectAWorkingTableAndChangeItToAMaster", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You must select a valid WRDB schema before creating a master table..
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboMasterTable_DropDown_YouMustSelectAValidWRDBSchemaBeforeCreatingAMasterTable() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboMasterTable_DropDown_YouMustSelectAValidWRDBSchemaBeforeCreatingAMasterTable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Are you sure you want to change {0} from a working to a master table?..
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboMasterTable_SelectionChangeCommitted_AreYouSureYouWantToChange0FromAWorkingToAMasterTableNNNoteYouCanAlsoUseTheDatabaseExplorerToChangeDataTablesFromWorkingToMasterAndBack() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboMasterTable_SelectionChangeCommitted_AreYouSureYouWantToChange0FromAWorkingToAM" &
                        "asterTableNNNoteYouCanAlsoUseTheDatabaseExplorerToChangeDataTablesFromWorkingToM" &
                        "asterAndBack", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You cannot select Unknown schema version. It has been changed to {WRDB8}..
        '''</summary>
        Friend ReadOnly Property frmPrefs_cboSchemaVersion_SelectionChangeCommitted_YouCannotSelectUnknownSchemaVersionItHasBeenChangedToWRDB8() As String
            Get
                Return ResourceManager.GetString("frmPrefs_cboSchemaVersion_SelectionChangeCommitted_YouCannotSelectUnknownSchemaVersionItHasB" &
                        "eenChangedToWRDB8", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Select ODBC System {DSN} from list..
        '''</summary>
        Friend ReadOnly Property frmPrefs_GetDatabaseAsync_SelectODBCSystemDSNFromList() As String
            Get
                Return ResourceManager.GetString("frmPrefs_GetDatabaseAsync_SelectODBCSystemDSNFromList", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Starting in WRDB 7.0, it is no longer possible to dynamically create connection strings to non-standard database libraries.  Some new providers may be unavailable until state database specific connection classes are provided in the WRDB.Data library..
        '''</summary>
        Friend ReadOnly Property frmPrefs_GetDatabaseAsync_StartingInWRDB70ItIsNoLongerPossibleToDynamicallyCreateConnectionStringsToNonStandardDatabaseLibraries() As String
            Get
                Return ResourceManager.GetString("frmPrefs_GetDatabaseAsync_StartingInWRDB70ItIsNoLongerPossibleToDynamicallyCreateConnection" &
                        "StringsToNonStandardDatabaseLibraries", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Application Options.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_ApplicationOptions() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_ApplicationOptions", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &amp;Browse....
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_BRowse() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_BRowse", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Brow&amp;se....
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_Browse2() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_Browse2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cancel.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_Cancel() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_Cancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Collapse All Items.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_CollapseAllItems() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_CollapseAllItems", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Command Timeout (sec).
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_CommandTimeOutSec() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_CommandTimeOutSec", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cr&amp;eate....
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_Create() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_Create", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Database Name.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_DatabaseName() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_DatabaseName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Database &amp;Type.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_DatabaseType() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_DatabaseType", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Default role assigned to new users.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_DefaultRoleAssignedToNewUsers() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_DefaultRoleAssignedToNewUsers", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Directory Name.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_DirectoryName() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_DirectoryName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Expand All Items.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_ExpandAllItems() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_ExpandAllItems", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Help.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_Help() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_Help", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Login.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_Login() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_Login", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Ma&amp;ster Table Name.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_MasterTableName() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_MasterTableName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to OK.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_OK() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_OK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Password.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_Password() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_Password", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Preferences.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_Preferences() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_Preferences", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Project Database.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_ProjectDatabase() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_ProjectDatabase", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Project Options.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_ProjectOptions() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_ProjectOptions", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Project Security.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_ProjectSecurity() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_ProjectSecurity", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Request.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_Request() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_Request", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Reset Application Options, Recent Lists, and Info Messages.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_ResetApplicationOptionsRecentListsAndInfoMessages() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_ResetApplicationOptionsRecentListsAndInfoMessages", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Schema V&amp;ersion.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_SchemaVersion() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_SchemaVersion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Security.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_Security() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_Security", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to S&amp;elect from a list of currently-supported database providers.
        '''  Providers which WRDB suppor [rest of string was truncated]&quot;;.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_SelectFromAListOfCurrentlySupportedDatabaseProvidersProvidersWhichWRDBSupportButThatHaveNotBeenInstalledAreSurroundedWithParentheses() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_SelectFromAListOfCurrentlySupportedDatabaseProvidersProvidersW" &
                        "hichWRDBSupportButThatHaveNotBeenInstalledAreSurroundedWithParentheses", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Select the name of the data table which is being designated as the project&apos;s Master Table.  Existing tables are shown in the dropdown list..
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_SelectTheNameOfTheDataTableWhichIsBeingDesignatedAsTheProjectSMasterTableExistingTablesAreShownInTheDropDownList() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_SelectTheNameOfTheDataTableWhichIsBeingDesignatedAsTheProjectS" &
                        "MasterTableExistingTablesAreShownInTheDropDownList", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Supervisor Password. (blank to disable security).
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_SuperVisorPasswordBlankToDisableSecurity() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_SuperVisorPasswordBlankToDisableSecurity", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &amp;Test Connection....
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_TestConnection() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_TestConnection", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to This will prompt you for the name of a new master table which will be created..
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_ThisWillPromptYouForTheNameOfANewMasterTableWhichWillBeCreated() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_ThisWillPromptYouForTheNameOfANewMasterTableWhichWillBeCreated", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to User Name.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_UserName() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_UserName", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to User Options.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_UserOptions() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_UserOptions", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Use Windows Integrated Security.
        '''</summary>
        Friend ReadOnly Property frmPrefs_InitializeComponent_UseWindowsIntegratedSecurity() As String
            Get
                Return ResourceManager.GetString("frmPrefs_InitializeComponent_UseWindowsIntegratedSecurity", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Project Preferences are used to indicate where database files are located, and select a number of options that control the appearance and operation of WRDB.
        '''
        '''If you want to provide a measure of security to your project&apos;s tables, enter a project password.  This will require that you re-enter the password to gain access to some potentially-destructive features of WRDB.
        '''
        '''You can also set some preferences which will hide some advanced features, and force the database to be read-only to non-Supervisor users.
        '''
        '''Hint: To provi [rest of string was truncated]&quot;;.
        '''</summary>
        Friend ReadOnly Property frmPrefs_Label3_Text() As String
            Get
                Return ResourceManager.GetString("frmPrefs_Label3.Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Are you sure you want to clear all your custom application settings?  Note that all projects and their settings will be unaffected..
        '''</summary>
        Friend ReadOnly Property frmPrefs_lnkClearRecent_LinkClicked_AreYouSureYouWantToClearAllYourCustomApplicationSettingsNoteThatAllProjectsAndTheirSettingsWillBeUnaffected() As String
            Get
                Return ResourceManager.GetString("frmPrefs_lnkClearRecent_LinkClicked_AreYouSureYouWantToClearAllYourCustomApplicationSetting" &
                        "sNoteThatAllProjectsAndTheirSettingsWillBeUnaffected", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Select the database type/data provider you wish to use for this new project.  The online help manual describes the merits of each data provider..
        ''' Then, enter the required information for the database.
        '''</summary>
        Friend ReadOnly Property frmPrefs_LoadForm_SelectTheDatabaseTypeDataProviderYouWishToUseForThisNewProjectTheOnlineHelpManualDescribesTheMeritsOfEachDataProviderThenEnterTheRequiredInformationForTheDatabase() As String
            Get
                Return ResourceManager.GetString("frmPrefs_LoadForm_SelectTheDatabaseTypeDataProviderYouWishToUseForThisNewProjectTheOnlineHe" &
                        "lpManualDescribesTheMeritsOfEachDataProviderThenEnterTheRequiredInformationForTh" &
                        "eDatabase", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Change WRDB Schema Type.
        '''</summary>
        Friend ReadOnly Property frmPrefs_SaveForm_ChangeWRDBSchemaType() As String
            Get
                Return ResourceManager.GetString("frmPrefs_SaveForm_ChangeWRDBSchemaType", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Duplicate user name entries were found.  Make sure that you delete duplicates or correct your entries..
        '''</summary>
        Friend ReadOnly Property frmPrefs_SaveForm_DuplicateUserNameEntriesWereFoundMakeSureThatYouDeleteDuplicatesOrCorrectYourEntries() As String
            Get
                Return ResourceManager.GetString("frmPrefs_SaveForm_DuplicateUserNameEntriesWereFoundMakeSureThatYouDeleteDuplicatesOrCorrec" &
                        "tYourEntries", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Master table {0} was not found.  Do you want to create it?.
        '''</summary>
        Friend ReadOnly Property frmPrefs_SaveForm_MasterTable0WasNotFoundDoYouWantToCreateIt() As String
            Get
                Return ResourceManager.GetString("frmPrefs_SaveForm_MasterTable0WasNotFoundDoYouWantToCreateIt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ************************************
        '''ARE YOU SURE YOU WANT TO UPDATE ALL TABLES?
        '''
        '''Press OK to change the setting and modify all tables in the project.
        '''
        '''Press Cancel to leave setting unchanged..
        '''</summary>
        Friend ReadOnly Property frmPrefs_SaveForm_NNAreYouSureYouWantToUpdateAllTablesNNBOKChangeTheSettingAndModifyAllTablesInTheProjectNBCancelLeaveSettingUnchanged() As String
            Get
                Return ResourceManager.GetString("frmPrefs_SaveForm_NNAreYouSureYouWantToUpdateAllTablesNNBOKChangeTheSettingAndModifyAllTabl" &
                        "esInTheProjectNBCancelLeaveSettingUnchanged", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No Master Table has been specified for this project.  Do you want to create a new Master Table now?.
        '''</summary>
        Friend ReadOnly Property frmPrefs_SaveForm_NoMasterTableHasBeenSpecifiedForThisProjectDoYouWantToCreateANewMasterTableNow() As String
            Get
                Return ResourceManager.GetString("frmPrefs_SaveForm_NoMasterTableHasBeenSpecifiedForThisProjectDoYouWantToCreateANewMasterTabl" &
                        "eNow", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Select &lt;Create Master Table&gt; and designate a table as a Working Table..
        '''</summary>
        Friend ReadOnly Property frmPrefs_SaveForm_SelectCreateMasterTable() As String
            Get
                Return ResourceManager.GetString("frmPrefs_SaveForm_SelectCreateMasterTable", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The List of Allowed Users does not include your initials ({0}) which would prevent you from accessing this project in the future.  Therefore, your name has automatically been added to the list.  {NN}Note if you ever change your initials, entered on the Application Options tab as default initials for ownership, the presence of a list of allowed users may affect your ability to access this project.  You can manually edit the WRDB.INI file to change or remove any projects&apos; Allowed Users list..
        '''</summary>
        Friend ReadOnly Property frmPrefs_SaveForm_TheListOfAllowedUsersDoesNotIncludeYourInitials0WhichWouldPreventYouFromAccessingThisProjectInTheFutureThereforeYourNameHasAutomaticallyBeenAddedToTheListNNNoteIfYouEverChangeYourInitialsEnteredOnTheApplicationOptionsTabAsDefaultInitialsForOwnershipThePresenceOfAListOfAllowedUsersMayAffectYourAbilityToAccessThisProjectYouCanManuallyEditTheWRDBINIFileToChangeOrRemoveAnyProjectSAllowedUsersList() As String
            Get
                Return ResourceManager.GetString("frmPrefs_SaveForm_TheListOfAllowedUsersDoesNotIncludeYourInitials0WhichWouldPreventYouFromA" &
                        "ccessingThisProjectInTheFutureThereforeYourNameHasAutomaticallyBeenAddedToTheLi" &
                        "stNNNoteIfYouEverChangeYourInitialsEnteredOnTheApplicationOptionsTabAsDefaultIn" &
                        "itialsForOwnershipThePresenceOfAListOfAllowedUsersMayAffectYourAbilityToAccessT" &
                        "hisProjectYouCanManuallyEditTheWRDBINIFileToChangeOrRemoveAnyProjectSAllowedUse" &
                        "rsList", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to WRDB was unable to upgrade the table {0}.  That leaves your database in an indeterminate state &amp; we recommend that you create a new empty project and restore all data from your latest backup..
        '''</summary>
        Friend ReadOnly Property frmPrefs_SaveForm_WRDBWasUnableToUpgradeTheTable0ThatLeavesYourDatabaseInAnIndeterminateStateWeRecommendThatYouCreateANewEmptyProjectAndRestoreAllDataFromYourLatestBackup() As String
            Get
                Return ResourceManager.GetString("frmPrefs_SaveForm_WRDBWasUnableToUpgradeTheTable0ThatLeavesYourDatabaseInAnIndeterminateSta" &
                        "teWeRecommendThatYouCreateANewEmptyProjectAndRestoreAllDataFromYourLatestBackup", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You are trying to change a Schema Version setting, which requires WRDB to delete &amp; recreate the all tables.  Unfortunately, you don&apos;t currently have permission to create new tables.  You must log in to the database with higher permissions to create the empty table first, or restore this archive.  You can also change the schema version BACK to what it was before, which WILL NOT require table recreation..
        '''</summary>
        Friend ReadOnly Property frmPrefs_SaveForm_YouAreTryingToChangeSchemaVersionSettingWhichRequiresWRDBToDeleteAndRecreateTheAllTablesUnfortunatelyYouDonTCurrentlyHavePermissionToCreateNewTablesYouMustLogInToTheDatabaseWithHigherPermissionsToCreateTheEmptyTableFirstOrRestoreThisArchive() As String
            Get
                Return ResourceManager.GetString("frmPrefs_SaveForm_YouAreTryingToChangeSchemaVersionSettingWhichRequiresWRDBToDeleteAndRecre" &
                        "ateTheAllTablesUnfortunatelyYouDonTCurrentlyHavePermissionToCreateNewTablesYouM" &
                        "ustLogInToTheDatabaseWithHigherPermissionsToCreateTheEmptyTableFirstOrRestoreThi" &
                        "sArchive", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You have selected a different Schema Version setting.  This will require that all existing tables be deleted &amp; recreated using the appropriate schema.  This can take a considerable amount of time, so please be patient..
        '''</summary>
        Friend ReadOnly Property frmPrefs_SaveForm_YouHaveSelectedDifferentSchemaVersionSettingThisWillRequireThatAllExistingTablesBeDeletedAndRecreatedUsingTheAppropriateSchemaThisCanTakeAConsiderableAmountOfTimeSoPleaseBePatient() As String
            Get
                Return ResourceManager.GetString("frmPrefs_SaveForm_YouHaveSelectedDifferentSchemaVersionSettingThisWillRequireThatAllExistin" &
                        "gTablesBeDeletedAndRecreatedUsingTheAppropriateSchemaThisCanTakeAConsiderableAm" &
                        "ountOfTimeSoPleaseBePatient", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You must enter some initials for Ownership on the Application Options tab..
        '''</summary>
        Friend ReadOnly Property frmPrefs_SaveForm_YouMustEnterSomeInitialsForOwnershipOnTheApplicationOptionsTab() As String
            Get
                Return ResourceManager.GetString("frmPrefs_SaveForm_YouMustEnterSomeInitialsForOwnershipOnTheApplicationOptionsTab", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You must not change your own role to prohibited, or you will not be able to access the project again..
        '''</summary>
        Friend ReadOnly Property frmPrefs_SaveForm_YouMustNotChangeYourOwnRoleToProhibitedOrYouWillNotBeAbleToAccessTheProjectAgain() As String
            Get
                Return ResourceManager.GetString("frmPrefs_SaveForm_YouMustNotChangeYourOwnRoleToProhibitedOrYouWillNotBeAbleToAccessTheProje" &
                        "ctAgain", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You must select an existing or create a new Master Table before proceeding..
        '''</summary>
        Friend ReadOnly Property frmPrefs_SaveForm_YouMustSelectAnExistingOrCreateANewMasterTableBeforeProceeding() As String
            Get
                Return ResourceManager.GetString("frmPrefs_SaveForm_YouMustSelectAnExistingOrCreateANewMasterTableBeforeProceeding", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You must specify a valid name for the database server or file.  You can use &apos;{D}&apos; for the database name, and &apos;{DD}&apos; for the directory name placeholders..
        '''</summary>
        Friend ReadOnly Property frmPrefs_SaveForm_YouMustSpecifyAValidNameForTheDatabaseServerOrFile() As String
            Get
                Return ResourceManager.GetString("frmPrefs_SaveForm_YouMustSpecifyAValidNameForTheDatabaseServerOrFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to You selected a schema which uses smaller field sizes.  So, data MAY BE TRUNCATED.  {NN}If you haven&apos;t already done so, YOU SHOULD BACK UP YOUR PROJECT before proceeding!.
        '''</summary>
        Friend ReadOnly Property frmPrefs_SaveForm_YouSelectedSchemaUsesSmallerFieldSizesSoDataMAYBETRUNCATEDNNIfYouHavenTAlreadyDoneSoYOUSHOULDBACKUPYOURPROJECTBEFOREPROCEEDING() As String
            Get
                Return ResourceManager.GetString("frmPrefs_SaveForm_YouSelectedSchemaUsesSmallerFieldSizesSoDataMAYBETRUNCATEDNNIfYouHavenTAl" &
                        "readyDoneSoYOUSHOULDBACKUPYOURPROJECTBEFOREPROCEEDING", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Database {0} was not found.  Do you want to create it?.
        '''</summary>
        Friend ReadOnly Property frmPrefs_TestConnectionAsync_Database0WasNotFoundDoYouWantToCreateIt() As String
            Get
                Return ResourceManager.GetString("frmPrefs_TestConnectionAsync_Database0WasNotFoundDoYouWantToCreateIt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Database Password.
        '''</summary>
        Friend ReadOnly Property frmPrefs_TestConnectionAsync_DatabasePassword() As String
            Get
                Return ResourceManager.GetString("frmPrefs_TestConnectionAsync_DatabasePassword", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Either the firebird server couldn&apos;t be accessed, or the database {0} was not found.  Please check all connection and security settings. Do you want to attempt to create the specified database?.
        '''</summary>
        Friend ReadOnly Property frmPrefs_TestConnectionAsync_EitherTheFirebirdServerCouldnTBeAccessedOrTheDatabase0WasNotFoundPleaseCheckAllConnectionAndSecuritySettingsDoYouWantToAttemptToCreateTheSpecifiedDatabase() As String
            Get
                Return ResourceManager.GetString("frmPrefs_TestConnectionAsync_EitherTheFirebirdServerCouldnTBeAccessedOrTheDatabase0WasNotFou" &
                        "ndPleaseCheckAllConnectionAndSecuritySettingsDoYouWantToAttemptToCreateTheSpecif" &
                        "iedDatabase", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Once this database file is created with the specified password, you will not be able to access the data without resupplying it.  To make sure that you have entered it correctly, please re-enter it again below, and then store the password in a safe place..
        '''</summary>
        Friend ReadOnly Property frmPrefs_TestConnectionAsync_OnceThisDatabaseFileIsCreatedWithTheSpecifiedPasswordYouWillNotBeAbleToAccessTheDataWithoutResupplyingItToMakeSureThatYouHaveEnteredItCorrectlyPleaseReenterItAgainBelowAndThenStoreThePasswordInASafePlace() As String
            Get
                Return ResourceManager.GetString("frmPrefs_TestConnectionAsync_OnceThisDatabaseFileIsCreatedWithTheSpecifiedPasswordYouWillNo" &
                        "tBeAbleToAccessTheDataWithoutResupplyingItToMakeSureThatYouHaveEnteredItCorrect" &
                        "lyPleaseReenterItAgainBelowAndThenStoreThePasswordInASafePlace", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The directory you specified was not found.  Do you want to create it?.
        '''</summary>
        Friend ReadOnly Property frmPrefs_TestConnectionAsync_TheDirectoryYouSpecifiedWasNotFoundDoYouWantToCreateIt() As String
            Get
                Return ResourceManager.GetString("frmPrefs_TestConnectionAsync_TheDirectoryYouSpecifiedWasNotFoundDoYouWantToCreateIt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Unable to connect to Oracle because you do not have the necessary Oracle Client libraries installed.  These are not automatically installed by WRDB.  Please download and install these Client libraries before trying to access an Oracle database, or use a different database type.  Note that you must also install Oracle Database Access Components (ODAC) libraries..
        '''
        '''Available from www.Oracle.com.  Search for &quot;Download ODAC&quot;.
        '''</summary>
        Friend ReadOnly Property frmPrefs_TestConnectionAsync_UnableToConnectToOracleBecauseYouDoNotHaveTheNecessaryOracleClientLibrariesInstalledTheseAreNotAutomaticallyInstalledByWRDBPleaseDownloadAndInstallTheseClientLibrariesBeforeTryingToAccessAnOracleDatabaseOrUseADifferentDatabaseTypeNoteThatYouMustAlsoInstallOracleDatabaseAccessComponentsODACLibrariesAvailableFromWwwOracleComSearchForDownloadODAC() As String
            Get
                Return ResourceManager.GetString("frmPrefs_TestConnectionAsync_UnableToConnectToOracleBecauseYouDoNotHaveTheNecessaryOracleCl" &
                        "ientLibrariesInstalledTheseAreNotAutomaticallyInstalledByWRDBPleaseDownloadAndI" &
                        "nstallTheseClientLibrariesBeforeTryingToAccessAnOracleDatabaseOrUseADifferentDa" &
                        "tabaseTypeNoteThatYouMustAlsoInstallOracleDatabaseAccessComponentsODACLibrariesA" &
                        "vailableFromWwwOracleComSearchForDownloadODAC", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Unable to connect to specified data provider database.  Please check all connection and security settings..
        '''</summary>
        Friend ReadOnly Property frmPrefs_TestConnectionAsync_UnableToConnectToSpecifiedDataProviderDatabasePleaseCheckAllConnectionAndSecuritySettings() As String
            Get
                Return ResourceManager.GetString("frmPrefs_TestConnectionAsync_UnableToConnectToSpecifiedDataProviderDatabasePleaseCheckAllCo" &
                        "nnectionAndSecuritySettings", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Unable to create database on Firebird server.  This probably means that you cannot connect to the server, or your security settings are incorrect.{NN}NOTE: WRDB assumes that the Firebird Server is configured on this computer (or another database server that you have access to!, through your firewall).  The physical database files will be saved on the Firebird Server, in the root directory of the same drive where Windows is installed, and given the extension &apos;.FDB&apos;..
        '''</summary>
        Friend ReadOnly Property frmPrefs_TestConnectionAsync_UnableToCreateDatabaseOnFirebirdServerThisProbablyMeansThatYouCannotConnectToTheServerOrYourSecuritySettingsAreIncorrectNNNOTEWRDBAssumesThatTheFirebirdServerIsConfiguredOnThisComputerOrAnotherDatabaseServerThatYouHaveAccessToItThroughYourFirewallThePhysicalDatabaseFilesWillBeSavedOnTheFirebirdServerInTheRootDirectoryOfTheSameDriveWhereWindowsIsInstalledAndGivenTheExtensionFDB() As String
            Get
                Return ResourceManager.GetString("frmPrefs_TestConnectionAsync_UnableToCreateDatabaseOnFirebirdServerThisProbablyMeansThatYou" &
                        "CannotConnectToTheServerOrYourSecuritySettingsAreIncorrectNNNOTEWRDBAssumesThatT" &
                        "heFirebirdServerIsConfiguredOnThisComputerOrAnotherDatabaseServerThatYouHaveAcce" &
                        "ssToItThroughYourFirewallThePhysicalDatabaseFilesWillBeSavedOnTheFirebirdServer" &
                        "InTheRootDirectoryOfTheSameDriveWhereWindowsIsInstalledAndGivenTheExtensionFDB", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Warning.
        '''</summary>
        Friend ReadOnly Property frmPrefs_TestConnectionAsync_Warning() As String
            Get
                Return ResourceManager.GetString("frmPrefs_TestConnectionAsync_Warning", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &lt;You must select the Database Type and configure the connection before you can connect to a database.&gt;    .
        '''</summary>
        Friend ReadOnly Property frmPrefs_TestConnectionAsync_YouMustSelectTheDatabaseTypeAndConfigureTheConnectionBeforeYouCanConnect() As String
            Get
                Return ResourceManager.GetString("frmPrefs_TestConnectionAsync_YouMustSelectTheDatabaseTypeAndConfigureTheConnectionBeforeYouC" &
                        "anConnect", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Please reenter the password to confirm..
        '''</summary>
        Friend ReadOnly Property frmPrefs_txtProjectPassword_Validating_PleaseReenterThePasswordToConfirm() As String
            Get
                Return ResourceManager.GetString("frmPrefs_txtProjectPassword_Validating_PleaseReenterThePasswordToConfirm", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The two passwords did not match..
        '''</summary>
        Friend ReadOnly Property frmPrefs_txtProjectPassword_Validating_TheTwoPasswordsDidNotMatch() As String
            Get
                Return ResourceManager.GetString("frmPrefs_txtProjectPassword_Validating_TheTwoPasswordsDidNotMatch", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FullScreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FullScreen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FullScreenHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FullScreenHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GIS_Both() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GIS_Both", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GIS_Grid() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GIS_Grid", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GIS_Points() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GIS_Points", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GoLtr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoLtr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GoToNextHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToNextHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gotonextmsg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gotonextmsg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gotonextmsg1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gotonextmsg1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gotonextmsg11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gotonextmsg11", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gotonextmsg12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gotonextmsg12", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gotonextmsg2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gotonextmsg2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property GoToPrevious() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToPrevious", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gotopreviousmessage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gotopreviousmessage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gotopreviousmessage1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gotopreviousmessage1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Graph() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Graph", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property graphhs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("graphhs", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property graphhs1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("graphhs1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Help() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Help", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Help1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Help1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property HelpApplication() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HelpApplication", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property History() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("History", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Home() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Home", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Hourglass() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Hourglass", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property HTMLPage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HTMLPage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property HTMLPassword() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HTMLPassword", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Import() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Import", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ImportXML() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ImportXML", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property InsertPage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("InsertPage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property InsertPicture() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("InsertPicture", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property LineChart() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LineChart", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property loading_spinner() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("loading-spinner", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property loading_spinner_25x25() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("loading-spinner-25x25", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property loading_spinner1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("loading-spinner1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property loading_spinner2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("loading-spinner2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Logo_ACP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_ACP", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Logo_EPA() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_EPA", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Logo_TALVONOR() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_TALVONOR", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Logo_R() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_R", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Logo_EvraRen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_EvraRen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Logo_Welneria() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Logo_Welneria", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MapTileLayer() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MapTileLayer", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Microphone() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Microphone", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MicrophoneTalking() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MicrophoneTalking", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MultiSelect() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MultiSelect", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property NavForward() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NavForward", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property NewDocument() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NewDocument", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property NewFolder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NewFolder", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property NewMessage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NewMessage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property NewReport() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NewReport", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property NewReportHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NewReportHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property NewReportHS1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NewReportHS1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property NewWebsite() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NewWebsite", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property OK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Open() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Open", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Open1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Open1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Open2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Open2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property OpenFolder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OpenFolder", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property OpenFolder_16x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OpenFolder_16x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property openfolderhs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("openfolderhs", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property OpenLast1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OpenLast1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property OpenSelectedItem() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OpenSelectedItem", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Options() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Options", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property OptionsHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OptionsHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Organizer() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Organizer", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property OrgChartHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("OrgChartHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Paste() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Paste", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Paste1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Paste1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PasteHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PasteHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PauseHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PauseHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PlayHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PlayHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PowerBI() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PowerBI", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PreviousPageHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PreviousPageHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PreviousPageHS1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PreviousPageHS1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PrimaryKeyHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrimaryKeyHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PrimaryKeyHS1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrimaryKeyHS1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Print() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Print", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PrintPreview() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrintPreview", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PrintSetup() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrintSetup", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Project Preferences are used to indicate where database files are located, and select a number of options that control the appearance and operation of WRDB.
        '''
        '''If you want to provide a measure of security to your project&apos;s tables, enter a project password.  This will require that you re-enter the password to gain access to some potentially-destructive features of WRDB.
        '''
        '''You can also set some preferences which will hide some advanced features, and force the database to be read-only to non-Supervisor users.
        '''
        '''Hint: To provi [rest of string was truncated]&quot;;.
        '''</summary>
        Friend ReadOnly Property ProjectPreferences() As String
            Get
                Return ResourceManager.GetString("ProjectPreferences", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Project Preferences are used to indicate where database files are located, and select a number of options that control the appearance and operation of WRDB. [rest of string was truncated]&quot;;.
        '''</summary>
        Friend ReadOnly Property fif() As String
            Get
                Return ResourceManager.GetString("ProjectPreferencesAreUsedToIndicateWhereDatabaseFilesAreLocatedAndSelectANumberOfOptionsThatC" &
                        "ontrolTheAppearanceAndOperationOfWRDBNNIfYouWantToProvideAMeasureOfSecurityToYourProjectTab" &
                        "lesEnterAProjectPasswordThisWillRequireThatYouReenterThePasswordToGainAccessToSomePotentia" &
                        "llyDestructiveFeaturesOfWRDBYouCanAlsoSetSomePreferencesWhichWillHideSomeAdvancedFeaturesA" &
                        "ndForceTheDatabaseToBeReadOnlyToNonSupervisorUsersNNHintToProvideTheHighestSecurityForPass" &
                        "wordProtectedDataProvidersLikeOracleAndSQLServerTheProjectSupervisorCanConfigureTheProjec" &
                        "tPlaceTheWRDBIniFileOnANetworkShareAndRequireThatAllUsersReferenceThatFileForDataAccessSee" &
                        "TheOnlineHelpManualForMoreInformation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Properties() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Properties", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PropertiesHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PropertiesHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PushpinHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PushpinHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Python_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Python_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property QuickInfo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("QuickInfo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property R() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("R", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RadialChartHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RadialChartHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Refresh() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Refresh", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RefreshDocViewHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RefreshDocViewHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RefreshDocViewHS1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RefreshDocViewHS1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Relationships() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Relationships", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RemoveTable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RemoveTable", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ResizeHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ResizeHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Run() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Run", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Save() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Save", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SaveAll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SaveAll", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SaveAllHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SaveAllHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property saveHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("saveHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property saveHS1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("saveHS1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SCADA() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SCADA", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Seabird() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Seabird", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SearchWebHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SearchWebHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Send() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Send", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ShowAllComments() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowAllComments", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ShowAllCommentsHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowAllCommentsHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ShowGridlines() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowGridlines", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ShowGridlines2HS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowGridlines2HS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ShowGridlinesHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowGridlinesHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ShowRulelinesHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowRulelinesHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ShowRulelinesHS1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowRulelinesHS1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ShowRulelinesHS2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowRulelinesHS2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ShowRulelinesHS21() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowRulelinesHS21", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ShowRulelinesHS211() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowRulelinesHS211", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ShowRulelinesHS2111() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowRulelinesHS2111", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Sort() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Sort", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property StopHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StopHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SychronizeList() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SychronizeList", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SychronizeListHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SychronizeListHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Table() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Table", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Test() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Test", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TileWindowsHorizontallyHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TileWindowsHorizontallyHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TimeRange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TimeRange", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TimeRange1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TimeRange1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TreeView() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TreeView", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property user_16xLG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("user_16xLG", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property vb6tovb7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vb6tovb7", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Visible() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Visible", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Web() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Web", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property WindowsHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WindowsHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property WindowsHS1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WindowsHS1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property WRDB() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WRDB", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property WRDB_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WRDB_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property WRDB_241() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WRDB_241", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Wrdb24() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Wrdb24", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property WrdbBig() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WrdbBig", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property zoomextents() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoomextents", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property zoomhs() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoomhs", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property zoomhs1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoomhs1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ZoomHS2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomHS2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ZoomHS3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomHS3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property zoomin() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoomin", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property zoomout() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoomout", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property zoompan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoompan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ZoomPan1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomPan1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property zoomprev() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoomprev", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property zoomwin() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zoomwin", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ZoomWin1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomWin1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
