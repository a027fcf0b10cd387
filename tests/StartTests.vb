''' <summary>
''' With no settings file, frmMain starts from the LoadDefaults values: the two default symbols, a
''' 600000 ms refresh timer running, and the 20 ms scroll timer running.
''' </summary>
<Collection("Ticker")>
Public Class StartTests
	Inherits TickerTest

	<Fact>
	Public Sub StartsWithTheDefaultsWhenNoSettingsFile()
		File.Delete(IniFile)
		Form = LoadMain()

		Assert.Equal(New Size(400, 23), Form.Size)
		Assert.Equal({"YHOO", "^IXIC"}, SymbolList())
		Assert.True(Form.mnuFreq10.Checked)
		Assert.Equal(600000, Form.tmrRefresh.Interval)
		Assert.True(Form.tmrRefresh.Enabled)
		Assert.True(Form.mnuSkinD.Checked)
		Assert.True(Form.Timer.Enabled)
		Assert.Equal(20, Form.Timer.Interval)
	End Sub
End Class
