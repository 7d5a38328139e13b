' Builds a row filter for a DataGridView that the caller supplies through the DataGrid field. On
' load, the form lists the names of the grid's visible columns. Each Add appends a clause for the
' chosen column to the filter text, joined with AND. ResetFilter then wraps the grid's data source
' in a new BindingSource that carries that text as its Filter. Clearing the filter, or editing and
' leaving the filter box, re-runs ResetFilter the same way.
Imports WRDB.Controls
Imports WRDB.Data

Public Class frmFilter
    ''' <summary>
    ''' Must be set before the form loads, because loading and every filter step read it.
    ''' </summary>
    Public DataGrid As DataGridView

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click

        ' Removes the current filter

        txtFilterString.Text = ""
        ResetFilter()

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Dim curFilter As String = txtFilterString.Text
        Dim curColumn As String = cboColumnName.Text

        ' Returns the filter string for the datagrid
        If curFilter <> "" Then
            curFilter = curFilter & " AND "
        End If

        ' Text containing NULL in any case is appended as typed, so entering "IS NULL" gives "Col
        ' IS NULL".
        If txtSearchString.Text.ToUpper.Contains("NULL") Then
            curFilter &= String.Format("{0} {1}", curColumn, txtSearchString.Text)
        Else
            If Me.DataGrid.Columns(curColumn).ValueType Is GetType(System.String) Then
                curFilter &= String.Format("{0} LIKE '{1}'", curColumn, txtSearchString.Text)
            ElseIf Me.DataGrid.Columns(curColumn).ValueType Is GetType(System.Double) Or Me.DataGrid.Columns(curColumn).ValueType Is GetType(System.Decimal) Then
                ' Numeric text gets an "=" operator, so "5" gives "Depth = 5". Other text must
                ' carry its own operator, so "> 5" gives "Depth  > 5".
                curFilter &= String.Format("{0} {1} {2}", curColumn, IIf(IsNumeric(txtSearchString.Text), "=", ""), txtSearchString.Text)
            ElseIf Me.DataGrid.Columns(curColumn).ValueType Is GetType(System.DateTime) Then
                ' A parseable date is rewritten as an invariant month/day/year literal wrapped in
                ' # signs. Any other text passes through unchanged with its own operator.
                curFilter &= String.Format("{0} {1} {2}", curColumn, IIf(IsDate(txtSearchString.Text), "=", ""), If(IsDate(txtSearchString.Text), "#" & CDate(txtSearchString.Text).ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#", txtSearchString.Text))
            Else
                curFilter &= String.Format("{0} = {1}", curColumn, txtSearchString.Text)
            End If
        End If
        txtFilterString.Text = curFilter

        ' Re-populate the data table
        ResetFilter()

    End Sub

    Private Sub cboColumnName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboColumnName.SelectedIndexChanged

        ' 3/18/2013 - Set the search string to blanks
        txtSearchString.Text = ""

    End Sub

    Private Sub frmFilter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Dim dg As DataGridView = Me.DataGrid

            ' This code should only run once when the form is loaded
            cboColumnName.Items.Clear()
            For Each col As DataGridViewColumn In dg.Columns
                If col.Visible Then cboColumnName.Items.Add(col.Name)
            Next
            ' Selecting the first column fires SelectedIndexChanged, which blanks the search text.
            If cboColumnName.Items.Count > 0 Then cboColumnName.SelectedIndex = 0

            modHighDpiHelper.AdjustControlImagesDpiScale(Me)

        Catch ex As Exception
            frmError.ErrorMsg("", ex, Nothing)
        End Try

    End Sub

    Private Sub ResetFilter()

        ' Sets the string value that will be used as a filter for the DataGridView

        Dim currencyManager1 As BindingSource = New BindingSource(Me.DataGrid.DataSource, Me.DataGrid.DataMember)

        Try

            Dim tmpFilter As String
            tmpFilter = txtFilterString.Text

            If tmpFilter = "" Then
                currencyManager1.RemoveFilter()
            Else
                currencyManager1.RemoveFilter()
                currencyManager1.Filter = tmpFilter
            End If

            ' Rebind the datagrid to the binding source
            Me.DataGrid.DataSource = currencyManager1

        Catch ex As Exception
            ' A bad expression is reported and the filter removed, but the filter text is left as
            ' typed so the user can correct it.
            WarningMsg("An invalid filter expression was encountered:" & vbCrLf & vbCrLf & ex.Message, "", Nothing, False, "WRDB Warning")
            currencyManager1.RemoveFilter()
        End Try

    End Sub

    Private Sub txtFilterString_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilterString.Validated

        ResetFilter()

    End Sub

    Private Sub txtSearchString_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearchString.Validated
        ' Single quotes are stripped so the text cannot close the quoted LIKE pattern early.
        txtSearchString.Text = txtSearchString.Text.Replace("'", "")
    End Sub
End Class
