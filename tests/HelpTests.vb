Imports System.IO
Imports System.Text
Imports Xunit

Public Class HelpTests
	<Fact>
	Public Sub HelpFileBesideTheExeIsCompiledAndHoldsThePage()
		Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
		Assert.True(File.Exists(Path.Combine(dir, "StockTicker.exe")))
		Dim chm As String = Encoding.ASCII.GetString(File.ReadAllBytes(Path.Combine(dir, "Help.chm")))

		Assert.StartsWith("ITSF", chm)
		Assert.Contains("/Help.html", chm)
	End Sub
End Class
