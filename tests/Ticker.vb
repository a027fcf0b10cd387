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

	Function SymbolList() As String()
		Return Main.Symbols.Cast(Of Main.SymbolData)().Select(Function(s) s.Symbol).ToArray()
	End Function
End Module
