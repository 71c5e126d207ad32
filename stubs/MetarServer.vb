' Stand-in for the aviation weather data server: answers Metar Monitor's METAR query on a loopback
' prefix with the METAR elements of metars.xml (beside this file), read anew at each request.
Imports System.Net
Imports System.Runtime.CompilerServices

Public Module MetarServer

    Sub Main(args As String())
        Start(If(args.Length > 0, args(0), "http://127.0.0.1:8080/"))
        Console.WriteLine("Serving METARs from " & DataFile())
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Function Start(prefix As String) As HttpListener
        Dim listener As New HttpListener()
        listener.Prefixes.Add(prefix)
        listener.Start()
        Dim worker As New Threading.Thread(
            Sub()
                Try
                    Do
                        Answer(listener.GetContext())
                    Loop
                Catch ex As Exception When Not listener.IsListening
                End Try
            End Sub) With {.IsBackground = True}
        worker.Start()
        Return listener
    End Function

    Private Function DataFile(<CallerFilePath> Optional source As String = "") As String
        Return IO.Path.Combine(IO.Path.GetDirectoryName(source), "metars.xml")
    End Function

    Private Sub Answer(context As HttpListenerContext)
        Dim query = context.Request.QueryString
        Dim metars = XDocument.Load(DataFile()).Root.Elements("METAR").Where(
            Function(m) String.Equals(m.Element("station_id").Value, query("stationString"), StringComparison.OrdinalIgnoreCase))
        ' hoursBeforeNow is ignored here, so a report of any age in metars.xml is answered, unlike
        ' the aviation weather server, which limits reports to those recent hours.
        If query("mostRecent") = "true" Then metars = metars.OrderByDescending(Function(m) m.Element("observation_time").Value).Take(1)
        Dim body = Text.Encoding.UTF8.GetBytes(<response><data num_results=<%= metars.Count() %>><%= metars %></data></response>.ToString())
        context.Response.ContentType = "text/xml"
        context.Response.OutputStream.Write(body, 0, body.Length)
        context.Response.Close()
    End Sub
End Module
