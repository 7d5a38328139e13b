' A dialog for exporting the selected data table joined with chosen lookup-table columns to a
' tab-separated file. Load fills the field tree and KeyFields, and the check and select handlers
' keep table and field checkboxes consistent. When OK is clicked, BuildSQL reads the tree state
' and turns it into a SELECT with left outer joins and optional grouping. The result is passed to
' Project.ExportTableAsync with the caller's progress reporter and a token tied to Cancellation,
' which FormClosing also consults.
Imports System.ComponentModel
Imports WRDB.Data

Public Class frmExportJoin
    ''' <summary>
    ''' Shared between the token source created in OK_Button_Click and the FormClosing check, so the
    ''' form can refuse to close while an export is running.
    ''' </summary>
    Private Cancellation As New clsCancellation()
    ''' <summary>
    ''' Maps each lookup table node's Name to the column it shares with the Data table. BuildSQL
    ''' looks up every non-Data node here, so any table node added in Load needs an entry.
    ''' </summary>
    Private KeyFields As New Dictionary(Of String, String)
    Private Prog As IProgress(Of clsProgress) = Nothing

    Public Sub New(prog As IProgress(Of clsProgress))
        InitializeComponent()
        Me.Prog = prog
    End Sub

    ''' <summary>
    ''' Builds three pieces in one pass over the tree: the column list, the FROM clause with its
    ''' joins, and the GROUP BY list. Each column is qualified by its table node's Name, and the
    ''' data table is aliased as Data.
    ''' </summary>
    Private Function BuildSQL() As String
        Dim SQL As String = ""
        Dim tables As String = Project.DB.FullTableName(clsProject.SelectedData) & " Data"
        Dim joins As String = ""
        Dim groups As String = ""

        For Each n As TreeNode In tvFields.Nodes
            For Each f As TreeNode In n.Nodes
                If f.Checked Then
                    If chkGroup.Checked Then
                        ' When grouping, only the Data table's Result field is aggregated, using
                        ' the function picked in cboAggregate. Every other checked field becomes a
                        ' grouping column.
                        If f.Text = "Result" Then
                            Dim fun As String = ""
                            Select Case cboAggregate.Text
                                Case "Average"
                                    fun = "AVG"
                                Case "Minimum"
                                    fun = "MIN"
                                Case "Maximum"
                                    fun = "MAX"
                            End Select
                            SQL &= IIf(SQL = "", "", ", ") & $"{fun}({n.Name}.{f.Text}) AS {f.Text}"

                        Else
                            SQL &= IIf(SQL = "", "", ", ") & $"{n.Name}.{f.Text} AS {f.Text}"
                            ' The same list later serves as both GROUP BY and ORDER BY.
                            groups &= IIf(groups = "", "", ", ") & $"{n.Name}.{f.Text}"

                        End If
                    Else
                        SQL &= IIf(SQL = "", "", ", ") & $"{n.Name}.{f.Text} AS {f.Text}"
                    End If
                End If
            Next

            ' A lookup table is joined only if at least one of its fields is checked. This keeps
            ' unused tables out of the query.
            If n.Name <> "Data" Then
                Dim inc As Boolean = False

                For Each c As TreeNode In n.Nodes
                    If c.Checked Then
                        inc = True
                        Exit For
                    End If
                Next

                ' Throws if the node has no KeyFields entry.
                Dim KeyField As String = KeyFields.Item(n.Name)

                If inc Then
                    ' Each join adds an opening parenthesis before the tables and closes it after
                    ' its ON clause. For example, Stations then PCodes gives "((T Data LEFT OUTER
                    ' JOIN Stations on ...) LEFT OUTER JOIN PCodes on ...)".
                    tables = "(" & tables
                    joins &= $"LEFT OUTER JOIN {n.Name} on Data.{KeyField} = {n.Name}.{KeyField}) "
                End If
            End If
        Next

        ' Grouping also appends one more aggregate column. It is picked by the combo's position (0
        ' gives Min, 1 Max, 2 Avg) and named like Avg_Result.
        If chkGroup.Checked Then
            Dim fn As String = Choose(cboAggregate.SelectedIndex + 1, "Min", "Max", "Avg")
            SQL &= IIf(SQL = "", "", ", ") & $"{fn.ToUpper}(Data.Result) AS {fn}_Result"
        End If

        ' GROUP BY and ORDER BY are added only when grouping produced at least one non-Result
        ' column.
        Return $"SELECT {SQL} FROM {tables} {joins}" & IIf(groups <> "", $" GROUP BY {groups} ORDER BY {groups}", "")
    End Function

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkGroup_CheckedChanged(sender As Object, e As EventArgs) Handles chkGroup.CheckedChanged
        cboAggregate.Enabled = chkGroup.Checked
    End Sub

    ''' <summary>
    ''' Keeps the form open if Cancellation reports that cancelling is not currently OK.
    ''' </summary>
    Private Sub frmExportJoin_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = Not Cancellation.IsOKtoCancel
    End Sub

    ''' <summary>
    ''' Fills the tree with the Data table and its fields all checked, and each lookup table
    ''' unchecked. It also registers each lookup table's join column in KeyFields.
    ''' </summary>
    Private Sub frmExportJoin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            With Me.tvFields
                .Nodes.Clear()
                .Nodes.Add(New TreeNode() With {.Text = "Data Table", .Name = "Data", .Checked = True})
                With .Nodes("Data")
                    .Nodes.Add(New TreeNode("Station_ID"))
                    .Nodes.Add(New TreeNode("PCode"))
                    .Nodes.Add(New TreeNode("Date_Time"))
                    .Nodes.Add(New TreeNode("Depth_M"))
                    .Nodes.Add(New TreeNode("LEW_Pct"))
                    .Nodes.Add(New TreeNode("Agency"))
                    .Nodes.Add(New TreeNode("CCode"))
                    .Nodes.Add(New TreeNode("SCode"))
                    .Nodes.Add(New TreeNode("LCode"))
                    .Nodes.Add(New TreeNode("QCode"))
                    .Nodes.Add(New TreeNode("RCode"))
                    .Nodes.Add(New TreeNode("Result"))

                    For Each f As TreeNode In .Nodes
                        f.Checked = True
                    Next

                    .ExpandAll()
                End With

                .Nodes.Add(New TreeNode() With {.Text = "Stations Table", .Name = "Stations", .Checked = False})
                With .Nodes("Stations")
                    .Nodes.Add(New TreeNode("Station_Name"))
                    .Nodes.Add(New TreeNode("Station_Type"))
                    .Nodes.Add(New TreeNode("Data_Freq"))
                    .Nodes.Add(New TreeNode("Latitude"))
                    .Nodes.Add(New TreeNode("Longitude"))
                    .Nodes.Add(New TreeNode("Elevation"))
                    .Nodes.Add(New TreeNode("HUC"))
                    .Nodes.Add(New TreeNode("Branch_ID"))
                    .Nodes.Add(New TreeNode("River_Mile"))
                    .Nodes.Add(New TreeNode("Reach_ID"))
                    .Nodes.Add(New TreeNode("Dr_Area"))
                    .Nodes.Add(New TreeNode("Agency"))
                    .Nodes.Add(New TreeNode("Ref_ID"))
                    .Nodes.Add(New TreeNode("Remarks"))
                    .Nodes.Add(New TreeNode("Other"))
                    .Nodes.Add(New TreeNode("WaterBodyType"))
                    .Nodes.Add(New TreeNode("Basin_Name"))
                    .Nodes.Add(New TreeNode("State"))
                    .Nodes.Add(New TreeNode("County_Name"))
                    .Nodes.Add(New TreeNode("FIPS_Code"))
                    .Nodes.Add(New TreeNode("EcoRegion"))
                    .Nodes.Add(New TreeNode("PlanRegion"))

                    ' Inside this With block, .Name is the node's Name, "Stations", which is the
                    ' same key BuildSQL uses.
                    Me.KeyFields.Add(.Name, "Station_ID")
                End With

                .Nodes.Add(New TreeNode() With {.Text = "PCodes Table", .Name = "PCodes", .Checked = False})
                With .Nodes("PCodes")
                    .Nodes.Add(New TreeNode("Anal_Name"))
                    .Nodes.Add(New TreeNode("Units"))
                    .Nodes.Add(New TreeNode("Test_Method"))
                    .Nodes.Add(New TreeNode("Det_Limit"))
                    .Nodes.Add(New TreeNode("Sig_Figs"))
                    .Nodes.Add(New TreeNode("Min_Limit"))
                    .Nodes.Add(New TreeNode("Max_Limit"))
                    .Nodes.Add(New TreeNode("Min_Criteria"))
                    .Nodes.Add(New TreeNode("Max_Criteria"))

                    Me.KeyFields.Add(.Name, "PCode")
                End With

                .Nodes.Add(New TreeNode() With {.Text = "CCodes Table", .Name = "CCodes", .Checked = False})
                With .Nodes("CCodes")
                    .Nodes.Add(New TreeNode("CCode_Name"))
                    .Nodes.Add(New TreeNode("Description"))

                    Me.KeyFields.Add(.Name, "CCode")
                End With

                .Nodes.Add(New TreeNode() With {.Text = "RCodes Table", .Name = "RCodes", .Checked = False})
                With .Nodes("RCodes")
                    .Nodes.Add(New TreeNode("Description"))
                    .Nodes.Add(New TreeNode("Calc_Stats"))
                    .Nodes.Add(New TreeNode("NonDetect_PCode"))
                    .Nodes.Add(New TreeNode("NonDetect_Result"))
                    .Nodes.Add(New TreeNode("Detect_Mult"))

                    Me.KeyFields.Add(.Name, "RCode")
                End With

                .Nodes.Add(New TreeNode() With {.Text = "QCodes Table", .Name = "QCodes", .Checked = False})
                With .Nodes("QCodes")
                    .Nodes.Add(New TreeNode("QCode_Name"))
                    .Nodes.Add(New TreeNode("Description"))

                    Me.KeyFields.Add(.Name, "QCode")
                End With

                .Nodes.Add(New TreeNode() With {.Text = "Agencies Table", .Name = "Agencies", .Checked = False})
                With .Nodes("Agencies")
                    .Nodes.Add(New TreeNode("Agency_Name"))
                    .Nodes.Add(New TreeNode("Description"))

                    Me.KeyFields.Add(.Name, "Agency")
                End With
            End With

            ' Restores saved control values under the same key that OK_Button_Click uses with
            ' SetControlValues.
            GetControlValues("WRDB6", Me)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub mnuExpand_Collapse_Click(sender As System.Object, e As System.EventArgs) Handles mnuExpand.Click,
        mnuCollapse.Click
        With Me.tvFields
            If sender Is Me.mnuExpand Then
                .ExpandAll()
            Else
                .CollapseAll()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Checking a table node sets all of its fields to match. Checking a field sets its table
    ''' checked when any sibling is checked. For example, unchecking the last checked Stations field
    ''' unchecks Stations, so BuildSQL then drops that join.
    ''' </summary>
    Private Sub Toggle(e As TreeViewEventArgs)
        With e.Node
            If .Parent Is Nothing Then
                For Each n As TreeNode In .Nodes
                    n.Checked = .Checked
                Next
            Else
                Dim Count As Integer = 0

                For Each n As TreeNode In .Parent.Nodes
                    Count += IIf(n.Checked, 1, 0)
                Next

                .Parent.Checked = (Count > 0)
            End If
        End With
    End Sub

    Private Sub tvFields_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles tvFields.AfterCheck
        ' Changes made in code raise AfterCheck with Action Unknown and are ignored here. This
        ' stops Toggle from re-entering itself through the parent and child updates it makes.
        If e.Action <> TreeViewAction.Unknown Then
            Toggle(e)
        End If
    End Sub

    ''' <summary>
    ''' Clicking a label instead of a checkbox expands or collapses a table node, or flips a field's
    ''' checkbox.
    ''' </summary>
    Private Sub tvFields_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tvFields.AfterSelect
        With e.Node
            If .Parent Is Nothing Then
                .Toggle()
            Else
                .Checked = Not .Checked     ' toggle checkbox
                ' Toggle is called directly because the change in code above is filtered out by
                ' the AfterCheck handler.
                Toggle(e)
            End If
        End With

        ' Clearing the selection lets a second click on the same node raise AfterSelect again.
        tvFields.SelectedNode = Nothing
    End Sub

    Private Async Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The token source is tied to Cancellation for the length of the export.
        Using _cts As New CancellationTokenSourceEx(Cancellation)
            Dim File As String = ""

            With New SaveFileDialog
                .AddExtension = True
                .CheckPathExists = True
                .InitialDirectory = GetSetting("WRDB6", "Settings", "ExportDirectory", WRDBPath())
                .FileName = "Joined Data"
                .SupportMultiDottedExtensions = False
                .DefaultExt = ".txt"
                .Filter = "Tab-separated Text File|*.txt"
                ' The saved filter index is reused, although the filter lists only one file type.
                .FilterIndex = GetSetting("WRDB6", "OutputExport", "FilterIndex", 0)
                .OverwritePrompt = True
                .ValidateNames = True

                If .ShowDialog(Me) = DialogResult.OK Then
                    ' Choose maps the 1-based FilterIndex to an extension. With the single filter
                    ' shown, index 1 gives "txt".
                    File = System.IO.Path.ChangeExtension(.FileName, Choose(.FilterIndex,
                                "txt", "xlsx", "xls", "db", "dbf", "bmd", "bmd2", "wdm", "txt"))

                    SaveSetting("WRDB6", "OutputExport", "FilterIndex", .FilterIndex)
                    SaveSetting("WRDB6", "Settings", "ExportDirectory", System.IO.Path.GetDirectoryName(.FileName))

                    .Dispose()
                Else
                    .Dispose()
                    Exit Sub
                End If
            End With

            ' The query is built only now, so it reflects the tree state at the moment OK was
            ' clicked.
            Dim ret As Boolean = Await Project.ExportTableAsync(clsProject.SelectedData, File, Me.BuildSQL(), Me.Prog, _cts.Token, False)

            ' Opens the exported file only when the export reports success.
            If ret Then StartProcess(File, Nothing)
            SetControlValues("WRDB6", Me)
            Me.DialogResult = DialogResult.OK
        End Using

        ' Runs after the Using block has disposed the token source, and FormClosing then consults
        ' Cancellation again.
        Me.Close()
    End Sub
End Class
