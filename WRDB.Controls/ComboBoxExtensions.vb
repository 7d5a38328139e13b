''' <summary>
''' Helpers for combo boxes whose items are the names of an enum's values.
''' </summary>
Public Module ComboBoxExtensions

    ''' <summary>
    ''' The item of the combo whose text is the value's name (any case); the name itself if no item has it.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function ItemForString(cbo As ComboBox, value As Object) As String
        Dim name As String = If(value, "").ToString
        For Each itm As Object In cbo.Items
            If String.Equals(itm.ToString, name, StringComparison.OrdinalIgnoreCase) Then Return itm.ToString
        Next
        Return name
    End Function

End Module
