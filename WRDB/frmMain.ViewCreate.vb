' Builds and saves a database view that wraps the active table's selected rows with descriptive
' fields from support tables and computed columns for non-detects, statistics, detection limits,
' criteria and exceedances. The menu handler runs in a fixed order. It checks the database type
' and permissions, asks for a name and a description, and drops any view of that name. It then
' builds the inner SELECT from a stored template or from the active table, wraps it in one large
' query and runs a CREATE VIEW. The drop must come before the create so the new definition does
' not collide with an old one.
Imports WRDB.Controls
Imports WRDB.Data
Imports WRDB.Download

Partial Public Class frmMain

    ''' <summary>
    ''' The handler is async so the database checks and statements are awaited without blocking the
    ''' form; every early Exit Sub happens before anything is dropped or created.
    ''' </summary>
    Private Async Sub mnuViewCreate_Click(sender As Object, e As EventArgs) Handles mnuViewCreate.Click
        ' Reads Project once so every later step works against the same project and database
        ' connection.
        Dim proj As clsProject = Project
        ' Access is turned away before any prompt is shown, so Access users never see the
        ' information message or the input boxes.
        If proj.DB.DatabaseType = clsDB.enumDBType.Access Then
            WarningMsg("This feature is not available for Microsoft Access.", "", Nothing, False, "WRDB Warning")
            Exit Sub
        End If
        ' This message comes before the permission check, so users without view privileges still
        ' see it before being refused.
        frmInfoMsg.ShowInfoMsg("Create Saved View", "This will create a new (or overwrite an existing) named view that will be saved in the database. The view will be based upon the selected data from the active table and add additional fields that can be useful to external applications like Power BI, Report Builder, and Excel. Please refer to the documentation about the contents of these additional fields.\n\nAdditional useful fields from multiple support tables will be added to this view (e.g., Station_Name, PCode Units, etc.) that will allow you to create reports or graphs without needing to 'Join' to other tables.\n\nThe RCodes table will be used to determine whether statistics are desired for a given code, whether a record should be considered to be a non-detect value, and if so, how the Result should be calculated for the purposes of computing statistics.\n\nThe new view will also determine criteria limits based on the contents of the PCodes and Criteria support tables. Note that the Project Preference Reporting and Graphing--Criteria Regulatory Group will be used to select criteria overrides from the Criteria table (if they exist). If there are no matching criteria overrides, the criteria found in the PCodes table will be adopted to evaluate whether exceedances have occurred.")
        If proj.HasViewPermissions = False Then
            WarningMsg("You do not currently have permissions to manage views in this database. Contact your database administrator and request privileges to create and delete views.", "", Nothing, False, "WRDB Warning")
            Exit Sub
        End If
        ' The suggested name is the active browser's table name, so pressing OK without typing
        ' reuses it.
        Dim view_name As String = InputBox("Enter the desired name of the new view:", "Create Saved View", ActiveBrowser.TableName)
        ' InputBox returns an empty string on Cancel, so both Cancel and a blank entry stop here;
        ' the name is not trimmed, so a name of only spaces goes on.
        If view_name = "" Then Exit Sub
        ' The prefix is added after the empty check, so the prefix alone can never become the view
        ' name.
        view_name = clsProject.DataPrefix & view_name
        Dim desc As String = InputBox("Enter optional short description:", "Save View", "").Trim()
        ' An empty or whitespace-only description falls back to the full prefixed view name, so
        ' the view always carries some descriptive text.
        If desc = "" Then desc = $"View name: {view_name}"
        desc = $"/* {desc.Replace("*/", "* /")} */"
        ' AndAlso means the overwrite prompt appears only when the view already exists; Cancel
        ' ends the handler, and any other answer falls through to the drop.
        If (Await proj.DB.ViewExistsAsync(view_name)) AndAlso WarningMsg("This view already exists. Do you want to overwrite it?", "", Nothing, False, "WRDB Warning") = DialogResult.Cancel Then Exit Sub
        ' Runs whether or not ViewExistsAsync found the view; the CREATE VIEW below relies on no
        ' view of this name remaining.
        Await proj.DB.DropViewAsync(view_name)

        ' A saved template, when present, supplies the inner SELECT that becomes the dta row
        ' source.
        Dim data_flds As String = ApplicationSettings.GetKey(enumKey.PBISelect, "").ToFmt()
        If data_flds = "" Then
            ' With no template, every column of the active table is used as the row source.
            data_flds = $"SELECT * FROM {ActiveBrowser.FullTableName}"
        End If
        ' Template placeholders are filled from the project: <Data_Fields> gets DataFields(""),
        ' and the loop fills <Data_Fields_1> through <Data_Fields_9> with DataFields("1") to
        ' DataFields("9"); placeholders above 9 are left untouched.
        data_flds = data_flds.Replace("<Data_Fields>", proj.DataFields(""))
        For i As Integer = 1 To 9
            data_flds = data_flds.Replace($"<Data_Fields_{i}>", proj.DataFields(CStr(i))).ToFmt()
        Next i

        ' Every join is LEFT OUTER, so a data row with no matching station, code or criteria is
        ' kept and its support columns come back NULL. A data row that matches several Criteria
        ' rows for its PCode appears once per match. In the criteria columns, a Station_ID match
        ' wins, then each station attribute in the listed order, and otherwise the PCodes limits
        ' apply. Is_Exceedance falls back to -99999 and 99999 when a limit is missing, so a Result
        ' of 5 with no limits gives 0, and 5 against a Max_Criteria of 4 gives 1. For Calc_Result,
        ' a non-detect with Det_Limit 0.2 and Detect_Mult 0.5 yields 0.1. The reg group's single
        ' quotes are doubled to keep the literal intact.
        Dim sql As String = $"
SELECT dta.* /*include all raw data from table first*/
/*
include selected fields from linked support tables
*/
,Stations.Station_Name AS Station_Name
,Stations.Latitude AS Latitude
,Stations.Longitude AS Longitude
,Stations.River_Mile AS River_Mile
,Stations.HUC AS HUC
,PCodes.Anal_Name AS PCode_Name
,{Project.SQLResultUnits()} AS Units
,CCodes.CCode_Name AS CCode_Name
,QCodes.QCode_Name AS QCode_Name
,RCodes.Description AS RCode_Name
,LCodes.Description AS LCode_Name
,SCodes.Description AS SCode_Name
/*
enter 1 if is a non-detect value; 0 otherwise (makes it easy to sum non-detect values)
*/
,CASE
    WHEN dta.RCode IS NULL THEN 0
    WHEN COALESCE(CAST(RCodes.NonDetect_PCode AS INT),0) <> 0 OR COALESCE(CAST(RCodes.NonDetect_Result AS INT),0) <> 0 THEN 1
    ELSE 0
END AS Is_NonDetect
/*
enter 1 if statistics should be calculated; 0 otherwise (makes it easy to sum stat values)
*/
,CASE
    WHEN dta.RCode IS NULL THEN 1
    WHEN COALESCE(CAST(RCodes.Calc_Stats AS INT),0) <> 0 THEN 1
    ELSE 0
END AS Is_CalcStats
/*
detection limit from PCodes table
*/
,CASE
    WHEN dta.PCode IS NULL THEN NULL
    ELSE PCodes.Det_Limit
END AS Det_Limit
/*
sig figs from PCodes table
*/
,CASE
    WHEN dta.PCode IS NULL THEN NULL
    ELSE PCodes.Sig_Figs
END AS Sig_Figs
/*
if is non-detect value then apply appropriate multiplier or NULL if don't want to calculate statistics
*/
,CASE 
    WHEN dta.RCode IS NULL THEN dta.Result
    WHEN RCodes.Calc_Stats IS NULL OR CAST(RCodes.Calc_Stats AS INT)=0 THEN NULL
    WHEN RCodes.Detect_Mult IS NULL THEN dta.Result
    WHEN (dta.Result IS NULL OR CAST(RCodes.NonDetect_PCode AS INT)<>0) AND PCodes.Det_Limit IS NOT NULL THEN PCodes.Det_Limit * RCodes.Detect_Mult
    WHEN dta.Result IS NOT NULL AND CAST(RCodes.NonDetect_Result AS INT)<>0 THEN dta.Result * RCodes.Detect_Mult
    ELSE NULL
END AS Calc_Result
/*
min/max criteria from PCodes table, possibly overridden by Criteria table (but does not yet obey Month_List or Priority columns)
*/
,CASE
    WHEN dta.Station_ID         = Criteria.Station_ID    THEN Criteria.Min_Criteria
    WHEN Stations.Station_Type  = Criteria.Station_Type  THEN Criteria.Min_Criteria
    WHEN Stations.HUC           = Criteria.HUC           THEN Criteria.Min_Criteria
    WHEN Stations.Branch_ID     = Criteria.Branch_ID     THEN Criteria.Min_Criteria
    WHEN Stations.Reach_ID      = Criteria.Reach_ID      THEN Criteria.Min_Criteria
    WHEN Stations.Agency        = Criteria.Agency        THEN Criteria.Min_Criteria
    WHEN Stations.Remarks       = Criteria.Remarks       THEN Criteria.Min_Criteria
    WHEN Stations.Other         = Criteria.Other         THEN Criteria.Min_Criteria
    WHEN Stations.WaterBodyType = Criteria.WaterBodyType THEN Criteria.Min_Criteria
    WHEN Stations.Basin_Name    = Criteria.Basin_Name    THEN Criteria.Min_Criteria
    WHEN Stations.County_Name   = Criteria.County_Name   THEN Criteria.Min_Criteria
    WHEN Stations.EcoRegion     = Criteria.EcoRegion     THEN Criteria.Min_Criteria
    WHEN Stations.PlanRegion    = Criteria.PlanRegion    THEN Criteria.Min_Criteria
    WHEN dta.PCode IS NULL THEN NULL
    ELSE PCodes.Min_Criteria
END AS Min_Criteria
,CASE
    WHEN dta.Station_ID         = Criteria.Station_ID    THEN Criteria.Max_Criteria
    WHEN Stations.Station_Type  = Criteria.Station_Type  THEN Criteria.Max_Criteria
    WHEN Stations.HUC           = Criteria.HUC           THEN Criteria.Max_Criteria
    WHEN Stations.Branch_ID     = Criteria.Branch_ID     THEN Criteria.Max_Criteria
    WHEN Stations.Reach_ID      = Criteria.Reach_ID      THEN Criteria.Max_Criteria
    WHEN Stations.Agency        = Criteria.Agency        THEN Criteria.Max_Criteria
    WHEN Stations.Remarks       = Criteria.Remarks       THEN Criteria.Max_Criteria
    WHEN Stations.Other         = Criteria.Other         THEN Criteria.Max_Criteria
    WHEN Stations.WaterBodyType = Criteria.WaterBodyType THEN Criteria.Max_Criteria
    WHEN Stations.Basin_Name    = Criteria.Basin_Name    THEN Criteria.Max_Criteria
    WHEN Stations.County_Name   = Criteria.County_Name   THEN Criteria.Max_Criteria
    WHEN Stations.EcoRegion     = Criteria.EcoRegion     THEN Criteria.Max_Criteria
    WHEN Stations.PlanRegion    = Criteria.PlanRegion    THEN Criteria.Max_Criteria
    WHEN dta.PCode IS NULL THEN NULL
    ELSE PCodes.Max_Criteria
END AS Max_Criteria
/*
criteria group to identify where the criteria came from
*/
,CASE
    WHEN dta.Station_ID         = Criteria.Station_ID    THEN Criteria.CritGroup
    WHEN Stations.Station_Type  = Criteria.Station_Type  THEN Criteria.CritGroup
    WHEN Stations.HUC           = Criteria.HUC           THEN Criteria.CritGroup
    WHEN Stations.Branch_ID     = Criteria.Branch_ID     THEN Criteria.CritGroup
    WHEN Stations.Reach_ID      = Criteria.Reach_ID      THEN Criteria.CritGroup
    WHEN Stations.Agency        = Criteria.Agency        THEN Criteria.CritGroup
    WHEN Stations.Remarks       = Criteria.Remarks       THEN Criteria.CritGroup
    WHEN Stations.Other         = Criteria.Other         THEN Criteria.CritGroup
    WHEN Stations.WaterBodyType = Criteria.WaterBodyType THEN Criteria.CritGroup
    WHEN Stations.Basin_Name    = Criteria.Basin_Name    THEN Criteria.CritGroup
    WHEN Stations.County_Name   = Criteria.County_Name   THEN Criteria.CritGroup
    WHEN Stations.EcoRegion     = Criteria.EcoRegion     THEN Criteria.CritGroup
    WHEN Stations.PlanRegion    = Criteria.PlanRegion    THEN Criteria.CritGroup
    WHEN dta.PCode IS NULL THEN NULL
/*    ELSE {proj.DB.SQLCastAs("'PCODE TABLE'", clsDB.enumCastType.String_, 60)}*/ --doesn't always work with Oracle 
    ELSE {proj.DB.SQLLiteral("PCODE TABLE")}
END AS CritGroup
/*
enter 1 if is an exceedance; 0 otherwise (makes it easy to sum exceedance values)
*/
,CASE
    WHEN dta.Result IS NULL OR dta.PCode IS NULL THEN 0
    WHEN dta.Result < COALESCE(
        CASE
        WHEN dta.Station_ID         = Criteria.Station_ID    THEN Criteria.Min_Criteria
        WHEN Stations.Station_Type  = Criteria.Station_Type  THEN Criteria.Min_Criteria
        WHEN Stations.HUC           = Criteria.HUC           THEN Criteria.Min_Criteria
        WHEN Stations.Branch_ID     = Criteria.Branch_ID     THEN Criteria.Min_Criteria
        WHEN Stations.Reach_ID      = Criteria.Reach_ID      THEN Criteria.Min_Criteria
        WHEN Stations.Agency        = Criteria.Agency        THEN Criteria.Min_Criteria
        WHEN Stations.Remarks       = Criteria.Remarks       THEN Criteria.Min_Criteria
        WHEN Stations.Other         = Criteria.Other         THEN Criteria.Min_Criteria
        WHEN Stations.WaterBodyType = Criteria.WaterBodyType THEN Criteria.Min_Criteria
        WHEN Stations.Basin_Name    = Criteria.Basin_Name    THEN Criteria.Min_Criteria
        WHEN Stations.County_Name   = Criteria.County_Name   THEN Criteria.Min_Criteria
        WHEN Stations.EcoRegion     = Criteria.EcoRegion     THEN Criteria.Min_Criteria
        WHEN Stations.PlanRegion    = Criteria.PlanRegion    THEN Criteria.Min_Criteria
        WHEN dta.PCode IS NULL THEN NULL
        ELSE PCodes.Min_Criteria
        END,-99999) THEN 1
    WHEN dta.Result > COALESCE(
        CASE
        WHEN dta.Station_ID         = Criteria.Station_ID    THEN Criteria.Max_Criteria
        WHEN Stations.Station_Type  = Criteria.Station_Type  THEN Criteria.Max_Criteria
        WHEN Stations.HUC           = Criteria.HUC           THEN Criteria.Max_Criteria
        WHEN Stations.Branch_ID     = Criteria.Branch_ID     THEN Criteria.Max_Criteria
        WHEN Stations.Reach_ID      = Criteria.Reach_ID      THEN Criteria.Max_Criteria
        WHEN Stations.Agency        = Criteria.Agency        THEN Criteria.Max_Criteria
        WHEN Stations.Remarks       = Criteria.Remarks       THEN Criteria.Max_Criteria
        WHEN Stations.Other         = Criteria.Other         THEN Criteria.Max_Criteria
        WHEN Stations.WaterBodyType = Criteria.WaterBodyType THEN Criteria.Max_Criteria
        WHEN Stations.Basin_Name    = Criteria.Basin_Name    THEN Criteria.Max_Criteria
        WHEN Stations.County_Name   = Criteria.County_Name   THEN Criteria.Max_Criteria
        WHEN Stations.EcoRegion     = Criteria.EcoRegion     THEN Criteria.Max_Criteria
        WHEN Stations.PlanRegion    = Criteria.PlanRegion    THEN Criteria.Max_Criteria
        WHEN dta.PCode IS NULL THEN NULL
        ELSE PCodes.Max_Criteria
        END,99999) THEN 1
    ELSE 0
END AS Is_Exceedance
FROM ({data_flds}) dta 
    LEFT OUTER JOIN Stations ON dta.Station_ID = Stations.Station_ID
    LEFT OUTER JOIN PCodes ON dta.PCode = PCodes.PCode
    LEFT OUTER JOIN RCodes ON dta.RCode = RCodes.RCode
    LEFT OUTER JOIN CCodes ON dta.CCode = CCodes.CCode
    LEFT OUTER JOIN QCodes ON dta.QCode = QCodes.QCode
    LEFT OUTER JOIN Validation LCodes ON dta.LCode = LCodes.Valid_Value AND LCodes.Field_Name = 'LCODE'
    LEFT OUTER JOIN Validation SCodes ON dta.SCode = SCodes.Valid_Value AND SCodes.Field_Name = 'SCODE'
    LEFT OUTER JOIN Criteria ON dta.PCode=Criteria.PCode AND (Criteria.RegGroup='{Project.CriteriaRegGroup.Replace("'", "''")}' OR Criteria.RegGroup IS NULL)"
        ' The description comment sits between AS and the SELECT, and the name goes through
        ' AddBrackets, so a name with spaces or reserved words can still be used as an identifier.
        sql = $"CREATE VIEW {proj.DB.AddBrackets(view_name)} AS \n\n{desc}\n{sql}".ToFmt()
        ' The statement returns no rows, and this handler shows no confirmation after it finishes.
        Await proj.DB.ExecuteNonQueryAsync(sql)
    End Sub

End Class
