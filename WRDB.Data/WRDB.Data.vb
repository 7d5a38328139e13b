' Defines the Master table of the typed NewDataSet: a 25-column DataTable keyed by an
' auto-incrementing RecID, with typed access to its columns, rows and row events. InitClass builds
' the columns in a fixed order and sets their key, null, length, caption and default rules.
' InitVars rebinds the column fields by name to a table's existing columns, which Clone relies on
' after copying the schema. Rows come in through NewMasterRow or the long AddMasterRow overload,
' which packs values in that same column order and takes six key values from optional parent rows.
' FindByRecID looks rows up by the primary key, the event overrides re-raise base notifications as
' typed events, and GetTypedTableSchema describes the table for XML schema consumers.
Option Explicit On

Partial Public Class NewDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class MasterDataTable
        Inherits Global.System.Data.TypedTableBase(Of MasterRow)
        
        ''' <summary>
        ''' The column properties from here down return the DataColumn objects held in the column
        ''' fields, so callers can index rows, build expressions or bind controls without spelling
        ''' column names as strings; a field is Nothing if InitVars ran against a table lacking that
        ''' column name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Sample_IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSample_ID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Sample_TypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSample_Type
            End Get
        End Property
        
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
                ' Counts every entry in the Rows collection, which still holds rows marked Deleted
                ' until changes are accepted, so this can exceed the number of live records.
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As MasterRow
            Get
                ' The cast always succeeds because NewRowFromBuilder makes every row of this table
                ' a MasterRow; an index below zero or at or past Count makes Rows(index) throw
                ' instead of returning Nothing.
                Return CType(Me.Rows(index),MasterRow)
            End Get
        End Property
        
        ''' <summary>
        ''' The four typed events below are raised only by the OnRow* overrides further down, each
        ''' after the matching base event, and carry the row already cast to MasterRow with the
        ''' original DataRowAction.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event MasterRowChanging As MasterRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event MasterRowChanged As MasterRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event MasterRowDeleting As MasterRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event MasterRowDeleted As MasterRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Sub AddMasterRow(ByVal row As MasterRow)
            ' The row must come from this table's NewMasterRow and must not already be in a table;
            ' Rows.Add rejects other rows and enforces the primary key, null and length rules set
            ' in InitClass.
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Function AddMasterRow( _
                    ByVal parentStationsRowByRelation13 As StationsRow,  _
                    ByVal Date_Time As Date,  _
                    ByVal parentPCodesRowByRelation14 As PCodesRow,  _
                    ByVal PQual As String,  _
                    ByVal Units As String,  _
                    ByVal LEW_Pct As Double,  _
                    ByVal Depth_M As Double,  _
                    ByVal Sample_ID As String,  _
                    ByVal Sample_Type As String,  _
                    ByVal Test_Type As String,  _
                    ByVal parentAgenciesRowByRelation18 As AgenciesRow,  _
                    ByVal parentCCodesRowByRelation15 As CCodesRow,  _
                    ByVal LCode As String,  _
                    ByVal SCode As String,  _
                    ByVal parentQCodesRowByRelation17 As QCodesRow,  _
                    ByVal parentRCodesRowByRelation16 As RCodesRow,  _
                    ByVal Result As Double,  _
                    ByVal Comment As String,  _
                    ByVal Validated As Boolean,  _
                    ByVal Create_Update As Date,  _
                    ByVal Owner As String,  _
                    ByVal Track_ID As Integer,  _
                    ByVal Blob_Type As String,  _
                    ByVal Blob() As Byte) As MasterRow
            ' NewRow goes through NewRowFromBuilder, so the cast to MasterRow is safe, and the new
            ' row already carries column defaults such as Validated = false.
            Dim rowMasterRow As MasterRow = CType(Me.NewRow,MasterRow)
            ' Positions follow the column order in InitClass, 0 = RecID through 24 = Blob. RecID
            ' stays Nothing so its auto-increment value is kept, and slots 1, 3, 11, 12, 15 and 16
            ' stay Nothing until a parent row fills them. For example, the first row added to an
            ' empty table gets RecID 1 and the next gets 2.
            Dim columnValuesArray() As Object = New Object() {Nothing, Nothing, Date_Time, Nothing, PQual, Units, LEW_Pct, Depth_M, Sample_ID, Sample_Type, Test_Type, Nothing, Nothing, LCode, SCode, Nothing, Nothing, Result, Comment, Validated, Create_Update, Owner, Track_ID, Blob_Type, Blob}
            ' Each parent row supplies its value at column index 1 for the matching foreign-key
            ' slot. When a parent is Nothing the slot keeps the row's default, so a missing
            ' Stations or PCodes parent leaves a non-nullable column empty and Rows.Add throws.
            If (Not (parentStationsRowByRelation13) Is Nothing) Then
                columnValuesArray(1) = parentStationsRowByRelation13(1)
            End If
            If (Not (parentPCodesRowByRelation14) Is Nothing) Then
                columnValuesArray(3) = parentPCodesRowByRelation14(1)
            End If
            If (Not (parentAgenciesRowByRelation18) Is Nothing) Then
                columnValuesArray(11) = parentAgenciesRowByRelation18(1)
            End If
            If (Not (parentCCodesRowByRelation15) Is Nothing) Then
                columnValuesArray(12) = parentCCodesRowByRelation15(1)
            End If
            If (Not (parentQCodesRowByRelation17) Is Nothing) Then
                columnValuesArray(15) = parentQCodesRowByRelation17(1)
            End If
            If (Not (parentRCodesRowByRelation16) Is Nothing) Then
                columnValuesArray(16) = parentRCodesRowByRelation16(1)
            End If
            ' Assigning ItemArray sets all 25 columns at once; the array length must equal the
            ' column count, and a string longer than its column's MaxLength is rejected here.
            rowMasterRow.ItemArray = columnValuesArray
            ' The row is only validated against constraints and raised through the change events
            ' once it is added; the caller gets back the same row instance that is now in the
            ' table.
            Me.Rows.Add(rowMasterRow)
            Return rowMasterRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function FindByRecID(ByVal RecID As Integer) As MasterRow
            ' Rows.Find searches on the primary key, which InitClass sets to RecID through the
            ' constraint created with isPrimaryKey true. It returns Nothing when no row has that
            ' RecID.
            Return CType(Me.Rows.Find(New Object() {RecID}),MasterRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' The base Clone copies the schema into a fresh instance obtained from CreateInstance,
            ' without copying rows.
            Dim cln As MasterDataTable = CType(MyBase.Clone,MasterDataTable)
            ' InitVars re-reads the column fields from the clone's own Columns collection, so its
            ' typed properties return the clone's columns rather than whatever the fields held
            ' before.
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            ' Returning this subclass makes the base Clone and Copy produce MasterDataTable
            ' instances, which is what the CType in Clone expects.
            Return New MasterDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Friend Sub InitVars()
            ' Each field is looked up by column name, so renaming a column in InitClass without
            ' changing the name here leaves the field Nothing and the matching typed property
            ' returns Nothing.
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
            ' Columns are added in the fixed order that AddMasterRow's value array depends on:
            ' RecID 0, Station_ID 1, Date_Time 2, PCode 3, PQual 4, Units 5, LEW_Pct 6, Depth_M 7,
            ' Sample_ID 8, Sample_Type 9, Test_Type 10, Agency 11, CCode 12, LCode 13, SCode 14,
            ' QCode 15, RCode 16, Result 17, Comment 18, Validated 19, Create_Update 20, Owner 21,
            ' Track_ID 22, Blob_Type 23, Blob 24.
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
            ' Blob holds a raw byte array and has no MaxLength, so its size is limited only by
            ' memory.
            Me.columnBlob = New Global.System.Data.DataColumn("Blob", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBlob)
            ' The constraint's true argument makes RecID the table's primary key, which
            ' FindByRecID and Rows.Find depend on and which rejects two rows with the same RecID.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnRecID}, true))
            ' With seed 1 and the default step of 1, rows added without a RecID are numbered 1, 2,
            ' 3 and so on in the order they are created.
            Me.columnRecID.AutoIncrement = true
            Me.columnRecID.AutoIncrementSeed = 1
            Me.columnRecID.AllowDBNull = false
            Me.columnRecID.Unique = true
            ' Station_ID, Date_Time and PCode must be set before a row is added; a row left empty
            ' in any of them fails on Rows.Add.
            Me.columnStation_ID.AllowDBNull = false
            Me.columnStation_ID.Caption = "Station ID"
            ' MaxLength applies only to string columns; a longer value is rejected when assigned.
            ' For example, Owner allows 3 characters, so a 4-character value fails.
            Me.columnStation_ID.MaxLength = 60
            Me.columnDate_Time.AllowDBNull = false
            Me.columnDate_Time.Caption = "Date/Time"
            Me.columnPCode.AllowDBNull = false
            Me.columnPCode.MaxLength = 25
            ' Captions are the short header text that data-bound grids can show in place of the
            ' column names; they do not change the names used by InitVars or by lookups.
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
            ' Gives every new row Validated = false unless a value is assigned, so the column
            ' never starts out null for rows made by NewMasterRow.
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
        Public Function NewMasterRow() As MasterRow
            ' Returns a detached row with defaults applied; it joins the table only after it is
            ' passed to AddMasterRow(row).
            Return CType(Me.NewRow,MasterRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' The base NewRow calls this, so every row this table creates is a MasterRow; the
            ' casts in Item, FindByRecID, NewMasterRow and the event overrides depend on it.
            Return New MasterRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            ' Tells the base class the row type to use when it builds row arrays, so those arrays
            ' are typed as MasterRow.
            Return GetType(MasterRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The base call comes first, so handlers of the plain RowChanged event run before
            ' handlers of MasterRowChanged for the same change.
            MyBase.OnRowChanged(e)
            RaiseEvent MasterRowChanged(Me, New MasterRowChangeEvent(CType(e.Row,MasterRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Handlers of MasterRowChanging run after the base RowChanging handlers and before the
            ' change is committed to the row.
            MyBase.OnRowChanging(e)
            RaiseEvent MasterRowChanging(Me, New MasterRowChangeEvent(CType(e.Row,MasterRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Raised after the delete has been applied, with the same row cast to MasterRow and
            ' the action from the base event.
            MyBase.OnRowDeleted(e)
            RaiseEvent MasterRowDeleted(Me, New MasterRowChangeEvent(CType(e.Row,MasterRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Raised before the delete takes effect, following the plain RowDeleting handlers.
            MyBase.OnRowDeleting(e)
            RaiseEvent MasterRowDeleting(Me, New MasterRowChangeEvent(CType(e.Row,MasterRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub RemoveMasterRow(ByVal row As MasterRow)
            ' Rows.Remove takes the row out of the collection at once instead of marking it
            ' Deleted, so no delete is recorded as a pending change for this row.
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            ' Builds a complex type whose content is a sequence of two wildcard elements: any
            ' number of XML Schema elements, then at least one diffgram element. Both are
            ' validated laxly.
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As NewDataSet = New NewDataSet()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            ' Decimal.MaxValue as MaxOccurs is how the schema object model states an unbounded
            ' number of occurrences.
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
            ' Two fixed attributes record the data set's namespace and the table type name, so a
            ' reader of the schema can tell which data set and table the type describes.
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "MasterDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' The data set's own schema is added to xs below unless xs already holds a
            ' byte-identical copy under the same target namespace; in either case the same complex
            ' type is returned.
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' The data set's schema is serialized once into s1 and compared against each
                    ' candidate already in xs.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' s2 is truncated before each candidate is written, so a shorter schema
                        ' never leaves trailing bytes from an earlier, longer one.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Only schemas with the same serialized length are compared byte by byte;
                        ' a length mismatch moves straight on to the next candidate.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' The loop advances both streams together and stops at the first
                            ' differing byte or at the end of s1; because the lengths match, s2
                            ' never runs out first.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 means every byte matched, so the schema is
                            ' already present and returns without adding it again.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' Runs on every exit from the Try, including the early Return, so both memory
                    ' streams are closed whether or not a match was found.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when xs has no schema for the target namespace or none of them matched byte
            ' for byte; the data set's schema is then added to the set.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
End Class
