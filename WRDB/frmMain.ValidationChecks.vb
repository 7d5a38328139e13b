' Pre-validation checks run on the main form before data is validated or moved between tables.
' CheckDataIntegrity first counts results outside the PCodes Min/Max limits, which stops the
' caller, then compares each selected row with criteria limits and lets the user decide whether to
' go on. The two CheckDuplicatesAsync overloads count duplicate keys, across a Working and a
' Master table or within one Working table. Each check returns True to proceed and False to stop,
' and each first reads Project.DataCheckOption to decide whether to run at all.
Imports WRDB.Data
Imports WRDB.Download

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Returns True when checks are switched off or nothing is out of range, False on any Min/Max
    ''' limit violation, and otherwise the user's OK/Cancel answer about criteria excursions.
    ''' </summary>
    Private Async Function CheckDataIntegrity(CheckOnlyValidated As Boolean, prog As IProgress(Of clsProgress)) As Task(Of Boolean)

        Using Cancel2 As New CancellationTokenSourceEx(Cancellation)

            prog.Report(New clsProgress("Checking for invalid records"))

            Dim proj As clsProject = Project
            ' Any option other than None runs these checks, so the Duplicates option runs them
            ' too.
            If proj.DataCheckOption = clsProject.enumDataCheckOption.None Then Return True

            ' "1=1" keeps the WHERE clause valid when every selected row is checked rather than
            ' only rows flagged as validated.
            Dim WhereClause As String = IIf(CheckOnlyValidated, $"Dta.Validated={proj.DB.SQLLogical(True)}", "1=1")

            ' Only rows with a result and an empty or null RCode are tested. Because of the outer
            ' join, a PCode missing from PCodes gives null limits, and a comparison against null
            ' is never true. So such rows, and a side whose limit is null, never count as
            ' violations.
            Dim SQLInvalidPCode As String =
                $"SELECT 
    COUNT(*) 
FROM 
    {Project.FullTableName(clsProject.enumTableTypes.Selected)} Dta 
LEFT OUTER JOIN PCodes ON Dta.PCode=PCodes.PCode
WHERE 
    {WhereClause} 
    AND Dta.Result IS NOT NULL
    AND (Dta.RCode='' OR Dta.RCode IS NULL)
    AND (Dta.Result < PCodes.Min_Limit OR Dta.Result > PCodes.Max_Limit)"

            ' The scalar comes back as an Object, and the comparison below relies on late binding
            ' to compare it with zero.
            Dim result As Object = Await proj.DB.ExecuteScalarAsync(SQLInvalidPCode)

            prog.Report(Nothing)

            ' Limit violations in the checked records always block validation, whether or not
            ' CheckOnlyValidated is True.
            If result > 0 Then
                WarningMsg($"A total of {result} value(s) were found in the records selected for batch validation which were " &
                        "outside the allowable range of values (Min/Max Limit) as indicated in the PCodes Support table. " &
                        "These limits are intended to identify the physically allowable minimum and maximum for each PCode. " &
                        "For example, for pH you would enter 1 and 14. For conductivity, you would enter 0 for the minimum and " &
                        "leave the maximum empty (it shows <Null> in the PCode editor) to indicate that there is no maximum value.\n\n" &
                        "Since some data were found to be outside the physically allowed limits, you cannot continue. " &
                        "You can see a detailed list of the records by running Reports | Screen By | Lab Test Limits.\n\n" &
                        "Please correct the data and try again.", "", Nothing, False, "WRDB Warning")
                Return False
            End If

            WriteProgress("Checking for data excursions")

            ' Criteria are built for the selected table and the project's criteria group, and then
            ' looked up row by row below.
            Dim Crit As clsCriteria = Await clsCriteria.CreateAsync(Project, proj.FullTableName(clsProject.enumTableTypes.Selected), proj.CriteriaRegGroup, Nothing)

            Dim nHits As Integer = 0

            Dim SQLCriteria As String =
                $"SELECT Dta.Station_ID,Dta.PCode,Dta.Date_Time,Dta.RCode,Dta.Result 
FROM
    {Project.FullTableName(clsProject.enumTableTypes.Selected)} Dta
WHERE
    {WhereClause}"

            ' Every row the WHERE clause selects is read into memory and tested client-side,
            ' because criteria can vary by station, PCode, date and RCode.
            For Each row In Await proj.DB.GetRecordListAsync(SQLCriteria)
                ' Cancellation is checked once per row, and the exception leaves the function
                ' through the Using block.
                Cancel2.Token.ThrowIfCancellationRequested()
                Dim sta As String = TestNull(row(0), "")
                Dim pc As String = TestNull(row(1), "")
                Dim dt As Date = TestNull(row(2), Date.MinValue)
                Dim rc As String = TestNull(row(3), "")
                ' A null Result becomes NaN. It skips the criteria lookup, and every comparison
                ' with NaN is false, so it is never counted.
                Dim rslt As Double = TestNull(row(4), Double.NaN)
                ' The limits start at the Double extremes, so a value whose limits the lookup
                ' doesn't narrow can't be counted as a hit.
                Dim MinCrit As Double = Double.MinValue
                Dim MaxCrit As Double = Double.MaxValue
                If Not Double.IsNaN(rslt) Then
                    Crit.TryGetCriteria(sta, pc, dt, rc, rslt, MinCrit, MaxCrit, "", False, True, Double.MinValue)
                End If

                ' For example, with a result of 12 and a MaxCrit of 10, 12 > 10 holds and nHits
                ' goes up by one.
                If rslt < MinCrit Or rslt > MaxCrit Then nHits += 1
            Next

            prog.Report(Nothing)

            If nHits > 0 Then
                ' Criteria excursions only warn. The user's OK answer decides whether to
                ' continue.
                Return WarningMsg($"A total of {nHits:N0} value(s) were found in the selected records which were " &
                   "outside the designated criteria limits (Min/Max Crit) as indicated in the PCodes Support table " &
                   "(and possibly overridden by the Criteria Support table).\n\n" &
                   "Since some data were outside the recommended criteria limits, it is possible that there is an " &
                   "error in the data and it is suggested that you check your data. " &
                   "You can see a detailed list of the records by running Reports | Screen By | Water Quality Criteria.\n\n" &
                   "Are you SURE you want to continue and validate the data regardless?", "", Nothing, False, "WRDB Warning") = DialogResult.OK
            End If

            Return True

        End Using

    End Function
    ''' <summary>
    ''' Counts Working-table rows that have at least one Master-table row with the same Station_ID,
    ''' PCode, Date_Time and Depth_M. Each Working row is counted once, however many Master rows
    ''' match. Under SQL equality, rows with a null Depth_M never match.
    ''' </summary>
    Private Async Function CheckDuplicatesAsync(WorkingTable As String, MasterTable As String, prog As IProgress(Of clsProgress)) As Task(Of Boolean)

        Using Cancel2 As New CancellationTokenSourceEx(Cancellation)

            prog.Report(New clsProgress("Checking for duplicates"))

            Dim proj = Project
            ' Unlike the integrity check, this runs only when the option is exactly Duplicates.
            If proj.DataCheckOption <> clsProject.enumDataCheckOption.Duplicates Then Return True

            '-- way faster than countrows on the entire view
            Dim SQLDuplicates As String =
                $"SELECT COUNT(*) 
FROM
    {proj.DB.AddBrackets(WorkingTable)} T1
WHERE EXISTS (
    SELECT 1 FROM
    {proj.DB.AddBrackets(MasterTable)} T2
    WHERE 
        T1.Station_ID = T2.Station_ID AND
        T1.PCode      = T2.Pcode AND
        T1.Date_Time  = T2.Date_Time AND
        T1.Depth_M    = T2.Depth_M
    )"
            ' The time limit in milliseconds is the command timeout multiplied by
            ' 1000.
            Cancel2.CancelAfter(Project.DB.CommandTimeout * 1000)
            ' The count is tested against zero below, and only a positive count asks the user.
            Dim result = Await proj.DB.ExecuteScalarAsync(SQLDuplicates)

            If result > 0 Then
                Return WarningMsg($"A total of {result} duplicate records (having the same Station ID, PCode, Date-time, and Depth values) were found in the Working table {WorkingTable} and Master table {MasterTable}, which may indicate errors in your data. " &
               "You can check for duplicates in one table using the Database Explorer, Display Duplicates tool. To check for duplicates in two tables (such as when Working table records are being transferred multiple times), you can run queries and reports.\n\n" &
               "Are you SURE you want to continue despite the presence of duplicates?", "", Nothing, False, "WRDB Warning") = DialogResult.OK
            End If
            Return True
        End Using

    End Function
    ''' <summary>
    ''' Groups Working-table rows by Station_ID, Date_Time, PCode and Depth_M and counts the groups
    ''' holding more than one non-null Result. For example, three rows with the same key, one of
    ''' which has a null Result, give Cnt 2, and that counts as one duplicate.
    ''' </summary>
    Private Async Function CheckDuplicatesAsync(WorkingTable As String, prog As IProgress(Of clsProgress)) As Task(Of Boolean)

        prog.Report(New clsProgress("Checking for duplicates"))

        Dim proj = Project
        If proj.DataCheckOption <> clsProject.enumDataCheckOption.Duplicates Then Return True

        Dim SQLDuplicates As String =
            $"SELECT COUNT(*) 
FROM
    (SELECT Station_ID, Date_Time, PCode, Count(Result) as Cnt 
        FROM {proj.DB.AddBrackets(WorkingTable)}
        GROUP BY Station_ID, Date_Time, PCode, Depth_M) Dta
WHERE 
    Dta.Cnt>1
"
        Dim result = Await proj.DB.ExecuteScalarAsync(SQLDuplicates)

        If result > 0 Then
            ' The method returns True only if the user answers OK, and any other answer stops the
            ' caller.
            Return WarningMsg($"A total of {result} duplicate records (having the same Station ID, PCode, Date-time, and Depth values) were found in the Working table {WorkingTable}, which may indicate errors in your data. " &
               "You can check for duplicates using the Database Explorer, Display Duplicates tool.\n\n" &
               "Are you SURE you want to continue despite the presence of duplicates?", "", Nothing, False, "WRDB Warning") = DialogResult.OK
        End If
        Return True

    End Function
End Class
