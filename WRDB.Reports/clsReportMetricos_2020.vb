' Builds a monthly compliance table for a water-quality metrics report covering one
' October-to-September period. GetData reads the StationGroup and Year report parameters and
' defines one clsRow per indicator group (MINSA and ASEP). For each row it queries the station
' group's results and sorts them into month lists keyed yyyymm. Each month's records are then
' checked against limits from a clsCriteria loaded once from Maestra, giving a sample count, an
' exceedance count and a compliance value for each row and month. Months in which no row counted
' any sample are blanked at the end.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports WRDB.Data

Public Class clsReportMetricos_2020

    ''' <summary>
    ''' Holds one report line: its labels, its Meta, the PCodeGroup used to filter the query, and
    ''' one bucket of records per month.
    ''' </summary>
    Private Class clsRow

        Public Property Indicador As String
        Public Property Parametro As String
        Public Property SortOrder As Integer
        Public Property PCodeGrp As String
        Public Property Meta As String
        Public Property dictCols As Dictionary(Of Integer, List(Of clsDataRecord))

        ''' <summary>
        ''' Keys are yyyymm for the twelve months starting in October of year. For year 2020 that is
        ''' 202010 through 202109, added in that order.
        ''' </summary>
        Public Sub New(year As Integer)
            dictCols = New Dictionary(Of Integer, List(Of clsDataRecord))
            For iMonth As Integer = 0 To 11
                ' AddMonths rolls over into the next year: for year 2020, iMonth 3 gives January
                ' 2021 and key 202101.
                Dim YearMo As DateTime = New DateTime(year, 10, 1).AddMonths(iMonth)
                dictCols.Add(YearMo.Year * 100 + YearMo.Month, New List(Of clsDataRecord))
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Turns a yyyymm key into a label. Characters 4–5 pick the Spanish month abbreviation through
    ''' Choose, and characters 2–3 give a two-digit year, so 202101 becomes "Ene 21". It relies on a
    ''' six-digit key.
    ''' </summary>
    Private Shared Function Month(YearMo As Integer) As String
        Return Choose(YearMo.ToString.Substring(4, 2), "Ene", "Feb", "Mar", "Abr", "May", "Jun", "Jul", "Ago", "Sep", "Oct", "Nov", "Dic") & " " & YearMo.ToString.Substring(2, 2)
    End Function

    Public Shared Async Function GetData(Project As clsProject, ReportParmInfo As Microsoft.Reporting.WinForms.ReportParameterInfoCollection) As Task(Of DataTable)

        Dim stationGroup As String = ""
        Dim year As Integer = 0
        Try
            stationGroup = ReportParmInfo("StationGroup").Values(0)
            ' The report's Year is the one in which the period ends: Year 2021 gives year 2020, so
            ' the period runs from 1 Oct 2020 to 30 Sep 2021. Any failure in this block, including
            ' a non-numeric Year, surfaces as the MissingFieldException below.
            year = CInt(ReportParmInfo("Year").Values(0) - 1)
        Catch ex As Exception
            Throw New MissingFieldException("Report definition does not contain StationGroup and/or Year parameters.")
        End Try

        'dtMetricas
        '   filas con valores a nivel mensual.
        Dim dtMetricas As New DataTable
        dtMetricas.Columns.Add("Indicador", GetType(String))
        dtMetricas.Columns.Add("Parametro", GetType(String))
        dtMetricas.Columns.Add("SortOrder", GetType(Integer))
        dtMetricas.Columns.Add("Meta", GetType(Double))
        dtMetricas.Columns.Add("YearMo", GetType(Integer))
        dtMetricas.Columns.Add("Month", GetType(String))
        dtMetricas.Columns.Add("Count", GetType(Integer))
        dtMetricas.Columns.Add("NumExceed", GetType(Integer))
        dtMetricas.Columns.Add("Value", GetType(Double))

        ' The order of rows sets the output order, and SortOrder restarts at 1 within each
        ' Indicador. PCodeGrp must match a PCodeGroup value in the query. For MINSA rows Meta is
        ' only copied to the output, while for ASEP rows it scales the value.
        Dim rows As New List(Of clsRow)

        'MINSA
        rows.Add(New clsRow(year) With {
            .Indicador = "MINSA",
            .Parametro = "Cl Residual, pH, y Turbiedad   ",
            .SortOrder = 1,
            .PCodeGrp = "CLR_PH_TURB",
            .Meta = 0.8})
        rows.Add(New clsRow(year) With {
            .Indicador = "MINSA",
            .Parametro = "Grupo II                       ",
            .SortOrder = 2,
            .PCodeGrp = "GRUPO II-2020",
            .Meta = 1})
        rows.Add(New clsRow(year) With {
            .Indicador = "MINSA",
            .Parametro = "Grupo III                      ",
            .SortOrder = 3,
            .PCodeGrp = "GRUPO III-2020",
            .Meta = 1})
        rows.Add(New clsRow(year) With {
            .Indicador = "MINSA",
            .Parametro = "Grupo IV                       ",
            .SortOrder = 4,
            .PCodeGrp = "GRUPO IV-2020",
            .Meta = 0.8})
        rows.Add(New clsRow(year) With {
            .Indicador = "MINSA",
            .Parametro = "Grupo V                        ",
            .SortOrder = 5,
            .PCodeGrp = "GRUPO V-2020",
            .Meta = 1})
        rows.Add(New clsRow(year) With {
            .Indicador = "MINSA",
            .Parametro = "Grupo VI                       ",
            .SortOrder = 6,
            .PCodeGrp = "GRUPO VI-2020",
            .Meta = 1})
        rows.Add(New clsRow(year) With {
            .Indicador = "MINSA",
            .Parametro = "Coliforme total                ",
            .SortOrder = 7,
            .PCodeGrp = "CTOTALES",
            .Meta = 1})
        rows.Add(New clsRow(year) With {
            .Indicador = "MINSA",
            .Parametro = "E. coli                        ",
            .SortOrder = 8,
            .PCodeGrp = "ECOLI",
            .Meta = 1})

        'ASEP
        rows.Add(New clsRow(year) With {
            .Indicador = "ASEP",
            .Parametro = "A-Car. Biológicas              ",
            .SortOrder = 1,
            .PCodeGrp = "ASEP_A-2020",
            .Meta = 0.5})
        rows.Add(New clsRow(year) With {
            .Indicador = "ASEP",
            .Parametro = "B-Car. Organolépticas y físicas",
            .SortOrder = 2,
            .PCodeGrp = "ASEP_B-2020",
            .Meta = 0.25})
        rows.Add(New clsRow(year) With {
            .Indicador = "ASEP",
            .Parametro = "C-Car. Químicas inorgáncas     ",
            .SortOrder = 3,
            .PCodeGrp = "ASEP_C-2020",
            .Meta = 0.15})
        rows.Add(New clsRow(year) With {
            .Indicador = "ASEP",
            .Parametro = "D-Car. Químicas orgánicas      ",
            .SortOrder = 4,
            .PCodeGrp = "ASEP_D-2020",
            .Meta = 0.05})
        rows.Add(New clsRow(year) With {
            .Indicador = "ASEP",
            .Parametro = "E-Car. Radiactivas             ",
            .SortOrder = 5,
            .PCodeGrp = "ASEP_E-2020",
            .Meta = 0.05})


        'Extrayendo los criterios desde la base de datos para su uso posterior en memoria.
        Dim oCriteria As clsCriteria = Await clsCriteria.CreateAsync(Project, "Maestra", "", Nothing)

        '1ra length rows -> extrayendo todas las columnas. van a estar en el orden cronológico (llave del diccionario)
        Dim setYearMo As New Dictionary(Of Integer, Boolean)
        ' Every clsRow has the same twelve keys, so the first row's keys serve for all of them.
        ' Each entry starts False and becomes True once any row counts a sample in that month.
        For Each kvp As KeyValuePair(Of Integer, List(Of clsDataRecord)) In rows(0).dictCols
            setYearMo.Add(kvp.Key, False)
        Next

        Dim pCode As String
        Dim dat As DateTime
        Dim SQL As String
        Dim sSta, sP, sR, sCNT As String
        Dim vR As Double
        Dim CriteriaMin, CriteriaMax As Double

        ' Doubling single quotes stops a quote in the station group name from ending the SQL
        ' string literal.
        Dim sqlStationGroup As String = Replace(stationGroup, "'", "''")

        For Each row As clsRow In rows
            Dim iYearMo As Integer
            ' bNoCriteria is passed into every TryGetCriteria call for this row's records, and it
            ' is what the OTR branch tests.
            Dim bNoCriteria As Boolean = False

            pCode = row.PCodeGrp

            'Checked: el año se considerara completo (1 Octubre - 30 Septiembre))
            SQL =
                $"SELECT Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.RCode, Dta.Result, ''
                FROM Maestra Dta 
                INNER JOIN StaGrp ON Dta.Station_ID = StaGrp.Station_ID 
                INNER JOIN PCodeGrp ON Dta.PCode = PCodeGrp.PCode
                WHERE 
                    StaGrp.StationGroup = '{sqlStationGroup}' AND
                    PCodeGrp.PCodeGroup = '{pCode}' AND
                    Dta.Date_Time BETWEEN {Project.DB.SQLDateTime(New DateTime(year, 10, 1))} AND {Project.DB.SQLDateTime(New DateTime(year + 1, 10, 1).AddSeconds(-1))}"

            ' Para algas
            If pCode = "ASEP_A-2020" Or pCode = "GRUPO II-2020" Then
                ' Algae results for the same station group and period are appended with the tag
                ' 'ALG'. No PCode group filter applies to them.
                SQL = SQL & $"
                UNION
                SELECT Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.RCode, Dta.Result, 'ALG'
                FROM {"DB_BIOL"}.DBO.Maestra_Algas Dta 
                INNER JOIN {"DB_BIOL"}.DBO.StaGrp StaGrp ON Dta.Station_ID = StaGrp.Station_ID 
                WHERE 
                    StaGrp.StationGroup = '{sqlStationGroup}' AND
                    Dta.Date_Time BETWEEN {Project.DB.SQLDateTime(New DateTime(year, 10, 1))} AND {Project.DB.SQLDateTime(New DateTime(year + 1, 10, 1).AddSeconds(-1))}"
            End If

            ' Para otros
            If pCode = "ASEP_A-2020" Then
                ' Other biological results, tagged 'OTR', are added only for the ASEP A row.
                SQL = SQL & $"
                UNION
                SELECT Dta.Station_ID, Dta.Date_Time, Dta.PCode, Dta.RCode, Dta.Result, 'OTR'
                FROM {"DB_BIOL"}.DBO.Maestra_Otros Dta 
                INNER JOIN {"DB_BIOL"}.DBO.StaGrp StaGrp ON Dta.Station_ID = StaGrp.Station_ID 
                WHERE 
                    StaGrp.StationGroup = '{sqlStationGroup}' AND
                    Dta.Date_Time BETWEEN {Project.DB.SQLDateTime(New DateTime(year, 10, 1))} AND {Project.DB.SQLDateTime(New DateTime(year + 1, 10, 1).AddSeconds(-1))}"
            End If

            Using OleCon As DbConnection = Project.DB.CreateConnection
                Await OleCon.OpenAsync()
                Using OleDR As DbDataReader = Project.DB.ExecuteReader(SQL, OleCon)
                    Do While OleDR IsNot Nothing AndAlso OleDR.Read
                        sSta = TestNull(OleDR.GetValue(0), "")
                        dat = TestNull(OleDR.GetValue(1), #12:00:00 AM#)
                        sP = TestNull(OleDR.GetValue(2), "")
                        sR = TestNull(OleDR.GetValue(3), "")
                        vR = TestNull(OleDR.GetValue(4), Double.NaN)
                        sCNT = TestNull(OleDR.GetValue(5), "")

                        ' TestNull replaces nulls with defaults. Records missing a station, date,
                        ' PCode or result are dropped here.
                        If sSta <> "" AndAlso dat <> #12:00:00 AM# AndAlso sP <> "" AndAlso Not Double.IsNaN(vR) Then
                            'Todas las fechas en el mismo mes y año 
                            iYearMo = dat.Year * 100 + dat.Month
                            ' The query's date range keeps each record's yyyymm among the twelve
                            ' keys; a date outside them would throw KeyNotFoundException. The
                            ' sixth query column is passed as the fifth argument and read back
                            ' below as CCode.
                            row.dictCols(iYearMo).Add(New clsDataRecord(sSta, dat, sP, vR, sCNT, sR, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
                        Else
                            'invalid data
                        End If
                    Loop
                End Using
            End Using

            'By month calculation per row: significado final: cual es el resulado de las métricas para esta fila (rows(i)) por cada mes de año de octubre a septiembre
            For Each kvp As KeyValuePair(Of Integer, List(Of clsDataRecord)) In row.dictCols
                iYearMo = kvp.Key
                With kvp.Value

                    ' Calculando el promedio para Floruro
                    Dim sum As Double = 0
                    Dim cnt As Integer = 0
                    Dim num As Integer = 0
                    Dim exceed As Integer = 0
                    Dim flrMin As Double = 0
                    Dim flrMax As Double = 0

                    For Each dr As clsDataRecord In kvp.Value
                        With dr
                            ' Runs for every record, so the limits and bNoCriteria always match
                            ' the current record. A record that is neither ALG nor OTR and has no
                            ' criteria is not counted at all.
                            Dim hasCriteria As Boolean = oCriteria.TryGetCriteria(.StationID, .PCode, .DateTime, .RCode, .Result, CriteriaMin, CriteriaMax, "", bNoCriteria, True, Double.MinValue)

                            If .CCode = "ALG" Then
                                num += 1

                                ' Any positive algae result counts as an exceedance.
                                If .Result > 0 Then
                                    exceed += 1
                                End If

                            ElseIf .CCode = "OTR" Then
                                num += 1

                                If Not bNoCriteria Then
                                    exceed += 1
                                End If

                            ElseIf hasCriteria Then

                                ' In the GRUPO III and ASEP C rows, fluoride is judged on its
                                ' monthly mean rather than sample by sample. Each reading adds to
                                ' sum and cnt and skips the per-sample count. The limits kept are
                                ' those of the last such record.
                                If .PCode = "FLR" Then
                                    If row.PCodeGrp.ToUpper = "GRUPO III-2020" OrElse row.PCodeGrp.ToUpper = "ASEP_C-2020" Then
                                        cnt += 1
                                        sum += .Result
                                        flrMin = CriteriaMin
                                        flrMax = CriteriaMax
                                        Continue For
                                    End If
                                End If

                                num += 1

                                ' Both limits are inclusive, so a result equal to CriteriaMin or
                                ' CriteriaMax passes.
                                If .Result < CriteriaMin Or .Result > CriteriaMax Then
                                    exceed += 1
                                End If

                            End If
                        End With
                    Next

                    ' The fluoride mean counts as one sample. Example: readings 0.6, 0.8 and 1.3
                    ' with limits 0.5–1.0 average 0.9, which adds 1 to num and 0 to exceed.
                    If cnt > 0 Then
                        Dim average As Double = sum / cnt
                        num += 1
                        ' The average is compared against the limits from the most recent
                        ' fluoride record in this month.
                        If average < flrMin Or average > flrMax Then
                            exceed += 1
                        End If
                    End If

                    'Additional safety: AVOID division by zero.
                    Dim value As Double = 0
                    ' For MINSA the value is the fraction of samples within limits: 10 samples
                    ' with 2 exceedances give 0.8. A month with no samples gives 1.
                    If row.Indicador = "MINSA" Then
                        If num = 0 Then
                            value = 1 '100% cumplimiento.
                        Else
                            value = 1 - (exceed / num)
                        End If
                    Else
                        ' For ASEP the value is that fraction scaled by Meta: Meta 0.25 with 8
                        ' samples and 2 exceedances gives 0.25 × 0.75 = 0.1875. A month with no
                        ' samples gives the full Meta.
                        If num = 0 Then
                            value = row.Meta * 1
                        Else
                            value = row.Meta * (1 - (exceed / num))
                        End If
                    End If

                    ' Adds one output row per clsRow per month, 156 in all, ordered by row and
                    ' then by month.
                    dtMetricas.Rows.Add(row.Indicador, row.Parametro, row.SortOrder, row.Meta, iYearMo, Month(iYearMo), num, exceed, value)
                    If num > 0 Then
                        setYearMo(kvp.Key) = True
                    End If
                End With

            Next
        Next

        'Cleanup.
        Dim firstRow As clsRow = rows(0)
        ' In months where no row counted a sample, the default values set above (1 or Meta) are
        ' replaced with DBNull in Value, Count and NumExceed for every row of that month. Labels
        ' and Meta are kept.
        For Each kvpYM As KeyValuePair(Of Integer, List(Of clsDataRecord)) In firstRow.dictCols
            If setYearMo(kvpYM.Key) <> True Then
                For Each row As Object In dtMetricas.Rows
                    If row("YearMo") = kvpYM.Key Then
                        row("Value") = DBNull.Value
                        row("Count") = DBNull.Value
                        row("NumExceed") = DBNull.Value
                    End If
                Next
            End If
        Next

        Return dtMetricas
    End Function
End Class
