Partial Class frmAlert
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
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
#End Region
End Class
