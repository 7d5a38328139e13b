' Shows a modal information message that the user can choose to suppress, storing that choice per
' caption in the Visual Basic settings store. ShowInfoMsg creates the form, shows it modally, then
' reads the stored flag back. Load closes the form at once if the flag is already set. Shown sizes
' the text box and centers the form before making it visible. FormClosed saves the flag when the
' box is checked, and ResetAllInfoMsgs deletes the whole section.
Option Strict On

Imports WRDB.Data

Public Class frmInfoMsg
    Private Const REGAPP As String = "WRDB6"
    Public Const SECTIONNAME As String = "InfoMsgHidden"
    ''' <summary>
    ''' Holds the message text until Shown copies it into txtInfo.
    ''' </summary>
    Private msgTextFormat As Object = ""

    Public Sub New(Caption As String, MessageTextFormat As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = Caption
        msgTextFormat = MessageTextFormat.ToFmt
        ' Keeps the form invisible until Shown has finished sizing it.
        Opacity = 0
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmInfoBox_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If chkHide.Checked Then
            ' The flag is keyed by the caption's first 255 characters (the registry's longest name), so messages sharing them share one flag.
            SaveSetting(REGAPP, SECTIONNAME, Strings.Left(Me.Text, 255), CStr(chkHide.Checked))
        End If
    End Sub

    Private Sub frmInfoBox_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' A missing setting defaults to False, so the message shows. A stored True closes the form
        ' before it appears, and ShowDialog returns at once.
        If CBool(GetSetting(REGAPP, SECTIONNAME, Strings.Left(Me.Text, 255), CStr(False))) Then
            Me.Close()
        Else
            AdjustControlImagesDpiScale(Me)
        End If
    End Sub

    Private Sub frmInfoMsg_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' hide window to avoid showing message box sizing occurring
        Me.Opacity = 0

        Dim WorkArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' Measuring all 52 letters and dividing by 52 gives an average character width.
        Dim AvgCharWidth As Integer = CInt(TextRenderer.MeasureText("ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz", SystemFonts.DefaultFont).Width / 52)
        Dim AvgCharHeight As Integer = TextRenderer.MeasureText("A", SystemFonts.DefaultFont).Height

        Dim MinFieldMargins = New Point(CInt(AvgCharWidth / 4), CInt(AvgCharHeight / 8))

        Me.txtInfo.Text = CStr(msgTextFormat)
        Dim DefaultSingleLineWidth = TextRenderer.MeasureText(txtInfo.Text, txtInfo.Font).Width

        Dim MsgWidth = Integer.MaxValue
        Dim MsgHeight = 0

        ' Five candidate widths are tried, and the narrowest whose wrapped height stays under
        ' three quarters of the work area height is kept. For example, a 400 px single line beats
        ' a 556 px second candidate (278 × 2). If no candidate fits, the fifth pass takes 7/8 of
        ' the work area width.
        For ScreenFraction = 1 To 5
            Dim MsgTestWidth = CInt(Choose(ScreenFraction, DefaultSingleLineWidth, 278 * MinFieldMargins.X, 5 * WorkArea.Width / 8, 3 * WorkArea.Width / 4, 7 * WorkArea.Width / 8))
            Dim MsgTestHeight = TextRenderer.MeasureText(txtInfo.Text, txtInfo.Font, New Size(MsgTestWidth, Integer.MaxValue), TextFormatFlags.WordBreak Or
                TextFormatFlags.WordEllipsis).Height

            If MsgTestWidth < MsgWidth AndAlso (MsgTestHeight < WorkArea.Height * 0.75 OrElse (ScreenFraction = 5 AndAlso MsgWidth = Integer.MaxValue)) Then
                MsgWidth = MsgTestWidth
                MsgHeight = MsgTestHeight
            End If

        Next

        txtInfo.ClientSize = New Size(MsgWidth + txtInfo.Margin.Left * 2, MsgHeight + txtInfo.Margin.Top * 2)

        ' center window to work area
        Me.Location = New Point(
                CInt(WorkArea.X + (WorkArea.Width - Me.Width) / 2),
                CInt(Math.Max(0, WorkArea.Y + (WorkArea.Height - Me.Height) / 2)))

        ' show info message
        Me.Opacity = 100
    End Sub

    Friend Shared Function InfoMsgHidden(Caption As String) As Boolean
        Return CBool(GetSetting(REGAPP, SECTIONNAME, Caption, CStr(False)))
    End Function

    Public Shared Sub ResetAllInfoMsgs()
        Try
            ' DeleteSetting throws when the section does not exist yet, so failures are swallowed.
            DeleteSetting(REGAPP, SECTIONNAME)
        Catch ex As Exception
            'ignore errors
        End Try
    End Sub

    Public Shared Function ShowInfoMsg(Caption As String, MessageTextFormat As String) As Boolean
        ' Expert mode never shows the message and returns False, the same as a suppressed message.
        If ApplicationSettings.ExpertMode Then Return False

        Dim frm As New frmInfoMsg(Caption, MessageTextFormat) With {
                    .StartPosition = FormStartPosition.CenterScreen
                }

        Application.UseWaitCursor = False
        frm.ShowDialog()
        frm.Dispose()

        ' Returns True only while the user has not asked to hide this caption.
        Return Not CBool(GetSetting(REGAPP, SECTIONNAME, Strings.Left(Caption, 255), CStr(False)))

    End Function
End Class
