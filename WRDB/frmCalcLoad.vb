Imports WRDB.Data

''' <summary>
''' Calculate | Loads: load = concentration × flow × conversion factor, from concurrent
''' concentrations and flows (5.394 turns mg/L × cfs into lb/day).
''' </summary>
Public Class frmCalcLoad
    Inherits frmCalcCoincident

    Private ReadOnly txtFactor As New TextBox With {.Width = 100, .Text = "5.394"}

    Public Sub New(prog As IProgress(Of clsProgress))
        MyBase.New(prog, "Calculate Loads", "Concentration", "Flow")
        pnlOptions.Controls.Add(New Label With {.Text = "Conversion factor (mg/L × cfs to lb/day = 5.394):", .AutoSize = True})
        pnlOptions.Controls.Add(txtFactor)
    End Sub

    Protected Overrides Function Calculate(Values As Double()) As Double
        Dim Factor As Double
        If Not Double.TryParse(txtFactor.Text, Factor) Then Return Double.NaN
        Return Values(0) * Values(1) * Factor
    End Function

End Class
