Imports OfficeOpenXml

''' <summary>
''' Reads a sheet of an Excel workbook (.xlsx) through EPPlus, row by row: the first row holds the field names and each
''' cell is read as the text the sheet shows (as Excel saves it to a tab-delimited text file). TableNames lists the
''' sheets; the first is read unless ActiveTable names another.
''' </summary>
Public Class clsDataExcel
    Inherits clsData

    Private Package As ExcelPackage
    Private Sheet As ExcelWorksheet

    Public Overrides Sub Initialize(_Filename As String)
        MyBase.Initialize(_Filename)
        Package = New ExcelPackage(New IO.FileInfo(_Filename))
        mTableNames.AddRange(Package.Workbook.Worksheets.Select(Function(ws) ws.Name))
        ActiveTable = mTableNames.FirstOrDefault
    End Sub

    Public Overrides Property ActiveTable As String
        Get
            Return MyBase.ActiveTable
        End Get
        Set(value As String)
            MyBase.ActiveTable = value
            Sheet = Package.Workbook.Worksheets(value)
            mFieldNames.Clear()
            mFieldNames.AddRange(RowItems(1))
            Rewind()
        End Set
    End Property

    ''' <summary>The shown text of the row's cells, from column A to the sheet's last column.</summary>
    Private Function RowItems(Row As Integer) As IEnumerable(Of String)
        If Sheet?.Dimension Is Nothing Then Return {}
        Return Enumerable.Range(1, Sheet.Dimension.End.Column).Select(Function(c) Sheet.Cells(Row, c).Text.Trim)
    End Function

    ''' <summary>The next row under the field names; False after the sheet's last row.</summary>
    Public Overrides Function Read() As Boolean
        If Sheet?.Dimension Is Nothing OrElse mRecordNum + 3 > Sheet.Dimension.End.Row Then Return False
        MyBase.Read()
        mItems.Clear()
        mItems.AddRange(RowItems(mRecordNum + 2))
        Return True
    End Function

    Public Overrides Sub Close()
        Package?.Dispose()
    End Sub

End Class
