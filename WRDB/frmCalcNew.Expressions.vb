Imports System.Globalization
Imports WRDB.Data

Partial Public Class frmCalcNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns a record into a new one for the output PCode and CCode whose Result is the equation with every #
    ''' replaced by the record's value; the insert hands the expression to the database, which evaluates it.
    ''' </summary>
    Private Sub SetExpression(rec As clsDataRecord, Equation As String, OutPCode As String, OutCCode As String)
        With rec
            ' RecID is cleared so each insert gets its own ID.
            .RecID = Nothing
            .PCode = OutPCode
            .CCode = OutCCode
            .RCode = ""
            ' Every culture decimal separator is mapped back to ".", so with a comma separator
            ' "1,5 * #" becomes "1.5 * #".
            .Result = Equation.Replace("#", .Result.ToString).Replace(CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator, ".")
            .Validated = False
        End With
    End Sub

    ''' <summary>
    ''' One PCode: adds for each record the equation evaluated on its value. The first failed insert stops
    ''' the run (False); NumAdded then gives the record that failed.
    ''' </summary>
    Private Function GetExpressionData(lstExistData As List(Of clsDataRecord), dboOutput As clsWRDBTable, OutPCode As String, OutCCode As String) As Boolean
        Dim Equation As String = txtEquation.Text
        For Each rec In lstExistData
            SetExpression(rec, Equation, OutPCode, OutCCode)
            NumAdded += 1
            If Not dboOutput.InsertRecord(rec) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Two PCodes: makes the expression of each first-PCode record (# = its value); the second PCode's value
    ''' ($) is put in by <see cref="TwoDataLoop"/>.
    ''' </summary>
    Private Function GetExpressions(lstExistData As List(Of clsDataRecord), lstExistData2 As List(Of clsDataRecord), dboOutput As clsWRDBTable, OutPCode As String, OutCCode As String) As Boolean
        Dim Equation As String = txtEquation.Text
        For Each rec In lstExistData
            SetExpression(rec, Equation, OutPCode, OutCCode)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Two PCodes: pairs each first-PCode record with the second PCode's value at the same station and
    ''' date-time (the first value for each key, kept in MatchDic), replaces $ with it and adds the record;
    ''' records with no match are skipped.
    ''' </summary>
    Private Function TwoDataLoop(lstExistData As List(Of clsDataRecord), lstExistData2 As List(Of clsDataRecord), MatchDic As Dictionary(Of String, Single), dboOutput As clsWRDBTable, OutPCode As String, OutCCode As String) As Boolean
        For Each rec In lstExistData2
            Dim Key As String = rec.StationID & rec.DateTime
            If Not MatchDic.ContainsKey(Key) Then MatchDic.Add(Key, CSng(rec.Result))
        Next
        For Each rec In lstExistData
            Dim Value2 As Single
            If MatchDic.TryGetValue(rec.StationID & rec.DateTime, Value2) Then
                rec.Result = rec.Result.ToString.Replace("$", Value2.ToString(CultureInfo.InvariantCulture))
                NumAdded += 1
                If Not dboOutput.InsertRecord(rec) Then Return False
            End If
        Next
        Return True
    End Function

End Class
