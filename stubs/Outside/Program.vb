' Stand-in for the outside HTTP servers the program calls (README.md names it): the two SMS
' gateways (sovereign.sendsms1, SMS screen), the web server of the bulk SMS campaigns' XML (SMS
' screen), the gateway's status page and Paytm's transaction-status call (Paytm screen).
' One listener on 127.0.0.1 (port: first argument, default 8125); the program's settings
' PrioritySmsUrl, SmsGatewayUrl, SmsXmlUrl and PaytmUrl point at /prioritysms, /sms-gateway, /sms
' and /paytm. The status page is http://localhost/api.xml, as SMS > Get Status reads it (port: second
' argument; port 80 needs root). /sms/<campaign>.xml lists the messages the SMS screen queued under
' that campaign (table smsqueue; MariaDB account as the SQL Server stand-in's, TDS_MARIADB overrides).
' What it is sent goes to sms.log and paytm.log in the folder OUTSIDE_DIR (default /tmp/outside).
' Paytm orders are read from paytm-orders.tsv there: ORDERID, TXNAMOUNT, PAYMENTMODE, TXNDATE.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Module Program
    Private Dir As String
    Private ReadOnly Lock As New Object
    Private ReadOnly Http As New Net.Http.HttpClient With {.Timeout = TimeSpan.FromSeconds(5)}

    Sub Main(args As String())
        Dim port = If(args.Length > 0, args(0), "8125")
        Dir = If(Environment.GetEnvironmentVariable("OUTSIDE_DIR"), "/tmp/outside")
        Directory.CreateDirectory(Dir)
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("outside: listening on 127.0.0.1:" & port & ", logs in " & Dir)
        If args.Length > 1 Then
            Dim status As New HttpListener()
            status.Prefixes.Add("http://localhost:" & args(1) & "/")
            Try
                status.Start()
                Console.WriteLine("outside: status page on http://localhost:" & args(1) & "/api.xml")
                Threading.Tasks.Task.Run(Sub() Listen(status))
            Catch ex As Exception
                Console.WriteLine("outside: no status page on port " & args(1) & ": " & ex.Message)
            End Try
        End If
        Listen(listener)
    End Sub

    ' Serves each request of the listener on a task of its own.
    Private Sub Listen(listener As HttpListener)
        While True
            Dim ctx = listener.GetContext()
            Threading.Tasks.Task.Run(Sub() Serve(ctx))
        End While
    End Sub

    Private Sub Serve(ctx As HttpListenerContext)
        Dim reply As String, type As String = "text/plain"
        Try
            Dim path = ctx.Request.Url.AbsolutePath.ToLowerInvariant()
            ' Raw query: the gateways get unescaped text (spaces, commas) as the program sends it.
            Dim q = ParseQuery(ctx.Request.Url.Query)
            If path.StartsWith("/prioritysms/api/web2sms.php") Then
                reply = PrioritySms(q)
            ElseIf path.StartsWith("/sms-gateway/api/v3") Then
                reply = SmsGateway(q) : type = "text/xml"
            ElseIf path.StartsWith("/sms/") AndAlso path.EndsWith(".xml") Then
                reply = CampaignXml(ctx.Request.Url.AbsolutePath.Substring(5).Replace(".xml", "")) : type = "text/xml"
                If reply Is Nothing Then ctx.Response.StatusCode = 404 : reply = "Not found: " & path : type = "text/plain"
            ElseIf path = "/api.xml" Then
                reply = SmsStatus() : type = "text/xml"
            ElseIf path.StartsWith("/paytm/oltp/handler_internal/txnstatus") Then
                reply = PaytmStatus(q) : type = "application/json"
            Else
                ctx.Response.StatusCode = 404
                reply = "Not found: " & path
            End If
        Catch ex As Exception
            ctx.Response.StatusCode = 500
            reply = ex.Message
        End Try
        Dim b = Encoding.UTF8.GetBytes(reply)
        ctx.Response.ContentType = type & "; charset=utf-8"
        ctx.Response.ContentLength64 = b.Length
        ctx.Response.OutputStream.Write(b, 0, b.Length)
        ctx.Response.Close()
    End Sub

    Private Function ParseQuery(query As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each part In query.TrimStart("?"c).Split("&"c)
            If part = "" Then Continue For
            Dim i = part.IndexOf("="c)
            Dim k = If(i < 0, part, part.Substring(0, i))
            d(Uri.UnescapeDataString(k)) = If(i < 0, "", Uri.UnescapeDataString(part.Substring(i + 1).Replace("+", " ")))
        Next
        Return d
    End Function

    Private Function Arg(q As Dictionary(Of String, String), k As String) As String
        Dim v As String = Nothing
        Return If(q.TryGetValue(k, v), v, "")
    End Function

    Private Sub Log(file As String, ParamArray fields As String())
        Dim line = Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & String.Join(vbTab, fields.Select(Function(f) f.Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")))
        SyncLock Lock
            IO.File.AppendAllText(Path.Combine(Dir, file), line & vbLf)
        End SyncLock
    End Sub

    ' web2sms: one message to one number; answers with the message id it gave.
    Private Function PrioritySms(q As Dictionary(Of String, String)) As String
        Dim [to] = Arg(q, "to"), msg = Arg(q, "message")
        If Arg(q, "workingkey") = "" Then Return "Invalid working key"
        If Not Regex.IsMatch([to], "^\d{10,12}$") Then Return "Invalid mobile number"
        If msg = "" Then Return "Empty message"
        Dim id = NextId()
        Log("sms.log", "prioritysms", id, Arg(q, "sender"), [to], msg)
        Return "Message GID=" & id & " ID=" & id
    End Function

    ' sms.xml: the gateway fetches the campaign XML named by "xml" and queues each message in it.
    Private Function SmsGateway(q As Dictionary(Of String, String)) As String
        Dim xmlUrl = Arg(q, "xml")
        If Arg(q, "api_key") = "" Then Return Xml("error", "Invalid API key")
        Dim body As String
        Try
            body = Http.GetStringAsync(xmlUrl).Result
        Catch ex As Exception
            Log("sms.log", "sms-gateway", "", "", xmlUrl, "XML not fetched: " & ex.GetBaseException().Message)
            Return Xml("error", "Unable to fetch XML file " & xmlUrl)
        End Try
        Dim doc = XDocument.Parse(body)
        Dim n = 0
        Dim id = NextId()
        ' Each element holding a number and text is one message; the text may sit on a parent.
        For Each e In doc.Descendants().Where(Function(x) x.Elements().Any(Function(c) IsNumberTag(c.Name.LocalName)))
            Dim text = e.AncestorsAndSelf().SelectMany(Function(a) a.Elements()).FirstOrDefault(Function(c) IsTextTag(c.Name.LocalName))
            For Each num In e.Elements().Where(Function(c) IsNumberTag(c.Name.LocalName))
                Log("sms.log", "sms-gateway", id, "", num.Value.Trim(), If(text Is Nothing, "", text.Value.Trim()))
                n += 1
            Next
        Next
        Return Xml("OK", "Campaign " & id & " queued: " & n & " message(s)")
    End Function

    ' The campaign's XML: one <sms> per message queued under it, Nothing when none is.
    Private Function CampaignXml(campaign As String) As String
        Dim doc As New XElement("xmlapi", New XElement("campaign", campaign))
        Using cn As New MySqlConnector.MySqlConnection(If(Environment.GetEnvironmentVariable("TDS_MARIADB"),
                "Server=/run/mysqld/mysqld.sock;User ID=tds;Password=tds") & ";Database=sovereign"),
              cmd As New MySqlConnector.MySqlCommand("SELECT mobile, message, schedtime FROM smsqueue WHERE groupid = @g ORDER BY id", cn)
            cmd.Parameters.AddWithValue("@g", campaign)
            cn.Open()
            Using r = cmd.ExecuteReader()
                While r.Read()
                    doc.Add(New XElement("sms", New XElement("to", r(0)), New XElement("message", r(1)), New XElement("schedule", r(2))))
                End While
            End Using
        End Using
        Return If(doc.Elements("sms").Any(), New XDocument(doc).ToString(), Nothing)
    End Function

    ' The status page: each message the bulk gateway took (sms.log), delivered.
    Private Function SmsStatus() As String
        Dim log = Path.Combine(Dir, "sms.log")
        Dim doc As New XElement("api", New XElement("status", "OK"))
        SyncLock Lock
            For Each l In If(File.Exists(log), File.ReadAllLines(log), {})
                Dim f = l.Split(vbTab(0))
                If f.Length < 6 OrElse f(1) <> "sms-gateway" OrElse f(2) = "" Then Continue For
                doc.Add(New XElement("sms", New XElement("campaign", f(2)), New XElement("to", f(4)),
                                     New XElement("status", "DELIVERED"), New XElement("time", f(0))))
            Next
        End SyncLock
        Return New XDocument(doc).ToString()
    End Function

    Private Function IsNumberTag(n As String) As Boolean
        Return {"to", "mobile", "number", "msisdn"}.Contains(n.ToLowerInvariant())
    End Function
    Private Function IsTextTag(n As String) As Boolean
        Return {"message", "text", "msg", "body"}.Contains(n.ToLowerInvariant())
    End Function

    Private Function Xml(status As String, message As String) As String
        Return New XDocument(New XElement("api", New XElement("status", status), New XElement("message", message))).ToString()
    End Function

    Private Function NextId() As String
        Return DateTime.UtcNow.Ticks.ToString()
    End Function

    ' TXNSTATUS: JsonData={"MID":"..","ORDERID":".."}; the reply has Paytm's 14 fields in its order.
    Private Function PaytmStatus(q As Dictionary(Of String, String)) As String
        Dim json = Arg(q, "JsonData")
        Dim mid = Regex.Match(json, """MID""\s*:\s*""([^""]*)""").Groups(1).Value
        Dim orderid = Regex.Match(json, """ORDERID""\s*:\s*""([^""]*)""").Groups(1).Value
        Dim f As New List(Of (Key As String, Value As String))
        Dim order As String() = Nothing
        Dim store = Path.Combine(Dir, "paytm-orders.tsv")
        Dim lineNo = 0
        If File.Exists(store) Then
            For Each l In File.ReadAllLines(store)
                lineNo += 1
                Dim c = l.Split(vbTab(0))
                If c(0).Trim() <> "" AndAlso c(0).Trim() = orderid Then order = c : Exit For
            Next
        End If
        Dim found = order IsNot Nothing
        Dim col = Function(i As Integer, d As String) If(found AndAlso order.Length > i AndAlso order(i).Trim() <> "", order(i).Trim(), d)
        Dim txnid = If(found, (20260000000000L + lineNo).ToString(), "")
        f.Add(("TXNID", txnid))
        f.Add(("BANKTXNID", If(found, "B" & txnid, "")))
        f.Add(("ORDERID", orderid))
        f.Add(("TXNAMOUNT", col(1, "0.00")))
        f.Add(("STATUS", If(found, "TXN_SUCCESS", "TXN_FAILURE")))
        f.Add(("TXNTYPE", If(found, "SALE", "")))
        f.Add(("GATEWAYNAME", If(found, "WALLET", "")))
        f.Add(("RESPCODE", If(found, "01", "334")))
        f.Add(("RESPMSG", If(found, "Txn Successful.", "Invalid Order Id.")))
        f.Add(("BANKNAME", If(found, "WALLET", "")))
        f.Add(("MID", mid))
        f.Add(("PAYMENTMODE", col(2, If(found, "PPI", ""))))
        f.Add(("REFUNDAMT", "0.00"))
        f.Add(("TXNDATE", col(3, If(found, Now.ToString("yyyy-MM-dd HH:mm:ss.0"), ""))))
        Dim reply = "{" & String.Join(",", f.Select(Function(p) """" & p.Key & """:""" & p.Value & """")) & "}"
        Log("paytm.log", mid, orderid, reply)
        Return reply
    End Function
End Module
