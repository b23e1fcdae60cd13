' Stand-in for the two outside SOAP web services that can't be had here: the Backup Statistics
' Report web service of IxraDex and the mail web service of ValroNorSendMail.
' Listens on the prefix given as the first argument (http://127.0.0.1:8081/ when none is given),
' prints each SOAP 1.1 request as one line, the operation and its elements as name=value, and
' answers with the operation's empty response element.
Module WebServiceStandIn
    Private ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"

    Sub Main(ByVal args As String())
        Dim prefix As String = If(args.Length > 0, args(0), "http://127.0.0.1:8081/")
        Dim listener As New System.Net.HttpListener
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("Listening on " & prefix)
        Do
            Dim context As System.Net.HttpListenerContext = listener.GetContext()
            Dim operation As XElement = XDocument.Load(context.Request.InputStream).Root.Element(Soap + "Body").Elements().First()
            Console.WriteLine(operation.Name.LocalName & String.Concat(operation.Elements().Select(Function(e) " " & e.Name.LocalName & "=" & e.Value)))
            Dim answer As New XElement(Soap + "Envelope", New XElement(Soap + "Body", New XElement(operation.Name.Namespace + (operation.Name.LocalName & "Response"))))
            context.Response.ContentType = "text/xml; charset=utf-8"
            answer.Save(context.Response.OutputStream)
            context.Response.Close()
        Loop
    End Sub
End Module
