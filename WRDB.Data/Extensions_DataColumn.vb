''' <summary>
''' Stores and reads a column description as the "Description" entry in the column's
''' ExtendedProperties, returning an empty string when no such entry exists.
''' </summary>
Public Module Extensions_DataColumn
    <Runtime.CompilerServices.Extension()>
    Public Function GetDescription(ByVal dc As DataColumn) As String
        If dc.ExtendedProperties.Contains("Description") Then
            Return dc.ExtendedProperties.Item("Description").ToString
        Else
            Return ""
        End If
    End Function
    <Runtime.CompilerServices.Extension()>
    Public Sub SetDescription(ByVal dc As DataColumn, Description As String)
        dc.ExtendedProperties.Item("Description") = Description
    End Sub
End Module
