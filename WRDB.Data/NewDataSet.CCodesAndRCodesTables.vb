' Defines typed DataTable classes for two lookup tables inside NewDataSet: CCodes, whose rows hold
' a code, name, description and conversion target under an auto-numbered RecID, and RCodes, with
' its own code and description columns. Each table caches its DataColumn objects in fields, and
' the typed column properties, add and find helpers and row casts all read those fields. InitClass
' creates the columns and constraints on a fresh table, while InitVars looks existing columns up
' again by name after cloning or deserialization, so the fields always point at the current
' table's columns. Row events run the base DataTable handling first and then re-raise typed
' events. GetTypedTableSchema builds the XML schema type used for serialization and adds the
' dataset schema to the caller's set unless an equal one is already there.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml
Imports System.Xml.Serialization

Partial Public Class NewDataSet
    Inherits DataSet
    
    Partial Public Class CCodesDataTable
        Inherits TypedTableBase(Of CCodesRow)
        
        ''' <summary>
        ''' The column properties return the fields filled by InitClass or InitVars, so they give
        ''' Nothing if neither has run on this instance.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property CCodeColumn() As DataColumn
            Get
                Return Me.columnCCode
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property CCode_NameColumn() As DataColumn
            Get
                Return Me.columnCCode_Name
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property DescriptionColumn() As DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Convert_CCodeColumn() As DataColumn
            Get
                Return Me.columnConvert_CCode
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
         System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                ' Counts every row in the collection, including rows marked deleted but not yet
                ' accepted.
                Return Me.Rows.Count
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As CCodesRow
            Get
                ' The cast works because NewRowFromBuilder makes every row a CCodesRow; an index
                ' outside 0 to Count - 1 throws from the Rows indexer.
                Return CType(Me.Rows(index),CCodesRow)
            End Get
        End Property
        
        ''' <summary>
        ''' These four events carry the row already cast to CCodesRow, and they are raised only from
        ''' the OnRow overrides further down.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event CCodesRowChanging As CCodesRowChangeEventHandler
        
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event CCodesRowChanged As CCodesRowChangeEventHandler
        
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event CCodesRowDeleting As CCodesRowChangeEventHandler
        
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event CCodesRowDeleted As CCodesRowChangeEventHandler
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Sub AddCCodesRow(ByVal row As CCodesRow)
            ' The row must come from NewCCodesRow on this table and must not already be attached,
            ' or Rows.Add throws; constraints are checked here.
            Me.Rows.Add(row)
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overloads Function AddCCodesRow(ByVal CCode As String, ByVal CCode_Name As String, ByVal Description As String, ByVal Convert_CCode As String) As CCodesRow
            ' NewRow gives a detached row with defaults, including the next auto-increment RecID.
            Dim rowCCodesRow As CCodesRow = CType(Me.NewRow,CCodesRow)
            ' Values are in column order RecID, CCode, CCode_Name, Description, Convert_CCode; the
            ' leading Nothing makes ItemArray skip RecID, so the auto-number stays in place and
            ' with seed 1 the first three rows get RecID 1, 2 and 3.
            Dim columnValuesArray() As Object = New Object() {Nothing, CCode, CCode_Name, Description, Convert_CCode}
            rowCCodesRow.ItemArray = columnValuesArray
            ' Adding is where the rules from InitClass bite: a CCode of Nothing fails the not-null
            ' rule and a CCode already in the table fails the unique constraint, so neither row is
            ' added.
            Me.Rows.Add(rowCCodesRow)
            Return rowCCodesRow
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function FindByRecIDCCode(ByVal RecID As Integer, ByVal CCode As String) As CCodesRow
            ' Rows.Find searches the primary key set in InitClass, RecID and then CCode, so both
            ' values must be supplied in that order; if no row matches it returns Nothing instead
            ' of throwing.
            Return CType(Me.Rows.Find(New Object() {RecID, CCode}),CCodesRow)
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Overrides Function Clone() As DataTable
            ' The base Clone copies the schema but no rows, and builds the copy through
            ' CreateInstance, so the cast to CCodesDataTable holds.
            Dim cln As CCodesDataTable = CType(MyBase.Clone,CCodesDataTable)
            ' Without this the copy's column fields would not refer to the copy's own columns, and
            ' its column properties and AddCCodesRow would not work on it.
            cln.InitVars
            Return cln
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function CreateInstance() As DataTable
            ' The base class calls this whenever it needs a new table of the same type, for
            ' example in Clone.
            Return New CCodesDataTable()
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Friend Sub InitVars()
            ' Looks columns up by name in a table whose schema already exists; the name indexer
            ' returns Nothing for a name that is absent instead of throwing.
            Me.columnRecID = MyBase.Columns("RecID")
            Me.columnCCode = MyBase.Columns("CCode")
            Me.columnCCode_Name = MyBase.Columns("CCode_Name")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnConvert_CCode = MyBase.Columns("Convert_CCode")
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Private Sub InitClass()
            ' Columns are added in the order AddCCodesRow's value array expects, so reordering
            ' these lines would shift values into the wrong columns.
            Me.columnRecID = New DataColumn("RecID", GetType(Integer), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRecID)
            Me.columnCCode = New DataColumn("CCode", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCode)
            Me.columnCCode_Name = New DataColumn("CCode_Name", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCCode_Name)
            Me.columnDescription = New DataColumn("Description", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnConvert_CCode = New DataColumn("Convert_CCode", GetType(String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnConvert_CCode)
            ' The true flag makes this pair the primary key, which FindByRecIDCCode searches.
            Me.Constraints.Add(New UniqueConstraint("Constraint1", New DataColumn() {Me.columnRecID, Me.columnCCode}, true))
            ' A separate unique rule on CCode alone means a code may appear only once, even under
            ' different RecIDs.
            Me.Constraints.Add(New UniqueConstraint("Constraint2", New DataColumn() {Me.columnCCode}, false))
            ' Together with the skipped first slot in AddCCodesRow, this numbers new rows 1, 2, 3
            ' and so on within one table instance.
            Me.columnRecID.AutoIncrement = true
            Me.columnRecID.AutoIncrementSeed = 1
            Me.columnRecID.AllowDBNull = false
            Me.columnCCode.AllowDBNull = false
            Me.columnCCode.Unique = true
            ' MaxLength is enforced when a value is set, so a CCode longer than 15 characters, or
            ' a Convert_CCode longer than 3, is rejected before the row is added.
            Me.columnCCode.MaxLength = 15
            ' Captions only change the header shown by bound controls; code still uses the column
            ' names.
            Me.columnCCode_Name.Caption = "Name"
            Me.columnCCode_Name.MaxLength = 30
            Me.columnDescription.MaxLength = 30
            Me.columnConvert_CCode.Caption = "Convert To"
            Me.columnConvert_CCode.MaxLength = 3
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function NewCCodesRow() As CCodesRow
            ' The new row is detached until it is passed to AddCCodesRow, so it is not counted or
            ' found until then.
            Return CType(Me.NewRow,CCodesRow)
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            ' Every row the table creates comes through here, which is why the casts to CCodesRow
            ' elsewhere in the class succeed.
            Return New CCodesRow(builder)
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(CCodesRow)
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            ' The base handler runs first so that untyped RowChanged listeners fire before the
            ' typed event.
            MyBase.OnRowChanged(e)
            ' The hidden event field is Nothing when no handler is attached, so the event object
            ' is only built when someone listens.
            If (Not (Me.CCodesRowChangedEvent) Is Nothing) Then
                RaiseEvent CCodesRowChanged(Me, New CCodesRowChangeEvent(CType(e.Row,CCodesRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            ' Throwing from a RowChanging handler, typed or not, cancels the change, since this
            ' runs before the change is committed.
            MyBase.OnRowChanging(e)
            If (Not (Me.CCodesRowChangingEvent) Is Nothing) Then
                RaiseEvent CCodesRowChanging(Me, New CCodesRowChangeEvent(CType(e.Row,CCodesRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.CCodesRowDeletedEvent) Is Nothing) Then
                RaiseEvent CCodesRowDeleted(Me, New CCodesRowChangeEvent(CType(e.Row,CCodesRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            ' During deleting the row still holds its values, unlike after RowDeleted, when
            ' reading them needs the original version.
            MyBase.OnRowDeleting(e)
            If (Not (Me.CCodesRowDeletingEvent) Is Nothing) Then
                RaiseEvent CCodesRowDeleting(Me, New CCodesRowChangeEvent(CType(e.Row,CCodesRow), e.Action))
            End If
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub RemoveCCodesRow(ByVal row As CCodesRow)
            ' Rows.Remove takes the row out for good and keeps no deleted state, so a later
            ' adapter update will not see a deletion; row.Delete keeps that record.
            Me.Rows.Remove(row)
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
            ' The type is built from wildcards plus the two fixed attributes below, not from the
            ' table's own columns.
            Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
            ' A throwaway dataset instance provides the namespace and the full dataset schema that
            ' the type refers to.
            Dim ds As NewDataSet = New NewDataSet()
            Dim any1 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
            ' The first wildcard allows zero or more elements from the XML Schema namespace, where
            ' the inline schema goes.
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
            ' The second wildcard, from the diffgram namespace, must occur at least once and
            ' carries the row data.
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As System.Xml.Schema.XmlSchemaAttribute = New System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As System.Xml.Schema.XmlSchemaAttribute = New System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            ' The fixed tableTypeName tells the XML serializer which typed table class to rebuild.
            attribute2.FixedValue = "CCodesDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' The dataset schema is added only when the set has no equal schema under the same
            ' target namespace, so repeated calls do not register it twice.
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
                Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
                Try 
                    Dim schema As System.Xml.Schema.XmlSchema = Nothing
                    ' The candidate is written once to s1; each existing schema is written into
                    ' s2, which is cleared with SetLength(0) for every pass.
                    dsSchema.Write(s1)
                    Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        ' Different lengths reject a candidate quickly; for equal lengths both
                        ' streams are rewound and read in step.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' The loop stops at the first pair of unequal bytes or when s1 is used
                            ' up, and reaching the end of s1 counts as finding the same schema.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                ' Returning here leaves the set unchanged, while the Finally block
                                ' still closes both streams.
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
            ' Reached when no equal schema was found, or when the set held nothing under that
            ' namespace at all.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <System.Serializable(),  _
     System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class RCodesDataTable
        Inherits TypedTableBase(Of RCodesRow)
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub New()
            ' The new table starts empty and is named RCodes before any columns are set up.
            MyBase.New
            Me.TableName = "RCodes"
            ' Schema setup runs between BeginInit and EndInit so the table treats it as one
            ' initialization step.
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Friend Sub New(ByVal table As DataTable)
            MyBase.New
            ' Copies settings but no columns or rows from the given table; the table must belong
            ' to a DataSet, because the checks below read table.DataSet.
            Me.TableName = table.TableName
            ' Case sensitivity, locale and namespace are copied only when they differ from the
            ' owning DataSet, so settings inherited from the DataSet stay inherited.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by their culture names, so two culture objects with the same
            ' name count as equal.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            ' Prefix and MinimumCapacity are copied unconditionally.
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
         System.Obsolete("This API supports obsolete formatter-based serialization. It should not be called o"& _ 
            "r extended by application code.")>  _
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            ' The base constructor restores the serialized table first, so InitVars can bind the
            ' column fields to columns that already exist.
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property RecIDColumn() As DataColumn
            Get
                ' Like the CCodes properties, these return cached column fields and are Nothing if
                ' the fields have not been bound.
                Return Me.columnRecID
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property RCodeColumn() As DataColumn
            Get
                Return Me.columnRCode
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property DescriptionColumn() As DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Convert_RCodeColumn() As DataColumn
            Get
                Return Me.columnConvert_RCode
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Calc_StatsColumn() As DataColumn
            Get
                Return Me.columnCalc_Stats
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property NonDetect_PCodeColumn() As DataColumn
            Get
                Return Me.columnNonDetect_PCode
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property NonDetect_ResultColumn() As DataColumn
            Get
                Return Me.columnNonDetect_Result
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public ReadOnly Property Detect_MultColumn() As DataColumn
            Get
                Return Me.columnDetect_Mult
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
         System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                ' Includes rows marked deleted but not yet accepted.
                Return Me.Rows.Count
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As RCodesRow
            Get
                ' The cast relies on every row in this table being an RCodesRow; an index out of
                ' range throws from the Rows indexer.
                Return CType(Me.Rows(index),RCodesRow)
            End Get
        End Property
        
        ''' <summary>
        ''' These events pass the row already cast to RCodesRow, so handlers need not cast it
        ''' themselves.
        ''' </summary>
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event RCodesRowChanging As RCodesRowChangeEventHandler
        
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event RCodesRowChanged As RCodesRowChangeEventHandler
        
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Event RCodesRowDeleting As RCodesRowChangeEventHandler
        
    End Class
    
End Class
