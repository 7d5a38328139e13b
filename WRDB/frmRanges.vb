' This form lets the user narrow a data selection by station, parameter code, compositing code and
' date range. It builds a SQL WHERE clause from those choices and hands it to MainForm to run,
' save or display. Three parallel sets of controls (Sta, PCode, CCode) are handled by index 1 to 3
' through Choose, and WhichCntl turns a sender's name suffix into that index. RefreshList fills
' each list box according to its combo mode (IDs, names or groups) and, when chkAvail is checked,
' only with values found in the active browser table. Shown fills the lists before restoring the
' saved selections, and Execute saves those selections again after a successful run.
Imports System.Data.Common
Imports WRDB.Controls
Imports WRDB.Data

Public Class frmRanges

    ''' <summary>
    ''' Every Execute click wraps this in a new CancellationTokenSourceEx, which is disposed when
    ''' that run finishes.
    ''' </summary>
    Private Cancellation As New clsCancellation
    ''' <summary>
    ''' Backing field for FullTableName. It is Friend, so other code in the assembly can also set it
    ''' directly, bypassing the property.
    ''' </summary>
    Friend MyFullTableName As String
    ''' <summary>
    ''' Progress sink from the constructor, passed on to MainForm.SelectDataAsync and
    ''' MainForm.CheckGisData.
    ''' </summary>
    Private mProg As IProgress(Of clsProgress) = Nothing

    Public Sub New(prog As IProgress(Of clsProgress))
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.

        Me.mProg = prog

    End Sub

    Friend Property FullTableName() As String
        Get
            Return MyFullTableName
        End Get
        Set(ByVal Value As String)
            MyFullTableName = Value
        End Set
    End Property

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        modHelp.ShowHelp(modHelp.enumHelpManuals.WRDB, modHelp.enumHelpTopics.SelectData)
    End Sub

    ''' <summary>
    ''' Clicking each clear button empties every list selection, which BuildSQL reads as "no filter"
    ''' for that category. Clicking btnDates resets the date pickers, so the result is an unfiltered
    ''' query with option 0.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        btnSta.PerformClick()
        btnPCode.PerformClick()
        btnCCode.PerformClick()
        btnDates.PerformClick()

        cboOption.SelectedIndex = 0
    End Sub

    Private Sub btnShowSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowSQL.Click
        ' The button that runs this is only visible while a debugger is attached (set in Shown).
        MessageBox.Show((modCommon.FormatSQL(Me.BuildSQL(), True)).ToFmt(), "SQL String", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' One handler serves all three clear buttons. WhichCntl maps the button's name suffix to 1, 2
    ''' or 3, and Choose then picks the matching list box.
    ''' </summary>
    Private Sub btnSta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCCode.Click, btnSta.Click, btnPCode.Click
        Dim lst As ListBox
        lst = Choose(WhichCntl(sender), lstSta, lstPCode, lstCCode)
        lst.SelectedItems.Clear()
        lst.TopIndex = 0
    End Sub

    ''' <summary>
    ''' Each list box that has selections becomes a "Dta.&lt;ID field&gt; IN (...)" term, and the
    ''' terms are joined with AND. The date range is appended only when a picker has moved off its
    ''' extreme. The combined WHERE clause goes to MainForm.SelectBuildQuery together with the
    ''' output option. Shared by Execute, Save and Show SQL.
    ''' </summary>
    Friend Function BuildSQL() As String
        Dim i As Integer
        Dim sName As String = ""
        Dim MySql As String = ""
        Dim lst As ListBox
        Dim SqlSta As System.Text.StringBuilder
        Dim MySel As ComboBox


        ' i runs 1 = stations, 2 = parameter codes, 3 = compositing codes, which is the order
        ' every Choose call in this method relies on.
        For i = 1 To 3
            lst = Choose(i, lstSta, lstPCode, lstCCode)
            If lst.SelectedItems.Count > 0 Then
                ' Adds " AND " only when an earlier term exists, so the first term has no leading
                ' connector.
                MySql = MySql & CStr(IIf(MySql = "", "", " AND "))

                SqlSta = New System.Text.StringBuilder
                MySel = Choose(i, cboSta, cboPCode, cboCCode)

                ' The combo mode decides how a selected item turns into ID values. Every value has
                ' its single quotes doubled, so Station IDs A and O'B give 'A','O''B'.
                For Each item In lst.SelectedItems
                    Select Case MySel.SelectedIndex
                        Case 0 'Station_ID,SName,GName
                            sName = item

                            If SqlSta.Length > 0 Then SqlSta.Append(",")
                            SqlSta.Append($"'{sName.Replace("'", "''")}'")

                        Case 1 ' Name
                            ' In Names mode the list shows names, so each name is looked up in its
                            ' master table and every matching ID is added. One name can therefore
                            ' add several IDs.
                            sName = item

                            Dim sType As String = Choose(i, "Stations", "PCodes", "CCodes")
                            Dim sField As String = Choose(i, "Station_Name", "Anal_Name", "CCode_Name")
                            Dim sFieldID As String = Choose(i, "Station_ID", "PCode", "CCode")

                            Dim strRecords As List(Of String) = ActiveProject.DB.GetRecordList(sType, sFieldID, $"WHERE {sField}='{sName.Replace("'", "''")}'")

                            For Each s In strRecords
                                If SqlSta.Length > 0 Then SqlSta.Append(",")
                                SqlSta.Append($"'{s.Replace("'", "''")}'")
                            Next

                        Case 2 ' Group
                            ' Groups mode is reached only for stations and parameters, because
                            ' Shown gives the CCode combo no Groups entry. That matches the
                            ' two-entry Choose lists below.
                            sName = item

                            Dim sType As String = Choose(i, "StaGrp", "PCodeGrp")
                            Dim sField As String = Choose(i, "StationGroup", "PCodeGroup")
                            Dim sFieldID As String = Choose(i, "Station_ID", "PCode")

                            Dim strRecords As List(Of String) = ActiveProject.DB.GetRecordList(sType, sFieldID, $"WHERE {sField}='{sName.Replace("'", "''")}'")

                            For Each s In strRecords
                                If SqlSta.Length > 0 Then SqlSta.Append(",")
                                SqlSta.Append($"'{s.Replace("'", "''")}'")
                            Next

                    End Select
                Next
                ' Example: stations mode 0 with A and B selected gives Dta.Station_ID IN
                ' ('A','B').
                MySql = MySql & $"Dta.{Choose(i, "Station_ID", "PCode", "CCode")} IN ({SqlSta.ToString})"
            End If
            lst = Nothing
        Next i


        ' If both pickers sit at their MinDate and MaxDate, no date filter is added. The end value
        ' is stretched to the last minute of its day, so an end of 5 March 00:00 becomes 5 March
        ' 23:59.
        If Me.dtStart.Value <> Me.dtStart.MinDate Or Me.dtEnd.Value <> Me.dtEnd.MaxDate Then
            'User has selected specific date range; build into SQL String'
            MySql = MySql & CStr(IIf(MySql = "", "", " AND ")) & $"Dta.Date_Time BETWEEN {ActiveProject.DB.SQLDateTime(Me.dtStart.Value)} and {ActiveProject.DB.SQLDateTime(Me.dtEnd.Value.AddDays(1).AddMinutes(-1))}"
        End If

        ' An empty string means no filters at all, and then no WHERE keyword is emitted.
        If MySql <> "" Then MySql = " WHERE " & MySql

        Return MainForm.SelectBuildQuery(cboOption.SelectedIndex, MySql)

    End Function

    Private Sub cboOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOption.Click
        ' The "available only" checkbox can be used only with the first output option.
        chkAvail.Enabled = (cboOption.SelectedIndex = 0)
    End Sub

    Private Sub cboSta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPCode.SelectedIndexChanged, cboSta.SelectedIndexChanged, cboCCode.SelectedIndexChanged
        RefreshList(WhichCntl(sender))
    End Sub

    Private Sub chkAutoClose_Click(sender As Object, e As EventArgs) Handles chkAutoClose.Click
        ' Persists the auto-close preference. It also makes Enter trigger Execute only while
        ' auto-close is on.
        ApplicationSettings.QueryCloseOnExecute = chkAutoClose.Checked
        If ApplicationSettings.QueryCloseOnExecute Then
            Me.AcceptButton = btnExecute
        Else
            Me.AcceptButton = Nothing
        End If
    End Sub

    Private Sub frmRanges_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        '------------Save Form Position---------------
        SaveWindowPos("WRDB6", Me)
    End Sub

    Private Sub frmRanges_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub frmRanges_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Restores the window position and AcceptButton. If the stored project name (settings key
        ' 4) differs from the current project, the earlier selections do not apply, so everything
        ' is reset.
        Const wrdb5 As String = "WRDB6"

        '----------Get Last Window Position from Registry---------
        GetWindowPos(wrdb5, Me, ApplicationSettings.SingleScreen)
        '----------Emphasize Execute button if automatically closing.
        If ApplicationSettings.QueryCloseOnExecute Then Me.AcceptButton = btnExecute
        Dim prjName As String = ApplicationSettings.GetKey(4, "")
        If Project.Name <> prjName Then
            btnSelectAll.PerformClick()
        End If
        AdjustControlImagesDpiScale(Me)

    End Sub

    Private Sub frmRanges_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Shown restores the window position again and fills the controls. The order matters: the
        ' combos are filled and set to index 0 first, which raises SelectedIndexChanged and
        ' RefreshList. The lists are refreshed before GetControlValue restores the saved
        ' selections, which can only match items already present.
        Const wrdb5 As String = "WRDB6"

        '----------Get Last Window Position from Registry---------
        GetWindowPos(wrdb5, Me, ApplicationSettings.SingleScreen)

        Me.btnShowSQL.Visible = System.Diagnostics.Debugger.IsAttached

        Dim cbo As ComboBox
        For i As Integer = 1 To 3
            cbo = Choose(i, cboSta, cboPCode, cboCCode)
            cbo.Items.Clear()

            cbo.Items.Add(Choose(i, "Station ID", "PCode", "CCode"))
            cbo.Items.Add("Names")
            ' Compositing codes have no group table, so their combo offers only ID and Names.
            If i <= 2 Then
                cbo.Items.Add("Groups")
            End If
            cbo.SelectedIndex = 0
            cbo = Nothing
        Next

        Me.btnSelectAll.PerformClick()
        Me.cboOption.SelectedIndex = 0
        ' The handler is detached so that setting Checked here does not start its async list
        ' refresh and date query. The lists are refreshed explicitly just below.
        RemoveHandler chkAvail.CheckedChanged, AddressOf chkAvail_CheckedChanged
        If ActiveProject.SelectAvailable Then Me.chkAvail.Checked = True
        AddHandler chkAvail.CheckedChanged, AddressOf chkAvail_CheckedChanged
        For i As Integer = 1 To 3
            RefreshList(i)
        Next

        GetControlValue(wrdb5, cboSta, "")
        GetControlValue(wrdb5, lstSta, "")
        GetControlValue(wrdb5, cboPCode, "")
        GetControlValue(wrdb5, lstPCode, "")
        GetControlValue(wrdb5, cboCCode, "")
        GetControlValue(wrdb5, lstCCode, "")
        GetControlValue(wrdb5, dtStart, CStr(Now))
        GetControlValue(wrdb5, dtEnd, CStr(Now))

        ' The custom date format is applied after the saved values have been restored into the
        ' pickers.
        dtStart.Format = DateTimePickerFormat.Custom
        dtStart.CustomFormat = modCommon.MyDateFormat
        dtEnd.Format = DateTimePickerFormat.Custom
        dtEnd.CustomFormat = modCommon.MyDateFormat
        MainForm.WriteProgress()

    End Sub

    Private Sub lstSta_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstCCode.MouseDoubleClick, lstPCode.MouseDoubleClick, lstSta.MouseDoubleClick
        'Allow double click within list to execute requested filters
        Me.btnExecute.PerformClick()
    End Sub

    Private Sub lstSta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPCode.SelectedIndexChanged, lstSta.SelectedIndexChanged, lstCCode.SelectedIndexChanged
        ' Rebuilds the caption with the selection count, for example "Stations (3 selected):", or
        ' "Stations:" when nothing is selected.
        Dim lbl As Label
        Dim Num As Integer

        lbl = Choose(WhichCntl(sender), lblSta, lblPCode, lblCCode)
        lbl.Text = Choose(WhichCntl(sender), "Stations", "Parameter", "Compositing Codes")
        Num = CType(Choose(WhichCntl(sender), lstSta, lstPCode, lstCCode), ListBox).SelectedItems.Count
        If Num > 0 Then
            lbl.Text &= $" ({Num} selected)"
        End If

        lbl.Text = lbl.Text & ":"
        lbl = Nothing
    End Sub

    ''' <summary>
    ''' Refills one list box (1 to 3) from the database. The combo's SelectedIndex picks the field
    ''' and table. It is -1 while Shown clears and refills the combo, and the method returns early
    ''' in that case.
    ''' </summary>
    Private Sub RefreshList(ByVal ControlIndex As Integer)
        Dim lst As List(Of String) = Nothing
        Dim lType As Integer

        lType = CType(Choose(ControlIndex, cboSta, cboPCode, cboCCode), ComboBox).SelectedIndex
        If lType = -1 Then
            Exit Sub
        End If

        Dim sType As String = ""
        Dim sNameField As String = ""
        Dim sTableWhereClause As String = ""

        ' With chkAvail checked, ID mode reads the field straight from the active browser table.
        ' Names mode lists only names whose ID appears in that table. Groups mode is not narrowed.
        If Me.chkAvail.Checked Then
            'filter list to applicable stations/parameter/compositing codes
            Select Case lType
                Case 0 'station
                    sNameField = Choose(ControlIndex, "Station_ID", "PCode", "CCode")
                    If lType = 0 Then
                        sType = ActiveBrowser.FullTableName
                    Else
                        sType = Choose(ControlIndex, "Stations", "PCodes", "CCodes")
                    End If

                Case 1 'Names
                    sNameField = Choose(ControlIndex, "Station_Name", "Anal_Name", "CCode_Name")
                    Dim sFieldID As String = Choose(ControlIndex, "Station_ID", "PCode", "CCode")
                    sType = Choose(ControlIndex, "Stations", "PCodes", "CCodes")
                    sTableWhereClause = $"WHERE {sFieldID} IN (SELECT DISTINCT {sFieldID} FROM {ActiveBrowser.FullTableName})"

                Case 2 'Groups
                    sNameField = Choose(ControlIndex, "StationGroup", "PCodeGroup")
                    sType = Choose(ControlIndex, "StaGrp", "PCodeGrp")
            End Select
        Else
            ' Without chkAvail, values come from the master tables (Stations, PCodes, CCodes) or
            ' the group tables, with no WHERE clause.
            Select Case lType
                Case 0 ' station
                    sNameField = Choose(ControlIndex, "Station_ID", "PCode", "CCode")
                    sType = Choose(ControlIndex, "Stations", "PCodes", "CCodes")

                Case 1 'Names
                    sNameField = Choose(ControlIndex, "Station_Name", "Anal_Name", "CCode_Name")
                    sType = Choose(ControlIndex, "Stations", "PCodes", "CCodes")

                Case 2 'Groups
                    sNameField = Choose(ControlIndex, "StationGroup", "PCodeGroup")
                    sType = Choose(ControlIndex, "StaGrp", "PCodeGrp")

            End Select

        End If

        ' The list is cleared and refilled, so any selection in it is dropped.
        lst = ActiveProject.DB.GetRecordList(sType, sNameField, sTableWhereClause)

        Dim lb As ListBox = Choose(ControlIndex, lstSta, lstPCode, lstCCode)
        lb.Items.Clear()
        lb.Items.AddRange(lst.ToArray)

    End Sub

    ''' <summary>
    ''' Relies on control naming: any control whose name ends in Sta, PCode or CCode maps to 1, 2 or
    ''' 3. Any other name returns 4.
    ''' </summary>
    Private Function WhichCntl(ByVal sender As Object) As Integer

        'return which control was clicked
        Dim ctl As Control = CType(sender, Control)
        Dim Nm As String = ctl.Name

        If Nm.EndsWith("Sta") Then Return 1
        If Nm.EndsWith("PCode") Then Return 2
        If Nm.EndsWith("CCode") Then Return 3
        'return 4 if something went wrong (might need some error handling if I ever need to use his function elsewhere).
        Return 4

    End Function


    ''' <summary>
    ''' With chkAvail checked, the pickers are set to the table's MIN and MAX Date_Time. Without it,
    ''' they are set to their full range.
    ''' </summary>
    Private Async Sub btnDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDates.Click
        'Set the start and end time to the allowed maximum dates in the database
        Dim prj As clsProject = ActiveProject

        'Set the start and end time to the allowed maximum dates in the database
        If Me.chkAvail.Checked Then
            Using connection = Project.DB.CreateConnection
                Await connection.OpenAsync
                Using rs = Await prj.DB.ExecuteReaderAsync($"SELECT MIN(Date_Time) as MinDate, MAX(Date_Time) as MaxDate FROM {ActiveBrowser.FullTableName}", connection)
                    If rs IsNot Nothing Then
                        If rs.Read Then
                            ' Each bound is first reset to the picker's limit and replaced only by
                            ' a non-null date inside the picker's range. A DateTimePicker throws
                            ' when given a value outside MinDate and MaxDate.
                            Me.dtStart.Value = Me.dtStart.MinDate
                            If Not IsDBNull(rs.GetValue(0)) AndAlso IsDate(rs.GetValue(0)) Then
                                If CDate(rs.GetValue(0)) >= Me.dtStart.MinDate Then

                                    Me.dtStart.Value = rs.GetValue(0)
                                End If
                            End If

                            Me.dtEnd.Value = Me.dtEnd.MaxDate
                            If Not IsDBNull(rs.GetValue(1)) AndAlso IsDate(rs.GetValue(1)) Then
                                If CDate(rs.GetValue(1)) <= Me.dtEnd.MaxDate Then
                                    Me.dtEnd.Value = rs.GetValue(1)
                                End If
                            End If
                        End If
                    End If
                End Using
            End Using
        Else
            Me.dtStart.Value = Me.dtStart.MinDate
            Me.dtEnd.Value = Me.dtEnd.MaxDate
        End If

        ' Keeps the auto-close checkbox in step with the stored setting whenever the dates are
        ' reset, which includes every select-all.
        Me.chkAutoClose.Checked = ApplicationSettings.QueryCloseOnExecute
        prj = Nothing

    End Sub

    ''' <summary>
    ''' Runs the selection through MainForm.SelectDataAsync with the progress sink and a
    ''' cancellation token. The Execute button is disabled while the query runs, so a second click
    ''' cannot start another query.
    ''' </summary>
    Private Async Sub btnExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExecute.Click
        'Run query, selecting everything, if no options if they did choose any (select everything)
        Dim CancellationEx As New CancellationTokenSourceEx(Cancellation)

        Try
            Me.btnExecute.Enabled = False

            If Await (MainForm.SelectDataAsync(BuildSQL(), cboOption.SelectedIndex, False, mProg, CancellationEx.Token)) Then
                Me.btnExecute.Enabled = True

                'save settings
                SetControlValue("WRDB6", Me.chkAvail)
                SetControlValue("WRDB6", Me.cboSta)
                SetControlValue("WRDB6", Me.lstSta)
                SetControlValue("WRDB6", Me.cboPCode)
                SetControlValue("WRDB6", Me.lstPCode)
                SetControlValue("WRDB6", Me.cboCCode)
                SetControlValue("WRDB6", Me.lstCCode)
                SetControlValue("WRDB6", Me.dtStart)
                SetControlValue("WRDB6", Me.dtEnd)


                ' Closing here disposes the form, which is why the Finally block checks IsDisposed
                ' before touching the button.
                If ApplicationSettings.QueryCloseOnExecute Then Me.Close()
            End If
        Finally
            If Not Me.IsDisposed Then Me.btnExecute.Enabled = True
            CancellationEx?.Dispose()
        End Try

    End Sub

    Private Async Sub btnGIS_Click(sender As Object, e As EventArgs) Handles btnGIS.Click

        Dim stations As List(Of String)
        stations = New List(Of String)

        ' GIS data is checked before the map dialog opens.
        Await MainForm.CheckGisData(mProg)

        Try
            ' The map opens in selection mode. On OK, its selected stations are returned.
            Using frm As New Gis.frmGIS(ActiveProject, ActiveTableName, clsProject.SelectedData, Gis.frmGIS.enumMode.Selection, MainWRDB.WRDBStationTypes, CStr(TestNull(Project.GisBasemapStations, Project.GISBasemap)), clsApplicationSettings.enumGisOutputOption.Pnts)
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    stations = frm.SelectedStations
                End If
            End Using

            ' Each returned station that exactly equals an item in the station list is added to
            ' that list's selection. Earlier selections are kept, and stations not in the list are
            ' ignored.
            For Each s In stations
                For i As Integer = 0 To lstSta.Items.Count - 1
                    If lstSta.Items(i) = s Then
                        lstSta.SelectedItems.Add(lstSta.Items(i))
                    End If
                Next i
            Next
        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Async Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'Let orginal provider object save queries
        Await MainForm.SaveQueryAsync(BuildSQL(), cboOption.SelectedIndex <> 0)

    End Sub

    Private Async Sub chkAvail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAvail.CheckedChanged
        'Set the start and end time to the allowed maximum dates in the database
        Dim FullTableName As String
        Dim prj As clsProject = ActiveProject

        ' All three lists are refreshed so they show only available values (or all values again).
        ' The date range is then reset to match.
        MainForm.WriteProgress("Selecting unique records")
        FullTableName = ActiveBrowser.FullTableName

        For i As Integer = 1 To 3
            'Update dropdown to only show available values
            RefreshList(i)
        Next

        If Me.chkAvail.Checked Then
            Using connection = Project.DB.CreateConnection
                Await connection.OpenAsync
                Using rs = Await prj.DB.ExecuteReaderAsync($"SELECT MIN(Date_Time) as MinDate, MAX(Date_Time) as MaxDate FROM {FullTableName}", connection)
                    ' If the reader is Nothing, the handler returns here and skips the select-all
                    ' and the progress reset below.
                    If rs Is Nothing Then Exit Sub
                    If rs IsNot Nothing Then
                        If rs.Read Then
                            ' Max keeps both pickers at or above the start picker's MinDate, so a
                            ' database value below it cannot be assigned.
                            Me.dtStart.Value = Max(Me.dtStart.MinDate, CDate(TestNull(rs.GetValue(0), Me.dtStart.MinDate)))
                            Me.dtEnd.Value = Max(Me.dtStart.MinDate, CDate(TestNull(rs.GetValue(1), Me.dtStart.MaxDate)))
                        End If
                    End If
                End Using
            End Using
        Else
            Me.dtStart.Value = Me.dtStart.MinDate
            Me.dtEnd.Value = Me.dtEnd.MaxDate
        End If

        prj = Nothing
        'Select all
        Me.btnSelectAll.PerformClick()
        MainForm.WriteProgress()
    End Sub

End Class
