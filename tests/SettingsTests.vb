''' <summary>
''' Covers StockTicker.ini: a round trip of every field, a missing or truncated file giving the
''' defaults, symbols read from Stock.txt, clamping of saved bounds at start, and a full run of the
''' program as a child process that writes the file on Exit.
''' </summary>
<Collection("Ticker")>
Public Class SettingsTests
	Inherits TickerTest

	Public Sub New()
		Main.AppPath = Application.StartupPath + "\"
	End Sub

	Private Shared Sub XDo(ByVal args As String)
		Process.Start("xdotool", args).WaitForExit()
	End Sub

	<Fact>
	Public Sub ExitWritesTheSettingsAndTheNextStartRestoresThem()
		' Exit ends the program's process, so the program runs as a child, driven with xdotool.
		Dim dir As String = AppDomain.CurrentDomain.BaseDirectory & "/"
		Main.AppPath = dir
		LoadDefaults()
		Main.TickerStartX = 100
		Main.TickerStartY = 200
		Main.TickerStartW = 400
		Main.TickerStartH = 23
		Main.SnapToScreen = False
		Main.Skin = 3
		SaveSettings()
		Dim start As New ProcessStartInfo("mono", """" & dir & "StockTicker.exe""") With {.UseShellExecute = False}
		start.EnvironmentVariables("MONO_IOMAP") = "all"
		start.EnvironmentVariables("http_proxy") = CType(WebRequest.DefaultWebProxy, WebProxy).Address.ToString()
		Dim ticker As Process = Process.Start(start)
		Try
			Thread.Sleep(5000)
			' Drags the caption from 112,211 by 60,40, moving the window saved at 100,200 to
			' 160,240; then a right click opens the popup menu and Up and Return choose Exit.
			XDo("mousemove 112 211 mousedown 1 sleep 0.2 mousemove 140 230 sleep 0.2 mousemove 172 251 sleep 0.2 mouseup 1")
			XDo("mousemove 360 251 click 3 sleep 1 key Up Return")
			Assert.True(ticker.WaitForExit(20000))
		Finally
			If Not ticker.HasExited Then ticker.Kill()
		End Try
		' The child wrote the moved position, with Skin 3 kept from the saved file, beside the
		' executable.
		Assert.Equal(0, LoadSettings())
		Assert.Equal({160, 240, 3}, {Main.TickerStartX, Main.TickerStartY, Main.Skin})

		' Copied beside the test host, where the frmMain loaded in this process reads it; skin 3
		' shows as mnuSkinB ticked.
		File.Copy(dir & "StockTicker.ini", IniFile, True)
		Form = LoadMain()
		Assert.Equal(New Point(160, 240), Form.Location)
		Assert.True(Form.mnuSkinB.Checked)
	End Sub

	<Fact>
	Public Sub AMissingOrBrokenFileGivesTheDefaultsAndMinus1()
		File.Delete(IniFile)
		Assert.Equal(-1, LoadSettings())
		Assert.Equal({"YHOO", "^IXIC"}, SymbolList())
		Assert.Equal(-1000000, Main.TickerStartW)

		' The file names five symbols but holds one, so reading the second fails, LoadSettings
		' takes its error path and the values already read give way to the defaults.
		File.WriteAllText(IniFile, "#TRUE#,#TRUE#" & vbCrLf & "1,2,300,20" & vbCrLf & "5,3,1,0" & vbCrLf & """MSFT""" & vbCrLf)
		Assert.Equal(-1, LoadSettings())
		Assert.Equal({"YHOO", "^IXIC"}, SymbolList())
		Assert.Equal(-1000000, Main.TickerStartX)
	End Sub

	<Fact>
	Public Sub TheTextFileGivesItsSymbolsUpToEndOrTheEndOfTheFile()
		Dim text As String = Path.Combine(Application.StartupPath, "Stock.txt")
		' Reading stops at the END line, so IBM is left out; the second call appends to the list
		' instead of replacing it.
		File.WriteAllText(text, "MSFT" & vbCrLf & "^DJI" & vbCrLf & "END" & vbCrLf & "IBM" & vbCrLf)
		Main.Symbols.Clear()
		LoadTextData()
		Assert.Equal({"MSFT", "^DJI"}, SymbolList())

		File.WriteAllText(text, "ACME" & vbCrLf)
		LoadTextData()
		Assert.Equal({"MSFT", "^DJI", "ACME"}, SymbolList())
	End Sub

	<Fact>
	Public Sub SaveThenLoadGivesBackEverySetting()
		Main.OnTop = False
		Main.SnapToScreen = False
		Main.TickerStartX = 1
		Main.TickerStartY = 2
		Main.TickerStartW = 300
		Main.TickerStartH = 40
		Main.Symbols = New ArrayList({New Main.SymbolData("MSFT"), New Main.SymbolData("ACME"), New Main.SymbolData("^DJI")})
		Main.SymbolNr = 3
		Main.RefreshType = 4
		Main.Speed = -3
		Main.Skin = 7
		Dim shown() As Boolean = {False, True, True, False, False, True, False, True, False, True, True}
		shown.CopyTo(Main.ShowData, 0)
		Assert.Equal(0, SaveSettings())

		LoadDefaults()
		Assert.Equal(0, LoadSettings())
		Assert.Equal({0, 0, 1, 2, 300, 40, 3, 4, -3, 7}, {CInt(Main.OnTop), CInt(Main.SnapToScreen), Main.TickerStartX, Main.TickerStartY, Main.TickerStartW, Main.TickerStartH, Main.SymbolNr, Main.RefreshType, Main.Speed, Main.Skin})
		Assert.Equal({"MSFT", "ACME", "^DJI"}, SymbolList())
		Assert.Equal(shown, Main.ShowData)
	End Sub

	<Fact>
	Public Sub StartClampsTheSavedBoundsOntoTheScreen()
		LoadDefaults()
		Main.TickerStartX = -50
		Main.TickerStartY = 5000
		Main.TickerStartW = 30
		Main.TickerStartH = 5
		SaveSettings()
		Form = LoadMain()

		' X of -50 goes to 0, width 30 and height 5 rise to the 70 by 15 minimum, and y of 5000
		' comes up until the bottom meets the screen's.
		Assert.Equal(New Rectangle(0, Screen.PrimaryScreen.Bounds.Height - 15, 70, 15), Form.Bounds)
	End Sub
End Class
