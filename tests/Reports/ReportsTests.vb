' Tests the RDL report classes against Results.rdl. clsReportInfo reads the report's properties,
' parameters and data sets. Its GetData runs a data set's query on a temporary SQLite project,
' taking values either from its own parameter list or from a LocalReport's parameters.
' frmParameters builds an input control for each parameter and writes the chosen keys back.
' frmReporting shows a grid for each data set. Each test that uses a project creates a uniquely
' named database file and deletes it in Finally.
Imports System.IO
Imports Microsoft.Reporting.WinForms
Imports WRDB.Data
Imports WRDB.Reports
Imports Xunit

Public Class ReportsTests

    ''' <summary>Report made for these tests: two data sets on the project (a station list and a parameterised query), three parameters.</summary>
    Private Shared ReadOnly RdlFile As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "Reports", "Results.rdl"))

    ''' <summary>A SQLite project with a Data1 table of five results.</summary>
    Private Shared Function NewProject(fn As String) As clsProject
        Dim Project As New clsProject
        ' The schema version is set before CreateDatabase and CreateTable, so the database and
        ' Data1 are made for WRDB 8.
        Assert.True(Project.CreateTempProject(clsDB.enumDBType.SQLite, fn))
        Project.SchemaVersion = clsProject.enumSchemaVersion.WRDB_8
        Assert.True(Project.DB.CreateDatabase(""))
        Assert.True(Project.CreateTable(clsProject.enumTableTypes.Working, "Data1"))
        Dim tbl As New clsWRDBTable(Project, "Data1")
        ' With stations ST1 and ST2, code DO and dates from 2020-01-01, these five rows yield "ST1
        ' 2" and "ST2 3"; the ST3 row is returned only when ST3 is asked for.
        tbl.InsertRecord(New clsDataRecord("ST1", New Date(2019, 12, 31), "DO", 1.0F))
        tbl.InsertRecord(New clsDataRecord("ST1", New Date(2020, 1, 2), "DO", 2.0F))
        tbl.InsertRecord(New clsDataRecord("ST1", New Date(2020, 1, 3), "TEMP", 20.0F))
        tbl.InsertRecord(New clsDataRecord("ST2", New Date(2020, 1, 5), "DO", 3.0F))
        tbl.InsertRecord(New clsDataRecord("ST3", New Date(2020, 1, 6), "DO", 4.0F))
        ' The inserts are committed and the table closed before the project is returned, so later
        ' queries through the project see all five rows.
        tbl.EndTransaction(clsWRDBTable.enumEndTransaction.Commit)
        tbl.Close()
        Return Project
    End Function

    Private Shared Function Rows(dt As DataTable) As String()
        ' CDbl turns a stored 2.0 into "2", which keeps the expected strings short.
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) $"{r("Station_ID")} {CDbl(r("Result"))}").ToArray()
    End Function

    <Fact>
    Public Sub ReportInfo_ReadsPropertiesParametersAndDataSets()
        Dim info As New RdlViewer.clsReportInfo(RdlFile)
        info.Initialize()
        Assert.Equal("en-US", info.ReportProperties.Language)
        Assert.StartsWith("Results of the chosen stations", info.ReportProperties.Description)

        Assert.Equal({"Station", "StartDate", "PCode", "Heading"}, info.ReportParameters.Select(Function(p) p.Name))
        ' All four parameters are hidden, so none counts as visible.
        Assert.Equal(0, info.NumVisibleReportParameters)
        With info.ReportParameters(0)
            Assert.Equal("Stations", .Prompt)
            Assert.True(.MultiValue)
            Assert.Equal({"ST1"}, .DefaultValues)
            Assert.Equal("StationList", .ValidDatasets.Single().datasetName)
            Assert.Equal("Station_ID", .ValidDatasets.Single().fields.Single().Key)
        End With
        Assert.Equal("DateTime", info.ReportParameters(1).DataType)
        Assert.Equal("Temperature", info.ReportParameters(2).Parameters("TEMP"))

        ' The keys come back in the order the data sets appear in the report.
        Assert.Equal({"StationList", "Results"}, info.DataSets.Keys)
        With info.DataSets("Results")
            Assert.Equal("WRDBProject", .dataSourceName)
            Assert.Equal("Station_ID", .fields("Station"))
            ' The query parameter holds a report expression, which is resolved from the StartDate
            ' parameter when data is fetched.
            Assert.Equal("=Parameters!StartDate.Value", .queryParameters("@StartDate"))
            Assert.StartsWith("SELECT Station_ID, PCode, Result FROM Data1 WHERE Station_ID IN (@Station)", .commandText)
        End With
    End Sub

    <Fact>
    Public Sub GetData_RunsTheDataSetQueryWithTheParametersOnTheProject()
        Dim fn = Path.Combine(Path.GetTempPath, $"wrdbtest_{Guid.NewGuid:N}.sdb")
        Try
            Using Project = NewProject(fn)
                Dim info As New RdlViewer.clsReportInfo(RdlFile)
                info.Initialize()
                ' StationList needs no parameter values, so Nothing is passed, and it returns the
                ' three distinct stations.
                Assert.Equal({"ST1", "ST2", "ST3"}, info.GetData("StationList", Nothing, Project).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))

                ' Values as the parameters dialog leaves them: a multi-valued one holds a line per value.
                info.ReportParameters(0).Value = "ST1" & vbCrLf & "ST2"
                info.ReportParameters(1).Value = "2020-01-01"
                info.ReportParameters(2).Value = "DO"
                ' Trace: ST1 2019-12-31 is too early, ST1 TEMP has the wrong code and ST3 is not
                ' listed, which leaves ST1 2 and ST2 3.
                Assert.Equal({"ST1 2", "ST2 3"}, Rows(info.GetData("Results", Nothing, Project)))

                ' Values as the report holds them, when the viewer's parameters are handed in.
                Dim report As New LocalReport With {.ReportPath = RdlFile}
                ' Only Station is set, so StartDate and PCode keep the report defaults (2020, DO),
                ' and the single matching row is ST3 4.
                report.SetParameters(New ReportParameter("Station", "ST3"))
                Assert.Equal({"ST3 4"}, Rows(info.GetData("Results", report.GetParameters(), Project)))
            End Using
        Finally
            GraphJobTests.DeleteProject(fn)
        End Try
    End Sub

    <Fact>
    Public Sub frmParameters_OffersTheValidValuesAndKeepsTheChosenKeys()
        Dim fn = Path.Combine(Path.GetTempPath, $"wrdbtest_{Guid.NewGuid:N}.sdb")
        Try
            Using Project = NewProject(fn)
                Dim info As New RdlViewer.clsReportInfo(RdlFile)
                info.Initialize()
                ' Heading gets a value so the text in its text box can be checked below.
                info.ReportParameters(3).Value = "Station results"
                ' A Float parameter gets a text box like a String one.
                info.ReportParameters.Add(New RdlViewer.ReportParmInfo With {.Name = "MinResult", .Prompt = "Minimum result", .DataType = "Float", .Value = "2.5"})
                Using frm As New frmParameters(Project, info)
                    frm.Show()
                    ' GetControlFromPosition takes column then row; column 1 of each row holds the
                    ' input for the parameter in that row.
                    Dim station = CType(frm.tblParms.GetControlFromPosition(1, 0), ComboBox)
                    Dim pcode = CType(frm.tblParms.GetControlFromPosition(1, 2), ComboBox)
                    ' Station values come from the StationList data set; the fixed list shows labels.
                    Assert.Equal({"ST1", "ST2", "ST3"}, station.Items.Cast(Of Object).Select(Function(x) CStr(x)))
                    ' The PCode list shows the labels, while the value written back on OK is the
                    ' key (TEMP).
                    Assert.Equal({"Dissolved oxygen", "Temperature"}, pcode.Items.Cast(Of Object).Select(Function(x) CStr(x)))
                    Assert.IsType(Of DateTimePicker)(frm.tblParms.GetControlFromPosition(1, 1))
                    Assert.Equal("Station results", frm.tblParms.GetControlFromPosition(1, 3).Text)
                    Assert.Equal("2.5", frm.tblParms.GetControlFromPosition(1, 4).Text)
                    ' Index 1 picks ST2 and Temperature, and OK then stores their keys in the
                    ' parameters.
                    station.SelectedIndex = 1
                    pcode.SelectedIndex = 1
                    frm.btnOK.PerformClick()
                End Using
                Assert.Equal("ST2", info.ReportParameters(0).Value)
                Assert.Equal("TEMP", info.ReportParameters(2).Value)
                Assert.Equal("Station results", info.ReportParameters(3).Value)
                ' Parameters left alone keep their values, including the Float one added by the
                ' test.
                Assert.Equal("2.5", info.ReportParameters(4).Value)
            End Using
        Finally
            GraphJobTests.DeleteProject(fn)
        End Try
    End Sub

    <Fact>
    Public Sub frmReporting_RunsTheReportAndShowsItsDataSources()
        Dim fn = Path.Combine(Path.GetTempPath, $"wrdbtest_{Guid.NewGuid:N}.sdb")
        Dim dir = Path.Combine(Path.GetTempPath, $"wrdbtest_{Guid.NewGuid:N}")
        Directory.CreateDirectory(dir)
        File.Copy(RdlFile, Path.Combine(dir, "Results.rdl"))
        Try
            Using Project = NewProject(fn), frm As New frmReporting(dir, 30, "Results.rdl", Project, False)
                frm.Show()
                Dim grids As DataGridView() = {}
                Dim sw = Stopwatch.StartNew()
                ' The grids appear only while the form processes its messages, so the loop pumps
                ' them and gives up after 20 seconds.
                Do While grids.Length < 2 AndAlso sw.Elapsed.TotalSeconds < 20
                    Application.DoEvents()
                    Threading.Thread.Sleep(10)
                    grids = frm.Controls.Find("ReportViewer", False)(0).Controls.Find("Tabs", False)(0).Controls.Cast(Of Control).SelectMany(Function(p) p.Controls.OfType(Of DataGridView)).ToArray()
                Loop
                ' The hidden parameters take the report's defaults: station ST1, DO since 2020.
                Assert.Equal({"StationList", "Results"}, grids.Select(Function(g) g.Name))
                ' StationList holds the three stations, one grid row each.
                Assert.Equal(3, grids(0).RowCount)
                Assert.Equal({"ST1 2"}, Rows(CType(grids(1).DataSource, DataTable)))
                frm.Close()
            End Using
        Finally
            GraphJobTests.DeleteProject(fn)
            ' The recursive delete also removes the copied report file.
            Directory.Delete(dir, True)
        End Try
    End Sub

End Class
