' Runs the application's lifetime. The constructor records where the libraries live and registers
' itself as the global main instance. ShowMainForm installs exception handlers and runs the main
' window's message loop, and CloseWRDB tidies per-user database views and temporary files.
' UpdatesInstalledAsync can store a command line that ShowMainForm starts only after the window
' closes. clsConvertGroup loads every conversion group from the project database once, then maps
' values case-insensitively within a named group.
Imports System.IO
Imports System.Data.Common
Imports System.Threading
Imports WRDB.Data
Imports WRDB.Data.modCommon
Imports WRDB.Data.modSettings

Public Class clsWRDB
	Friend SuspendMapUpdate As Boolean = False
	Friend WRDBGroupName As String = "Water Resources Database"
	Friend WRDBLayerName As String = "WRDB Stations"
	Friend WRDBShapeDirectory As String
	Public WRDBStationTypes As New List(Of String)
	Private ShutdownCommandline As String = ""
	Private ReadOnly _SkipTempDelete As Boolean = False

	Public Sub New()
		Controls.modControls.DLLPath = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
		' The settings key carries the major.minor version, so different installed versions each
		' keep their own path.
		SaveSetting("WRDB6", "Defaults", "DLL Path " & My.Application.Info.Version.ToString(2), Controls.modControls.DLLPath)

		modWRDB.MainWRDB = Me
	End Sub
	Public Function CloseWRDB() As Boolean
		If Project IsNot Nothing Then
			With Project
				Project.SaveUserInfo(Data.clsUserInfo.enumStatus.Closed)
				If .DB IsNot Nothing Then
					For Each ViewName As String In .DB.GetViewList()
						' Only this user's temporary views are dropped. The pattern and the name
						' are both uppercased so case does not matter, and a failed drop is
						' skipped so the rest still go.
						If ViewName.ToUpper Like String.Format("{0}{1}*_WRDBView", clsProject.TempPrefix, ApplicationSettings.UserName.ToUpper).ToUpper Then
							Try
								.DB.DropView(ViewName)
							Catch ex As Exception

							End Try
						End If
					Next
				End If
			End With
		End If
		ApplicationSettings.SaveSettings()
		If Process.GetProcessesByName(Process.GetCurrentProcess().ProcessName).Length = 1 And Not _SkipTempDelete Then
			Try
				' Removes the whole temporary root, which every running copy shares, so only the last
				' copy to close does it. Failures are ignored, so closing still returns True.
				DeleteDirectoryIfExists(Path.Combine({clsProject.TempPathRoot}))
			Catch ex As Exception
				'Ignore errors
			End Try
		End If
		Return True
	End Function

	Public Event Closed()
	Friend Sub RaiseFormClosed()
		RaiseEvent Closed()
	End Sub

	<CLSCompliant(False)>
	Public Function DataProviderAvailable(ByVal dbType As clsDB.enumDBType) As Boolean
		If clsDB.EnumDataProviders.Contains(dbType) Then
			Return True
		Else
			WarningMsg($"The selected data provider ({dbType.ToString()}) is supported by WRDB but the necessary libraries for that provider were not found; please reinstall WRDB.", , ,,"WRDB Warning")
			Return False
		End If
	End Function
	''' <summary>
	''' Looks up the stored provider type for the named project and applies the same check, warning
	''' if it is missing.
	''' </summary>
	Public Function DataProviderAvailable(ByVal ProjectName As String) As Boolean
		Dim dbt As clsDB.enumDBType = clsConnections.GetProviderType(ProjectName)
		Return DataProviderAvailable(dbt)
	End Function

	Public Sub DomainExceptionHandler(ByVal [sender] As Object, ByVal args As UnhandledExceptionEventArgs)
		Controls.frmError.ErrorMsg(, args.ExceptionObject)
	End Sub

	Public Sub ShowMainForm()
		AddHandler Application.ThreadException, AddressOf ThreadExceptionHandler
		' Sends UI-thread exceptions to ThreadException instead of ending the process. This must
		' be set before any window is created.
		Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
		AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionHandler

		MainForm = New frmMain

		With MainForm
			' Creating the form installs a Windows Forms synchronization context on this thread,
			' so Current is that context here.
			.SynchContext = CType(SynchronizationContext.Current, WindowsFormsSynchronizationContext)
			Updates = New Controls.clsUpdates("WRDB", "http://www.wrdb.example", .prog)

			Application.EnableVisualStyles()
			Control.CheckForIllegalCrossThreadCalls = True
			' Blocks until the main window closes. Everything below runs at shutdown. A message loop,
			' not ShowDialog: a modal main window would leave its modeless forms without input.
			Application.Run(MainForm)
			If .Logger IsNot Nothing Then .Logger.Write("ShowMainForm", "MainForm closed.")

			' Filled in by UpdatesInstalledAsync. Starting it only now lets it run after the main
			' window has gone.
			If ShutdownCommandline <> "" Then
				If .Logger IsNot Nothing Then .Logger.Write("ShowMainForm", $"Starting process: '{ShutdownCommandline}'")

				StartProcess(ShutdownCommandline)
			End If
		End With

		RemoveHandler AppDomain.CurrentDomain.UnhandledException, AddressOf UnhandledExceptionHandler
	End Sub

#Region "Updates"
	Friend Async Function UpdatesInstalledAsync(ByVal ShowIsUpdatedMsg As Boolean) As Task(Of Boolean)
		' Uses Updates, which ShowMainForm creates, so this must not run before it.
		Dim Info As (Success As Boolean, CommandLine As String) = Await Updates.UpdatesInstalledAsync(ApplicationSettings.GetRepositoryLocation, ShowIsUpdatedMsg)
		If Info.Success Then
			ShutdownCommandline = Info.CommandLine
		End If
		Return Info.Success
	End Function
#End Region
End Class
Public Class clsConvertGroup
	Private ReadOnly dctConversionGroup As New Dictionary(Of String, Dictionary(Of String, String))
	Friend Sub New()
		' Every group is read once at construction, so later changes to ConvGrp are not seen by
		' this instance.
		For Each ConvGroup As String In modWRDBImport.WRDBProject.DB.GetRecordList("ConvGrp", "ConvGroup")
			Dim ConversionGroup As Dictionary(Of String, String) = New Dictionary(Of String, String)
			Using cn As DbConnection = modWRDBImport.WRDBProject.DB.CreateConnection
				cn.Open()
				Using rdr As DbDataReader = modWRDBImport.WRDBProject.DB.ExecuteReader($"SELECT ConvFrom,ConvTo FROM ConvGrp WHERE ConvGroup='{ConvGroup.Replace("'", "''")}'", cn)
					While rdr?.Read()
						' Both sides are uppercased. Two rows in one group whose ConvFrom differs
						' only in case make Add throw.
						ConversionGroup.Add(rdr.GetString(0).ToUpper, rdr.GetString(1).ToUpper)
					End While
				End Using
			End Using
			dctConversionGroup.Add(ConvGroup.ToUpper, ConversionGroup)
		Next
	End Sub

	''' <summary>
	''' Returns True with Value unchanged when the group is (None) or unknown, and True with Value
	''' replaced when a mapping exists. Returns False with Value unchanged when the group exists but
	''' has no mapping for the value.
	''' </summary>
	Public Function ConvertValue(ByVal ConvGroup As String, ByRef Value As String) As Boolean
		Dim ConversionGroup As Dictionary(Of String, String) = Nothing
		If ConvGroup <> "(None)" Then
			If dctConversionGroup.TryGetValue(ConvGroup.ToUpper, ConversionGroup) Then
				Dim NewValue As String = ""
				If ConversionGroup.TryGetValue(Value.ToUpper, NewValue) Then
					Value = NewValue
					Return True
				Else
					Return False
				End If
			Else
				Return True
			End If
		Else
			Return True
		End If
	End Function
End Class
