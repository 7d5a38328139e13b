' Loads and handles pick lists for the aggregation calculation form. On load it fills the output
' code, station and table combo boxes from the project database, restores saved control values,
' then gives any combo box with items but no selection its first item. Selection-committed
' handlers pass their combo box to shared helpers. When "(Create New)" is picked, the QCode and
' Station ID helpers prompt for a value, check it, insert it into its support table, and refill
' the list with the new value selected.
Imports System.Threading
Imports WRDB.Data
Imports WRDB.Data.clsProject
Imports WRDB.Data.modCommon

Partial Public Class frmCalcAgg
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values follow declaration order, from 0 for Distinct to 13 for Rolling, so inserting or
    ''' reordering members changes any value stored or compared as an integer.
    ''' </summary>
    Private Enum enumAggregate As Integer
        Distinct 'no aggregation selected
        Second
        Minute
        Hour
        Day
        Week
        Month
        CalendarYear
        WaterYear
        ClimaticYear
        Growing
        Season
        SeasonAnnual
        Rolling
    End Enum

    ''' <summary>
    ''' Values follow declaration order, from 0 for Mean to 6 for Maximum.
    ''' </summary>
    Private Enum enumOperation As Integer
        Mean
        GeoMean
        Median
        Sum
        Interpolate
        Minimum
        Maximum
    End Enum

    ''' <summary>
    ''' occurs always before load to program defaults
    ''' </summary>
    Private Async Sub cboCCodeOut_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboCCodeOut.SelectionChangeCommitted

        ' The CCode logic is shared with frmCalcNew, which works on whatever combo box it is
        ' given.
        Await frmCalcNew.CCodeSelectionCommittedAsync(cboCCodeOut)

    End Sub
    ''' <summary>
    ''' occurs after other comboBoxes are updated, this is to catch if the user selects (Create New)
    ''' before initializing the form
    ''' </summary>
    Private Async Sub cboQCodeOut_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboQCodeOut.SelectionChangeCommitted

        ' The helper always returns True, so the awaited result carries no information and is
        ' ignored.
        Await QCodeSelectionCommittedAsync(cboQCodeOut)

    End Sub
    Private Async Sub cboStationID_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboStationID.SelectionChangeCommitted

        ' A new Station ID is only offered when the user picks "(Create New)" from this list.
        Await StationIDSelectionCommittedAsync(cboStationID)

    End Sub
    ''' <summary>
    ''' occurs after other comboBoxes are updated, this is to catch if the user selects (Create New)
    ''' before initializing the form
    ''' </summary>
    Private Async Sub cboTableName_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboTableName.SelectionChangeCommitted

        Await frmCalcNew.TableSelectionCommittedAsync(cboTableName)

    End Sub

    Private Async Sub frmCalcAgg_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Try

            ' The source is tied to Cancellation and disposed when the Using block ends; a
            ' cancellation raises OperationCanceledException, which the first Catch swallows so
            ' the form just stays as loaded so far.
            Using cts As New CancellationTokenSourceEx(Cancellation)

                cts.Token.ThrowIfCancellationRequested()

                'indicate processing
                Me.btnCalc.Enabled = False

                ' "(Create New)" is added as a list item so the selection handlers can spot it by
                ' its text.
                Await Project.FillPickListAsync(cboCCodeOut, "", "CCodes", "CCode", "CCode_Name", "(Create New)", Nothing, "", True)
                Await Project.FillPickListAsync(cboQCodeOut, "", "QCodes", "QCode", "QCode_Name", "(Create New)", Nothing, "", True)

                'now, update the filter comboboxes with the existing values in the output table
                '********************************************************************************
                Await Project.FillPickListValidationAsync(cboSCodeOut, "SCODE", "", Nothing, "", True)
                Await Project.FillPickListValidationAsync(cboLCodeOut, "LCODE", "", Nothing, "", True)
                Await Project.FillPickListAsync(cboStationID, "", "Stations", "Station_ID", "Station_Name", "(Create New)", Nothing, "", False)

                'update the table combo box, to include the AggregateLog
                frmCalcNew.RefreshTableList(cboTableName)

                'setup program defaults
                '*********************
                GetControlValues("WRDB6", Me)

                Dim myListOfCBOs As ComboBox

                ' Choose is 1-based, so i from 1 to 15 visits each of the 15 listed combo boxes
                ' once.
                For i = 1 To 15 Step 1

                    myListOfCBOs = CType(Choose(i, Me.cboAggregation, Me.cboAssignedDateTime, Me.cboCCodeOut, Me.cboDay1, Me.cboDay2, Me.cboLCodeOut, Me.cboMonth1, Me.cboMonth2, Me.cboOperation, _
                                         Me.cboOperationSeason, Me.cboQCodeOut, Me.cboSCodeOut, Me.cboStationID, Me.cboSummaryField, Me.cboTableName), ComboBox)
                    'allow a default selection to avoid triggering a selection committed in CodeSelectionCommitted()
                    'which resets the INSERT INI parameter
                    If myListOfCBOs.Items.Count > 0 And myListOfCBOs.SelectedIndex = -1 Then
                        ' Only lists with items and no selection are changed, so values restored
                        ' by GetControlValues are kept. Setting SelectedIndex in code does not
                        ' raise SelectionChangeCommitted, so no handler or prompt runs here.
                        myListOfCBOs.SelectedIndex = 0
                    End If
                    myListOfCBOs = Nothing
                Next

                'program adjustments
                '*******************
                AdjustControlImagesDpiScale(Me)

            End Using

        Catch ex As OperationCanceledException
        Catch ex As Exception
            ' Any other failure during loading shows a warning rather than closing the form.
            WarningMsg("Unable to load the form: " & ex.Message, "", Nothing, False, "WRDB Warning")
        End Try

    End Sub

    ''' <summary>
    ''' If Text is not "(Create New)" nothing happens. After a rejected entry the list stays on
    ''' "(Create New)" and the user must pick again. Only a valid, unused code is inserted and then
    ''' selected.
    ''' </summary>
    Public Shared Async Function QCodeSelectionCommittedAsync(cbo As ComboBox) As Task(Of Boolean)

        With cbo
            If .Text = "(Create New)" Then
                ' InputBox returns an empty string on Cancel. Input is upper-cased, so "ab"
                ' becomes "AB", which has length 2 and is rejected.
                Dim QCode As String = InputBox("Enter the new QCode you wish to add (later you can edit the Support table to add the QCode name and description):", "Create New QCode", "", -1, -1).ToUpper
                If QCode = "" Then
                    .SelectedIndex = 0
                ElseIf QCode.Length > 1 Then
                    WarningMsg("The QCode must be no more than 1 character.", "", Nothing, False, "WRDB Warning")
                Else
                    ' Existing codes are compared against the upper-cased entry.
                    If (Await Project.DB.GetRecordListAsync("QCodes", "QCode", "", CancellationToken.None)).Contains(QCode) Then
                        WarningMsg("The QCode you entered already exists.", "", Nothing, False, "WRDB Warning")
                    Else
                        ' Single quotes are doubled so the value stays inside the SQL string
                        ' literal.
                        Await Project.DB.ExecuteNonQueryAsync(String.Format("INSERT INTO {0} (QCode) VALUES ('{1}')", Project.FullTableName(enumTableTypes.QCodes), QCode.Replace("'", "''")), CancellationToken.None)
                        ' Refilling passes the new QCode so it becomes the selected item.
                        Await Project.FillPickListAsync(cbo, "", "QCodes", "QCode", "QCode_Name", "(Create New)", QCode, "", False)
                    End If
                End If
            End If
        End With
        Return True

    End Function

    Public Shared Async Function StationIDSelectionCommittedAsync(cbo As ComboBox) As Task(Of Boolean)

        With cbo
            If .Text = "(Create New)" Then
                ' Cancel or an empty entry resets the selection to the first item, just as for
                ' QCodes.
                Dim StationID As String = InputBox("Enter the new Station ID you wish to add (later you can edit the Support table to add the Station name and description):", "Create New Station ID", "", -1, -1).ToUpper
                If StationID = "" Then
                    .SelectedIndex = 0
                ElseIf StationID.Length > 25 Then
                    WarningMsg("The Station ID must be no more than 25 characters.", "", Nothing, False, "WRDB Warning")
                ElseIf Project.DB.GetRecordList("Stations", "Station_ID", "").Contains(StationID) Then
                    WarningMsg("The Station ID you entered already exists.", "", Nothing, False, "WRDB Warning")
                ElseIf StationID.StartsWith("_") Then
                    WarningMsg("Invalid Station ID was entered.", "", Nothing, False, "WRDB Warning")
                Else
                    Await Project.DB.ExecuteNonQueryAsync(String.Format("INSERT INTO {0} (Station_ID) VALUES ('{1}')", Project.FullTableName(enumTableTypes.Stations), StationID.Replace("'", "''")), CancellationToken.None)
                    ' The list is rebuilt from the Stations table with the new Station ID
                    ' selected.
                    Await Project.FillPickListAsync(cbo, "", "Stations", "Station_ID", "Station_Name", "(Create New)", StationID, "", False)
                End If
            End If
        End With
        Return True

    End Function

End Class
