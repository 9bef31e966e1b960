' Stands in for the Central Bank of Russia DailyInfo web service (http://www.cbr.ru/DailyInfoWebServ/DailyInfo.asmx,
' SOAP 1.1, namespace http://web.cbr.ru/) that NSI's FrmLoadKursFromCB calls through its proxy class
' 003_NSI/src/DailyInfo/DailyInfo.vb. It answers the two operations NSI calls, GetLatestDateTime and GetCursOnDate,
' from its own rates file. NSI reaches it as its HTTP proxy (SET [NSI] ProxyType=2, ProxyHTTP=127.0.0.1,
' ProxyPort=<port>), so each request arrives with the service's full URL in its request line.
'
' DailyInfoStandIn.exe [port] [rates file]   (port also from DAILYINFO_PORT; default 18080;
'                                             rates file default: DailyInfoRates.txt beside the exe)
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Xml

Module DailyInfoStandIn

    Const NS As String = "http://web.cbr.ru/"
    Const SOAP As String = "http://schemas.xmlsoap.org/soap/envelope/"

    ' One rate of the file: the date it is set on and the columns of ValuteCursOnDate.
    Private Class Rate
        Public RateDate As Date
        Public Vcode As Integer
        Public VchCode As String
        Public Vnom As Decimal
        Public Vcurs As Decimal
        Public Vname As String
    End Class

    Private RatesFile As String

    Function Main(ByVal args() As String) As Integer
        Dim port As Integer = 18080
        If args.Length > 0 Then
            port = CInt(args(0))
        ElseIf Environment.GetEnvironmentVariable("DAILYINFO_PORT") <> "" Then
            port = CInt(Environment.GetEnvironmentVariable("DAILYINFO_PORT"))
        End If
        RatesFile = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DailyInfoRates.txt"))

        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("DailyInfo stand-in on 127.0.0.1:" & port & ", rates from " & RatesFile)
        Do
            ' Clients are served one at a time, and each connection carries a single request
            ' before it is closed, unlike a web server, which serves clients in parallel and can
            ' keep a connection open for further requests.
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Serve(client.GetStream())
                Catch ex As Exception
                    Console.WriteLine("error: " & ex.Message)
                End Try
            End Using
        Loop
    End Function

    ' Reads one HTTP request, answers it and closes the connection.
    Private Sub Serve(ByVal stream As NetworkStream)
        Dim reader As New StreamReader(stream, New UTF8Encoding(False))
        Dim requestLine As String = reader.ReadLine()
        If requestLine Is Nothing Then Exit Sub
        Dim headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim line As String = reader.ReadLine()
        Do While line IsNot Nothing AndAlso line.Length > 0
            Dim i As Integer = line.IndexOf(":"c)
            If i > 0 Then headers(line.Substring(0, i).Trim()) = line.Substring(i + 1).Trim()
            line = reader.ReadLine()
        Loop
        If headers.ContainsKey("Expect") Then Send(stream, "100 Continue", Nothing)

        Dim body As String = ""
        ' Only a body with Content-Length is read. A chunked request body stays unread, so body is
        ' empty and GetCursOnDate answers with a fault raised by LoadXml, where a web server would
        ' decode the chunks.
        If headers.ContainsKey("Content-Length") Then
            Dim buf(CInt(headers("Content-Length")) - 1) As Char
            Dim got As Integer = 0
            Do While got < buf.Length
                Dim n As Integer = reader.Read(buf, got, buf.Length - got)
                If n <= 0 Then Exit Do
                got += n
            Loop
            body = New String(buf, 0, got)
        End If

        Dim action As String = If(headers.ContainsKey("SOAPAction"), headers("SOAPAction").Trim(""""c), "")
        Console.WriteLine(requestLine & "  " & action)
        Try
            Select Case action
                Case NS & "GetLatestDateTime"
                    Send(stream, "200 OK", Envelope("GetLatestDateTime", Sub(w) w.WriteString(LatestDate().ToString("yyyy-MM-dd") & "T00:00:00")))
                Case NS & "GetCursOnDate"
                    Dim doc As New XmlDocument
                    doc.LoadXml(body)
                    Dim onDate As String = doc.GetElementsByTagName("On_date", NS)(0).InnerText
                    Dim ds As DataSet = CursOnDate(Date.ParseExact(onDate.Substring(0, 10), "yyyy-MM-dd", Nothing))
                    Send(stream, "200 OK", Envelope("GetCursOnDate", Sub(w)
                                                                          ds.WriteXmlSchema(w)
                                                                          ds.WriteXml(w, XmlWriteMode.DiffGram)
                                                                      End Sub))
                Case Else
                    Send(stream, "500 Internal Server Error", Fault("Server did not recognize the value of HTTP Header SOAPAction: " & action & "."))
            End Select
        Catch ex As Exception
            Send(stream, "500 Internal Server Error", Fault(ex.Message))
        End Try
    End Sub

    Private Sub Send(ByVal stream As NetworkStream, ByVal status As String, ByVal content As Byte())
        Dim head As New StringBuilder("HTTP/1.1 " & status & vbCrLf)
        If content IsNot Nothing Then
            head.Append("Content-Type: text/xml; charset=utf-8" & vbCrLf)
            head.Append("Content-Length: " & content.Length & vbCrLf)
            head.Append("Connection: close" & vbCrLf)
        End If
        head.Append(vbCrLf)
        Dim h As Byte() = Encoding.ASCII.GetBytes(head.ToString())
        stream.Write(h, 0, h.Length)
        If content IsNot Nothing Then stream.Write(content, 0, content.Length)
        stream.Flush()
    End Sub

    ' <soap:Envelope><soap:Body><{op}Response xmlns="http://web.cbr.ru/"><{op}Result>…</…></soap:Body></soap:Envelope>
    Private Function Envelope(ByVal op As String, ByVal writeResult As Action(Of XmlWriter)) As Byte()
        Dim ms As New MemoryStream
        Using w As XmlWriter = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
            w.WriteStartDocument()
            w.WriteStartElement("soap", "Envelope", SOAP)
            w.WriteStartElement("soap", "Body", SOAP)
            w.WriteStartElement(op & "Response", NS)
            w.WriteStartElement(op & "Result", NS)
            writeResult(w)
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
        End Using
        Return ms.ToArray()
    End Function

    Private Function Fault(ByVal message As String) As Byte()
        Dim ms As New MemoryStream
        Using w As XmlWriter = XmlWriter.Create(ms, New XmlWriterSettings With {.Encoding = New UTF8Encoding(False)})
            w.WriteStartElement("soap", "Envelope", SOAP)
            w.WriteStartElement("soap", "Body", SOAP)
            w.WriteStartElement("soap", "Fault", SOAP)
            w.WriteElementString("faultcode", "soap:Server")
            w.WriteElementString("faultstring", message)
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
        End Using
        Return ms.ToArray()
    End Function

    ' The file is read on every request, so edits to it show at once.
    Private Function ReadRates() As List(Of Rate)
        Dim rates As New List(Of Rate)
        For Each l As String In File.ReadAllLines(RatesFile, Encoding.UTF8)
            If l.Trim.Length = 0 OrElse l.TrimStart.StartsWith("#") Then Continue For
            Dim f() As String = l.Split(";"c)
            rates.Add(New Rate With {.RateDate = Date.ParseExact(f(0).Trim, "dd.MM.yyyy", Nothing), .Vcode = CInt(f(1)), .VchCode = f(2).Trim,
                                     .Vnom = Decimal.Parse(f(3), Globalization.CultureInfo.InvariantCulture),
                                     .Vcurs = Decimal.Parse(f(4), Globalization.CultureInfo.InvariantCulture), .Vname = f(5).Trim})
        Next
        Return rates
    End Function

    Private Function LatestDate() As Date
        Dim latest As Date = Date.MinValue
        For Each r As Rate In ReadRates()
            If r.RateDate > latest Then latest = r.RateDate
        Next
        Return latest
    End Function

    ' The rates in force on the date: those of the latest date in the file on or before it (none before the first).
    Private Function CursOnDate(ByVal onDate As Date) As DataSet
        Dim rates As List(Of Rate) = ReadRates()
        Dim setOn As Date = Date.MinValue
        For Each r As Rate In rates
            If r.RateDate <= onDate AndAlso r.RateDate > setOn Then setOn = r.RateDate
        Next

        Dim ds As New DataSet("ValuteData")
        Dim t As DataTable = ds.Tables.Add("ValuteCursOnDate")
        t.Columns.Add("Vname", GetType(String))
        t.Columns.Add("Vnom", GetType(Decimal))
        t.Columns.Add("Vcurs", GetType(Decimal))
        t.Columns.Add("Vcode", GetType(Integer))
        t.Columns.Add("VchCode", GetType(String))
        For Each r As Rate In rates
            If r.RateDate = setOn Then t.Rows.Add(r.Vname, r.Vnom, r.Vcurs, r.Vcode, r.VchCode)
        Next
        ds.AcceptChanges()
        Return ds
    End Function

End Module
