' Supplies the Firebird-specific pieces of the clsDB abstraction: the connection, data adapters,
' command builders and typed parameters, plus creating an embedded database and rebuilding it in
' place. CreateConnection must run first, because DataAdapter and Parameter return Nothing while
' Connection is Nothing. DatabaseType picks the mode. Firebird treats DataSource as the server and
' DatabaseName as the database. Any other value treats DataSource as the embedded database file.
' RepairDatabase backs the embedded file up and restores it over itself, waiting on
' FirebirdBackupFlag, which FirebirdBackupDone sets from the service output events.
Imports FirebirdSql.Data.FirebirdClient

Public Class clsDBFirebird
    Inherits clsDB

    ''' <summary>
    ''' Cleared before each backup or restore service run and set by FirebirdBackupDone;
    ''' RepairDatabase polls it to know when to continue.
    ''' </summary>
    Private FirebirdBackupFlag As Boolean

    Public Overrides Property DatabaseType As clsDB.enumDBType
        Get
            Return MyBase.DatabaseType
        End Get
        Set(value As clsDB.enumDBType)
            MyBase.DatabaseType = value
        End Set
    End Property

    Public Overrides Function Clone() As clsDB
        ' A clsDBFirebird instance is created so the clone keeps this provider's overrides, then
        ' handed to the base CloneSelf.
        Dim tmp As clsDB = New clsDBFirebird
        Me.CloneSelf(tmp)
        Clone = tmp
    End Function
    Public Overrides Function CommandBuilder(ByVal da As System.Data.Common.DbDataAdapter) As System.Data.Common.DbCommandBuilder
        ' The CType cast throws InvalidCastException unless the adapter is an FbDataAdapter, such
        ' as one from DataAdapter.
        Return New FbCommandBuilder(CType(da, FbDataAdapter))
    End Function
    Public Overrides Function DataAdapter(ByVal SqlString As String) As System.Data.Common.DbDataAdapter
        If Connection Is Nothing Then
            DataAdapter = Nothing
        Else
            DataAdapter = New FbDataAdapter(SqlString, CType(Connection, FbConnection))
        End If
    End Function
    ''' <summary>
    ''' Maps a .NET type to an FbDbType; any type other than the six listed throws
    ''' ApplicationException.
    ''' </summary>
    Public Overrides Function Parameter(ByRef Command As System.Data.Common.DbCommand, ByVal ParameterName As String, ByVal DataType As Type, Optional ByVal Size As Integer = 0) As System.Data.Common.DbParameter
        If Connection Is Nothing Then
            Parameter = Nothing
        Else
            Dim FBType As FirebirdSql.Data.FirebirdClient.FbDbType
            If DataType Is GetType(System.String) Then
                FBType = FbDbType.VarChar
            ElseIf DataType Is GetType(Date) Then
                FBType = FbDbType.TimeStamp
            ElseIf DataType Is GetType(System.Double) Then
                FBType = FbDbType.Double
            ElseIf DataType Is GetType(System.Int32) Then
                FBType = FbDbType.Integer
            ElseIf DataType Is GetType(System.Boolean) Then
                FBType = FbDbType.Boolean
            ElseIf DataType Is GetType(System.Int16) Then
                FBType = FbDbType.SmallInt
            Else
                Throw New ApplicationException("Invalid type passed to Parameter")
            End If
            ' Command must really be an FbCommand or the cast throws.
            Dim prm As FirebirdSql.Data.FirebirdClient.FbParameter = CType(Command, FirebirdSql.Data.FirebirdClient.FbCommand).CreateParameter
            With prm
                .ParameterName = ParameterName
                .FbDbType = FBType
                ' A Size of 0 or less leaves the provider's default size, so callers pass a size
                ' mainly for VarChar.
                If Size > 0 Then .Size = Size
                ' The value starts as DBNull, so a parameter that is never assigned sends NULL.
                .Value = DBNull.Value
            End With
            Parameter = prm
        End If

    End Function
    Public Overrides Sub CreateConnection()
        Try
            Dim cs As New FirebirdSql.Data.FirebirdClient.FbConnectionStringBuilder
            If DatabaseType = enumDBType.Firebird Then
                ' Regular Firebird
                cs.ServerType = FbServerType.Default
                cs.DataSource = DataSource
                cs.Database = DatabaseName
                cs.UserID = UserName
                cs.Password = Password
            Else
                ' Embedded mode opens the file named by DataSource directly, with no server name.
                cs.ServerType = FbServerType.Embedded
                cs.Database = DataSource
                cs.UserID = "xxx"
                cs.Password = "xxx"
            End If
            ' Dialect 3 is set in both modes.
            cs.Dialect = 3
            ' CommandTimeout doubles as the connect timeout.
            cs.ConnectionTimeout = CommandTimeout
            Connection = New FbConnection(cs.ConnectionString)
            cs = Nothing
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Any exception, including the server-mode one thrown just below, is caught and reported only
    ''' as a False return.
    ''' </summary>
    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        Try
            Dim cs As New FirebirdSql.Data.FirebirdClient.FbConnectionStringBuilder
            If DatabaseType = enumDBType.Firebird Then
                Throw New DbSqlException("Firebird does not include a means to perform database creation on a remote server. This function is provided by the database administrator using separate tools such as IBExpert.")
            End If
            cs.ServerType = FbServerType.Embedded
            cs.Database = DataSource
            cs.UserID = UserName
            cs.Password = Password
            cs.Dialect = 3

            ' Parameters: connection string, page size, forced writes, overwrite database
            FbConnection.CreateDatabase(cs.ConnectionString, 4096, True, False)

            CreateDatabase = True

        Catch ex As Exception
            CreateDatabase = False
        End Try
    End Function
    ''' <summary>
    ''' Any output line from the running service sets the flag, which ends the polling loop waiting
    ''' on that service.
    ''' </summary>
    Private Sub FirebirdBackupDone(sender As Object, e As FirebirdSql.Data.Services.ServiceOutputEventArgs)
        FirebirdBackupFlag = True
    End Sub
    ''' <summary>
    ''' Only embedded databases are rebuilt here; every other type falls through to the base
    ''' implementation at the end.
    ''' </summary>
    Public Overrides Sub RepairDatabase(Optional ByVal Interactive As Boolean = False)
        Dim fso As Microsoft.VisualBasic.MyServices.FileSystemProxy
        If DatabaseType = enumDBType.Firebird_Embedded Then
            fso = My.Computer.FileSystem
            Dim AllDB As String = Me.DataSource
            ' The backup sits beside the database with a .bak extension, for example data.fdb
            ' gives data.bak.
            Dim bup As String = IO.Path.ChangeExtension(Me.DataSource, ".bak")
            Dim backupService As FirebirdSql.Data.Services.FbBackup
            Dim restoreService As FirebirdSql.Data.Services.FbRestore
            Dim cs As FbConnectionStringBuilder


            ' A leftover backup is removed first so the new backup starts from a fresh file.
            If fso.FileExists(bup) Then fso.DeleteFile(bup)

            Try
                backupService = New FirebirdSql.Data.Services.FbBackup

                With backupService
                    .ConnectionString = Connection.ConnectionString
                    .Options = FirebirdSql.Data.Services.FbBackupFlags.IgnoreLimbo
                    .Verbose = True
                    ' The backup file size is the database file length clamped to Integer range,
                    ' so a 3,000,000,000-byte file is given 2,147,483,647.
                    .BackupFiles.Add(New FirebirdSql.Data.Services.FbBackupFile(bup, CInt(Math.Min(FileLen(Me.DataSource), Integer.MaxValue))))
                End With
                ' The flag is cleared before Execute so a value left from an earlier run cannot
                ' end the wait at once.
                FirebirdBackupFlag = False
                AddHandler backupService.ServiceOutput, AddressOf FirebirdBackupDone
                backupService.Execute()
                Do
                    Threading.Thread.Sleep(100)
                Loop Until FirebirdBackupFlag
                RemoveHandler backupService.ServiceOutput, AddressOf FirebirdBackupDone
                backupService = Nothing

                restoreService = New FirebirdSql.Data.Services.FbRestore
                ' The restore reuses the live connection settings but aims Database at the
                ' original file path.
                cs = New FbConnectionStringBuilder(Connection.ConnectionString)
                cs.Database = AllDB
                With restoreService
                    .ConnectionString = cs.ConnectionString
                    ' Create together with Replace lets the restore overwrite the existing
                    ' database file.
                    .Options = FirebirdSql.Data.Services.FbRestoreFlags.Create Or FirebirdSql.Data.Services.FbRestoreFlags.Replace
                    .Verbose = True
                    .PageSize = 4096
                    ' Pooled connections are cleared before the restore runs, so none still holds
                    ' the database file open while it is replaced.
                    FirebirdSql.Data.FirebirdClient.FbConnection.ClearAllPools()
                    .BackupFiles.Add(New FirebirdSql.Data.Services.FbBackupFile(bup, CInt(Math.Min(FileLen(Me.DataSource), Integer.MaxValue))))
                    FirebirdBackupFlag = False
                    AddHandler restoreService.ServiceOutput, AddressOf FirebirdBackupDone
                    restoreService.Execute()
                    Do
                        Threading.Thread.Sleep(100)
                    Loop Until FirebirdBackupFlag
                    RemoveHandler restoreService.ServiceOutput, AddressOf FirebirdBackupDone
                End With
                restoreService = Nothing
                ' The backup is deleted only after a restore that threw nothing.
                My.Computer.FileSystem.DeleteFile(bup)
            Catch ex As Exception
                ' Any failure in backup or restore is wrapped with the database path.
                Throw New DbSqlException("Unable to compact " & DataSource, ex)
            End Try
            fso = Nothing
            Return
        End If
        MyBase.RepairDatabase(Interactive)

    End Sub
End Class
