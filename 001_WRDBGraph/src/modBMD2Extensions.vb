' Stand-in member for the BMD2Net stub (stubs/BMD2Net, not this part's folder): the variable table clsTable reads; move it into the stub's clsBMD2 and drop this file.
Imports System.Runtime.CompilerServices

Friend Module modBMD2Extensions

    ''' <summary>Variables of a BMD2 file: VarNum, VarName, VarUnits (the columns of WRDB.Data.clsBMD.GetVariableTable).</summary>
    <Extension()>
    Friend Function GetVariableTable(bmd As BMD2Net.clsBMD2) As DataTable
        Dim dt As New DataTable("Variables")
        dt.Columns.Add("VarNum", GetType(Integer))
        dt.Columns.Add("VarName", GetType(String))
        dt.Columns.Add("VarUnits", GetType(String))
        For v As Integer = 0 To bmd.NumVariables - 1
            dt.Rows.Add(v, bmd.VariableName(v), bmd.VariableUnits(v))
        Next
        Return dt
    End Function

End Module
