Option Strict Off
Option Explicit On

Partial Public Class NewDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class PCodesDataTable
        Inherits Global.System.Data.TypedTableBase(Of PCodesRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Sub AddPCodesRow(ByVal row As PCodesRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Function AddPCodesRow( _
                    ByVal PCode As String,  _
                    ByVal Anal_Name As String,  _
                    ByVal PCode_Type As String,  _
                    ByVal Units As String,  _
                    ByVal Test_Method As String,  _
                    ByVal Det_Limit As Double,  _
                    ByVal Sig_Figs As Double,  _
                    ByVal Min_Limit As Double,  _
                    ByVal Max_Limit As Double,  _
                    ByVal Min_Criteria As Double,  _
                    ByVal Max_Criteria As Double,  _
                    ByVal Format_Str As String,  _
                    ByVal _Region As String,  _
                    ByVal Category As String,  _
                    ByVal Waterbody As String,  _
                    ByVal Other As String,  _
                    ByVal Remarks As String,  _
                    ByVal Convert_PCode As String,  _
                    ByVal Convert_Units As String,  _
                    ByVal Convert_Mult As Double,  _
                    ByVal WQX_CharacteristicName As String,  _
                    ByVal WQX_ResultSampFraction As String,  _
                    ByVal WQX_ResultMeasureUnit As String,  _
                    ByVal WQX_AnalyticalMethodIDContext As String,  _
                    ByVal WQX_AnalyticalMethodID As String,  _
                    ByVal WQX_AnalyticalMethodName As String,  _
                    ByVal WQX_AnalyticalMethodQualifType As String,  _
                    ByVal WQX_AnalyticalMethodDesc As String,  _
                    ByVal Create_Update As Date) As PCodesRow
            Dim rowPCodesRow As PCodesRow = CType(Me.NewRow,PCodesRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, PCode, Anal_Name, PCode_Type, Units, Test_Method, Det_Limit, Sig_Figs, Min_Limit, Max_Limit, Min_Criteria, Max_Criteria, Format_Str, _Region, Category, Waterbody, Other, Remarks, Convert_PCode, Convert_Units, Convert_Mult, WQX_CharacteristicName, WQX_ResultSampFraction, WQX_ResultMeasureUnit, WQX_AnalyticalMethodIDContext, WQX_AnalyticalMethodID, WQX_AnalyticalMethodName, WQX_AnalyticalMethodQualifType, WQX_AnalyticalMethodDesc, Create_Update}
            rowPCodesRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowPCodesRow)
            Return rowPCodesRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function FindByRecIDPCode(ByVal RecID As Integer, ByVal PCode As String) As PCodesRow
            Return CType(Me.Rows.Find(New Object() {RecID, PCode}),PCodesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As PCodesDataTable = CType(MyBase.Clone,PCodesDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New PCodesDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnRecID = MyBase.Columns("RecID")
            Me.columnPCode = MyBase.Columns("PCode")
            Me.columnAnal_Name = MyBase.Columns("Anal_Name")
            Me.columnPCode_Type = MyBase.Columns("PCode_Type")
            Me.columnUnits = MyBase.Columns("Units")
            Me.columnTest_Method = MyBase.Columns("Test_Method")
            Me.columnDet_Limit = MyBase.Columns("Det_Limit")
            Me.columnSig_Figs = MyBase.Columns("Sig_Figs")
            Me.columnMin_Limit = MyBase.Columns("Min_Limit")
            Me.columnMax_Limit = MyBase.Columns("Max_Limit")
            Me.columnMin_Criteria = MyBase.Columns("Min_Criteria")
            Me.columnMax_Criteria = MyBase.Columns("Max_Criteria")
            Me.columnFormat_Str = MyBase.Columns("Format_Str")
            Me.column_Region = MyBase.Columns("Region")
            Me.columnCategory = MyBase.Columns("Category")
            Me.columnWaterbody = MyBase.Columns("Waterbody")
            Me.columnOther = MyBase.Columns("Other")
            Me.columnRemarks = MyBase.Columns("Remarks")
            Me.columnConvert_PCode = MyBase.Columns("Convert_PCode")
            Me.columnConvert_Units = MyBase.Columns("Convert_Units")
            Me.columnConvert_Mult = MyBase.Columns("Convert_Mult")
            Me.columnWQX_CharacteristicName = MyBase.Columns("WQX_CharacteristicName")
            Me.columnWQX_ResultSampFraction = MyBase.Columns("WQX_ResultSampFraction")
            Me.columnWQX_ResultMeasureUnit = MyBase.Columns("WQX_ResultMeasureUnit")
            Me.columnWQX_AnalyticalMethodIDContext = MyBase.Columns("WQX_AnalyticalMethodIDContext")
            Me.columnWQX_AnalyticalMethodID = MyBase.Columns("WQX_AnalyticalMethodID")
            Me.columnWQX_AnalyticalMethodName = MyBase.Columns("WQX_AnalyticalMethodName")
            Me.columnWQX_AnalyticalMethodQualifType = MyBase.Columns("WQX_AnalyticalMethodQualifType")
            Me.columnWQX_AnalyticalMethodDesc = MyBase.Columns("WQX_AnalyticalMethodDesc")
            Me.columnCreate_Update = MyBase.Columns("Create_Update")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Private Sub InitClass()
            Me.columnRecID = New Global.System.Data.DataColumn("RecID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecID)
            Me.columnPCode = New Global.System.Data.DataColumn("PCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPCode)
            Me.columnAnal_Name = New Global.System.Data.DataColumn("Anal_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAnal_Name)
            Me.columnPCode_Type = New Global.System.Data.DataColumn("PCode_Type", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPCode_Type)
            Me.columnUnits = New Global.System.Data.DataColumn("Units", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnits)
            Me.columnTest_Method = New Global.System.Data.DataColumn("Test_Method", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTest_Method)
            Me.columnDet_Limit = New Global.System.Data.DataColumn("Det_Limit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDet_Limit)
            Me.columnSig_Figs = New Global.System.Data.DataColumn("Sig_Figs", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSig_Figs)
            Me.columnMin_Limit = New Global.System.Data.DataColumn("Min_Limit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMin_Limit)
            Me.columnMax_Limit = New Global.System.Data.DataColumn("Max_Limit", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMax_Limit)
            Me.columnMin_Criteria = New Global.System.Data.DataColumn("Min_Criteria", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMin_Criteria)
            Me.columnMax_Criteria = New Global.System.Data.DataColumn("Max_Criteria", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMax_Criteria)
            Me.columnFormat_Str = New Global.System.Data.DataColumn("Format_Str", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFormat_Str)
            Me.column_Region = New Global.System.Data.DataColumn("Region", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.column_Region)
            Me.columnCategory = New Global.System.Data.DataColumn("Category", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCategory)
            Me.columnWaterbody = New Global.System.Data.DataColumn("Waterbody", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWaterbody)
            Me.columnOther = New Global.System.Data.DataColumn("Other", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOther)
            Me.columnRemarks = New Global.System.Data.DataColumn("Remarks", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRemarks)
            Me.columnConvert_PCode = New Global.System.Data.DataColumn("Convert_PCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConvert_PCode)
            Me.columnConvert_Units = New Global.System.Data.DataColumn("Convert_Units", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConvert_Units)
            Me.columnConvert_Mult = New Global.System.Data.DataColumn("Convert_Mult", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConvert_Mult)
            Me.columnWQX_CharacteristicName = New Global.System.Data.DataColumn("WQX_CharacteristicName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWQX_CharacteristicName)
            Me.columnWQX_ResultSampFraction = New Global.System.Data.DataColumn("WQX_ResultSampFraction", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWQX_ResultSampFraction)
            Me.columnWQX_ResultMeasureUnit = New Global.System.Data.DataColumn("WQX_ResultMeasureUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWQX_ResultMeasureUnit)
            Me.columnWQX_AnalyticalMethodIDContext = New Global.System.Data.DataColumn("WQX_AnalyticalMethodIDContext", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWQX_AnalyticalMethodIDContext)
            Me.columnWQX_AnalyticalMethodID = New Global.System.Data.DataColumn("WQX_AnalyticalMethodID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWQX_AnalyticalMethodID)
            Me.columnWQX_AnalyticalMethodName = New Global.System.Data.DataColumn("WQX_AnalyticalMethodName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWQX_AnalyticalMethodName)
            Me.columnWQX_AnalyticalMethodQualifType = New Global.System.Data.DataColumn("WQX_AnalyticalMethodQualifType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWQX_AnalyticalMethodQualifType)
            Me.columnWQX_AnalyticalMethodDesc = New Global.System.Data.DataColumn("WQX_AnalyticalMethodDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWQX_AnalyticalMethodDesc)
            Me.columnCreate_Update = New Global.System.Data.DataColumn("Create_Update", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCreate_Update)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnRecID, Me.columnPCode}, true))
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint2", New Global.System.Data.DataColumn() {Me.columnPCode}, false))
            Me.columnRecID.AutoIncrement = true
            Me.columnRecID.AutoIncrementSeed = 1
            Me.columnRecID.AllowDBNull = false
            Me.columnPCode.AllowDBNull = false
            Me.columnPCode.Unique = true
            Me.columnPCode.MaxLength = 25
            Me.columnAnal_Name.Caption = "Analysis Name"
            Me.columnAnal_Name.MaxLength = 60
            Me.columnPCode_Type.Caption = "PCode Type"
            Me.columnPCode_Type.MaxLength = 60
            Me.columnUnits.MaxLength = 60
            Me.columnTest_Method.Caption = "Test Method"
            Me.columnTest_Method.MaxLength = 12
            Me.columnDet_Limit.Caption = "Det. Limit"
            Me.columnDet_Limit.DefaultValue = CType(0,Double)
            Me.columnSig_Figs.Caption = "Sig Figs"
            Me.columnSig_Figs.DefaultValue = CType(2,Double)
            Me.columnMin_Limit.Caption = "Min. Limit"
            Me.columnMax_Limit.Caption = "Max. Limit"
            Me.columnMin_Criteria.Caption = "Min. Crit."
            Me.columnMax_Criteria.Caption = "Max. Crit."
            Me.columnFormat_Str.Caption = "Fmt Str"
            Me.columnFormat_Str.DefaultValue = "w.2"
            Me.columnFormat_Str.MaxLength = 10
            Me.column_Region.MaxLength = 60
            Me.columnCategory.MaxLength = 60
            Me.columnWaterbody.MaxLength = 60
            Me.columnOther.MaxLength = 255
            Me.columnRemarks.MaxLength = 255
            Me.columnConvert_PCode.Caption = "Convert To"
            Me.columnConvert_PCode.MaxLength = 10
            Me.columnConvert_Units.Caption = "Units"
            Me.columnConvert_Units.DefaultValue = "mg/L"
            Me.columnConvert_Units.MaxLength = 12
            Me.columnConvert_Mult.Caption = "Multiplier"
            Me.columnConvert_Mult.DefaultValue = CType(1,Double)
            Me.columnWQX_CharacteristicName.Caption = "WQX Characteristic Name"
            Me.columnWQX_CharacteristicName.MaxLength = 120
            Me.columnWQX_ResultSampFraction.Caption = "WQX Sample Fraction"
            Me.columnWQX_ResultSampFraction.MaxLength = 25
            Me.columnWQX_ResultMeasureUnit.Caption = "WQX Units"
            Me.columnWQX_ResultMeasureUnit.MaxLength = 12
            Me.columnWQX_AnalyticalMethodIDContext.Caption = "WQX Method ID Context"
            Me.columnWQX_AnalyticalMethodIDContext.MaxLength = 20
            Me.columnWQX_AnalyticalMethodID.Caption = "WQX Method ID"
            Me.columnWQX_AnalyticalMethodID.MaxLength = 20
            Me.columnWQX_AnalyticalMethodName.Caption = "WQX Method Name"
            Me.columnWQX_AnalyticalMethodName.MaxLength = 120
            Me.columnWQX_AnalyticalMethodQualifType.Caption = "WQX Method Type"
            Me.columnWQX_AnalyticalMethodQualifType.MaxLength = 25
            Me.columnWQX_AnalyticalMethodDesc.Caption = "WQX Method Desc"
            Me.columnWQX_AnalyticalMethodDesc.MaxLength = 255
            Me.columnCreate_Update.Caption = "Updated"
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function NewPCodesRow() As PCodesRow
            Return CType(Me.NewRow,PCodesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New PCodesRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(PCodesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.PCodesRowChangedEvent) Is Nothing) Then
                RaiseEvent PCodesRowChanged(Me, New PCodesRowChangeEvent(CType(e.Row,PCodesRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.PCodesRowChangingEvent) Is Nothing) Then
                RaiseEvent PCodesRowChanging(Me, New PCodesRowChangeEvent(CType(e.Row,PCodesRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.PCodesRowDeletedEvent) Is Nothing) Then
                RaiseEvent PCodesRowDeleted(Me, New PCodesRowChangeEvent(CType(e.Row,PCodesRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.PCodesRowDeletingEvent) Is Nothing) Then
                RaiseEvent PCodesRowDeleting(Me, New PCodesRowChangeEvent(CType(e.Row,PCodesRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub RemovePCodesRow(ByVal row As PCodesRow)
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
            attribute2.FixedValue = "PCodesDataTable"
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
    Partial Public Class CCodesDataTable
        Inherits Global.System.Data.TypedTableBase(Of CCodesRow)
        
        Private columnRecID As Global.System.Data.DataColumn
        
        Private columnCCode As Global.System.Data.DataColumn
        
        Private columnCCode_Name As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        Private columnConvert_CCode As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "CCodes"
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
         Global.System.Obsolete("This API supports obsolete formatter-based serialization. It should not be called or extended by application code.")>  _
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
        
    End Class
    
End Class
