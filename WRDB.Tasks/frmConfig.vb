''' <summary>
''' A settings dialog that copies the shared Mail object's message settings and three task flags
''' into its controls on load. It writes them back to Mail and to stored keys through SetKey when OK
''' or Send is clicked. Only the fields for the selected message type, Email or Teams, are loaded or
''' saved, so the other type's stored values stay as they were. Send saves first so its test uses
''' what is on screen, and saving also updates the HideProgress and HideBalloons globals and brings
''' the auto-start menu item of AppContext into line.
''' </summary>
Public Class frmConfig

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        SaveForm()
        ' Cancel only closes, so edits reach Mail and the keys solely through this save or a test
        ' send.
        Me.Close()

    End Sub

    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click

        ' The label is shown and messages are pumped so it paints before the send blocks the UI
        ' thread.
        lblMessage.Visible = True
        Refresh()
        Application.DoEvents()

        ' Saving here means a test send persists the settings even if the dialog is later
        ' cancelled.
        SaveForm()

        If SendMessage("Test message from WRDB Tasks configuration form on " & Now.ToString("g")) Then
            lblMessage.Visible = False
            If Mail.MessageType = enumMessageType.Email Then
                ' Commas get a following space for readability, e.g. "a@x,b@y" is shown as "a@x,
                ' b@y".
                WarningMsg($"Success! Check mailbox(es) {txtRecipientList.Text.Replace(",", ", ")} and add to trusted senders as appropriate.", "", Nothing, False, "WRDB Warning")
            Else
                WarningMsg("Success! Check for new Chat message associated with the Teams URL you created.", "", Nothing, False, "WRDB Warning")
            End If
        Else
            lblMessage.Visible = False
            WarningMsg("Unable to send message; check log for error message.", "", Nothing, False, "WRDB Warning")
        End If

    End Sub

    Private Sub chkHideProgress_CheckedChanged(sender As Object, e As EventArgs) Handles chkHideProgress.CheckedChanged

        ' Balloons can be toggled only while progress is hidden.
        chkHideBalloons.Enabled = chkHideProgress.Checked

    End Sub

    Private Sub chkWindowsSecurity_CheckedChanged(sender As Object, e As EventArgs) Handles chkWindowsSecurity.CheckedChanged

        ' Credentials are cleared on every toggle, in either direction, so old values never carry
        ' over between security modes.
        txtMailUsername.Text = ""
        txtMailPassword.Text = ""

        tblUsernameMail.Visible = Not chkWindowsSecurity.Checked

    End Sub

    Private Sub frmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadForm()

    End Sub

    Private Sub LoadForm()

        With Mail

            ' The combo index is the enum's integer value, so the combo items must stay in enum
            ' order.
            cboMessageType.SelectedIndex = CInt(.MessageType)

            ' Only the active type's boxes are filled; switching the combo later shows the other
            ' panel empty, and saving writes whatever it then holds.
            If .MessageType = enumMessageType.Email Then
                tblEMail.Visible = True
                tblTeams.Visible = False

                chkActivate.Checked = .EnableEMails

                txtMailURL.Text = .URL
                txtPort.Text = CStr(.Port)
                txtMailUsername.Text = .UserName
                txtMailPassword.Text = .Password
                txtRecipientList.Text = .ToList

            Else
                tblEMail.Visible = False
                tblTeams.Visible = True

                txtTeamsURL.Text = .TeamsURL

            End If

        End With

        ' Flags are stored as Boolean text; a missing key yields "False", so these boxes start
        ' cleared.
        chkHideProgress.Checked = CBool(GetKey(enumTaskKey.HideProgress, CStr(False), Nothing))
        chkHideBalloons.Checked = CBool(GetKey(enumTaskKey.HideBalloons, CStr(False), Nothing))

        chkAutoStart.Checked = CBool(GetKey(enumTaskKey.RunWRDBTasks, CStr(False), Nothing))

    End Sub

    Private Sub SaveForm()

        With Mail

            .MessageType = CType(cboMessageType.SelectedIndex, enumMessageType)
            SetKey(enumTaskKey.MessageType, CStr(CInt(.MessageType)), Nothing)

            If .MessageType = enumMessageType.Email Then
                .EnableEMails = chkActivate.Checked
                .FromEMail = txtMailUsername.Text
                .FromName = "WRDB Tasks Error Reporting"
                SetKey(enumTaskKey.EMailUsername, txtMailUsername.Text, Nothing)
                .FromAddress = GetKey(enumTaskKey.EMailUsername, "reports@mailhost.example", Nothing)

                .URL = txtMailURL.Text
                ' Val reads leading digits and stops at the first other character, so "587abc"
                ' gives 587 and non-numeric text gives 0.
                .Port = CInt(Val(txtPort.Text))
                .UserName = txtMailUsername.Text
                .Password = txtMailPassword.Text
                .ToList = txtRecipientList.Text

                SetKey(enumTaskKey.EMailPassword, .Password, Nothing)
                SetKey(enumTaskKey.EMailURL, .URL, Nothing)
                SetKey(enumTaskKey.EMailPort, CStr(.Port), Nothing)
                SetKey(enumTaskKey.EMailToList, .ToList, Nothing)
            Else
                .TeamsURL = txtTeamsURL.Text
                SetKey(enumTaskKey.TeamsURL, .TeamsURL, Nothing)
            End If


            ' Written outside the branch, so in Teams mode the EnableEMails value already held by
            ' Mail is saved again unchanged.
            SetKey(enumTaskKey.EMailActivated, CStr(.EnableEMails), Nothing)
        End With

        SetKey(enumTaskKey.HideProgress, CStr(chkHideProgress.Checked), Nothing)
        SetKey(enumTaskKey.HideBalloons, CStr(chkHideBalloons.Checked), Nothing)

        SetKey(enumTaskKey.RunWRDBTasks, CStr(chkAutoStart.Checked), Nothing)

        ' The globals are set directly so the new choice applies without reading the keys back.
        HideProgress = chkHideProgress.Checked
        HideBalloons = chkHideBalloons.Checked

        ' PerformClick runs the menu item's own handler, so it is clicked only when the states
        ' differ; clicking when they already match would invert the choice.
        If AppContext.mnuAutoStart.Checked <> chkAutoStart.Checked Then AppContext.mnuAutoStart.PerformClick()

    End Sub

    Private Sub cboMessageType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMessageType.SelectedIndexChanged
        ' This uses the same index-to-enum ordering as LoadForm; an index of -1 matches neither
        ' value and hides both panels.
        tblEMail.Visible = cboMessageType.SelectedIndex = enumMessageType.Email
        tblTeams.Visible = cboMessageType.SelectedIndex = enumMessageType.Teams

    End Sub

    Private Sub btnEMailHelp_Click(sender As Object, e As EventArgs) Handles btnEMailHelp.Click
        ' VB literals keep \n and \b as plain characters, so any formatting of this text comes
        ' from ToFmt.
        MessageBox.Show("To use the EMail option, you will need to have access to an SMTP server that can send email on your behalf. This may be provided by your email provider or IT department. You will need to know the server address, port number, and any authentication requirements (username and password). By default, the Contoso Labs SMTP server is configured.\n\nEnter a comma-separated list of recipient email addresses. You can also send to a Teams chat using these steps:\n\n\b Select the desired channel, then subcategory (e.g., General)\n\b Click ... and Get email address\n\b Copy only the part of the address inside the <brackets>.".ToFmt, "Message Help", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnTeamsHelp_Click(sender As Object, e As EventArgs) Handles btnTeamsHelp.Click
        MessageBox.Show("To use the Teams option, you will need to have access to a Teams Channel that can receive messages and then set up a Teams Workflow to establish that destination.\n\nTo create a new Team and Channel:\n\n\b Select Chat in left panel; in upper right drop-down select New Team.\n\b Create a new team (e.g., WRDB) and Channel (e.g., WRDB Errors).\n\b Do not add additional members to the team.\n\nTo create a new Workflow:\n\n\b In Teams click Apps on lower left panel and add or select 'Workflows'.\n\b Add a new manual workflow using 'Build from Scratch'\n\b Select trigger 'When a Teams webhook request is received'\n\b Anyone can trigger\n\b Select 'New Step'\n\b Select action 'Post message in a chat or channel'\n\b Post to 'Channel'\n\b Select the team and channel just created.\n\b In the Message field paste the following:\n@{triggerBody()?['title']}\n@{triggerBody()?['text']}\n@{triggerBody()?['timestamp']}\n\nTo acquire the URL to enter in this form:\n\b Select the just-created workflow and click 'Copy webhook link' and paste to this form.".ToFmt, "Message Help", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnTeamsClear_Click(sender As Object, e As EventArgs) Handles btnTeamsClear.Click
        ' Only the box is cleared; the stored URL stays until OK or Send saves.
        txtTeamsURL.Text = ""
    End Sub
End Class
