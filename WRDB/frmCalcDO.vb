Imports WRDB.Data

''' <summary>
''' Calculate | DO Saturation: DO saturation, percent saturation or deficit from concurrent
''' temperature and DO (and salinity where measured), with the saturation of clsDataYSI.DoSat.
''' </summary>
Public Class frmCalcDO
    Inherits frmCalcCoincident

    Private ReadOnly cboResult As New ComboBox With {.Width = 260, .DropDownStyle = ComboBoxStyle.DropDownList}

    Public Sub New(prog As IProgress(Of clsProgress))
        MyBase.New(prog, "Calculate DO Saturation", "Temperature (°C)", "DO (mg/L)", "Salinity (ppt)")
        cboResult.Items.AddRange({"DO saturation (mg/L)", "Percent saturation", "DO deficit (mg/L)"})
        cboResult.SelectedIndex = 1
        pnlOptions.Controls.Add(New Label With {.Text = "Calculate:", .AutoSize = True})
        pnlOptions.Controls.Add(cboResult)
    End Sub

    Protected Overrides Function RequiredInputs() As Boolean()
        Return {True, cboResult.SelectedIndex <> 0, False}
    End Function

    Protected Overrides Function Calculate(Values As Double()) As Double
        Dim Sat As Double = clsDataYSI.DoSat(Values(0), If(Double.IsNaN(Values(2)), 0, Values(2)))
        Select Case cboResult.SelectedIndex
            Case 0 : Return Sat
            Case 1 : Return Values(1) / Sat * 100
            Case Else : Return Sat - Values(1)
        End Select
    End Function

End Class
