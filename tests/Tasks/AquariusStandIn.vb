' Local stand-in for the Aquarius Publish REST server (API V2, XML replies), built from the data it is given.
Imports System.Globalization
Imports System.Net
Imports System.Text
Imports System.Threading

Namespace Tasks

    ''' <summary>
    ''' Answers HTTP requests on a loopback port with XML built when each request arrives from the
    ''' public Parameters, Locations and Series collections. Tests fill those collections, point an
    ''' import at ServerName and then read Requests. Disposing closes the listener, which makes
    ''' GetContext throw and so ends the serving loop.
    ''' </summary>
    Public Class AquariusStandIn
        Implements IDisposable

        Public Class Location
            Public Identifier As String
            Public Name As String
            Public Latitude As Double
            Public Longitude As Double
        End Class

        Public Class Point
            Public TimeStamp As DateTimeOffset
            ''' <summary>NaN is sent as an empty Value element.</summary>
            Public Value As Double
        End Class

        ''' <summary>Parameter identifier → (display name, unit).</summary>
        Public ReadOnly Parameters As New Dictionary(Of String, (Name As String, Unit As String))
        ''' <summary>
        ''' GetLocationData takes the first location whose Identifier matches; no match throws, and
        ''' Serve turns that into a 404.
        ''' </summary>
        Public ReadOnly Locations As New List(Of Location)
        ''' <summary>Time series identifier ("Parameter.Label@Location") → points.</summary>
        Public ReadOnly Series As New Dictionary(Of String, List(Of Point))
        ''' <summary>
        ''' Path and query of every request received, added under a lock on the list itself because
        ''' Reply runs on the serving thread.
        ''' </summary>
        Public ReadOnly Requests As New List(Of String)

        Private ReadOnly Listener As New HttpListener
        Public ReadOnly Port As Integer

        Public Sub New()
            ' Port 0 lets the OS pick a free loopback port; the TcpListener is stopped at once so
            ' HttpListener can bind that same number.
            Dim tcp As New Sockets.TcpListener(IPAddress.Loopback, 0)
            tcp.Start()
            Port = CType(tcp.LocalEndpoint, IPEndPoint).Port
            tcp.Stop()
            Listener.Prefixes.Add($"http://127.0.0.1:{Port}/")
            Listener.Start()
            ' A background thread, so an instance left undisposed does not keep the process alive.
            Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
            t.Start()
        End Sub

        ''' <summary>Server name for the import settings (host:port).</summary>
        Public ReadOnly Property ServerName As String
            Get
                ' Host and port only, with no scheme or path.
                Return $"127.0.0.1:{Port}"
            End Get
        End Property

        ''' <summary>
        ''' Handles requests one at a time until the listener stops; when GetContext throws, as it
        ''' does once Dispose closes the listener, the loop exits.
        ''' </summary>
        Private Sub Serve()
            While Listener.IsListening
                Dim ctx As HttpListenerContext
                Try
                    ctx = Listener.GetContext()
                Catch
                    Exit While
                End Try
                Dim status As Integer = 200
                Dim body As String
                Try
                    ' Any exception from Reply (an unknown method, location or series key) becomes
                    ' a 404 whose body is the exception message.
                    body = Reply(ctx.Request)
                Catch ex As Exception
                    status = 404 : body = ex.Message
                End Try
                Dim bytes() As Byte = Encoding.UTF8.GetBytes(body)
                ctx.Response.StatusCode = status
                ' text/xml is sent for every reply, including the plain token and error messages.
                ctx.Response.ContentType = "text/xml"
                ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
                ctx.Response.Close()
            End While
        End Sub

        Private Function Reply(req As HttpListenerRequest) As String
            SyncLock Requests
                Requests.Add(req.Url.PathAndQuery)
            End SyncLock
            Dim q = req.QueryString
            Dim sb As New StringBuilder
            ' Only the last URL segment selects the reply, so whatever path comes before the
            ' method name is accepted.
            Select Case req.Url.Segments.Last
                Case "GetAuthToken"
                    ' The token is "token-" followed by the user name, e.g. userName=u gives
                    ' "token-u"; the password is not read.
                    Return "token-" & q("userName")
                Case "GetLocationDescriptionList"
                    sb.Append("<LocationDescriptionListServiceResponse><LocationDescriptions>")
                    For Each l In Locations
                        sb.Append($"<LocationDescription><Identifier>{l.Identifier}</Identifier><Name>{l.Name}</Name></LocationDescription>")
                    Next
                    sb.Append("</LocationDescriptions></LocationDescriptionListServiceResponse>")
                Case "GetLocationData"
                    Dim l = Locations.First(Function(x) x.Identifier = q("LocationIdentifier"))
                    ' Invariant culture keeps a period as the decimal separator whatever the
                    ' machine's locale, e.g. 33.5 and -84.2.
                    sb.Append($"<LocationDataServiceResponse><Identifier>{l.Identifier}</Identifier><Latitude>{l.Latitude.ToString(CultureInfo.InvariantCulture)}</Latitude>" &
                              $"<Longitude>{l.Longitude.ToString(CultureInfo.InvariantCulture)}</Longitude><Elevation>0</Elevation><LocationType>Hydrology Station</LocationType><Description>{l.Name}</Description></LocationDataServiceResponse>")
                Case "GetParameterList"
                    sb.Append("<ParameterListServiceResponse><Parameters>")
                    For Each p In Parameters
                        sb.Append($"<ParameterMetadata><Identifier>{p.Key}</Identifier><DisplayName>{p.Value.Name}</DisplayName><UnitIdentifier>{p.Value.Unit}</UnitIdentifier></ParameterMetadata>")
                    Next
                    sb.Append("</Parameters></ParameterListServiceResponse>")
                Case "GetTimeSeriesCorrectedData"
                    ' A "+hh:mm" offset sent unescaped arrives as a space.
                    Dim First = DateTimeOffset.Parse(q("QueryFrom").Replace(" ", "+"), CultureInfo.InvariantCulture)
                    Dim Last = DateTimeOffset.Parse(q("QueryTo").Replace(" ", "+"), CultureInfo.InvariantCulture)
                    sb.Append("<TimeSeriesDataServiceResponse><Points>")
                    ' Both ends are inclusive, so points exactly at QueryFrom or QueryTo are sent;
                    ' an unknown TimeSeriesIdentifier throws and gives a 404.
                    For Each p In Series(q("TimeSeriesIdentifier")).Where(Function(x) x.TimeStamp >= First AndAlso x.TimeStamp <= Last)
                        ' Timestamps carry milliseconds and the offset, e.g.
                        ' 2024-05-01T06:15:00.000+00:00. Every point has Grade 1 and Approval 2,
                        ' the only identifiers in the grade and approval lists below.
                        sb.Append($"<TimeSeriesPoint><Timestamp><DateTime>{p.TimeStamp.ToString("yyyy-MM-ddTHH:mm:ss.fffzzz", CultureInfo.InvariantCulture)}</DateTime></Timestamp>" &
                                  $"<Value>{If(Double.IsNaN(p.Value), "", p.Value.ToString(CultureInfo.InvariantCulture))}</Value><Grade>1</Grade><Approval>2</Approval></TimeSeriesPoint>")
                    Next
                    sb.Append("</Points></TimeSeriesDataServiceResponse>")
                Case "GetGradeList"
                    sb.Append("<GradeListServiceResponse><Grades><GradeMetadata><Identifier>1</Identifier><DisplayName>Good</DisplayName><Description>Good</Description></GradeMetadata></Grades></GradeListServiceResponse>")
                Case "GetApprovalList"
                    sb.Append("<ApprovalListServiceResponse><Approvals><GradeMetadata><Identifier>2</Identifier><DisplayName>Approved</DisplayName></GradeMetadata></Approvals></ApprovalListServiceResponse>")
                Case Else
                    ' Serve catches this and replies 404 with the path in the message.
                    Throw New InvalidOperationException("Unknown request " & req.Url.AbsolutePath)
            End Select
            Return sb.ToString
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' After Close the listener cannot be started again, so an instance serves only until
            ' it is disposed.
            Listener.Close()
        End Sub

    End Class

End Namespace
