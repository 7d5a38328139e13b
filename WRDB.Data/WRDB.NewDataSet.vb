' Holds two in-memory tables nested in NewDataSet: one of analytical method records (context,
' identifier, name, qualifier type, description) and one of field-name and valid-value pairs with
' an optional description. Each table builds its columns once in InitClass and keeps them in
' fields; InitVars binds those fields again by column name after a clone or deserialization. Rows
' come in through the Add…Row overloads, which fill ItemArray in column order and leave RecID to
' auto-increment. FindBy… looks rows up by the three-column primary key. Row notifications are
' re-raised as typed events after the base handling, and GetTypedTableSchema gives the XML
' serializer a schema that adds the dataset's schema to the set at most once per identical copy.
Option Strict Off
Option Explicit On

Partial Public Class NewDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class WQXMethodsDataTable
        Inherits Global.System.Data.TypedTableBase(Of WQXMethodsRow)
        
        ''' <summary>
        ''' Creates a row, fills it from the arguments and appends it to the table in one call,
        ''' returning the attached row. The context and identifier are required columns, so passing
        ''' Nothing for either makes the add fail. A value longer than its column's MaxLength is
        ''' also rejected.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Function AddWQXMethodsRow(ByVal WQX_AnalyticalMethodIDContext As String, ByVal WQX_AnalyticalMethodID As String, ByVal WQX_AnalyticalMethodName As String, ByVal WQX_AnalyticalMethodQualifType As String, ByVal WQX_AnalyticalMethodDesc As String) As WQXMethodsRow
            Dim rowWQXMethodsRow As WQXMethodsRow = CType(Me.NewRow,WQXMethodsRow)
            ' The array follows the column order set in InitClass. The leading Nothing leaves
            ' RecID at the auto-increment value that NewRow already assigned, so a table whose
            ' last RecID is 4 gives this row 5.
            Dim columnValuesArray() As Object = New Object() {Nothing, WQX_AnalyticalMethodIDContext, WQX_AnalyticalMethodID, WQX_AnalyticalMethodName, WQX_AnalyticalMethodQualifType, WQX_AnalyticalMethodDesc}
            rowWQXMethodsRow.ItemArray = columnValuesArray
            ' Adding checks the primary-key constraint and the non-null rules. A duplicate (RecID,
            ' context, identifier) triple raises an exception, and the row is not added.
            Me.Rows.Add(rowWQXMethodsRow)
            Return rowWQXMethodsRow
        End Function
        
        ''' <summary>
        ''' Looks a row up by the full primary key built in InitClass and returns Nothing when no
        ''' row matches. All three parts must match, so the context and identifier alone are not
        ''' enough to find a row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function FindByRecIDWQX_AnalyticalMethodIDContextWQX_AnalyticalMethodID(ByVal RecID As Integer, ByVal WQX_AnalyticalMethodIDContext As String, ByVal WQX_AnalyticalMethodID As String) As WQXMethodsRow
            ' The values must be in primary-key column order (RecID, context, identifier), because
            ' Rows.Find pairs them with the key columns by position.
            Return CType(Me.Rows.Find(New Object() {RecID, WQX_AnalyticalMethodIDContext, WQX_AnalyticalMethodID}),WQXMethodsRow)
        End Function
        
        ''' <summary>
        ''' The copy has the same schema but no rows, typed as this table class.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As WQXMethodsDataTable = CType(MyBase.Clone,WQXMethodsDataTable)
            ' The base clone rebuilds the columns on the new instance, so its cached column fields
            ' must be looked up again by name to point at the columns it actually holds.
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' The base DataTable calls this whenever it needs a fresh instance of the same class, for
        ''' example while cloning, so copies stay strongly typed.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New WQXMethodsDataTable()
        End Function
        
        ''' <summary>
        ''' Binds each cached column field to the column of the same name already in the collection.
        ''' A name that is not present leaves its field Nothing, so renaming a column here and in
        ''' InitClass must be done together.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnRecID = MyBase.Columns("RecID")
            Me.columnWQX_AnalyticalMethodIDContext = MyBase.Columns("WQX_AnalyticalMethodIDContext")
            Me.columnWQX_AnalyticalMethodID = MyBase.Columns("WQX_AnalyticalMethodID")
            Me.columnWQX_AnalyticalMethodName = MyBase.Columns("WQX_AnalyticalMethodName")
            Me.columnWQX_AnalyticalMethodQualifType = MyBase.Columns("WQX_AnalyticalMethodQualifType")
            Me.columnWQX_AnalyticalMethodDesc = MyBase.Columns("WQX_AnalyticalMethodDesc")
        End Sub
        
        ''' <summary>
        ''' Builds the schema from scratch for a new table: six columns, then the key, then the
        ''' per-column rules. It runs only from the parameterless path, while InitVars covers tables
        ''' whose columns already exist.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Private Sub InitClass()
            ' The order in which columns are added here fixes their ItemArray positions used by
            ' AddWQXMethodsRow, so reordering these lines shifts every value passed there.
            Me.columnRecID = New Global.System.Data.DataColumn("RecID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecID)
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
            ' Passing true makes this unique constraint the table's primary key, which is what
            ' Rows.Find in FindByRecID… relies on. Because RecID is part of the key and
            ' auto-increments, two rows with the same context and identifier can still coexist.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnRecID, Me.columnWQX_AnalyticalMethodIDContext, Me.columnWQX_AnalyticalMethodID}, true))
            ' The seed is 1 and the default step is 1, so an empty table numbers its rows 1, 2, 3
            ' in the order NewRow is called.
            Me.columnRecID.AutoIncrement = true
            Me.columnRecID.AutoIncrementSeed = 1
            Me.columnRecID.AllowDBNull = false
            ' The context and identifier are key columns, so they may not be null; name, type and
            ' description are left nullable.
            Me.columnWQX_AnalyticalMethodIDContext.AllowDBNull = false
            Me.columnWQX_AnalyticalMethodIDContext.Caption = "WQX Method ID Context"
            ' MaxLength limits string values stored in the column; assigning a 21-character
            ' context is rejected.
            Me.columnWQX_AnalyticalMethodIDContext.MaxLength = 20
            Me.columnWQX_AnalyticalMethodID.AllowDBNull = false
            Me.columnWQX_AnalyticalMethodID.Caption = "WQX Method ID"
            Me.columnWQX_AnalyticalMethodID.MaxLength = 20
            ' Captions only change how the columns are labelled when bound for display; code still
            ' addresses them by their column names.
            Me.columnWQX_AnalyticalMethodName.Caption = "WQX Method Name"
            Me.columnWQX_AnalyticalMethodName.MaxLength = 120
            Me.columnWQX_AnalyticalMethodQualifType.Caption = "WQX Method Type"
            Me.columnWQX_AnalyticalMethodQualifType.MaxLength = 25
            Me.columnWQX_AnalyticalMethodDesc.Caption = "WQX Method Desc"
            Me.columnWQX_AnalyticalMethodDesc.MaxLength = 255
        End Sub
        
        ''' <summary>
        ''' Returns a detached row with its RecID already assigned; it joins the table only after it
        ''' is passed to Rows.Add.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function NewWQXMethodsRow() As WQXMethodsRow
            Return CType(Me.NewRow,WQXMethodsRow)
        End Function
        
        ''' <summary>
        ''' The base table calls this for every new row so that NewRow and loading return instances
        ''' of the typed row class.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New WQXMethodsRow(builder)
        End Function
        
        ''' <summary>
        ''' Tells the base table which row class to expect, matching NewRowFromBuilder.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(WQXMethodsRow)
        End Function
        
        ''' <summary>
        ''' Runs the base handling first so the untyped RowChanged event fires before the typed one,
        ''' then wraps the row and action for typed listeners.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            ' The hidden backing field of the event is Nothing when no handler is attached, so the
            ' wrapper object is created only when someone is listening.
            If (Not (Me.WQXMethodsRowChangedEvent) Is Nothing) Then
                RaiseEvent WQXMethodsRowChanged(Me, New WQXMethodsRowChangeEvent(CType(e.Row,WQXMethodsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised before a change is committed, in the same base-then-typed order as OnRowChanged.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.WQXMethodsRowChangingEvent) Is Nothing) Then
                RaiseEvent WQXMethodsRowChanging(Me, New WQXMethodsRowChangeEvent(CType(e.Row,WQXMethodsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Re-raises deletions as a typed event after the base DataTable has handled them.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.WQXMethodsRowDeletedEvent) Is Nothing) Then
                RaiseEvent WQXMethodsRowDeleted(Me, New WQXMethodsRowChangeEvent(CType(e.Row,WQXMethodsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised before a row is deleted, with the base event first.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.WQXMethodsRowDeletingEvent) Is Nothing) Then
                RaiseEvent WQXMethodsRowDeleting(Me, New WQXMethodsRowChangeEvent(CType(e.Row,WQXMethodsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Rows.Remove takes the row out of the collection at once instead of marking it Deleted,
        ''' so an adapter update will not see it as a deletion.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub RemoveWQXMethodsRow(ByVal row As WQXMethodsRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Called by the XML serializer through XmlSchemaProvider to describe this table as a
        ''' complex type. The type accepts schema content and then a diffgram, and its fixed
        ''' attributes name the dataset namespace and this table type. The dataset's own schema is
        ''' added to xs unless an identical one is already there.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            ' A throwaway dataset instance supplies the namespace and the serializable schema for
            ' this dataset class.
            Dim ds As NewDataSet = New NewDataSet()
            ' The first wildcard lets an inline XML Schema appear zero or more times, with lax
            ' validation.
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            ' Decimal.MaxValue is how XmlSchemaAny expresses an unbounded maximum.
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            ' The second wildcard takes exactly the diffgram section that carries the row data,
            ' which must appear at least once.
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            ' Fixed attribute values let a reader tell which dataset namespace and which table
            ' class the serialized content belongs to.
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "WQXMethodsDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' Schema sets may hold several schemas for one target namespace, so presence alone
            ' does not prove this exact schema is there.
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    ' The dataset schema is serialized once into s1 and then compared against each
                    ' candidate's bytes.
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        ' s2 is reused for every candidate, so it is truncated before each write.
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Schemas of different byte length cannot be identical, so the byte
                        ' comparison runs only on equal lengths.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Both streams advance together while their bytes agree; the empty
                            ' body is intended, since all the work happens in the loop condition.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            ' Reaching the end of s1 is treated as a full match, so the type is
                            ' returned without adding a second copy of the schema.
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' The streams are closed on every exit path, including the early return from
                    ' inside the loop.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when no stored schema matched, so the dataset schema is registered once for
            ' later lookups.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class ValidationDataTable
        Inherits Global.System.Data.TypedTableBase(Of ValidationRow)
        
        ''' <summary>
        ''' Column fields cached by InitClass or InitVars; the typed properties and rows read them
        ''' instead of looking columns up by name.
        ''' </summary>
        Private columnRecID As Global.System.Data.DataColumn
        
        Private columnField_Name As Global.System.Data.DataColumn
        
        Private columnValid_Value As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Builds a ready-to-use empty table named Validation with its full column and key schema.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Validation"
            ' BeginInit and EndInit bracket the schema setup so the constraint and column settings
            ' are applied together.
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Builds an instance that copies table-level settings but no columns; callers must add
        ''' columns and then call InitVars. table.DataSet must be set, since every comparison reads
        ''' it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' Case sensitivity, locale and namespace are copied only when they differ from the
            ' source's dataset, so otherwise this table keeps following its own dataset's values.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied unconditionally.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' Used when restoring the table through formatter serialization. The base restores the
        ''' columns, and InitVars then binds the cached fields to them.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
         Global.System.ObsoleteAttribute("This API supports obsolete formatter-based serialization. It should not be called or extended by application code.")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' Exposes the columns cached in the fields, for use in expressions, sorting or binding
        ''' without string names.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property RecIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRecID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Field_NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnField_Name
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Valid_ValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnValid_Value
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property
        
        ''' <summary>
        ''' Counts rows in the collection, including rows marked Deleted but not yet accepted.
        ''' Hidden from designer property grids.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Typed indexer over Rows; an index outside 0 to Count - 1 throws, as Rows does.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As ValidationRow
            Get
                Return CType(Me.Rows(index),ValidationRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Typed row events raised by the On… overrides below, only when a handler is attached.
        ''' </summary>
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event ValidationRowChanging As ValidationRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event ValidationRowChanged As ValidationRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event ValidationRowDeleting As ValidationRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event ValidationRowDeleted As ValidationRowChangeEventHandler
        
        ''' <summary>
        ''' Attaches a row made by NewValidationRow; a row already belonging to another table is
        ''' rejected by Rows.Add.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Sub AddValidationRow(ByVal row As ValidationRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Creates, fills and attaches a row in one call. Field_Name and Valid_Value are required,
        ''' and their limits are 40 and 120 characters.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Function AddValidationRow(ByVal Field_Name As String, ByVal Valid_Value As String, ByVal Description As String) As ValidationRow
            Dim rowValidationRow As ValidationRow = CType(Me.NewRow,ValidationRow)
            ' The leading Nothing keeps the RecID given by auto-increment; the rest follow the
            ' InitClass column order.
            Dim columnValuesArray() As Object = New Object() {Nothing, Field_Name, Valid_Value, Description}
            rowValidationRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowValidationRow)
            Return rowValidationRow
        End Function
        
        ''' <summary>
        ''' Finds the row whose RecID, Field_Name and Valid_Value all match, or returns Nothing; the
        ''' values must be in that key order.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function FindByRecIDField_NameValid_Value(ByVal RecID As Integer, ByVal Field_Name As String, ByVal Valid_Value As String) As ValidationRow
            Return CType(Me.Rows.Find(New Object() {RecID, Field_Name, Valid_Value}),ValidationRow)
        End Function
        
        ''' <summary>
        ''' Returns an empty copy with the same schema, then binds the copy's column fields to its
        ''' own rebuilt columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ValidationDataTable = CType(MyBase.Clone,ValidationDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Lets the base table create a typed instance of this class when it clones or copies.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ValidationDataTable()
        End Function
        
        ''' <summary>
        ''' Binds each cached field to the existing column of that name; a missing name leaves the
        ''' field Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnRecID = MyBase.Columns("RecID")
            Me.columnField_Name = MyBase.Columns("Field_Name")
            Me.columnValid_Value = MyBase.Columns("Valid_Value")
            Me.columnDescription = MyBase.Columns("Description")
        End Sub
        
        ''' <summary>
        ''' Defines four columns in ItemArray order, then the key and the per-column rules. RecID
        ''' numbers rows from 1 upward, so the third row added to an empty table gets 3.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Private Sub InitClass()
            Me.columnRecID = New Global.System.Data.DataColumn("RecID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecID)
            Me.columnField_Name = New Global.System.Data.DataColumn("Field_Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnField_Name)
            Me.columnValid_Value = New Global.System.Data.DataColumn("Valid_Value", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnValid_Value)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            ' True makes this three-column constraint the primary key used by
            ' FindByRecIDField_NameValid_Value. Since RecID always differs, a duplicate field and
            ' value pair is not blocked by it.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnRecID, Me.columnField_Name, Me.columnValid_Value}, true))
            Me.columnRecID.AutoIncrement = true
            Me.columnRecID.AutoIncrementSeed = 1
            Me.columnRecID.AllowDBNull = false
            Me.columnField_Name.AllowDBNull = false
            Me.columnField_Name.Caption = "Field Name"
            Me.columnField_Name.MaxLength = 40
            Me.columnValid_Value.AllowDBNull = false
            Me.columnValid_Value.Caption = "Valid Value"
            Me.columnValid_Value.MaxLength = 120
            ' Description has a length limit but may be null.
            Me.columnDescription.MaxLength = 120
        End Sub
        
        ''' <summary>
        ''' Returns a detached typed row with RecID already set; pass it to AddValidationRow to
        ''' attach it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function NewValidationRow() As ValidationRow
            Return CType(Me.NewRow,ValidationRow)
        End Function
        
        ''' <summary>
        ''' Makes the base table produce ValidationRow instances for every new or loaded row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New ValidationRow(builder)
        End Function
        
        ''' <summary>
        ''' Row type reported to the base table, matching NewRowFromBuilder.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(ValidationRow)
        End Function
        
        ''' <summary>
        ''' Base handling runs first, then typed listeners get the row and the action.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.ValidationRowChangedEvent) Is Nothing) Then
                RaiseEvent ValidationRowChanged(Me, New ValidationRowChangeEvent(CType(e.Row,ValidationRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised before the change commits, with the base event first.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.ValidationRowChangingEvent) Is Nothing) Then
                RaiseEvent ValidationRowChanging(Me, New ValidationRowChangeEvent(CType(e.Row,ValidationRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Re-raises completed deletions to typed listeners after the base handling.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.ValidationRowDeletedEvent) Is Nothing) Then
                RaiseEvent ValidationRowDeleted(Me, New ValidationRowChangeEvent(CType(e.Row,ValidationRow), e.Action))
            End If
        End Sub
        
    End Class
    
End Class
