Partial Class frmMain
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents Timer As System.Windows.Forms.Timer
	Friend WithEvents PanelLeft As System.Windows.Forms.Panel
	Friend WithEvents PanelRight As System.Windows.Forms.Panel
	Friend WithEvents PanelCaption As System.Windows.Forms.Panel
	Friend WithEvents lblCaption As System.Windows.Forms.Label
	Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
	Friend WithEvents Marquee As System.Windows.Forms.Panel
	Friend WithEvents Popup As System.Windows.Forms.ContextMenu
	Friend WithEvents mnuSymbols As System.Windows.Forms.MenuItem
	Friend WithEvents mnuScrollData As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSData5 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSData0 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSData1 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSData3 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSData4 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFreq As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFreqOff As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFreq2 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFreq5 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFreq10 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFreq30 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuRefresh As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuOnTop As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSData6 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSData7 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSData8 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSData10 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSData9 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSelectAll As System.Windows.Forms.MenuItem
	Friend WithEvents mnuDefault As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSkin As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSkinD As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSnapToScreen As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSkinW As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSkinB As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSkinV As System.Windows.Forms.MenuItem
	Friend WithEvents PanelDown As System.Windows.Forms.Panel
	Friend WithEvents PanelUp As System.Windows.Forms.Panel
	Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSkinGreen As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSkinGray As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSkinBlue As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSkinAqua As System.Windows.Forms.MenuItem

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer. 
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.PanelLeft = New System.Windows.Forms.Panel
        Me.PanelRight = New System.Windows.Forms.Panel
        Me.PanelCaption = New System.Windows.Forms.Panel
        Me.lblCaption = New System.Windows.Forms.Label
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.Marquee = New System.Windows.Forms.Panel
        Me.PanelUp = New System.Windows.Forms.Panel
        Me.PanelDown = New System.Windows.Forms.Panel
        Me.Popup = New System.Windows.Forms.ContextMenu
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuSymbols = New System.Windows.Forms.MenuItem
        Me.mnuScrollData = New System.Windows.Forms.MenuItem
        Me.mnuSData5 = New System.Windows.Forms.MenuItem
        Me.mnuSData0 = New System.Windows.Forms.MenuItem
        Me.mnuSData1 = New System.Windows.Forms.MenuItem
        Me.mnuSData3 = New System.Windows.Forms.MenuItem
        Me.mnuSData4 = New System.Windows.Forms.MenuItem
        Me.mnuSData9 = New System.Windows.Forms.MenuItem
        Me.mnuSData10 = New System.Windows.Forms.MenuItem
        Me.mnuSData6 = New System.Windows.Forms.MenuItem
        Me.mnuSData7 = New System.Windows.Forms.MenuItem
        Me.mnuSData8 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuSelectAll = New System.Windows.Forms.MenuItem
        Me.mnuDefault = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuFreq = New System.Windows.Forms.MenuItem
        Me.mnuFreqOff = New System.Windows.Forms.MenuItem
        Me.mnuFreq2 = New System.Windows.Forms.MenuItem
        Me.mnuFreq5 = New System.Windows.Forms.MenuItem
        Me.mnuFreq10 = New System.Windows.Forms.MenuItem
        Me.mnuFreq30 = New System.Windows.Forms.MenuItem
        Me.mnuRefresh = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuOnTop = New System.Windows.Forms.MenuItem
        Me.mnuSnapToScreen = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuSkin = New System.Windows.Forms.MenuItem
        Me.mnuSkinD = New System.Windows.Forms.MenuItem
        Me.mnuSkinAqua = New System.Windows.Forms.MenuItem
        Me.mnuSkinW = New System.Windows.Forms.MenuItem
        Me.mnuSkinB = New System.Windows.Forms.MenuItem
        Me.mnuSkinBlue = New System.Windows.Forms.MenuItem
        Me.mnuSkinGreen = New System.Windows.Forms.MenuItem
        Me.mnuSkinGray = New System.Windows.Forms.MenuItem
        Me.mnuSkinV = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.PanelCaption.SuspendLayout()
        Me.Marquee.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer
        '
        Me.Timer.Interval = 20
        '
        'PanelLeft
        '
        Me.PanelLeft.BackColor = System.Drawing.Color.Navy
        Me.PanelLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelLeft.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelLeft.Name = "PanelLeft"
        Me.PanelLeft.Size = New System.Drawing.Size(7, 21)
        Me.PanelLeft.TabIndex = 5
        '
        'PanelRight
        '
        Me.PanelRight.BackColor = System.Drawing.Color.Navy
        Me.PanelRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelRight.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.PanelRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelRight.Location = New System.Drawing.Point(391, 0)
        Me.PanelRight.Name = "PanelRight"
        Me.PanelRight.Size = New System.Drawing.Size(7, 21)
        Me.PanelRight.TabIndex = 6
        '
        'PanelCaption
        '
        Me.PanelCaption.BackColor = System.Drawing.SystemColors.Control
        Me.PanelCaption.Controls.Add(Me.lblCaption)
        Me.PanelCaption.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.PanelCaption.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelCaption.Location = New System.Drawing.Point(7, 0)
        Me.PanelCaption.Name = "PanelCaption"
        Me.PanelCaption.Size = New System.Drawing.Size(10, 21)
        Me.PanelCaption.TabIndex = 7
        '
        'lblCaption
        '
        Me.lblCaption.BackColor = System.Drawing.Color.Transparent
        Me.lblCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblCaption.Location = New System.Drawing.Point(1, 0)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(22, 22)
        Me.lblCaption.TabIndex = 0
        Me.lblCaption.Text = "LS"
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Interval = 1000
        '
        'Marquee
        '
        Me.Marquee.BackColor = System.Drawing.SystemColors.Control
        Me.Marquee.Controls.Add(Me.PanelUp)
        Me.Marquee.Controls.Add(Me.PanelDown)
        Me.Marquee.Cursor = System.Windows.Forms.Cursors.NoMoveHoriz
        Me.Marquee.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Marquee.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Marquee.Location = New System.Drawing.Point(0, 0)
        Me.Marquee.Name = "Marquee"
        Me.Marquee.Size = New System.Drawing.Size(398, 21)
        Me.Marquee.TabIndex = 4
        '
        'PanelUp
        '
        Me.PanelUp.BackColor = System.Drawing.Color.Transparent
        Me.PanelUp.Cursor = System.Windows.Forms.Cursors.SizeNS
        Me.PanelUp.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelUp.Location = New System.Drawing.Point(0, 0)
        Me.PanelUp.Name = "PanelUp"
        Me.PanelUp.Size = New System.Drawing.Size(398, 3)
        Me.PanelUp.TabIndex = 5
        '
        'PanelDown
        '
        Me.PanelDown.BackColor = System.Drawing.Color.Transparent
        Me.PanelDown.Cursor = System.Windows.Forms.Cursors.SizeNS
        Me.PanelDown.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelDown.Location = New System.Drawing.Point(0, 18)
        Me.PanelDown.Name = "PanelDown"
        Me.PanelDown.Size = New System.Drawing.Size(398, 3)
        Me.PanelDown.TabIndex = 4
        '
        'Popup
        '
        Me.Popup.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp, Me.mnuAbout, Me.MenuItem6, Me.mnuSymbols, Me.mnuScrollData, Me.MenuItem1, Me.mnuFreq, Me.mnuRefresh, Me.MenuItem4, Me.mnuOnTop, Me.mnuSnapToScreen, Me.MenuItem3, Me.mnuSkin, Me.MenuItem5, Me.mnuExit})
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 0
        Me.mnuHelp.Text = "Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Index = 1
        Me.mnuAbout.Text = "About"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 2
        Me.MenuItem6.Text = "-"
        '
        'mnuSymbols
        '
        Me.mnuSymbols.Index = 3
        Me.mnuSymbols.Text = "Edit Symbols List"
        '
        'mnuScrollData
        '
        Me.mnuScrollData.Index = 4
        Me.mnuScrollData.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSData5, Me.mnuSData0, Me.mnuSData1, Me.mnuSData3, Me.mnuSData4, Me.mnuSData9, Me.mnuSData10, Me.mnuSData6, Me.mnuSData7, Me.mnuSData8, Me.MenuItem2, Me.mnuSelectAll, Me.mnuDefault})
        Me.mnuScrollData.Text = "Scrolling Data"
        '
        'mnuSData5
        '
        Me.mnuSData5.Index = 0
        Me.mnuSData5.Text = "Name"
        '
        'mnuSData0
        '
        Me.mnuSData0.Index = 1
        Me.mnuSData0.Text = "Current Price"
        '
        'mnuSData1
        '
        Me.mnuSData1.Index = 2
        Me.mnuSData1.Text = "Date (or Time) of Last Trade"
        '
        'mnuSData3
        '
        Me.mnuSData3.Index = 3
        Me.mnuSData3.Text = "Change"
        '
        'mnuSData4
        '
        Me.mnuSData4.Index = 4
        Me.mnuSData4.Text = "Percentage Change"
        '
        'mnuSData9
        '
        Me.mnuSData9.Index = 5
        Me.mnuSData9.Text = "Last Day's Close"
        '
        'mnuSData10
        '
        Me.mnuSData10.Index = 6
        Me.mnuSData10.Text = "Opening Price"
        '
        'mnuSData6
        '
        Me.mnuSData6.Index = 7
        Me.mnuSData6.Text = "Day's High"
        '
        'mnuSData7
        '
        Me.mnuSData7.Index = 8
        Me.mnuSData7.Text = "Day's Low"
        '
        'mnuSData8
        '
        Me.mnuSData8.Index = 9
        Me.mnuSData8.Text = "Day's Volume"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 10
        Me.MenuItem2.Text = "-"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Index = 11
        Me.mnuSelectAll.Text = "Select All"
        '
        'mnuDefault
        '
        Me.mnuDefault.Index = 12
        Me.mnuDefault.Text = "Default"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 5
        Me.MenuItem1.Text = "-"
        '
        'mnuFreq
        '
        Me.mnuFreq.Index = 6
        Me.mnuFreq.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFreqOff, Me.mnuFreq2, Me.mnuFreq5, Me.mnuFreq10, Me.mnuFreq30})
        Me.mnuFreq.Text = "Update Frequency"
        '
        'mnuFreqOff
        '
        Me.mnuFreqOff.Index = 0
        Me.mnuFreqOff.Text = "Off"
        '
        'mnuFreq2
        '
        Me.mnuFreq2.Index = 1
        Me.mnuFreq2.Text = "2 minutes"
        '
        'mnuFreq5
        '
        Me.mnuFreq5.Index = 2
        Me.mnuFreq5.Text = "5 minutes"
        '
        'mnuFreq10
        '
        Me.mnuFreq10.Index = 3
        Me.mnuFreq10.Text = "10 minutes"
        '
        'mnuFreq30
        '
        Me.mnuFreq30.Index = 4
        Me.mnuFreq30.Text = "30 minutes"
        '
        'mnuRefresh
        '
        Me.mnuRefresh.Index = 7
        Me.mnuRefresh.Text = "Refresh Now"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 8
        Me.MenuItem4.Text = "-"
        '
        'mnuOnTop
        '
        Me.mnuOnTop.Index = 9
        Me.mnuOnTop.Text = "Always On Top"
        '
        'mnuSnapToScreen
        '
        Me.mnuSnapToScreen.Index = 10
        Me.mnuSnapToScreen.Text = "Snap To Screen Edges"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 11
        Me.MenuItem3.Text = "-"
        '
        'mnuSkin
        '
        Me.mnuSkin.Index = 12
        Me.mnuSkin.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSkinD, Me.mnuSkinAqua, Me.mnuSkinW, Me.mnuSkinB, Me.mnuSkinBlue, Me.mnuSkinGreen, Me.mnuSkinGray, Me.mnuSkinV})
        Me.mnuSkin.Text = "Skin"
        '
        'mnuSkinD
        '
        Me.mnuSkinD.Index = 0
        Me.mnuSkinD.Text = "Default"
        '
        'mnuSkinAqua
        '
        Me.mnuSkinAqua.Index = 1
        Me.mnuSkinAqua.Text = "Aqua"
        '
        'mnuSkinW
        '
        Me.mnuSkinW.Index = 2
        Me.mnuSkinW.Text = "White"
        '
        'mnuSkinB
        '
        Me.mnuSkinB.Index = 3
        Me.mnuSkinB.Text = "Black"
        '
        'mnuSkinBlue
        '
        Me.mnuSkinBlue.Index = 4
        Me.mnuSkinBlue.Text = "Blue"
        '
        'mnuSkinGreen
        '
        Me.mnuSkinGreen.Index = 5
        Me.mnuSkinGreen.Text = "Green"
        '
        'mnuSkinGray
        '
        Me.mnuSkinGray.Index = 6
        Me.mnuSkinGray.Text = "Slate Gray"
        '
        'mnuSkinV
        '
        Me.mnuSkinV.Index = 7
        Me.mnuSkinV.Text = "Vintage"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 13
        Me.MenuItem5.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 14
        Me.mnuExit.Shortcut = System.Windows.Forms.Shortcut.AltF4
        Me.mnuExit.Text = "Exit"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(398, 21)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelCaption)
        Me.Controls.Add(Me.PanelRight)
        Me.Controls.Add(Me.PanelLeft)
        Me.Controls.Add(Me.Marquee)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.ShowInTaskbar = False
        Me.PanelCaption.ResumeLayout(False)
        Me.Marquee.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
