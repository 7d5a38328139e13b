' Builds a monthly water-quality compliance table for a twelve-month period that starts in
' October. GetData reads the StationGroup and Year report parameters and defines one clsRow per
' indicator and parameter group. For each group it queries the period's results, buckets them by
' year-month in the row's dictCols, and counts samples and exceedances against limits from one
' shared clsCriteria. It then adds one DataTable row per group and month. Finally, months in which
' no group had any sample get DBNull counts and values.
Imports Microsoft.Reporting.WinForms
Imports WRDB.Data

Public Class clsReportMetricos

    ''' <summary>
    ''' YearMo is a six-digit yyyymm value: characters 4–5 select the month name through Choose, and
    ''' characters 2–3 give the two-digit year, so 202403 becomes "Mar 24".
    ''' </summary>
    Private Shared Function Month(YearMo As Integer) As String
        Return Choose(YearMo.ToString.Substring(4, 2), "Ene", "Feb", "Mar", "Abr", "May", "Jun", "Jul", "Ago", "Sep", "Oct", "Nov", "Dic") & " " & YearMo.ToString.Substring(2, 2)
    End Function

    ''' <summary>
    ''' One report line: its indicator, label, target (Meta), parameter group code and the records
    ''' gathered for each month.
    ''' </summary>
    Private Class clsRow
        Public Property Indicador As String
        Public Property Parametro As String
        Public Property SortOrder As Integer
        Public Property PCodeGrp As String
        Public Property Meta As String
        ''' <summary>
        ''' Keys are yyyymm for the twelve months from October of the constructor's year to
        ''' September of the next. GetData assumes every row has the same keys and reads them from
        ''' Rows(0).
        ''' </summary>
        Public Property dictCols As Dictionary(Of Integer, List(Of clsDataRecord))
        Public Sub New(year As Integer)
            Me.dictCols = New Dictionary(Of Integer, List(Of clsDataRecord))
            ' With year 2023 the keys run 202310, 202311 … 202409, in that order, which is also
            ' the order of the output rows for each group.
            Dim dt As New Date(year, 10, 1)
            For i As Integer = 0 To 11
                Dim x As Date = dt.AddMonths(i)
                Me.dictCols.Add(x.Year * 100 + x.Month, New List(Of clsDataRecord))
            Next
        End Sub
    End Class

    Public Shared Async Function GetData(Project As clsProject, ReportParmInfo As ReportParameterInfoCollection) As Task(Of DataTable)
        Dim StationGroup As String = ""
        Dim Year As Integer = 0

        Try
            StationGroup = ReportParmInfo.Item("StationGroup").Values(0)
            ' Subtracting one makes the period end in September of the chosen year; Year 2024
            ' covers 1 Oct 2023 to 30 Sep 2024. A missing parameter, an empty Values list or a
            ' value that won't convert all become the MissingFieldException below.
            Year = ReportParmInfo.Item("Year").Values(0) - 1
        Catch ex As Exception
            Throw New System.MissingFieldException("Report definition does not contain StationGroup and/or Year parameters.")
        End Try

        Dim ret As New DataTable
        ret.Columns.Add("Indicador", GetType(String))
        ret.Columns.Add("Parametro", GetType(String))
        ret.Columns.Add("SortOrder", GetType(Integer))
        ret.Columns.Add("Meta", GetType(Double))
        ret.Columns.Add("YearMo", GetType(Integer))
        ret.Columns.Add("Month", GetType(String))
        ret.Columns.Add("Count", GetType(Integer))
        ret.Columns.Add("NumExceed", GetType(Integer))
        ret.Columns.Add("Value", GetType(Double))

        Dim Rows As New List(Of clsRow)
        ' MINSA rows report a compliance fraction. ASEP rows report that fraction scaled by Meta,
        ' so Meta acts as the group's weight.
        Rows.Add(New clsRow(Year) With {.Indicador = "MINSA", .Parametro = "Cl Residual, pH, y Turbiedad   ", .SortOrder = 1, .PCodeGrp = "CLR_PH_TURB", .Meta = 0.8})
        Rows.Add(New clsRow(Year) With {.Indicador = "MINSA", .Parametro = "Grupo III                      ", .SortOrder = 2, .PCodeGrp = "GRUPO III", .Meta = 1})
        Rows.Add(New clsRow(Year) With {.Indicador = "MINSA", .Parametro = "Grupo IV                       ", .SortOrder = 3, .PCodeGrp = "GRUPO IV", .Meta = 1})
        Rows.Add(New clsRow(Year) With {.Indicador = "MINSA", .Parametro = "Grupo V                        ", .SortOrder = 4, .PCodeGrp = "GRUPO V", .Meta = 1})
        Rows.Add(New clsRow(Year) With {.Indicador = "MINSA", .Parametro = "Grupo VI                       ", .SortOrder = 5, .PCodeGrp = "GRUPO VI", .Meta = 1})
        Rows.Add(New clsRow(Year) With {.Indicador = "MINSA", .Parametro = "Coliforme total                ", .SortOrder = 6, .PCodeGrp = "CTOTALES", .Meta = 0.95})
        Rows.Add(New clsRow(Year) With {.Indicador = "MINSA", .Parametro = "Coliforme fecal                ", .SortOrder = 7, .PCodeGrp = "CFECALES", .Meta = 1})

        Rows.Add(New clsRow(Year) With {.Indicador = "ASEP", .Parametro = "A-Car. Biológicas              ", .SortOrder = 1, .PCodeGrp = "ASEP_A", .Meta = 0.5})
        Rows.Add(New clsRow(Year) With {.Indicador = "ASEP", .Parametro = "B-Car. Organolépticas y físicas", .SortOrder = 2, .PCodeGrp = "ASEP_B", .Meta = 0.25})
        Rows.Add(New clsRow(Year) With {.Indicador = "ASEP", .Parametro = "C-Car. Químicas inorgáncas     ", .SortOrder = 3, .PCodeGrp = "ASEP_C", .Meta = 0.15})
        Rows.Add(New clsRow(Year) With {.Indicador = "ASEP", .Parametro = "D-Car. Químicas orgánicas      ", .SortOrder = 4, .PCodeGrp = "ASEP_D", .Meta = 0.05})
        Rows.Add(New clsRow(Year) With {.Indicador = "ASEP", .Parametro = "E-Car. Radiactivas             ", .SortOrder = 5, .PCodeGrp = "ASEP_E", .Meta = 0.05})

        ' Built once and reused for every record of every row.
        Dim Criteria As clsCriteria = Await clsCriteria.CreateAsync(Project, "Maestra")

        ' Per month key, set True once any row has at least one counted sample in that month.
        Dim Cols As New Dictionary(Of Integer, Boolean)

        For Each entry As KeyValuePair(Of Integer, List(Of clsDataRecord)) In Rows(0).dictCols
            Cols.Add(entry.Key, False)
        Next

        ' Declared outside both loops and passed to TryGetCriteria for each record. The limit
        ' comparisons below read them right after that call.
        Dim Min As Double, Max As Double

        For Each row As clsRow In Rows

            ' Declared once per row and not reset for each record.
            Dim InvalidCrit As Boolean = False
            Dim PCodeGrp As String = row.PCodeGrp

            ' The date window is inclusive: it runs from 1 October of Year to one second before 1
            ' October of Year+1. Quotes in StationGroup are doubled; PCodeGrp comes from the fixed
            ' row definitions. The sixth column is an empty tag that marks main-table records.
            Dim SQL As String = String.Format("SELECT Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.RCode, Dta.Result, ''
                FROM Maestra Dta 
                INNER JOIN StaGrp ON Dta.Station_ID = StaGrp.Station_ID 
                INNER JOIN PCodeGrp ON Dta.PCode = PCodeGrp.PCode
                WHERE 
                    StaGrp.StationGroup = '{0}' AND
                    PCodeGrp.PCodeGroup = '{1}' AND
                    Dta.Date_Time BETWEEN {2} AND {3}", Replace(StationGroup, "'", "''"), PCodeGrp, Project.DB.SQLDateTime(New DateTime(Year, 10, 1)), Project.DB.SQLDateTime(New DateTime(Year + 1, 10, 1).AddSeconds(-1)))

            ' These groups also take algae records from DB_BIOL, tagged 'ALG'. They are filtered
            ' only by station group and date, not by parameter group. UNION drops exact duplicate
            ' rows across the parts.
            If PCodeGrp = "ASEP_A" Or PCodeGrp = "GRUPO VI" Then
                SQL = SQL & String.Format("
                UNION
                SELECT Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.RCode, Dta.Result, 'ALG'
                FROM {0}.DBO.Maestra_Algas Dta 
                INNER JOIN {1}.DBO.StaGrp StaGrp ON Dta.Station_ID = StaGrp.Station_ID 
                WHERE 
                    StaGrp.StationGroup = '{2}' AND
                    Dta.Date_Time BETWEEN {3} AND {4}", "DB_BIOL", "DB_BIOL", Replace(StationGroup, "'", "''"), Project.DB.SQLDateTime(New DateTime(Year, 10, 1)), Project.DB.SQLDateTime(New DateTime(Year + 1, 10, 1).AddSeconds(-1)))
            End If

            ' ASEP_A additionally takes Maestra_Otros records, tagged 'OTR'.
            If PCodeGrp = "ASEP_A" Then
                SQL = SQL & String.Format("
                UNION
                SELECT Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.RCode, Dta.Result, 'OTR'
                FROM {0}.DBO.Maestra_Otros Dta 
                INNER JOIN {1}.DBO.StaGrp StaGrp ON Dta.Station_ID = StaGrp.Station_ID 
                WHERE 
                    StaGrp.StationGroup = '{2}' AND
                    Dta.Date_Time BETWEEN {3} AND {4}", "DB_BIOL", "DB_BIOL", Replace(StationGroup, "'", "''"), Project.DB.SQLDateTime(New DateTime(Year, 10, 1)), Project.DB.SQLDateTime(New DateTime(Year + 1, 10, 1).AddSeconds(-1)))
            End If

            Using DBX As System.Data.Common.DbConnection = Project.DB.CreateConnection
                Using data As System.Data.Common.DbDataReader = Project.DB.ExecuteReader(SQL, DBX)
                    Do While Not data Is Nothing AndAlso data.Read
                        Dim StationID As String = TestNull(data.GetValue(0), "")
                        Dim DateTime As Date = TestNull(data.GetValue(1), Date.MinValue)
                        Dim PCode As String = TestNull(data.GetValue(2), "")
                        Dim RCode As String = TestNull(data.GetValue(3), "")
                        Dim Result As Double = TestNull(data.GetValue(4), Double.NaN)
                        Dim CCode As String = TestNull(data.GetValue(5), "")
                        ' A record is skipped if it lacks a station, date, PCode or numeric
                        ' result. RCode and the tag may be empty.
                        If StationID <> "" AndAlso DateTime <> Nothing AndAlso PCode <> "" AndAlso Not Double.IsNaN(Result) Then
                            Dim Key As Integer = DateTime.Year * 100 + DateTime.Month
                            ' Any date inside the query window maps to one of the twelve keys
                            ' built in clsRow.
                            row.dictCols(Key).Add(New clsDataRecord(StationID, DateTime, PCode, Result, CCode, RCode))
                        End If
                    Loop
                End Using
            End Using

            For Each Col As KeyValuePair(Of Integer, List(Of clsDataRecord)) In row.dictCols
                Dim Key As Integer = Col.Key
                Dim Lista As List(Of clsDataRecord) = Col.Value
                Dim mean As Double = 0
                Dim numMean As Integer = 0
                Dim numSamp As Integer = 0
                Dim numExceed As Integer = 0
                Dim flrMin As Double = 0, flrMax As Double = 0

                ' Counting depends on the tag. 'ALG' and 'OTR' records always count as samples.
                ' Untagged records count only when criteria exist for them.
                For Each data As clsDataRecord In Lista
                    Dim Crit As Boolean = Criteria.TryGetCriteria(data.StationID, data.PCode, data.DateTime, data.RCode, data.Result, Min, Max, "", InvalidCrit, True, Double.MinValue)
                    If data.CCode = "ALG" Then
                        numSamp += 1
                        ' For algae, any positive result is an exceedance, whatever limits were
                        ' found.
                        If data.Result > 0 Then numExceed += 1
                    ElseIf data.CCode = "OTR" Then
                        numSamp += 1
                        ' For 'OTR' records, an exceedance is counted when InvalidCrit is False.
                        If InvalidCrit = False Then numExceed += 1
                    ElseIf Crit = True Then
                        If data.PCode = "FLR" Then
                            ' Within GRUPO III and ASEP_C, fluoride results are averaged rather
                            ' than counted one by one. The limits from the last fluoride record
                            ' are the ones kept.
                            If row.PCodeGrp.StartsWith("GRUPO III") OrElse row.PCodeGrp.ToUpper.StartsWith("ASEP_C") Then
                                numMean += 1
                                mean += data.Result
                                flrMin = Min
                                flrMax = Max
                            Else
                                numSamp += 1
                                If data.Result < Min Or data.Result > Max Then numExceed += 1
                            End If
                        Else
                            numSamp += 1
                            If data.Result < Min Or data.Result > Max Then numExceed += 1
                        End If
                    End If
                Next
                ' The fluoride monthly mean counts as a single sample. With results 0.6 and 1.0
                ' and limits 0.5–0.7, the mean is 0.8, giving one sample and one exceedance.
                If numMean > 0 Then
                    mean /= numMean
                    numSamp += 1
                    If mean < flrMin Or mean > flrMax Then numExceed += 1
                End If

                Dim Value As Double = 0
                If row.Indicador = "MINSA" Then
                    ' A month with 20 samples and 1 exceedance scores 0.95. A month with no
                    ' samples scores 1 and is blanked later if no other group had data that month.
                    If numSamp = 0 Then Value = 1 Else Value = 1 - (numExceed / numSamp)
                Else
                    ' With Meta 0.5, 10 samples and 2 exceedances give 0.5 × 0.8 = 0.4. With no
                    ' samples the row gets its full Meta.
                    If numSamp = 0 Then Value = row.Meta * 1 Else Value = row.Meta * (1 - (numExceed / numSamp))
                End If

                ret.Rows.Add(row.Indicador, row.Parametro, row.SortOrder, row.Meta, Key, clsReportMetricos.Month(Key), numSamp, numExceed, Value)

                If numSamp > 0 Then
                    Cols(Col.Key) = True
                End If

            Next
        Next

        ' This pass runs after all rows are filled, so a month is blanked only if every group
        ' lacked samples. That keeps the default scores of empty months out of the report.
        For Each Col As KeyValuePair(Of Integer, List(Of clsDataRecord)) In Rows(0).dictCols
            If Cols(Col.Key) = False Then
                For Each row As Object In ret.Rows
                    If row("YearMo") = Col.Key Then
                        row("Value") = DBNull.Value
                        row("Count") = DBNull.Value
                        row("NumExceed") = DBNull.Value
                    End If
                Next
            End If
        Next

        Return ret

    End Function
End Class
