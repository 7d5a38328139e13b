' Converts a CSV or Excel export into a tab-delimited Flowcam.txt under WRDBPath(), with one
' Station_ID, Date_Time, PCode, Result row per sample. CreateFlowcamImport picks a reader by file
' extension. Both readers scan between the Filter Grid start and end markers and take the current
' PCode from the Cyano, Diatoms and Detritus category rows. They pass each sample row to
' AddOutputRecord, which splits the name into station and date and appends to the shared list. The
' file is written only after all rows are read, replacing any earlier one.
Imports WRDB.Data.modCommon
Imports OfficeOpenXml
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Public Module modFlowCam

    Public Sub CreateFlowcamImport(ByVal SourceFile As String)

        Dim OutputPath As String = Path.Combine(WRDBPath(), "Flowcam.txt")
        Dim OutputRows As New List(Of String)()

        ' Header
        OutputRows.Add("Station_ID" & vbTab & "Date_Time" & vbTab & "PCode" & vbTab & "Result")

        ' The extension is lowercased so ".CSV" or ".XLSX" still match; Like ".xls*" accepts .xls,
        ' .xlsx and .xlsm.
        Dim ext = Path.GetExtension(SourceFile).ToLower()
        If ext = ".csv" Then
            ProcessCsv(SourceFile, OutputRows)
        ElseIf ext Like ".xls*" Then
            ProcessExcel(SourceFile, OutputRows)
        Else
            Throw New ApplicationException("Unsupported file type.")
        End If

        ' An exception from a reader, such as an invalid date, leaves this line unreached, so no
        ' partial file is written.
        File.WriteAllLines(OutputPath, OutputRows)

    End Sub

    ''' <summary>
    ''' Lines before the start marker are ignored, and reading stops at the end marker; with no
    ''' start marker only the header row is written.
    ''' </summary>
    Private Sub ProcessCsv(ByVal FileName As String, ByRef OutputRows As List(Of String))

        Dim currentPCode As String = ""
        Dim inDataSection As Boolean = False

        Using sr As New StreamReader(FileName)
            While Not sr.EndOfStream
                Dim line As String = sr.ReadLine()

                If line.Contains("======== Filter Grid ========") Then
                    inDataSection = True
                    Continue While
                ElseIf line.Contains("======== End Filter Grid ========") Then
                    Exit While
                End If

                If inDataSection Then
                    ' Fields are semicolon-separated: the name is the first and the result the
                    ' second. Lines with fewer than two fields are skipped.
                    Dim tokens = line.Split(";"c)
                    If tokens.Length >= 2 Then
                        Dim name = tokens(0).Trim()

                        Select Case name
                            Case "Cyano"
                                currentPCode = "FC_CYANO"
                            Case "Diatoms"
                                currentPCode = "FC_DIATOMS/ALGAE"
                            Case "Detritus"
                                currentPCode = "FC_DETRITUS"
                            Case Else
                                ' Sample rows seen before any category row are dropped because no
                                ' PCode is set yet. This eight-digit test matches digits anywhere
                                ' in the name; AddOutputRecord applies a stricter one.
                                If currentPCode <> "" AndAlso Regex.IsMatch(name, "\d{8}") Then
                                    Dim value = tokens(1).Trim()
                                    AddOutputRecord(name, value, currentPCode, OutputRows)
                                End If
                        End Select
                    End If
                End If
            End While
        End Using

    End Sub

    Private Sub ProcessExcel(ByVal FileName As String, ByRef OutputRows As List(Of String))

        Dim package As New ExcelPackage(New IO.FileInfo(FileName))
        ' Only the first worksheet (1 in EPPlus 4.5) is read. Column A holds the name and column B holds the result.
        Dim ws As ExcelWorksheet = package.Workbook.Worksheets(1)

        Dim currentPCode As String = ""
        Dim inDataSection As Boolean = False
        ' The last used row of the sheet bounds the scan.
        Dim rowCount As Integer = ws.Dimension.End.Row

        For r As Integer = 1 To rowCount
            ' Convert.ToString turns an empty cell into an empty string, so Trim does not fail.
            Dim nameField As String = Convert.ToString(ws.Cells(r, 1).Value).Trim()

            If nameField.Contains("======== Filter Grid ========") Then
                inDataSection = True
                Continue For
            ElseIf nameField.Contains("======== End Filter Grid ========") Then
                Exit For
            End If

            If inDataSection Then
                Select Case nameField
                    Case "Cyano"
                        currentPCode = "FC_CYANO"
                    Case "Diatoms"
                        currentPCode = "FC_DIATOMS/ALGAE"
                    Case "Detritus"
                        currentPCode = "FC_DETRITUS"
                    Case Else
                        If currentPCode <> "" AndAlso Regex.IsMatch(nameField, "\d{8}") Then
                            ' The result is the cell's text as is, without trimming.
                            Dim resultValue As String = Convert.ToString(ws.Cells(r, 2).Value)
                            AddOutputRecord(nameField, resultValue, currentPCode, OutputRows)
                        End If
                End Select
            End If
        Next

    End Sub

    Private Sub AddOutputRecord(ByVal NameField As String, ByVal ResultValue As String, ByVal PCode As String, ByRef OutputRows As List(Of String))

        ' The station is the leading run of uppercase ASCII letters; a name starting with anything
        ' else yields no row.
        Dim stationMatch As Match = Regex.Match(NameField, "^[A-Z]+")
        If stationMatch.Success Then
            Dim stationID As String = stationMatch.Value

            ' Word boundaries are required, so "ABC 15032021" matches but "ABC15032021" does not,
            ' and that row is skipped even though it passed the caller's filter.
            Dim dateMatch As Match = Regex.Match(NameField, "\b\d{8}\b")
            If dateMatch.Success Then
                ' For example, 15032021 parses as 15 March 2021; an impossible date such as
                ' 31022021 throws a FormatException.
                Dim parsedDate As Date = Date.ParseExact(dateMatch.Value, "ddMMyyyy", CultureInfo.InvariantCulture)
                ' The time part is always written as midnight.
                Dim formattedDate As String = parsedDate.ToString("yyyy-MM-dd 00:00:00")
                OutputRows.Add(stationID & vbTab & formattedDate & vbTab & PCode & vbTab & ResultValue)
            End If
        End If

    End Sub

End Module
