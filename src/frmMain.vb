' Downloads quotes for the configured symbols, turns each response line into a coloured text item
' with an up, down or level sign, and scrolls the result across the form. GetQuotes fills Quotes
' and calls UpdateMarquee. UpdateMarquee uses Parse to split Quotes into per-symbol text, change
' values and names, then renders one wide strip bitmap. Timer_Tick moves CurX and calls
' PaintMarquee, which copies the strip through a back buffer onto the marquee control. Menu and
' drag handlers change the shared settings in Main (Skin, ShowData, Speed, RefreshType, geometry)
' and then redraw or refetch.
Imports System.Net
Imports System.IO
Imports System.Math
Imports System.Text

Public Class frmMain

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

#Region "Variables"
	Const USE_TEST_FILE = False

	Dim frmSymbols As New frmSymbols
	''' <summary>
	''' Filled in frmMain_Load with the first ten items of mnuScrollData.
	''' </summary>
	Dim SDataItems(10) As MenuItem

	''' <summary>
	''' Raw text of the last successful download. It has one CSV line per requested symbol, in
	''' request order.
	''' </summary>
	Dim Quotes As String

	''' <summary>
	''' grPic draws into bmpPic, the full-width strip holding every quote. grCache draws into
	''' bmpCache, a marquee-wide back buffer. grMarquee draws on the control itself.
	''' </summary>
	Dim grPic As Graphics
	Dim bmpPic As Bitmap
	Dim grCache As Graphics
	Dim bmpCache As Bitmap
	Dim picW As Integer
	Dim picH As Integer
	Dim grMarquee As Graphics

	''' <summary>
	''' CurX is the scroll offset of the strip, wrapped by Timer_Tick. CurY centres the strip
	''' vertically in the marquee.
	''' </summary>
	Dim CurX As Integer, CurY As Integer
	''' <summary>
	''' Width reserved for the sign, in Yd units (one twenty-first of the marquee height).
	''' </summary>
	Const SignW = 16
	' COLORS ========================================================
	Dim ColUp As Color, ColDown As Color, ColHold As Color, ColNA As Color
	Dim ColSignUL As Color, ColSignUS As Color
	Dim ColSignDL As Color, ColSignDS As Color
	Dim ColSign0L As Color, ColSign0S As Color
	' COLORS ========================================================

	Dim frmAbout As New frmAbout

	''' <summary>
	''' Extra blank width added after the strip before it repeats. It is zero here, so the wrap
	''' period is the larger of picW and the marquee width.
	''' </summary>
	Const LastSpaceW = 0

	''' <summary>
	''' MDrag and MDragX track a left-button drag on the marquee, which sets Speed. CDrag, LastP and
	''' StartP track a drag on the caption, which moves the window.
	''' </summary>
	Dim MDrag As Boolean, MDragX As Integer
	Dim CDrag As Boolean
	Dim LastP As Point, StartP As Point

#End Region

#Region "Test"

	''' <summary>
	''' Reads the whole of quote.htm from the application folder into one string.
	''' </summary>
	Private Function LoadTestFile() As String
		Dim TxtFile As Integer

		TxtFile = FreeFile()
		FileOpen(TxtFile, AppPath + "quote.htm", OpenMode.Input, OpenAccess.Default)
		LoadTestFile = InputString(TxtFile, LOF(TxtFile))
		FileClose(TxtFile)
	End Function
#End Region

#Region "Web Retrieve"

	''' <summary>
	''' Builds one request for all symbols with non-empty trimmed names, stores the reply in Quotes
	''' and redraws. Any error jumps to ErrHandler, so Quotes keeps its previous text and only the
	''' cursor is restored.
	''' </summary>
	Private Sub GetQuotes()
		Dim wc As New WebClient
		Dim Stock As String
		Dim i As Integer, nQuotes As Boolean

		On Error GoTo ErrHandler

		Cursor = Cursors.WaitCursor
		' Lets the wait cursor appear before the blocking download starts.
		Application.DoEvents()

		Stock = "http://download.finance.yahoo.com/d/quotes.csv?f=nl1lcpohgv&e=.csv&s="

		For i = 0 To SymbolNr - 1
			Dim Q As String
			Dim sd As SymbolData = CType(Symbols.Item(i), SymbolData)
			Q = LCase(Trim(sd.Symbol))
			If Len(Q) > 0 Then
				' Symbols are joined with commas, so the separator goes in only after the first
				' one is added.
				If nQuotes Then Stock += ","
				Stock += Q
				nQuotes = True
			End If
		Next

		' The reply is decoded as ASCII and stays raw. All parsing happens later in Parse, inside
		' UpdateMarquee.
		Quotes = Encoding.ASCII.GetString(wc.DownloadData(Stock))
		UpdateMarquee()
ErrHandler:
		Cursor = Cursors.Default
	End Sub
#End Region

#Region "Marquee"

	Private Sub UpdateCaption()
		Dim TextSize As SizeF
		' The font size is 10/21 of the marquee height. For example, a 21-pixel marquee gives a
		' 10-point font.
		Marquee.Font = New Font(Marquee.Font.FontFamily, CSng(Marquee.Height - 11 * Marquee.Height / 21), Marquee.Font.Style)
		lblCaption.Font = New Font(lblCaption.Font.FontFamily, CSng(Marquee.Height - 11 * Marquee.Height / 21), lblCaption.Font.Style)
		Dim grCaption As Graphics = lblCaption.CreateGraphics
		TextSize = grCaption.MeasureString("LS", lblCaption.Font)
		grCaption.Dispose()
		' The label is twice the measured width of "LS", while the panel gets that width once.
		lblCaption.Width = TextSize.Width + TextSize.Width
		lblCaption.Height = TextSize.Height
		PanelCaption.Width = TextSize.Width
		PanelCaption.Height = TextSize.Height
		lblCaption.Left = 0
		PanelCaption.Refresh()
		lblCaption.Refresh()
	End Sub

	''' <summary>
	''' Rebuilds bmpPic from Quotes and the current ShowData flags in two passes. The first pass
	''' measures the total width, and the second draws names, signs and values. Errors resume at the
	''' next statement.
	''' </summary>
	Private Sub UpdateMarquee()
		On Error Resume Next

		Dim Value() As Double = New Double() {}, Names() As String = New String() {}
		Dim qArray() As String = Parse(Quotes, Value, Names)
		Dim i, SignStart As Integer
		Dim LastX As Integer, SignX As Integer
		Dim SignH As Integer
		Dim Yd As Double
		Dim TextSize As SizeF

		' Yd is the layout unit. The sign, the gaps and the triangle insets are all multiples of
		' height/21.
		Yd = Marquee.Height / 21
		Marquee.Font = New Font(Marquee.Font.FontFamily, CSng(Marquee.Height - 11 * Marquee.Height / 21), Marquee.Font.Style)
		lblCaption.Font = New Font(lblCaption.Font.FontFamily, CSng(Marquee.Height - 11 * Marquee.Height / 21), lblCaption.Font.Style)
		Dim grCaption As Graphics = lblCaption.CreateGraphics
		TextSize = grCaption.MeasureString("LS", lblCaption.Font)
		grCaption.Dispose()
		lblCaption.Width = TextSize.Width + TextSize.Width
		lblCaption.Height = TextSize.Height
		PanelCaption.Width = TextSize.Width
		PanelCaption.Height = TextSize.Height
		lblCaption.Left = 0
		PanelCaption.Refresh()
		lblCaption.Refresh()

		TextSize = grMarquee.MeasureString(" ", Marquee.Font)

		LastX = 0
		' The gap between items is 70 units, which is 70 pixels at a height of 21.
		SignX = CInt(70 * Yd)
		SignH = Ceiling(TextSize.Height)
		CurY = CInt((Marquee.Height - SignH) / 2)
		For i = 0 To qArray.Length - 1
			' Each item's width is the 16-unit sign slot plus the text width, plus a gap before
			' every item except the first. A row with no data is measured by its symbol name
			' alone.
			LastX = LastX + (SignW * Yd + grMarquee.MeasureString(IIf(qArray(i) Is Nothing, Symbols(i).Symbol, IIf(ShowData(0), Names(i), "") & qArray(i)), Marquee.Font).Width + IIf(i > 0, SignX, 0))

		Next
		If bmpPic IsNot Nothing Then bmpPic.Dispose()
		' The strip is exactly as wide as the measured items and one text line high. It is
		' recreated on every call, so the old bitmap and its Graphics are disposed first.
		bmpPic = New Bitmap(LastX, SignH, Imaging.PixelFormat.Format24bppRgb)
		picW = LastX
		picH = SignH
		If grPic IsNot Nothing Then grPic.Dispose()
		grPic = Graphics.FromImage(bmpPic)
		grPic.Clear(Marquee.BackColor)

		LastX = 0
		Dim b As New SolidBrush(Color.Green)
		Dim p(2) As PointF
		' Every sign spans from 3 units below the top to 4 units above the bottom of the strip.
		p(0).Y = 3 * Yd
		p(1).Y = picH - 4 * Yd
		For i = 0 To qArray.Length - 1
			' Parse returns Nothing for a row whose price field was N/A. The entry is then drawn
			' as the bare symbol in the NA colour, which relies on reply rows matching the order
			' of Symbols.
			If qArray(i) Is Nothing Then
				' Failed to receive data
				b.Color = ColNA
				grPic.DrawString(Symbols(i).Symbol, Marquee.Font, b, LastX, 0)
				LastX += grMarquee.MeasureString(Symbols(i).Symbol, Marquee.Font).Width + SignX
			Else
				' The sign of the change value picks the text colour: positive is up, zero is
				' hold, and negative is down.
				If Value(i) > 0.0# Then
					b.Color = ColUp
				ElseIf Value(i) = 0 Then
					b.Color = ColHold
				Else
					b.Color = ColDown
				End If
				If ShowData(0) Then
					grPic.DrawString(Names(i), Marquee.Font, b, LastX, 0)
					LastX += grPic.MeasureString(Names(i), Marquee.Font).Width
				End If
				' Draw Signs
				SignStart = LastX
				' Points 0 and 1 form a vertical edge 5 units into the sign slot. Point 2 is
				' placed at the left (x+0) for one half and at the right (x+10) for the other, and
				' each half is filled in a different shade.
				p(0).X = SignStart + 5 * Yd
				p(1).X = SignStart + 5 * Yd
				If Value(i) > 0.0# Then
					' Up: point 2 sits at the bottom, so the two halves form a triangle with its
					' apex at the top.
					p(2).X = SignStart
					p(2).Y = p(1).Y
					grPic.FillPolygon(New SolidBrush(ColSignUL), p)
					p(2).X = SignStart + 10 * Yd
					grPic.FillPolygon(New SolidBrush(ColSignUS), p)
				ElseIf Value(i) = 0 Then
					' Unchanged: point 2 sits at mid-height, so the two halves form a diamond.
					p(2).X = SignStart
					p(2).Y = (p(0).Y + p(1).Y) \ 2
					grPic.FillPolygon(New SolidBrush(ColSign0L), p)
					p(2).X = SignStart + 10 * Yd
					grPic.FillPolygon(New SolidBrush(ColSign0S), p)
				Else
					' Down: point 2 sits at the top, so the two halves form a triangle pointing
					' down.
					p(2).X = SignStart
					p(2).Y = p(0).Y
					grPic.FillPolygon(New SolidBrush(ColSignDL), p)
					p(2).X = SignStart + 10 * Yd
					grPic.FillPolygon(New SolidBrush(ColSignDS), p)
				End If

				' The value text starts 12 units after the sign start.
				grPic.DrawString(qArray(i), Marquee.Font, b, LastX + 12 * Yd, 0)
				LastX += grMarquee.MeasureString(qArray(i), Marquee.Font).Width + SignX
			End If
		Next

	End Sub

	''' <summary>
	''' Turns the reply into three parallel arrays, one entry per line. The first array is the
	''' display text, Value holds the numeric change and Names holds the unquoted name. The text is
	''' built from the ShowData flags in the order j=1..9, joined by three spaces. Errors resume at
	''' the next statement.
	''' </summary>
	Private Function Parse(ByVal Data As String, ByRef Value() As Double, ByRef Names() As String) As String()
		On Error Resume Next
		Dim reader As New StringReader(Data)
		Dim a As New ArrayList
		Dim i, j, Pos As Integer
		Dim Fields() As String, Separator As String, Change As String
		Dim x As String
		Dim Value1 As New ArrayList
		Dim Names1 As New ArrayList
		Change = ""
		Do
			x = reader.ReadLine()
			If x Is Nothing Then Exit Do
			' Fields are taken by position after a split on the commas outside quotes. Field 0 is
			' the quoted name, and field 3 is a quoted "change - percent" pair.
			Fields = RegularExpressions.Regex.Split(x, ",(?=(?:[^""]*""[^""]*"")*[^""]*$)")
			x = ""
			' A row marked N/A in field 4 yields Nothing text, a change of -1 and no name.
			If Fields(4) = "N/A" Then
				x = Nothing
				Value1.Add(-1)
				Names1.Add(Nothing)
			Else
				' The first and last characters are stripped, which removes the surrounding
				' quotes.
				Names1.Add(Fields(0).Substring(1, Fields(0).Length - 2))
				For j = 0 To 9
					' The change value is extracted whatever ShowData(3) says, because
					' UpdateMarquee needs it for the colour and the sign.
					If j = 3 Then
						' The search starts at index 2, so a leading minus sign is not taken as
						' the separator. For example, with "+0.25 - +1.2%" in quotes, the dash is
						' at 7 and Substring(1,5) gives +0.25.
						Change = Fields(3).Substring(1, Fields(3).IndexOf("-", 2) - 2)
						Value1.Add(CDbl(Change))
					End If
					If ShowData(j) Then
						If x = "" Then
							Separator = ""
						Else
							Separator = "   "
						End If
						Select Case j
							Case 1
								x += Separator + Fields(1)
							Case 2
								x += Separator + Fields(2).Substring(1, Fields(2).IndexOf("-", 2) - 2)
							Case 3
								x += Separator + Change
							Case 4
								' The second part starts two characters after the dash. In the
								' same example Pos is 9, and a length of 15-9-1 gives +1.2%
								' without the closing quote.
								Pos = Fields(3).IndexOf("-", 2) + 2
								x += Separator + Fields(3).Substring(Pos, Fields(3).Length - Pos - 1)
							Case 5
								x += Separator + "c:" + Fields(4)
							Case 6
								x += Separator + "o:" + Fields(5)
							Case 7
								x += Separator + "h:" + Fields(6)
							Case 8
								x += Separator + "l:" + Fields(7)
							Case 9
								' The number is reformatted with thousands separators and no
								' decimals.
								x += Separator + "v:" + CLng(Fields(8)).ToString("N0")
						End Select
					End If
				Next
			End If
			a.Add(x)
		Loop

		' The ByRef arrays are resized to the line count. An empty reply gives zero-length arrays,
		' and UpdateMarquee then draws nothing.
		ReDim Parse(a.Count - 1)
		ReDim Value(a.Count - 1)
		ReDim Names(Names1.Count - 1)
		For i = 0 To a.Count - 1
			Parse.SetValue(CStr(a(i)), i)
			Value(i) = CDbl(Value1(i))
			Names(i) = CStr(Names1(i))
		Next
	End Function

	Private Sub Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer.Tick
		' Adding the period before Mod keeps CurX non-negative when Speed is negative. For
		' example, with a period of 500, CurX 2 and Speed -4, the result is (500+2-4) Mod 500 =
		' 498.
		CurX = (Max(picW + LastSpaceW, Marquee.Width) + CurX + Speed) Mod Max(picW + LastSpaceW, Marquee.Width)
		PaintMarquee()
	End Sub

	''' <summary>
	''' The strip is drawn twice, one wrap period apart, so its tail and head join without a gap.
	''' Both copies go into the back buffer, which is then copied to the screen in one call to avoid
	''' flicker.
	''' </summary>
	Private Sub PaintMarquee()
		On Error Resume Next
		grCache.Clear(Marquee.BackColor)
		grCache.DrawImage(bmpPic, New Point(CurX, CurY))
		' Min(CurX - Width, CurX - picW) equals CurX minus the same period Timer_Tick wraps by.
		grCache.DrawImage(bmpPic, New Point(Min(CurX - Marquee.Width, CurX - LastSpaceW - picW), CurY))

		grMarquee.DrawImage(bmpCache, New Point(0, 0))
		grMarquee.Flush()
	End Sub

	''' <summary>
	''' Recreates the marquee-wide back buffer, with a fixed height of 100, and the control's
	''' Graphics. PaintMarquee and UpdateMarquee use these objects, so they must not run before this
	''' handler has.
	''' </summary>
	Private Sub Marquee_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Marquee.Resize
        If bmpCache IsNot Nothing Then bmpCache.Dispose()
        bmpCache = New Bitmap(Marquee.Width, 100, Imaging.PixelFormat.Format24bppRgb)

        If grCache IsNot Nothing Then grCache.Dispose()
        grCache = Graphics.FromImage(bmpCache)

        If grMarquee IsNot Nothing Then grMarquee.Dispose()
        grMarquee = Marquee.CreateGraphics

	End Sub

	Private Sub Marquee_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Marquee.Paint
		PaintMarquee()
	End Sub

	Private Sub Marquee_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Marquee.MouseDown
		' A right click opens the popup menu, and a left click starts a speed drag.
		If e.Button = MouseButtons.Right Then Popup.Show(Marquee, New Point(e.X, e.Y)) : Exit Sub
		If e.Button = MouseButtons.Left Then MDrag = True : MDragX = e.X : Exit Sub
	End Sub

	Private Sub Marquee_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Marquee.MouseMove
		If MDrag Then
			Dim NewVal As Integer
			' Every 20 pixels of horizontal drag changes Speed by one step. The +10 centres step 0
			' on the start point, so -10..9 pixels give 0 and 45 pixels gives 2. The result is
			' clamped to -4..4.
			NewVal = Math.Floor((e.X - MDragX + 10) / 20)
			If NewVal < -4 Then NewVal = -4
			If NewVal > 4 Then NewVal = 4
			Speed = NewVal
		End If
	End Sub

	Private Sub Marquee_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Marquee.MouseUp
		MDrag = False
	End Sub


#End Region

#Region "Menu"

	Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click

		Help.ShowHelp(Me, AppPath + "Help.chm")

	End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click

        frmAbout.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Ticks the menu item for the current Skin and loads that skin's background and the colours
    ''' for text and signs. Pass Update=False when the strip must not be redrawn yet, as at startup.
    ''' </summary>
    Private Sub UpdateSkinMnu(Optional ByVal Update As Boolean = True)

        mnuSkinD.Checked = (Skin = 0)
        mnuSkinAqua.Checked = (Skin = 1)
        mnuSkinW.Checked = (Skin = 2)
        mnuSkinB.Checked = (Skin = 3)
        mnuSkinBlue.Checked = (Skin = 4)
        mnuSkinGreen.Checked = (Skin = 5)
        mnuSkinGray.Checked = (Skin = 6)
        mnuSkinV.Checked = (Skin = 7)

        Select Case Skin
            Case 0
                Marquee.BackColor = Color.FromKnownColor(KnownColor.Control)
                PanelCaption.BackColor = Color.FromKnownColor(KnownColor.Control)
                lblCaption.ForeColor = Color.Black

                ColUp = Color.Green
                ColDown = Color.Red
                ColHold = Color.FromArgb(175, 175, 0)
                ColNA = Color.Blue

                ColSignUL = Color.FromArgb(0, 225, 0)
                ColSignUS = Color.DarkGreen
                ColSignDL = Color.Red
                ColSignDS = Color.DarkRed
                ColSign0L = Color.Gold
                ColSign0S = ColHold
            Case 1
                Marquee.BackColor = Color.Teal
                PanelCaption.BackColor = Color.Teal
                lblCaption.ForeColor = Color.Black

                ColUp = Color.FromArgb(0, 255, 0)
                ColDown = Color.FromArgb(255, 75, 75)
                ColHold = Color.Yellow
                ColNA = Color.FromArgb(100, 100, 255)

                ColSignUL = Color.FromArgb(0, 200, 0)
                ColSignUS = Color.Green
                ColSignDL = Color.FromArgb(255, 50, 50)
                ColSignDS = Color.DarkRed
                ColSign0L = Color.Yellow
                ColSign0S = Color.Gold
            Case 2

                Marquee.BackColor = Color.White
                PanelCaption.BackColor = Color.White
                lblCaption.ForeColor = Color.Black

                ColUp = Color.Green
                ColDown = Color.Red
                ColHold = Color.Goldenrod
                ColNA = Color.Blue

                ColSignUL = Color.FromArgb(0, 225, 0)
                ColSignUS = Color.DarkGreen
                ColSignDL = Color.Red
                ColSignDS = Color.DarkRed
                ColSign0L = Color.Gold
                ColSign0S = Color.Goldenrod
            Case 3

                Marquee.BackColor = Color.Black
                PanelCaption.BackColor = Color.Black
                lblCaption.ForeColor = Color.White

                ColUp = Color.FromArgb(0, 255, 0)
                ColDown = Color.FromArgb(255, 75, 75)
                ColHold = Color.Yellow
                ColNA = Color.FromArgb(100, 100, 255)

                ColSignUL = Color.FromArgb(0, 200, 0)
                ColSignUS = Color.Green
                ColSignDL = Color.FromArgb(255, 50, 50)
                ColSignDS = Color.DarkRed
                ColSign0L = Color.Yellow
                ColSign0S = Color.Gold
            Case 4
                Marquee.BackColor = Color.DarkBlue
                PanelCaption.BackColor = Color.DarkBlue
                lblCaption.ForeColor = Color.White

                ColUp = Color.FromArgb(0, 255, 0)
                ColDown = Color.FromArgb(255, 75, 75)
                ColHold = Color.Yellow
                ColNA = Color.FromArgb(100, 100, 255)

                ColSignUL = Color.FromArgb(0, 200, 0)
                ColSignUS = Color.Green
                ColSignDL = Color.FromArgb(255, 50, 50)
                ColSignDS = Color.DarkRed
                ColSign0L = Color.Yellow
                ColSign0S = Color.Gold
            Case 5

                Marquee.BackColor = Color.DarkGreen
                PanelCaption.BackColor = Color.DarkGreen
                lblCaption.ForeColor = Color.White

                ColUp = Color.FromArgb(0, 255, 0)
                ColDown = Color.FromArgb(255, 75, 75)
                ColHold = Color.Yellow
                ColNA = Color.FromArgb(100, 100, 255)

                ColSignUL = Color.FromArgb(0, 200, 0)
                ColSignUS = Color.Green
                ColSignDL = Color.FromArgb(255, 50, 50)
                ColSignDS = Color.DarkRed
                ColSign0L = Color.Yellow
                ColSign0S = Color.Gold
            Case 6
                Marquee.BackColor = Color.Gray
                PanelCaption.BackColor = Color.Gray
                lblCaption.ForeColor = Color.White

                ColUp = Color.FromArgb(0, 255, 0)
                ColDown = Color.FromArgb(255, 75, 75)
                ColHold = Color.Yellow
                ColNA = Color.FromArgb(100, 100, 255)

                ColSignUL = Color.FromArgb(0, 200, 0)
                ColSignUS = Color.Green
                ColSignDL = Color.FromArgb(255, 50, 50)
                ColSignDS = Color.DarkRed
                ColSign0L = Color.Yellow
                ColSign0S = Color.Gold
            Case 7
                Marquee.BackColor = Color.PaleGoldenrod
                PanelCaption.BackColor = Color.PaleGoldenrod
                lblCaption.ForeColor = Color.FromArgb(100, 100, 0)

                ColUp = Color.Green
                ColDown = Color.Red
                ColHold = Color.FromArgb(150, 150, 0)
                ColNA = Color.DarkBlue

                ColSignUL = Color.FromArgb(0, 225, 0)
                ColSignUS = Color.DarkGreen
                ColSignDL = Color.Red
                ColSignDS = Color.DarkRed
                ColSign0L = Color.Gold
                ColSign0S = ColHold
        End Select
        If Update Then UpdateMarquee()
	End Sub

	Private Sub mnuSkinD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
		mnuSkinD.Click, mnuSkinW.Click, mnuSkinB.Click, mnuSkinV.Click

		' The late-bound Index of the clicked menu item is taken directly as the skin number, so
		' menu order must match the numbering in UpdateSkinMnu.
		Skin = sender.index
		UpdateSkinMnu()
	End Sub

	Private Sub mnuSkinBlue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
		mnuSkinBlue.Click

		Skin = sender.index
		UpdateSkinMnu()
	End Sub

	Private Sub mnuSkinGreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
		mnuSkinGreen.Click

		Skin = sender.index
		UpdateSkinMnu()
	End Sub

	Private Sub mnuSkinGray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
		mnuSkinGray.Click

		Skin = sender.index
		UpdateSkinMnu()
	End Sub

	Private Sub mnuSkinAqua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
		mnuSkinAqua.Click

		Skin = sender.index
		UpdateSkinMnu()
	End Sub

#End Region

#Region "MenuDone"

	Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
		Dim i As Integer

		' Select All
		For i = 0 To 9
			' Menu items 0..9 correspond to ShowData slots 0..9.
			ShowData(i) = True
			mnuScrollData.MenuItems(i).Checked = True
		Next

		UpdateMarquee()
	End Sub

	Private Sub mnuDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefault.Click
		' Resets ShowData, syncs the menu checks to it, then redraws.
		LoadSDataDefault()
		UpdateSData()
		UpdateMarquee()
	End Sub

	Private Sub UpdateSData()
		Dim i As Integer

		For i = 0 To 9
			mnuScrollData.MenuItems(i).Checked = ShowData(i)
		Next
	End Sub

	''' <summary>
	''' Opens the symbols dialog on a copy of the list, so a cancelled edit leaves Symbols
	''' unchanged. An accepted list replaces Symbols, resets SymbolNr and triggers a new download.
	''' </summary>
	Private Sub mnuSymbols_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSymbols.Click
		Dim i As Integer

		With frmSymbols
			' ArrayList.Clone is shallow, so the dialog's list shares the same SymbolData objects.
			.Symbols2 = CType(Symbols.Clone, ArrayList)
			.List.Items.Clear()
			For i = 0 To SymbolNr - 1
                Dim sd As SymbolData = CType(Symbols.Item(i), SymbolData)
                .List.Items.Add(sd.Symbol)
			Next
			.Accept = False
			.ShowDialog(Me)
			If .Accept Then
				Symbols = CType(.Symbols2.Clone, ArrayList)
				SymbolNr = .Symbols2.Count
				GetQuotes()
			End If
		End With
	End Sub

	Private Sub mnuSData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
		mnuSData5.Click, mnuSData4.Click, mnuSData3.Click, mnuSData0.Click, mnuSData1.Click, _
		mnuSData8.Click, mnuSData7.Click, mnuSData6.Click, mnuSData10.Click, mnuSData9.Click

		' Toggles the clicked item and copies the new state into ShowData at the item's menu
		' index.
		CType(sender, MenuItem).Checked = Not CType(sender, MenuItem).Checked
		ShowData(CType(sender, MenuItem).Index) = CType(sender, MenuItem).Checked
		UpdateMarquee()
	End Sub

	Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
		EndApp()
	End Sub

	Private Sub mnuOnTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOnTop.Click

		OnTop = Not OnTop
        mnuOnTop.Checked = OnTop
        Me.TopMost = OnTop

	End Sub

	Private Sub mnuSnapToScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSnapToScreen.Click

		SnapToScreen = Not SnapToScreen
		mnuSnapToScreen.Checked = SnapToScreen
	End Sub

	''' <summary>
	''' Syncs the frequency checks and the refresh timer with RefreshType. Intervals are in
	''' milliseconds, so 120000 is 2 minutes and 1800000 is 30 minutes. With 0 the timer is only
	''' disabled, and its interval is left unchanged.
	''' </summary>
	Private Sub SetFreq()

		mnuFreqOff.Checked = (RefreshType = 0)
		mnuFreq2.Checked = (RefreshType = 1)
		mnuFreq5.Checked = (RefreshType = 2)
		mnuFreq10.Checked = (RefreshType = 3)
		mnuFreq30.Checked = (RefreshType = 4)

		Select Case RefreshType
			Case 1
				tmrRefresh.Interval = 120000
			Case 2
				tmrRefresh.Interval = 300000
			Case 3
				tmrRefresh.Interval = 600000
			Case 4
				tmrRefresh.Interval = 1800000
		End Select
		tmrRefresh.Enabled = (RefreshType <> 0)
	End Sub

	Private Sub tmrRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRefresh.Tick
		GetQuotes()
	End Sub

	Private Sub mnuFreqOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
		mnuFreqOff.Click, mnuFreq10.Click, mnuFreq30.Click, mnuFreq2.Click, mnuFreq5.Click

		' Menu position is used directly as RefreshType, in the order off, 2, 5, 10, 30 minutes.
		RefreshType = CType(sender, MenuItem).Index

		SetFreq()
	End Sub

	Private Sub mnuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefresh.Click
		GetQuotes()
	End Sub

#End Region

#Region "Caption"
	Private Sub lblCaption_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblCaption.MouseDown
		If e.Button = MouseButtons.Right Then Popup.Show(lblCaption, New Point(e.X, e.Y)) : Exit Sub
		' The start window location and the cursor position are recorded in screen coordinates, so
		' moving the window under the cursor does not disturb later deltas.
		If e.Button = MouseButtons.Left Then CDrag = True : StartP = Me.Location : LastP = lblCaption.PointToScreen(New Point(e.X, e.Y)) : Exit Sub
	End Sub

	Private Sub lblCaption_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblCaption.MouseMove
		Dim MovePoint As Point, MoveX As Integer, MoveY As Integer

		If CDrag Then
			MovePoint = lblCaption.PointToScreen(New Point(e.X, e.Y))
			' The new location is the start location plus the cursor's displacement since the
			' mouse went down.
			MoveX = StartP.X + MovePoint.X - LastP.X
			MoveY = StartP.Y + MovePoint.Y - LastP.Y
			If SnapToScreen Then
				' With snapping on, coming within 6 pixels of a primary-screen edge places the
				' window flush against it. For example, a left of 4 becomes 0.
				If MoveX < 6 Then MoveX = 0
				If MoveY < 6 Then MoveY = 0
				If (MoveX + Me.Width + 6) >= Screen.PrimaryScreen.Bounds.Width Then MoveX = Screen.PrimaryScreen.Bounds.Width - Me.Width
				If (MoveY + Me.Height + 6) >= Screen.PrimaryScreen.Bounds.Height Then MoveY = Screen.PrimaryScreen.Bounds.Height - Me.Height
			End If
			Me.Left = MoveX
			Me.Top = MoveY

		End If

	End Sub

	Private Sub lblCaption_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblCaption.MouseUp
		CDrag = False
	End Sub
#End Region

#Region "ControlEdge"

	''' <summary>
	''' A single LDrag flag is shared by all four edge panels. StartX, StartY, StartW, StartH and
	''' LastX, LastY hold the window geometry and the cursor position at mouse-down.
	''' </summary>
	Dim LDrag As Boolean
	Dim StartX As Integer
	Dim LastX As Integer
	Dim StartW As Integer

	Private Sub PanelLeft_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelLeft.MouseDown
		If e.Button = MouseButtons.Right Then Popup.Show(PanelLeft, New Point(e.X, e.Y)) : Exit Sub
		If e.Button = MouseButtons.Left Then LDrag = True : StartX = Me.Left : LastX = PanelLeft.PointToScreen(New Point(e.X, e.Y)).X : Exit Sub

	End Sub

	Private Sub PanelLeft_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelLeft.MouseMove
		If LDrag Then
			Dim MovePoint As Integer
			MovePoint = PanelLeft.PointToScreen(New Point(e.X, e.Y)).X
			' Dragging the left edge keeps the right edge fixed. The width becomes the old right
			' edge minus the new left, and the move is refused if that would be under 70 pixels.
			If Me.Left + Me.Width - (StartX + MovePoint - LastX) >= 70 Then
				Me.Width = Me.Left + Me.Width - (StartX + MovePoint - LastX)
				Me.Left = StartX + MovePoint - LastX
			End If
		End If
	End Sub

	Private Sub PanelLeft_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelLeft.MouseUp
		LDrag = False
	End Sub

	Private Sub PanelRight_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelRight.MouseDown
		If e.Button = MouseButtons.Right Then Popup.Show(PanelRight, New Point(e.X, e.Y)) : Exit Sub
		If e.Button = MouseButtons.Left Then LDrag = True : StartX = Me.Left : StartW = Me.Width : LastX = PanelRight.PointToScreen(New Point(e.X, e.Y)).X : Exit Sub
	End Sub

	Private Sub PanelRight_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelRight.MouseMove
		If LDrag Then
			Dim MovePoint As Integer
			MovePoint = PanelRight.PointToScreen(New Point(e.X, e.Y)).X
			' Dragging the right edge changes only the width, and widths under 70 are refused.
			If StartW + MovePoint - LastX >= 70 Then
				Me.Width = StartW + MovePoint - LastX
			End If
		End If
	End Sub

	Private Sub PanelRight_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelRight.MouseUp
		LDrag = False
	End Sub

	Dim StartY As Integer, LastY As Integer, StartH As Integer

	Private Sub PanelUp_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelUp.MouseDown
		If e.Button = MouseButtons.Right Then Popup.Show(PanelUp, New Point(e.X, e.Y)) : Exit Sub
		If e.Button = MouseButtons.Left Then LDrag = True : StartY = Me.Top : LastY = PanelUp.PointToScreen(New Point(e.X, e.Y)).Y : Exit Sub
	End Sub

	Private Sub PanelUp_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelUp.MouseMove
		If LDrag Then
			Dim MovePoint As Integer
			MovePoint = PanelUp.PointToScreen(New Point(e.X, e.Y)).Y
			' Dragging the top edge keeps the bottom fixed, with a minimum height of 15. The strip
			' is redrawn because font size and layout scale with height.
			If Me.Top + Me.Height - (StartY + MovePoint - LastY) >= 15 Then
				Me.Height = Me.Top + Me.Height - (StartY + MovePoint - LastY)
				Me.Top = StartY + MovePoint - LastY
				UpdateMarquee()
			End If
		End If
	End Sub

	Private Sub PanelUp_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelUp.MouseUp
		LDrag = False
	End Sub

	Private Sub PanelDown_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelDown.MouseDown
		If e.Button = MouseButtons.Right Then Popup.Show(PanelDown, New Point(e.X, e.Y)) : Exit Sub
		If e.Button = MouseButtons.Left Then LDrag = True : StartY = Me.Top : StartH = Me.Height : LastY = PanelDown.PointToScreen(New Point(e.X, e.Y)).Y : Exit Sub
	End Sub

	Private Sub PanelDown_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelDown.MouseMove
		If LDrag Then
			Dim MovePoint As Integer
			MovePoint = PanelDown.PointToScreen(New Point(e.X, e.Y)).Y
			' Dragging the bottom edge changes only the height, with the same 15-pixel minimum,
			' and triggers the same redraw.
			If StartH + MovePoint - LastY >= 15 Then
				Me.Height = StartH + MovePoint - LastY
				UpdateMarquee()
			End If
		End If
	End Sub

	Private Sub PanelDown_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelDown.MouseUp
		LDrag = False
	End Sub

#End Region

#Region "Form"

	Private Sub Form_Unload(ByVal Cancel As Integer)
	End Sub

	''' <summary>
	''' Restores the saved geometry and settings, syncs the menus, then shows the form before the
	''' first download so the window appears while it waits.
	''' </summary>
	Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		AppPath = Application.StartupPath + "\"
		LoadSettings()
		' A saved width of -1000000 is treated as no stored position. The window then gets a
		' 400x23 size and keeps its current location.
		If TickerStartW = -1000000 Then
			TickerStartW = 400
			TickerStartH = 23
		Else
			' The position is pulled back so the window starts on the primary screen, and the size
			' is raised to the same minimums the drag handlers use.
			If TickerStartX < 0 Then TickerStartX = 0

            If TickerStartY < 0 Then TickerStartY = 0
            If TickerStartX + 20 >= Screen.PrimaryScreen.Bounds.Width Then
                TickerStartX = Max(0, Screen.PrimaryScreen.Bounds.Width - TickerStartW)
            End If

            If TickerStartY + 10 >= Screen.PrimaryScreen.Bounds.Height Then
                TickerStartY = Max(0, Screen.PrimaryScreen.Bounds.Height - TickerStartH)
            End If

			If TickerStartW < 70 Then TickerStartW = 70
			If TickerStartH < 15 Then TickerStartH = 15
			If SnapToScreen Then
				If TickerStartX < 6 Then TickerStartX = 0
				If TickerStartY < 6 Then TickerStartY = 0
                If TickerStartX + TickerStartW + 6 >= Screen.PrimaryScreen.Bounds.Width Then
                    TickerStartX = Screen.PrimaryScreen.Bounds.Width - TickerStartW
                End If

                If TickerStartY + TickerStartH + 6 >= Screen.PrimaryScreen.Bounds.Height Then
                    TickerStartY = Screen.PrimaryScreen.Bounds.Height - TickerStartH
                End If
            End If
            Me.Left = TickerStartX
            Me.Top = TickerStartY
		End If
		Me.Width = TickerStartW
		Me.Height = TickerStartH
		UpdateSkinMnu(False)

		UpdateSData()
		SetFreq()

		' Each flag is inverted and then its click handler is called, which inverts it back and
		' applies the menu check and TopMost as a side effect.
		OnTop = Not OnTop
		mnuOnTop_Click(Nothing, Nothing)
		SnapToScreen = Not SnapToScreen
		mnuSnapToScreen_Click(Nothing, Nothing)
		Dim i As Integer
		For i = 0 To 9
			SDataItems(i) = mnuScrollData.MenuItems(i)
		Next

		UpdateCaption()

		Me.Show()
		GetQuotes()

		' Scrolling starts only after the first strip has been built.
		Timer.Enabled = True
	End Sub

	Private Sub frmMain_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		EndApp()
	End Sub

	''' <summary>
	''' Saves the current window geometry and settings, then frees the strip resources. Any
	''' exception is ignored so that End always runs and terminates the process.
	''' </summary>
	Private Sub EndApp()
		Try

			TickerStartX = Left
			TickerStartY = Top
			TickerStartW = Width
			TickerStartH = Height
			SaveSettings()
			bmpPic.Dispose()
			grPic.Dispose()

		Catch
		End Try
		End
	End Sub

#End Region

End Class
