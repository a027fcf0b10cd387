''' <summary>
''' Drives frmMain's private mouse handlers through Drag to check that the caption moves the window,
''' that snapping pulls it to a screen edge, that dragging the strip sets the scroll speed, and that
''' the edge panels resize it within a minimum. Each test starts with no settings file and the
''' window at 100,100, so every expected position is an offset from there.
''' </summary>
<Collection("Ticker")>
Public Class DragTests
	Inherits TickerTest

	Public Sub New()
		IO.File.Delete(IniFile)
		Form = LoadMain()
		Form.Location = New Point(100, 100)
	End Sub

	<Fact>
	Public Sub DraggingTheCaptionMovesTheWindow()
		Drag(Form, "lblCaption", 50, 40)
		Assert.Equal(New Point(150, 140), Form.Location)
	End Sub

	<Fact>
	Public Sub WithSnapOnTheWindowSitsFlushWithin6PxOfAScreenEdge()
		Dim bounds As Rectangle = Screen.PrimaryScreen.Bounds
		Drag(Form, "lblCaption", -95, -94)
		' From 100,100 a drag of -95,-94 lands at 5,6; x of 5 is pulled to the edge and y of 6 is
		' left alone.
		Assert.Equal(New Point(0, 6), Form.Location)

		Form.Location = New Point(100, 100)
		Drag(Form, "lblCaption", bounds.Width - Form.Width - 106, bounds.Height - Form.Height - 107)
		' The drag lands 6 px short of the right edge and 7 px short of the bottom, so only x
		' snaps.
		Assert.Equal(New Point(bounds.Width - Form.Width, bounds.Height - Form.Height - 7), Form.Location)

		Form.mnuSnapToScreen.PerformClick()
		Assert.False(Form.mnuSnapToScreen.Checked)
		Form.Location = New Point(100, 100)
		Drag(Form, "lblCaption", -95, -95)
		Assert.Equal(New Point(5, 5), Form.Location)
	End Sub

	<Fact>
	Public Sub DraggingAlongTheStripSetsSpeedMinus4To4()
		Dim speeds As New List(Of Integer)
		For Each dx As Integer In {50, -50, 200, -200}
			Drag(Form, "Marquee", dx, 0)
			speeds.Add(Main.Speed)
		Next
		' A 50 px drag gives 3 but -50 gives -2, and 200 either way gives 4 or -4.
		Assert.Equal({3, -2, 4, -4}, speeds)

		Dim cycle As Integer = Math.Max(GetPrivate(Form, "picW"), Form.Marquee.Width)
		Dim x As Integer = GetPrivate(Form, "CurX")
		CallPrivate(Form, "Timer_Tick", Nothing, EventArgs.Empty)
		' After the last drag Speed is -4, so one tick moves CurX 4 to the left, wrapping modulo
		' the larger of the picture width and the strip width.
		Assert.Equal((cycle + x - 4) Mod cycle, GetPrivate(Form, "CurX"))
	End Sub

	<Fact>
	Public Sub EdgesResizeNeverUnder70By15AndTheTextScales()
		Drag(Form, "PanelRight", -100, 0)
		Drag(Form, "PanelLeft", 50, 0)
		' The right edge in by 100 makes the width 300; the left edge in by 50 moves x to 150 and
		' leaves the width at 250.
		Assert.Equal(New Rectangle(150, 100, 250, 23), Form.Bounds)
		Drag(Form, "PanelRight", -200, 0)
		Drag(Form, "PanelLeft", 200, 0)
		' Each of these would take the width to 50, under 70, and the bounds stay as they were
		' rather than being clamped.
		Assert.Equal(New Rectangle(150, 100, 250, 23), Form.Bounds)

		Dim size As Single = Form.Marquee.Font.Size
		Drag(Form, "PanelDown", 0, 20)
		Drag(Form, "PanelUp", 0, -10)
		' The bottom out by 20 makes the height 43; the top up by 10 moves y to 90 and makes it
		' 53.
		Assert.Equal(New Rectangle(150, 90, 250, 53), Form.Bounds)
		Assert.True(Form.Marquee.Font.Size > size)
		Drag(Form, "PanelDown", 0, -40)
		Drag(Form, "PanelUp", 0, 40)
		' Both would take the height to 13, under 15, so nothing changes.
		Assert.Equal(New Rectangle(150, 90, 250, 53), Form.Bounds)
	End Sub
End Class
