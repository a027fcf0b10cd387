''' <summary>
''' Starts the quote server stand-in on a free port of 127.0.0.1 for the test run, and points the
''' program's downloads at it, as http_proxy does when the program is started.
''' </summary>
Public Class QuoteServerFixture
	Public Sub New()
		Dim listener As New TcpListener(IPAddress.Loopback, 0)
		listener.Start()
		Dim server As New Thread(Sub() QuoteServer.QuoteServer.Serve(listener))
		server.IsBackground = True
		server.Start()
		WebRequest.DefaultWebProxy = New WebProxy("http://" & listener.LocalEndpoint.ToString())
	End Sub
End Class

<CollectionDefinition("Ticker")>
Public Class TickerCollection
	Implements ICollectionFixture(Of QuoteServerFixture)
End Class
