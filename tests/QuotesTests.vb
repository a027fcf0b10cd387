''' <summary>
''' Checks the strip built from the local quote server's reply for the symbols in the settings file:
''' a rise, a fall, no change and an unknown symbol, a refresh after the data changes, and every
''' figure switched on.
''' </summary>
<Collection("Ticker")>
Public Class QuotesTests
	Inherits TickerTest

	<Fact>
	Public Sub StripHoldsARiseAFallNoChangeAndNoData()
		SaveIni("YHOO", "^IXIC", "ACME", "ZZZZ")
		Form = LoadMain()

		Dim Value() As Double = Nothing, Names() As String = Nothing
		Dim Shown() As String = ParseQuotes(Form, Value, Names)
		' ZZZZ is not in quotes.csv, so its reply line is N/A and Parse gives Nothing for its text
		' and name.
		Assert.Equal({"27.50   +0.25   +0.92%", "2450.10   -11.25   -0.46%", "14.00   0.00   0.00%", Nothing}, Shown)
		Assert.Equal({"Yahoo Inc", "Nasdaq Composite", "Acme Widgets", Nothing}, Names)
		Assert.Equal({1, -1, 0}, Value.Take(3).Select(Function(v) Math.Sign(v)))
		Assert.True(GetPrivate(Form, "picW") > Form.Marquee.Width)

		' A comma inside the quoted name is no field separator.
		Dim args() As Object = {"""Acme, Inc."",14.00,""3:58pm - <b>14.00</b>"",""+0.50 - +3.70%"",13.50,13.90,14.25,13.85,250000", Nothing, Nothing}
		Assert.Equal({"14.00   +0.50   +3.70%"}, CallPrivate(Form, "Parse", args))
		Assert.Equal({"Acme, Inc."}, args(2))
	End Sub

	<Fact>
	Public Sub RefreshNowBringsTheChangedPrice()
		SaveIni("YHOO")
		Form = LoadMain()
		Dim data As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "quotes.csv")
		Dim old As String = File.ReadAllText(data)
		Try
			File.WriteAllText(data, old.Replace("YHOO,Yahoo Inc,4:00pm,27.50", "YHOO,Yahoo Inc,4:00pm,28.75"))
			Form.mnuRefresh.PerformClick()
			' 28.75 less the previous close of 27.25 is +1.50, and 1.50 / 27.25 rounds to 5.50%.
			Assert.Equal("28.75   +1.50   +5.50%", ParseQuotes(Form)(0))
		Finally
			' The server reads quotes.csv anew at each request, so the old data is put back even
			' when the assertion fails.
			File.WriteAllText(data, old)
		End Try
	End Sub

	<Fact>
	Public Sub ParseShowsEveryFigureWhenAllAreChosen()
		SaveIni("YHOO")
		Form = LoadMain()
		Form.mnuSelectAll.PerformClick()

		Assert.Equal("27.50   4:00pm   +0.25   +0.92%   c:27.25   o:27.30   h:27.80   l:27.10   v:12,345,678", ParseQuotes(Form)(0))
	End Sub
End Class
