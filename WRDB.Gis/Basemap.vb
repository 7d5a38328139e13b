' Opens the GIS window and supplies a property-grid dropdown of field names. Both ShowGIS
' overloads replace GISForm with a new frmGIS and choose between modal display and owned modeless
' display. FieldListConverter reads the column names of CurrentLayer's data table each time the
' values are requested.
Imports System.ComponentModel
Imports NetTopologySuite.Geometries

''' <summary>
'''用于显示GIS界面的类。
''' </summary>
''' <remarks></remarks>

Public Class clsGIS

    ''' <summary>
    ''' 显示GIS界面
    ''' </summary>
    ''' <param name="OwnerForm">上级窗体</param>
    ''' <param name="GisFile">GIS项目文件</param>
    ''' <param name="LoadLast">是否加载上一次的工程</param>
    ''' <remarks></remarks>
    Public Sub ShowGIS(OwnerForm As Form, GisFile As String, LoadLast As Boolean)

        ' GISForm is cleared before the new form is built, so if the frmGIS constructor throws,
        ' the variable no longer refers to an earlier form.
        GISForm = Nothing

        GISForm = New frmGIS(GisFile, LoadLast)

        With GISForm
            ' With no owner, the form is shown modally and the call returns only after it closes.
            ' With an owner, it is shown modelessly, stays above the owner, and the call returns
            ' at once.
            If OwnerForm Is Nothing Then
                .ShowDialog()
            Else
                .Show(OwnerForm)
            End If
        End With

    End Sub

    ''' <summary>
    ''' 显示GIS界面
    ''' </summary>
    ''' <param name="OwnerForm">上级窗体</param>
    ''' <param name="Mode">模式</param>
    ''' <param name="StationList">测站</param>
    ''' <param name="Basemap">底图</param>
    ''' <remarks></remarks>
    Public Sub ShowGIS(OwnerForm As Form, Mode As frmGIS.enumMode, StationList As List(Of String), Basemap As String)

        GISForm = Nothing

        ' The display rule matches the other overload; only the constructor arguments differ.
        GISForm = New frmGIS(Mode, StationList, Basemap)

        With GISForm
            If OwnerForm Is Nothing Then
                .ShowDialog()
            Else
                .Show(OwnerForm)
            End If
        End With

    End Sub

End Class

Public Class FieldListConverter
    Inherits TypeConverter

    ''' <summary>
    ''' The list is rebuilt on every request, and "(None)" is sorted together with the column names
    ''' rather than pinned first. A table with no columns yields only "(None)".
    ''' </summary>
    Public Overrides Function GetStandardValues(context As ITypeDescriptorContext) As StandardValuesCollection

        Dim ls As New List(Of String)
        ls.Add("(None)")
        For i = 0 To CurrentLayer.DataSet.DataTable.Columns.Count - 1
            ls.Add(CurrentLayer.DataSet.DataTable.Columns(i).ColumnName)
        Next
        ls.Sort()
        Return New StandardValuesCollection(ls)

    End Function

    ''' <summary>
    ''' Returning True makes the property editor accept only values from the list, not free text.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive(context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValuesSupported(context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

End Class
