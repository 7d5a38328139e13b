' Rates each water-quality reading that is present on its own curve and averages the ratings with
' fixed weights, rescaled over only the inputs that have values. The constructor fixes the order
' of the nine inputs, and that index order is shared by Weights, Curves and the special case in
' Calculate, so all three must change together.
Imports WRDB.Data

''' <summary>
''' Calculate | Water Quality Index: the weighted arithmetic WQI of the nine NSF variables; each
''' value becomes a 0-100 quality rating from its rating curve, and the ratings of the variables
''' chosen are averaged with their weights.
''' </summary>
Public Class frmCalcWQI
    Inherits frmCalcCoincident

    ''' <summary>
    ''' The nine weights add up to 1.00, so with every input present the weighted sum is already the
    ''' index.
    ''' </summary>
    Private Shared ReadOnly Weights As Double() = {0.17, 0.16, 0.11, 0.11, 0.1, 0.1, 0.1, 0.08, 0.07}
    ''' <summary>
    ''' Each array holds (x, rating) rows in rising x order and is passed to Interpolate; the second
    ''' array is on a log10 scale.
    ''' </summary>
    Private Shared ReadOnly Curves As New List(Of Double(,)) From {
        New Double(,) {{0, 0}, {10, 8}, {20, 13}, {30, 20}, {40, 30}, {50, 43}, {60, 56}, {70, 69}, {80, 81}, {90, 93}, {100, 99}, {110, 95}, {120, 90}, {130, 85}, {140, 78}, {150, 68}},
        New Double(,) {{0, 98}, {1, 71}, {2, 45}, {3, 22}, {4, 8}, {5, 2}},
        New Double(,) {{2, 0}, {3, 1}, {4, 5}, {5, 20}, {6, 52}, {7, 88}, {7.3, 93}, {7.5, 92}, {8, 82}, {9, 51}, {10, 22}, {11, 7}, {12, 2}},
        New Double(,) {{0, 100}, {1, 88}, {2, 76}, {3, 66}, {5, 51}, {8, 32}, {10, 24}, {15, 10}, {20, 6}, {30, 2}},
        New Double(,) {{-10, 56}, {-5, 76}, {0, 93}, {5, 72}, {10, 46}, {15, 30}, {20, 21}, {30, 10}},
        New Double(,) {{0, 100}, {0.5, 70}, {1, 52}, {2, 33}, {3, 23}, {5, 13}, {10, 2}},
        New Double(,) {{0, 98}, {1, 97}, {2, 90}, {5, 66}, {10, 51}, {20, 35}, {50, 13}, {100, 1}},
        New Double(,) {{0, 98}, {10, 76}, {20, 62}, {40, 43}, {60, 33}, {80, 26}, {100, 5}},
        New Double(,) {{0, 80}, {50, 86}, {100, 83}, {200, 70}, {300, 57}, {400, 45}, {500, 20}}}

    Public Sub New(prog As IProgress(Of clsProgress))
        MyBase.New(prog, "Calculate Water Quality Index", "DO (% saturation)", "Fecal coliform (#/100 mL)", "pH", "BOD5 (mg/L)",
                   "Temperature change (°C)", "Total phosphate (mg/L)", "Nitrate (mg/L)", "Turbidity (NTU)", "Total solids (mg/L)")
    End Sub

    Protected Overrides Function RequiredInputs() As Boolean()
        Return Enumerable.Repeat(False, InputNames.Length).ToArray
    End Function

    ''' <summary>Fecal coliform is rated on its log10.</summary>
    Protected Overrides Function Calculate(Values As Double()) As Double
        Dim Sum As Double = 0, SumW As Double = 0
        For i = 0 To Values.Length - 1
            If Double.IsNaN(Values(i)) Then Continue For
            ' Counts below 1 are raised to 1 first, so a count of 0 gives log10 = 0, and 1000 per
            ' 100 mL gives 3.
            Dim x = If(i = 1, Math.Log10(Math.Max(Values(i), 1)), Values(i))
            Sum += Weights(i) * Interpolate(x, Curves(i))
            SumW += Weights(i)
        Next
        ' Dividing by SumW rescales to the weights actually used: with only pH and temperature
        ' present, SumW = 0.11 + 0.10 = 0.21. With no values at all the result is NaN rather than
        ' zero.
        Return If(SumW = 0, Double.NaN, Sum / SumW)
    End Function

End Class
