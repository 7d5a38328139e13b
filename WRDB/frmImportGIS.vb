' Lets the user choose which downloaded BASINS data sets to bring into the active WRDB table, then
' runs each checked import in a fixed order. Each importer finds its source under the GIS project
' folder and writes station rows to a tab-delimited temp file that is imported into Stations. It
' then hands the observation data to the shared clsWRDBImport object. The preview result goes into
' the active table, followed by the support-table text files the importer leaves in its temp
' folder. Importers return True to let the chain continue and False to stop it, and GetFile's ""
' versus Nothing result decides which.
Imports System.Data.Common
Imports Microsoft.VisualBasic.FileIO
Imports WRDB.Controls
Imports WRDB.Controls.frmError
Imports WRDB.Data
Imports System.IO
Imports System.ComponentModel

Public Class frmImportGIS

	''' <summary>
	''' Root folder of the BASINS project. Each importer appends its own subfolder (met, nwis,
	''' STORET, STORET-Legacy, pcs) or reads the root directly.
	''' </summary>
	Private _GISProjectPath As String
	''' <summary>
	''' Importer supplied by the caller and shared by all imports. Each importer sets the properties
	''' it needs before ShowPreview, and properties it does not set are not reset here.
	''' </summary>
	Private _WRDBImport As clsWRDBImport

	''' <summary>Progress of the imports shows in the main window's status bar.</summary>
	Private ReadOnly Property prog As IProgress(Of clsProgress)
		Get
			' The null-conditional gives Nothing when MainForm is Nothing, and that Nothing is
			' what gets passed to every ImportTableAsync and ShowPreview call.
			Return MainForm?.prog
		End Get
	End Property

	''' <summary>
	''' Value order matters because ImportMet indexes {"Observed", "Computed"} by it, so Observed
	''' (0) selects "Observed".
	''' </summary>
	Private Enum enumMet
		Observed
		Computed
	End Enum

	''' <summary>
	''' Value order matters because ImportUsgs uses it with the 1-based Choose (hence +1) and as a
	''' 0-based array index. Measure maps to "measurements", Daily to "discharge" and WQ to "qw" or
	''' "wq".
	''' </summary>
	Private Enum enumUsgs
		Measure
		Daily
		WQ
	End Enum

	Private Enum enumStoret
		Legacy
		Modern
	End Enum

	''' <summary>
	''' Exit Sub on a False result still passes through Finally, so the form closes, but no journal
	''' entry is written for that run.
	''' </summary>
	Private Async Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
		Try
			Visible = False ' Hide the form to prevent the user from using it while it's working

			' Count taken before any import so the journal can record the net change. For example,
			' 1000 records before and 1250 after logs 250 imported.
			Dim recCount As Integer = ActiveBrowser.GetRecordCount

			' Fixed order: met observed, met computed, USGS daily, flow measurements, water
			' quality, legacy STORET, modern STORET.
			If chkMetObs.Checked AndAlso Not Await ImportMet(enumMet.Observed) Then Exit Sub
			If chkMetComp.Checked AndAlso Not Await ImportMet(enumMet.Computed) Then Exit Sub
			If chkUSGSDaily.Checked AndAlso Not Await ImportUsgs(enumUsgs.Daily) Then Exit Sub
			If chkUSGSFlow.Checked AndAlso Not Await ImportUsgs(enumUsgs.Measure) Then Exit Sub
			If chkUSGSWQ.Checked AndAlso Not Await ImportUsgs(enumUsgs.WQ) Then Exit Sub
			If chkSTORETLegacy.Checked AndAlso Not Await ImportStoret() Then Exit Sub
			If chkSTORETModern.Checked AndAlso Not Await ImportStoretModern() Then Exit Sub

			' The description prompt appears only when the journal prompt setting is at or above
			' the Import level.
			If ApplicationSettings.PromptJournal >= clsApplicationSettings.enumJournalPrompt.Import Then frmJournal.GetJournalDescription()
			frmJournal.AddJournalEntry(Project, ActiveTableName, frmJournal.enumJournalEntry.Import, ActiveBrowser.GetRecordCount - recCount, "", "BASINS", "", Date.MinValue, False)
			ApplicationSettings.ResetEditTime()
			DialogResult = System.Windows.Forms.DialogResult.OK

		Catch ex As Exception
			ErrorMsg("", ex)
		Finally
			' Finally runs on success, error and early exit alike, so the dialog always ends with
			' OK and closes.
			DialogResult = System.Windows.Forms.DialogResult.OK
			Me.Close()
		End Try

	End Sub

	Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
		DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	''' <summary>
	''' Returns a layer name, meaning a file name without its extension, from the top level of path.
	''' "" means the folder or files are missing, a warning has been shown and the caller should
	''' skip but continue. Nothing means the picker was cancelled or an error occurred, and the
	''' caller should stop. A single match is returned without asking.
	''' </summary>
	Private Function GetFile(path As String, wildcard As String) As String
		Try
			If Not My.Computer.FileSystem.DirectoryExists(path) Then
				WarningMsgFmt("The BASINS download directory ({0}) was not found; you must first download data using BASINS, then you can import them to WRDB.", path.Replace("\", "\\"))
				Return ""
			End If
			Dim files = My.Computer.FileSystem.GetFiles(path, FileIO.SearchOption.SearchTopLevelOnly, wildcard)

			If files.Count = 0 Then
				WarningMsgFmt("The no files were found in the BASINS download directory ({0}); you must first download data using BASINS, then you can import them to WRDB.", path.Replace("\", "\\"))
				Return ""

			ElseIf files.Count = 1 Then
				Return IO.Path.GetFileNameWithoutExtension(files.Item(0))

			Else
				With New frmSelect(False)
					For Each File As String In files
						.lstItems.Items.Add(IO.Path.GetFileNameWithoutExtension(File))
					Next
					.Text = "Select the desired layer to import"
					' Cancel gives Nothing, which makes the calling importer return False and ends
					' the remaining imports.
					If .ShowDialog(Me) = DialogResult.Cancel Then Return Nothing
					' The list's Text is the selected item, which is the chosen layer name.
					Return .lstItems.Text
				End With
			End If

		Catch ex As Exception
			ErrorMsg("", ex)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Reads station metadata from the .dbf that shares the chosen WDM file's base name and adds
	''' only stations not already in the project. It then imports the WDM series for the requested
	''' scenario through _WRDBImport with station and PCode validation.
	''' </summary>
	Private Async Function ImportMet(Scenario As enumMet) As Task(Of Boolean)

		Try
			Dim File As String = GetFile(_GISProjectPath & "\met", "met*.wdm")

			If File Is Nothing Then Return False
			' "" means no met folder or files, and the warning is already shown, so True lets the
			' next checked import run.
			If File = "" Then Return True

			Dim Filename As String = _GISProjectPath & "\met\" & File & ".dbf"
			If Not My.Computer.FileSystem.FileExists(Filename) Then
				WarningMsg("Unable to find " & Filename, "", Nothing, False, "WRDB Warning")
				Return False
			End If

			Dim dt As DataTable = Nothing

			Dim StationIDs As New List(Of String)
			' Seeded with the existing station IDs so only new stations are written. The same list
			' later becomes the valid-station list for validating the data.
			StationIDs.AddRange(Project.DB.GetRecordList("Stations", "Station_ID"))

			Dim DB As New clsDBDBase
			With DB
				.DatabaseType = clsDB.enumDBType.DBase
				.DataSource = _GISProjectPath & "\met"
				.CreateConnection()
				' The layer name doubles as the dBase table name, since the data source is the
				' folder.
				If Not .CreateDataTable(dt, "SELECT * FROM " & File) Then Return False

				Dim sw As New StreamWriter(clsProject.TempPath & "\Stations.txt", False)
				sw.WriteLine(StringFormat("Station_ID\tStation_Name\tStation_Type\tLatitude\tLongitude"))
				For Each dr As DataRow In dt.Rows
					' IDs are cut to 25 characters and uppercased before the duplicate check, so
					' LOCATION values differing only in case, or only after 25 characters, become
					' one station.
					Dim StationID As String = Microsoft.VisualBasic.Left(dr("LOCATION"), 25).ToUpper
					If Not StationIDs.Contains(StationID) Then
						StationIDs.Add(StationID)
						' Station_Type is fixed as MET, and names are proper-cased and cut to 60
						' characters.
						sw.WriteLine(StringFormat("{0}\t{1}\tMET\t{2}\t{3}", StationID, Microsoft.VisualBasic.Left(Proper(dr("STANAM")), 60), dr("LATITUDE"), dr("LONGITUDE")))
					End If
					dr = Nothing
				Next
				sw.Close()
				sw.Dispose()

				dt.Dispose()
				.Dispose()
				DB = Nothing
			End With

			' The Boolean result is not tested, so the data import below proceeds either way.
			Await Project.ImportTableAsync("Stations", clsProject.TempPath & "\Stations.txt", True, False, prog, Threading.CancellationToken.None)

			Dim PCodes As New List(Of String)
			' Existing PCodes become the valid parameter list used when validating the WDM data.
			PCodes.AddRange(Project.DB.GetRecordList("PCodes", "PCode"))


			With _WRDBImport
				.PCodeConvGroup = cboConvGroup.Text
				.ImportFilename = _GISProjectPath & "\met\" & File & ".wdm"
				.SkipPreview = True
				.SetValidList(clsWRDBImport.enumTables.tStationTable, StationIDs)
				.SetValidList(clsWRDBImport.enumTables.tPCodeTable, PCodes)
				.ValidateSupport = True
				' The enum value indexes the array: Computed (1) yields "Computed" as the WDM
				' scenario to read.
				.WDMScenario = New String() {"Observed", "Computed"}(Scenario)

				' With SkipPreview set, the loaded data ends up in .DataTable. A False result
				' returns False and stops the remaining imports.
				If Await .ShowPreview(Me, prog) Then
					' Edit time is reset only when the data actually imports.
					If Await Project.ImportTableAsync(ActiveBrowser.TableName, .DataTable, True, False, prog, Threading.CancellationToken.None) Then ApplicationSettings.ResetEditTime()
					If .ValidateSupport Then
						' Reads one text file per support table from TempPath, from Stations
						' through Agencies in enum order. The loop stops at the first table
						' that fails to import.
						For tt As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Agencies
							If Not Await Project.ImportTableAsync(Project.TableName(tt), Path.Combine(.TempPath.Path, tt.ToString & ".txt"), True, False, prog, Threading.CancellationToken.None) Then Exit For
						Next
					End If
				Else
					Return False
				End If

			End With

			Return True

		Catch ex As DbSqlException
			WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
			Return False
		Catch ex As Exception
			ErrorMsg("", ex)
			Return False
		End Try
	End Function

	''' <summary>
	''' Writes every row of the NWIS station .dbf for the chosen kind without checking existing
	''' stations. It then combines all matching .rdb files into one import, validating against the
	''' station IDs just written.
	''' </summary>
	Private Async Function ImportUsgs(UsgsType As enumUsgs) As Task(Of Boolean)
		Try
			Dim File As String

			' Choose is 1-based, so Daily (1) becomes 2 and selects "discharge", giving the
			' pattern NWIS_Stations_discharge*.dbf.
			File = GetFile(_GISProjectPath & "\nwis", $"NWIS_Stations_{Choose(UsgsType + 1, "measurements", "discharge", "qw")}*.dbf")

			If File Is Nothing Then Return False
			If File = "" Then Return True

			Dim Filename As String = _GISProjectPath & "\nwis\" & File & ".dbf"
				If Not My.Computer.FileSystem.FileExists(Filename) Then
					WarningMsg("Unable to find " & Filename, "", Nothing, False, "WRDB Warning")
					Return False
				End If

				Dim dt As DataTable = Nothing

				Dim StationIDs As New List(Of String)
				Dim DB As New clsDBDBase
				With DB
					.DatabaseType = clsDB.enumDBType.DBase
					.DataSource = _GISProjectPath & "\nwis"
					.CreateConnection()
					If Not .CreateDataTable(dt, "SELECT * FROM " & File) Then Return False
				End With

				Dim sw As New StreamWriter(clsProject.TempPath & "\Stations.txt", False)
				' The header uses literal \t markers that are turned into real tab characters.
				sw.WriteLine("Station_ID\tStation_Name\tStation_Type\tAgency\tLatitude\tLongitude\tHUC\tDr_Area\tElevation".Replace("\t", vbTab))
				For Each dr As DataRow In dt.Rows
					sw.Write(Microsoft.VisualBasic.Left(dr("SITE_NO"), 25) & vbTab)
					sw.Write(Microsoft.VisualBasic.Left(Proper(dr("STATION_NM")), 60) & vbTab)
					' The station type records which NWIS kind the station came from, for example
					' "NWIS Discharge" for Daily.
					sw.Write("NWIS " & Choose(UsgsType + 1, "Measurements", "Discharge", "WQ") & vbTab)
					sw.Write(Microsoft.VisualBasic.Left(dr("AGENCY_CD"), 10) & vbTab)
					' Val turns the coordinate into a number, and text that is not numeric becomes
					' 0.
					sw.Write(Val(dr("DEC_LAT_VA")) & vbTab)
					sw.Write(Val(dr("DEC_LONG_V")) & vbTab)
					sw.Write(Microsoft.VisualBasic.Left(TestNull(dr("HUC_CD"), ""), 14) & vbTab)
					sw.Write(dr("DRAIN_AREA") & vbTab)
					sw.Write(dr("ALT_VA") & vbCrLf)
					' The same 25-character ID written to the file, so the valid list matches the
					' imported stations. It is not uppercased, unlike the met path.
					StationIDs.Add(Microsoft.VisualBasic.Left(dr("SITE_NO"), 25))
					dr = Nothing
				Next
				sw.Close()
				sw.Dispose()

				dt.Dispose()
				DB.Dispose()
				DB = Nothing

				Await Project.ImportTableAsync("Stations", clsProject.TempPath & "\Stations.txt", True, False, prog, Threading.CancellationToken.None)
				' The temp station file is deleted once imported.
				My.Computer.FileSystem.DeleteFile(clsProject.TempPath & "\Stations.txt")

				With _WRDBImport
					' Windows paths ignore case, so "NWIS" reaches the same folder as "nwis"
					' above.
					Dim dir As String = _GISProjectPath & "\NWIS"
					If Not My.Computer.FileSystem.DirectoryExists(dir) Then
						' A missing folder or no .rdb files still counts as success: the stations
						' are already imported and the chain continues.
						Return True
					End If

					' Here the enum indexes a 0-based array, so WQ (2) gives "wq". The station
					' file pattern above uses "qw" for the same kind.
					Dim files = My.Computer.FileSystem.GetFiles(dir, FileIO.SearchOption.SearchTopLevelOnly, $"NWIS_{New String() {"measurements", "discharge", "wq"}(UsgsType)}*.rdb")
					If files.Count = 0 Then
						Return True
					End If


					' Joins full paths with semicolons. For example, files a.rdb and b.rdb give
					' "a.rdb;b.rdb", which is passed as a single ImportFilename.
					Dim RDBFiles As String = ""
					For i As Integer = 0 To files.Count - 1
						RDBFiles &= IIf(RDBFiles = "", "", ";") & files(i)
					Next
					.ImportFilename = RDBFiles
					.SkipPreview = True
					.SetValidList(clsWRDBImport.enumTables.tStationTable, StationIDs)
					.ValidateSupport = True

					If Await .ShowPreview(Me, prog) Then
						If Await Project.ImportTableAsync(ActiveBrowser.TableName, .DataTable, True, False, prog, Threading.CancellationToken.None) Then ApplicationSettings.ResetEditTime()
						If .ValidateSupport Then
							For tt As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Agencies
								If Not Await Project.ImportTableAsync(Project.TableName(tt), Path.Combine(.TempPath.Path, tt.ToString & ".txt"), True, False, prog, Threading.CancellationToken.None) Then Exit For
							Next
						End If
					Else
						Return False
					End If


			End With

			Return True
		Catch ex As Exception
			ErrorMsg("", ex)
			Return False
		End Try

  End Function

	''' <summary>
	''' Converts legacy STORET tab-delimited exports in STORET-Legacy: every .sta file into one
	''' station file, then every .res file into one data file in WRDB column order. The data file is
	''' imported through _WRDBImport with station and PCode validation.
	''' </summary>
	Private Async Function ImportStoret() As Task(Of Boolean)
		Try
			Dim StationIDs As New List(Of String)
			StationIDs.AddRange(Project.DB.GetRecordList("Stations", "Station_ID"))

			Dim sw As New StreamWriter(clsProject.TempPath & "\Stations.txt", False)
			sw.WriteLine("Station_ID\tStation_Name\tAgency\tLatitude\tLongitude\tHUC\tRiver_Mile\tReach_ID\tOther\tStation_Type\tRemarks".Replace("\t", vbTab))

			' GetFiles throws if the folder is missing, and the outer Catch reports the error and
			' returns False.
			For Each File As String In My.Computer.FileSystem.GetFiles(_GISProjectPath & "\STORET-Legacy", FileIO.SearchOption.SearchTopLevelOnly, "*.sta")
				With New StreamReader(File)
					.ReadLine() 'skip header
					Dim Length As Long = .BaseStream.Length
					' Peek returns -1 at end of stream, which ends the loop.
					Do While .Peek > 0
						Dim rec As String() = .ReadLine.Split({vbTab}, StringSplitOptions.None)
						' Only rows with exactly 17 fields are used. Other rows are skipped, but
						' progress is still reported for them.
						If rec.Length = 17 Then
							Dim OrgID As String = Microsoft.VisualBasic.Left(rec(0), 10)
							Dim StationID As String = Microsoft.VisualBasic.Left(rec(1), 25)
							Dim Description As String = Microsoft.VisualBasic.Left(Proper(rec(2)), 60)
							' Coordinates and river mile are parsed with Val into Single, and text
							' that is not numeric becomes 0.
							Dim Lat As Single = Val(rec(4))
							Dim Lon As Single = Val(rec(5))
							Dim HUC As String = rec(6)
							Dim RiverMile As Single = Val(rec(8))
							Dim ReachID As String = Microsoft.VisualBasic.Left(rec(10), 25)
							Dim Other As String = Microsoft.VisualBasic.Left(rec(11), 60)
							Dim StationType As String = Microsoft.VisualBasic.Left(Proper(rec(12)), 60)
							Dim Remarks As String = Microsoft.VisualBasic.Left(Proper(rec(16)), 50)

							' Duplicates are checked against both existing stations and IDs from
							' earlier .sta files, so the first occurrence wins.
							If Not StationIDs.Contains(StationID) Then
								StationIDs.Add(StationID)
								sw.WriteLine(StringFormat("{0}\t{1}\t{2}\t{3}\t{4}\t{5}\t{6}\t{7}\t{8}\t{9}\t{10}", StationID, Description, OrgID, Lat, Lon, HUC, RiverMile, ReachID, Other, StationType, Remarks))
							End If
						End If
						' Progress is the stream byte position against file length. A False return
						' from WriteProgress ends this import with False.
						If Not MainForm.WriteProgress(.BaseStream.Position, Length, "Converting " & File, ProgressBarStyle.Blocks, True) Then Return False
					Loop
					.Close()
					.Dispose()
				End With
			Next

			sw.Close()
			sw.Dispose()

			Await Project.ImportTableAsync("Stations", clsProject.TempPath & "\Stations.txt", True, False, prog, Threading.CancellationToken.None)

			Dim PCodes As New List(Of String)
			PCodes.AddRange(Project.DB.GetRecordList("PCodes", "PCode"))

			sw = New StreamWriter(clsProject.TempPath & "\StoretData.txt", False)
			sw.WriteLine("Station_ID\tPCode\tDate_Time\tRCode\tResult".Replace("\t", vbTab))

			For Each File As String In My.Computer.FileSystem.GetFiles(_GISProjectPath & "\STORET-Legacy", FileIO.SearchOption.SearchTopLevelOnly, "*.res")
				With New StreamReader(File)
					.ReadLine() 'skip header
					Dim Length As Long = .BaseStream.Length
					Do While .Peek > 0
						Dim rec As String() = .ReadLine.Split({vbTab}, StringSplitOptions.None)
						' Result rows need exactly 18 fields. By position: 1 is the station, 2 the
						' value, 3 the remark, 5 the PCode, 6 the date and 7 the time as HHMM.
						If rec.Length = 18 Then
							' "2500" and any time not exactly 4 characters become midnight. "1430"
							' becomes "14:30".
							If rec(7) = "2500" Then
								rec(7) = "00:00"
							ElseIf rec(7).Length = 4 Then
								rec(7) = rec(7).Insert(2, ":")
							Else
								rec(7) = "00:00"
							End If

							' A 4-character value that is not a valid time, such as "9999" turned
							' into "99:99", also falls back to midnight.
							If Not IsDate(rec(7)) Then rec(7) = "00:00"

							' Date and time are joined, parsed with MyCDate and written back in
							' MyDateTimeFormat.
							Dim dte As Date = MyCDate(rec(6) & " " & rec(7))
							Dim RCode As String = rec(3)
							' Maps remark codes to WRDB RCodes: K and M become "<", L becomes ">",
							' P becomes "T", T becomes "N", "<" and ">" are kept, and @ and
							' anything else are cleared. Input "T" therefore becomes "N", not "T".
							Select Case RCode
								Case "K"
									RCode = "<"
								Case "@"
									RCode = ""
								Case "L"
									RCode = ">"
								Case "P"
									RCode = "T"
								Case "T"
									RCode = "N"
								Case "M"
									RCode = "<"
								Case "<"
									RCode = "<"
								Case ">"
									RCode = ">"
								Case Else
									RCode = ""
							End Select
							sw.WriteLine(String.Format("{0}\t{1}\t{2}\t{3}\t{4}", rec(1), rec(5), dte.ToString(MyDateTimeFormat), RCode, rec(2)).Replace("\t", vbTab))
						End If
						If Not MainForm.WriteProgress(.BaseStream.Position, Length, "Converting " & File, ProgressBarStyle.Blocks, True) Then Return False
					Loop
					.Close()
					.Dispose()
				End With
			Next

			sw.Close()
			sw.Dispose()

			With _WRDBImport
				' This source is delimited text, so headings and the tab delimiter are set
				' explicitly.
				.UseHeadings = True
				.Delimiters = vbTab
				.ImportFilename = clsProject.TempPath & "\StoretData.txt"
				.SkipPreview = True
				.SetValidList(clsWRDBImport.enumTables.tStationTable, StationIDs)
				.SetValidList(clsWRDBImport.enumTables.tPCodeTable, PCodes)
				.ValidateSupport = True

				If Await .ShowPreview(Me, prog) Then
					If Await Project.ImportTableAsync(ActiveBrowser.TableName, .DataTable, True, False, prog, Threading.CancellationToken.None) Then ApplicationSettings.ResetEditTime()
					If .ValidateSupport Then
						For tt As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Agencies
							If Not Await Project.ImportTableAsync(Project.TableName(tt), Path.Combine(.TempPath.Path, tt.ToString & ".txt"), True, False, prog, Threading.CancellationToken.None) Then Exit For
						Next
					End If
				Else
					Return False
				End If

			End With


			Return True

		Catch ex As Exception
			ErrorMsg("", ex)
			Return False
		End Try
	End Function

	''' <summary>
	''' Builds stations from STORET\storet.dbf, then imports each *.STORETresults file on its own
	''' through _WRDBImport. Each file gets its own preview and support-table import.
	''' </summary>
	Private Async Function ImportStoretModern() As Task(Of Boolean)
		Try
			Dim File As String

			File = GetFile(_GISProjectPath & "\STORET", "storet.dbf")
			' The fixed path is checked before GetFile's result, so a missing storet.dbf returns
			' False and stops the chain rather than taking the "" continue path.
			Dim Filename As String = _GISProjectPath & "\STORET\storet.dbf"

			If Not My.Computer.FileSystem.FileExists(Filename) Then
				WarningMsg("Unable to find " & Filename, "", Nothing, False, "WRDB Warning")
				Return False
			End If

			If File Is Nothing Then Return False
			If File = "" Then Return True

			Dim StationIDs As New List(Of String)
			Dim dt As DataTable = Nothing

			Dim DB As New clsDBDBase
			With DB
				.DatabaseType = clsDB.enumDBType.DBase
				.DataSource = _GISProjectPath & "\storet"
				.CreateConnection()
				If Not .CreateDataTable(dt, "SELECT * FROM " & File) Then Return False

				Dim sw As New StreamWriter(clsProject.TempPath & "\StoretStations.txt", False)
				sw.WriteLine("Station_ID\tStation_Name\tStation_Type\tLatitude\tLongitude\tAgency".Replace("\t", vbTab))
				For Each dr As DataRow In dt.Rows
					' Trim removes the space padding of fixed-width dBase fields from IDs and
					' names.
					sw.Write(Microsoft.VisualBasic.Left(dr("LOCID"), 25).Trim & vbTab)
					' Backticks are stripped from station names.
					sw.Write(Microsoft.VisualBasic.Left(Proper(dr("LOCNAME")), 60).Trim.Replace("`", "") & vbTab)
					sw.Write(Microsoft.VisualBasic.Left(Proper(dr("LOCTYPE")), 60).Trim & vbTab)
					' Coordinates are rounded to 4 decimals, so 33.123456 becomes 33.1235.
					sw.Write((Math.Round(Val(dr("LATITUDE")), 4)) & vbTab)
					sw.Write((Math.Round(Val(dr("LONGITUDE")), 4)) & vbTab)
					sw.Write(Microsoft.VisualBasic.Left(dr("ORGID"), 10).Trim & vbCrLf)
					' The same trimmed 25-character ID as written, so validation matches the
					' stations imported.
					StationIDs.Add(Microsoft.VisualBasic.Left(dr("LOCID"), 25).Trim)
					dr = Nothing
				Next
				sw.Close()
				sw.Dispose()

				dt.Dispose()
				.Dispose()
				DB = Nothing

				Await Project.ImportTableAsync("Stations", clsProject.TempPath & "\StoretStations.txt", True, False, prog, Threading.CancellationToken.None)

				' File is reused as the loop variable and holds each results file's full path.
				For Each File In My.Computer.FileSystem.GetFiles(_GISProjectPath & "\STORET", FileIO.SearchOption.SearchTopLevelOnly, "*.STORETresults")
					With _WRDBImport
						.PCodeConvGroup = cboConvGroup.Text
						.ImportFilename = File
						.SkipPreview = True
						.SetValidList(clsWRDBImport.enumTables.tStationTable, StationIDs)
						.ValidateSupport = True

						' A False preview for any file returns False. Files imported before it
						' stay in the table.
						If Await .ShowPreview(Me, prog) Then
							If Await Project.ImportTableAsync(ActiveBrowser.TableName, .DataTable, True, False, prog, Threading.CancellationToken.None) Then ApplicationSettings.ResetEditTime()
							If .ValidateSupport Then
								For tt As clsProject.enumTableTypes = clsProject.enumTableTypes.Stations To clsProject.enumTableTypes.Agencies
									If Not Await Project.ImportTableAsync(Project.TableName(tt), Path.Combine(.TempPath.Path, tt.ToString & ".txt"), True, False, prog, Threading.CancellationToken.None) Then Exit For
								Next
							End If
						Else
							Return False
						End If

					End With
				Next

			End With

			Return True

		Catch ex As DbSqlException
			WarningMsg(ex.Message, "", Nothing, False, "WRDB Warning")
			Return False
		Catch ex As Exception
			ErrorMsg("", ex)
			Return False
		End Try
	End Function

	''' <summary>
	''' Reads stations from wqobs*.dbf in the project root, then reads every table in the wqobs
	''' subfolder into Data.txt and imports it into the active table, one table at a time. Each
	''' PCode seen, after conversion, is finally added to PCodes with the analysis name "Unknown".
	''' </summary>
	Private Async Function ImportWQObs() As Task(Of Boolean)
		Try
			Dim File As String = GetFile(_GISProjectPath, "wqobs*.dbf")

			If File Is Nothing Then Return False
			If File = "" Then Return True

			Dim dt As DataTable = Nothing

			Dim DB As New clsDBDBase
			With DB
				.DatabaseType = clsDB.enumDBType.DBase
				.DataSource = _GISProjectPath
				.CreateConnection()
				If Not .CreateDataTable(dt, "SELECT * FROM " & File) Then Return False

			Dim sw As New IO.StreamWriter(clsProject.TempPath & "\Stations.txt", False)
			sw.WriteLine("Station_ID\tStation_Name\tStation_Type\tAgency\tLatitude\tLongitude\tRiver_Mile\tHUC".Replace("\t", vbTab))
			For Each dr As DataRow In dt.Rows
				sw.Write(dr("BSTAT_ID") & vbTab)
				sw.Write(Proper(dr("LOCATION")) & vbTab)
				sw.Write(dr("TYPE") & vbTab)
				sw.Write(dr("AGENCY") & vbTab)
				sw.Write(dr("LAT") & vbTab)
				sw.Write(dr("LONG") & vbTab)
				sw.Write(dr("MILE") & vbTab)
				sw.Write(dr("BCU") & vbCrLf)

				dr = Nothing
			Next
			sw.Close()
			sw.Dispose()

			dt.Dispose()

			Await Project.ImportTableAsync("Stations", clsProject.TempPath & "\Stations.txt", True, False, prog, Threading.CancellationToken.None)

			Dim PCodes As New List(Of String)
			' The data tables are in the wqobs subfolder, so the same connection object is pointed
			' there and reopened.
			DB.DataSource = DB.DataSource & "\wqobs"
			DB.CreateConnection()
			' File now iterates over table names in the subfolder.
			For Each File In DB.GetTableList
				If Not DB.CreateDataTable(dt, "SELECT * FROM " & File) Then Return False

				sw = New System.IO.StreamWriter(clsProject.TempPath & "\Data.txt", False)
				sw.WriteLine("Station_ID\tPCode\tDate_Time\tRCode\tResult".Replace("\t", vbTab))
				For Each dr As DataRow In dt.Rows
					sw.Write(dr("BSTAT_ID") & vbTab)
					Dim PCode As String = TestNull(dr("PARM"), "")
					_WRDBImport.ConvertGroup.ConvertValue(cboConvGroup.Text, PCode)
					If Not PCodes.Contains(PCode) Then PCodes.Add(PCode)
					sw.Write(PCode & vbTab)

					If Not PCodes.Contains(PCode) Then PCodes.Add(PCode)
					' DATE is read as yyyyMMdd and TIME as HHmm. DATE "20050317" with TIME "0930"
					' builds "03/17/2005 09:30". A null TIME means midnight, and shorter strings
					' throw in Substring and end the import through the Catch.
					Dim dte As String = dr("DATE")
					Dim tme As String = TestNull(dr("TIME"), "0000")
					sw.Write(MyCDate($"{dte.Substring(4, 2)}/{dte.Substring(6, 2)}/{dte.Substring(0, 4)} {tme.Substring(0, 2)}:{tme.Substring(2, 2)}").ToString(MyDateTimeFormat) & vbTab)

					' Uses the same remark-code mapping as the legacy STORET import.
					Dim RCode As String = TestNull(dr("REMARK"), "")
					Select Case RCode
						Case "K"
							RCode = "<"
						Case "@"
							RCode = ""
						Case "L"
							RCode = ">"
						Case "P"
							RCode = "T"
						Case "T"
							RCode = "N"
						Case "M"
							RCode = "<"
						Case "<"
							RCode = "<"
						Case ">"
							RCode = ">"
						Case Else
							RCode = ""
					End Select
					sw.Write(RCode & vbTab)
					sw.Write(dr("VALUE") & vbCrLf)
					dr = Nothing
				Next
				sw.Close()
				sw.Dispose()

				dt.Dispose()
				' Data.txt is rewritten for each table, so each table is imported before the next
				' overwrites it.
				Await Project.ImportTableAsync(ActiveBrowser.TableName, clsProject.TempPath & "\Data.txt", True, False, prog, Threading.CancellationToken.None)
			Next

			sw = New IO.StreamWriter(clsProject.TempPath & "\PCodes.txt", False)
			sw.WriteLine("PCode\tAnal_Name".Replace("\t", vbTab))
			For Each PCode In PCodes
				sw.WriteLine(PCode & vbTab & "Unknown")
			Next
			sw.Close()
			sw.Dispose()
			Await Project.ImportTableAsync("PCodes", clsProject.TempPath & "\PCodes.txt", True, False, prog, Threading.CancellationToken.None)

			End With

			Return True

		Catch ex As Exception
			ErrorMsg("", ex)
			Return False
		End Try
	End Function

	''' <summary>
	''' Reads PCS facilities from pcs*.dbf through the Jet OLE DB provider in dBase III mode as
	''' stations. Data comes from comma-separated files in the pcs subfolder, with the PCodes seen
	''' added to PCodes as "Unknown".
	''' </summary>
	Private Async Function ImportPCS() As Task(Of Boolean)
		Try
			Dim File As String = GetFile(_GISProjectPath, "pcs*.dbf")
			If File Is Nothing Then Return False
			If File = "" Then Return True

			Dim ConnectionStringBuilder As New System.Data.OleDb.OleDbConnectionStringBuilder
			Dim Connection As New System.Data.OleDb.OleDbConnection
			Dim dt As New DataTable
			Dim Adapter As System.Data.OleDb.OleDbDataAdapter

			With ConnectionStringBuilder
				.Provider = "Microsoft.Jet.OLEDB.4.0"
				' Jet's dBase driver treats the folder as the database and each .dbf as a table,
				' so DataSource is the folder and the SELECT names the layer.
				.Item("Extended Properties") = "DBASE III"
				.DataSource = _GISProjectPath
				Connection.ConnectionString = .ConnectionString
			End With
			Try
				Connection.Open()
			Catch ex As Exception
				ErrorMsg("Unable to open table " & File & " for processing; it may be corrupted.", ex)
				' An open failure is reported but returns True, so the remaining imports still
				' run.
				Return True
			End Try

			Adapter = New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM " & File, Connection)
			' The fill may run for up to 60 seconds before timing out.
			Adapter.SelectCommand.CommandTimeout = 60
			Adapter.Fill(dt)

			Dim sw As New IO.StreamWriter(clsProject.TempPath & "\Stations.txt", False)
			sw.WriteLine("Station_ID\tStation_Name\tStation_Type\tAgency\tLatitude\tLongitude\tRiver_Mile\tHUC\tReach_ID".Replace("\t", vbTab))
			For Each dr As DataRow In dt.Rows
				sw.Write(Microsoft.VisualBasic.Left(dr("NPDES"), 25) & vbTab)
				sw.Write(Microsoft.VisualBasic.Left(Proper(dr("FAC_NAME")), 60) & vbTab)
				sw.Write("PCS" & vbTab)
				sw.Write(Microsoft.VisualBasic.Left(dr("OWNERSHIP"), 10) & vbTab)
				sw.Write(Val(dr("BLAT")) & vbTab)
				sw.Write(Val(dr("BLONG")) & vbTab)
				sw.Write(dr("STREAM_MIL") & vbTab)
				sw.Write(Microsoft.VisualBasic.Left(dr("BCU"), 14) & vbTab)
				sw.Write(Microsoft.VisualBasic.Left(TestNull(dr("REC_WATER"), ""), 25) & vbCrLf)
				dr = Nothing
			Next
			sw.Close()
			sw.Dispose()
			Connection.Close()

			Await Project.ImportTableAsync("Stations", clsProject.TempPath & "\Stations.txt", True, False, prog, Threading.CancellationToken.None)

			Dim PCodes As New List(Of String)
			ConnectionStringBuilder.DataSource &= "\pcs"
			Connection.ConnectionString = ConnectionStringBuilder.ConnectionString
			Connection.Open()

			sw = New IO.StreamWriter(clsProject.TempPath & "\Data.txt", False)
			sw.WriteLine("Station_ID\tPCode\tDate_Time\tRCode\tResult".Replace("\t", vbTab))

			' Idiot Virginia didn't supply a DBF file for January 2010 data;
			' furthermore, they're storing the data in CSV in a MDB (look for "pcs2005" table in MDB files, yech!
			For Each pcs In My.Computer.FileSystem.GetFiles(_GISProjectPath & "\pcs", FileIO.SearchOption.SearchTopLevelOnly, "*.csv")
				With New IO.StreamReader(pcs)
					.ReadLine() 'skip header
					Do Until .EndOfStream
						' Fields are split on every comma. The positions used are 0 station, 2
						' value, 9 date and 11 PCode.
						Dim rec = .ReadLine.Split(",")
						' A row needs at least 12 fields, a valid date in field 9 and a numeric
						' value in field 2, which may follow a < or > qualifier.
						If rec.Length >= 12 AndAlso IsDate(rec(9)) AndAlso IsNumeric(rec(2).TrimStart("<"c, ">"c)) Then
							Dim RCode As String = ""
							' A leading qualifier becomes the RCode, so "<0.5" gives RCode "<" and
							' value 0.5.
							If rec(2).StartsWith("<") Or rec(2).StartsWith(">") Then
								RCode = rec(2).Substring(0, 1)
								rec(2) = rec(2).Substring(1)
							End If

							' The numeric PCode is padded to five digits, so "10" becomes "00010",
							' before group conversion.
							Dim PCode As String = String.Format("{0:00000}", Val(rec(11)))
							_WRDBImport.ConvertGroup.ConvertValue(cboConvGroup.Text, PCode)
							If Not PCodes.Contains(PCode) Then PCodes.Add(PCode)
							' Rows whose value evaluates to zero, such as "<0" or "0.0", are not
							' written.
							If Val(rec(2)) <> 0 Then sw.WriteLine(String.Format("{0}\t{1}\t{2}\t{3}\t{4}", rec(0), PCode, rec(9), RCode, Val(rec(2))).Replace("\t", vbTab))
						End If
					Loop
					.Close()
					.Dispose()
				End With
			Next

			sw.Close()
			sw.Dispose()
			Connection.Close()
			Await Project.ImportTableAsync(ActiveBrowser.TableName, clsProject.TempPath & "\Data.txt", True, False, prog, Threading.CancellationToken.None)

			sw = New IO.StreamWriter(clsProject.TempPath & "\PCodes.txt", False)
			sw.WriteLine("PCode\tAnal_Name".Replace("\t", vbTab))
			For Each PCode In PCodes
				sw.WriteLine(PCode & vbTab & "Unknown")
			Next
			sw.Close()
			sw.Dispose()
			Await Project.ImportTableAsync("PCodes", clsProject.TempPath & "\PCodes.txt", True, False, prog, Threading.CancellationToken.None)

			Connection.Close()
			Connection.Dispose()
			dt.Dispose()
			Adapter.Dispose()

			Return True
		Catch ex As Exception
			ErrorMsg("", ex)
			Return False
		End Try
	End Function

	''' <summary>
	''' Stores the project path and the shared importer, then restores the saved window position.
	''' </summary>
	<CLSCompliant(False)>
	Public Sub New(GISProjectPath As String, ByRef WRDBImport As clsWRDBImport)

		' This call is required by the designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		_GISProjectPath = GISProjectPath
		_WRDBImport = WRDBImport

		GetWindowPos("WRDB6", Me, ApplicationSettings.SingleScreen)
	End Sub

	Private Sub chkAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkAll.Click
		' Each control in Panel1 is cast to CheckBox, so any other control type there would throw
		' InvalidCastException.
		For Each chk As CheckBox In Me.Panel1.Controls
			chk.Checked = chkAll.Checked
		Next
	End Sub

	''' <summary>
	''' Recomputes chkAll as checked when every box is checked, unchecked when none is, and
	''' indeterminate otherwise. For example, 3 of 8 checked gives Indeterminate.
	''' </summary>
	Private Sub chkMet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkMetObs.Click, chkUSGSDaily.Click, chkUSGSWQ.Click, chkUSGSFlow.Click, chkSTORETModern.Click, chkSTORETLegacy.Click, chkSTORETMod.Click, chkMetComp.Click
		Dim CheckedAll As Boolean = True
		Dim UncheckedAll As Boolean = True
		For Each chk As CheckBox In Me.Panel1.Controls
			If chk.Checked Then
				UncheckedAll = False
			Else
				CheckedAll = False
			End If
		Next
		If CheckedAll Then
			chkAll.CheckState = CheckState.Checked
		ElseIf UncheckedAll Then
			chkAll.CheckState = CheckState.Unchecked
		Else
			chkAll.CheckState = CheckState.Indeterminate
		End If
	End Sub

	Private Sub frmImportGIS_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
		' The chosen conversion group is saved here and reloaded as the default in Load.
		SaveSetting("WRDB6", Me.Name, "cboConvGroup", cboConvGroup.Text)
		SaveWindowPos("WRDB6", Me)
	End Sub

	Private Async Sub frmImportGIS_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
		' Fills the conversion group list with "(None)" as an option and preselects the last saved
		' choice.
		Await Project.FillPickListAsync(cboConvGroup, "", "ConvGrp", "ConvGroup", "", "(None)", GetSetting("WRDB6", Me.Name, "cboConvGroup", "(None)"), "")
	End Sub

	Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
		ShowHelp(modHelp.enumHelpManuals.WebHelp, modHelp.enumHelpTopics.frmImportGIS)
	End Sub

End Class
