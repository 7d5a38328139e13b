''' <summary>
''' A TabControl whose tab headers can be hidden (HideTabs); the pages then fill the control.
''' </summary>
Public Class TabControlEx
    Inherits TabControl

    Private Const TCM_ADJUSTRECT As Integer = &H1328
    Private _HideTabs As Boolean = False

    Public Property HideTabs As Boolean
        Get
            Return _HideTabs
        End Get
        Set(value As Boolean)
            If _HideTabs = value Then Exit Property
            _HideTabs = value
            If value Then
                Appearance = TabAppearance.Buttons
                ItemSize = New Size(0, 1)
                SizeMode = TabSizeMode.Fixed
            Else
                Appearance = TabAppearance.Normal
                SizeMode = TabSizeMode.Normal
                ItemSize = New Size(0, 0)
            End If
            RecreateHandle()
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Windows asks for the page area through TCM_ADJUSTRECT: leave it at the full client area.
        If _HideTabs AndAlso m.Msg = TCM_ADJUSTRECT AndAlso Not DesignMode Then
            m.Result = New IntPtr(1)
            Exit Sub
        End If
        MyBase.WndProc(m)
    End Sub
End Class
