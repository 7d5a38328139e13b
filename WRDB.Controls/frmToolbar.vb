''' <summary>
''' Lets the user pick which items of a given ToolStrip are shown and whether their text appears,
''' storing the choices through VB's GetSetting/SaveSetting under the REGAPP key. The section is
''' named after the strip's parent control. The shared GetToolbarSettings applies stored values to a
''' strip. The dialog's Load fills a checked list from each item's Tag, and check changes write
''' straight back to the strip. Each Tag is both the list label and the setting key, so list index
''' must match strip item index.
''' </summary>
Public Class frmToolbar

    Private ReadOnly _ToolStrip As ToolStrip

    Const REGAPP = "WRDBGIS"


    Public Sub New(ToolStrip As ToolStrip, AllowReset As Boolean)
        InitializeComponent()
        _ToolStrip = ToolStrip
        ' The reset link appears only when the caller allows it.
        lnkDefaults.Visible = AllowReset
    End Sub

    Shared Sub GetToolbarSettings(_ToolStrip As ToolStrip)

        With _ToolStrip


            .SuspendLayout()
            ' A parent named "frmMain" gives the section "frmMain_Toolstrip", so the strip must
            ' have a parent.
            Dim Section As String = .Parent.Name & "_Toolstrip"

            ' Text shows by default when nothing has been saved.
            Dim ShowText As Boolean = CBool(GetSetting(REGAPP, Section, "ShowText", True))

            For Each tsItem As ToolStripItem In .Items
                ' Each item's saved Available is keyed by its Tag, falling back to its current
                ' value when no setting exists.
                tsItem.Available = CBool(GetSetting(REGAPP, Section, tsItem.Tag, tsItem.Available))
                tsItem.DisplayStyle = IIf(ShowText, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
                If TypeOf tsItem Is ToolStripButton Then
                    CType(tsItem, ToolStripButton).TextImageRelation = TextImageRelation.ImageAboveText
                End If
            Next

            .ResumeLayout()

        End With

    End Sub
    Public Sub SaveSettings()

        Dim Section As String = _ToolStrip.Parent.Name & "_Toolstrip"

        ' Text visibility is read from the first item only, so an empty strip fails here.
        SaveSetting(REGAPP, Section, "ShowText", CStr(_ToolStrip.Items(0).DisplayStyle = ToolStripItemDisplayStyle.ImageAndText))

        For Each tsItem As ToolStripItem In _ToolStrip.Items
            SaveSetting(REGAPP, Section, CStr(tsItem.Tag), CStr(tsItem.Available))
        Next

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs)

        Dim intIndex As Integer

        ' Assumes the list holds one entry per strip item, in strip order, as Load builds it.
        For intIndex = 0 To lstToolbarButtons.Items.Count - 1
            With _ToolStrip.Items(intIndex)
                .DisplayStyle = IIf(chkTextVisible.Checked, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
                If TypeOf _ToolStrip.Items(intIndex) Is ToolStripButton Then
                    CType(_ToolStrip.Items(intIndex), ToolStripButton).TextImageRelation = TextImageRelation.ImageAboveText
                End If
                .Available = lstToolbarButtons.GetItemChecked(intIndex)
            End With
        Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click

        ' Only this button saves; the strip already shows the user's choices.
        SaveSettings()
        Close()
    End Sub

    Private Sub frmToolbar_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        For Each tsItem As ToolStripItem In _ToolStrip.Items
            lstToolbarButtons.Items.Add(tsItem.Tag, tsItem.Available)
        Next

        ' Setting this raises CheckedChanged, which restyles every item from the already filled
        ' list.
        chkTextVisible.Checked = _ToolStrip.Items(0).DisplayStyle = ToolStripItemDisplayStyle.ImageAndText

    End Sub

    Private Sub lstToolbarButtons_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstToolbarButtons.ItemCheck
        ' NewValue is used because the list still reports the old check state during ItemCheck.
        _ToolStrip.Items(e.Index).Available = e.NewValue = CheckState.Checked
    End Sub

    Private Sub chkTextVisible_CheckedChanged(sender As Object, e As EventArgs) Handles chkTextVisible.CheckedChanged

        Dim intIndex As Integer

        For intIndex = 0 To lstToolbarButtons.Items.Count - 1
            With _ToolStrip.Items(intIndex)
                .DisplayStyle = IIf(chkTextVisible.Checked, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
                If TypeOf _ToolStrip.Items(intIndex) Is ToolStripButton Then
                    CType(_ToolStrip.Items(intIndex), ToolStripButton).TextImageRelation = TextImageRelation.ImageAboveText
                End If
                .Available = lstToolbarButtons.GetItemChecked(intIndex)
            End With
        Next


    End Sub

    Private Sub lnkAllVisible_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAllVisible.LinkClicked

        Dim intIndex As Integer

        For intIndex = 0 To lstToolbarButtons.Items.Count - 1
            ' Each SetItemChecked raises ItemCheck, which makes the matching strip item available.
            lstToolbarButtons.SetItemChecked(intIndex, True)
        Next
    End Sub

    Private Sub lnkDefaults_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDefaults.LinkClicked
        ' Closes with Retry without saving and performs no reset itself.
        Me.DialogResult = Windows.Forms.DialogResult.Retry
        Me.Close()
    End Sub
End Class
