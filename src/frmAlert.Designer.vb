Partial Class frmAlert
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			' Under Mono a shown tray icon that is only disposed stays registered, and its
			' finalizer fails at exit; hiding it first takes it away.
			nIcon.Visible = False
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents mnuStayontop As System.Windows.Forms.MenuItem
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents cmdSet As System.Windows.Forms.Button
	Public WithEvents chkStayontop As System.Windows.Forms.CheckBox
	Public WithEvents cboMinutes As System.Windows.Forms.ComboBox
	Public WithEvents Image2 As System.Windows.Forms.PictureBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents imgSettings As System.Windows.Forms.PictureBox
	Public WithEvents Shape2 As System.Windows.Forms.Label
	Public WithEvents Shape1 As System.Windows.Forms.Label
	Public WithEvents lblRead As System.Windows.Forms.Label
	Public WithEvents lblOK As System.Windows.Forms.Label
	Public WithEvents Image1 As System.Windows.Forms.PictureBox
	Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
	Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
	Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuNew As System.Windows.Forms.MenuItem
	Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSaveAs As System.Windows.Forms.MenuItem
	Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
	Friend WithEvents mnuCut As System.Windows.Forms.MenuItem
	Friend WithEvents mnuPaste As System.Windows.Forms.MenuItem
	Friend WithEvents mnuUndo As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFont As System.Windows.Forms.MenuItem
	Friend WithEvents mnuwordwrap As System.Windows.Forms.MenuItem
	Friend WithEvents mnuBackcolor As System.Windows.Forms.MenuItem
	Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
	Friend WithEvents SaveFileDialog3 As System.Windows.Forms.SaveFileDialog
	Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
	Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
	Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
	Friend WithEvents SaveFileDialog2 As System.Windows.Forms.SaveFileDialog
	Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
	Friend WithEvents cmnuCopy As System.Windows.Forms.MenuItem
	Friend WithEvents cmnuCut As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
	Friend WithEvents cmnuPaste As System.Windows.Forms.MenuItem
	Friend WithEvents mnuAboutDKNoteMinder As System.Windows.Forms.MenuItem
	Friend WithEvents mnuExitDKNoteMinder As System.Windows.Forms.MenuItem
	Friend WithEvents Timer2 As System.Windows.Forms.Timer
	Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
	Friend WithEvents cmEditpopup As System.Windows.Forms.ContextMenu
	Friend WithEvents cmTray As System.Windows.Forms.ContextMenu
	Friend WithEvents mnuSelectAll As System.Windows.Forms.MenuItem
	Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
	Friend WithEvents mnuDKNoteMinder As System.Windows.Forms.MenuItem
	Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
	Friend WithEvents mnuCalendar As System.Windows.Forms.MenuItem
	Friend WithEvents nIcon As System.Windows.Forms.NotifyIcon
	Friend WithEvents cmdLoadFiles As System.Windows.Forms.Button
	Friend WithEvents cmListbox As System.Windows.Forms.ContextMenu
	Friend WithEvents mnuListboxOpen As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuListboxdel As System.Windows.Forms.MenuItem
	Friend WithEvents cmdRemovefilenames As System.Windows.Forms.Button
	Friend WithEvents lblCurrentfile As System.Windows.Forms.Label
	Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
	Friend WithEvents cmdDirExists As System.Windows.Forms.Button
	Friend WithEvents lblNoteCount As System.Windows.Forms.Label
	Friend WithEvents cmdExpand As System.Windows.Forms.Button
	Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmdSendtoWrdpad As System.Windows.Forms.Button
	Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuTimeDate As System.Windows.Forms.MenuItem
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSizeable As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFileList As System.Windows.Forms.MenuItem
	Friend WithEvents mnuDefault As System.Windows.Forms.MenuItem
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents mnuFontColor As System.Windows.Forms.MenuItem
	Friend WithEvents mnuForeColor As System.Windows.Forms.MenuItem
	Friend WithEvents mnuFindReplace As System.Windows.Forms.MenuItem
	Friend WithEvents cmdFindNext As System.Windows.Forms.Button
	Friend WithEvents cmdReplaceAll As System.Windows.Forms.Button
    Friend WithEvents StatusBarPanel4 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
	Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
	Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
	Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
	Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.MainMenu1 = New System.Windows.Forms.MainMenu
		Me.MenuItem1 = New System.Windows.Forms.MenuItem
		Me.mnuNew = New System.Windows.Forms.MenuItem
		Me.mnuOpen = New System.Windows.Forms.MenuItem
		Me.mnuSave = New System.Windows.Forms.MenuItem
		Me.mnuSaveAs = New System.Windows.Forms.MenuItem
		Me.MenuItem2 = New System.Windows.Forms.MenuItem
		Me.mnuPrint = New System.Windows.Forms.MenuItem
		Me.MenuItem3 = New System.Windows.Forms.MenuItem
		Me.mnuExitDKNoteMinder = New System.Windows.Forms.MenuItem
		Me.MenuItem7 = New System.Windows.Forms.MenuItem
		Me.mnuUndo = New System.Windows.Forms.MenuItem
		Me.MenuItem4 = New System.Windows.Forms.MenuItem
		Me.mnuCut = New System.Windows.Forms.MenuItem
		Me.mnuCopy = New System.Windows.Forms.MenuItem
		Me.mnuPaste = New System.Windows.Forms.MenuItem
		Me.mnuSelectAll = New System.Windows.Forms.MenuItem
		Me.MenuItem5 = New System.Windows.Forms.MenuItem
		Me.mnuTimeDate = New System.Windows.Forms.MenuItem
		Me.mnuFindReplace = New System.Windows.Forms.MenuItem
		Me.MenuItem12 = New System.Windows.Forms.MenuItem
		Me.mnuFont = New System.Windows.Forms.MenuItem
		Me.mnuFontColor = New System.Windows.Forms.MenuItem
		Me.mnuForeColor = New System.Windows.Forms.MenuItem
		Me.mnuBackcolor = New System.Windows.Forms.MenuItem
		Me.MenuItem6 = New System.Windows.Forms.MenuItem
		Me.mnuwordwrap = New System.Windows.Forms.MenuItem
		Me.MenuItem16 = New System.Windows.Forms.MenuItem
		Me.mnuDefault = New System.Windows.Forms.MenuItem
		Me.mnuSizeable = New System.Windows.Forms.MenuItem
		Me.mnuStayontop = New System.Windows.Forms.MenuItem
		Me.MenuItem8 = New System.Windows.Forms.MenuItem
		Me.mnuFileList = New System.Windows.Forms.MenuItem
		Me.MenuItem9 = New System.Windows.Forms.MenuItem
		Me.mnuCalendar = New System.Windows.Forms.MenuItem
		Me.MenuItem18 = New System.Windows.Forms.MenuItem
		Me.mnuAboutDKNoteMinder = New System.Windows.Forms.MenuItem
		Me.mnuDKNoteMinder = New System.Windows.Forms.MenuItem
		Me.cmEditpopup = New System.Windows.Forms.ContextMenu
		Me.cmnuCut = New System.Windows.Forms.MenuItem
		Me.cmnuCopy = New System.Windows.Forms.MenuItem
		Me.cmnuPaste = New System.Windows.Forms.MenuItem
		Me.cmListbox = New System.Windows.Forms.ContextMenu
		Me.mnuListboxOpen = New System.Windows.Forms.MenuItem
		Me.MenuItem10 = New System.Windows.Forms.MenuItem
		Me.mnuListboxdel = New System.Windows.Forms.MenuItem
		Me.cmTray = New System.Windows.Forms.ContextMenu
		Me.mnuAbout = New System.Windows.Forms.MenuItem
		Me.MenuItem11 = New System.Windows.Forms.MenuItem
		Me.mnuExit = New System.Windows.Forms.MenuItem
		Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
		Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog
		Me.SaveFileDialog3 = New System.Windows.Forms.SaveFileDialog
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
		Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
		Me.FontDialog1 = New System.Windows.Forms.FontDialog
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
		Me.nIcon = New System.Windows.Forms.NotifyIcon(Me.components)
		Me.StatusBar1 = New System.Windows.Forms.StatusBar
		Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
		Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
		Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
		Me.StatusBarPanel4 = New System.Windows.Forms.StatusBarPanel
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.lblCurrentfile = New System.Windows.Forms.Label
		Me.cmdExpand = New System.Windows.Forms.Button
		Me.ListBox1 = New System.Windows.Forms.ListBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblNoteCount = New System.Windows.Forms.Label
		Me.cmdLoadFiles = New System.Windows.Forms.Button
		Me.cmdRemovefilenames = New System.Windows.Forms.Button
		Me.cmdDirExists = New System.Windows.Forms.Button
		Me.cmdSendtoWrdpad = New System.Windows.Forms.Button
		Me.imgSettings = New System.Windows.Forms.PictureBox
		Me.Image1 = New System.Windows.Forms.PictureBox
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.cboMinutes = New System.Windows.Forms.ComboBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.chkStayontop = New System.Windows.Forms.CheckBox
		Me.cmdSet = New System.Windows.Forms.Button
		Me.Image2 = New System.Windows.Forms.PictureBox
		Me.lblOK = New System.Windows.Forms.Label
		Me.lblRead = New System.Windows.Forms.Label
		Me.Shape1 = New System.Windows.Forms.Label
		Me.Shape2 = New System.Windows.Forms.Label
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.TextBox1 = New System.Windows.Forms.TextBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.TextBox2 = New System.Windows.Forms.TextBox
		Me.cmdFindNext = New System.Windows.Forms.Button
		Me.cmdReplaceAll = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel1.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'MainMenu1
		'
		Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem7, Me.MenuItem12, Me.MenuItem16, Me.MenuItem18})
		'
		'MenuItem1
		'
		Me.MenuItem1.Index = 0
		Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.mnuSaveAs, Me.MenuItem2, Me.mnuPrint, Me.MenuItem3, Me.mnuExitDKNoteMinder})
		Me.MenuItem1.Text = "&File"
		'
		'mnuNew
		'
		Me.mnuNew.Index = 0
		Me.mnuNew.Text = "&New"
		'
		'mnuOpen
		'
		Me.mnuOpen.Index = 1
		Me.mnuOpen.Text = "&Open..."
		'
		'mnuSave
		'
		Me.mnuSave.Index = 2
		Me.mnuSave.Text = "&Save"
		'
		'mnuSaveAs
		'
		Me.mnuSaveAs.Index = 3
		Me.mnuSaveAs.Text = "Save &As..."
		'
		'MenuItem2
		'
		Me.MenuItem2.Index = 4
		Me.MenuItem2.Text = "-"
		'
		'mnuPrint
		'
		Me.mnuPrint.Index = 5
		Me.mnuPrint.Text = "&Print..."
		'
		'MenuItem3
		'
		Me.MenuItem3.Index = 6
		Me.MenuItem3.Text = "-"
		'
		'mnuExitDKNoteMinder
		'
		Me.mnuExitDKNoteMinder.Index = 7
		Me.mnuExitDKNoteMinder.Text = "E&xit DKNoteMinder"
		'
		'MenuItem7
		'
		Me.MenuItem7.Index = 1
		Me.MenuItem7.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUndo, Me.MenuItem4, Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.mnuSelectAll, Me.MenuItem5, Me.mnuTimeDate, Me.mnuFindReplace})
		Me.MenuItem7.Text = "&Edit"
		'
		'mnuUndo
		'
		Me.mnuUndo.Index = 0
		Me.mnuUndo.Text = "&Undo"
		'
		'MenuItem4
		'
		Me.MenuItem4.Index = 1
		Me.MenuItem4.Text = "-"
		'
		'mnuCut
		'
		Me.mnuCut.Index = 2
		Me.mnuCut.Text = "Cu&t"
		'
		'mnuCopy
		'
		Me.mnuCopy.Index = 3
		Me.mnuCopy.Text = "&Copy"
		'
		'mnuPaste
		'
		Me.mnuPaste.Index = 4
		Me.mnuPaste.Text = "&Paste"
		'
		'mnuSelectAll
		'
		Me.mnuSelectAll.Index = 5
		Me.mnuSelectAll.Text = "Select &All"
		'
		'MenuItem5
		'
		Me.MenuItem5.Index = 6
		Me.MenuItem5.Text = "-"
		'
		'mnuTimeDate
		'
		Me.mnuTimeDate.Index = 7
		Me.mnuTimeDate.Text = "Time/&Date"
		'
		'mnuFindReplace
		'
		Me.mnuFindReplace.Index = 8
		Me.mnuFindReplace.Text = "&Find and Replace..."
		'
		'MenuItem12
		'
		Me.MenuItem12.Index = 2
		Me.MenuItem12.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFont, Me.mnuFontColor, Me.mnuForeColor, Me.mnuBackcolor, Me.MenuItem6, Me.mnuwordwrap})
		Me.MenuItem12.Text = "F&ormat"
		'
		'mnuFont
		'
		Me.mnuFont.Index = 0
		Me.mnuFont.Text = "&Font..."
		'
		'mnuFontColor
		'
		Me.mnuFontColor.Index = 1
		Me.mnuFontColor.Text = "Font &Color..."
		'
		'mnuForeColor
		'
		Me.mnuForeColor.Index = 2
		Me.mnuForeColor.Text = "&Text Color..."
		'
		'mnuBackcolor
		'
		Me.mnuBackcolor.Index = 3
		Me.mnuBackcolor.Text = "&Back Color..."
		'
		'MenuItem6
		'
		Me.MenuItem6.Index = 4
		Me.MenuItem6.Text = "-"
		'
		'mnuwordwrap
		'
		Me.mnuwordwrap.Checked = True
		Me.mnuwordwrap.Index = 5
		Me.mnuwordwrap.Text = "&Word Wrap"
		'
		'MenuItem16
		'
		Me.MenuItem16.Index = 3
		Me.MenuItem16.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDefault, Me.mnuSizeable, Me.mnuStayontop, Me.MenuItem8, Me.mnuFileList, Me.MenuItem9, Me.mnuCalendar})
		Me.MenuItem16.Text = "&Window"
		'
		'mnuDefault
		'
		Me.mnuDefault.Index = 0
		Me.mnuDefault.Text = "&Default"
		'
		'mnuSizeable
		'
		Me.mnuSizeable.Index = 1
		Me.mnuSizeable.Text = "&Sizeable"
		'
		'mnuStayontop
		'
		Me.mnuStayontop.Index = 2
		Me.mnuStayontop.Text = "Stay on &Top"
		'
		'MenuItem8
		'
		Me.MenuItem8.Index = 3
		Me.MenuItem8.Text = "-"
		'
		'mnuFileList
		'
		Me.mnuFileList.Index = 4
		Me.mnuFileList.Text = "Note &List"
		'
		'MenuItem9
		'
		Me.MenuItem9.Index = 5
		Me.MenuItem9.Text = "-"
		'
		'mnuCalendar
		'
		Me.mnuCalendar.Index = 6
		Me.mnuCalendar.Text = "&Calendar"
		'
		'MenuItem18
		'
		Me.MenuItem18.Index = 4
		Me.MenuItem18.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAboutDKNoteMinder})
		Me.MenuItem18.Text = "&Help"
		'
		'mnuAboutDKNoteMinder
		'
		Me.mnuAboutDKNoteMinder.Index = 0
		Me.mnuAboutDKNoteMinder.Text = "&About DKNoteMinder"
		'
		'mnuDKNoteMinder
		'
		Me.mnuDKNoteMinder.Index = -1
		Me.mnuDKNoteMinder.Text = "DKNoteMinder"
		'
		'cmEditpopup
		'
		Me.cmEditpopup.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuCut, Me.cmnuCopy, Me.cmnuPaste})
		'
		'cmnuCut
		'
		Me.cmnuCut.Index = 0
		Me.cmnuCut.Text = "Cu&t"
		'
		'cmnuCopy
		'
		Me.cmnuCopy.Index = 1
		Me.cmnuCopy.Text = "&Copy"
		'
		'cmnuPaste
		'
		Me.cmnuPaste.Index = 2
		Me.cmnuPaste.Text = "&Paste"
		'
		'cmListbox
		'
		Me.cmListbox.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuListboxOpen, Me.MenuItem10, Me.mnuListboxdel})
		'
		'mnuListboxOpen
		'
		Me.mnuListboxOpen.Index = 0
		Me.mnuListboxOpen.Text = "&Open"
		'
		'MenuItem10
		'
		Me.MenuItem10.Index = 1
		Me.MenuItem10.Text = "-"
		'
		'mnuListboxdel
		'
		Me.mnuListboxdel.Index = 2
		Me.mnuListboxdel.Text = "&Delete"
		'
		'cmTray
		'
		Me.cmTray.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAbout, Me.MenuItem11, Me.mnuExit})
		'
		'mnuAbout
		'
		Me.mnuAbout.Index = 0
		Me.mnuAbout.Text = "&About DKNoteMinder"
		'
		'MenuItem11
		'
		Me.MenuItem11.Index = 1
		Me.MenuItem11.Text = "-"
		'
		'mnuExit
		'
		Me.mnuExit.Index = 2
		Me.mnuExit.Text = "E&xit"
		'
		'SaveFileDialog1
		'
		Me.SaveFileDialog1.DefaultExt = "rtf"
		Me.SaveFileDialog1.Filter = "Rich Text Format (*.rtf)|*.rtf"
		'
		'SaveFileDialog2
		'
		Me.SaveFileDialog2.DefaultExt = "rtf"
		Me.SaveFileDialog2.Filter = "Rich Text Format (*.rtf)|*.rtf"
		'
		'SaveFileDialog3
		'
		Me.SaveFileDialog3.DefaultExt = "rtf"
		Me.SaveFileDialog3.Filter = "Rich Text Format (*.rtf)|*.rtf"
		'
		'OpenFileDialog1
		'
		Me.OpenFileDialog1.DefaultExt = "rtf"
		Me.OpenFileDialog1.Filter = "Rich Text Format (*.rtf)|*.rtf"
		'
		'Timer1
		'
		Me.Timer1.Enabled = True
		Me.Timer1.Interval = 1000
		'
		'Timer2
		'
		Me.Timer2.Interval = 50
		'
		'nIcon
		'
		Me.nIcon.Text = "DKNoteMinder"
		'
		'StatusBar1
		'
		Me.StatusBar1.Location = New System.Drawing.Point(0, 197)
		Me.StatusBar1.Name = "StatusBar1"
		Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel3, Me.StatusBarPanel4})
		Me.StatusBar1.ShowPanels = True
		Me.StatusBar1.Size = New System.Drawing.Size(427, 22)
		Me.StatusBar1.SizingGrip = False
		Me.StatusBar1.TabIndex = 1
		'
		'StatusBarPanel1
		'
		Me.StatusBarPanel1.Width = 60
		'
		'StatusBarPanel2
		'
		Me.StatusBarPanel2.Width = 60
		'
		'StatusBarPanel3
		'
		Me.StatusBarPanel3.Width = 190
		'
		'StatusBarPanel4
		'
		Me.StatusBarPanel4.Width = 60
		'
		'Panel1
		'
		Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.RichTextBox1, Me.Label2, Me.lblCurrentfile, Me.cmdExpand, Me.ListBox1, Me.Label1, Me.lblNoteCount, Me.cmdLoadFiles, Me.cmdRemovefilenames, Me.cmdDirExists, Me.cmdSendtoWrdpad, Me.imgSettings, Me.Image1, Me.Frame2, Me.GroupBox1})
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(427, 197)
		Me.Panel1.TabIndex = 0
		'
		'RichTextBox1
		'
		Me.RichTextBox1.AllowDrop = True
		Me.RichTextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.RichTextBox1.Location = New System.Drawing.Point(8, 8)
		Me.RichTextBox1.Name = "RichTextBox1"
		Me.RichTextBox1.Size = New System.Drawing.Size(395, 105)
		Me.RichTextBox1.TabIndex = 0
		Me.RichTextBox1.Text = ""
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(8, 125)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(32, 16)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = "File:"
		'
		'lblCurrentfile
		'
		Me.lblCurrentfile.Location = New System.Drawing.Point(40, 125)
		Me.lblCurrentfile.Name = "lblCurrentfile"
		Me.lblCurrentfile.Size = New System.Drawing.Size(300, 16)
		Me.lblCurrentfile.TabIndex = 2
		Me.lblCurrentfile.Text = "New"
		'
		'cmdExpand
		'
		Me.cmdExpand.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdExpand.Font = New System.Drawing.Font("Arial", 8.5!)
		Me.cmdExpand.Location = New System.Drawing.Point(8, 145)
		Me.cmdExpand.Name = "cmdExpand"
		Me.cmdExpand.Size = New System.Drawing.Size(395, 18)
		Me.cmdExpand.TabIndex = 3
		Me.cmdExpand.Text = "v"
		Me.ToolTip1.SetToolTip(Me.cmdExpand, "Note list")
		'
		'ListBox1
		'
		Me.ListBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ListBox1.Location = New System.Drawing.Point(8, 170)
		Me.ListBox1.Name = "ListBox1"
		Me.ListBox1.Size = New System.Drawing.Size(395, 69)
		Me.ListBox1.TabIndex = 4
		Me.ListBox1.Visible = False
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(8, 250)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(38, 16)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "Notes:"
		Me.Label1.Visible = False
		'
		'lblNoteCount
		'
		Me.lblNoteCount.Location = New System.Drawing.Point(46, 250)
		Me.lblNoteCount.Name = "lblNoteCount"
		Me.lblNoteCount.Size = New System.Drawing.Size(28, 16)
		Me.lblNoteCount.TabIndex = 6
		Me.lblNoteCount.Text = "0"
		Me.lblNoteCount.Visible = False
		'
		'cmdLoadFiles
		'
		Me.cmdLoadFiles.Location = New System.Drawing.Point(76, 246)
		Me.cmdLoadFiles.Name = "cmdLoadFiles"
		Me.cmdLoadFiles.Size = New System.Drawing.Size(62, 22)
		Me.cmdLoadFiles.TabIndex = 7
		Me.cmdLoadFiles.Text = "Add .txt"
		Me.ToolTip1.SetToolTip(Me.cmdLoadFiles, "Add the *.txt notes to the list")
		'
		'cmdRemovefilenames
		'
		Me.cmdRemovefilenames.Location = New System.Drawing.Point(140, 246)
		Me.cmdRemovefilenames.Name = "cmdRemovefilenames"
		Me.cmdRemovefilenames.Size = New System.Drawing.Size(50, 22)
		Me.cmdRemovefilenames.TabIndex = 8
		Me.cmdRemovefilenames.Text = "Clear"
		Me.ToolTip1.SetToolTip(Me.cmdRemovefilenames, "Empty the list")
		'
		'cmdDirExists
		'
		Me.cmdDirExists.Location = New System.Drawing.Point(192, 246)
		Me.cmdDirExists.Name = "cmdDirExists"
		Me.cmdDirExists.Size = New System.Drawing.Size(56, 22)
		Me.cmdDirExists.TabIndex = 9
		Me.cmdDirExists.Text = "Folder?"
		Me.ToolTip1.SetToolTip(Me.cmdDirExists, "Does the notes folder exist?")
		'
		'cmdSendtoWrdpad
		'
		Me.cmdSendtoWrdpad.Location = New System.Drawing.Point(250, 246)
		Me.cmdSendtoWrdpad.Name = "cmdSendtoWrdpad"
		Me.cmdSendtoWrdpad.Size = New System.Drawing.Size(74, 22)
		Me.cmdSendtoWrdpad.TabIndex = 10
		Me.cmdSendtoWrdpad.Text = "Open with"
		Me.ToolTip1.SetToolTip(Me.cmdSendtoWrdpad, "Open the selected note with its program")
		'
		'imgSettings
		'
		Me.imgSettings.BackColor = System.Drawing.SystemColors.ControlDark
		Me.imgSettings.Cursor = System.Windows.Forms.Cursors.Hand
		Me.imgSettings.Location = New System.Drawing.Point(346, 249)
		Me.imgSettings.Name = "imgSettings"
		Me.imgSettings.Size = New System.Drawing.Size(16, 16)
		Me.imgSettings.TabStop = False
		Me.ToolTip1.SetToolTip(Me.imgSettings, "Settings")
		'
		'Image1
		'
		Me.Image1.BackColor = System.Drawing.SystemColors.ControlDark
		Me.Image1.Cursor = System.Windows.Forms.Cursors.Hand
		Me.Image1.Location = New System.Drawing.Point(370, 249)
		Me.Image1.Name = "Image1"
		Me.Image1.Size = New System.Drawing.Size(16, 16)
		Me.Image1.TabStop = False
		Me.ToolTip1.SetToolTip(Me.Image1, "Hide DKNoteMinder")
		'
		'Frame2
		'
		Me.Frame2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label4, Me.cboMinutes, Me.Label5, Me.chkStayontop, Me.cmdSet, Me.Image2, Me.lblOK, Me.lblRead, Me.Shape1, Me.Shape2})
		Me.Frame2.Location = New System.Drawing.Point(8, 272)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Size = New System.Drawing.Size(395, 44)
		Me.Frame2.TabIndex = 11
		Me.Frame2.TabStop = False
		Me.Frame2.Text = "Settings"
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(6, 20)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(40, 16)
		Me.Label4.TabIndex = 0
		Me.Label4.Text = "Every"
		'
		'cboMinutes
		'
		Me.cboMinutes.Location = New System.Drawing.Point(46, 16)
		Me.cboMinutes.Name = "cboMinutes"
		Me.cboMinutes.Size = New System.Drawing.Size(44, 21)
		Me.cboMinutes.TabIndex = 1
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(92, 20)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(48, 16)
		Me.Label5.TabIndex = 2
		Me.Label5.Text = "minutes"
		'
		'chkStayontop
		'
		Me.chkStayontop.Location = New System.Drawing.Point(142, 16)
		Me.chkStayontop.Name = "chkStayontop"
		Me.chkStayontop.Size = New System.Drawing.Size(88, 22)
		Me.chkStayontop.TabIndex = 3
		Me.chkStayontop.Text = "Stay on top"
		'
		'cmdSet
		'
		Me.cmdSet.Location = New System.Drawing.Point(232, 15)
		Me.cmdSet.Name = "cmdSet"
		Me.cmdSet.Size = New System.Drawing.Size(40, 22)
		Me.cmdSet.TabIndex = 4
		Me.cmdSet.Text = "Set"
		'
		'Image2
		'
		Me.Image2.Location = New System.Drawing.Point(276, 18)
		Me.Image2.Name = "Image2"
		Me.Image2.Size = New System.Drawing.Size(16, 16)
		Me.Image2.TabStop = False
		'
		'lblOK
		'
		Me.lblOK.BackColor = System.Drawing.ColorTranslator.FromOle(&HF9762F)
		Me.lblOK.ForeColor = System.Drawing.Color.White
		Me.lblOK.Location = New System.Drawing.Point(297, 19)
		Me.lblOK.Name = "lblOK"
		Me.lblOK.Size = New System.Drawing.Size(26, 16)
		Me.lblOK.TabIndex = 5
		Me.lblOK.Text = "OK"
		Me.lblOK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblRead
		'
		Me.lblRead.BackColor = System.Drawing.ColorTranslator.FromOle(&HF9762F)
		Me.lblRead.ForeColor = System.Drawing.Color.White
		Me.lblRead.Location = New System.Drawing.Point(327, 19)
		Me.lblRead.Name = "lblRead"
		Me.lblRead.Size = New System.Drawing.Size(32, 16)
		Me.lblRead.TabIndex = 6
		Me.lblRead.Text = "Read"
		Me.lblRead.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Shape1
		'
		Me.Shape1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Shape1.Location = New System.Drawing.Point(296, 18)
		Me.Shape1.Name = "Shape1"
		Me.Shape1.Size = New System.Drawing.Size(28, 18)
		Me.Shape1.TabIndex = 7
		'
		'Shape2
		'
		Me.Shape2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Shape2.Location = New System.Drawing.Point(326, 18)
		Me.Shape2.Name = "Shape2"
		Me.Shape2.Size = New System.Drawing.Size(34, 18)
		Me.Shape2.TabIndex = 8
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.TextBox1, Me.Label6, Me.TextBox2, Me.cmdFindNext, Me.cmdReplaceAll, Me.cmdCancel})
		Me.GroupBox1.Location = New System.Drawing.Point(428, 8)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(230, 136)
		Me.GroupBox1.TabIndex = 12
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Find and Replace"
		Me.GroupBox1.Visible = False
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(8, 18)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(100, 16)
		Me.Label3.TabIndex = 0
		Me.Label3.Text = "Find what:"
		'
		'TextBox1
		'
		Me.TextBox1.Location = New System.Drawing.Point(8, 34)
		Me.TextBox1.Name = "TextBox1"
		Me.TextBox1.Size = New System.Drawing.Size(214, 20)
		Me.TextBox1.TabIndex = 1
		'
		'Label6
		'
		Me.Label6.Location = New System.Drawing.Point(8, 60)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(100, 16)
		Me.Label6.TabIndex = 2
		Me.Label6.Text = "Replace with:"
		'
		'TextBox2
		'
		Me.TextBox2.Location = New System.Drawing.Point(8, 76)
		Me.TextBox2.Name = "TextBox2"
		Me.TextBox2.Size = New System.Drawing.Size(214, 20)
		Me.TextBox2.TabIndex = 3
		'
		'cmdFindNext
		'
		Me.cmdFindNext.Enabled = False
		Me.cmdFindNext.Location = New System.Drawing.Point(8, 104)
		Me.cmdFindNext.Name = "cmdFindNext"
		Me.cmdFindNext.Size = New System.Drawing.Size(68, 24)
		Me.cmdFindNext.TabIndex = 4
		Me.cmdFindNext.Text = "Find Next"
		'
		'cmdReplaceAll
		'
		Me.cmdReplaceAll.Enabled = False
		Me.cmdReplaceAll.Location = New System.Drawing.Point(80, 104)
		Me.cmdReplaceAll.Name = "cmdReplaceAll"
		Me.cmdReplaceAll.Size = New System.Drawing.Size(72, 24)
		Me.cmdReplaceAll.TabIndex = 5
		Me.cmdReplaceAll.Text = "Replace All"
		'
		'cmdCancel
		'
		Me.cmdCancel.Location = New System.Drawing.Point(156, 104)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(66, 24)
		Me.cmdCancel.TabIndex = 6
		Me.cmdCancel.Text = "Cancel"
		'
		'frmAlert
		'
		Me.ClientSize = New System.Drawing.Size(427, 219)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel1, Me.StatusBar1})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Menu = Me.MainMenu1
		Me.MinimizeBox = False
		Me.Name = "frmAlert"
		Me.Text = "DKNoteMinder"
		CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.StatusBarPanel4, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel1.ResumeLayout(False)
		Me.Frame2.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
