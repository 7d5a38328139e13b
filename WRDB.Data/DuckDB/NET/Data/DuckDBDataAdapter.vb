' Wraps a DuckDBCommand as the select command and re-raises each row-updating notification through
' its own delegate-typed event.
Imports System.Data.Common
Imports DuckDB.NET.Data

Namespace DuckDB.NET.Data
    ''' <summary>
    ''' Adapter that runs a DuckDBCommand as its SelectCommand. DuckDBCommandBuilder subscribes to
    ''' its RowUpdating event.
    ''' </summary>
    Public Class DuckDBDataAdapter
        Inherits DbDataAdapter

        Public Sub New()
        End Sub

        Public Sub New(cmd As DuckDBCommand)
            Me.SelectCommand = cmd
        End Sub

        Public Sub New(commandText As String, connection As Global.DuckDB.NET.Data.DuckDBConnection)
            Me.SelectCommand = New DuckDBCommand(commandText, connection)
        End Sub

        Public Shadows Event RowUpdating As RowUpdatingEventHandler
        Public Delegate Sub RowUpdatingEventHandler(args As RowUpdatingEventArgs)

        ''' <summary>
        ''' Base update processing calls this before sending each row's command; raising the event
        ''' here is what lets the command builder's attached handler supply the generated command.
        ''' </summary>
        Protected Overrides Sub OnRowUpdating(value As RowUpdatingEventArgs)
            RaiseEvent RowUpdating(value)
        End Sub
    End Class
End Namespace
