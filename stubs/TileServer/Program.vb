' Local stand-in for a web map tile server: serves 256x256 PNG tiles drawn from the z/x/y asked for, on 127.0.0.1.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net

Module Program

    ''' <summary>
    ''' Usage: TileServer [port]. The port comes from the argument, else from the TILESERVER_PORT
    ''' environment setting, else 8765. Tile paths: /{z}/{x}/{y}[.png] or /{quadkey}[.png].
    ''' </summary>
    Function Main(args As String()) As Integer
        Dim port As Integer = 8765
        If args.Length > 0 Then
            port = CInt(args(0))
        ElseIf Environment.GetEnvironmentVariable("TILESERVER_PORT") <> "" Then
            port = CInt(Environment.GetEnvironmentVariable("TILESERVER_PORT"))
        End If
        Using listener As New HttpListener
            listener.Prefixes.Add($"http://127.0.0.1:{port}/")
            listener.Start()
            Console.WriteLine($"Listening on http://127.0.0.1:{port}/")
            Console.Out.Flush()
            Do
                Dim ctx = listener.GetContext()
                Try
                    Serve(ctx)
                Catch ex As Exception
                    Console.Error.WriteLine(ex.Message)
                End Try
            Loop
        End Using
    End Function

    Private Sub Serve(ctx As HttpListenerContext)
        Dim parts = ctx.Request.Url.AbsolutePath.Trim("/"c).Split("/"c).Select(Function(p) Path.GetFileNameWithoutExtension(p)).ToArray()
        Dim z, x, y As Integer
        If parts.Length = 3 AndAlso Integer.TryParse(parts(0), z) AndAlso Integer.TryParse(parts(1), x) AndAlso Integer.TryParse(parts(2), y) Then
        ElseIf parts.Length = 1 AndAlso parts(0).Length > 0 AndAlso parts(0).All(Function(c) c >= "0"c AndAlso c <= "3"c) Then
            ' Bing-style quadkey: each digit adds one zoom level, bit 0 to x and bit 1 to y.
            z = parts(0).Length
            For Each c In parts(0)
                Dim d = AscW(c) - AscW("0"c)
                x = x * 2 + (d And 1)
                y = y * 2 + (d >> 1)
            Next
        Else
            ctx.Response.StatusCode = 404
            ctx.Response.Close()
            Return
        End If
        Dim n = 1 << z
        If z < 0 OrElse z > 30 OrElse x < 0 OrElse y < 0 OrElse x >= n OrElse y >= n Then
            ctx.Response.StatusCode = 404
            ctx.Response.Close()
            Return
        End If
        Dim png = DrawTile(z, x, y)
        ctx.Response.ContentType = "image/png"
        ctx.Response.ContentLength64 = png.Length
        ctx.Response.OutputStream.Write(png, 0, png.Length)
        ctx.Response.Close()
    End Sub

    ''' <summary>A tile coloured from its x and y, with a border and its "z/x/y" written in the middle.</summary>
    Private Function DrawTile(z As Integer, x As Integer, y As Integer) As Byte()
        Using bmp As New Bitmap(256, 256, PixelFormat.Format32bppArgb), g = Graphics.FromImage(bmp)
            g.Clear(Color.FromArgb(255, 128 + (x * 37) Mod 128, 128 + (y * 53) Mod 128, 128 + (z * 29) Mod 128))
            g.DrawRectangle(Pens.Black, 0, 0, 255, 255)
            Using f As New Font(FontFamily.GenericSansSerif, 14)
                Dim text = $"{z}/{x}/{y}"
                Dim sz = g.MeasureString(text, f)
                g.DrawString(text, f, Brushes.Black, (256 - sz.Width) / 2, (256 - sz.Height) / 2)
            End Using
            Using ms As New MemoryStream
                bmp.Save(ms, ImageFormat.Png)
                Return ms.ToArray()
            End Using
        End Using
    End Function

End Module
