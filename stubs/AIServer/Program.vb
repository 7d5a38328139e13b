' Local stand-in for the AI providers' chat services: OpenAI chat completions and Anthropic messages on 127.0.0.1, replies computed from the request.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports Newtonsoft.Json.Linq

Public Module Program

    ''' <summary>
    ''' Usage: AIServer [port] (default 8766). Point the program at it with the AI endpoint setting,
    ''' e.g. http://127.0.0.1:8766/v1 (OpenAI-style clients add /chat/completions, Anthropic's /v1/messages).
    ''' </summary>
    Public Sub Main(args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8766)
        Dim srv As New Server
        srv.Start(port)
        Console.WriteLine($"Listening on http://127.0.0.1:{port}/")
        Console.Out.Flush()
        Thread.Sleep(Timeout.Infinite)
    End Sub

End Module

''' <summary>
''' Answers POST .../chat/completions (OpenAI, also used for Azure OpenAI and Gemini's compatible
''' endpoint) and POST .../messages (Anthropic), streamed (server-sent events) or whole.
''' </summary>
Public Class Server

    Private ReadOnly Listener As New HttpListener

    Public Sub Start(Port As Integer)
        Listener.Prefixes.Add($"http://127.0.0.1:{Port}/")
        Listener.Start()
        Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub [Stop]()
        Listener.Close()
    End Sub

    Private Sub Serve()
        Do While Listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = Listener.GetContext()
            Catch
                Exit Do
            End Try
            ThreadPool.QueueUserWorkItem(Sub() Handle(ctx))
        Loop
    End Sub

    Private Sub Handle(ctx As HttpListenerContext)
        ' No API key or authorization header is checked here, unlike the OpenAI and Anthropic
        ' services, which answer 401 when the key is missing or wrong.
        Try
            Dim path = ctx.Request.Url.AbsolutePath.TrimEnd("/"c)
            Dim body As JObject
            Using sr As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
                body = JObject.Parse(sr.ReadToEnd())
            End Using
            ' Any model name is accepted and echoed back, while the real services reject a model
            ' they do not serve.
            Dim model = CStr(body("model"))
            Dim stream = body("stream") IsNot Nothing AndAlso CBool(body("stream"))
            Dim conversation As New List(Of KeyValuePair(Of String, String))
            Dim anthropic = path.EndsWith("/messages")
            If anthropic Then
                If body("system") IsNot Nothing Then conversation.Add(New KeyValuePair(Of String, String)("system", ContentText(body("system"))))
            ElseIf Not path.EndsWith("/chat/completions") Then
                ctx.Response.StatusCode = 404
                ctx.Response.Close()
                Return
            End If
            ' Max_tokens and every sampling setting are ignored, unlike Anthropic's messages API,
            ' which rejects a request without max_tokens.
            For Each m In body("messages")
                conversation.Add(New KeyValuePair(Of String, String)(CStr(m("role")), ContentText(m("content"))))
            Next
            Dim reply = Replier.Reply(conversation)
            Console.WriteLine($"{path} {model} stream={stream}: {reply.Length} characters")
            If anthropic Then
                SendAnthropic(ctx, model, reply, stream)
            Else
                SendOpenAI(ctx, model, reply, stream)
            End If
        Catch ex As Exception
            Console.Error.WriteLine(ex.ToString)
            Try
                ctx.Response.StatusCode = 400
                WriteText(ctx.Response, New JObject From {{"error", New JObject From {{"message", ex.Message}, {"type", "invalid_request_error"}}}}.ToString, "application/json")
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>A message's text: a plain string, or the text parts of a content array.</summary>
    Private Shared Function ContentText(content As JToken) As String
        If content Is Nothing OrElse content.Type = JTokenType.Null Then Return ""
        If content.Type = JTokenType.String Then Return CStr(content)
        Return String.Join(vbLf, content.Where(Function(p) p("text") IsNot Nothing).Select(Function(p) CStr(p("text"))))
    End Function

    ''' <summary>Splits the reply into the small pieces a streamed answer arrives in.</summary>
    Private Shared Iterator Function Pieces(reply As String) As IEnumerable(Of String)
        For i = 0 To reply.Length - 1 Step 24
            Yield reply.Substring(i, Math.Min(24, reply.Length - i))
        Next
    End Function

    Private Shared Sub SendOpenAI(ctx As HttpListenerContext, model As String, reply As String, stream As Boolean)
        Dim id = "chatcmpl-" & Guid.NewGuid.ToString("N")
        Dim created = DateTimeOffset.UtcNow.ToUnixTimeSeconds()
        ' Token counts here are fixed at 1 for the prompt and a quarter of the reply's characters
        ' plus one for the answer, not counts of real tokens as the services report.
        Dim usage As New JObject From {{"prompt_tokens", 1}, {"completion_tokens", reply.Length \ 4 + 1}, {"total_tokens", reply.Length \ 4 + 2}}
        If Not stream Then
            WriteText(ctx.Response, New JObject From {{"id", id}, {"object", "chat.completion"}, {"created", created}, {"model", model},
                {"choices", New JArray(New JObject From {{"index", 0}, {"message", New JObject From {{"role", "assistant"}, {"content", reply}}}, {"finish_reason", "stop"}})},
                {"usage", usage}}.ToString(Newtonsoft.Json.Formatting.None), "application/json")
            Return
        End If
        Dim chunk = Function(delta As JObject, finish As String) New JObject From {{"id", id}, {"object", "chat.completion.chunk"}, {"created", created}, {"model", model},
            {"choices", New JArray(New JObject From {{"index", 0}, {"delta", delta}, {"finish_reason", If(finish Is Nothing, JValue.CreateNull, CType(New JValue(finish), JToken))}})}}
        Using w = BeginEvents(ctx.Response)
            For Each p In Pieces(reply)
                SendEvent(w, Nothing, chunk(New JObject From {{"role", "assistant"}, {"content", p}}, Nothing))
            Next
            SendEvent(w, Nothing, chunk(New JObject, "stop"))
            ' This usage chunk goes out on every stream, whereas OpenAI sends it only when
            ' stream_options asks to include usage.
            SendEvent(w, Nothing, New JObject From {{"id", id}, {"object", "chat.completion.chunk"}, {"created", created}, {"model", model}, {"choices", New JArray}, {"usage", usage}})
            w.Write("data: [DONE]" & vbLf & vbLf)
        End Using
    End Sub

    Private Shared Sub SendAnthropic(ctx As HttpListenerContext, model As String, reply As String, stream As Boolean)
        Dim id = "msg_" & Guid.NewGuid.ToString("N")
        Dim usage As New JObject From {{"input_tokens", 1}, {"output_tokens", reply.Length \ 4 + 1}}
        If Not stream Then
            WriteText(ctx.Response, New JObject From {{"id", id}, {"type", "message"}, {"role", "assistant"}, {"model", model},
                {"content", New JArray(New JObject From {{"type", "text"}, {"text", reply}})},
                {"stop_reason", "end_turn"}, {"stop_sequence", JValue.CreateNull}, {"usage", usage}}.ToString(Newtonsoft.Json.Formatting.None), "application/json")
            Return
        End If
        Using w = BeginEvents(ctx.Response)
            SendEvent(w, "message_start", New JObject From {{"type", "message_start"}, {"message", New JObject From {{"id", id}, {"type", "message"}, {"role", "assistant"}, {"model", model},
                {"content", New JArray}, {"stop_reason", JValue.CreateNull}, {"stop_sequence", JValue.CreateNull}, {"usage", New JObject From {{"input_tokens", 1}, {"output_tokens", 1}}}}}})
            SendEvent(w, "content_block_start", New JObject From {{"type", "content_block_start"}, {"index", 0}, {"content_block", New JObject From {{"type", "text"}, {"text", ""}}}})
            For Each p In Pieces(reply)
                SendEvent(w, "content_block_delta", New JObject From {{"type", "content_block_delta"}, {"index", 0}, {"delta", New JObject From {{"type", "text_delta"}, {"text", p}}}})
            Next
            SendEvent(w, "content_block_stop", New JObject From {{"type", "content_block_stop"}, {"index", 0}})
            SendEvent(w, "message_delta", New JObject From {{"type", "message_delta"}, {"delta", New JObject From {{"stop_reason", "end_turn"}, {"stop_sequence", JValue.CreateNull}}}, {"usage", New JObject From {{"output_tokens", reply.Length \ 4 + 1}}}})
            SendEvent(w, "message_stop", New JObject From {{"type", "message_stop"}})
        End Using
    End Sub

    Private Shared Function BeginEvents(resp As HttpListenerResponse) As StreamWriter
        resp.ContentType = "text/event-stream"
        resp.SendChunked = True
        Return New StreamWriter(resp.OutputStream, New UTF8Encoding(False)) With {.NewLine = vbLf}
    End Function

    Private Shared Sub SendEvent(w As StreamWriter, name As String, data As JObject)
        If name IsNot Nothing Then w.Write($"event: {name}" & vbLf)
        w.Write($"data: {data.ToString(Newtonsoft.Json.Formatting.None)}" & vbLf & vbLf)
        w.Flush()
    End Sub

    Private Shared Sub WriteText(resp As HttpListenerResponse, text As String, contentType As String)
        Dim bytes = Encoding.UTF8.GetBytes(text)
        resp.ContentType = contentType
        resp.ContentLength64 = bytes.Length
        resp.OutputStream.Write(bytes, 0, bytes.Length)
        resp.Close()
    End Sub

End Class
