Imports System.Data.SqlClient

Public Class clsConnection

    ' It would be reasonable to make a collection of clsConnection... 
    ' However, we would likely want to clear which entry is the "default"
    ' entry with such does not impact other applications running.
    ' This is a Design Decision.


    Public Property ConnectionName = ""
    Public Property DatabaseType As clsDB.enumDBType = clsDB.enumDBType.SQL_Server
    ''' <summary>
    ''' Like ConnectionName, these have no As clause, so they are typed Object; the "" only sets the
    ''' starting value.
    ''' </summary>
    Public Property ServerAddress = ""
    Public Property DatabaseName = ""
    Public Property UserName = ""
    Public Property Password = ""

    ''' <summary>
    ''' All other settings keep their defaults: empty strings and SQL_Server.
    ''' </summary>
    Sub New(_ConnectionName As String)
        Me.ConnectionName = _ConnectionName
    End Sub

    Sub New(_ConnectionName As String, _DatabaseType As clsDB.enumDBType, _ServerAddress As String, _DatabaseName As String, _UserName As String, _Password As String)
        Me.ConnectionName = _ConnectionName
        Me.DatabaseType = _DatabaseType
        Me.ServerAddress = _ServerAddress
        Me.DatabaseName = _DatabaseName
        Me.UserName = _UserName
        Me.Password = _Password
    End Sub
End Class
