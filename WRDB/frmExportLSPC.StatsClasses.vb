' Defines the kind of statistic exported (concentration or load), a holder for statistics computed
' over a list of values, and a comparer for sorting grid rows. The comparer orders rows by the
' first cell's text, breaks ties with the date in the second cell, and negates the result for
' descending order.
Imports WRDB.Data

Partial Public Class frmExportLSPC
    Inherits System.Windows.Forms.Form

    Public Enum enumStatType
        Conc
        Load
    End Enum

End Class

#Region "Helper class for Export Screen - Stats and Data"
    Friend Class clsStats
        ''' <summary>
        ''' A new instance starts with Source set to Unknown, since it is the enum's first,
        ''' zero-valued member.
        ''' </summary>
        Public Enum enumSource
            Unknown
            FoundData
            Annual
            Defaults
        End Enum
        Public Source As enumSource
        Public NumOutliers As Integer
        Public Items As New List(Of Double)
        Public Max, Min, Avg, StdDev As Double
    End Class
#End Region

#Region "Atmos Deposition Grid Sort on column header click "
    Public Class ARowComparer
        Implements IComparer

        Private ReadOnly sortOrderModifier As Integer = 1

        ''' <summary>
        ''' SortOrder.None matches neither branch and keeps the modifier at 1, so it sorts
        ''' ascending.
        ''' </summary>
        Public Sub New(ByVal sortOrder As SortOrder)
            If sortOrder = SortOrder.Descending Then
                sortOrderModifier = -1
            ElseIf sortOrder = SortOrder.Ascending Then
                sortOrderModifier = 1
            End If
        End Sub

        ''' <summary>
        ''' Example: equal names whose dates compare as 1 give -1 when the order is Descending, so x
        ''' is placed before y.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare


            Dim DataGridViewRow1 As DataGridViewRow = CType(x, DataGridViewRow)
            Dim DataGridViewRow2 As DataGridViewRow = CType(y, DataGridViewRow)

            ' Try to sort based on the first column.
            Dim CompareResult As Integer = String.Compare(CType(DataGridViewRow1.Cells(0).Value, String), CType(DataGridViewRow2.Cells(0).Value, String))

            ' If the first column values are equal, sort based on the date in the second column.
            If CompareResult = 0 Then
                CompareResult = Date.Compare(CType(DataGridViewRow1.Cells(1).Value, Date), CType(DataGridViewRow2.Cells(1).Value, Date))
            End If

            ' Return the result adjusted by the sort order.
            Return CompareResult * Me.sortOrderModifier

        End Function
    End Class
#End Region
