''' <summary>
''' Lets the user tick nodes in a tree and, for each ticked leaf, edit a station ID, PCode, depth,
''' LCode, CCode and QCode held in dictMapping under the node's text. Ticking or selecting a node
''' runs SelectNode, which builds or refreshes that node's entry, filling a blank station or PCode
''' from the node text, and loads it into the editors. Unticking removes the entry, and edits are
''' written back when an editor is validated. dictMapping must be assigned before any node is ticked
''' or selected, because every path reads it without a null check.
''' </summary>
Public Class frmBuildMapping
#Region "Properties"

    Public Property dictMapping As Dictionary(Of String, clsMapping)

    Public Property Project As Data.clsProject = Nothing

#End Region

#Region "Methods"

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub frmBuildMapping_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Fill the combos
        cboLCode.Items.Add("")
        ' A blank first item lets LCode, CCode and QCode be left empty; the station and PCode
        ' combos get no blank item.
        cboCCode.Items.Add("")
        cboQCode.Items.Add("")

        ' Without a project, each combo holds only its blank item or nothing, and values must be
        ' typed.
        If Project IsNot Nothing Then
            cboStationID.Items.AddRange(Project.DB.GetRecordList("Stations", "Station_ID", "").ToArray())
            cboPCode.Items.AddRange(Project.DB.GetRecordList("PCodes", "PCode", "").ToArray())
            ' LCode choices are the Validation rows whose Field_Name is LCODE.
            cboLCode.Items.AddRange(Project.DB.GetRecordList("Validation", "Valid_Value", "WHERE Field_Name='LCODE'").ToArray())
            cboCCode.Items.AddRange(Project.DB.GetRecordList("CCodes", "CCode", "").ToArray())
            cboQCode.Items.AddRange(Project.DB.GetRecordList("QCodes", "QCode", "").ToArray())
        End If

    End Sub

    ''' <summary>
    ''' Setting Checked raises AfterCheck, which cascades the state to each child; the SelectNode
    ''' call then builds or clears the entry for the top-level node itself.
    ''' </summary>
    Private Sub mnu_Click(sender As Object, e As EventArgs) Handles mnuAll.Click, mnuNone.Click

        For Each n As TreeNode In TreeView1.Nodes
            n.Checked = sender Is mnuAll
            SelectNode(n)
        Next

    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' Either button leaves every edit in dictMapping; only DialogResult tells OK from Cancel.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub SelectNode(node As TreeNode)

        Dim strKey As String = node.Text

        ' Only ticked leaves get an entry; parents and unticked nodes take the Else branch, which
        ' drops any entry and clears the editors.
        If node.Checked AndAlso node.Nodes.Count = 0 Then
            cboStationID.Enabled = True
            cboPCode.Enabled = True
            txtDepth.Enabled = True
            cboLCode.Enabled = True
            cboCCode.Enabled = True
            cboQCode.Enabled = True

            Dim strStationID As String = ""
            Dim strPCode As String = ""
            Dim dblDepth As Double = Double.NaN
            Dim strLCode As String = ""
            Dim strCCode As String = ""
            Dim strQCode As String = ""
            ' Stored values take priority; the parsing below only fills a station or PCode that is
            ' still blank.
            If dictMapping.ContainsKey(strKey) Then
                strStationID = dictMapping(strKey).StationID.ToUpper()
                strPCode = dictMapping(strKey).PCode.ToUpper()
                dblDepth = dictMapping(strKey).Depth
                strLCode = dictMapping(strKey).LCode.ToUpper()
                strCCode = dictMapping(strKey).CCode.ToUpper()
                strQCode = dictMapping(strKey).QCode.ToUpper()
            End If

            'If this node corresponds to a specific datatype token, parse the Statio_ID and PCode.
            If strKey.Contains("@") Then
                ' For "Flow.cfs@Site 1" the PCode is the text before the first dot, giving "FLOW",
                ' and the station is the text after the "@", giving "SITE_1", cut to 25
                ' characters.
                If strPCode = "" Then
                    strPCode = Strings.Left(strKey.Split(".")(0), 10).Trim.ToUpper.Replace(" ", "_")
                End If

                If strStationID = "" Then
                    strStationID = Strings.Left(strKey.Split("@")(1), 25).Trim.ToUpper.Replace(" ", "_")
                End If

            ElseIf strKey.Contains(".") Then

                ' For "Site A.DO" the station is "SITE_A", taken before the dot, and the PCode is
                ' "DO", taken after it.
                If strPCode = "" Then
                    strPCode = Strings.Left(strKey.Split(".")(1), 10).Trim.ToUpper.Replace(" ", "_")
                End If

                If strStationID = "" Then
                    strStationID = Strings.Left(strKey.Split(".")(0), 25).Trim.ToUpper.Replace(" ", "_")
                End If
            ElseIf strKey.Contains("/") Then
                ' For "Site/Temp" the station is "SITE" and the PCode is "TEMP"; here the station
                ' is cut to 10 characters rather than 25.
                If strPCode = "" Then
                    strPCode = Strings.Left(strKey.Split("/")(1), 10).Trim.ToUpper.Replace(" ", "_")
                End If

                If strStationID = "" Then
                    strStationID = Strings.Left(strKey.Split("/")(0), 10).Trim.ToUpper.Replace(" ", "_")
                End If
            End If

            ' Removing and re-adding stores the uppercased and derived values, so the dictionary
            ' matches what the editors show.
            If dictMapping.ContainsKey(strKey) Then
                dictMapping.Remove(strKey)
            End If
            dictMapping.Add(strKey, New clsMapping() With {.StationID = strStationID, .PCode = strPCode, .Depth = dblDepth, .LCode = strLCode, .CCode = strCCode, .QCode = strQCode})

            cboStationID.Text = strStationID
            cboPCode.Text = strPCode
            txtDepth.Text = TestNull(dblDepth, "")
            cboLCode.Text = strLCode
            cboCCode.Text = strCCode
            cboQCode.Text = strQCode

        Else

            cboStationID.Enabled = False
            cboPCode.Enabled = False
            txtDepth.Enabled = False
            cboLCode.Enabled = False
            cboCCode.Enabled = False
            cboQCode.Enabled = False

            If dictMapping.ContainsKey(strKey) Then
                dictMapping.Remove(strKey)
            End If

            cboStationID.Text = ""
            cboPCode.Text = ""
            txtDepth.Text = ""
            cboLCode.Text = ""
            cboCCode.Text = ""
            cboQCode.Text = ""

        End If

    End Sub

    Private Sub TreeView1_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterCheck

        ' The flag persists between calls and stops nested handling while this handler sets
        ' Checked on children or the parent, since each assignment raises AfterCheck again.
        Static bolSkipSelection As Boolean = False
        If Not bolSkipSelection Then
            Dim child As TreeNode
            If e.Node.Parent Is Nothing Then
                For Each child In e.Node.Nodes
                    bolSkipSelection = True
                    child.Checked = e.Node.Checked
                    SelectNode(child)
                    bolSkipSelection = False
                Next
            Else
                ' A parent stays ticked while at least one of its children is ticked; ticking a
                ' child also selects it so the editors show its entry.
                Dim intChecked As Integer = 0
                For Each child In e.Node.Parent.Nodes
                    If child.Checked Then
                        intChecked += 1
                    End If
                Next
                bolSkipSelection = True
                e.Node.Parent.Checked = (intChecked > 0)
                bolSkipSelection = False
                TreeView1.SelectedNode = e.Node
                SelectNode(e.Node)
            End If

            ' Root leaves get their entry here; for a child this repeats the call above, which
            ' rebuilds the same entry from the dictionary.
            If e.Node.Nodes.Count = 0 Then
                SelectNode(e.Node)
            End If

        End If

    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        SelectNode(e.Node)
    End Sub

    Private Sub txt_Validated(sender As Object, e As EventArgs) Handles cboStationID.Validated, cboPCode.Validated, txtDepth.Validated, cboLCode.Validated, cboCCode.Validated, cboQCode.Validated
        ' Edits apply only to a ticked, selected node that already has an entry, and unlike
        ' SelectNode they are stored exactly as typed, not uppercased.
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Checked Then
            Dim strKey As String = TreeView1.SelectedNode.Text
            If dictMapping.ContainsKey(strKey) Then
                dictMapping(strKey) = New clsMapping() With {.StationID = cboStationID.Text, .PCode = cboPCode.Text, .Depth = TestNull(txtDepth.Text.Trim(), Double.NaN), .LCode = cboLCode.Text, .CCode = cboCCode.Text, .QCode = cboQCode.Text}
            End If
        End If

    End Sub

#End Region


End Class
