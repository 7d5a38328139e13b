Imports WRDB.Data

''' <summary>
''' Calculate | Langelier Saturation Index: LSI = pH - pHs, where
''' pHs = (9.3 + A + B) - (C + D), A = (log10 TDS - 1)/10, B = -13.12 log10(T + 273) + 34.55,
''' C = log10(Ca hardness as CaCO3) - 0.4, D = log10(alkalinity as CaCO3).
''' </summary>
Public Class frmCalcLSI
    Inherits frmCalcCoincident

    Public Sub New(prog As IProgress(Of clsProgress))
        MyBase.New(prog, "Calculate Langelier Saturation Index", "pH", "Temperature (°C)", "TDS (mg/L)", "Calcium hardness (mg/L CaCO3)", "Alkalinity (mg/L CaCO3)")
    End Sub

    Protected Overrides Function Calculate(Values As Double()) As Double
        If Values(2) <= 0 OrElse Values(3) <= 0 OrElse Values(4) <= 0 Then Return Double.NaN
        Dim A = (Math.Log10(Values(2)) - 1) / 10
        Dim B = -13.12 * Math.Log10(Values(1) + 273) + 34.55
        Dim C = Math.Log10(Values(3)) - 0.4
        Dim D = Math.Log10(Values(4))
        Return Values(0) - ((9.3 + A + B) - (C + D))
    End Function

End Class
