''' <summary>Lets the user pick one item of a tree (the fields an import column can be mapped to, filled by FillTreeView).</summary>
Friend Class frmTreeView

    Private Sub TreeView1_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseDoubleClick
        If e.Node.Nodes.Count = 0 Then TreeView1.SelectedNode = e.Node : DialogResult = DialogResult.OK
    End Sub

End Class
