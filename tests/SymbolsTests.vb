''' <summary>
''' Drives the symbol list dialog and the symbol entry dialog, each answered from inside its modal
''' loop by WhenShown, checking that OK keeps the edited list, that closing or cancelling keeps the
''' old one, that the buttons follow the selection and that an empty symbol is refused.
''' </summary>
<Collection("Ticker")>
Public Class SymbolsTests
	Inherits TickerTest

	Public Sub New()
		IO.File.Delete(IniFile)
		Form = LoadMain()
	End Sub

	''' <summary>
	''' Answers the symbol dialog that Add or Edit opens next.
	''' </summary>
	Private Sub EnterSymbol(ByVal symbol As String)
		WhenShown(Of frmStock)(Sub(s)
								   s.txtSymbol.Text = symbol
								   s.btnOK.PerformClick()
							   End Sub)
	End Sub

	<Fact>
	Public Sub EditSymbolsListAddsEditsMovesDeletesAndKeepsTheListOnOk()
		' From YHOO, ^IXIC: Add gives YHOO, ^IXIC, ACME; editing item 0 gives ZZZZ, ^IXIC, ACME;
		' Up on item 2 gives ZZZZ, ACME, ^IXIC; deleting item 2 gives ZZZZ, ACME; Down on item 0
		' gives ACME, ZZZZ.
		WhenShown(Of frmSymbols)(Sub(d)
									 EnterSymbol("ACME")
									 d.btnAdd.PerformClick()
									 d.List.SelectedIndex = 0
									 EnterSymbol("ZZZZ")
									 d.btnEdit.PerformClick()
									 d.List.SelectedIndex = 2
									 d.btnUp.PerformClick()
									 d.List.SelectedIndex = 2
									 d.btnDelete.PerformClick()
									 d.List.SelectedIndex = 0
									 d.btnDown.PerformClick()
									 d.btnOk.PerformClick()
								 End Sub)
		Form.mnuSymbols.PerformClick()

		Assert.Equal({"ACME", "ZZZZ"}, SymbolList())
		' ACME is in quotes.csv and ZZZZ is not, which shows the quotes were fetched again for the
		' new list.
		Assert.Equal({"14.00   0.00   0.00%", Nothing}, ParseQuotes(Form))

		' Shown again and closed by its close box, as is the symbol dialog inside it: nothing is kept.
		Dim count As Integer
		WhenShown(Of frmSymbols)(Sub(d)
									 WhenShown(Of frmStock)(Sub(s) s.Close())
									 d.btnAdd.PerformClick()
									 count = d.List.Items.Count
									 d.List.SelectedIndex = 0
									 d.btnDelete.PerformClick()
									 d.Close()
								 End Sub)
		Form.mnuSymbols.PerformClick()

		' A count of 2 shows the entry dialog closed by its close box added nothing.
		Assert.Equal(2, count)
		Assert.Equal({"ACME", "ZZZZ"}, SymbolList())
	End Sub

	<Fact>
	Public Sub ButtonsFollowTheSelectionAnEmptySymbolIsRefusedAndCancelKeepsTheOldList()
		Dim enabled As New List(Of Boolean())
		Dim refused As Boolean, message As Boolean
		WhenShown(Of frmSymbols)(Sub(d)
									 For i As Integer = -1 To 1
										 d.List.SelectedIndex = i
										 enabled.Add({d.btnEdit.Enabled, d.btnDelete.Enabled, d.btnUp.Enabled, d.btnDown.Enabled})
									 Next
									 WhenShown(Of frmStock)(Sub(s)
																s.txtSymbol.Text = ""
																WhenShown(Of Form)(Sub(m)
																					   message = True
																					   m.Close()
																				   End Sub, "MessageBoxForm")
																s.btnOK.PerformClick()
																' An empty symbol brings up a message box and leaves
																' the entry dialog open with Accept false.
																refused = s.Visible And Not s.Accept
																s.btnCancel.PerformClick()
															End Sub)
									 d.btnAdd.PerformClick()
									 d.btnDelete.PerformClick()
									 d.btnCancel.PerformClick()
								 End Sub)
		Form.mnuSymbols.PerformClick()

		' With no selection all four are off; item 0 cannot move up, and item 1, the last, cannot
		' move down.
		Assert.Equal({({False, False, False, False}), ({True, True, False, True}), ({True, True, True, False})}, enabled)
		Assert.True(message)
		Assert.True(refused)
		Assert.Equal({"YHOO", "^IXIC"}, SymbolList())
	End Sub
End Class
