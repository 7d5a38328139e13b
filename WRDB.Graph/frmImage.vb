' Runs a dialog that picks how graphs are exported as images: clipboard metafile, clipboard
' bitmap, graphic file or application, with an optional resize, a resolution, a choice of all
' graphs and a page layout. On load, each control is restored from settings stored under
' "SendToImage". OK writes them all back before closing, while Cancel closes without saving.
' Choosing the Page Setup item in the layout list opens the layout dialog and then rebuilds the
' list.
Imports System.ComponentModel
Imports WRDB.Controls
Imports WRDB.Data

Public Class frmImage
    ''' <summary>
    ''' Member order matches the order of the format items added on load.
    ''' </summary>
    Public Enum enumFormat
        Metafile
        Bitmap
        File
        Application
        Word
    End Enum

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    modHelp.ShowHelp(modHelp.enumHelpManuals.Graph, modHelp.enumHelpTopics.dlgImage)
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub cboLayout_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLayout.SelectedIndexChanged
    ' Matches the "(Display Page Setup dialog)" entry. Layout names and the single-image entry
    ' start otherwise, so rebuilding the list below does not reopen the dialog.
    If cboLayout.Text.StartsWith("(Display") Then
      Dim Form = New frmLayout()
      Form.DefaultLayoutName = GraphForm.ActiveLayoutName
      Form.chkHide.Visible = True
      Form.tblOrientation.Enabled = False
      Form.txtBottom.Enabled = False
      Form.txtLeft.Enabled = False
      Form.txtRight.Enabled = False
      Form.txtTop.Enabled = False
      Form.ShowDialog(Me)
      cboLayout.Text = Form.cboLayout.Text
      Form.Dispose()
      Form = Nothing

      ' Rebuilding resets the selection to GraphForm.ActiveLayoutName if listed, else to index 0,
      ' replacing the text set just above.
      Call FillLayoutList()
    End If
  End Sub

  Private Sub chkResize_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkResize.CheckedChanged
    tblResize.Enabled = chkResize.Checked
  End Sub

  ''' <summary>
  ''' The two fixed entries always take indexes 0 and 1, followed by each key of Layouts.
  ''' </summary>
  Private Sub FillLayoutList()
    With cboLayout
      .Items.Clear()
      .Items.Add("(Single image per graph)")
      .Items.Add("(Display Page Setup dialog)")
      For Each item In Layouts.Keys
        .Items.Add(item)
      Next item

      If .Items.Contains(GraphForm.ActiveLayoutName) Then
        .Text = GraphForm.ActiveLayoutName
      Else
        .SelectedIndex = 0
      End If
    End With
  End Sub

  Private Sub frmClipboard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    cboFormat.Items.Add("Clipboard (Metafile)")
    cboFormat.Items.Add("Clipboard (Bitmap)")
    cboFormat.Items.Add("Graphic File (will prompt for filename)")
    cboFormat.Items.Add("Application (will paste all bitmaps)")

    ' GetSetting returns text, which is implicitly converted to the index and to the Boolean
    ' values below.
    cboFormat.SelectedIndex = GetSetting("WRDB6", "SendToImage", "Format", 0)
    chkResize.Checked = GetSetting("WRDB6", "SendToImage", "Resize", False)
    tblResize.Enabled = chkResize.Checked
    txtResolution.Text = GetSetting("WRDB6", "SendToImage", "Resolution", 300)
    txtWidth.Text = GetSetting("WRDB6", "SendToImage", "Width", 6.5)
    txtHeight.Text = GetSetting("WRDB6", "SendToImage", "Height", 4)
    ' ApplyToAllTabs forces the box checked whatever was saved.
    chkAllGraphs.Checked = ApplyToAllTabs Or GetSetting("WRDB6", "SendToImage", "AllGraphs", False)

    ' The list is filled first so the saved layout name can match an item.
    Call FillLayoutList()
    cboLayout.Text = GetSetting("WRDB6", "SendToImage", "Layout", "(Single image per graph)")

    modHighDpiHelper.AdjustControlImagesDpiScale(Me)
  End Sub

  Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
    SaveSetting("WRDB6", "SendToImage", "Format", cboFormat.SelectedIndex)
    SaveSetting("WRDB6", "SendToImage", "Resize", chkResize.Checked)
    SaveSetting("WRDB6", "SendToImage", "Resolution", txtResolution.Text)
    SaveSetting("WRDB6", "SendToImage", "Width", txtWidth.Text)
    SaveSetting("WRDB6", "SendToImage", "Height", txtHeight.Text)
    SaveSetting("WRDB6", "SendToImage", "AllGraphs", chkAllGraphs.Checked)
    SaveSetting("WRDB6", "SendToImage", "Layout", cboLayout.Text)

    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub txtWidth_Validating(ByVal sender As System.Object, ByVal e As CancelEventArgs) Handles txtWidth.Validating, txtResolution.Validating
    ' Val gives 0 both for "0" and for non-numeric text such as "abc", so either cancels
    ' validation and keeps focus in the box.
    If Val(CType(sender, System.Windows.Forms.Control).Text) = 0 Then
      WarningMsg("You must enter a non-zero numeric value for the " & IIf(sender Is txtResolution, "resolution", "width") & ".", "", Nothing, False, "WRDB Warning")
      e.Cancel = True
      Return
    End If

  End Sub


End Class
