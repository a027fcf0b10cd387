Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports StockTicker

''' <summary>
''' What the tests share: the settings file the program reads beside the test host, frmMain loaded
''' as the program loads it, and the form's private members.
''' </summary>
Module Ticker
	Public ReadOnly IniFile As String = Path.Combine(Application.StartupPath, "StockTicker.ini")

	Function LoadMain() As frmMain
		Dim f As New frmMain
		f.Show()
		Application.DoEvents()
		Return f
	End Function

	Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
		Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
	End Function

	Function GetPrivate(ByVal target As Object, ByVal name As String) As Object
		Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
	End Function

	''' <summary>
	''' Writes StockTicker.ini through the program's own SaveSettings: the defaults with these
	''' symbols.
	''' </summary>
	Sub SaveIni(ByVal ParamArray symbols() As String)
		Main.AppPath = Application.StartupPath + "\"
		LoadDefaults()
		Main.Symbols.Clear()
		For Each s As String In symbols
			Main.Symbols.Add(New Main.SymbolData(s))
		Next
		Main.SymbolNr = symbols.Length
		SaveSettings()
	End Sub

	''' <summary>
	''' What the strip is built from: frmMain.Parse of the last reply.
	''' </summary>
	Function ParseQuotes(ByVal f As frmMain, Optional ByRef Value() As Double = Nothing, Optional ByRef Names() As String = Nothing) As String()
		Dim args() As Object = {GetPrivate(f, "Quotes"), Nothing, Nothing}
		ParseQuotes = CallPrivate(f, "Parse", args)
		Value = args(1)
		Names = args(2)
	End Function

	Function SymbolList() As String()
		Return Main.Symbols.Cast(Of Main.SymbolData)().Select(Function(s) s.Symbol).ToArray()
	End Function
End Module
