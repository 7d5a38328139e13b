Option Strict Off
Option Explicit On

Partial Public Class NewDataSet
    Inherits Global.System.Data.DataSet
    
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class StationsDataTable
        Inherits Global.System.Data.TypedTableBase(Of StationsRow)
        
        Private columnRecID As Global.System.Data.DataColumn
        
        Private columnStation_ID As Global.System.Data.DataColumn
        
        Private columnStation_Name As Global.System.Data.DataColumn
        
        Private columnStation_Type As Global.System.Data.DataColumn
        
        Private columnData_Freq As Global.System.Data.DataColumn
        
        Private columnLatitude As Global.System.Data.DataColumn
        
        Private columnLongitude As Global.System.Data.DataColumn
        
        Private columnElevation As Global.System.Data.DataColumn
        
        Private columnHUC As Global.System.Data.DataColumn
        
        Private columnBranch_ID As Global.System.Data.DataColumn
        
        Private columnRiver_Mile As Global.System.Data.DataColumn
        
        Private columnReach_ID As Global.System.Data.DataColumn
        
        Private columnDr_Area As Global.System.Data.DataColumn
        
        Private columnAgency As Global.System.Data.DataColumn
        
        Private columnRef_ID As Global.System.Data.DataColumn
        
        Private columnRemarks As Global.System.Data.DataColumn
        
        Private columnOther As Global.System.Data.DataColumn
        
        Private columnWaterBodyType As Global.System.Data.DataColumn
        
        Private columnSite_ID As Global.System.Data.DataColumn
        
        Private columnSite_Name As Global.System.Data.DataColumn
        
        Private columnSite_Type As Global.System.Data.DataColumn
        
        Private columnBasin_Name As Global.System.Data.DataColumn
        
        Private columnState As Global.System.Data.DataColumn
        
        Private columnCounty_Name As Global.System.Data.DataColumn
        
        Private columnFIPS_Code As Global.System.Data.DataColumn
        
        Private columnEcoRegion As Global.System.Data.DataColumn
        
        Private columnPlanRegion As Global.System.Data.DataColumn
        
        Private columnWeight_1 As Global.System.Data.DataColumn
        
        Private columnWeight_2 As Global.System.Data.DataColumn
        
        Private columnWeight_3 As Global.System.Data.DataColumn
        
        Private columnWeight_4 As Global.System.Data.DataColumn
        
        Private columnConvert_Station_ID As Global.System.Data.DataColumn
        
        Private columnCreate_Update As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Stations"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
         Global.System.ObsoleteAttribute("This API supports obsolete formatter-based serialization. It should not be called or extended by application code.")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property RecIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Station_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStation_ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Station_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStation_Name
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Station_TypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStation_Type
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Data_FreqColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnData_Freq
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property LatitudeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLatitude
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property LongitudeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLongitude
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property ElevationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnElevation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property HUCColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHUC
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Branch_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBranch_ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property River_MileColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRiver_Mile
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Reach_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReach_ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Dr_AreaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDr_Area
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property AgencyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAgency
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Ref_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRef_ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property RemarksColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRemarks
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property OtherColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOther
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property WaterBodyTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWaterBodyType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Site_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSite_ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Site_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSite_Name
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Site_TypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSite_Type
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Basin_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBasin_Name
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property StateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnState
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property County_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCounty_Name
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property FIPS_CodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFIPS_Code
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property EcoRegionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEcoRegion
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property PlanRegionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPlanRegion
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Weight_1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnWeight_1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Weight_2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnWeight_2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Weight_3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnWeight_3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Weight_4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnWeight_4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Convert_Station_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnConvert_Station_ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Create_UpdateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCreate_Update
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As StationsRow
            Get
                Return CType(Me.Rows(index),StationsRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event StationsRowChanging As StationsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event StationsRowChanged As StationsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event StationsRowDeleting As StationsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event StationsRowDeleted As StationsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Sub AddStationsRow(ByVal row As StationsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Function AddStationsRow( _
                    ByVal Station_ID As String,  _
                    ByVal Station_Name As String,  _
                    ByVal Station_Type As String,  _
                    ByVal Data_Freq As String,  _
                    ByVal Latitude As Double,  _
                    ByVal Longitude As Double,  _
                    ByVal Elevation As Double,  _
                    ByVal HUC As String,  _
                    ByVal parentBranchesRowByRelation19 As BranchesRow,  _
                    ByVal River_Mile As Double,  _
                    ByVal Reach_ID As String,  _
                    ByVal Dr_Area As Double,  _
                    ByVal Agency As String,  _
                    ByVal Ref_ID As String,  _
                    ByVal Remarks As String,  _
                    ByVal Other As String,  _
                    ByVal WaterBodyType As String,  _
                    ByVal Site_ID As String,  _
                    ByVal Site_Name As String,  _
                    ByVal Site_Type As String,  _
                    ByVal Basin_Name As String,  _
                    ByVal State As String,  _
                    ByVal County_Name As String,  _
                    ByVal parentFIPSCodesRowByRelation22 As FIPSCodesRow,  _
                    ByVal EcoRegion As String,  _
                    ByVal PlanRegion As String,  _
                    ByVal Weight_1 As Double,  _
                    ByVal Weight_2 As Double,  _
                    ByVal Weight_3 As Double,  _
                    ByVal Weight_4 As Double,  _
                    ByVal Convert_Station_ID As String,  _
                    ByVal Create_Update As Date) As StationsRow
            Dim rowStationsRow As StationsRow = CType(Me.NewRow,StationsRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Station_ID, Station_Name, Station_Type, Data_Freq, Latitude, Longitude, Elevation, HUC, Nothing, River_Mile, Reach_ID, Dr_Area, Agency, Ref_ID, Remarks, Other, WaterBodyType, Site_ID, Site_Name, Site_Type, Basin_Name, State, County_Name, Nothing, EcoRegion, PlanRegion, Weight_1, Weight_2, Weight_3, Weight_4, Convert_Station_ID, Create_Update}
            If (Not (parentBranchesRowByRelation19) Is Nothing) Then
                columnValuesArray(9) = parentBranchesRowByRelation19(1)
            End If
            If (Not (parentFIPSCodesRowByRelation22) Is Nothing) Then
                columnValuesArray(24) = parentFIPSCodesRowByRelation22(1)
            End If
            rowStationsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowStationsRow)
            Return rowStationsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function FindByRecIDStation_ID(ByVal RecID As Integer, ByVal Station_ID As String) As StationsRow
            Return CType(Me.Rows.Find(New Object() {RecID, Station_ID}),StationsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As StationsDataTable = CType(MyBase.Clone,StationsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New StationsDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnRecID = MyBase.Columns("RecID")
            Me.columnStation_ID = MyBase.Columns("Station_ID")
            Me.columnStation_Name = MyBase.Columns("Station_Name")
            Me.columnStation_Type = MyBase.Columns("Station_Type")
            Me.columnData_Freq = MyBase.Columns("Data_Freq")
            Me.columnLatitude = MyBase.Columns("Latitude")
            Me.columnLongitude = MyBase.Columns("Longitude")
            Me.columnElevation = MyBase.Columns("Elevation")
            Me.columnHUC = MyBase.Columns("HUC")
            Me.columnBranch_ID = MyBase.Columns("Branch_ID")
            Me.columnRiver_Mile = MyBase.Columns("River_Mile")
            Me.columnReach_ID = MyBase.Columns("Reach_ID")
            Me.columnDr_Area = MyBase.Columns("Dr_Area")
            Me.columnAgency = MyBase.Columns("Agency")
            Me.columnRef_ID = MyBase.Columns("Ref_ID")
            Me.columnRemarks = MyBase.Columns("Remarks")
            Me.columnOther = MyBase.Columns("Other")
            Me.columnWaterBodyType = MyBase.Columns("WaterBodyType")
            Me.columnSite_ID = MyBase.Columns("Site_ID")
            Me.columnSite_Name = MyBase.Columns("Site_Name")
            Me.columnSite_Type = MyBase.Columns("Site_Type")
            Me.columnBasin_Name = MyBase.Columns("Basin_Name")
            Me.columnState = MyBase.Columns("State")
            Me.columnCounty_Name = MyBase.Columns("County_Name")
            Me.columnFIPS_Code = MyBase.Columns("FIPS_Code")
            Me.columnEcoRegion = MyBase.Columns("EcoRegion")
            Me.columnPlanRegion = MyBase.Columns("PlanRegion")
            Me.columnWeight_1 = MyBase.Columns("Weight_1")
            Me.columnWeight_2 = MyBase.Columns("Weight_2")
            Me.columnWeight_3 = MyBase.Columns("Weight_3")
            Me.columnWeight_4 = MyBase.Columns("Weight_4")
            Me.columnConvert_Station_ID = MyBase.Columns("Convert_Station_ID")
            Me.columnCreate_Update = MyBase.Columns("Create_Update")
        End Sub
        
    End Class
    
End Class
