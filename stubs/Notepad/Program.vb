' Stand-in for Windows Notepad: a plain text editor for the file named on the command line (File > Save writes it back).
Imports System.IO
Imports System.Windows.Forms


    Public Module Program

        <STAThread>
        Public Sub Main(args As String())
            Application.EnableVisualStyles()
            Application.Run(New EditorForm(If(args.Length > 0, String.Join(" ", args).Trim(""""c), "")))
        End Sub

    End Module

    ''' <summary>One text box for the file's text, with File > Save and File > Exit; closing with unsaved changes asks to save them.</summary>
    Public Class EditorForm
        Inherits Form

        Private ReadOnly FileName As String
        Private ReadOnly txt As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill, .AcceptsTab = True, .Font = New Drawing.Font(Drawing.FontFamily.GenericMonospace, 10)}
        Private Changed As Boolean

        Public Sub New(FileName As String)
            Me.FileName = FileName
            Text = If(FileName = "", "Untitled", Path.GetFileName(FileName)) & " - Notepad"
            Size = New Drawing.Size(800, 600)
            Dim mnu As New MenuStrip
            Dim mnuFile As New ToolStripMenuItem("&File")
            mnuFile.DropDownItems.Add(New ToolStripMenuItem("&Save", Nothing, Sub() Save()) With {.ShortcutKeys = Keys.Control Or Keys.S})
            mnuFile.DropDownItems.Add(New ToolStripMenuItem("E&xit", Nothing, Sub() Close()))
            mnu.Items.Add(mnuFile)
            Controls.Add(txt)
            Controls.Add(mnu)
            MainMenuStrip = mnu
            ' A missing file opens empty with no prompt, unlike Windows Notepad, which asks
            ' whether to create it.
            If File.Exists(FileName) Then txt.Text = File.ReadAllText(FileName)
            AddHandler txt.TextChanged, Sub() Changed = True
        End Sub

        Private Sub Save()
            If FileName = "" Then
                Using dlg As New SaveFileDialog With {.Filter = "Text files|*.txt|All files|*.*"}
                    If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                    ' The chosen name is not kept, so the title and later saves stay Untitled,
                    ' unlike Notepad, which goes on editing the saved file.
                    File.WriteAllText(dlg.FileName, txt.Text)
                End Using
            Else
                File.WriteAllText(FileName, txt.Text)
            End If
            Changed = False
        End Sub

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            If Changed Then
                Select Case MessageBox.Show($"Do you want to save changes to {If(FileName = "", "Untitled", Path.GetFileName(FileName))}?", "Notepad", MessageBoxButtons.YesNoCancel)
                    Case DialogResult.Yes : Save()
                    Case DialogResult.Cancel : e.Cancel = True
                End Select
            End If
            MyBase.OnFormClosing(e)
        End Sub

    End Class

