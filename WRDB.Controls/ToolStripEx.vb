''' <summary>
''' A ToolStrip that, with ClickThrough on, acts on the first click even while its form is not active
''' (WM_MOUSEACTIVATE is answered with MA_ACTIVATE instead of MA_ACTIVATEANDEAT).
''' </summary>
Public Class ToolStripEx
    Inherits ToolStrip

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property ClickThrough As Boolean = False

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        If ClickThrough AndAlso m.Msg = ClickThroughHelper.WM_MOUSEACTIVATE AndAlso m.Result = ClickThroughHelper.MA_ACTIVATEANDEAT Then
            m.Result = ClickThroughHelper.MA_ACTIVATE
        End If
    End Sub
End Class

''' <summary>
''' A MenuStrip that, with ClickThrough on, acts on the first click even while its form is not active.
''' </summary>
Public Class MenuStripEx
    Inherits MenuStrip

    Public Property ClickThrough As Boolean = False

    Protected Overrides Sub WndProc(ByRef m As Message)
        MyBase.WndProc(m)
        If ClickThrough AndAlso m.Msg = ClickThroughHelper.WM_MOUSEACTIVATE AndAlso m.Result = ClickThroughHelper.MA_ACTIVATEANDEAT Then
            m.Result = ClickThroughHelper.MA_ACTIVATE
        End If
    End Sub
End Class

Friend Module ClickThroughHelper
    Friend Const WM_MOUSEACTIVATE As Integer = &H21
    Friend ReadOnly MA_ACTIVATE As IntPtr = New IntPtr(1)
    Friend ReadOnly MA_ACTIVATEANDEAT As IntPtr = New IntPtr(2)
End Module
