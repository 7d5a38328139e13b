' Stand-in for the WebView2 browser control (Microsoft.Web.WebView2.WinForms; no runtime here): shows the text of the HTML it is given.
Imports System.ComponentModel
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Threading.Tasks
Imports System.Windows.Forms

Namespace Microsoft.Web.WebView2.WinForms

    ''' <summary>Settings used when the browser is created (none are used by the stand-in).</summary>
    Public Class CoreWebView2CreationProperties
    End Class

    ''' <summary>
    ''' A read-only text box in place of the browser: NavigateToString shows the HTML's text (tags
    ''' dropped, block ends as new lines, table cells separated by tabs, entities decoded).
    ''' </summary>
    Public Class WebView2
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly Box As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill, .BorderStyle = BorderStyle.None}

        Public Sub New()
            Controls.Add(Box)
        End Sub

        Public Property AllowExternalDrop As Boolean = True
        Public Property CreationProperties As CoreWebView2CreationProperties
        Public Property ZoomFactor As Double = 1.0

        Public Property DefaultBackgroundColor As Drawing.Color
            Get
                Return Box.BackColor
            End Get
            Set(value As Drawing.Color)
                Box.BackColor = value
            End Set
        End Property

        ''' <summary>The text shown (the HTML's text).</summary>
        Public Overrides Property Text As String
            Get
                Return Box.Text
            End Get
            Set(value As String)
                Box.Text = value
            End Set
        End Property

        Public Function EnsureCoreWebView2Async() As Task
            Return Task.FromResult(True)
        End Function

        Public Sub NavigateToString(htmlContent As String)
            Dim t = Regex.Replace(htmlContent, "<(script|style|head)[^>]*>.*?</\1>", "", RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            ' Line breaks count only inside <pre>, as in a browser.
            t = Regex.Replace(t, "<pre[^>]*>.*?</pre>", Function(m) m.Value.Replace(vbCr, "").Replace(vbLf, ChrW(1)), RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "\s*\n\s*", " ")
            t = Regex.Replace(t, "<br\s*/?>|</(p|div|h\d|li|tr|pre|table|blockquote)>|<hr\s*/?>", vbCrLf, RegexOptions.IgnoreCase)
            t = Regex.Replace(t, "</t[dh]>", vbTab, RegexOptions.IgnoreCase)
            t = Regex.Replace(Regex.Replace(t, "<[^>]+>", ""), "\r\n +", vbCrLf)
            Box.Text = WebUtility.HtmlDecode(t).Replace(ChrW(1), vbCrLf).Trim
        End Sub

        ''' <summary>Scripts don't run; a script that scrolls to the end scrolls the text to its end. Returns the JSON "null".</summary>
        Public Function ExecuteScriptAsync(javaScript As String) As Task(Of String)
            If javaScript.Contains("scrollTo") Then
                Box.SelectionStart = Box.TextLength
                Box.ScrollToCaret()
            End If
            Return Task.FromResult("null")
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
