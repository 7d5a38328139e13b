Imports System.IO

''' <summary>
''' An INI file ([Section] lines followed by Key=Value lines) held in memory: changes reach the disk only when Save is called.
''' Section and key names are matched without regard to case; their order is kept.
''' </summary>
Public Class clsIniFile

    Private ReadOnly _Sections As New List(Of KeyValuePair(Of String, List(Of KeyValuePair(Of String, String))))
    Private _FileName As String = ""

    Public Sub New()
    End Sub

    Public Sub New(FileName As String)
        Me.New(FileName, False)
    End Sub

    ''' <summary>Reads the file if it exists; with CreateIfMissing an empty file is written when it doesn't.</summary>
    Public Sub New(FileName As String, CreateIfMissing As Boolean)
        _FileName = FileName
        If File.Exists(FileName) Then
            Load()
        ElseIf CreateIfMissing Then
            Save()
        End If
    End Sub

    Public ReadOnly Property FileName As String
        Get
            Return _FileName
        End Get
    End Property

    Private Sub Load()
        Dim keys As List(Of KeyValuePair(Of String, String)) = Nothing
        For Each rawLine As String In File.ReadAllLines(_FileName)
            Dim line As String = rawLine.Trim
            If line = "" OrElse line.StartsWith(";") Then Continue For
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                keys = GetSection(line.Substring(1, line.Length - 2).Trim, True)
            ElseIf keys IsNot Nothing Then
                Dim i As Integer = line.IndexOf("="c)
                If i < 0 Then
                    keys.Add(New KeyValuePair(Of String, String)(line, ""))
                Else
                    keys.Add(New KeyValuePair(Of String, String)(line.Substring(0, i).Trim, line.Substring(i + 1).Trim))
                End If
            End If
        Next
    End Sub

    Private Function GetSection(Section As String, Create As Boolean) As List(Of KeyValuePair(Of String, String))
        For Each s In _Sections
            If String.Equals(s.Key, Section, StringComparison.OrdinalIgnoreCase) Then Return s.Value
        Next
        If Not Create Then Return Nothing
        Dim keys As New List(Of KeyValuePair(Of String, String))
        _Sections.Add(New KeyValuePair(Of String, List(Of KeyValuePair(Of String, String)))(Section, keys))
        Return keys
    End Function

    Private Shared Function KeyIndex(keys As List(Of KeyValuePair(Of String, String)), Key As String) As Integer
        If keys Is Nothing Then Return -1
        Return keys.FindIndex(Function(kv) String.Equals(kv.Key, Key, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>The key's text, or DefaultText when the section or key is absent.</summary>
    Public Function GetKeyText(Section As String, Key As String, Optional DefaultText As String = "") As String
        Dim keys = GetSection(Section, False)
        Dim i As Integer = KeyIndex(keys, Key)
        Return If(i < 0, DefaultText, keys(i).Value)
    End Function

    ''' <summary>Sets the key's text, adding the section and the key when they are absent.</summary>
    Public Sub SetKeyText(Section As String, Key As String, KeyText As String, Optional Mode As String = "alwayscreate")
        Dim keys = GetSection(Section, True)
        Dim i As Integer = KeyIndex(keys, Key)
        Dim kv As New KeyValuePair(Of String, String)(Key, If(KeyText, ""))
        If i < 0 Then keys.Add(kv) Else keys(i) = kv
    End Sub

    Public Function GetSectionNames() As ArrayList
        Return New ArrayList(_Sections.Select(Function(s) s.Key).ToList)
    End Function

    Public Function GetKeyNames(Section As String) As List(Of String)
        Dim keys = GetSection(Section, False)
        If keys Is Nothing Then Return New List(Of String)
        Return keys.Select(Function(kv) kv.Key).ToList
    End Function

    ''' <summary>Returns False when the key was not there.</summary>
    Public Function DeleteKey(Section As String, Key As String) As Boolean
        Dim keys = GetSection(Section, False)
        Dim i As Integer = KeyIndex(keys, Key)
        If i < 0 Then Return False
        keys.RemoveAt(i)
        Return True
    End Function

    ''' <summary>Returns False when the section was not there.</summary>
    Public Function DeleteSection(Section As String) As Boolean
        Return _Sections.RemoveAll(Function(s) String.Equals(s.Key, Section, StringComparison.OrdinalIgnoreCase)) > 0
    End Function

    ''' <summary>Returns False when the old section is absent or the new name is taken.</summary>
    Public Function RenameSection(OldSection As String, NewSection As String) As Boolean
        Dim i As Integer = _Sections.FindIndex(Function(s) String.Equals(s.Key, OldSection, StringComparison.OrdinalIgnoreCase))
        If i < 0 Then Return False
        If Not String.Equals(OldSection, NewSection, StringComparison.OrdinalIgnoreCase) AndAlso GetSection(NewSection, False) IsNot Nothing Then Return False
        _Sections(i) = New KeyValuePair(Of String, List(Of KeyValuePair(Of String, String)))(NewSection, _Sections(i).Value)
        Return True
    End Function

    ''' <summary>Puts the sections in alphabetical order.</summary>
    Public Sub Sort()
        Dim sorted = _Sections.OrderBy(Function(s) s.Key, StringComparer.OrdinalIgnoreCase).ToList
        _Sections.Clear()
        _Sections.AddRange(sorted)
    End Sub

    ''' <summary>Writes the file; an empty name writes to the file it was read from.</summary>
    Public Sub Save(Optional FileName As String = "")
        If Not String.IsNullOrEmpty(FileName) Then _FileName = FileName
        Dim dir As String = Path.GetDirectoryName(_FileName)
        If dir <> "" AndAlso Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
        Using sw As New StreamWriter(_FileName, False)
            For Each s In _Sections
                sw.WriteLine($"[{s.Key}]")
                For Each kv In s.Value
                    sw.WriteLine($"{kv.Key}={kv.Value}")
                Next
                sw.WriteLine()
            Next
        End Using
    End Sub

End Class
