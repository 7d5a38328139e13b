Partial Public Class NewDataSet
    Inherits Global.System.Data.DataSet
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class WorkingDataTable
        Inherits Global.System.Data.TypedTableBase(Of WorkingRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Sub AddWorkingRow(ByVal row As WorkingRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Function AddWorkingRow( _
                    ByVal parentStationsRowByRelation7 As StationsRow,  _
                    ByVal Date_Time As Date,  _
                    ByVal parentPCodesRowByRelation8 As PCodesRow,  _
                    ByVal PQual As String,  _
                    ByVal Units As String,  _
                    ByVal LEW_Pct As Double,  _
                    ByVal Depth_M As Double,  _
                    ByVal Sample_ID As String,  _
                    ByVal Sample_Type As String,  _
                    ByVal Test_Type As String,  _
                    ByVal parentAgenciesRowByRelation12 As AgenciesRow,  _
                    ByVal parentCCodesRowByRelation9 As CCodesRow,  _
                    ByVal LCode As String,  _
                    ByVal SCode As String,  _
                    ByVal parentQCodesRowByRelation11 As QCodesRow,  _
                    ByVal parentRCodesRowByRelation10 As RCodesRow,  _
                    ByVal Result As Double,  _
                    ByVal Comment As String,  _
                    ByVal Validated As Boolean,  _
                    ByVal Create_Update As Date,  _
                    ByVal Owner As String,  _
                    ByVal Track_ID As Integer,  _
                    ByVal Blob_Type As String,  _
                    ByVal Blob() As Byte) As WorkingRow
            Dim rowWorkingRow As WorkingRow = CType(Me.NewRow,WorkingRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Nothing, Date_Time, Nothing, PQual, Units, LEW_Pct, Depth_M, Sample_ID, Sample_Type, Test_Type, Nothing, Nothing, LCode, SCode, Nothing, Nothing, Result, Comment, Validated, Create_Update, Owner, Track_ID, Blob_Type, Blob}
            If (Not (parentStationsRowByRelation7) Is Nothing) Then
                columnValuesArray(1) = parentStationsRowByRelation7(1)
            End If
            If (Not (parentPCodesRowByRelation8) Is Nothing) Then
                columnValuesArray(3) = parentPCodesRowByRelation8(1)
            End If
            If (Not (parentAgenciesRowByRelation12) Is Nothing) Then
                columnValuesArray(11) = parentAgenciesRowByRelation12(1)
            End If
            If (Not (parentCCodesRowByRelation9) Is Nothing) Then
                columnValuesArray(12) = parentCCodesRowByRelation9(1)
            End If
            If (Not (parentQCodesRowByRelation11) Is Nothing) Then
                columnValuesArray(15) = parentQCodesRowByRelation11(1)
            End If
            If (Not (parentRCodesRowByRelation10) Is Nothing) Then
                columnValuesArray(16) = parentRCodesRowByRelation10(1)
            End If
            rowWorkingRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowWorkingRow)
            Return rowWorkingRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function FindByRecID(ByVal RecID As Integer) As WorkingRow
            Return CType(Me.Rows.Find(New Object() {RecID}),WorkingRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As WorkingDataTable = CType(MyBase.Clone,WorkingDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New WorkingDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnRecID = MyBase.Columns("RecID")
            Me.columnStation_ID = MyBase.Columns("Station_ID")
            Me.columnDate_Time = MyBase.Columns("Date_Time")
            Me.columnPCode = MyBase.Columns("PCode")
            Me.columnPQual = MyBase.Columns("PQual")
            Me.columnUnits = MyBase.Columns("Units")
            Me.columnLEW_Pct = MyBase.Columns("LEW_Pct")
            Me.columnDepth_M = MyBase.Columns("Depth_M")
            Me.columnSample_ID = MyBase.Columns("Sample_ID")
            Me.columnSample_Type = MyBase.Columns("Sample_Type")
            Me.columnTest_Type = MyBase.Columns("Test_Type")
            Me.columnAgency = MyBase.Columns("Agency")
            Me.columnCCode = MyBase.Columns("CCode")
            Me.columnLCode = MyBase.Columns("LCode")
            Me.columnSCode = MyBase.Columns("SCode")
            Me.columnQCode = MyBase.Columns("QCode")
            Me.columnRCode = MyBase.Columns("RCode")
            Me.columnResult = MyBase.Columns("Result")
            Me.columnComment = MyBase.Columns("Comment")
            Me.columnValidated = MyBase.Columns("Validated")
            Me.columnCreate_Update = MyBase.Columns("Create_Update")
            Me.columnOwner = MyBase.Columns("Owner")
            Me.columnTrack_ID = MyBase.Columns("Track_ID")
            Me.columnBlob_Type = MyBase.Columns("Blob_Type")
            Me.columnBlob = MyBase.Columns("Blob")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Private Sub InitClass()
            Me.columnRecID = New Global.System.Data.DataColumn("RecID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecID)
            Me.columnStation_ID = New Global.System.Data.DataColumn("Station_ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStation_ID)
            Me.columnDate_Time = New Global.System.Data.DataColumn("Date_Time", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDate_Time)
            Me.columnPCode = New Global.System.Data.DataColumn("PCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPCode)
            Me.columnPQual = New Global.System.Data.DataColumn("PQual", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPQual)
            Me.columnUnits = New Global.System.Data.DataColumn("Units", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUnits)
            Me.columnLEW_Pct = New Global.System.Data.DataColumn("LEW_Pct", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLEW_Pct)
            Me.columnDepth_M = New Global.System.Data.DataColumn("Depth_M", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDepth_M)
            Me.columnSample_ID = New Global.System.Data.DataColumn("Sample_ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSample_ID)
            Me.columnSample_Type = New Global.System.Data.DataColumn("Sample_Type", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSample_Type)
            Me.columnTest_Type = New Global.System.Data.DataColumn("Test_Type", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTest_Type)
            Me.columnAgency = New Global.System.Data.DataColumn("Agency", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAgency)
            Me.columnCCode = New Global.System.Data.DataColumn("CCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCode)
            Me.columnLCode = New Global.System.Data.DataColumn("LCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLCode)
            Me.columnSCode = New Global.System.Data.DataColumn("SCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSCode)
            Me.columnQCode = New Global.System.Data.DataColumn("QCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQCode)
            Me.columnRCode = New Global.System.Data.DataColumn("RCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRCode)
            Me.columnResult = New Global.System.Data.DataColumn("Result", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResult)
            Me.columnComment = New Global.System.Data.DataColumn("Comment", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnComment)
            Me.columnValidated = New Global.System.Data.DataColumn("Validated", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValidated)
            Me.columnCreate_Update = New Global.System.Data.DataColumn("Create_Update", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCreate_Update)
            Me.columnOwner = New Global.System.Data.DataColumn("Owner", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOwner)
            Me.columnTrack_ID = New Global.System.Data.DataColumn("Track_ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTrack_ID)
            Me.columnBlob_Type = New Global.System.Data.DataColumn("Blob_Type", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBlob_Type)
            Me.columnBlob = New Global.System.Data.DataColumn("Blob", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBlob)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnRecID}, true))
            Me.columnRecID.AutoIncrement = true
            Me.columnRecID.AutoIncrementSeed = 1
            Me.columnRecID.AllowDBNull = false
            Me.columnRecID.Unique = true
            Me.columnStation_ID.AllowDBNull = false
            Me.columnStation_ID.Caption = "Station ID"
            Me.columnStation_ID.MaxLength = 60
            Me.columnDate_Time.AllowDBNull = false
            Me.columnDate_Time.Caption = "Date/Time"
            Me.columnPCode.AllowDBNull = false
            Me.columnPCode.MaxLength = 25
            Me.columnPQual.Caption = "PQ"
            Me.columnPQual.MaxLength = 255
            Me.columnUnits.MaxLength = 25
            Me.columnLEW_Pct.Caption = "Lew"
            Me.columnDepth_M.Caption = "Dep"
            Me.columnSample_ID.Caption = "ID"
            Me.columnSample_ID.MaxLength = 25
            Me.columnSample_Type.Caption = "Type"
            Me.columnSample_Type.MaxLength = 25
            Me.columnTest_Type.Caption = "Test"
            Me.columnTest_Type.MaxLength = 25
            Me.columnAgency.Caption = "Acy"
            Me.columnAgency.MaxLength = 5
            Me.columnCCode.Caption = "C"
            Me.columnCCode.MaxLength = 15
            Me.columnLCode.Caption = "L"
            Me.columnLCode.MaxLength = 5
            Me.columnSCode.Caption = "S"
            Me.columnSCode.MaxLength = 5
            Me.columnQCode.Caption = "Q"
            Me.columnQCode.MaxLength = 5
            Me.columnRCode.Caption = "R"
            Me.columnRCode.MaxLength = 5
            Me.columnComment.Caption = "Cmt"
            Me.columnComment.MaxLength = 255
            Me.columnValidated.Caption = "Val"
            Me.columnValidated.DefaultValue = false
            Me.columnCreate_Update.Caption = "Updated"
            Me.columnOwner.Caption = "Own"
            Me.columnOwner.MaxLength = 3
            Me.columnTrack_ID.Caption = "Trk"
            Me.columnBlob_Type.Caption = "Attach"
            Me.columnBlob_Type.MaxLength = 5
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function NewWorkingRow() As WorkingRow
            Return CType(Me.NewRow,WorkingRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New WorkingRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(WorkingRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.WorkingRowChangedEvent) Is Nothing) Then
                RaiseEvent WorkingRowChanged(Me, New WorkingRowChangeEvent(CType(e.Row,WorkingRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.WorkingRowChangingEvent) Is Nothing) Then
                RaiseEvent WorkingRowChanging(Me, New WorkingRowChangeEvent(CType(e.Row,WorkingRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.WorkingRowDeletedEvent) Is Nothing) Then
                RaiseEvent WorkingRowDeleted(Me, New WorkingRowChangeEvent(CType(e.Row,WorkingRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.WorkingRowDeletingEvent) Is Nothing) Then
                RaiseEvent WorkingRowDeleting(Me, New WorkingRowChangeEvent(CType(e.Row,WorkingRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub RemoveWorkingRow(ByVal row As WorkingRow)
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
            attribute2.FixedValue = "WorkingDataTable"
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
    Partial Public Class MasterDataTable
        Inherits Global.System.Data.TypedTableBase(Of MasterRow)
        
        Private columnRecID As Global.System.Data.DataColumn
        
        Private columnStation_ID As Global.System.Data.DataColumn
        
        Private columnDate_Time As Global.System.Data.DataColumn
        
        Private columnPCode As Global.System.Data.DataColumn
        
        Private columnPQual As Global.System.Data.DataColumn
        
        Private columnUnits As Global.System.Data.DataColumn
        
        Private columnLEW_Pct As Global.System.Data.DataColumn
        
        Private columnDepth_M As Global.System.Data.DataColumn
        
        Private columnSample_ID As Global.System.Data.DataColumn
        
        Private columnSample_Type As Global.System.Data.DataColumn
        
        Private columnTest_Type As Global.System.Data.DataColumn
        
        Private columnAgency As Global.System.Data.DataColumn
        
        Private columnCCode As Global.System.Data.DataColumn
        
        Private columnLCode As Global.System.Data.DataColumn
        
        Private columnSCode As Global.System.Data.DataColumn
        
        Private columnQCode As Global.System.Data.DataColumn
        
        Private columnRCode As Global.System.Data.DataColumn
        
        Private columnResult As Global.System.Data.DataColumn
        
        Private columnComment As Global.System.Data.DataColumn
        
        Private columnValidated As Global.System.Data.DataColumn
        
        Private columnCreate_Update As Global.System.Data.DataColumn
        
        Private columnOwner As Global.System.Data.DataColumn
        
        Private columnTrack_ID As Global.System.Data.DataColumn
        
        Private columnBlob_Type As Global.System.Data.DataColumn
        
        Private columnBlob As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Master"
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Station_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStation_ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Date_TimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDate_Time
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
        Public ReadOnly Property PQualColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPQual
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property UnitsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnUnits
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property LEW_PctColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLEW_Pct
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Depth_MColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDepth_M
            End Get
        End Property
        
    End Class
    
End Class
