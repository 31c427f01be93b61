' Stand-in for the currency-conversion web service (CurrencyConvertor.asmx) that frmOptions calls for its
' exchange rates, which no longer answers. It serves, on a loopback address only,
' GET <prefix>ConversionRate?FromCurrency=XXX&ToCurrency=YYY with the XML document frmOptions reads: the
' rate starts at character 84 and is followed by "</double>". The rate is value(From) / value(To) from a
' rates table (rates.csv: one "code,value in CAD" a line, "#" starts a comment), rounded to 4 decimals;
' an unknown or missing currency answers HTTP 400, any other request 404.
Public Class RateService
    Private Const Head As String = "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf & "<double xmlns=""http://www.webserviceX.NET/"">"
    Private ReadOnly mListener As New HttpListener
    Private ReadOnly mRatesFile As String
    Private mRates As Dictionary(Of String, Double)

    Public Sub New(ByVal prefix As String, ByVal ratesFile As String)
        Dim host As String = New Uri(prefix).DnsSafeHost
        Dim ip As IPAddress = Nothing
        If Not (host = "localhost" OrElse (IPAddress.TryParse(host, ip) AndAlso IPAddress.IsLoopback(ip))) Then
            Throw New ArgumentException("Only loopback addresses are served: " & prefix)
        End If
        mListener.Prefixes.Add(prefix)
        mRatesFile = ratesFile
    End Sub

    ''' <summary>Reads the rates table and answers requests on a background thread until Stop.</summary>
    Public Sub Start()
        mRates = New Dictionary(Of String, Double)(StringComparer.OrdinalIgnoreCase)
        For Each line As String In File.ReadAllLines(mRatesFile)
            If line.Trim() = "" OrElse line.TrimStart().StartsWith("#") Then Continue For
            Dim parts() As String = line.Split(","c)
            mRates(parts(0).Trim()) = Double.Parse(parts(1), CultureInfo.InvariantCulture)
        Next
        mListener.Start()
        Dim t As New Thread(AddressOf Serve)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Sub [Stop]()
        mListener.Close()
    End Sub

    Private Sub Serve()
        Do
            Dim ctx As HttpListenerContext
            Try
                ctx = mListener.GetContext()
            Catch ex As Exception When TypeOf ex Is HttpListenerException OrElse TypeOf ex Is ObjectDisposedException
                Exit Sub ' stopped
            End Try
            Dim body As String = Answer(ctx.Request, ctx.Response.StatusCode)
            Dim bytes() As Byte = New UTF8Encoding(False).GetBytes(body)
            ctx.Response.ContentType = "text/xml; charset=utf-8"
            ctx.Response.ContentLength64 = bytes.Length
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            ctx.Response.Close()
        Loop
    End Sub

    Private Function Answer(ByVal request As HttpListenerRequest, ByRef status As Integer) As String
        If request.HttpMethod <> "GET" OrElse Not request.Url.AbsolutePath.EndsWith("/ConversionRate", StringComparison.OrdinalIgnoreCase) Then
            status = 404
            Return "Not found"
        End If
        Dim fromCur As String = If(request.QueryString("FromCurrency"), "")
        Dim toCur As String = If(request.QueryString("ToCurrency"), "")
        If Not mRates.ContainsKey(fromCur) OrElse Not mRates.ContainsKey(toCur) Then
            status = 400
            Return "Unknown currency: " & fromCur & " or " & toCur
        End If
        Dim rate As Double = Math.Round(mRates(fromCur) / mRates(toCur), 4)
        Return Head & rate.ToString(CultureInfo.InvariantCulture) & "</double>"
    End Function
End Class

Module Program
    ''' <summary>Serves on the prefix given first (default below) with the rates file given second (default
    ''' rates.csv beside the program) until a key is pressed, or, where its input is not a console, until it is stopped.</summary>
    Sub Main(ByVal args() As String)
        Dim prefix As String = If(args.Length > 0, args(0), "http://127.0.0.1:8731/CurrencyConvertor.asmx/")
        Dim ratesFile As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "rates.csv"))
        Dim service As New RateService(prefix, ratesFile)
        service.Start()
        Console.WriteLine("Serving " & prefix)
        If Console.IsInputRedirected Then Thread.Sleep(Timeout.Infinite) Else Console.ReadKey(True)
        service.Stop()
    End Sub
End Module
