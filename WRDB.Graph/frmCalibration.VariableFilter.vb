' Filters the simulated-table parameter checklist as the user types. It finds the open table named
' in the simulated-table combo, fetches its parameter codes asynchronously, and keeps only those
' that contain the typed text, ignoring case.
#Region "Imports"

Imports System.IO
Imports System.Windows
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports ZedGraph
Imports WRDB.Controls.Tree
Imports WRDB.Data
Imports WRDB.Utilities
Imports Path = System.IO.Path

#End Region

Partial Public Class frmCalibration
    Inherits System.Windows.Forms.Form

#Region "Event Handlers"
    Private Async Sub txtVariables_TextChanged(sender As Object, e As EventArgs) Handles txtVariables.TextChanged
        Using cts As New CancellationTokenSourceEx(Cancellation)
            With chkParmsSim
                .Items.Clear()
                For Each entry In OpenTables
                    If entry.TableName = cboTableSim.Text Then
                        Dim parms = Await entry.GetPCodeList("", cts.Token)
                        ' Cleared again after the await because another keystroke's run of this
                        ' handler may have filled the list while this one waited.
                        .Items.Clear()
                        For Each itm In parms
                            Try
                                ' Both sides are uppercased and wrapped in wildcards, so typing
                                ' "ox" keeps "DOXY". Characters such as "[" act as pattern syntax,
                                ' and a malformed pattern throws ArgumentException, which is
                                ' caught so that item is simply skipped.
                                If itm.ToUpper Like "*" & txtVariables.Text.ToUpper & "*" Then
                                    .Items.Add(itm)
                                End If
                            Catch ex As ArgumentException
                            End Try
                        Next
                        ' Only the first open table with a matching name is used.
                        Exit For
                    End If
                Next
            End With
        End Using
    End Sub

#End Region

End Class
