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

	''' <summary>
	''' Answers a modal form of this type (or of this type name) from inside its own message loop,
	''' once it is shown.
	''' </summary>
	Sub WhenShown(Of T As Form)(ByVal answer As Action(Of T), Optional ByVal typeName As String = Nothing)
		Dim poll As New Windows.Forms.Timer With {.Interval = 50}
		AddHandler poll.Tick, Sub()
								  Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso (typeName Is Nothing OrElse x.GetType().Name = typeName))
								  If f Is Nothing Then Exit Sub
								  poll.Dispose()
								  answer(f)
							  End Sub
		poll.Start()
	End Sub

	''' <summary>
	''' Called as the popup menu opens: from inside the menu's own loop (which runs no timers), tells
	''' whether the menu's window is on screen, and closes it.
	''' </summary>
	Sub CloseWhenShown(ByVal menu As ContextMenu, ByVal shown As Action(Of Boolean))
		menu.SourceControl.BeginInvoke(New MethodInvoker(Sub()
															 Dim window As Control = GetType(Menu).GetField("Wnd", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(menu)
															 shown(window IsNot Nothing AndAlso window.Visible)
															 window.Hide()
														 End Sub))
	End Sub

	Function Mouse(ByVal x As Integer, ByVal y As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left) As MouseEventArgs
		Return New MouseEventArgs(button, 1, x, y, 0)
	End Function

	''' <summary>
	''' A left-button drag by dx, dy through the control's MouseDown, MouseMove and MouseUp handlers.
	''' </summary>
	Sub Drag(ByVal f As frmMain, ByVal control As String, ByVal dx As Integer, ByVal dy As Integer)
		CallPrivate(f, control & "_MouseDown", Nothing, Mouse(5, 5))
		CallPrivate(f, control & "_MouseMove", Nothing, Mouse(5 + dx, 5 + dy))
		CallPrivate(f, control & "_MouseUp", Nothing, Mouse(5 + dx, 5 + dy))
	End Sub

	Function SymbolList() As String()
		Return Main.Symbols.Cast(Of Main.SymbolData)().Select(Function(s) s.Symbol).ToArray()
	End Function
End Module

''' <summary>
''' A test of the program's window, disposed after it: closing it would end the process.
''' </summary>
Public MustInherit Class TickerTest
	Implements IDisposable

	Protected Form As frmMain

	Public Sub Dispose() Implements IDisposable.Dispose
		If Form IsNot Nothing Then Form.Dispose()
	End Sub
End Class
