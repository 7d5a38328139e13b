' Holds an in-memory DataSet of 21 named tables and 27 relations, with one read-only typed
' property per table, so that callers reach each table by name without casting. Construction runs
' three ways: the parameterless constructor builds the schema directly; the serialization
' constructor rebuilds it from a SerializationInfo; and ReadXmlSerializable rebuilds it from an
' XmlReader. The last two wrap each table found by name in its typed class, copy DataSet-level
' settings, merge the source DataSet, then call InitVars. The SchemaChanged handler is attached to
' the Tables and Relations collections only after this setup, so the setup's own additions do not
' reach it.
#Disable Warning


<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("NewDataSet"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class NewDataSet
    Inherits Global.System.Data.DataSet
    
    ''' <summary>
    ''' Table fields backing the typed properties; each holds the table of the same name inside this
    ''' DataSet, or Nothing when that table is absent.
    ''' </summary>
    Private tableSelected As SelectedDataTable
    
    Private tableWorking As WorkingDataTable
    
    Private tableMaster As MasterDataTable
    
    Private tableStations As StationsDataTable
    
    Private tablePCodes As PCodesDataTable
    
    Private tableCCodes As CCodesDataTable
    
    Private tableRCodes As RCodesDataTable
    
    Private tableQCodes As QCodesDataTable
    
    Private tableBranches As BranchesDataTable
    
    Private tableStaGrp As StaGrpDataTable
    
    Private tablePCodeGrp As PCodeGrpDataTable
    
    Private tableConvGrp As ConvGrpDataTable
    
    Private tableAgencies As AgenciesDataTable
    
    Private tableFIPSCodes As FIPSCodesDataTable
    
    Private tableWQXMethods As WQXMethodsDataTable
    
    Private tableValidation As ValidationDataTable
    
    Private tableCriteria As CriteriaDataTable
    
    Private tableJournal As JournalDataTable
    
    Private tableTracking As TrackingDataTable
    
    Private tableSettings as SettingsDataTable
    
    Private tableHidden as HiddenDataTable
    
    ''' <summary>
    ''' Relation fields, one per named relation in the schema; they are declared out of numeric
    ''' order, and the order has no effect on lookup.
    ''' </summary>
    Private relationRelation6 As Global.System.Data.DataRelation
    
    Private relationRelation5 As Global.System.Data.DataRelation
    
    Private relationRelation4 As Global.System.Data.DataRelation
    
    Private relationRelation3 As Global.System.Data.DataRelation
    
    Private relationRelation2 As Global.System.Data.DataRelation
    
    Private relationRelation1 As Global.System.Data.DataRelation
    
    Private relationRelation12 As Global.System.Data.DataRelation
    
    Private relationRelation11 As Global.System.Data.DataRelation
    
    Private relationRelation10 As Global.System.Data.DataRelation
    
    Private relationRelation9 As Global.System.Data.DataRelation
    
    Private relationRelation8 As Global.System.Data.DataRelation
    
    Private relationRelation7 As Global.System.Data.DataRelation
    
    Private relationRelation18 As Global.System.Data.DataRelation
    
    Private relationRelation17 As Global.System.Data.DataRelation
    
    Private relationRelation16 As Global.System.Data.DataRelation
    
    Private relationRelation15 As Global.System.Data.DataRelation
    
    Private relationRelation14 As Global.System.Data.DataRelation
    
    Private relationRelation13 As Global.System.Data.DataRelation
    
    Private relationRelation22 As Global.System.Data.DataRelation
    
    Private relationRelation19 As Global.System.Data.DataRelation
    
    Private relationRelation20 As Global.System.Data.DataRelation
    
    Private relationRelation21 As Global.System.Data.DataRelation
    
    Private relationRelation26 As Global.System.Data.DataRelation
    
    Private relationRelation25 As Global.System.Data.DataRelation
    
    Private relationRelation24 As Global.System.Data.DataRelation
    
    Private relationRelation23 As Global.System.Data.DataRelation
    
    Private relationRelation27 As Global.System.Data.DataRelation
    
    ''' <summary>
    ''' Starts at IncludeSchema, so serialization and Clone carry the schema unless a caller sets
    ''' the SchemaSerializationMode property to something else.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Public Sub New()
        ' Brackets schema setup in BeginInit/EndInit so the DataSet treats the tables and
        ' relations built by InitClass as one initialization step, not as separate live changes.
        MyBase.New
        Me.BeginInit
        Me.InitClass
        ' One delegate instance is shared by both collections, so a table or relation added or
        ' removed after construction raises the same SchemaChanged callback.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        ' EndInit comes after the handlers are attached, so any changes the DataSet applies while
        ' ending initialization are also seen by the handler.
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ObsoleteAttribute("This API supports obsolete formatter-based serialization. It should not be called or e"& _ 
        "xtended by application code.")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        ' Passing false as the third argument stops the base constructor from building the schema
        ' itself; the branches below decide how the schema is restored from the serialized data.
        MyBase.New(info, context, false)
        ' Binary remoting format stores tables and relations in their own form, so the base class
        ' has already restored them; only the typed fields and the change handlers need wiring
        ' before an early return.
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The schema travels as an XML string under the "XmlSchema" key and is read before the
        ' mode check because both branches below need it.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        ' IncludeSchema means the stream carries the full schema, so the typed tables are built
        ' from it; any other mode falls through to reading the schema directly into this DataSet.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' Parses the schema into a throwaway untyped DataSet first, so each table can be found
            ' by name and wrapped in its typed class before anything is added here.
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            ' Each table is added only if the incoming schema names it; for example, a schema
            ' holding only "Stations" and "PCodes" adds just those two typed tables, and the other
            ' 19 fields stay unset by this step.
            If (Not (ds.Tables("Selected")) Is Nothing) Then
                MyBase.Tables.Add(New SelectedDataTable(ds.Tables("Selected")))
            End If
            If (Not (ds.Tables("Working")) Is Nothing) Then
                MyBase.Tables.Add(New WorkingDataTable(ds.Tables("Working")))
            End If
            If (Not (ds.Tables("Master")) Is Nothing) Then
                MyBase.Tables.Add(New MasterDataTable(ds.Tables("Master")))
            End If
            If (Not (ds.Tables("Stations")) Is Nothing) Then
                MyBase.Tables.Add(New StationsDataTable(ds.Tables("Stations")))
            End If
            If (Not (ds.Tables("PCodes")) Is Nothing) Then
                MyBase.Tables.Add(New PCodesDataTable(ds.Tables("PCodes")))
            End If
            If (Not (ds.Tables("CCodes")) Is Nothing) Then
                MyBase.Tables.Add(New CCodesDataTable(ds.Tables("CCodes")))
            End If
            If (Not (ds.Tables("RCodes")) Is Nothing) Then
                MyBase.Tables.Add(New RCodesDataTable(ds.Tables("RCodes")))
            End If
            If (Not (ds.Tables("QCodes")) Is Nothing) Then
                MyBase.Tables.Add(New QCodesDataTable(ds.Tables("QCodes")))
            End If
            If (Not (ds.Tables("Branches")) Is Nothing) Then
                MyBase.Tables.Add(New BranchesDataTable(ds.Tables("Branches")))
            End If
            If (Not (ds.Tables("StaGrp")) Is Nothing) Then
                MyBase.Tables.Add(New StaGrpDataTable(ds.Tables("StaGrp")))
            End If
            If (Not (ds.Tables("PCodeGrp")) Is Nothing) Then
                MyBase.Tables.Add(New PCodeGrpDataTable(ds.Tables("PCodeGrp")))
            End If
            If (Not (ds.Tables("ConvGrp")) Is Nothing) Then
                MyBase.Tables.Add(New ConvGrpDataTable(ds.Tables("ConvGrp")))
            End If
            If (Not (ds.Tables("Agencies")) Is Nothing) Then
                MyBase.Tables.Add(New AgenciesDataTable(ds.Tables("Agencies")))
            End If
            If (Not (ds.Tables("FIPSCodes")) Is Nothing) Then
                MyBase.Tables.Add(New FIPSCodesDataTable(ds.Tables("FIPSCodes")))
            End If
            If (Not (ds.Tables("WQXMethods")) Is Nothing) Then
                MyBase.Tables.Add(New WQXMethodsDataTable(ds.Tables("WQXMethods")))
            End If
            If (Not (ds.Tables("Validation")) Is Nothing) Then
                MyBase.Tables.Add(New ValidationDataTable(ds.Tables("Validation")))
            End If
            If (Not (ds.Tables("Criteria")) Is Nothing) Then
                MyBase.Tables.Add(New CriteriaDataTable(ds.Tables("Criteria")))
            End If
            If (Not (ds.Tables("Journal")) Is Nothing) Then
                MyBase.Tables.Add(New JournalDataTable(ds.Tables("Journal")))
            End If
            If (Not (ds.Tables("Tracking")) Is Nothing) Then
                MyBase.Tables.Add(New TrackingDataTable(ds.Tables("Tracking")))
            End If
            If (Not (ds.Tables("Settings")) Is Nothing) Then
                MyBase.Tables.Add(New SettingsDataTable(ds.Tables("Settings")))
            End If
            If (Not (ds.Tables("Hidden")) Is Nothing) Then
                MyBase.Tables.Add(New HiddenDataTable(ds.Tables("Hidden")))
            End If
            ' Copies DataSet-level settings from the parsed schema so this instance matches it;
            ' EnforceConstraints is copied too, so a schema that turned constraint checking off
            ' keeps it off here.
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merge matches tables by name, so the typed tables added above take on the columns
            ' and constraints of their untyped counterparts; MissingSchemaAction.Add also brings
            ' in any table or relation that the typed list lacks, such as a table whose name is
            ' not among the 21.
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            ' Runs after Merge so the typed fields are refreshed against the tables and relations
            ' now present in this DataSet.
            Me.InitVars
        Else
            ' In non-IncludeSchema modes the schema string is read straight into this DataSet;
            ' this branch makes no InitVars call of its own.
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' The row data is loaded from the SerializationInfo only after the schema exists on either
        ' branch, since rows need their columns in place first.
        Me.GetSerializationData(info, context)
        ' Handlers are attached last, so the tables and relations added while rebuilding the
        ' schema do not reach SchemaChanged.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Selected() As SelectedDataTable
        Get
            ' Returns the cached field, not a fresh lookup in Tables, so the result is Nothing
            ' when no table named "Selected" is present; the same holds for every table property
            ' below.
            Return Me.tableSelected
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Working() As WorkingDataTable
        Get
            Return Me.tableWorking
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Master() As MasterDataTable
        Get
            Return Me.tableMaster
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Stations() As StationsDataTable
        Get
            Return Me.tableStations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property PCodes() As PCodesDataTable
        Get
            Return Me.tablePCodes
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CCodes() As CCodesDataTable
        Get
            Return Me.tableCCodes
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property RCodes() As RCodesDataTable
        Get
            Return Me.tableRCodes
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property QCodes() As QCodesDataTable
        Get
            Return Me.tableQCodes
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Branches() As BranchesDataTable
        Get
            Return Me.tableBranches
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property StaGrp() As StaGrpDataTable
        Get
            Return Me.tableStaGrp
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property PCodeGrp() As PCodeGrpDataTable
        Get
            Return Me.tablePCodeGrp
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property ConvGrp() As ConvGrpDataTable
        Get
            Return Me.tableConvGrp
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Agencies() As AgenciesDataTable
        Get
            Return Me.tableAgencies
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property FIPSCodes() As FIPSCodesDataTable
        Get
            Return Me.tableFIPSCodes
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property WQXMethods() As WQXMethodsDataTable
        Get
            Return Me.tableWQXMethods
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Validation() As ValidationDataTable
        Get
            Return Me.tableValidation
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Criteria() As CriteriaDataTable
        Get
            Return Me.tableCriteria
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Journal() As JournalDataTable
        Get
            Return Me.tableJournal
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Tracking() As TrackingDataTable
        Get
            Return Me.tableTracking
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Settings() As SettingsDataTable
        Get
            Return Me.tableSettings
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Hidden() As HiddenDataTable
        Get
            Return Me.tableHidden
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            ' Backed by a plain field; setting it alters no data, only what Clone passes on and
            ' what the serialization overrides are told.
            Return Me._schemaSerializationMode
        End Get
        Set
            ' Any SchemaSerializationMode value is accepted here without validation.
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            ' Shadows the base property but returns the same collection, so code holding this
            ' object as NewDataSet or as DataSet sees identical tables; the Hidden attribute keeps
            ' designers from writing the collection out.
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            ' Like Tables, this returns the base collection unchanged; only its designer
            ' visibility differs from the base member.
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        ' Invoked by the base DataSet when it needs a derived instance initialized, for example
        ' while cloning; it repeats the constructor's schema setup but attaches no SchemaChanged
        ' handler.
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' The base Clone creates a NewDataSet holding the schema without rows; InitVars then
        ' points the clone's typed fields at the clone's own tables instead of leaving them unset.
        Dim cln As NewDataSet = CType(MyBase.Clone,NewDataSet)
        cln.InitVars
        ' The mode is kept in a field of this class, so the base Clone does not carry it over; it
        ' is copied by hand so a clone serializes the same way as its source.
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' Returning false keeps designers from writing out the Tables collection; the schema is
        ' rebuilt by InitClass, not from serialized designer state.
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        ' Same reason as ShouldSerializeTables, applied to the Relations collection.
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        ' Peeks at the incoming XML to decide whether it carries its own schema; with
        ' IncludeSchema the schema is rebuilt from the stream, otherwise the existing schema is
        ' kept and only the data is read.
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' Reset clears all tables and relations first, so the typed tables added below do not
            ' collide by name with ones already present.
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ' Unlike the serialization constructor, this reads data as well as schema, so the
            ' untyped DataSet holds rows and the Merge below copies them into the typed tables.
            ds.ReadXml(reader)
            ' Same name-by-name wrapping as the serialization constructor; a table missing from
            ' the XML is skipped, and its typed property then returns whatever the later InitVars
            ' call leaves in the field.
            If (Not (ds.Tables("Selected")) Is Nothing) Then
                MyBase.Tables.Add(New SelectedDataTable(ds.Tables("Selected")))
            End If
            If (Not (ds.Tables("Working")) Is Nothing) Then
                MyBase.Tables.Add(New WorkingDataTable(ds.Tables("Working")))
            End If
            If (Not (ds.Tables("Master")) Is Nothing) Then
                MyBase.Tables.Add(New MasterDataTable(ds.Tables("Master")))
            End If
            If (Not (ds.Tables("Stations")) Is Nothing) Then
                MyBase.Tables.Add(New StationsDataTable(ds.Tables("Stations")))
            End If
            If (Not (ds.Tables("PCodes")) Is Nothing) Then
                MyBase.Tables.Add(New PCodesDataTable(ds.Tables("PCodes")))
            End If
            If (Not (ds.Tables("CCodes")) Is Nothing) Then
                MyBase.Tables.Add(New CCodesDataTable(ds.Tables("CCodes")))
            End If
            If (Not (ds.Tables("RCodes")) Is Nothing) Then
                MyBase.Tables.Add(New RCodesDataTable(ds.Tables("RCodes")))
            End If
            If (Not (ds.Tables("QCodes")) Is Nothing) Then
                MyBase.Tables.Add(New QCodesDataTable(ds.Tables("QCodes")))
            End If
            If (Not (ds.Tables("Branches")) Is Nothing) Then
                MyBase.Tables.Add(New BranchesDataTable(ds.Tables("Branches")))
            End If
            If (Not (ds.Tables("StaGrp")) Is Nothing) Then
                MyBase.Tables.Add(New StaGrpDataTable(ds.Tables("StaGrp")))
            End If
            If (Not (ds.Tables("PCodeGrp")) Is Nothing) Then
                MyBase.Tables.Add(New PCodeGrpDataTable(ds.Tables("PCodeGrp")))
            End If
            If (Not (ds.Tables("ConvGrp")) Is Nothing) Then
                MyBase.Tables.Add(New ConvGrpDataTable(ds.Tables("ConvGrp")))
            End If
            If (Not (ds.Tables("Agencies")) Is Nothing) Then
                MyBase.Tables.Add(New AgenciesDataTable(ds.Tables("Agencies")))
            End If
            If (Not (ds.Tables("FIPSCodes")) Is Nothing) Then
                MyBase.Tables.Add(New FIPSCodesDataTable(ds.Tables("FIPSCodes")))
            End If
            If (Not (ds.Tables("WQXMethods")) Is Nothing) Then
                MyBase.Tables.Add(New WQXMethodsDataTable(ds.Tables("WQXMethods")))
            End If
            If (Not (ds.Tables("Validation")) Is Nothing) Then
                MyBase.Tables.Add(New ValidationDataTable(ds.Tables("Validation")))
            End If
            If (Not (ds.Tables("Criteria")) Is Nothing) Then
                MyBase.Tables.Add(New CriteriaDataTable(ds.Tables("Criteria")))
            End If
            If (Not (ds.Tables("Journal")) Is Nothing) Then
                MyBase.Tables.Add(New JournalDataTable(ds.Tables("Journal")))
            End If
            If (Not (ds.Tables("Tracking")) Is Nothing) Then
                MyBase.Tables.Add(New TrackingDataTable(ds.Tables("Tracking")))
            End If
            If (Not (ds.Tables("Settings")) Is Nothing) Then
                MyBase.Tables.Add(New SettingsDataTable(ds.Tables("Settings")))
            End If
            If (Not (ds.Tables("Hidden")) Is Nothing) Then
                MyBase.Tables.Add(New HiddenDataTable(ds.Tables("Hidden")))
            End If
            ' Brings DataSet-level settings in line with the XML before merging, so Merge works
            ' under the incoming case sensitivity, locale and constraint setting.
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' preserveChanges is false, so incoming row values overwrite matching rows;
            ' MissingSchemaAction.Add adds any table, column or relation found in the XML but
            ' missing from the typed schema, instead of dropping it.
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            ' Without an embedded schema the reader's data goes into the current schema, and
            ' InitVars runs afterwards so the typed fields follow any tables ReadXml added.
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        ' The schema is written into a memory stream and read back as an XmlSchema object; passing
        ' Nothing as the encoding gives the writer's default UTF-8 output.
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        ' The position must return to 0 after writing, or XmlSchema.Read would begin at the end of
        ' the stream and find no content.
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Friend Overloads Sub InitVars()
        ' The parameterless overload forwards true to InitVars(Boolean); Clone,
        ' ReadXmlSerializable and the IncludeSchema branch of the serialization constructor use
        ' it, while the binary branch passes false explicitly.
        Me.InitVars(true)
    End Sub
    
End Class
#Enable Warning
