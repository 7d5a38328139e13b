' Loading the form disables it while the parameter, constituent-code and table pick lists are
' filled asynchronously, saved control values are restored and the saved-calculations INI file is
' opened. The Calculate button is enabled only after all of that succeeds. Two shared helpers
' handle a committed combo box selection: one adds a new PCode to the PCodes table and reselects
' it, and the other creates a new working table and selects it.
Imports System.Runtime.CompilerServices
Imports WRDB.Data
Imports WRDB.Data.clsProject

Partial Public Class frmCalcNew
    Inherits Form

    ''' <summary>
    ''' Initialization
    ''' </summary>
    Private Async Sub frmCalcNew_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Call WRDB.modHighDpiHelper.AdjustControlImagesDpiScale(Me)
            ' The whole form is disabled so no input is accepted until loading finishes.
            Me.Enabled = False
            Using ctx = New WRDB.Data.CancellationTokenSourceEx(Me.Cancellation)
                Dim ct = ctx.Token
                ct.ThrowIfCancellationRequested()

                Me.btnCalc.Enabled = False
                Project.FillPickListReset()
                Await Project.FillPickListAsync(Me.cboPCodeIn, clsProject.SelectedData, _
                                            "PCodes", "PCode", "Anal_Name", "", Nothing, "", False)
                Await Project.FillPickListAsync(Me.cboPCodeIn2, clsProject.SelectedData, _
                                                "PCodes", "PCode", "Anal_Name", "", Nothing, "", False)
                ' Unlike the input lists, the output lists get a "(Create New)" entry, which
                ' PCodeSelectionCommittedAsync turns into a prompt for a new code.
                Await Project.FillPickListAsync(Me.cboPCodeOut, "", "PCodes", "PCode", "Anal_Name", _
                                                "(Create New)", Nothing, "", False)

                Await Project.FillPickListAsync(Me.cboCCodeOut, "", "CCodes", "CCode", "CCode_Name", _
                                                "(Create New)", Nothing, "", True)
                Call RefreshTableList(Me.cboTableName)

                Call GetControlValues("WRDB6", Me)

                Dim SubFolder As String = modCommon.TestNull(Project.PrivateParentDir, WRDBPath())
                Call CreateDirectoryIfNotExists(SubFolder)

                Dim INIFile As String = GetSetting("WRDB6", "Settings", "SavedCalcs",
                                              IO.Path.Combine(SubFolder, "SavedCalcs.ini"))
                ' The stored path is used only if its folder still exists; otherwise
                ' SavedCalcs.ini in SubFolder is used.
                If Not My.Computer.FileSystem.DirectoryExists(IO.Path.GetDirectoryName(INIFile)) Then
                    INIFile = IO.Path.Combine(SubFolder, "SavedCalcs.ini")
                End If
                Me.iniSaved = New clsIniFile(INIFile, True)

                Me.btnCalc.Enabled = True
            End Using
            Me.Enabled = True
        Catch ex As OperationCanceledException
            ' Cancellation ends loading quietly, without an error message.
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(ex.Message, "WRDB Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Enabled = True
        End Try

    End Sub

    Friend Shared Async Function PCodeSelectionCommittedAsync(cbo As ComboBox) As Task(Of Boolean)
        With cbo
            If .Text = "(Create New)" Then
                ' The entry is upper-cased before the checks, so the length test, the duplicate
                ' test and the stored code all use the upper-case form.
                Dim NewPCode As String = InputBox("Enter the new PCode you wish to add (later you can edit the Support table to add the analysis name and other fields):", "Create New PCode").ToUpper
                If NewPCode = "" Then
                    .SelectedIndex = 0
                ElseIf NewPCode.Length > 10 Then
                    WarningMsg("The PCode must be no more than 10 characters.", "", Nothing, False, "WRDB Warning")
                ElseIf Project.DB.GetRecordList("PCodes", "PCode", "").Contains(NewPCode) Then
                    WarningMsg("The PCode you entered already exists.", "", Nothing, False, "WRDB Warning")
                Else
                    ' Single quotes are doubled so that a code such as O'B is stored as literal
                    ' text; the list is then refilled with the new code selected.
                    Await Project.DB.ExecuteNonQueryAsync(String.Format("INSERT INTO {0} (PCode) VALUES ('{1}')", Project.FullTableName(clsProject.enumTableTypes.PCodes), NewPCode.Replace("'", "''")))
                    Await Project.DB.UpdateRecordTimeStampAsync("PCodes", String.Format("WHERE PCode='{0}'", NewPCode.Replace("'", "''")))
                    Await Project.FillPickListAsync(cbo, "", "PCodes", "PCode", "Anal_Name", "(Create New)", NewPCode, "", False)
                End If
            End If
        End With
        Return True
    End Function

    Friend Shared Async Function TableSelectionCommittedAsync(cbo As ComboBox) As Task(Of Boolean)
        With cbo
            If .Text = "(New Table)" Then
                Dim TableName As String = Await MainForm.FileNewWorking(False, MainForm.prog)
                ' An empty name means no table was created, so the selection goes back to the
                ' first item.
                If TableName = "" Then
                    .SelectedIndex = 0
                Else
                    ' The list is refreshed first so that the new name is already among the items
                    ' when .Text is set.
                    RefreshTableList(cbo)
                    .Text = TableName
                End If
            End If
        End With
        Return True
    End Function

End Class
