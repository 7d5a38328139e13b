Imports System.Threading
Imports WRDB.Controls
Imports WRDB.Data

Partial Public Class frmCalcNew
    Inherits Form

#Region "Private methods"
    ''' <summary>
    ''' Executes the calculation for a single parameter
    ''' </summary>
    ''' <param name="lstExistData">Existing data records</param>
    ''' <param name="TableName">name of table/view where records are to go</param>
    ''' <param name="prog">Progress reporter</param>
    ''' <returns>True if successful, False otherwise</returns>
    Private Async Function CalcOnePCode(ByVal lstExistData As List(Of clsDataRecord), ByVal TableName As String, prog As IProgress(Of clsProgress), ct As CancellationToken) As Task(Of Boolean)

        ' INITIALIZE REQUEST --------------------------------------------------------------------
        Using dboOutput = Await clsWRDBTable.CreateAsync(Project, TableName)

            ' BEGIN A TRANSACTION --------------------------------------------------------------------
            dboOutput.BeginTransaction()
            ' Only DbSqlException is caught. Any other exception passes through the Finally and
            ' leaves the Using, which disposes dboOutput.
            Try

                'INITIALIZE VARIABLES --------------------------------------------
                NumAdded = 0

                'SET UP OUTPUT
                prog.Report(New clsProgress("Calculating new data...", False))

                Dim strOutPCode As String = Project.GetPickList(cboPCodeOut)   'Create a picklist out of the output PCode values...
                Dim strOutCCode As String = Project.GetPickList(cboCCodeOut)   'Create a picklist out of the output CCode values...

                ' Runs on a thread-pool thread so the form stays responsive. Records are written
                ' to dboOutput inside the open transaction, and NumAdded is updated as they go.
                If Await Task.Run(Function() GetExpressionData(lstExistData, dboOutput, strOutPCode, strOutCCode)) = False Then
                    ' NumAdded is shown as it stood when the loop stopped, so the message tells
                    ' the user where the failure happened.
                    WarningMsg(
                        $"Unable to add record number {NumAdded};" _
                        & " the calculation has been aborted.\n\n" _
                        & "Check your equation for validity.")
                    Await dboOutput.CloseAsync(clsWRDBTable.enumEndTransaction.eRollbackTrans)
                    Return False
                End If

                'DONE ----------------------------------------------------------
                prog.Report(Nothing)
                ' In batch mode there is no prompt and the records are committed at once. Cancel
                ' rolls back every record added so far, so nothing partial is saved.
                If BatchMode OrElse
                   MessageBox.Show(
                            $"Do you want to proceed to add a total of {NumAdded:N0} records to {TableName}?",
                            "Calculate New Data",
                            MessageBoxButtons.OKCancel,
                            MessageBoxIcon.Information) _
                        = DialogResult.OK Then
                    'SAVE THE CHANGES TO THE DATABASE
                    Await dboOutput.CloseAsync(clsWRDBTable.enumEndTransaction.eCommitTrans)
                    ' This check only applies after a successful commit.
                    If dboOutput.TableName = ActiveTableName() Then
                        'SINCE WE EDITED THE CURRENT TABLE, IT IS NO LONGER SYNCHRONIZED WITH THE ACTIVE DB
                        ApplicationSettings.ResetEditTime()
                    End If
                Else
                    Await dboOutput.CloseAsync(clsWRDBTable.enumEndTransaction.eRollbackTrans)
                    ' A user cancel also returns False, so callers cannot tell a cancel from a
                    ' failure.
                    Return False
                End If
                ' True is returned only after the transaction has been committed.
                Return True
            Catch sqlE As DbSqlException
                frmError.ErrorMsg("Unable to add record; the calculation has been aborted. " &
                                  "Check your equation for validity.\n\n", sqlE)
                ' Visual Basic does not allow Await inside a Catch block, so the synchronous Close
                ' is used here.
                dboOutput.Close(clsWRDBTable.enumEndTransaction.eRollbackTrans)
                Return False
            Finally
                ' This clears the progress display on every exit path, including early returns and
                ' the SQL error path.
                prog.Report(Nothing)
            End Try
        End Using
    End Function


    ''' <summary>
    ''' Executes the calculation for an equation that includes two parameters
    ''' </summary>
    ''' <param name="lstExistData">Existing WRDB DataTable</param>
    ''' <param name="TableName">name of table/view where records are to go</param>
    ''' <param name="lstExistData2">Second existing WRDB DataTable</param>
    ''' <returns>Boolean value indicating whether operation was a success</returns>
    Private Async Function CalcTwoPCodes(lstExistData As List(Of clsDataRecord),
                                         ByVal TableName As String,
                                         ByVal lstExistData2 As List(Of clsDataRecord),
                                         prog As IProgress(Of clsProgress),
                                         ct As CancellationToken) As Task(Of Boolean)

        'INITIALIZE REQUEST --------------------------------------------------------------------
        Using dboOutput = Await clsWRDBTable.CreateAsync(Project, TableName)


            '------------------------------------- BEGIN TRANSACTION --------------------------------
            dboOutput.BeginTransaction()


            'INITIALIZE VARIABLES --------------------------------------------
            NumAdded = 0

            'SET UP OUTPUT
            prog.Report(New clsProgress("Calculating new data...", False))

            'Create a picklist out of the PCode values...
            Dim strOutPCode As String = Project.GetPickList(cboPCodeOut)
            Dim strOutCCode As String = Project.GetPickList(cboCCodeOut)

            'LOOK FOR MATCHES

            'INITIALIZE VARIABLES --------------------------------------------

            Dim MatchDic As New Dictionary(Of String, Single)

            If Await Task.Run(Function() GetExpressions(lstExistData, lstExistData2, dboOutput, strOutPCode, strOutCCode)) Then


                ' MatchDic starts empty here and is passed to TwoDataLoop to use while pairing
                ' records from the two lists.
                If Await Task.Run(Function() TwoDataLoop(lstExistData, lstExistData2, MatchDic, dboOutput, strOutPCode, strOutCCode)) = False Then

                    WarningMsg(String.Format("Unable to add record number {0}; " _
                                             & "the calculation has been aborted.\n\n" _
                                             & "Check your equation for validity.", NumAdded))
                    Await dboOutput.CloseAsync(clsWRDBTable.enumEndTransaction.eRollbackTrans)
                    Return False
                End If

            Else
                Return False
            End If

            'DONE ----------------------------------------------------------
            prog.Report(Nothing)
            ' With two parameters, finding no matching station and date-time pairs counts as a
            ' failure. The transaction is rolled back without asking the user.
            If NumAdded = 0 Then
                WarningMsg("No records with the specified PCodes were found having matching stations and date-time values.")
                Await dboOutput.CloseAsync(clsWRDBTable.enumEndTransaction.eRollbackTrans)
                Return False
            End If

            ' There is no BatchMode check here, so the two-parameter path always asks for
            ' confirmation.
            If MessageBox.Show(
                    $"Do you want to proceed to add a total of {NumAdded:N0} records to {TableName}?",
                    "Calculate New Data",
                    MessageBoxButtons.OKCancel,
                    MessageBoxIcon.Information) = DialogResult.OK Then
                ' SAVE THE CHANGES TO THE DATABASE
                Await dboOutput.CloseAsync(clsWRDBTable.enumEndTransaction.eCommitTrans)
                If dboOutput.TableName = ActiveTableName() Then
                    ' SINCE WE EDITED THE CURRENT TABLE, IT IS NO LONGER SYNCRONIZED WITH THE ACTIVE DB.
                    ApplicationSettings.ResetEditTime()
                End If
            Else
                Await dboOutput.CloseAsync(clsWRDBTable.enumEndTransaction.eRollbackTrans)
                Return False
            End If

            Return True

        End Using

    End Function

#End Region

End Class
