''' <summary>
''' Exercises frmMain's popup menu against the parsed quote reply: which controls open it, the
''' scroll-data flags, refresh frequency, always-on-top, skins and the About box. Each test starts
''' without a settings file, so the LoadDefaults values apply.
''' </summary>
<Collection("Ticker")>
Public Class MenuTests
	Inherits TickerTest

	Public Sub New()
		IO.File.Delete(IniFile)
		Form = LoadMain()
	End Sub

	<Fact>
	Public Sub RightClickOnStripCaptionOrEdgeOpensTheMenu()
		Dim opened As New List(Of String)
		' The menu's own loop runs no timers, so the source control is read as the menu opens and
		' CloseWhenShown records it and closes the menu, letting the next MouseDown go on.
		AddHandler Form.Popup.Popup, Sub()
										 Dim source As String = Form.Popup.SourceControl.Name
										 CloseWhenShown(Form.Popup, Sub(shown) If shown Then opened.Add(source))
									 End Sub
		Dim controls() As String = {"Marquee", "lblCaption", "PanelLeft", "PanelRight", "PanelUp", "PanelDown"}
		For Each name As String In controls
			CallPrivate(Form, name & "_MouseDown", Nothing, Mouse(5, 5, MouseButtons.Right))
		Next

		Assert.Equal(controls, opened)
	End Sub

	<Fact>
	Public Sub ScrollingDataTurnsFiguresOnAndOff()
		Form.mnuSData8.PerformClick()
		Assert.True(Form.mnuSData8.Checked)
		' Flag 8 appends the volume figure to the line.
		Assert.EndsWith("   v:12,345,678", ParseQuotes(Form)(0))

		Form.mnuSData0.PerformClick()
		Assert.False(Form.mnuSData0.Checked)
		' With flag 0 cleared the last price is gone and the line starts with the change.
		Assert.StartsWith("+0.25   +0.92%", ParseQuotes(Form)(0))

		Form.mnuSelectAll.PerformClick()
		Assert.All(Form.mnuScrollData.MenuItems.Cast(Of MenuItem).Take(10), Sub(item) Assert.True(item.Checked))

		Form.mnuDefault.PerformClick()
		' The default items match the flags LoadSDataDefault sets: 0, 1, 3 and 4.
		Assert.Equal({True, True, False, True, True, False, False, False, False, False}, Form.mnuScrollData.MenuItems.Cast(Of MenuItem).Take(10).Select(Function(item) item.Checked))
		Assert.Equal("27.50   +0.25   +0.92%", ParseQuotes(Form)(0))
	End Sub

	<Fact>
	Public Sub UpdateFrequencySetsTheTimerAndEachTickFetches()
		Dim minutes() As Integer = {0, 2, 5, 10, 30}
		' Going from 4 down to 0 leaves item 0 clicked last, which must disable the timer; items 1
		' to 4 give 2, 5, 10 and 30 minutes in milliseconds.
		For i As Integer = 4 To 0 Step -1
			Form.mnuFreq.MenuItems(i).PerformClick()
			Assert.Equal(i, Main.RefreshType)
			Assert.True(Form.mnuFreq.MenuItems(i).Checked)
			Assert.Equal(i > 0, Form.tmrRefresh.Enabled)
			If i > 0 Then Assert.Equal(minutes(i) * 60000, Form.tmrRefresh.Interval)
		Next
		Assert.Equal(1, Form.mnuFreq.MenuItems.Cast(Of MenuItem).Count(Function(item) item.Checked))

		Main.Symbols.Add(New Main.SymbolData("ACME"))
		Main.SymbolNr = 3
		' The tick fetches all SymbolNr symbols, so the added third one shows at index 2.
		CallPrivate(Form, "tmrRefresh_Tick", Nothing, EventArgs.Empty)
		Assert.Equal("14.00   0.00   0.00%", ParseQuotes(Form)(2))
	End Sub

	<Fact>
	Public Sub AlwaysOnTopFollowsTheSetting()
		Assert.True(Form.TopMost)
		Form.mnuOnTop.PerformClick()
		Assert.False(Main.OnTop)
		Assert.False(Form.TopMost)
		Assert.False(Form.mnuOnTop.Checked)
		Form.mnuOnTop.PerformClick()
		Assert.True(Form.TopMost And Form.mnuOnTop.Checked)
	End Sub

	<Fact>
	Public Sub EachSkinIsTickedAndColoursTheStrip()
		Dim backs As New List(Of Color)
		For Each item As MenuItem In Form.mnuSkin.MenuItems
			item.PerformClick()
			Assert.Equal(item.Index, Main.Skin)
			Assert.Equal({item}, Form.mnuSkin.MenuItems.Cast(Of MenuItem).Where(Function(x) x.Checked))
			backs.Add(Form.Marquee.BackColor)
		Next
		' Eight distinct back colours means no two skins colour the strip alike.
		Assert.Equal(8, backs.Distinct().Count())
	End Sub

	<Fact>
	Public Sub AboutShowsAndClosesWithOk()
		Dim about As frmAbout = Nothing, shown As String = ""
		WhenShown(Of frmAbout)(Sub(f)
								   about = f
								   shown = f.lblName.Text
								   f.btnOK.PerformClick()
							   End Sub)
		Form.mnuAbout.PerformClick()

		Assert.Equal("StockTicker 1.0.0", shown)
		Assert.False(about.Visible)
	End Sub
End Class
