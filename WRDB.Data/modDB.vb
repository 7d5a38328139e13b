' Exposes the Win32 kernel32 GetShortPathName function so callers can get short forms of file
' paths.
Imports System.Data.Common
Imports System.Text

Module modDB

#Region "Get Short Path"
    ''' <summary>
    ''' Auto picks the ANSI or Unicode entry point; the caller passes a StringBuilder of at least
    ''' maxlen capacity, and zero returned means failure.
    ''' </summary>
    Public Declare Auto Function GetShortPathName Lib "kernel32.dll" (ByVal path As String, ByVal shortname As StringBuilder, ByVal maxlen As Integer) As Integer

#End Region ' Get Short Path

End Module
