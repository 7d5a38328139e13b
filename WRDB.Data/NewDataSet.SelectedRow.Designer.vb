Option Strict Off
Option Explicit On

Partial Public Class NewDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class SelectedRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property PQual() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.PQualColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PQual' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.PQualColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Units() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.UnitsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Units' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.UnitsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property LEW_Pct() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSelected.LEW_PctColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LEW_Pct' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.LEW_PctColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Depth_M() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSelected.Depth_MColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Depth_M' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.Depth_MColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Sample_ID() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.Sample_IDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Sample_ID' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.Sample_IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Sample_Type() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.Sample_TypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Sample_Type' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.Sample_TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Test_Type() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.Test_TypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Test_Type' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.Test_TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Agency() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.AgencyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Agency' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.AgencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property CCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.CCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CCode' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.CCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property LCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.LCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LCode' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.LCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property SCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.SCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SCode' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.SCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property QCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.QCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'QCode' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.QCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property RCode() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.RCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RCode' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.RCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Result() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSelected.ResultColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Result' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.ResultColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Comment() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.CommentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Comment' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.CommentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Validated() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableSelected.ValidatedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Validated' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.ValidatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Create_Update() As Date
            Get
                Try 
                    Return CType(Me(Me.tableSelected.Create_UpdateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Create_Update' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.Create_UpdateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Owner() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.OwnerColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Owner' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.OwnerColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Track_ID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableSelected.Track_IDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Track_ID' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.Track_IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Blob_Type() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.Blob_TypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Blob_Type' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.Blob_TypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property Blob() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tableSelected.BlobColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Blob' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.BlobColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property StationName() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.StationNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StationName' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.StationNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property PCodeName() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.PCodeNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PCodeName' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.PCodeNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property IsNonDetect() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableSelected.IsNonDetectColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsNonDetect' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.IsNonDetectColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property IsCalcStats() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableSelected.IsCalcStatsColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsCalcStats' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.IsCalcStatsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property DetectLimit() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSelected.DetectLimitColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DetectLimit' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.DetectLimitColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property CalcResult() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSelected.CalcResultColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CalcResult' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.CalcResultColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property ResultUnits() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.ResultUnitsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultUnits' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.ResultUnitsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property ResultSigFigs() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSelected.ResultSigFigsColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ResultSigFigs' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.ResultSigFigsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property MinCriteria() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSelected.MinCriteriaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MinCriteria' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.MinCriteriaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property MaxCriteria() As Double
            Get
                Try 
                    Return CType(Me(Me.tableSelected.MaxCriteriaColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaxCriteria' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.MaxCriteriaColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property CritGroup() As String
            Get
                Try 
                    Return CType(Me(Me.tableSelected.CritGroupColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CritGroup' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.CritGroupColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property IsExceedance() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tableSelected.IsExceedanceColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsExceedance' in table 'Selected' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableSelected.IsExceedanceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property AgenciesRow() As AgenciesRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("Relation6")),AgenciesRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("Relation6"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property QCodesRow() As QCodesRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("Relation5")),QCodesRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("Relation5"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property RCodesRow() As RCodesRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("Relation4")),RCodesRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("Relation4"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property CCodesRow() As CCodesRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("Relation3")),CCodesRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("Relation3"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property PCodesRow() As PCodesRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("Relation2")),PCodesRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("Relation2"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Property StationsRow() As StationsRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("Relation1")),StationsRow)
            End Get
            Set
                Me.SetParentRow(value, Me.Table.ParentRelations("Relation1"))
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsPQualNull() As Boolean
            Return Me.IsNull(Me.tableSelected.PQualColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetPQualNull()
            Me(Me.tableSelected.PQualColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsUnitsNull() As Boolean
            Return Me.IsNull(Me.tableSelected.UnitsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetUnitsNull()
            Me(Me.tableSelected.UnitsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsLEW_PctNull() As Boolean
            Return Me.IsNull(Me.tableSelected.LEW_PctColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetLEW_PctNull()
            Me(Me.tableSelected.LEW_PctColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Function IsDepth_MNull() As Boolean
            Return Me.IsNull(Me.tableSelected.Depth_MColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "18.0.0.0")>  _
        Public Sub SetDepth_MNull()
            Me(Me.tableSelected.Depth_MColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
End Class
