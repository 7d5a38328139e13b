' Lets the user edit extra filter criteria (date range, depth range, width range and one choice
' each for several code fields) stored in a clsMoreCriteria object. Initialize must run first: it
' stores the project, table and criteria, fills the combo boxes from the project's key lists
' (cached per station and PCode), then SetCriteria copies the criteria into the controls. Typing
' or picking a value enables Apply and Reset. Apply runs GetCriteria to write the controls back
' into the criteria and raises CriteriaChanged; Reset clears the criteria and also raises it.
Imports System.ComponentModel
Imports DotSpatial.Controls
Imports WRDB.Data
Imports DotSpatial.Data
Imports System.Drawing.Drawing2D

Public Class ctlMoreCriteria
#Region "Declarations"
    Friend Event CriteriaChanged()
    ''' <summary>
    ''' Replaced in Initialize by the criteria object passed in; GetCriteria writes into it and
    ''' SetCriteria reads from it.
    ''' </summary>
    Private MoreCriteria As New clsMoreCriteria
    Private TableName As String = ""
    Private WRDBProject As clsProject = Nothing
    Private QuickFill As Boolean = False

    ' Cache for storing results of clsProject.GetKeyList
    Private dictComboCache As New Dictionary(Of String, Dictionary(Of String, List(Of String)))

#End Region
#Region "ButtonProcs"
    ''' <summary>
    ''' PerformClick has no effect while btnApply is disabled, so this only applies criteria when
    ''' the user has made an edit since the last apply or reset.
    ''' </summary>
    Friend Sub ApplyChanges()
        btnApply.PerformClick()
    End Sub
    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        GetCriteria()
        btnApply.Enabled = False
        ' After applying, Reset stays available only if the applied criteria hold at least one
        ' entry.
        btnReset.Enabled = (MoreCriteria.Count > 0)
        RaiseEvent CriteriaChanged()
    End Sub
    Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
        ResetCriteria()
        RaiseEvent CriteriaChanged()
    End Sub
    Private Sub btn_EnabledChanged(sender As Object, e As EventArgs) Handles btnApply.EnabledChanged, btnReset.EnabledChanged
        With CType(sender, Button)
            If .Enabled Then
                .ForeColor = Color.White
                .BackColor = SystemColors.Highlight
                ' A new Font is built from the current one so only the style changes between bold
                ' (enabled) and regular (disabled).
                .Font = New Font(.Font, FontStyle.Bold)
            Else
                .ForeColor = SystemColors.ControlText
                .BackColor = SystemColors.Control
                .Font = New Font(.Font, FontStyle.Regular)
            End If
            ' Tooltips are rebuilt here so the hints show only while their button is enabled.
            ResetTooltips()
        End With
    End Sub
#End Region
#Region "ComboBox Procs"
    Private Sub cbo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboStaType.SelectionChangeCommitted, cboLCode.SelectionChangeCommitted, cboSCode.SelectionChangeCommitted, cboQCode.SelectionChangeCommitted, cboCCode.SelectionChangeCommitted
        btnApply.Enabled = True
        btnReset.Enabled = True
    End Sub
#End Region
#Region "Set Criteria"
    Private Sub GetCriteria()
        With MoreCriteria
            ' The text has already been normalised to MyDateFormat by txtDate_Validating and is
            ' converted implicitly on assignment.
            If txtDateMin.Text <> "" Then
                .MinDate = txtDateMin.Text
            Else
                .MinDate = clsMoreCriteria.MinDateValue
            End If
            If txtDateMax.Text <> "" Then
                ' A day entered as D becomes D at 23:59:59, so every record on that last day falls
                ' inside the range.
                .MaxDate = CDate(txtDateMax.Text).AddDays(1).AddSeconds(-1)
            Else
                .MaxDate = clsMoreCriteria.MaxDateValue
            End If
            ' Val reads the leading number; a value equal to the sentinel is stored as the
            ' sentinel, the same as leaving the box blank.
            If txtDepthMin.Text <> "" AndAlso Val(txtDepthMin.Text) <> clsMoreCriteria.MinValue Then
                .MinDepth = Val(txtDepthMin.Text)
            Else
                .MinDepth = clsMoreCriteria.MinValue
            End If
            If txtDepthMax.Text <> "" AndAlso Val(txtDepthMax.Text) <> clsMoreCriteria.MaxValue Then
                .MaxDepth = Val(txtDepthMax.Text)
            Else
                .MaxDepth = clsMoreCriteria.MaxValue
            End If
            If txtWidthMin.Text <> "" AndAlso Val(txtWidthMin.Text) <> clsMoreCriteria.MinValue Then
                .MinWidth = Val(txtWidthMin.Text)
            Else
                .MinWidth = clsMoreCriteria.MinValue
            End If
            If txtWidthMax.Text <> "" AndAlso Val(txtWidthMax.Text) <> clsMoreCriteria.MaxValue Then
                .MaxWidth = Val(txtWidthMax.Text)
            Else
                .MaxWidth = clsMoreCriteria.MaxValue
            End If
            ' Index order 1 to 5 pairs each combo with its list and must match the Choose lists in
            ' Initialize and SetCriteria. Each list holds at most one entry, and "<Null>" is
            ' stored as an empty string.
            For i As Integer = 1 To 5
                Dim cboCtl As ComboBox = Choose(i, cboCCode, cboLCode, cboSCode, cboQCode, cboStaType)
                Dim lstKeys As List(Of String) = Choose(i, .lstCCodes, .lstLCodes, .lstSCodes, .lstQCodes, .lstStationTypes)
                lstKeys.Clear()
                If cboCtl.SelectedIndex >= 0 Then
                    lstKeys.Add(IIf(cboCtl.Text = "<Null>", "", cboCtl.Text))
                End If
            Next
        End With
    End Sub
    Friend Sub Initialize(Project As clsProject, TblName As String, Crit As clsMoreCriteria, ShowStationType As Boolean, QuickFill As Boolean, Optional StationID As String = "", Optional PCode As String = "")
        ' Disabling and calling DoEvents lets the control repaint as disabled before the possibly
        ' slow key-list queries below.
        Me.Enabled = False
        System.Windows.Forms.Application.DoEvents()
        WRDBProject = Project
        TableName = TblName
        MoreCriteria = Crit
        Me.QuickFill = QuickFill
        lblStaType.Visible = ShowStationType
        cboStaType.Visible = ShowStationType
        If Not ShowStationType Then
            ' With station type hidden, the column at ColumnCount-2 is switched to AutoSize.
            tblCriteria.ColumnStyles(tblCriteria.ColumnCount - 2).SizeType = SizeType.AutoSize
        End If
        ' When station type is hidden only the first four combos are refilled, so cboStaType keeps
        ' whatever items it had before.
        For iCol As Integer = 1 To IIf(ShowStationType, 5, 4)
            Dim cbo As ComboBox = Choose(iCol, cboCCode, cboLCode, cboSCode, cboQCode, cboStaType)
            cbo.Items.Clear()
            Dim eTableType As clsProject.enumTableTypes = Choose(iCol, clsProject.enumTableTypes.CCodes, clsProject.enumTableTypes.Validation, clsProject.enumTableTypes.Validation, clsProject.enumTableTypes.QCodes, clsProject.enumTableTypes.Stations)
            Dim Field As String = Choose(iCol, "CCode", "LCode", "SCode", "QCode", "Station_Type")
            If WRDBProject IsNot Nothing Then
                ' Both StationID and PCode empty gives an empty key, shared by every unfiltered
                ' call.
                Dim key As String = StationID & PCode
                If dictComboCache.ContainsKey(key) AndAlso dictComboCache(key).ContainsKey(Field) Then
                    cbo.Items.AddRange(dictComboCache(key)(Field).ToArray)
                Else
                    cbo.Items.Add("<Null>")
                    ' The station-type combo, QuickFill mode, or having neither StationID nor
                    ' PCode uses the whole key list for the table type; otherwise keys are limited
                    ' to this table, station and PCode.
                    If QuickFill OrElse iCol = 5 OrElse (StationID = "" AndAlso PCode = "") Then
                        cbo.Items.AddRange(WRDBProject.GetKeyList(eTableType, Field).ToArray)
                    Else
                        cbo.Items.AddRange(WRDBProject.GetKeyList(TableName, Field, StationID, PCode).ToArray)
                    End If
                    If Not dictComboCache.ContainsKey(key) Then
                        dictComboCache.Add(key, New Dictionary(Of String, List(Of String)))
                    End If
                    If Not dictComboCache(key).ContainsKey(Field) Then
                        dictComboCache(key).Add(Field, New List(Of String))
                    End If
                    ' Copied after "<Null>" is added, so a later cache hit rebuilds exactly the
                    ' same item list.
                    For Each key1 In cbo.Items
                        dictComboCache(key)(Field).Add(CStr(key1))
                    Next
                End If
            End If
        Next
        txtDateMin.Clear()
        txtDateMax.Clear()
        txtDepthMin.Clear()
        txtDepthMax.Clear()
        txtWidthMin.Clear()
        txtWidthMax.Clear()
        ' Runs after the text boxes are cleared so only values present in the criteria reappear.
        SetCriteria()
        Me.Enabled = True
    End Sub
    ''' <summary>
    ''' A left click applies and any other mouse button resets; both do nothing while their button
    ''' is disabled.
    ''' </summary>
    Private Sub lbl_MouseClick(sender As Object, e As MouseEventArgs) Handles lblDate.MouseClick, lblCCode.MouseClick, lblLCode.MouseClick, lblSCode.MouseClick, lblQCode.MouseClick, lblStaType.MouseClick, lblDepth.MouseClick, lblWidth.MouseClick, tblCriteria.MouseClick
        If e.Button = MouseButtons.Left Then
            btnApply.PerformClick()
        Else
            btnReset.PerformClick()
        End If
    End Sub
    Friend Sub ResetCriteria()
        ' Buttons are disabled after SetCriteria because SetCriteria may itself enable Reset.
        MoreCriteria.Clear()
        SetCriteria()
        btnApply.Enabled = False
        btnReset.Enabled = False
    End Sub
    Private Sub ResetTooltips()
        With ToolTip1
            .SetToolTip(btnApply, IIf(btnApply.Enabled, "Apply all criteria\nAlso can left-click on panel".ToFmt, ""))
            .SetToolTip(btnReset, IIf(btnReset.Enabled, "Reset all criteria\nAlso can right-click on panel".ToFmt, ""))
        End With
    End Sub
    Private Sub SetCriteria()
        With MoreCriteria
            ' Sentinel values mean no limit and are shown as empty boxes.
            If .MinDate = clsMoreCriteria.MinDateValue Then
                txtDateMin.Clear()
            Else
                txtDateMin.Text = .MinDate.ToString(MyDateFormat)
            End If
            If .MaxDate = clsMoreCriteria.MaxDateValue Then
                txtDateMax.Clear()
            Else
                txtDateMax.Text = .MaxDate.ToString(MyDateFormat)
            End If
            If .MinDepth = clsMoreCriteria.MinValue Then
                txtDepthMin.Clear()
            Else
                txtDepthMin.Text = .MinDepth
            End If
            If .MaxDepth = clsMoreCriteria.MaxValue Then
                txtDepthMax.Clear()
            Else
                txtDepthMax.Text = .MaxDepth
            End If
            If .MinWidth = clsMoreCriteria.MinValue Then
                txtWidthMin.Clear()
            Else
                txtWidthMin.Text = .MinWidth
            End If
            If .MaxWidth = clsMoreCriteria.MaxValue Then
                txtWidthMax.Clear()
            Else
                txtWidthMax.Text = .MaxWidth
            End If

            ' Only the first list entry is shown; an empty string appears as "<Null>" and an empty
            ' list clears the selection.
            For iCtl As Integer = 1 To 5
                Dim cboCtl As ComboBox = Choose(iCtl, cboCCode, cboLCode, cboSCode, cboQCode, cboStaType)
                Dim lst As List(Of String) = Choose(iCtl, .lstCCodes, .lstLCodes, .lstSCodes, .lstQCodes, .lstStationTypes)
                If lst.Count = 0 Then
                    cboCtl.SelectedIndex = -1
                Else
                    cboCtl.Text = IIf(lst(0) = "", "<Null>", lst(0))
                End If
            Next
            ' Reset is enabled whenever the criteria's text form is anything other than "None".
            If .ToString <> "None" Then btnReset.Enabled = True
        End With
    End Sub
    ''' <summary>
    ''' Cancelling keeps focus in the box until it holds a parsable date or is blank; a valid entry
    ''' is rewritten in MyDateFormat so GetCriteria can convert it.
    ''' </summary>
    Private Sub txtDate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDateMin.Validating, txtDateMax.Validating
        With CType(sender, TextBox)
            If .Text.Trim <> "" Then
                Dim dt As New DateTime
                If ParseDateTime(CType(sender, TextBox).Text, dt) Then
                    .Text = dt.ToString(MyDateFormat)
                Else
                    .SelectAll()
                    Beep()
                    e.Cancel = True
                End If
            End If
        End With
    End Sub
    Private Sub txt_Click(sender As Object, e As EventArgs) Handles txtDateMin.Click, txtDateMax.Click, txtDepthMin.Click, txtDepthMax.Click, txtWidthMin.Click, txtWidthMax.Click
        Dim txt As TextBox = CType(sender, TextBox)
    End Sub
    Private Sub txt_GotFocus(sender As Object, e As EventArgs) Handles txtDateMin.GotFocus, txtDateMax.GotFocus, txtDepthMin.GotFocus, txtDepthMax.GotFocus, txtWidthMin.GotFocus, txtWidthMax.GotFocus
        ' Selecting all on focus lets a new value replace the old one by typing.
        CType(sender, TextBox).SelectAll()
    End Sub
    ''' <summary>
    ''' Any typed character marks the criteria as changed, even if the final text ends up the same.
    ''' </summary>
    Private Sub txt_KeyPress(sender As Object, e As EventArgs) Handles txtDateMin.KeyPress, txtDateMax.KeyPress, txtDepthMin.KeyPress, txtDepthMax.KeyPress, txtWidthMin.KeyPress, txtWidthMax.KeyPress
        btnApply.Enabled = True
        btnReset.Enabled = True
    End Sub
    ''' <summary>
    ''' Blank is allowed; non-numeric text is selected and focus is held, without the beep used for
    ''' dates.
    ''' </summary>
    Private Sub txt_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDepthMin.Validating, txtDepthMax.Validating, txtWidthMin.Validating, txtWidthMax.Validating
        Dim txt As TextBox = CType(sender, TextBox)
        If txt.Text <> "" Then
            If Not IsNumeric(txt.Text) Then
                txt.SelectAll()
                e.Cancel = True
            End If
        End If
        txt = Nothing
    End Sub
#End Region
End Class
