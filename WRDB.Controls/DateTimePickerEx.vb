''' <summary>
''' A DateTimePicker whose typed date outside MinDate and MaxDate gives way to the nearer limit, as Windows' picker does.
''' Mono's picker throws instead (its Value setter, when a typed field is ended by a key, a click or the loss of focus)
''' and keeps the field open: the field is ended here within the whole range, and the limits set back clamp the value.
''' </summary>
Public Class DateTimePickerEx
    Inherits DateTimePicker

    Protected Overrides Sub WndProc(ByRef m As Message)
        Try
            MyBase.WndProc(m)
        Catch ex As ArgumentOutOfRangeException
            Dim Lo As Date = MinDate, Hi As Date = MaxDate
            MinDate = MinimumDateTime : MaxDate = MaximumDateTime
            OnLostFocus(EventArgs.Empty)     ' (Mono ends the open field as the focus leaves)
            MinDate = Lo : MaxDate = Hi
        End Try
    End Sub
End Class
