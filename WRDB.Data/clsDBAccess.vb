' Connects to Access database files through the OleDb base provider, building connection strings
' for the ACE 12.0 engine and refusing to create new databases.
Imports System.Data.Common
Imports System.Data.OleDb

''' <summary>
''' Access Database provider. Uses the OleDb interface to read and write data.
''' </summary>
Public Class clsDBAccess : Inherits clsDBOleDB

    Public Overrides Function Clone() As clsDB
        Dim Temp As clsDB = New clsDBAccess
        ' Passes a new clsDBAccess to CloneSelf, so the copy keeps the Access type.
        Me.CloneSelf(Temp)
        Return Temp
    End Function

    Public Overrides Function CreateConnection() As DbConnection
        Dim csb As OleDb.OleDbConnectionStringBuilder = New OleDb.OleDbConnectionStringBuilder
        csb.Provider = "Microsoft.ACE.OLEDB.12.0"
        csb.DataSource = DataSource
        ' The database password property is added only when a password is set.
        If Not String.IsNullOrEmpty(Password) Then
            csb.Add("Jet OLEDB:Database Password", Password)
        End If
        Return New OleDb.OleDbConnection(csb.ConnectionString)
    End Function

    Public Overrides Function CreateDatabase(ByRef DatabaseName As String) As Boolean
        Throw New NotSupportedException("WRDB is not able to create Access databases; please create an empty database using the Access application and then select it.")
    End Function
End Class
