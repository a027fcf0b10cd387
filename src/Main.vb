Module Main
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
	''' <summary>
	''' Ten flags, indices 0..9, matching the positions of the items under the Scrolling Data menu.
	''' </summary>
	Public ShowData(9) As Boolean
	Public SymbolNr As Integer
	Public Symbols As ArrayList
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

		Class Share
			Dim PurDate As Date
			Dim Price As Double
			Dim Action As String
		End Class
	End Class

	''' <summary>
	''' Reads Stock.sav in exactly the field order SaveSettings writes, so a change to one must be
	''' mirrored in the other. Only the per-symbol fields below are stored; the Shares list is not.
	''' </summary>
	Sub LoadSettings()
		Dim SettFile, i As Integer
		Dim Sym As SymbolData

		Try
			SettFile = FreeFile()
			FileOpen(SettFile, AppPath + "Stock.sav", OpenMode.Binary, OpenAccess.Read)
			TickerStartX = FReadInteger(SettFile)
			TickerStartY = FReadInteger(SettFile)
			TickerStartW = FReadInteger(SettFile)
			TickerStartH = FReadInteger(SettFile)
			SnapToScreen = FReadBoolean(SettFile)
			RefreshType = FReadInteger(SettFile)
			Skin = FReadInteger(SettFile)
			For i = 0 To 9
				ShowData(i) = FReadBoolean(SettFile)
			Next
			SymbolNr = FReadInteger(SettFile)
			Symbols = New ArrayList
			For i = 0 To SymbolNr - 1
				Sym = New SymbolData
				Sym.Symbol = FReadString(SettFile)
				Sym.CostBase = FReadDouble(SettFile)
				Sym.DRP = FReadBoolean(SettFile)
				Sym.ShareNr = FReadInteger(SettFile)
				Symbols.Add(Sym)
			Next
			FileClose(SettFile)
		Catch
			LoadSDataDefault()
		End Try
	End Sub


	''' <summary>
	''' Writes SymbolNr entries taken from Symbols, so SymbolNr must not exceed Symbols.Count.
	''' </summary>
	Public Sub SaveSettings()
		Dim SettFile, i As Integer
		Dim Sym As SymbolData

		SettFile = FreeFile()
		FileOpen(SettFile, AppPath + "Stock.sav", OpenMode.Binary, OpenAccess.Write)
		FWriteInteger(SettFile, TickerStartX)
		FWriteInteger(SettFile, TickerStartY)
		FWriteInteger(SettFile, TickerStartW)
		FWriteInteger(SettFile, TickerStartH)
		FWriteBoolean(SettFile, SnapToScreen)
		FWriteInteger(SettFile, RefreshType)
		FWriteInteger(SettFile, Skin)
		For i = 0 To 9
			FWriteBoolean(SettFile, ShowData(i))
		Next
		FWriteInteger(SettFile, SymbolNr)
		For i = 0 To SymbolNr - 1
			Sym = Symbols.Item(i)
			FWriteString(SettFile, Sym.Symbol)
			FWriteDouble(SettFile, Sym.CostBase)
			FWriteBoolean(SettFile, Sym.DRP)
			FWriteInteger(SettFile, Sym.ShareNr)
		Next
		FileClose(SettFile)
	End Sub



	Sub LoadSDataDefault()
		Dim i As Integer

		For i = 0 To 9
			ShowData(i) = True
		Next
	End Sub

	Sub LoadTextData()
		Dim SettFile, i As Integer
		Dim Sym As SymbolData
		Dim OldSym As String
		Dim DoRead As Boolean

		SettFile = FreeFile()
		DoRead = True
		i = 0
		FileOpen(SettFile, AppPath + "Stock.txt", OpenMode.Input, OpenAccess.Read)
		Do
			Sym = New SymbolData
			Input(SettFile, OldSym)
			sym.Symbol = Mid(OldSym, 1, 4) + Mid(OldSym, 1, 4) + Mid(OldSym, 1, 4)
			Symbols.Add(Sym)
			DoRead = OldSym <> "END"
			i = 1
		Loop While DoRead
		FileClose(SettFile)
	End Sub


End Module
