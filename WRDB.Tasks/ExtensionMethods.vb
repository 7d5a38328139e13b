Imports System.Windows.Forms

Public Module ExtensionMethods

    <System.Runtime.CompilerServices.Extension()>
    Public Sub DoubleBuffered(ByVal tbl As TableLayoutPanel, ByVal setting As Boolean)
        Try
            ' Control.DoubleBuffered is protected, so reflection with NonPublic binding finds it
            ' on the runtime type and sets it.
            tbl.[GetType]().GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).SetValue(tbl, setting, Nothing)
        Catch ex As Exception
            ' Any failure is passed to ErrorMsg and not rethrown.
            ErrorMsg("", ex)
        End Try
    End Sub

End Module
