''' <summary>
''' Holds the name, database type, server, database name and login for one external database
''' connection. The short constructor sets only the name, and the long one fills every property.
''' </summary>
Public Class clsExternalConnection

#Region "Constructor"

  Public Sub New(ByVal _ConnectionName As String)
    Me.ConnectionName = _ConnectionName
  End Sub

  Public Sub New(ByVal _ConnectionName As String,
           ByVal _DatabaseType As clsDB.enumDBType,
           ByVal _ServerAddress As String,
           ByVal _DatabaseName As String,
           ByVal _UserName As String,
           ByVal _Password As String)
    Me.ConnectionName = _ConnectionName
    Me.DatabaseType = _DatabaseType
    Me.ServerAddress = _ServerAddress
    Me.DatabaseName = _DatabaseName
    Me.UserName = _UserName
    Me.Password = _Password
  End Sub

#End Region 'Constructor

#Region "Properties"

  Public Property ConnectionName As Object = ""

  Public Property DatabaseName As Object = ""

  ''' <summary>
  ''' Connections built with the name-only constructor stay SQL Server, and their other properties
  ''' stay empty strings, until set.
  ''' </summary>
  Public Property DatabaseType As clsDB.enumDBType = clsDB.enumDBType.SQL_Server

  Public Property Password As Object = ""

  Public Property ServerAddress As Object = ""

  Public Property UserName As Object = ""

#End Region 'Properties

End Class
