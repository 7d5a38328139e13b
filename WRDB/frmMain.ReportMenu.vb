' Routes every report menu item and report toolbar button on the main form to one shared report
' routine. A single handler finds out which item was clicked and picks the matching report type.
' Report building itself happens in ShowReportAsync, which receives that type, the same fixed
' extra arguments each time, and the form's prog object.
Partial Public Class frmMain
  Inherits Form

#Region "Menu"
  ''' <summary>
  ''' Adding a report means two steps: list the new item in the Handles clause, and add a Case for
  ''' its name. An item listed only in Handles matches no Case and does nothing, because the Select
  ''' has no Case Else. Since this is an Async Sub, the form stays responsive while a report is
  ''' built. Any exception from ShowReportAsync is not caught here.
  ''' </summary>
  Private Async Sub mnuRpt_Clicked(sender As Object, e As EventArgs) Handles mnuRptACPProgress.Click, tbRptSP.Click, tbRptS.Click, tbRptP.Click, tbRptStats.Click, tbSortSta.Click, tbSortPCode.Click,
    tbSortCCode.Click, tbSortDate.Click, tbRptPS.Click, tbRptCPS.Click, tbRptCR.Click,
    mnuRptStaPCode.Click, mnuRptPCodeSta.Click, mnuRptCCodePCodeSta.Click, mnuRptDepth.Click, mnuRptSta.Click, mnuRptPCode.Click, mnuRptCCode.Click,
    mnuRptCCodeRCode.Click, mnuRptCCodePCode.Click, mnuRptStats.Click, mnuRptExcursions.Click, mnuRptCompStats.Click, mnuRptSortSta.Click, mnuRptSortPCode.Click,
    mnuRptSortCCode.Click, mnuRptSortDate.Click,
    mnuRptScreenLab.Click, mnuRptScreenCrit.Click, mnuRptScreenOutliers.Click,
    mnuRptACPIon.Click, mnuRptACPSCondCl.Click, mnuRptACPAll.Click, mnuRptACPIonSeq.Click, mnuRptACPIonSeqPct.Click

    ' Every control in Handles must be a ToolStripItem, or DirectCast throws. The match is on the
    ' control's Name, so each name must be unique. If two cases shared a name, only the first
    ' would ever run.
    Select Case DirectCast(sender, ToolStripItem).Name
      ' A menu item and its toolbar twin share one Case, so both show the same report.
      Case mnuRptStaPCode.Name, tbRptSP.Name
        Await ShowReportAsync(enumReportType.SumStaPCode, False, "", "", prog)
      Case mnuRptPCodeSta.Name, tbRptPS.Name
        Await ShowReportAsync(enumReportType.SumPCodeSta, False, "", "", prog)
      Case mnuRptCCodePCodeSta.Name, tbRptCPS.Name
        Await ShowReportAsync(enumReportType.SumCCodePCodeSta, False, "", "", prog)
      Case mnuRptSta.Name, tbRptS.Name
        Await ShowReportAsync(enumReportType.SumSta, False, "", "", prog)
      Case mnuRptPCode.Name, tbRptP.Name
        Await ShowReportAsync(enumReportType.SumPCode, False, "", "", prog)
      ' This report and a few others below can only be reached from the menu, since no toolbar
      ' button is listed with them.
      Case mnuRptCCode.Name
        Await ShowReportAsync(enumReportType.SumCCode, False, "", "", prog)
      Case mnuRptDepth.Name
        Await ShowReportAsync(enumReportType.SumDepth, False, "", "", prog)
      Case mnuRptCCodeRCode.Name, tbRptCR.Name
        Await ShowReportAsync(enumReportType.SumCCodeRCode, False, "", "", prog)
      Case mnuRptCCodePCode.Name
        Await ShowReportAsync(enumReportType.SumCCodePCode, False, "", "", prog)
      Case mnuRptStats.Name, tbRptStats.Name
        Await ShowReportAsync(enumReportType.SumStats, False, "", "", prog)
      Case mnuRptCompStats.Name
        Await ShowReportAsync(enumReportType.SumCompStats, False, "", "", prog)
      Case mnuRptExcursions.Name
        Await ShowReportAsync(enumReportType.SumExcursions, False, "", "", prog)
      Case mnuRptSortSta.Name, tbSortSta.Name
        Await ShowReportAsync(enumReportType.SortSta, False, "", "", prog)
      Case mnuRptSortPCode.Name, tbSortPCode.Name
        Await ShowReportAsync(enumReportType.SortPCode, False, "", "", prog)
      Case mnuRptSortCCode.Name, tbSortCCode.Name
        Await ShowReportAsync(enumReportType.SortCCode, False, "", "", prog)
      Case mnuRptSortDate.Name, tbSortDate.Name
        Await ShowReportAsync(enumReportType.SortDate, False, "", "", prog)
      Case mnuRptScreenLab.Name
        Await ShowReportAsync(enumReportType.ScreenLab, False, "", "", prog)
      Case mnuRptScreenCrit.Name
        Await ShowReportAsync(enumReportType.ScreenCrit, False, "", "", prog)
      Case mnuRptScreenOutliers.Name
        Await ShowReportAsync(enumReportType.ScreenOutliers, False, "", "", prog)
      Case mnuRptACPIon.Name
        Await ShowReportAsync(enumReportType.ACP_Ion, False, "", "", prog)
      Case mnuRptACPSCondCl.Name
        Await ShowReportAsync(enumReportType.ACP_SCondCl, False, "", "", prog)
      Case mnuRptACPAll.Name
        Await ShowReportAsync(enumReportType.ACP_All, False, "", "", prog)
      Case mnuRptACPIonSeq.Name
        Await ShowReportAsync(enumReportType.ACP_IonSeq, False, "", "", prog)
      Case mnuRptACPIonSeqPct.Name
        Await ShowReportAsync(enumReportType.ACP_IonSeqPct, False, "", "", prog)
      ' This item is first in the Handles list but last here, which is fine because matching is by
      ' name, not by position.
      Case mnuRptACPProgress.Name
        Await ShowReportAsync(enumReportType.ACP_Progress, False, "", "", prog)

    End Select
  End Sub

#End Region

End Class
