' Stand-in for the web order service, written for local runs and tests.
' Serves the SOAP 1.1 order API at /API/ServiceWebOrder.asmx and a WebSocket echo at
' /WebSocket/echo.ashx, keeping its state in plain files under a data folder, per mandant.
' Usage: WebOrderService [dataFolder] [prefix]
Imports System.IO
Imports System.Net
Imports System.Net.WebSockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Xml.Linq

Module Program
    Private ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly Tns As XNamespace = "http://tempuri.org/"
    Private ReadOnly Gate As New Object()
    Private DataDir As String

    Sub Main(args As String())
        DataDir = Path.GetFullPath(If(args.Length > 0, args(0), "weborder-data"))
        Dim prefix = If(args.Length > 1, args(1), "http://localhost:50579/")
        Directory.CreateDirectory(DataDir)
        Dim listener As New HttpListener()
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine($"WebOrderService listening on {prefix}, data folder {DataDir}")
        Do
            Dim ctx = listener.GetContext()
            Task.Run(Function() HandleAsync(ctx))
        Loop
    End Sub

    Private Async Function HandleAsync(ctx As HttpListenerContext) As Task
        Try
            Dim p = ctx.Request.Url.AbsolutePath.ToLowerInvariant()
            If p = "/api/serviceweborder.asmx" AndAlso ctx.Request.HttpMethod = "POST" Then
                HandleSoap(ctx)
            ElseIf p = "/websocket/echo.ashx" AndAlso ctx.Request.IsWebSocketRequest Then
                Await EchoAsync(ctx)
                Return
            Else
                ctx.Response.StatusCode = If(p = "/api/serviceweborder.asmx", 405, 404)
                Console.WriteLine($"{ctx.Request.HttpMethod} {ctx.Request.RawUrl} -> {ctx.Response.StatusCode}")
            End If
            ctx.Response.Close()
        Catch ex As Exception
            Console.WriteLine("Error: " & ex.Message)
            Try
                ctx.Response.Abort()
            Catch
            End Try
        End Try
    End Function

    Private Async Function EchoAsync(ctx As HttpListenerContext) As Task
        Console.WriteLine($"WebSocket echo mandant={ctx.Request.QueryString("mandant")}")
        Dim ws = (Await ctx.AcceptWebSocketAsync(Nothing)).WebSocket
        Dim buf(8191) As Byte
        Dim msg As New MemoryStream()
        Do While ws.State = WebSocketState.Open
            Dim r = Await ws.ReceiveAsync(New ArraySegment(Of Byte)(buf), CancellationToken.None)
            If r.MessageType = WebSocketMessageType.Close Then
                Await ws.CloseAsync(WebSocketCloseStatus.NormalClosure, "", CancellationToken.None)
                Exit Do
            End If
            msg.Write(buf, 0, r.Count)
            If r.EndOfMessage Then
                If r.MessageType = WebSocketMessageType.Text Then
                    Await ws.SendAsync(New ArraySegment(Of Byte)(msg.ToArray()), WebSocketMessageType.Text, True, CancellationToken.None)
                End If
                msg.SetLength(0)
            End If
        Loop
        ws.Dispose()
    End Function

    Private Sub HandleSoap(ctx As HttpListenerContext)
        Dim op = "?", mandant As String = Nothing, status = 200
        Dim content As XElement
        Try
            Dim body = Child(XDocument.Load(ctx.Request.InputStream).Root, "Body")
            Dim c = body?.Elements().FirstOrDefault()
            op = If(c?.Name.LocalName, If(ctx.Request.Headers("SOAPAction"), "").Trim(""""c).Split("/"c).Last())
            mandant = Param(c, "mandant")
            Dim result As Object
            SyncLock Gate
                result = Run(op, mandant, c)
            End SyncLock
            content = New XElement(Tns.GetName(op & "Response"), New XAttribute("xmlns", Tns.NamespaceName), ResultElement(op, result))
        Catch ex As Exception
            status = 500
            content = New XElement(Soap.GetName("Fault"), New XElement("faultcode", "soap:Client"), New XElement("faultstring", ex.Message))
        End Try
        Console.WriteLine($"SOAP {op} mandant={mandant}{If(status = 200, "", " -> fault")}")
        Dim env = New XElement(Soap.GetName("Envelope"), New XAttribute(XNamespace.Xmlns.GetName("soap"), Soap.NamespaceName),
                               New XElement(Soap.GetName("Body"), content))
        Dim bytes = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?>" & env.ToString(SaveOptions.DisableFormatting))
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
    End Sub

    Private Function Run(op As String, mandant As String, c As XElement) As Object
        If String.IsNullOrWhiteSpace(mandant) OrElse mandant = "." OrElse mandant.Contains("..") OrElse
           mandant.IndexOfAny({"/"c, "\"c}) >= 0 OrElse mandant.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 Then
            Throw New ArgumentException($"Invalid mandant '{mandant}'.")
        End If
        Dim dir = Path.Combine(DataDir, mandant)
        Dim orders = Path.Combine(dir, "orders")
        Directory.CreateDirectory(orders)
        Dim handedOut = Path.Combine(dir, "handed_out.txt")
        Dim commands = Path.Combine(dir, "commands.txt")
        Select Case op
            Case "ListOrders"
                Return Directory.GetFiles(orders).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(n) n, StringComparer.Ordinal).ToList()
            Case "GetOrder"
                Dim name = FileName(c, "filename")
                Dim f = Path.Combine(orders, name)
                If name = "" OrElse Not File.Exists(f) Then Throw New FileNotFoundException($"Order file '{name}' not found.")
                Dim text = File.ReadAllText(f)
                File.AppendAllText(handedOut, name & vbLf)
                Return text
            Case "ConfirmOrder"
                Dim name = FileName(c, "filename")
                Dim ok = name <> "" AndAlso File.Exists(Path.Combine(orders, name)) AndAlso ReadLines(handedOut).Contains(name)
                Dim info = Regex.Replace(If(Param(c, "info"), ""), "[\t\r\n]", " ")
                File.AppendAllText(Path.Combine(dir, "confirmations.txt"),
                                   String.Join(vbTab, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"), name, info, ok) & vbLf)
                Return ok
            Case "UploadCatalog"
                File.WriteAllText(Path.Combine(dir, "catalog.xml"), If(Param(c, "newCatalog"), ""))
                Return True
            Case "UploadCatalogMedia"
                File.WriteAllBytes(Path.Combine(dir, "media.xml"), Convert.FromBase64String(If(Param(c, "newCatalog"), "")))
                Return True
            Case "ListCommands"
                Return ReadLines(commands).Where(Function(l) l.Trim() <> "").ToList()
            Case "ConfirmCommandsAccepted"
                Dim lines = ReadLines(commands).ToList()
                Dim received = Child(c, "receivedCommands")
                If received IsNot Nothing Then
                    For Each s In received.Elements().Where(Function(e) e.Name.LocalName = "string")
                        lines.Remove(s.Value)
                    Next
                End If
                If File.Exists(commands) Then File.WriteAllLines(commands, lines)
                Return True
            Case "UploadFile"
                Dim name = FileName(c, "fileName")
                If name = "" Then Throw New ArgumentException("Missing fileName.")
                Directory.CreateDirectory(Path.Combine(dir, "files"))
                File.WriteAllText(Path.Combine(dir, "files", name), If(Param(c, "fileContent"), ""))
                Return True
            Case Else
                Throw New NotSupportedException($"Unknown operation '{op}'.")
        End Select
    End Function

    Private Function ResultElement(op As String, result As Object) As XElement
        Dim el As New XElement(Tns.GetName(op & "Result"))
        If TypeOf result Is Boolean Then
            el.Value = If(CBool(result), "true", "false")
        ElseIf TypeOf result Is String Then
            el.Value = CStr(result)
        Else
            el.Add(DirectCast(result, IEnumerable(Of String)).Select(Function(s) New XElement(Tns.GetName("string"), s)))
        End If
        Return el
    End Function

    Private Function Child(e As XElement, name As String) As XElement
        Return e?.Elements().FirstOrDefault(Function(x) x.Name.LocalName = name)
    End Function

    Private Function Param(e As XElement, name As String) As String
        Return Child(e, name)?.Value
    End Function

    Private Function FileName(e As XElement, name As String) As String
        Return If(Path.GetFileName(Param(e, name)), "")
    End Function

    Private Function ReadLines(f As String) As String()
        Return If(File.Exists(f), File.ReadAllLines(f), Array.Empty(Of String)())
    End Function
End Module
