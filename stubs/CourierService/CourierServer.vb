' Stand-in for the courier's SOAP web service wsAccess.asmx (contract ws.wsAccessSoap), which
' cannot be had here. It answers the generated WCF client (SOAP 1.1 over HTTP, every result a JSON
' string) from real in-memory state seeded from a small data file, and serves the version text
' that the program's update check downloads.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' The HTTP and SOAP side: one listener on 127.0.0.1, one request at a time on its own thread.
''' The operations themselves are in CourierServer.Operations.vb.
''' </summary>
Public Class CourierServer

    Private Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const ServiceNs As String = "http://tempuri.org/"

    Private Listener As HttpListener
    Private Worker As Thread

    ''' <summary>Loads users, customers, routes and the version text from the JSON data file.</summary>
    Public Sub New(dataFile As String)
        Dim data = JObject.Parse(File.ReadAllText(dataFile, Encoding.UTF8))
        Users = CType(data("Users"), JArray)
        Customers = CType(data("Customers"), JArray)
        VersionText = CStr(data("Version"))
        NextManifestNo = If(data.Value(Of Integer?)("FirstManifestNo"), 1)
    End Sub

    ''' <summary>Starts listening on http://127.0.0.1:port/ (any path).</summary>
    Public Sub Start(port As Integer)
        Listener = New HttpListener()
        Listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        Listener.Start()
        Worker = New Thread(AddressOf Serve) With {.IsBackground = True}
        Worker.Start()
    End Sub

    Public Sub [Stop]()
        If Listener Is Nothing Then Return
        Listener.Close()
        Worker.Join(5000)
        Listener = Nothing
    End Sub

    Private Sub Serve()
        Do
            Dim ctx As HttpListenerContext
            Try
                ctx = Listener.GetContext()
            Catch
                Exit Do
            End Try
            Try
                Handle(ctx)
            Catch ex As Exception
                Console.WriteLine("{0:HH:mm:ss} {1} {2} -> error {3}", Now, ctx.Request.HttpMethod, ctx.Request.Url.AbsolutePath, ex.Message)
                Try
                    Reply(ctx, 500, "text/plain; charset=utf-8", ex.Message)
                Catch
                End Try
            End Try
        Loop
    End Sub

    Private Sub Handle(ctx As HttpListenerContext)
        Dim req = ctx.Request
        If req.HttpMethod = "GET" Then
            If req.Url.AbsolutePath.EndsWith("version.txt", StringComparison.OrdinalIgnoreCase) Then
                Reply(ctx, 200, "text/plain; charset=utf-8", VersionText)
                Console.WriteLine("{0:HH:mm:ss} GET {1} -> {2}", Now, req.Url.AbsolutePath, VersionText)
            Else
                Reply(ctx, 404, "text/plain; charset=utf-8", "Not found")
                Console.WriteLine("{0:HH:mm:ss} GET {1} -> 404", Now, req.Url.AbsolutePath)
            End If
            Return
        End If

        ' SOAP 1.1: the first element of the Body names the operation, its children are the
        ' parameters by name.
        Dim body = XDocument.Load(req.InputStream).Root.Elements().First(Function(e) e.Name.LocalName = "Body")
        Dim op = body.Elements().First()
        Dim args As New Dictionary(Of String, String)
        For Each p In op.Elements()
            args(p.Name.LocalName) = p.Value
        Next
        Dim json = Dispatch(op.Name.LocalName, args)
        Dim s = XNamespace.Get(SoapNs)
        Dim content As XElement
        If json Is Nothing Then
            content = New XElement(s + "Fault", New XElement("faultcode", "soap:Client"),
                                   New XElement("faultstring", "Unknown operation " & op.Name.LocalName))
        Else
            Dim ns = XNamespace.Get(ServiceNs)
            content = New XElement(ns + (op.Name.LocalName & "Response"),
                                   New XElement(ns + (op.Name.LocalName & "Result"), json))
        End If
        Dim env = New XElement(s + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", SoapNs),
                               New XElement(s + "Body", content))
        Reply(ctx, If(json Is Nothing, 500, 200), "text/xml; charset=utf-8",
              "<?xml version=""1.0"" encoding=""utf-8""?>" & env.ToString(SaveOptions.DisableFormatting))
        Console.WriteLine("{0:HH:mm:ss} POST {1} user={2} -> {3}", Now, op.Name.LocalName,
                          If(args.ContainsKey("Username"), args("Username"), ""), If(json, "fault"))
    End Sub

    Private Shared Sub Reply(ctx As HttpListenerContext, status As Integer, contentType As String, text As String)
        Dim bytes = New UTF8Encoding(False).GetBytes(text)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = contentType
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    ''' <summary>Serializes an anonymous object (property names as written) to compact JSON.</summary>
    Private Shared Function Json(value As Object) As String
        Return JsonConvert.SerializeObject(value, Formatting.None)
    End Function

    Private Shared Function Done(msg As String) As Object
        Return New With {.IsDone = True, .Msg = msg}
    End Function

    ''' <summary>The failure reply every operation uses: {"Result":{"IsDone":false,"Msg":..}}.</summary>
    Private Shared Function Fail(msg As String) As String
        Return Json(New With {.Result = New With {.IsDone = False, .Msg = msg}})
    End Function

    ''' <summary>A number from a JSON value that may be a number, a numeric string or empty (0).</summary>
    Private Shared Function Num(t As JToken) As Double
        Dim s = Txt(t, "")
        Dim v As Double
        If Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, v) OrElse
           Double.TryParse(s, NumberStyles.Float, CultureInfo.CurrentCulture, v) Then Return v
        Return 0
    End Function

    Private Shared Function Txt(t As JToken, fallback As String) As String
        If t Is Nothing OrElse t.Type = JTokenType.Null Then Return fallback
        Dim s = CStr(t)
        Return If(String.IsNullOrEmpty(s), fallback, s)
    End Function

    Private Shared Function Flag(t As JToken) As Boolean
        Dim s = Txt(t, "")
        Return s.Equals("true", StringComparison.OrdinalIgnoreCase) OrElse s = "1"
    End Function

    ''' <summary>A date sent as dd/MM/yyyy, ISO text or a JSON date; Nothing when absent.</summary>
    Private Shared Function DateOf(t As JToken) As Date?
        If t Is Nothing Then Return Nothing
        If t.Type = JTokenType.Date Then Return t.Value(Of Date)()
        Dim d As Date
        If Date.TryParseExact(Txt(t, ""), {"dd/MM/yyyy", "d/M/yyyy", "yyyy-MM-dd"}, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
        Return Nothing
    End Function

    Private Shared Function DayText(d As Date) As String
        Return d.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function

    Private Shared Function NumText(v As Double) As String
        Return v.ToString(CultureInfo.InvariantCulture)
    End Function

End Class
