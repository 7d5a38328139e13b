''' <summary>
''' State shared by the WRDB programs through this library.
''' </summary>
Public Module modControls

    ''' <summary>
    ''' Folder of the program's assemblies (the main program sets it at start); help and other files are found from it.
    ''' </summary>
    Public Property DLLPath As String = IO.Path.GetDirectoryName(GetType(modControls).Assembly.Location)

    ''' <summary>
    ''' The program's open table and tool windows, by their key (usually the table name or the form's caption).
    ''' </summary>
    Public WRDBForms As New Dictionary(Of String, Form)

End Module

Public Module Extensions_Control

    ''' <summary>
    ''' Turns double buffering of a control on or off (the property is not public on Control).
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Sub DoubleBuffered(ctl As Control, setting As Boolean)
        Dim pi As Reflection.PropertyInfo = GetType(Control).GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        pi.SetValue(ctl, setting, Nothing)
    End Sub

End Module
