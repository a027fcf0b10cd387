Partial Module Main
	Public Const TextPath = ""
	''' <summary>
	''' Set at form load to the startup folder with a trailing backslash, so file names are appended
	''' directly.
	''' </summary>
	Public AppPath As String
	' Settings file:
	'
	' TickerStartX As Integer
	' TickerStartY As Integer
	' TickerStartW As Integer
	' TickerStartH As Integer
	' SnapToScreen As Boolean
	' RefreshType As Integer
	' Skin As Integer
	' ShowData(10) As Boolean
	' SymbolNr As Integer
	' Symbols(SymbolNr) As SymbolData
	'

	Public TickerStartX As Integer
	Public TickerStartY As Integer
	Public TickerStartW As Integer
	Public TickerStartH As Integer
	Public SnapToScreen As Boolean
	Public RefreshType As Integer      ' 0-OFF, 1-2min, 2-5min, 3-10min, 4-30min
	Public Skin As Integer			    ' 0-Default, 1-Aqua, 2-White, 3-Black, 4-Blue, 5-Green, 6-Slate Gray, 7-Vintage
	Public Speed As Integer            ' -4 .. 4
	Public SymbolNr As Integer
	Public OnTop As Boolean
	Public DLOpen As Boolean           ' dialog-box is openned?
	Public Class SymbolData
		Public ShareNr As Integer
		Public Shares As ArrayList
		Public Symbol As String
		Public CostBase As Double
		Public DRP As Boolean

		Public Sub New()
			Symbol = ""
			CostBase = 0
			DRP = False
			ShareNr = 0
			Shares = New ArrayList
		End Sub

		Sub New(ByVal VSymbol As String)
			Me.New()
			Symbol = VSymbol
		End Sub

		Class Share
			Dim PurDate As Date
			Dim Price As Double
			Dim Action As String
		End Class
	End Class

	Sub LoadTextData()
		Dim SettFile As Integer
		Dim Sym As SymbolData
		Dim OldSym As String
		Dim DoRead As Boolean

		SettFile = FreeFile()
		DoRead = True
		FileOpen(SettFile, AppPath + "Stock.txt", OpenMode.Input, OpenAccess.Read)
		Do While DoRead And Not EOF(SettFile)
			Sym = New SymbolData
			Input(SettFile, OldSym)
			Sym.Symbol = OldSym
			If OldSym <> "END" Then Symbols.Add(Sym)
			DoRead = OldSym <> "END"
		Loop
		FileClose(SettFile)
	End Sub


End Module
