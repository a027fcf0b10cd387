''' <summary>
''' Checks that the Help menu hands Help.chm beside the executable to the viewer named in
''' MONO_HELP_VIEWER; with touch as the viewer, the file's changed write time, polled for up to 5
''' seconds, is the sign of the call.
''' </summary>
<Collection("Ticker")>
Public Class HelpTests
	Inherits TickerTest

	<Fact>
	Public Sub HelpHandsHelpChmBesideTheExeToTheViewer()
		Dim dir As String = AppDomain.CurrentDomain.BaseDirectory & "/"
		Dim chm As String = dir & "Help.chm"
		Assert.StartsWith("ITSF", Encoding.ASCII.GetString(File.ReadAllBytes(chm)))
		Dim before As New DateTime(2000, 1, 1)
		File.SetLastWriteTime(chm, before)
		Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", "touch")
		Form = LoadMain()
		Main.AppPath = dir

		Form.mnuHelp.PerformClick()

		Dim waited As Integer = 0
		While File.GetLastWriteTime(chm) = before AndAlso waited < 5000
			Thread.Sleep(50)
			waited += 50
		End While
		Assert.NotEqual(before, File.GetLastWriteTime(chm))
	End Sub
End Class
