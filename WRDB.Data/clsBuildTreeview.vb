' Fills a TreeView with four group nodes (selected data, working, master and support tables). Each
' group holds table nodes sorted by name, and each table node holds one node per column, with
' descriptions as tooltips. Each table's columns come from the project's dataset through its table
' type. CreateTableTemplates runs before any of those lookups.
Imports System.Data.OleDb

Public Class clsBuildTreeview


    Public Overloads Shared Sub Build(ByRef tv As System.Windows.Forms.TreeView, Project As clsProject, activeTableName As String)
        Project.CreateTableTemplates()

        'add table name to treeview
        Dim tableList As New List(Of String)
        ' Choose is one-based, so x from 1 to 4 picks the titles in order. The list is cleared
        ' each pass because cases 1 and 4 add to it.
        For x = 1 To 4
            tableList.Clear()
            Dim nd = tv.Nodes.Add(Choose(x, "Selected Data", "Working Tables", "Master Tables", "Support Tables"))
            Select Case x
                Case 1
                    ' With no active table the Selected Data node is still added but left without
                    ' children.
                    If String.IsNullOrEmpty(activeTableName) = False Then
                        tableList.Add(activeTableName)
                        nd.tooltipText = "Currently selected records or active table"
                    End If
                Case 2
                    tableList = Project.GetTableList(clsProject.enumTableTypes.Working)
                    nd.tooltipText = "All Working tables in the project"
                Case 3
                    tableList = Project.GetTableList(clsProject.enumTableTypes.Master)
                    nd.tooltipText = "All Master tables in the project"
                Case 4
                    nd.tooltipText = "All Support tables in the project"
                    ' Takes every enum value from Stations through Validation, by name, so new
                    ' support types must sit in that range.
                    For tableCtr = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Validation
                        tableList.Add(tableCtr.ToString)
                    Next
            End Select

            tableList.Sort()
            For Each tableName In tableList
                Dim ndTableName = nd.Nodes.Add(tableName)
                ' The name is mapped through GetTableType to the dataset table whose columns are
                ' listed beneath it.
                Dim dt = Project.dsWRDB.Tables(Project.GetTableType(tableName))
                ndTableName.ToolTipText = dt.GetDescription()
                For Each fld As DataColumn In dt.Columns 'add field names
                    Dim ndField = ndTableName.Nodes.Add(fld.ColumnName)
                    ndField.ToolTipText = fld.GetDescription()
                Next
            Next
        Next

        tv.ShowNodeToolTips = True
        Project = Nothing
    End Sub

End Class
