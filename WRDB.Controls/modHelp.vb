''' <summary>
''' Opens the program's manuals (PDF files in the Help folder beside the program) with the system's file opener.
''' The manuals are known under several names; each name stands for one of three files.
''' </summary>
Public Module modHelp

    Public Enum enumHelpManuals
        WRDB
        Graph
        WRDBTasksHelp
        ' Other names of the main WRDB user's manual
        Main = WRDB
        MainManual = WRDB
        Primary = WRDB
        RefDoc = WRDB
        UserGuide = WRDB
        UserManual = WRDB
        User_Manual = WRDB
        UsersG = WRDB
        UsersGuide = WRDB
        WRDB6 = WRDB
        WRDBHelp = WRDB
        WRDB_6_0_Users_Manual = WRDB
        WaterRights = WRDB
        WebHelp = WRDB
        eUserManual = WRDB
        manWRDB = WRDB
        ore_reports_manual = WRDB
        wrdb1 = WRDB
        ' Other name of the graphing manual
        GraphUser = Graph
    End Enum

    ''' <summary>
    ''' The manual's sections that the forms point at (shown in the message when the manual cannot be opened).
    ''' </summary>
    Public Enum enumHelpTopics
        Contents
        AI
        BuildGroups
        CalcMissing
        Calculate_Trophic_State_Index
        CreateProject
        FrmCalc
        GIS
        General_Graph_Print_Multiples_WRDB_Lab_Setup_PDB_Menu_1
        GeneratingAnnualSeries
        MoreCriteria
        Preferences
        ReportGenerator
        SelectData
        SelectSQL
        Statistics
        SynthCalc
        TablesGrid
        UserDefault
        dlgImage
        eFileOpen
        frmCalcLSI
        frmCalcNew
        frmDBExplorer
        frmImportGIS
        frmLowFlow
        htmGetting_Started
        import_download
        summarize_frequency_data
        WrdbStartForm
    End Enum

    ''' <summary>
    ''' Full path of a manual's file: Help\WRDB.pdf, Help\WRDBGraph.pdf or Help\WRDBTasks.pdf under DLLPath.
    ''' </summary>
    Public Function HelpFileName(Manual As enumHelpManuals) As String
        Dim name As String
        Select Case Manual
            Case enumHelpManuals.Graph : name = "WRDBGraph.pdf"
            Case enumHelpManuals.WRDBTasksHelp : name = "WRDBTasks.pdf"
            Case Else : name = "WRDB.pdf"
        End Select
        Return IO.Path.Combine(DLLPath, "Help", name)
    End Function

    Public Sub ShowHelp(Manual As enumHelpManuals, Topic As enumHelpTopics)
        Dim fn As String = HelpFileName(Manual)
        Dim section As String = Topic.ToString.Replace("_", " ")
        If Not IO.File.Exists(fn) Then
            MessageBox.Show(String.Format("The help file for this topic ({0}) was not found:{1}{1}{2}", section, vbCrLf, fn), "Help", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            Process.Start(New ProcessStartInfo(fn) With {.UseShellExecute = True})
        Catch ex As Exception
            MessageBox.Show(String.Format("The help file could not be opened ({0}):{1}{1}{2}", ex.Message, vbCrLf, fn), "Help", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

End Module
