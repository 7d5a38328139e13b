' Shows and logs a detailed error report, or turns timeouts, memory exhaustion and cancellations
' into simple warnings. The shared ErrorMsg methods filter the exception and then open the form
' modally. The constructor only stores the error text, exception, project and log path, and the
' Load handler builds the report. Load fills three pieces of state that later handlers read: the
' text box (emailed and sent to the AI helper), _FullMsg (logged and copied) and _ErrorDetails
' (shown by the detail link).
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports WRDB.Data

Public Class frmError

    Private _ErrorDetails As String = ""
    Private ReadOnly _ErrorText As String = ""
    Private _Ex As Exception = Nothing
    ''' <summary>
    ''' The most complete report: a separator, heading, version line, error text and, when an
    ''' exception exists, executing-assembly details, followed by the same details and preferences
    ''' shown in the text box.
    ''' </summary>
    Private _FullMsg As String = ""
    Private ReadOnly _LogFile As String = ""
    Private _PreferenceList As String = ""
    Private ReadOnly _Project As clsProject = Nothing

    ''' <summary>
    ''' Outside the designer, the labels get the current time and assembly version. When an
    ''' exception is given, its ToString and message follow any caller text, with backslashes
    ''' doubled while the literal \n markers stay single.
    ''' </summary>
    Public Sub New(ErrorText As String, Ex As Exception, Project As clsProject)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Not Me.DesignMode() Then
            Dim AsmName As String = My.Application.Info.AssemblyName
            Dim AsmVer As Version = Assembly.GetExecutingAssembly.GetName.Version

            Me.lblHeading.Text = $"An error has occurred in WRDB at {Now:g}"
            Me.lblVersion.Text = $"Assembly: {AsmName}; Version: {AsmVer.ToString(4)}"
            AsmVer = Nothing

            If Ex Is Nothing Then
                Me._ErrorText = ErrorText
            Else
                Me._ErrorText = IIf(ErrorText = "", "", ErrorText & "\n\n") & Ex.ToString().Replace("\", "\\") & ": " & Ex.Message.Replace("\", "\\")
            End If

            Me._Ex = Ex
            ' Reports are appended to Error.log in the current user's application data folder,
            ' never overwriting earlier entries.
            Me._LogFile = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\Error.log"
            Me._Project = Project
        End If

    End Sub

    Private Sub chkWordWrap_CheckedChanged(sender As Object, e As EventArgs) Handles chkWordWrap.CheckedChanged
        Me.txtErrorMsg.WordWrap = Me.chkWordWrap.Checked
    End Sub

    ''' <summary>
    ''' Checks run in order, and the first match shows a warning instead of the dialog: timeouts get
    ''' a DbSqlException timeout message, out-of-memory gets a reduce-the-selection notice, and
    ''' cancellations or messages about a timed-out wait or a user cancellation get a combined
    ''' notice. The cancellation test is guarded because it reads ex.Message. Only errors passing
    ''' every check beep and open the modal report.
    ''' </summary>
    Public Shared Sub ErrorMsg(Optional ErrorText As String = "", Optional ex As Exception = Nothing, Optional Project As clsProject = Nothing)
        If IsTimeoutException(ex) Then
            WarningMsg(DbSqlException.TimeoutMsg(ex), "", Nothing, False, "WRDB Warning")
            Return
        End If

        If (TypeOf (ex) Is OutOfMemoryException) Then
            WarningMsg("Available system memory is insufficient to complete this operation. Please reduce the number of records selected and try again.", "", ex, False, "WRDB Warning")
            Return
        End If

        If ex IsNot Nothing Then
            If TypeOf (ex) Is OperationCanceledException OrElse ex.Message.Contains("The wait operation timed out") OrElse ex.Message.Contains("cancelled by user") Then
                WarningMsg("Background task was successfully cancelled or a database timeout has occurred (you can increase your database timeout setting using Project or Application Preferences).", "", Nothing, False, "WRDB Warning")
                Return
            End If
        End If

        Beep()

        Dim errDialog As New frmError(ErrorText, ex, Project)
        errDialog.ShowDialog()

    End Sub

    ''' <summary>
    ''' Adds the SQL text under its own heading when SQLString is not empty, then delegates to the
    ''' other overload. For example, "Load failed" with "SELECT 1" becomes "Load failed\n\nThe SQL
    ''' statement was:\n\nSELECT 1\n\n" with literal \n markers.
    ''' </summary>
    Public Shared Sub ErrorMsg(Optional ErrorText As String = "", Optional SQLString As String = "", Optional ex As Exception = Nothing, Optional Project As clsProject = Nothing)
        ErrorMsg($"{ErrorText}" & IIf(SQLString = "", "", $"\n\nThe SQL statement was:\n\n{SQLString}\n\n"), ex, Project)
    End Sub

    Private Sub frmError_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        SaveWindowPos("EXTDATA", Me)
    End Sub

    Private Sub frmError_Load(sender As Object, e As EventArgs) Handles Me.Load

        If Not Me.DesignMode() Then

            ' Restores the size and position saved under the same key that FormClosed writes back.
            GetWindowPos("EXTDATA", Me, ApplicationSettings.SingleScreen)

            Dim px As String = "".PadRight(80, "=")
            Dim px2 As String = "".PadRight(50, "~")

            ' The text box starts with the error text only; details and preferences are appended
            ' at the end of Load.
            Me.txtErrorMsg.Text = Me._ErrorText.ToFmt()

            Me._FullMsg = $"{px}\n\n{Me.lblHeading.Text}\n{Me.lblVersion.Text}\n\n{Me._ErrorText}\n".ToFmt

            ' Without an exception the detail link is hidden, and _ErrorDetails and
            ' _PreferenceList stay empty.
            If Me._Ex Is Nothing Then
                Me.lnkDetail.Visible = False
            Else

                Dim Asm As Assembly = System.Reflection.Assembly.GetExecutingAssembly()
                ' Assembly location, version and file timestamp go only into _FullMsg, so they
                ' reach the log and clipboard but not the text box or email.
                Me._FullMsg &= $"\n{px2}\n\nInformation about the executing assembly:\nFull Name: {Asm.Location.Replace("\", "\\")}\nVersion: {Asm.GetName.Version}\nLast Updated: {File.GetLastWriteTime(Asm.Location):g}".ToFmt
                Asm = Nothing

                Dim sb As New StringBuilder
                sb.AppendLine("Location where error occurred:")
                sb.AppendLine()
                If Me._Ex.StackTrace IsNot Nothing Then
                    sb.AppendLine(ParseStackTrace(Me._Ex.StackTrace))
                End If
                sb.AppendLine()
                sb.AppendLine("Additional stack trace information:")
                sb.AppendLine()
                ' Taken inside Load, so it describes the call path into this form rather than
                ' where the exception was thrown.
                sb.AppendLine(ParseStackTrace(Environment.StackTrace))

                Me._ErrorDetails = $"\n\n{px2}\n\n{sb.ToString}".ToFmt()

                ' Walks the inner exception chain, adding each message and its filtered stack
                ' trace. This overwrites _Ex, which ends on the innermost exception.
                While Me._Ex.InnerException IsNot Nothing
                    Me._Ex = Me._Ex.InnerException
                    Me._ErrorDetails &= $"{px2}\n\nThe next level inner exception was:\n\n{Me._Ex.Message.Replace("\", "\\")}\n\n".ToFmt
                    If Me._Ex.StackTrace IsNot Nothing Then
                        Me._ErrorDetails &= ("Stack trace information:\n\n" & $"{ParseStackTrace(Me._Ex.StackTrace)}\n\n").ToFmt
                    End If
                End While

                ' Project and preference details appear only when an exception was passed and the
                ' project has a DB object.
                If Me._Project IsNot Nothing AndAlso Me._Project.DB IsNot Nothing Then
                    With Me._Project.DB
                        Me._ErrorDetails &= $"{px2}\n\nProject details:\n\nProject Name: {Me._Project.Name}\nDatabase Type: {.DatabaseType.ToString()}\nData Source: {.DataSource.Replace("\", "\\")}\nDatabase Name: {.DatabaseName}\nSchema: {Me._Project.SchemaVersion.ToString}\nLogin Name: {GetLoginName()}\n".ToFmt
                        Me._PreferenceList = $"\nProject Preferences:\n\n{Me._Project.GetPreferences}\n".ToFmt
                    End With
                End If
            End If

            With Me.txtErrorMsg
                .Text &= Me._ErrorDetails & Me._PreferenceList
            End With

            Me._FullMsg &= Me._ErrorDetails & Me._PreferenceList

            Dim sw As New StreamWriter(Me._LogFile, True)
            sw.WriteLine(Me._FullMsg)
            sw.Close()
            sw.Dispose()

            Me.btnClose.Select()
        End If

    End Sub

    Private Sub lnkCopy_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCopy.LinkClicked
        Try
            ' Copies the full report, including assembly details, not just the visible text; a
            ' clipboard failure shows a message instead of propagating.
            Clipboard.SetDataObject(Me._FullMsg, False)
        Catch ex As Exception
            MessageBox.Show("Unable to copy to clipboard.", "WRDB Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkDetail_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDetail.LinkClicked
        MessageBox.Show(Me._ErrorDetails, "WRDB Error Details", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub lnkEMail_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkEMail.LinkClicked
        ' Opens a new mail in the default handler, with the upper-cased login name in the subject
        ' and the URI-escaped visible text as the body.
        StartProcess($"mailto:support@developer.example?subject=WRDB Error Report from {GetLoginName.ToUpper}&body={Uri.EscapeDataString(Me.txtErrorMsg.Text)}", Nothing)
    End Sub

    Private Sub lnkLogFile_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkLogFile.LinkClicked
        StartProcess(Me._LogFile, Nothing)
    End Sub

    Private Function ParseStackTrace(StackTrace As String) As String
        Dim sb As New StringBuilder
        For Each LogMsg As String In StackTrace.Split(ControlChars.CrLf)
            LogMsg = LogMsg.Trim
            If (LogMsg.StartsWith("at System") Or LogMsg.StartsWith("at Interop")) Then
                Continue For
            Else
                If LogMsg.Contains(":line ") Then
                    Dim fnx As Integer = LogMsg.Trim.IndexOf(" in C:\")
                    Dim ln As Integer = LogMsg.IndexOf(":line")
                    If fnx <> -1 And ln <> -1 Then
                        LogMsg = LogMsg.Substring(3, fnx - 3) & " at " & LogMsg.Substring(ln + 1, LogMsg.Length - (ln + 1))
                    End If
                    sb.AppendLine(LogMsg)
                End If
            End If
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Disables the form and shows the wait cursor while the AI assistant analyses the visible
    ''' report, then restores both.
    ''' </summary>
    Private Async Sub btnAI_Click(sender As Object, e As EventArgs) Handles btnAI.Click

        Extensions_Form.DisableFormInteraction(Me)
        Me.UseWaitCursor = True

        Dim aiAssist As New clsAIAssistant(clsAIAssistant.enumAIType.Errors, Nothing, "", "")

        Dim ErrorLine As String = "Python error in: "
        Dim FileDetail As String = ""
        ' Only the first line is searched; if it names a Python error, the text after "Python
        ' error in: " is passed as the file detail.
        Dim ErrorText As String = SplitString(Me.txtErrorMsg.Text, Environment.NewLine, False, True)(0)
        Dim pos As Integer = ErrorText.IndexOf(ErrorLine)
        If pos <> -1 Then
            FileDetail = ErrorText.Substring(pos + ErrorLine.Length)
        End If
        Dim Result As String = Await aiAssist.GenerateAsync(Me.txtErrorMsg.Text, FileDetail, "")

        Dim subtype As String = ""
        Dim html As String = aiAssist.ExtractCodeFromResponse(Result, subtype)
        ' Only an HTML answer is used: it is written to AI_Error_Help.htm in the WRDB folder,
        ' replacing any earlier copy, and opened. Other subtypes are discarded silently.
        If subtype = "html" Then
            Dim tmpName As String = Path.Combine(WRDBPath(), "AI_Error_Help.htm")
            File.WriteAllText(tmpName, html)
            StartProcess(tmpName, Nothing)
        End If

        aiAssist = Nothing

        Me.UseWaitCursor = False
        Extensions_Form.EnableFormInteraction(Me)

    End Sub

End Class
