' A stand-in for the quote server that frmMain.GetQuotes downloads from, which is gone. It answers
' GET http://download.finance.yahoo.com/d/quotes.csv?f=...&s=... on 127.0.0.1 (the program reaches
' it through http_proxy) with one CSV line a requested symbol, in the order of f=, from quotes.csv
' beside it, read anew at each request. Port: the first argument, 8765 when none.
Public Module QuoteServer

	Sub Main(ByVal args() As String)
		Dim listener As New TcpListener(IPAddress.Loopback, If(args.Length > 0, CInt(args(0)), 8765))
		listener.Start()
		Console.WriteLine("Quote server stand-in on " & listener.LocalEndpoint.ToString())
		Serve(listener)
	End Sub

	''' <summary>
	''' Answers one request a connection, for ever.
	''' </summary>
	Public Sub Serve(ByVal listener As TcpListener)
		Do
			Using client As TcpClient = listener.AcceptTcpClient()
				Dim stream As NetworkStream = client.GetStream()
				Dim reader As New StreamReader(stream, Encoding.ASCII)
				Dim request() As String = reader.ReadLine().Split(" "c)
				' The headers are not needed.
				Do While reader.ReadLine() <> ""
				Loop
				Dim body() As Byte = Encoding.ASCII.GetBytes(Quotes(request(1)))
				Dim head() As Byte = Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Type: text/csv" & vbCrLf & _
					"Content-Length: " & body.Length & vbCrLf & vbCrLf)
				stream.Write(head, 0, head.Length)
				stream.Write(body, 0, body.Length)
			End Using
		Loop
	End Sub

	''' <summary>
	''' The reply to a request for ...?f=nl1lcpohgv&amp;s=yhoo,^ixic: a line a symbol in s, holding
	''' the fields that f names, in its order. A symbol not in quotes.csv is named by itself and is
	''' N/A in every other field.
	''' </summary>
	Function Quotes(ByVal target As String) As String
		Dim query As New Dictionary(Of String, String)
		For Each pair As String In target.Substring(target.IndexOf("?"c) + 1).Split("&"c)
			query(pair.Split("="c)(0)) = Uri.UnescapeDataString(pair.Substring(pair.IndexOf("="c) + 1))
		Next

		Dim data As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase)
		For Each line As String In File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "quotes.csv")).Skip(1)
			data(line.Split(","c)(0)) = line.Split(","c)
		Next

		Dim reply As New StringBuilder
		For Each symbol As String In query("s").Split(","c)
			Dim fields As New List(Of String)
			For Each f As Match In Regex.Matches(query("f"), "[a-z][0-9]?")
				If data.ContainsKey(symbol) Then
					fields.Add(Field(f.Value, data(symbol)))
				Else
					fields.Add(If(f.Value = "n", """" & symbol & """", "N/A"))
				End If
			Next
			reply.Append(String.Join(",", fields)).Append(vbCrLf)
		Next
		Return reply.ToString()
	End Function

	''' <summary>
	''' One field of a quote line (symbol, name, time, last, previous close, open, high, low,
	''' volume). Change and percent change are worked out from last and previous close.
	''' </summary>
	Function Field(ByVal f As String, ByVal q() As String) As String
		Dim inv As CultureInfo = CultureInfo.InvariantCulture
		Dim last As Double = Double.Parse(q(3), inv), prev As Double = Double.Parse(q(4), inv)
		Dim change As Double = Math.Round(last - prev, 2)
		Select Case f
			Case "n" : Return """" & q(1) & """"
			Case "l1" : Return last.ToString("0.00", inv)
			Case "l" : Return """" & q(2) & " - <b>" & last.ToString("0.00", inv) & "</b>"""
			Case "c" : Return """" & change.ToString("+0.00;-0.00;0.00", inv) & " - " & _
				Math.Round(change / prev * 100, 2).ToString("+0.00;-0.00;0.00", inv) & "%"""
			Case "p" : Return q(4)
			Case "o" : Return q(5)
			Case "h" : Return q(6)
			Case "g" : Return q(7)
			Case "v" : Return q(8)
		End Select
		Return "N/A"
	End Function

End Module
