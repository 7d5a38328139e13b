Option Strict Off
Option Explicit On

Partial Public Class NewDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class HiddenDataTable
        Inherits Global.System.Data.TypedTableBase(Of HiddenRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Test_TypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTest_Type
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
        Public ReadOnly Property CCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property LCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property SCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property QCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property RCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property ResultColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResult
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property CommentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnComment
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property ValidatedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValidated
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property OwnerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOwner
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Track_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTrack_ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Blob_TypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBlob_Type
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property BlobColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnBlob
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
        Default Public ReadOnly Property Item(ByVal index As Integer) As HiddenRow
            Get
                Return CType(Me.Rows(index),HiddenRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Sub AddHiddenRow(ByVal row As HiddenRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Function AddHiddenRow( _
                    ByVal Station_ID As String,  _
                    ByVal Date_Time As Date,  _
                    ByVal PCode As String,  _
                    ByVal PQual As String,  _
                    ByVal Units As String,  _
                    ByVal LEW_Pct As Double,  _
                    ByVal Depth_M As Double,  _
                    ByVal Sample_ID As String,  _
                    ByVal Sample_Type As String,  _
                    ByVal Test_Type As String,  _
                    ByVal Agency As String,  _
                    ByVal CCode As String,  _
                    ByVal LCode As String,  _
                    ByVal SCode As String,  _
                    ByVal QCode As String,  _
                    ByVal RCode As String,  _
                    ByVal Result As Double,  _
                    ByVal Comment As String,  _
                    ByVal Validated As Boolean,  _
                    ByVal Create_Update As Date,  _
                    ByVal Owner As String,  _
                    ByVal Track_ID As Integer,  _
                    ByVal Blob_Type As String,  _
                    ByVal Blob() As Byte) As HiddenRow
            Dim rowHiddenRow As HiddenRow = CType(Me.NewRow,HiddenRow)
            Dim columnValuesArray() As Object = New Object() {Nothing, Station_ID, Date_Time, PCode, PQual, Units, LEW_Pct, Depth_M, Sample_ID, Sample_Type, Test_Type, Agency, CCode, LCode, SCode, QCode, RCode, Result, Comment, Validated, Create_Update, Owner, Track_ID, Blob_Type, Blob}
            rowHiddenRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowHiddenRow)
            Return rowHiddenRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function FindByRecID(ByVal RecID As Integer) As HiddenRow
            Return CType(Me.Rows.Find(New Object() {RecID}),HiddenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As HiddenDataTable = CType(MyBase.Clone,HiddenDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New HiddenDataTable()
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
        Public Function NewHiddenRow() As HiddenRow
            Return CType(Me.NewRow,HiddenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New HiddenRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(HiddenRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.HiddenRowChangedEvent) Is Nothing) Then
                RaiseEvent HiddenRowChanged(Me, New HiddenRowChangeEvent(CType(e.Row,HiddenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.HiddenRowChangingEvent) Is Nothing) Then
                RaiseEvent HiddenRowChanging(Me, New HiddenRowChangeEvent(CType(e.Row,HiddenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.HiddenRowDeletedEvent) Is Nothing) Then
                RaiseEvent HiddenRowDeleted(Me, New HiddenRowChangeEvent(CType(e.Row,HiddenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.HiddenRowDeletingEvent) Is Nothing) Then
                RaiseEvent HiddenRowDeleting(Me, New HiddenRowChangeEvent(CType(e.Row,HiddenRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub RemoveHiddenRow(ByVal row As HiddenRow)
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
            attribute2.FixedValue = "HiddenDataTable"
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
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class SelectedRow
        Inherits Global.System.Data.DataRow
        
        Private tableSelected As SelectedDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableSelected = CType(Me.Table,SelectedDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property RecID() As Integer
            Get
                Return CType(Me(Me.tableSelected.RecIDColumn),Integer)
            End Get
            Set
                Me(Me.tableSelected.RecIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Station_ID() As String
            Get
                Return CType(Me(Me.tableSelected.Station_IDColumn),String)
            End Get
            Set
                Me(Me.tableSelected.Station_IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Date_Time() As Date
            Get
                Return CType(Me(Me.tableSelected.Date_TimeColumn),Date)
            End Get
            Set
                Me(Me.tableSelected.Date_TimeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property PCode() As String
            Get
                Return CType(Me(Me.tableSelected.PCodeColumn),String)
            End Get
            Set
                Me(Me.tableSelected.PCodeColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
