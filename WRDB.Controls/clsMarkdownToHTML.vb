Imports Markdig

''' <summary>
''' Converts markdown text to HTML for display in a browser control (Markdig does the conversion, with tables, task
''' lists and the other common extensions). Convert starts a page; ConvertFragment gives HTML to append to it.
''' </summary>
Public Class clsMarkdownToHTML

    Private Shared ReadOnly Pipeline As MarkdownPipeline = New MarkdownPipelineBuilder().UseAdvancedExtensions().Build()

    ''' <summary>
    ''' The start of a page (head with styles and the opening body tag) followed by the markdown as HTML.
    ''' </summary>
    Public Shared Function Convert(ByVal markdown As String) As String
        Return "<!DOCTYPE html><html><head><meta charset=""utf-8""><style>" &
               "body{font-family:'Segoe UI',Arial,sans-serif;font-size:10pt} " &
               "pre,code{font-family:Consolas,'Courier New',monospace;background-color:#f0f0f0} pre{padding:8px} " &
               "table{border-collapse:collapse} th,td{border:1px solid #c0c0c0;padding:3px 6px}" &
               "</style></head><body>" & vbCrLf & ConvertFragment(markdown)
    End Function

    ''' <summary>
    ''' The markdown as HTML, without page head or body tags.
    ''' </summary>
    Public Shared Function ConvertFragment(ByVal markdown As String) As String
        Return Global.Markdig.Markdown.ToHtml(If(markdown, ""), Pipeline)
    End Function

End Class
