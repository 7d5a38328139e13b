' Declares the project's enumerations and three async helpers that wrap calls on DB.
' RenameTableAsync renames through DB first and, only on success, updates project state: a
' tracking record for a working table, or MasterTableName for the master table. TableExistsAsync
' turns a table type, plus a caller-supplied name for some types, into one name and checks it as
' both a table and a view. UpdateOwnerFieldAsync writes the current user name into any OWNER cells
' that are still null.
Imports BMD2Net
Imports org.bmd.wr.DataTools.clsStationDiscovery
Imports org.bmd.wr.SWIMS
Imports System.ComponentModel
Imports org.bmd.wr.SQLServer

Partial Public Class clsProject


    Public Enum enumDataCheckOption
        None
        Integrity
        Duplicates
    End Enum

    Public Enum enumDataFrameFormat
        WRDB_Records
        Cross_Tab
    End Enum

    ''' <summary>Result of ExecuteNonQuery(Async) when the statement failed (-2; the DB's LastException holds the cause).</summary>
    Public Enum enumNonQueryExceptions As Integer
        SQLCommandException = -2
    End Enum

    Public Enum enumReportLanguage
        English
        Spanish
    End Enum

    Public Enum enumReportScaling
        None = 0
        Stretched = 1
        Multiline = 2
        ScaledFonts = 3
    End Enum

    Public Enum enumRoles
        ''' <summary>
        ''' Explicit values 0 through 5 keep each role's integer fixed even if the members are
        ''' reordered.
        ''' </summary>
        Prohibited = 0
        Restricted = 1
        [ReadOnly] = 2
        Standard = 3
        Executor = 4
        Supervisor = 5
    End Enum

    Public Enum enumSchemaVersion
        ''' <summary>
        ''' Unknown is pinned at -1 so that WRDB_5 can be 0; the rest count up from there: WRDB_6 =
        ''' 1, WRDB_6_Extended = 2, WRDB_8 = 3.
        ''' </summary>
        Unknown = -1
        WRDB_5 = 0
        WRDB_6
        WRDB_6_Extended
        WRDB_8
    End Enum

    Public Enum enumTableTypes
        ''' <summary>
        ''' Numbering is implicit, from Selected = 0 to Othr_ = 21. Working, Master, HiddenData and
        ''' Othr_ take their name from the caller in TableExistsAsync; every other type has a fixed
        ''' name from TableName(TableType).
        ''' </summary>
        [Selected]
        Working
        Master
        Stations
        PCodes
        CCodes
        RCodes
        QCodes
        Branches
        StaGrp
        PCodeGrp
        ConvGrp
        Agencies
        FIPSCodes
        WQXMethods
        Validation
        Criteria
        Journal
        Tracking
        Settings
        HiddenData
        Othr_
    End Enum

    Public Enum enumUnitSource
        PCode
        CCode
        Units
    End Enum

    Public Enum enumValidationTypes
        ''' <summary>
        ''' Counting up from CCode = 0, WQX_Methods ends at 20, so inserting a member shifts the
        ''' value of every member after it.
        ''' </summary>
        CCode = 0
        RCode
        SCode
        LCode
        QCode
        Agency
        FIPS_Code
        Station_Type
        Basin_Name
        WaterBodyType
        EcoRegion
        PlanRegion
        PQual
        Units
        Sample_Type
        Test_Type
        Site_Type
        WQX_CharacteristicName
        WQX_ResultSampFraction
        WQX_ResultMeasureUnit
        WQX_Methods
    End Enum

    '-----------------------------------------------------------------------

    Public Delegate Sub ProgressEventHandler(ByVal Value As Long, ByVal MaxValue As Long, ByVal ProgressText As String, ByVal CanCancel As Boolean)

    '----------------------------------


    Public Async Function RenameTableAsync(ByVal OldName As String, ByVal NewName As String) As Task(Of Boolean)
        ' The project's own bookkeeping is touched only when this returns True, so a failed rename
        ' leaves the tracking records and MasterTableName unchanged.
        Dim RetVal As Boolean = Await DB.RenameTableAsync(OldName, NewName)

        If RetVal Then
            ' GetTableType is called with OldName even though the database rename has already
            ' happened. Table types other than Working and Master need no follow-up here.
            Select Case GetTableType(OldName)
                Case enumTableTypes.Working : RenameTrackingRecord(OldName, NewName)
                Case enumTableTypes.Master : MasterTableName = NewName
            End Select

        End If

        Return RetVal

    End Function

    '--------------------------------------------

    Public Async Function TableExistsAsync(ByVal TableType As enumTableTypes, Optional ByVal TableName As String = "") As Task(Of Boolean)
        Dim RetVal As Boolean
        Dim TName As String

        Select Case TableType
            ' Working, master and other data tables (the hidden ones, spatial ones) use the caller's name after validation; a name that
            ' validates to empty returns False without querying.
            Case enumTableTypes.Working, enumTableTypes.Master, enumTableTypes.HiddenData, enumTableTypes.Othr_
                TName = DB.SQLGetValidTableName(TableName)
                If TName = "" Then Return False
            ' For fixed-name types the TableName argument is ignored.
            Case Else : TName = Me.TableName(TableType)
        End Select

        RetVal = Await DB.TableExistsAsync(TName)
        ' VB's Or does not short-circuit, so ViewExistsAsync is awaited even when the table check
        ' already returned True.
        RetVal = RetVal Or Await DB.ViewExistsAsync(TName) 'for some reason, a view verified as existing returns false with TableExistsAsync

        Return RetVal

    End Function

    '-----------------------------------------------------------------------

    Public Async Function UpdateOwnerFieldAsync(ByVal TableName As String) As Task(Of Boolean)

        ' If the table does not exist, no update is run, and the function still returns True.
        If Await DB.TableExistsAsync(TableName) Then
            ' If(...) turns a Nothing user name into an empty string, and doubling each single
            ' quote keeps the name inside the SQL literal. Rows that already have an owner are
            ' left unchanged.
            Await DB.ExecuteNonQueryAsync($"UPDATE {DB.FullTableName(TableName)} Set OWNER='{If(ApplicationSettings.UserName, "").Replace("'", "''")}' WHERE OWNER IS NULL")
        End If

        ' True is returned whether or not the table existed and whatever ExecuteNonQueryAsync
        ' returned.
        Return True

    End Function

End Class '---------------------------------------------------
