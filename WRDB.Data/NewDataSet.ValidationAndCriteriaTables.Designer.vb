Option Strict Off
Option Explicit On

Partial Public Class NewDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class ValidationDataTable
        Inherits Global.System.Data.TypedTableBase(Of ValidationRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.ValidationRowDeletingEvent) Is Nothing) Then
                RaiseEvent ValidationRowDeleting(Me, New ValidationRowChangeEvent(CType(e.Row,ValidationRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub RemoveValidationRow(ByVal row As ValidationRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As NewDataSet = New NewDataSet()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "ValidationDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class CriteriaDataTable
        Inherits Global.System.Data.TypedTableBase(Of CriteriaRow)
        
        Private columnRecID As Global.System.Data.DataColumn
        
        Private columnRegGroup As Global.System.Data.DataColumn
        
        Private columnCritGroup As Global.System.Data.DataColumn
        
        Private columnPCode As Global.System.Data.DataColumn
        
        Private columnMonth_List As Global.System.Data.DataColumn
        
        Private columnPriority As Global.System.Data.DataColumn
        
        Private columnStation_ID As Global.System.Data.DataColumn
        
        Private columnStation_Type As Global.System.Data.DataColumn
        
        Private columnHUC As Global.System.Data.DataColumn
        
        Private columnBranch_ID As Global.System.Data.DataColumn
        
        Private columnReach_ID As Global.System.Data.DataColumn
        
        Private columnAgency As Global.System.Data.DataColumn
        
        Private columnRemarks As Global.System.Data.DataColumn
        
        Private columnOther As Global.System.Data.DataColumn
        
        Private columnWaterBodyType As Global.System.Data.DataColumn
        
        Private columnBasin_Name As Global.System.Data.DataColumn
        
        Private columnCounty_Name As Global.System.Data.DataColumn
        
        Private columnEcoRegion As Global.System.Data.DataColumn
        
        Private columnPlanRegion As Global.System.Data.DataColumn
        
        Private columnMin_Criteria As Global.System.Data.DataColumn
        
        Private columnMax_Criteria As Global.System.Data.DataColumn
        
        Private columnViolation_Type As Global.System.Data.DataColumn
        
        Private columnViolation_Freq As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Criteria"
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
         Global.System.Obsolete("This API supports obsolete formatter-based serialization. It should not be called " & _
            "or extended by application code.")>  _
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
        Public ReadOnly Property RegGroupColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRegGroup
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property CritGroupColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCritGroup
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property PCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Month_ListColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMonth_List
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property PriorityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPriority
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
        Public ReadOnly Property Station_TypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStation_Type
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
        Public ReadOnly Property Reach_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReach_ID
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
        Public ReadOnly Property Basin_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBasin_Name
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
        Public ReadOnly Property Min_CriteriaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMin_Criteria
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Max_CriteriaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnMax_Criteria
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Violation_TypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnViolation_Type
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Violation_FreqColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnViolation_Freq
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As CriteriaRow
            Get
                Return CType(Me.Rows(index),CriteriaRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event CriteriaRowChanging As CriteriaRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event CriteriaRowChanged As CriteriaRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event CriteriaRowDeleting As CriteriaRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event CriteriaRowDeleted As CriteriaRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Sub AddCriteriaRow(ByVal row As CriteriaRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Function AddCriteriaRow( _
                    ByVal RegGroup As String,  _
                    ByVal CritGroup As String,  _
                    ByVal parentPCodesRowByRelation24 As PCodesRow,  _
                    ByVal Month_List As String,  _
                    ByVal Priority As Double,  _
                    ByVal parentStationsRowByRelation23 As StationsRow,  _
                    ByVal Station_Type As String,  _
                    ByVal HUC As String,  _
                    ByVal parentBranchesRowByRelation25 As BranchesRow,  _
                    ByVal Reach_ID As String,  _
                    ByVal parentAgenciesRowByRelation26 As AgenciesRow,  _
                    ByVal Remarks As String,  _
                    ByVal Other As String,  _
                    ByVal WaterBodyType As String,  _
                    ByVal Basin_Name As String,  _
                    ByVal County_Name As String,  _
                    ByVal EcoRegion As String,  _
                    ByVal PlanRegion As String,  _
                    ByVal Min_Criteria As Double,  _
                    ByVal Max_Criteria As Double,  _
                    ByVal Violation_Type As String,  _
                    ByVal Violation_Freq As Double) As CriteriaRow
            Dim rowCriteriaRow As CriteriaRow = CType(Me.NewRow,CriteriaRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, RegGroup, CritGroup, Nothing, Month_List, Priority, Nothing, Station_Type, HUC, Nothing, Reach_ID, Nothing, Remarks, Other, WaterBodyType, Basin_Name, County_Name, EcoRegion, PlanRegion, Min_Criteria, Max_Criteria, Violation_Type, Violation_Freq}
            If (Not (parentPCodesRowByRelation24) Is Nothing) Then
                columnValuesArray(3) = parentPCodesRowByRelation24(1)
            End If
            If (Not (parentStationsRowByRelation23) Is Nothing) Then
                columnValuesArray(6) = parentStationsRowByRelation23(1)
            End If
            If (Not (parentBranchesRowByRelation25) Is Nothing) Then
                columnValuesArray(9) = parentBranchesRowByRelation25(1)
            End If
            If (Not (parentAgenciesRowByRelation26) Is Nothing) Then
                columnValuesArray(11) = parentAgenciesRowByRelation26(1)
            End If
            rowCriteriaRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowCriteriaRow)
            Return rowCriteriaRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function FindByRecIDRegGroupCritGroupPCodeMonth_List( _
                    ByVal RecID As Integer,  _
                    ByVal RegGroup As String,  _
                    ByVal CritGroup As String,  _
                    ByVal PCode As String,  _
                    ByVal Month_List As String) As CriteriaRow
            Return CType(Me.Rows.Find(New Object() {RecID, RegGroup, CritGroup, PCode, Month_List}),CriteriaRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As CriteriaDataTable = CType(MyBase.Clone,CriteriaDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New CriteriaDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnRecID = MyBase.Columns("RecID")
            Me.columnRegGroup = MyBase.Columns("RegGroup")
            Me.columnCritGroup = MyBase.Columns("CritGroup")
            Me.columnPCode = MyBase.Columns("PCode")
            Me.columnMonth_List = MyBase.Columns("Month_List")
            Me.columnPriority = MyBase.Columns("Priority")
            Me.columnStation_ID = MyBase.Columns("Station_ID")
            Me.columnStation_Type = MyBase.Columns("Station_Type")
            Me.columnHUC = MyBase.Columns("HUC")
            Me.columnBranch_ID = MyBase.Columns("Branch_ID")
            Me.columnReach_ID = MyBase.Columns("Reach_ID")
            Me.columnAgency = MyBase.Columns("Agency")
            Me.columnRemarks = MyBase.Columns("Remarks")
            Me.columnOther = MyBase.Columns("Other")
            Me.columnWaterBodyType = MyBase.Columns("WaterBodyType")
            Me.columnBasin_Name = MyBase.Columns("Basin_Name")
            Me.columnCounty_Name = MyBase.Columns("County_Name")
            Me.columnEcoRegion = MyBase.Columns("EcoRegion")
            Me.columnPlanRegion = MyBase.Columns("PlanRegion")
            Me.columnMin_Criteria = MyBase.Columns("Min_Criteria")
            Me.columnMax_Criteria = MyBase.Columns("Max_Criteria")
            Me.columnViolation_Type = MyBase.Columns("Violation_Type")
            Me.columnViolation_Freq = MyBase.Columns("Violation_Freq")
        End Sub
        
    End Class
    
End Class
