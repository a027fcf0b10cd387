' Holds the ticker's settings in module-level state and stores them in a text file named
' StockTicker.ini beside the application. LoadDefaults fills that state with two symbols and fixed
' options. SaveSettings writes comma-delimited fields, and LoadSettings reads them back in the
' same order. Each function returns 0 on success. On any error LoadSettings closes the file, falls
' back to LoadDefaults and returns -1, while SaveSettings just returns -1. The symbol count
' travels separately in SymbolNr, so it has to agree with Symbols.Count.
Partial Module Main

    Public Symbols As New ArrayList
    Public Const ShowDataNr As Integer = 10
    ''' <summary>
    ''' The bound is an upper index, so this array has ShowDataNr + 1 flags (indices 0 to 10).
    ''' </summary>
    Public ShowData(ShowDataNr) As Boolean

    Public Sub LoadDefaults()
        Dim s As Main.SymbolData
        SymbolNr = 2
        Symbols.Clear()
        s = New Main.SymbolData("YHOO")
        Symbols.Add(s)
        s = New Main.SymbolData("^IXIC")
        Symbols.Add(s)
        RefreshType = 3
        SnapToScreen = True
        TickerStartW = -1000000
        TickerStartH = -1000000
        TickerStartX = -1000000
        TickerStartY = -1000000
        Speed = 1
        Skin = 0

        ' All flags are cleared first, then only flags 0, 1, 3 and 4 are set.
        LoadSDataDefault()
        OnTop = True
    End Sub
    Public Sub LoadSDataDefault()
        Array.Clear(ShowData, 0, ShowData.Length)
        ShowData(0) = True
        ShowData(1) = True
        ShowData(3) = True
        ShowData(4) = True
    End Sub

    Public Function LoadSettings() As Integer
        On Error GoTo L1
        Dim f As Integer
        Dim i As Integer
        Dim s As Main.SymbolData

        f = FreeFile()

        FileOpen(f, AppPath & "StockTicker.ini", OpenMode.Input)

        ' Fields are read one by one in the exact order SaveSettings writes them, so any change to
        ' one side must be mirrored in the other.
        INPUT(f, Main.OnTop)
        INPUT(f, Main.SnapToScreen)
        INPUT(f, Main.TickerStartX)
        INPUT(f, Main.TickerStartY)
        INPUT(f, Main.TickerStartW)
        INPUT(f, Main.TickerStartH)
        INPUT(f, Main.SymbolNr)
        INPUT(f, Main.RefreshType)
        INPUT(f, Main.Speed)
        INPUT(f, Main.Skin)
        Symbols.Clear()
        ' SymbolNr from the file decides how many symbol lines are read; a short file raises an
        ' error and leads to the defaults.
        For i = 0 To Main.SymbolNr - 1
            s = New Main.SymbolData
            INPUT(f, s.Symbol)
            ' A symbol that reads as Nothing is treated as a bad file and handled the same way as
            ' an error.
            If s.Symbol Is Nothing Then GoTo L1
            Symbols.Add(s)
        Next

        For i = 0 To Main.ShowDataNr
            INPUT(f, Main.ShowData(i))
        Next

        FileClose(f)
        LoadSettings = 0
        Exit Function
L1:
        FileClose(f)
        LoadDefaults()
        LoadSettings = -1
    End Function

    Public Function SaveSettings() As Integer
        On Error GoTo L0
        Dim f As Integer
        Dim i As Integer
        Dim s As Main.SymbolData

        f = FreeFile()

        FileOpen(f, AppPath & "StockTicker.ini", OpenMode.Output)

        WriteLine(f, Main.OnTop, Main.SnapToScreen)
        WriteLine(f, Main.TickerStartX, Main.TickerStartY, Main.TickerStartW, Main.TickerStartH)
        WriteLine(f, Main.SymbolNr, Main.RefreshType, Main.Speed, Main.Skin)

        ' If SymbolNr is larger than Symbols.Count, Item raises an error and SaveSettings returns
        ' -1.
        For i = 0 To Main.SymbolNr - 1
            WriteLine(f, CType(Main.Symbols.Item(i), Main.SymbolData).Symbol)
        Next

        For i = 0 To Main.ShowDataNr
            WriteLine(f, Main.ShowData(i))
        Next

        FileClose(f)
        SaveSettings = 0
        Exit Function
L0:
        FileClose(f)
        SaveSettings = -1
    End Function

End Module
