' Provides shared helpers for the import code. They write messages and capped warnings to the
' progress form's text box, search and sort string arrays and semicolon-delimited lists, fill a
' tree view from a delimited token string, and look up Windows short paths. Find and
' RippleSortString both work on 1-based arrays whose element 0 is unused, so an array sorted by
' RippleSortString can be searched by Find. The list functions return a 1-based position, with 0
' meaning not found.
Imports System.Text
Imports WRDB.Data

Module modWRDBImport

    Friend Const REGAPPIMPORT As String = "WRDBImport"
    Public Const Version As Double = 6.0
    Public Const Import_Text_File As Int16 = 353
    ''' <summary>
    ''' PrintText writes to this form's text box, so this must be assigned before any message or
    ''' warning is printed.
    ''' </summary>
    Friend ProgressForm As frmProgress
    Friend WRDBProject As clsProject

    Private Declare Auto Function GetShortPathName Lib "kernel32.dll" Alias "GetShortPathName" _
(ByVal path As String, ByVal shortname As StringBuilder, ByVal maxlen As Integer) As Integer

    Friend SelectedPCode As String = ""

    Public Sub FatalError(ByRef msg As String)
        ' FileClose with no arguments closes every file opened through FileOpen before the message
        ' box blocks.
        FileClose()

        MsgBox(msg.Replace("\n", vbCr))
    End Sub

#Region "WriteToTextBox"
    Public Sub PrintText(Optional Message As String = "")
        With ProgressForm.TextBox
            ' Literal \n sequences become line breaks; the caret is then moved to the end and
            ' scrolled into view so the latest line stays visible.
            .AppendText(Message.Replace("\n", vbNewLine) & vbNewLine)
            .DeselectAll()
            .SelectionStart = .Text.Length
            .ScrollToCaret()
        End With
    End Sub

    Public Sub PrintText(FormatStr As String, ParamArray Arg() As Object)
        PrintText(String.Format(FormatStr, Arg))
    End Sub

    Public Sub PrintWarning(ByVal s As String, ByRef NumWarnings As Integer)
        ' The caller's counter is incremented on every call: warnings 1 to 499 print normally, the
        ' 500th prints with a notice that more are suppressed, and from 501 on nothing is printed.
        NumWarnings = NumWarnings + 1
        If NumWarnings = 500 Then
            PrintText(s.Replace("\n", vbCr))
            PrintText()
            PrintText("(No more than 500 of these warnings will be displayed...)")
            PrintText()
        ElseIf NumWarnings < 500 Then
            PrintText(s)
        End If
    End Sub

    Public Sub PrintWarning(ByRef NumWarnings As Integer, FormatStr As String, ParamArray Arg() As Object)
        PrintWarning(String.Format(FormatStr, Arg), NumWarnings)
    End Sub
#End Region

    Public Function Find(ByRef Target As String, ByRef a As String(), ByRef NumItems As Integer) As Integer
        ' ** Returns index of a if found.
        ' ** Returns 0 if not found.
        ' ** Uses binary search to find Target in array "a".
        ' ** Binary search requires the array to be sorted Lo->Hi.
        Dim Low As Integer
        Dim High As Integer
        Dim K As Integer
        Dim Spaces As String

        If NumItems = 0 Then
            ' note: this also forestalls a bug!!!
            Find = 0
            Exit Function
        End If

        Spaces = New String(" "c, Len(Target))
        Low = 1
        ' High starts one past the last element and acts as an exclusive bound, so K ranges from 1
        ' to NumItems.
        High = NumItems + 1
        Do
            K = (Low + High) \ 2
            ' Example with a(1..3) = A, C, E and Target C: K is 2, C sorts below C padded with a
            ' space, so High becomes 2, and the loop ends because a(2) equals C, returning 2; for
            ' Target B the search narrows to K = Low = 1 and returns 0.
            If Target < (a(K) & Spaces) Then
                High = K
            Else
                Low = K
            End If
        Loop Until Target = a(K) Or (Low >= High - 1 And K = Low)

        Find = IIf(Target = a(K), K, 0)

    End Function

    Public Sub RippleSortString(ByRef a() As String, ByRef NumItems As Integer)

        Dim b As String

        ' Bubble sort of elements 1 to NumItems into ascending order; element 0 is not touched,
        ' matching the 1-based layout Find expects.
        For j = NumItems To 2 Step -1
            For k = 2 To j
                If a(k - 1) > a(k) Then
                    b = a(k - 1) : a(k - 1) = a(k) : a(k) = b
                End If
            Next
        Next

    End Sub

    Public Function ListItemSlow(ByVal Target As String, ByVal List As String, Optional ByVal Sorted As Boolean = False) As Integer

        Dim r() As String, Low As Integer
        Dim High As Integer
        Dim i As Integer

        Target = Target.Trim.ToUpper
        List = TestNull(List, "").ToUpper
        ' Both sides are upper-cased and wrapped in semicolons so only whole entries match, e.g.
        ' target B is not found in A;BC.
        If Not (";" & List & ";").Contains(";" & Target & ";") Then
            ' if not found, return zero 
            Return 0
        End If
        r = Split(List, ";")
        If Sorted Then
            i = Array.BinarySearch(r, Target)
            If i < 0 Then
                ListItemSlow = 0
            Else
                ListItemSlow = i + 1
            End If
        Else
            High = UBound(r)
            ' Scanning from the end returns the last matching entry: target A in a;b;a gives 3.
            For Low = High To LBound(r) Step -1
                If r(Low) = Target Then
                    ListItemSlow = Low + 1
                    Exit Function
                End If
            Next
            ListItemSlow = 0
        End If

    End Function

    Public Function ListItem(ByVal Target As String, ByVal List As String, Optional ByVal Sorted As Boolean = False) As Integer

        Target = Target.Trim
        List = TestNull(List, "")

        ' Matching ignores letter case; the target is trimmed but the list entries are not.
        If (";" & List & ";").IndexOf(";" & Target & ";", StringComparison.OrdinalIgnoreCase) = -1 Then
            ' if not found, return zero 
            Return 0
        End If

        Dim r As String() = Split(List, ";")
        Dim c As New StringComparer

        ' A failed binary search returns a negative value, which Math.Max clamps to -1 so the
        ' result becomes 0.
        If Sorted Then
            ' List must be sorted by this comparer, otherwise the result can be 0.
            Return Math.Max(-1, Array.BinarySearch(r, Target, c)) + 1
        Else
            ' Unsorted lists return the first match: target y in x;Y;y gives 2.
            Return Array.FindIndex(r, Function(f) f.Equals(Target, StringComparison.OrdinalIgnoreCase)) + 1
        End If

    End Function

    Public Function ListItem(ByVal Target As String, ByVal List As List(Of String)) As Integer

        ' IndexOf compares exactly, so only entries already stored in upper case can match the
        ' upper-cased target; an absent target gives 0.
        Return List.IndexOf(Target.Trim.ToUpper) + 1

    End Function

    Friend Sub FillTreeView(ByRef TreeView As TreeView, ByVal TreeViewList As String)

        With TreeView
            .Nodes.Clear()
            Dim r() As String = Split(TreeViewList, ";")
            Dim TreeNode As TreeNode = Nothing
            For i As Integer = 0 To UBound(r)
                ' Tokens: > makes the last top-level node the current parent, < moves to the
                ' current node's parent (back to the top level from a root), and any other token
                ' is node text. Example A;B;>;b1;b2;<;C gives roots A, B, C with b1 and b2 under
                ' B.
                If r(i) = ">" Then
                    TreeNode = .Nodes(.Nodes.Count - 1)
                ElseIf r(i) = "<" Then
                    TreeNode = TreeNode.Parent
                ElseIf TreeNode Is Nothing Then
                    .Nodes.Add("Node " & .Nodes.Count, r(i))
                ElseIf TreeNode.Nodes.Count = 2000 Then
                    TreeNode.Nodes.Add("Node " & .Nodes.Count, "Too Many Items...")
                ElseIf TreeNode.Nodes.Count < 2000 Then
                    TreeNode.Nodes.Add("Node " & .Nodes.Count, r(i))
                End If
            Next i
        End With

    End Sub

    Public Function GetShortName(ByVal path As String) As String

        Dim shortname As New StringBuilder(259)
        ' The 259-character buffer size is passed as the maximum length; a zero return is the
        ' API's failure signal and is raised as an IOException.
        Dim retval As Integer = GetShortPathName(path, shortname, 259)
        If retval = 0 Then
            Throw New IO.IOException("Could not retrieve short name", retval)
        End If
        Return shortname.ToString()

    End Function

End Module

''' <summary>
''' Case-insensitive ordinal comparer used by ListItem's sorted search; a list must be sorted in
''' this same order for that search to find its entries.
''' </summary>
Class StringComparer : Implements IComparer(Of String)
    ''' <summary>
    ''' Returns less than zero if x is less than y.
    ''' Returns greater than zero if x is greater than y.
    ''' Returns 0 if x equals y.
    ''' </summary>
    Public Function Compare(ByVal x As String,
                            ByVal y As String) As Integer _
            Implements IComparer(Of String).Compare

        Return String.Compare(x, y, StringComparison.OrdinalIgnoreCase)

    End Function
End Class
