Option Strict Off
Option Explicit On

Partial Public Class NewDataSet
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableSelected = CType(MyBase.Tables("Selected"),SelectedDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSelected) Is Nothing) Then
                Me.tableSelected.InitVars
            End If
        End If
        Me.tableWorking = CType(MyBase.Tables("Working"),WorkingDataTable)
        If (initTable = true) Then
            If (Not (Me.tableWorking) Is Nothing) Then
                Me.tableWorking.InitVars
            End If
        End If
        Me.tableMaster = CType(MyBase.Tables("Master"),MasterDataTable)
        If (initTable = true) Then
            If (Not (Me.tableMaster) Is Nothing) Then
                Me.tableMaster.InitVars
            End If
        End If
        Me.tableStations = CType(MyBase.Tables("Stations"),StationsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableStations) Is Nothing) Then
                Me.tableStations.InitVars
            End If
        End If
        Me.tablePCodes = CType(MyBase.Tables("PCodes"),PCodesDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePCodes) Is Nothing) Then
                Me.tablePCodes.InitVars
            End If
        End If
        Me.tableCCodes = CType(MyBase.Tables("CCodes"),CCodesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCCodes) Is Nothing) Then
                Me.tableCCodes.InitVars
            End If
        End If
        Me.tableRCodes = CType(MyBase.Tables("RCodes"),RCodesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableRCodes) Is Nothing) Then
                Me.tableRCodes.InitVars
            End If
        End If
        Me.tableQCodes = CType(MyBase.Tables("QCodes"),QCodesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableQCodes) Is Nothing) Then
                Me.tableQCodes.InitVars
            End If
        End If
        Me.tableBranches = CType(MyBase.Tables("Branches"),BranchesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableBranches) Is Nothing) Then
                Me.tableBranches.InitVars
            End If
        End If
        Me.tableStaGrp = CType(MyBase.Tables("StaGrp"),StaGrpDataTable)
        If (initTable = true) Then
            If (Not (Me.tableStaGrp) Is Nothing) Then
                Me.tableStaGrp.InitVars
            End If
        End If
        Me.tablePCodeGrp = CType(MyBase.Tables("PCodeGrp"),PCodeGrpDataTable)
        If (initTable = true) Then
            If (Not (Me.tablePCodeGrp) Is Nothing) Then
                Me.tablePCodeGrp.InitVars
            End If
        End If
        Me.tableConvGrp = CType(MyBase.Tables("ConvGrp"),ConvGrpDataTable)
        If (initTable = true) Then
            If (Not (Me.tableConvGrp) Is Nothing) Then
                Me.tableConvGrp.InitVars
            End If
        End If
        Me.tableAgencies = CType(MyBase.Tables("Agencies"),AgenciesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableAgencies) Is Nothing) Then
                Me.tableAgencies.InitVars
            End If
        End If
        Me.tableFIPSCodes = CType(MyBase.Tables("FIPSCodes"),FIPSCodesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableFIPSCodes) Is Nothing) Then
                Me.tableFIPSCodes.InitVars
            End If
        End If
        Me.tableWQXMethods = CType(MyBase.Tables("WQXMethods"),WQXMethodsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableWQXMethods) Is Nothing) Then
                Me.tableWQXMethods.InitVars
            End If
        End If
        Me.tableValidation = CType(MyBase.Tables("Validation"),ValidationDataTable)
        If (initTable = true) Then
            If (Not (Me.tableValidation) Is Nothing) Then
                Me.tableValidation.InitVars
            End If
        End If
        Me.tableCriteria = CType(MyBase.Tables("Criteria"),CriteriaDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCriteria) Is Nothing) Then
                Me.tableCriteria.InitVars
            End If
        End If
        Me.tableJournal = CType(MyBase.Tables("Journal"),JournalDataTable)
        If (initTable = true) Then
            If (Not (Me.tableJournal) Is Nothing) Then
                Me.tableJournal.InitVars
            End If
        End If
        Me.tableTracking = CType(MyBase.Tables("Tracking"),TrackingDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTracking) Is Nothing) Then
                Me.tableTracking.InitVars
            End If
        End If
        Me.tableSettings = CType(MyBase.Tables("Settings"),SettingsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableSettings) Is Nothing) Then
                Me.tableSettings.InitVars
            End If
        End If
        Me.tableHidden = CType(MyBase.Tables("Hidden"),HiddenDataTable)
        If (initTable = true) Then
            If (Not (Me.tableHidden) Is Nothing) Then
                Me.tableHidden.InitVars
            End If
        End If
        Me.relationRelation6 = Me.Relations("Relation6")
        Me.relationRelation5 = Me.Relations("Relation5")
        Me.relationRelation4 = Me.Relations("Relation4")
        Me.relationRelation3 = Me.Relations("Relation3")
        Me.relationRelation2 = Me.Relations("Relation2")
        Me.relationRelation1 = Me.Relations("Relation1")
        Me.relationRelation12 = Me.Relations("Relation12")
        Me.relationRelation11 = Me.Relations("Relation11")
        Me.relationRelation10 = Me.Relations("Relation10")
        Me.relationRelation9 = Me.Relations("Relation9")
        Me.relationRelation8 = Me.Relations("Relation8")
        Me.relationRelation7 = Me.Relations("Relation7")
        Me.relationRelation18 = Me.Relations("Relation18")
        Me.relationRelation17 = Me.Relations("Relation17")
        Me.relationRelation16 = Me.Relations("Relation16")
        Me.relationRelation15 = Me.Relations("Relation15")
        Me.relationRelation14 = Me.Relations("Relation14")
        Me.relationRelation13 = Me.Relations("Relation13")
        Me.relationRelation22 = Me.Relations("Relation22")
        Me.relationRelation19 = Me.Relations("Relation19")
        Me.relationRelation20 = Me.Relations("Relation20")
        Me.relationRelation21 = Me.Relations("Relation21")
        Me.relationRelation26 = Me.Relations("Relation26")
        Me.relationRelation25 = Me.Relations("Relation25")
        Me.relationRelation24 = Me.Relations("Relation24")
        Me.relationRelation23 = Me.Relations("Relation23")
        Me.relationRelation27 = Me.Relations("Relation27")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "NewDataSet"
        Me.Prefix = ""
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableSelected = New SelectedDataTable()
        MyBase.Tables.Add(Me.tableSelected)
        Me.tableWorking = New WorkingDataTable()
        MyBase.Tables.Add(Me.tableWorking)
        Me.tableMaster = New MasterDataTable()
        MyBase.Tables.Add(Me.tableMaster)
        Me.tableStations = New StationsDataTable()
        MyBase.Tables.Add(Me.tableStations)
        Me.tablePCodes = New PCodesDataTable()
        MyBase.Tables.Add(Me.tablePCodes)
        Me.tableCCodes = New CCodesDataTable()
        MyBase.Tables.Add(Me.tableCCodes)
        Me.tableRCodes = New RCodesDataTable()
        MyBase.Tables.Add(Me.tableRCodes)
        Me.tableQCodes = New QCodesDataTable()
        MyBase.Tables.Add(Me.tableQCodes)
        Me.tableBranches = New BranchesDataTable()
        MyBase.Tables.Add(Me.tableBranches)
        Me.tableStaGrp = New StaGrpDataTable()
        MyBase.Tables.Add(Me.tableStaGrp)
        Me.tablePCodeGrp = New PCodeGrpDataTable()
        MyBase.Tables.Add(Me.tablePCodeGrp)
        Me.tableConvGrp = New ConvGrpDataTable()
        MyBase.Tables.Add(Me.tableConvGrp)
        Me.tableAgencies = New AgenciesDataTable()
        MyBase.Tables.Add(Me.tableAgencies)
        Me.tableFIPSCodes = New FIPSCodesDataTable()
        MyBase.Tables.Add(Me.tableFIPSCodes)
        Me.tableWQXMethods = New WQXMethodsDataTable()
        MyBase.Tables.Add(Me.tableWQXMethods)
        Me.tableValidation = New ValidationDataTable()
        MyBase.Tables.Add(Me.tableValidation)
        Me.tableCriteria = New CriteriaDataTable()
        MyBase.Tables.Add(Me.tableCriteria)
        Me.tableJournal = New JournalDataTable()
        MyBase.Tables.Add(Me.tableJournal)
        Me.tableTracking = New TrackingDataTable()
        MyBase.Tables.Add(Me.tableTracking)
        Me.tableSettings = New SettingsDataTable()
        MyBase.Tables.Add(Me.tableSettings)
        Me.tableHidden = New HiddenDataTable()
        MyBase.Tables.Add(Me.tableHidden)
        Dim fkc As Global.System.Data.ForeignKeyConstraint
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation6", New Global.System.Data.DataColumn() {Me.tableAgencies.AgencyColumn}, New Global.System.Data.DataColumn() {Me.tableSelected.AgencyColumn})
        Me.tableSelected.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation5", New Global.System.Data.DataColumn() {Me.tableQCodes.QCodeColumn}, New Global.System.Data.DataColumn() {Me.tableSelected.QCodeColumn})
        Me.tableSelected.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation4", New Global.System.Data.DataColumn() {Me.tableRCodes.RCodeColumn}, New Global.System.Data.DataColumn() {Me.tableSelected.RCodeColumn})
        Me.tableSelected.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation3", New Global.System.Data.DataColumn() {Me.tableCCodes.CCodeColumn}, New Global.System.Data.DataColumn() {Me.tableSelected.CCodeColumn})
        Me.tableSelected.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation2", New Global.System.Data.DataColumn() {Me.tablePCodes.PCodeColumn}, New Global.System.Data.DataColumn() {Me.tableSelected.PCodeColumn})
        Me.tableSelected.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation1", New Global.System.Data.DataColumn() {Me.tableStations.Station_IDColumn}, New Global.System.Data.DataColumn() {Me.tableSelected.Station_IDColumn})
        Me.tableSelected.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation12", New Global.System.Data.DataColumn() {Me.tableAgencies.AgencyColumn}, New Global.System.Data.DataColumn() {Me.tableWorking.AgencyColumn})
        Me.tableWorking.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation11", New Global.System.Data.DataColumn() {Me.tableQCodes.QCodeColumn}, New Global.System.Data.DataColumn() {Me.tableWorking.QCodeColumn})
        Me.tableWorking.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation10", New Global.System.Data.DataColumn() {Me.tableRCodes.RCodeColumn}, New Global.System.Data.DataColumn() {Me.tableWorking.RCodeColumn})
        Me.tableWorking.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation9", New Global.System.Data.DataColumn() {Me.tableCCodes.CCodeColumn}, New Global.System.Data.DataColumn() {Me.tableWorking.CCodeColumn})
        Me.tableWorking.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation8", New Global.System.Data.DataColumn() {Me.tablePCodes.PCodeColumn}, New Global.System.Data.DataColumn() {Me.tableWorking.PCodeColumn})
        Me.tableWorking.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation7", New Global.System.Data.DataColumn() {Me.tableStations.Station_IDColumn}, New Global.System.Data.DataColumn() {Me.tableWorking.Station_IDColumn})
        Me.tableWorking.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation18", New Global.System.Data.DataColumn() {Me.tableAgencies.AgencyColumn}, New Global.System.Data.DataColumn() {Me.tableMaster.AgencyColumn})
        Me.tableMaster.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation17", New Global.System.Data.DataColumn() {Me.tableQCodes.QCodeColumn}, New Global.System.Data.DataColumn() {Me.tableMaster.QCodeColumn})
        Me.tableMaster.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation16", New Global.System.Data.DataColumn() {Me.tableRCodes.RCodeColumn}, New Global.System.Data.DataColumn() {Me.tableMaster.RCodeColumn})
        Me.tableMaster.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation15", New Global.System.Data.DataColumn() {Me.tableCCodes.CCodeColumn}, New Global.System.Data.DataColumn() {Me.tableMaster.CCodeColumn})
        Me.tableMaster.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation14", New Global.System.Data.DataColumn() {Me.tablePCodes.PCodeColumn}, New Global.System.Data.DataColumn() {Me.tableMaster.PCodeColumn})
        Me.tableMaster.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation13", New Global.System.Data.DataColumn() {Me.tableStations.Station_IDColumn}, New Global.System.Data.DataColumn() {Me.tableMaster.Station_IDColumn})
        Me.tableMaster.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation22", New Global.System.Data.DataColumn() {Me.tableFIPSCodes.FIPS_CodeColumn}, New Global.System.Data.DataColumn() {Me.tableStations.FIPS_CodeColumn})
        Me.tableStations.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation19", New Global.System.Data.DataColumn() {Me.tableBranches.Branch_IDColumn}, New Global.System.Data.DataColumn() {Me.tableStations.Branch_IDColumn})
        Me.tableStations.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation20", New Global.System.Data.DataColumn() {Me.tableStations.Station_IDColumn}, New Global.System.Data.DataColumn() {Me.tableStaGrp.Station_IDColumn})
        Me.tableStaGrp.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation21", New Global.System.Data.DataColumn() {Me.tablePCodes.PCodeColumn}, New Global.System.Data.DataColumn() {Me.tablePCodeGrp.PCodeColumn})
        Me.tablePCodeGrp.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation26", New Global.System.Data.DataColumn() {Me.tableAgencies.AgencyColumn}, New Global.System.Data.DataColumn() {Me.tableCriteria.AgencyColumn})
        Me.tableCriteria.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation25", New Global.System.Data.DataColumn() {Me.tableBranches.Branch_IDColumn}, New Global.System.Data.DataColumn() {Me.tableCriteria.Branch_IDColumn})
        Me.tableCriteria.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation24", New Global.System.Data.DataColumn() {Me.tablePCodes.PCodeColumn}, New Global.System.Data.DataColumn() {Me.tableCriteria.PCodeColumn})
        Me.tableCriteria.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation23", New Global.System.Data.DataColumn() {Me.tableStations.Station_IDColumn}, New Global.System.Data.DataColumn() {Me.tableCriteria.Station_IDColumn})
        Me.tableCriteria.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        fkc = New Global.System.Data.ForeignKeyConstraint("Relation27", New Global.System.Data.DataColumn() {Me.tableQCodes.QCodeColumn}, New Global.System.Data.DataColumn() {Me.tableTracking.QCodeColumn})
        Me.tableTracking.Constraints.Add(fkc)
        fkc.AcceptRejectRule = Global.System.Data.AcceptRejectRule.None
        fkc.DeleteRule = Global.System.Data.Rule.Cascade
        fkc.UpdateRule = Global.System.Data.Rule.Cascade
        Me.relationRelation6 = New Global.System.Data.DataRelation("Relation6", New Global.System.Data.DataColumn() {Me.tableAgencies.AgencyColumn}, New Global.System.Data.DataColumn() {Me.tableSelected.AgencyColumn}, false)
        Me.Relations.Add(Me.relationRelation6)
        Me.relationRelation5 = New Global.System.Data.DataRelation("Relation5", New Global.System.Data.DataColumn() {Me.tableQCodes.QCodeColumn}, New Global.System.Data.DataColumn() {Me.tableSelected.QCodeColumn}, false)
        Me.Relations.Add(Me.relationRelation5)
        Me.relationRelation4 = New Global.System.Data.DataRelation("Relation4", New Global.System.Data.DataColumn() {Me.tableRCodes.RCodeColumn}, New Global.System.Data.DataColumn() {Me.tableSelected.RCodeColumn}, false)
        Me.Relations.Add(Me.relationRelation4)
        Me.relationRelation3 = New Global.System.Data.DataRelation("Relation3", New Global.System.Data.DataColumn() {Me.tableCCodes.CCodeColumn}, New Global.System.Data.DataColumn() {Me.tableSelected.CCodeColumn}, false)
        Me.Relations.Add(Me.relationRelation3)
        Me.relationRelation2 = New Global.System.Data.DataRelation("Relation2", New Global.System.Data.DataColumn() {Me.tablePCodes.PCodeColumn}, New Global.System.Data.DataColumn() {Me.tableSelected.PCodeColumn}, false)
        Me.Relations.Add(Me.relationRelation2)
        Me.relationRelation1 = New Global.System.Data.DataRelation("Relation1", New Global.System.Data.DataColumn() {Me.tableStations.Station_IDColumn}, New Global.System.Data.DataColumn() {Me.tableSelected.Station_IDColumn}, false)
        Me.Relations.Add(Me.relationRelation1)
        Me.relationRelation12 = New Global.System.Data.DataRelation("Relation12", New Global.System.Data.DataColumn() {Me.tableAgencies.AgencyColumn}, New Global.System.Data.DataColumn() {Me.tableWorking.AgencyColumn}, false)
        Me.Relations.Add(Me.relationRelation12)
        Me.relationRelation11 = New Global.System.Data.DataRelation("Relation11", New Global.System.Data.DataColumn() {Me.tableQCodes.QCodeColumn}, New Global.System.Data.DataColumn() {Me.tableWorking.QCodeColumn}, false)
        Me.Relations.Add(Me.relationRelation11)
        Me.relationRelation10 = New Global.System.Data.DataRelation("Relation10", New Global.System.Data.DataColumn() {Me.tableRCodes.RCodeColumn}, New Global.System.Data.DataColumn() {Me.tableWorking.RCodeColumn}, false)
        Me.Relations.Add(Me.relationRelation10)
        Me.relationRelation9 = New Global.System.Data.DataRelation("Relation9", New Global.System.Data.DataColumn() {Me.tableCCodes.CCodeColumn}, New Global.System.Data.DataColumn() {Me.tableWorking.CCodeColumn}, false)
        Me.Relations.Add(Me.relationRelation9)
        Me.relationRelation8 = New Global.System.Data.DataRelation("Relation8", New Global.System.Data.DataColumn() {Me.tablePCodes.PCodeColumn}, New Global.System.Data.DataColumn() {Me.tableWorking.PCodeColumn}, false)
        Me.Relations.Add(Me.relationRelation8)
        Me.relationRelation7 = New Global.System.Data.DataRelation("Relation7", New Global.System.Data.DataColumn() {Me.tableStations.Station_IDColumn}, New Global.System.Data.DataColumn() {Me.tableWorking.Station_IDColumn}, false)
        Me.Relations.Add(Me.relationRelation7)
        Me.relationRelation18 = New Global.System.Data.DataRelation("Relation18", New Global.System.Data.DataColumn() {Me.tableAgencies.AgencyColumn}, New Global.System.Data.DataColumn() {Me.tableMaster.AgencyColumn}, false)
        Me.Relations.Add(Me.relationRelation18)
        Me.relationRelation17 = New Global.System.Data.DataRelation("Relation17", New Global.System.Data.DataColumn() {Me.tableQCodes.QCodeColumn}, New Global.System.Data.DataColumn() {Me.tableMaster.QCodeColumn}, false)
        Me.Relations.Add(Me.relationRelation17)
        Me.relationRelation16 = New Global.System.Data.DataRelation("Relation16", New Global.System.Data.DataColumn() {Me.tableRCodes.RCodeColumn}, New Global.System.Data.DataColumn() {Me.tableMaster.RCodeColumn}, false)
        Me.Relations.Add(Me.relationRelation16)
        Me.relationRelation15 = New Global.System.Data.DataRelation("Relation15", New Global.System.Data.DataColumn() {Me.tableCCodes.CCodeColumn}, New Global.System.Data.DataColumn() {Me.tableMaster.CCodeColumn}, false)
        Me.Relations.Add(Me.relationRelation15)
        Me.relationRelation14 = New Global.System.Data.DataRelation("Relation14", New Global.System.Data.DataColumn() {Me.tablePCodes.PCodeColumn}, New Global.System.Data.DataColumn() {Me.tableMaster.PCodeColumn}, false)
        Me.Relations.Add(Me.relationRelation14)
        Me.relationRelation13 = New Global.System.Data.DataRelation("Relation13", New Global.System.Data.DataColumn() {Me.tableStations.Station_IDColumn}, New Global.System.Data.DataColumn() {Me.tableMaster.Station_IDColumn}, false)
        Me.Relations.Add(Me.relationRelation13)
        Me.relationRelation22 = New Global.System.Data.DataRelation("Relation22", New Global.System.Data.DataColumn() {Me.tableFIPSCodes.FIPS_CodeColumn}, New Global.System.Data.DataColumn() {Me.tableStations.FIPS_CodeColumn}, false)
        Me.Relations.Add(Me.relationRelation22)
        Me.relationRelation19 = New Global.System.Data.DataRelation("Relation19", New Global.System.Data.DataColumn() {Me.tableBranches.Branch_IDColumn}, New Global.System.Data.DataColumn() {Me.tableStations.Branch_IDColumn}, false)
        Me.Relations.Add(Me.relationRelation19)
        Me.relationRelation20 = New Global.System.Data.DataRelation("Relation20", New Global.System.Data.DataColumn() {Me.tableStations.Station_IDColumn}, New Global.System.Data.DataColumn() {Me.tableStaGrp.Station_IDColumn}, false)
        Me.Relations.Add(Me.relationRelation20)
        Me.relationRelation21 = New Global.System.Data.DataRelation("Relation21", New Global.System.Data.DataColumn() {Me.tablePCodes.PCodeColumn}, New Global.System.Data.DataColumn() {Me.tablePCodeGrp.PCodeColumn}, false)
        Me.Relations.Add(Me.relationRelation21)
        Me.relationRelation26 = New Global.System.Data.DataRelation("Relation26", New Global.System.Data.DataColumn() {Me.tableAgencies.AgencyColumn}, New Global.System.Data.DataColumn() {Me.tableCriteria.AgencyColumn}, false)
        Me.Relations.Add(Me.relationRelation26)
        Me.relationRelation25 = New Global.System.Data.DataRelation("Relation25", New Global.System.Data.DataColumn() {Me.tableBranches.Branch_IDColumn}, New Global.System.Data.DataColumn() {Me.tableCriteria.Branch_IDColumn}, false)
        Me.Relations.Add(Me.relationRelation25)
        Me.relationRelation24 = New Global.System.Data.DataRelation("Relation24", New Global.System.Data.DataColumn() {Me.tablePCodes.PCodeColumn}, New Global.System.Data.DataColumn() {Me.tableCriteria.PCodeColumn}, false)
        Me.Relations.Add(Me.relationRelation24)
        Me.relationRelation23 = New Global.System.Data.DataRelation("Relation23", New Global.System.Data.DataColumn() {Me.tableStations.Station_IDColumn}, New Global.System.Data.DataColumn() {Me.tableCriteria.Station_IDColumn}, false)
        Me.Relations.Add(Me.relationRelation23)
        Me.relationRelation27 = New Global.System.Data.DataRelation("Relation27", New Global.System.Data.DataColumn() {Me.tableQCodes.QCodeColumn}, New Global.System.Data.DataColumn() {Me.tableTracking.QCodeColumn}, false)
        Me.Relations.Add(Me.relationRelation27)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Private Function ShouldSerializeSelected() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Private Function ShouldSerializeWorking() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Private Function ShouldSerializeMaster() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Private Function ShouldSerializeStations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Private Function ShouldSerializePCodes() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Private Function ShouldSerializeCCodes() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Private Function ShouldSerializeRCodes() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Private Function ShouldSerializeQCodes() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Private Function ShouldSerializeBranches() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Private Function ShouldSerializeStaGrp() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Private Function ShouldSerializePCodeGrp() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Private Function ShouldSerializeConvGrp() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
    Private Function ShouldSerializeAgencies() As Boolean
        Return false
    End Function
    
End Class
