Partial Public Class frmMain
    Inherits Form

    '''<summary>
    ''' Core implementation of SelectAll for the Application.  
    ''' SelectAll can be called from either menus and other UI, 
    ''' so this ensures there is a core implementation that doesn't duplicate code.
    ''' Menus and other UI methods call SelectAll(True or False) to suppress
    ''' the select confirmaion dialog.
    ''' </summary>
    ''' <param name="SuppressConfirmation">True/False.  Suppresion parameter must be passed to suppress or turn on the
    ''' select confirmation dialog.  This gives control over which buttons verses menu
    ''' items actually call with a confirmation and which ones do not</param>
    Friend Async Function SelectAll(Optional SuppressConfirmation As Boolean = False) As Task(Of Boolean)

        ' The source is disposed when the awaited selection ends, even if it throws, so its token
        ' is only good for this one query.
        Using src As New Data.CancellationTokenSourceEx(Cancellation)
            ' There is no WHERE clause, so every record of the active table is selected.
            Dim SelectString As String = String.Format("SELECT {0} FROM {1} Dta",
                                        modWRDB.Project.DataFields(""),
                                        modWRDB.Project.FullTableName(ActiveTableName))
            ' None applies no station status filter.
            Await SelectDataAsync(SelectString, Data.clsApplicationSettings.enumSelectOption.SelectAllCreate,
                                        SuppressConfirmation, prog, src.Token)
        End Using
        ' Reached only after the selection has finished; the result of SelectDataAsync is not used
        ' here.
        Return True

    End Function

    ''' <summary>
    ''' Async version of the main selection method.  It fires off the main selection process and awaits the result.
    ''' This allows the user to cancel the Select query directly with the GUI without having to kill the application.
    ''' </summary>
    ''' <param name="SelectString">String.  SQL Select statement for the selection</param>
    ''' <param name="SelectOption">Data.clsApplicationSettings.enumSelectOption.  The available enum values are:
    ''' All = selects data from all stations with no regard to status (but not including deletions.
    ''' Active/Not Active/Abandoned = selects data depending on the a combination of Abandoned and Dismantled</param>
    ''' <returns>Boolean True/False on successfull completetion</returns>
    Friend Async Function SelectDataAsync(SelectString As String,
                                    SelectOption As Data.clsApplicationSettings.enumSelectOption,
                                    Optional prog As IProgress(Of Data.clsProgress) = Nothing,
                                    Optional ct As Threading.CancellationToken = Nothing) As Task(Of Boolean)

        ' Passes True as the suppression argument, so callers of this shorter overload never see
        ' the select confirmation dialog.
        Return Await SelectDataAsync(SelectString, SelectOption, True, prog, ct)

    End Function

End Class
