' Shows each station row's FIPS code, county and state as one combined text in the
' FIPS_Code_String column, and turns edits to that column back into the three underlying columns.
' Formatting reads the row's cells and, when a code is known but the county or state is blank,
' fills them from the project's FIPS codes table. Validation takes the code from the edited text,
' looks it up in that same table and writes the three values into the row. Other code and
' identifier columns are upper-cased after editing.
Imports System.Data.Common
Imports Microsoft.VisualBasic.FileIO
Imports Ookii.Dialogs.WinForms
Imports WRDB.Data
Imports WRDB.Reports

Partial Public Class frmSupport
   Inherits Form

   ''' <summary>
   ''' Only cells in the FIPS_Code_String column that lie inside the scrolled view are formatted, so
   ''' the per-cell database lookup runs only for visible cells.
   ''' </summary>
   Private Sub dgStations_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgStations.CellFormatting
      With dgStations
         If e.ColumnIndex <> -1 AndAlso .Columns(e.ColumnIndex).Name.ToUpper = "FIPS_CODE_STRING" AndAlso e.RowIndex >= .FirstDisplayedScrollingRowIndex AndAlso e.RowIndex <= .FirstDisplayedScrollingRowIndex + .DisplayedRowCount(True) AndAlso
             e.ColumnIndex >= .FirstDisplayedScrollingColumnIndex AndAlso e.ColumnIndex <= .FirstDisplayedScrollingColumnIndex + .DisplayedColumnCount(True) Then
            ' A missing code becomes -1 and missing names become empty strings; these act as "not
            ' set" markers below.
            Dim fips As Integer = Val(TestNull(.Item("FIPS_Code", e.RowIndex).Value, -1))
            Dim County As String = TestNull(.Item("County_Name", e.RowIndex).Value, "")
            Dim State As String = TestNull(.Item("State", e.RowIndex).Value, "")

            ' The filter uses the FIPS code when it is known, else county plus state, else county
            ' alone; with nothing to match, the cell shows null.
            Dim Where As String = "WHERE "
            If fips <> -1 Then
               Where &= "FIPS_Code = " & fips
            ElseIf County <> "" And State <> "" Then
               Where &= String.Format("County_Name='{0}' AND {1}='{2}'", County, Project.DB.GetValidObjectName("State"), State)
            ElseIf County <> "" Then
               Where &= String.Format("County_Name='{0}'", County)
            Else
               e.Value = DBNull.Value
               Exit Sub
            End If

            ' Only a known code produces display text, so rows with just a county fall through to
            ' a null cell.
            If fips <> -1 Then

               If County = "" Or State = "" Then
                  Using Conn As DbConnection = Project.DB.CreateConnection()
                     Conn.Open()
                     Using RS As DbDataReader = Project.DB.ExecuteReader(String.Format("SELECT Fips_Code,County_Name,{0} FROM {1} {2}", Project.DB.GetValidObjectName("State"), Project.FullTableName(clsProject.enumTableTypes.FIPSCodes), Where), Conn)
                        If RS IsNot Nothing And RS.Read() Then
                           fips = TestNull(RS.GetValue(0), -1)
                           County = TestNull(RS.GetValue(1), "")
                           State = TestNull(RS.GetValue(2), "")
                        End If
                     End Using
                  End Using
               End If

               ' For code 13121, county Fulton and state GA, the cell reads "13121", then
               ' DashSeparator, then "Fulton, GA".
               e.Value = String.Format("{0}{1}{2}, {3}", fips, DashSeparator, County, State)
            Else
               e.Value = DBNull.Value
            End If
         End If
      End With
   End Sub

   ''' <summary>
   ''' Runs both on validation and when an edit ends, so typed text is parsed back into the row's
   ''' columns.
   ''' </summary>
   Private Async Sub dg_CellValidatedStations(sender As Object, e As DataGridViewCellEventArgs) Handles dgStations.CellValidated, dgStations.CellEndEdit
      ' (also once an edit ends, as dg_CellValidated)
      With dgStations
         If .Columns(e.ColumnIndex).Name.ToUpper = "FIPS_CODE_STRING" Then
            If TestNull(.Item(e.ColumnIndex, e.RowIndex).Value, "") = "" Then
               Exit Sub
            Else
               ' The text before the first DashSeparator is taken as the code; if it is not
               ' numeric, the row is left unchanged.
               Dim FipsID As String = .Item(e.ColumnIndex, e.RowIndex).Value.ToString.SplitString(DashSeparator, False, True)(0)
               If IsNumeric(FipsID) Then
                  Dim County As String = ""
                  Dim State As String = ""
                  Using Conn As DbConnection = Project.DB.CreateConnection()
                     Conn.Open()
                     Using RS As DbDataReader = Await Project.DB.ExecuteReaderAsync(String.Format("SELECT County_Name, State from {0} WHERE FIPS_Code={1}", Project.FullTableName(clsProject.enumTableTypes.FIPSCodes), Val(FipsID)), Conn)
                        If RS IsNot Nothing AndAlso RS.Read Then
                           County = RS.GetString(0)
                           State = RS.GetString(1)
                        End If
                     End Using
                  End Using
                  ' Choose pairs each column name with its value by index 1 to 3; if the code is
                  ' not found, the code is still stored while county and state become empty
                  ' strings.
                  For x As Integer = 1 To 3
                     .Item(Project.DB.GetValidObjectName(Choose(x, "FIPS_Code", "County_Name", "State")), e.RowIndex).Value = Choose(x, FipsID, County, State)
                  Next
               End If
            End If
         Else
            ' Any column whose name contains one of these fragments, ignoring case, has its value
            ' upper-cased, but only when it is not already upper case.
            If .Columns(e.ColumnIndex).Name.ContainsAny(StringComparison.OrdinalIgnoreCase, "STATION_ID", "STATION_TYPE", "BRANCH_ID", "REACH_ID", "BASIN_NAME", "WATERBODYTYPE", "ECOREGION", "PLANREGION", "STATE", "PCODE", "CCODE", "SCODE", "LCODE", "QCODE", "RCODE", "AGENCY", "STATIONGROUP", "PCODEGROUP", "CONVGROUP", "REGGROUP", "CRITGROUP", "TABLEGROUP", "USER_INIT") Then
               With .Item(e.ColumnIndex, e.RowIndex)
                  If Not IsDBNull(.Value) AndAlso .Value <> .Value.ToString.ToUpper Then
                     .Value = .FormattedValue.ToString.ToUpper
                  End If
               End With
            End If
         End If

      End With
   End Sub
End Class
