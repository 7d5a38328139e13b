' Sends an HTTP GET request built from an endpoint URL and a table of parameters, and returns the
' server's response. HttpRequest holds the endpoint and the parameter Hashtable. HttpGetRequest
' turns each non-null key of that table into a query-string pair and issues the request. The
' constructor only stores the endpoint, so the caller assigns paramTable before calling
' IssueRequest.
Imports System
Imports System.Net
Imports System.Text


Friend Class HttpGetRequest
    Inherits HttpRequest
    Public Sub New(endpointUrl As String)
        MyBase.New(endpointUrl)
    End Sub

    Public Overrides Function IssueRequest() As HttpWebResponse
        ' Method 1: add params to URL as UrlEncodedContent
        Dim queryParams = New StringBuilder()
        For Each key As String In paramTable.Keys
            If key IsNot Nothing Then
                queryParams.Append(key)
                queryParams.Append("=")
                ' Only the value is escaped; the key is appended as is. Every pair ends with "&",
                ' so {a: 1} gives "a=1&".
                queryParams.Append(Uri.EscapeDataString(paramTable(key).ToString()))
                queryParams.Append("&")
            End If
        Next

        Dim request = TryCast(WebRequest.Create([EndpointUrl] & "?" & queryParams.ToString()), HttpWebRequest)
        Try
            If request IsNot Nothing Then
                Return TryCast(request.GetResponse(), HttpWebResponse)
            End If
        Catch ex As Exception
            Console.[Error].WriteLine(ex.Message)
            Return Nothing
        End Try
        Return Nothing
    End Function

End Class

Friend MustInherit Class HttpRequest
    Private m_EndpointUrl As String
    Private m_paramTable As Hashtable

    Public MustOverride Function IssueRequest() As HttpWebResponse

    Public Sub New(endpoint As String)
        EndpointUrl = endpoint
    End Sub

    Public Property EndpointUrl() As String
        Get
            Return m_EndpointUrl
        End Get
        Set
            m_EndpointUrl = Value
        End Set
    End Property

    Public Property paramTable() As Hashtable
        Get
            Return m_paramTable
        End Get
        Set
            m_paramTable = Value
        End Set
    End Property
End Class
