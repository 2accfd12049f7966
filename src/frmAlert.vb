' Runs a tray-based rich-text note editor that keeps its notes as .rtf files in a notes folder
' beside the executable. Load builds the window, fills ListBox1 from that folder, reads the
' reminder interval from settings.ini and parks the window at the right edge of the screen; menus,
' the file list and drag-drop then load, save and delete notes through RichTextBox1. The
' form-level flag tracks unsaved edits: 1 after a load or save, 0 after a typed change, and New,
' Open, drag-drop, the list's Open item and exit ask to save only when it is 0 and the editor is
' not empty. Layout is recomputed by hand from fixed pixel offsets in Resize, the expand button,
' the find panel and the default-size item; the cmdExpandClick, mnuFindReplaceClick and
' cmdCancelClick flags tell the next Resize to stop early. Closing is cancelled and routed through
' the exit item unless an exit was confirmed or a system shutdown finds nothing unsaved, and the
' window hides by fading out through Timer2.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports System.Diagnostics


''' <summary>
''' Also the startup form through Main; DefInstance gives VB6-style access to one shared instance.
''' </summary>
Friend Class frmAlert
	Inherits System.Windows.Forms.Form
	
	
	
#Region "Fom Componants and variables"
	''' <summary>
	''' True while the find/replace panel GroupBox1 is open; set by mnuFindReplace_Click, cleared by
	''' cmdCancel_Click and mnuDefault_Click.
	''' </summary>
	Public FindExpandRight As Boolean
	Private path1 As String
	
	Private path2 As String

	''' <summary>
	''' Unsaved-change marker: 0 means the editor changed since the last load or save, 1 means it
	''' did not. TextChanged, every load and save path and the time/date item write it; the save
	''' prompts and Closing read it.
	''' </summary>
	Private flag As Integer =  0
	Private theIcon As System.Drawing.Icon
	Private iconFileName As String = Nothing
	''' <summary>
	''' Mirrors RichTextBox1.WordWrap as 0 or 1. Load sets it to 1 without touching the control, so
	''' the first menu click takes the 1 branch and turns wrapping off.
	''' </summary>
	Private wordwrap As Integer = 0
	Public fCal As frmCal
	
	''' <summary>
	''' Offset where the next Find Next resumes; 0 means search from the start, and a search that
	''' finds nothing sets it back to 0.
	''' </summary>
	Public myPosX As Object
	Public myPrevPosX As Object
	''' <summary>
	''' Geometry saved by Load, mnuDefault and the find panel so later handlers can restore it;
	''' myPreExpandHeight is written only by Load, so collapsing the list returns to the height Load
	''' chose.
	''' </summary>
	Public myPreExpandTop As Object
	Public myPreExpandLeft As Object
	Public myPreExpandHeight As Object
	''' <summary>
	''' Height just before ShowFileList added 130 pixels; the collapse paths set it back on a
	''' sizable form.
	''' </summary>
	Public mySizeablePreExpandHeight As Object
	Public myPreExpandWidth As Object
	''' <summary>
	''' Set while maximized; the next Resize in another state sees it, closes the find panel and
	''' narrows the window before clearing it.
	''' </summary>
	Public WasMaximized As Boolean
	Public myTop As Object
	Public myLeft As Object
	Public myHeight As Object
	Public myWidth As Object
	Public ExpandRight As Boolean
	''' <summary>
	''' Positions saved when the list is shown in the maximized state, so cmdExpand_Click can put
	''' the controls back where they were.
	''' </summary>
	Public preExpandDownRTFHeight As Object
	Public preExpandDownLabel2Top As Object
	Public preExpandDownlblCurrentfile As Object
	Public preExpandDowncmdexpand As Object
	Public myRTFWidth As Object
	Public myRTFHeight As Object
	Public myRTFTop As Object
	Public myRTFLeft As Object
	Public myFindReplace As Object
	''' <summary>
	''' Each of these is raised by its handler just before it changes the window size, so the Resize
	''' that follows returns early instead of redoing the layout; Resize clears only the first one
	''' it finds set.
	''' </summary>
	Public cmdExpandClick As Boolean
	Public mnuFindReplaceClick As Boolean
	Public cmdCancelClick As Boolean
	''' <summary>
	''' Height the window returns to when cmdCancel_Click closes the find panel; refreshed at the
	''' end of Resize, by Load and by an expand click.
	''' </summary>
	Public myWindowsHeight As Object
	Public mTop As Boolean
	
	''' <summary>
	''' With SWP_NOMOVE Or SWP_NOSIZE, SetWindowPos ignores the position and size arguments and only
	''' moves the window into or out of the topmost layer.
	''' </summary>
	Private Const SWP_NOMOVE As Short = 2
	Private Const SWP_NOSIZE As Short = 1
	Private Const HWND_TOPMOST As Short = -1
	Private Const HWND_NOTOPMOST As Short = -2
#End Region
	
#Region "Upgrade Support"
	''' <summary>
	''' Shared default instance, so code can reach this form through DefInstance without holding a
	''' reference.
	''' </summary>
	Private Shared m_vb6FormDefInstance As frmAlert
	Private Shared m_InitializingDefInstance As Boolean
	
	''' <summary>
	''' The first instance becomes the default one when DefInstance is creating it, or when this
	''' form's type declares the entry point; reflection failures are swallowed so construction
	''' still completes.
	''' </summary>
	Public Sub New()
		MyBase.New()
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					'For the start-up form, the first instance created is the default instance.
					If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
						m_vb6FormDefInstance = Me
					End If
				Catch
				End Try
			End If
		End If
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	
	''' <summary>
	''' A missing or disposed default instance is replaced; m_InitializingDefInstance tells the
	''' constructor to register the new object as the default.
	''' </summary>
	Public Shared Property DefInstance() As frmAlert
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmAlert
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal value As frmAlert)
			m_vb6FormDefInstance = value
		End Set
	End Property
	
	<System.STAThread()> _
	Public Shared Sub Main()
		System.Windows.Forms.Application.Run(New frmAlert())
	End Sub
#End Region
	
#Region "Form Setup and Loading"
	''' <summary>
	''' GetKeyState reports a key's toggle state in its low bit and its pressed state in its high
	''' bit; the lock checks below read both.
	''' </summary>
	Private Declare Function GetKeyState Lib "user32" (ByVal nVirtKey As Integer) As Integer
	Private Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
	
	Function IsCapsLockOn() As Boolean
		Dim x As Integer
		x = GetKeyState(System.Windows.Forms.Keys.CapsLock)
		'At this line x should be -127 or 1 if the CapsLock key is on, 0 or -128 if it is off
		IsCapsLockOn = (x = 1 Or x = -127)
	End Function
	
	Function IsNumLockOn() As Boolean
		Dim x As Integer
		x = GetKeyState(Keys.NumLock)
		'At this line x should be -127 or 1 if the NumLock key is on, 0 or -128 if it is off
		IsNumLockOn = (x = 1 Or x = -127)
	End Function
	
	Public Sub DefaultControlsLocation()
		
	End Sub
	
	''' <summary>
	''' Two layouts for the normal window state. Collapsed, the bottom controls hang from Panel1's
	''' height: with Panel1.Height 200 the labels sit at 135, cmdExpand at 155 and the editor is 115
	''' tall. Expanded, they hang from the form height with about 265 pixels left below for the
	''' list.
	''' </summary>
	Sub ResizeControls()
		'main resize controls
		If WindowState = FormWindowState.Normal Then
			If ExpandForm = False Then
				Panel1.Dock = DockStyle.Fill
				Label2.Top = Panel1.Height - 65
				lblCurrentfile.Top = Panel1.Height - 65
				cmdExpand.Top = Panel1.Height - 45
				RichTextBox1.Height = Panel1.Height - 85
				GroupBox1.Left = RichTextBox1.Left + RichTextBox1.Width + 25
				GroupBox1.Top = RichTextBox1.Top
				Label1.Visible = False
				lblNoteCount.Visible = False
				ListBox1.Visible = False
			Else
				Label2.Top = Me.Height - 265
				lblCurrentfile.Top = Me.Height - 265
				cmdExpand.Top =  Me.Height - 245
				RichTextBox1.Height = Me.Height - 285
				ListBox1.Width = RichTextBox1.Width
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Descends into nested containers so buttons inside panels and group boxes get the system look
	''' too; the match is on the immediate base type, so only classes deriving directly from
	''' ButtonBase are changed.
	''' </summary>
	Private Sub RecursivelyFormatForWinXP(ByVal control As System.Windows.Forms.Control)
		Dim x As Integer
		For x = 0 To control.Controls.Count - 1
			If control.Controls(x).GetType.BaseType Is GetType(ButtonBase) Then
				DirectCast(control.Controls(x), ButtonBase).FlatStyle = FlatStyle.System
			End If
			If control.Controls.Count > 0 Then
				RecursivelyFormatForWinXP(control.Controls(x))
			End If
		Next
	End Sub
	
	''' <summary>
	''' Returns whatever WritePrivateProfileString returns; the key is created, or replaced if it
	''' exists, in section iAppName.
	''' </summary>
	Public Function INIWrite(ByRef iAppName As String, ByRef iKeyName As String, ByRef iKeyString As String, ByRef iFileName As String) As Object
		INIWrite = WritePrivateProfileString(iAppName, iKeyName, iKeyString, iFileName)
	End Function
	
	''' <summary>
	''' The API copies the value into a 255-character buffer of NULs and returns how many characters
	''' it wrote, so Left trims the padding: a stored "5" gives a length of 1 and the result "5". A
	''' missing key yields the default "" and length 0.
	''' </summary>
	Public Function INIRead(ByRef iAppName As String, ByRef iKeyName As String, ByRef iFileName As String) As String
		Dim lpKeyValue As String = New String(Chr(0), 255)
		Dim lgth As Integer
		
		lgth = GetPrivateProfileString(iAppName, iKeyName, "", lpKeyValue, Len(lpKeyValue), iFileName)
		INIRead = VB.Left(lpKeyValue, lgth)
	End Function
	
	
	''' <summary>
	''' Dir returns "" when nothing matches the path, so the result is False for a missing file; on
	''' an error a message box appears and the function returns its default, False.
	''' </summary>
	Public Function fileExists(ByRef URL As String) As Boolean
		On Error GoTo err_Renamed
		If Dir(URL) = "" Then
			fileExists = False
		Else
			fileExists = True
		End If
		
		Exit Function
		
err_Renamed: 
		MsgBox("File Exists - Error: " & Err.Number & " " & Err.Description)
		
	End Function
	
	Private Sub cmdOK_Click()
		
		Me.Close()
		
	End Sub
	
#End Region
#Region "Form resize and form events"
	''' <summary>
	''' Returns the text after the last backslash or slash, so "C:\app\notes\a.rtf" and
	''' "/app/notes/a.rtf" give "a.rtf". A path with neither returns Nothing.
	''' </summary>
	Private Function GetFileName(ByVal FilePath As String) As String
		Dim FileName As String
		On Error GoTo err_Renamed
		
		Dim found As Integer
		FilePath = Replace(FilePath, "/", "\")
		found = InStr(FilePath, "\", CompareMethod.Text)
		If found <> 0 Then
			Dim tokens As String() = FilePath.Split("\"c)
			FileName = tokens(tokens.Length - 1)
			
		End If
		GetFileName = FileName
		
		Exit Function
err_Renamed: 
		
		MsgBox("Get File Name - Error: " & Err.Number & " " & Err.Description)
		
		GetFileName = FileName
		Exit Function
	End Function
	
	'UPGRADE_WARNING: Event cboMinutes.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub cboMinutes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboMinutes.SelectedIndexChanged
		' Every selection is written straight to settings.ini, where Load reads it back on the
		' next start; xMinutes is set to 0 at the same time.
		INIWrite("Frequency", "Minutes", cboMinutes.Text, VB6.GetPath() & "\settings.ini")
		xMinutes = 0
		
	End Sub
	
	Private Sub chkStayontop_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStayontop.CheckStateChanged
		' Errors from the native call are ignored, so the checkbox state can differ from the real
		' z-order without any message.
		On Error Resume Next
		
		If chkStayontop.CheckState = System.Windows.Forms.CheckState.Checked Then
			SetWindowPos(Me.Handle.ToInt32, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
		Else
			SetWindowPos(Me.Handle.ToInt32, HWND_NOTOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
			
		End If
		
	End Sub
	''' <summary>
	''' Returns to the collapsed layout, anchored to Panel1's height, unless an expand click is in
	''' progress, because cmdExpand_Click does its own sizing after raising cmdExpandClick.
	''' </summary>
	Public Sub HideFileList()
		If cmdExpandClick = False Then
			'excludes cmdExpand_click if expand text gets clicked all sizing is done there
			Panel1.Dock = DockStyle.Fill
			Label2.Top = Panel1.Height - 70
			lblCurrentfile.Top = Panel1.Height - 70
			cmdExpand.Top = Panel1.Height - 50
			RichTextBox1.Height = Panel1.Height - 85
			GroupBox1.Left = RichTextBox1.Left + RichTextBox1.Width + 25
			GroupBox1.Top = RichTextBox1.Top
			Label1.Visible = False
			lblNoteCount.Visible = False
			ListBox1.Visible = False
			cmdExpand.Width = RichTextBox1.Width
			cmdExpand.Text = "v"
		End If
		
	End Sub
	
	''' <summary>
	''' Raising cmdExpandClick first keeps the Resize caused by the height change from collapsing
	''' the list again through HideFileList.
	''' </summary>
	Sub ShowFileList()
		cmdExpandClick = True
		mySizeablePreExpandHeight = Me.Height
		ExpandForm = True
		cmdExpand.Font = New _
		System.Drawing.Font("Arial", 10)
		cmdExpand.Text = "^"
		Me.Height = Me.Height + 130
		Label1.Visible = True
		lblNoteCount.Visible = True
		ListBox1.Visible = True
		cmdExpand.Text = "^"
		' If the taller window runs past the bottom of the primary screen it is moved up until its
		' bottom edge meets the screen bottom, then put back at myPreExpandLeft. Example: Top 700
		' and new Height 395 on a 1080-pixel screen gives 1095, so Top becomes 685.
		If Me.Top + Me.Height > Screen.PrimaryScreen.Bounds.Height Then
			Me.Hide()
			Me.SetBounds(Screen.GetBounds(Me).Width - Me.Width, Screen.GetBounds(Me).Height - Me.Height, Me.Width, Me.Height, BoundsSpecified.Location)
			Me.Left = myPreExpandLeft
			Me.Show()
		End If
		' After such a move the bottom edge equals the screen height, so this layout for the
		' visible list runs; a window that fit the screen keeps the layout it had.
		If Me.Top + Me.Height >= Screen.PrimaryScreen.Bounds.Height Then
			Label2.Top = Me.Height - 245
			lblCurrentfile.Top = Me.Height - 245
			cmdExpand.Top = Me.Height - 225
			preExpandDownRTFHeight = RichTextBox1.Height
			RichTextBox1.Height = Me.Height - 265
			ListBox1.Width = RichTextBox1.Width
			Label1.Visible = True
			lblNoteCount.Visible = True
			ListBox1.Visible = True
			
		End If
		
	End Sub
	''' <summary>
	''' Paired with imgSettings_Click: this one shows the settings image, sets the shorter height
	''' and moves the window down 113, that one hides it, sets the taller height and moves up 116.
	''' </summary>
	Private Sub cmdSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSet.Click
		imgSettings.Visible = True
		Me.Height = VB6.TwipsToPixelsY(2896)
		Me.Top = Me.Top + 113
	End Sub
	
	Private Sub cmdSettings_Click()
		
	End Sub
	
	''' <summary>
	''' Rebuilds ListBox1 from the *.rtf files in the notes folder and counts them in lblNoteCount;
	''' with Option Strict Off, "0" + 1 is numeric addition, so the label reads 1, 2, 3 and so on.
	''' An empty folder gives UBound -1, no passes and a count of "0"; a missing folder raises an
	''' error that ends in the message box.
	''' </summary>
	Public Sub AddfilestoListbox1()
		
		On Error GoTo err_Renamed
		Dim counter As Integer
		Dim myPath As String
		
		ListBox1.Items.Clear()
		lblNoteCount.Text = "0"
		myPath = Application.StartupPath
		Dim FilesList() As String = Directory.GetFiles(myPath + "\notes\", "*.rtf")
		For counter = 0 To UBound(FilesList)
			ListBox1.Items.Add(GetFileName(FilesList(counter)))
			lblNoteCount.Text = lblNoteCount.Text + 1
		Next counter
		
		
		
		' The tray tooltip says "notes" for counts above 1 and "note" for 0 or 1.
		If lblNoteCount.Text > 1 Then
			nIcon.Text = "DKNoteMinder" & " (" & lblNoteCount.Text & " notes)"
		Else
			nIcon.Text = "DKNoteMinder" & " (" & lblNoteCount.Text & " note)"
		End If
		
		Exit Sub
err_Renamed: 
		
		MsgBox("Add note files to list - Error: " & Err.Number & " " & Err.Description)
		
	End Sub

    ''' <summary>
    ''' xdg-open opens the file with the program registered for its type; Mono's shell execute
    ''' never reaches it, and it takes the path with / only. Start does not wait for that program.
    ''' </summary>
    Function ExecuteFile(ByVal FileName As String) As Boolean

        Dim proc As New Process

        ' Setup. 

        proc.StartInfo.FileName = "xdg-open"
        ' The path goes in quotes so a name with spaces reaches xdg-open as one argument.
        proc.StartInfo.Arguments = """" & Replace(FileName, "\", "/") & """"
        proc.StartInfo.UseShellExecute = True
        proc.StartInfo.RedirectStandardOutput = False
        proc.Start()

    End Function
	Private Sub frmAlert_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
		' Runs first on every resize; it does nothing while cmdExpandClick is set, and
		' cmdExpandClick is cleared straight after, so one expand click protects only the first
		' Resize that follows it.
		Call HideFileList()
		cmdExpandClick = False
		
		' Maximized: the controls hang from Panel1's height and the editor spans the form less 40
		' pixels; if the list was showing ("^"), the collapsed positions are saved in the
		' preExpandDown fields and the layout is redone with the list visible.
		If Me.WindowState = FormWindowState.Maximized Then
			Panel1.Dock = DockStyle.Fill
			Label2.Top = Panel1.Height - 65
			lblCurrentfile.Top = Panel1.Height - 65
			cmdExpand.Top = Panel1.Height - 45
			RichTextBox1.Height = Panel1.Height - 85
			RichTextBox1.Width = Me.Width - 40
			ListBox1.Top = cmdExpand.Top - cmdExpand.Height - 10
			GroupBox1.Left = RichTextBox1.Left + RichTextBox1.Width + 25
			GroupBox1.Top = RichTextBox1.Top
			Label1.Visible = False
			lblNoteCount.Visible = False
			ListBox1.Visible = False
			If cmdExpand.Text = "^" Then
				preExpandDownLabel2Top = Label2.Top
				preExpandDownlblCurrentfile = lblCurrentfile.Top
				preExpandDowncmdexpand = cmdExpand.Top
				Label2.Top = Me.Height - 245
				lblCurrentfile.Top = Me.Height - 245
				cmdExpand.Top = Me.Height - 225
				preExpandDownRTFHeight = RichTextBox1.Height
				RichTextBox1.Height = Me.Height - 265
				cmdExpand.Width = ListBox1.Width
				ListBox1.Width = RichTextBox1.Width
				Label1.Visible = True
				lblNoteCount.Visible = True
				ListBox1.Visible = True
				WasMaximized = True
			End If
			WasMaximized = True
		Else
			If WasMaximized = True Then
				'if a button does not get clicked then click == True ensures
				'the correct procedure gets called.
				Me.cmdCancel.PerformClick()
				Me.Width = Me.Width - 265
				WasMaximized = False
			End If
		End If
		
		' In the normal state a set flag means the handler that raised it is already sizing the
		' window, so the rest of the layout here is skipped.
		If Me.WindowState = FormWindowState.Normal Then
			If cmdExpandClick = True Then
				cmdExpandClick = False
				Exit Sub
			ElseIf mnuFindReplaceClick = True Then 
				mnuFindReplaceClick = False
				Exit Sub
			ElseIf cmdCancelClick = True Then 
				cmdCancelClick = False
				Exit Sub
			End If
			
		End If
		cmdExpand.Width = RichTextBox1.Width
		
		' WasMaximized is still True here only while maximized, because the restore branch above
		' clears it, so this collapses the list in the maximized window.
		If WasMaximized = True Then
			Label1.Visible = False
			lblNoteCount.Visible = False
			ListBox1.Visible = False
			ExpandForm = False
			cmdExpand.Font = New _
			System.Drawing.Font("Arial", 8.5!)
			Me.Height = myPreExpandHeight
			ListBox1.Top = cmdExpand.Top - cmdExpand.Height - 10
			cmdExpand.Text = "v"
			If Me.FormBorderStyle = FormBorderStyle.Sizable Then
				' Panels shorter than 213 pixels get offsets 20 pixels larger, so the labels and
				' button stay clear of the bottom edge.
				If Panel1.Height < 213 Then
					Label2.Top = Me.Height - 140
					lblCurrentfile.Top = Me.Height - 140
					cmdExpand.Top = Me.Height - 120
					RichTextBox1.Height = Me.Height - 160
				ElseIf Panel1.Height < 200 Then 
					Me.Width = Me.Width + 25
				Else
					Label2.Top = Me.Height - 120
					lblCurrentfile.Top = Me.Height - 120
					cmdExpand.Top = Me.Height - 100
					RichTextBox1.Height = Me.Height - 135
				End If
				ListBox1.Width = RichTextBox1.Width
				Me.Height = mySizeablePreExpandHeight
			Else
				
				'normal or not resizable so should never be looks like it did
				Label2.Top = Me.Height - 120
				lblCurrentfile.Top = Me.Height - 120
				cmdExpand.Top = Me.Height - 100
				RichTextBox1.Height = Me.Height - 135
			End If
			ListBox1.Top = cmdExpand.Top - cmdExpand.Height - 10
			
		End If
		
		
		' The list always ends 7 pixels below the expand button, whatever was set above; for
		' example cmdExpand Top 145 and Height 23 put it at 175.
		ListBox1.Top = cmdExpand.Top + cmdExpand.Height + 7
		myWindowsHeight = Me.Height
		Exit Sub
		
	End Sub
	
	''' <summary>
	''' Every branch leaves the Do block on its first pass. A close with no confirmed exit is
	''' cancelled and sent to the exit item, which asks about saving and fades the window into the
	''' tray; during a system shutdown the close goes ahead only when flag is 1.
	''' </summary>
	Private Sub frmAlert_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		'EXIT DKNoteMinder menu item puts the messagebox code in mnuExitDKNoteMinder click event
		Do
			If systemShutdown = False Then
				If ExitDKNoteMinder = True Then
					e.Cancel = False
				Else
					e.Cancel = True
					Me.mnuExitDKNoteMinder.PerformClick()
				End If
				Exit Do
			Else
				If flag = 1 Then
					e.Cancel = False
					Exit Do
				Else
					e.Cancel = True
					Me.mnuExitDKNoteMinder.PerformClick()
					Exit Do
				End If
			End If
		Loop 
		
	End Sub
	
	Private Sub frmAlert_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim myOption As Object
		Dim myText As String
        Dim statusBarWidth As Object
		Dim i As Int32
		
		' Any error in Load jumps to the handler, shows a message and skips all of the setup that
		' remains.
		On Error GoTo err_Renamed
		'Setup Windows Xp Theme if applicable
        If Environment.OSVersion.Version.Major > 4 And _
           Environment.OSVersion.Version.Minor > 0 And _
           System.IO.File.Exists(Application.ExecutablePath &  ".manifest") = True Then
            For i = 0 To Me.Controls.Count - 1
                If Me.Controls(i).GetType.BaseType Is GetType(ButtonBase) Then
                    DirectCast(Me.Controls(i), ButtonBase).FlatStyle = FlatStyle.System
                End If
                RecursivelyFormatForWinXP(Me.Controls(i))
            Next
		End If
		
		StatusBar1.Panels(2).Text = Now.ToLongDateString
		StatusBar1.Panels(3).Text = Now.ToShortTimeString
		If IsCapsLockOn() = True Then StatusBar1.Panels(0).Text = "Caps On" Else StatusBar1.Panels(0).Text = "Caps Off"
		If IsNumLockOn() = True Then StatusBar1.Panels(1).Text = "Num On" Else StatusBar1.Panels(1).Text = "Num Off"
		' The list of processes with this process's name includes this one, so a UBound above 0
		' means another copy is running and End stops this one.
		If UBound(Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess().ProcessName)) > 0 Then
			MsgBox("DKNoteMinder is already running, right click on it's icon in the system tray next to the time (bottom right corner of your screen", MsgBoxStyle.Information, "DKNoteMinder")
			End
		End If
		ExitDKNoteMinder = False
		wordwrap = 1
		
		Dim myPath As String
		myPath = Application.StartupPath
		Dim dirFound As Object
		Dim dirName As Object
		dirName = myPath
		' Dir with the Directory attribute returns "notes" when an entry of that name exists;
		' GetAttr confirms it is a folder before skipping MkDir, and Dir with no arguments moves
		' on to the next match.
		dirFound = Dir(myPath & "\notes", FileAttribute.Directory)
		Do While dirFound <> ""
			If (GetAttr(dirName & "\" & dirFound) And FileAttribute.Directory) = FileAttribute.Directory Then
				GoTo ContinueToEndOfSub
			End If
			dirFound = Dir
		Loop 
		MkDir(myPath & "\notes")
		
ContinueToEndOfSub: 
		AddfilestoListbox1()
		' The tray icon is loaded from notes.ico beside the executable only when at least one note
		' exists; a missing icon file raises an error and so ends Load.
		If lblNoteCount.Text > 0 Then
			myPath = Application.StartupPath
			iconFileName = myPath + "\notes.ico"
			theIcon = New System.Drawing.Icon(iconFileName)
			nIcon.Icon = theIcon
			nIcon.Visible = True
			nIcon.Text = "DKNoteMinder"
			nIcon.Icon = theIcon
			nIcon.Visible = True
			If lblNoteCount.Text > 1 Then
				nIcon.Text = "DKNoteMinder" & " (" & lblNoteCount.Text & " notes)"
			Else
				nIcon.Text = "DKNoteMinder" & " (" & lblNoteCount.Text & " note)"
			End If
			
        End If
		nIcon.ContextMenu = cmTray.GetContextMenu
		' Set so the empty editor is not taken as unsaved work by the first prompt.
		flag = 1
		Me.Height = 265
		' The window is as wide as the four status panels together plus 30 pixels.
		statusBarWidth = StatusBar1.Panels(0).Width
		statusBarWidth = statusBarWidth + StatusBar1.Panels(1).Width
		statusBarWidth = statusBarWidth + StatusBar1.Panels(2).Width
		statusBarWidth = statusBarWidth + StatusBar1.Panels(3).Width
		Me.Width = statusBarWidth + 30
		cboMinutes.Items.Add("1")
		cboMinutes.Items.Add("5")
		cboMinutes.Items.Add("10")
		cboMinutes.Items.Add("15")
		cboMinutes.Items.Add("20")
		cboMinutes.Items.Add("25")
		cboMinutes.Items.Add("30")
		myPath = VB6.GetPath() & "\settings.ini"
		' With no settings file a default of 5 minutes is written, but the combo text and
		' CheckFrequency are not set on that run; with one, the stored value is converted by CInt,
		' and an empty or non-numeric value raises an error that ends Load.
		If fileExists(myPath) = False Then
			INIWrite("Frequency", "Minutes", "5", VB6.GetPath() & "\settings.ini")
		Else
			myText = INIRead("Frequency", "Minutes", VB6.GetPath() & "\settings.ini")
			cboMinutes.Text = myText
			CheckFrequency = CInt(myText)
		End If
		
		
		myOption = mnuStayontop.Checked
		' myOption is overwritten with True, so Load always takes the topmost branch whatever the
		' menu item holds.
		myOption = True
		If myOption = False Then
			chkStayontop.Checked = False
			SetWindowPos(Me.Handle.ToInt32, HWND_NOTOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
		Else
			chkStayontop.Checked = True
			SetWindowPos(Me.Handle.ToInt32, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
		End If
		
		' Left is the screen width minus the form width, flush with the right edge; Top is half
		' the screen height plus the form height less 580. Example: a 1080-pixel screen and Height
		' 265 give 540 + (265 - 580) = 225.
		Me.SetBounds(Screen.GetBounds(Me).Width - Me.Width, Screen.GetBounds(Me).Height / 2 + (Me.Height - 580), Me.Width, Me.Height, BoundsSpecified.Location)
		' Baseline geometry used later by the expand, find and cancel handlers to restore the
		' window.
		myLeft = Me.Left
		myHeight = Me.Height
		myWidth = Me.Width
		myPreExpandTop = Me.Top 
		myPreExpandLeft = Me.Left
		myPreExpandHeight = Me.Height
		myPreExpandWidth = Me.Width
		myRTFWidth = RichTextBox1.Width
		myRTFHeight = RichTextBox1.Height
		myRTFTop = RichTextBox1.Top
		myRTFLeft = RichTextBox1.Left
		' Reapplies the default layout through mnuDefault_Click, which also recomputes the same
		' screen position.
		mnuDefault.PerformClick()
		myWindowsHeight = Me.Height
		
		Exit Sub
err_Renamed: 
		
		MsgBox("DKNoteMinder Load - Error: " & Err.Number & " " & Err.Description)
		
	End Sub
	
	Private Sub frmAlert_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
	End Sub
	
	Private Sub Frame1_MouseMove(ByRef Button As Short, ByRef Shift As Short, ByRef x As Single, ByRef y As Single)
		lblOK.BackColor = System.Drawing.ColorTranslator.FromOle(&HF9762F)
		lblRead.BackColor = System.Drawing.ColorTranslator.FromOle(&HF9762F)
		
	End Sub
	
	Private Sub Image1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Image1.Click
		' Clicking this image goes through the exit item, so it asks about saving and hides the
		' window.
		mnuExitDKNoteMinder.PerformClick()
	End Sub
	
	Private Sub Label6_Click()
		
	End Sub
	
	Private Sub Image3_Click()
		
	End Sub
	Private Sub imgSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles imgSettings.Click
		imgSettings.Visible = False
		Me.Height = VB6.TwipsToPixelsY(4680)
		Me.Top = Me.Top - 116
		
	End Sub
	
	Private Sub lblOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblOK.Click
	End Sub
	Private Sub lblOK_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblOK.MouseMove
		lblOK.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
	End Sub
	
	Private Sub lblRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblRead.Click
	End Sub
	Private Sub lblRead_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblRead.MouseMove
		lblRead.BackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
	End Sub
	
	Private Sub lblSettings_Click()
		DefInstance.Height = VB6.TwipsToPixelsY(4680)
		
		While Not VB6.PixelsToTwipsY(DefInstance.Top) = (VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(DefInstance.Height) - 500)
			DefInstance.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(DefInstance.Top) - 1)
			System.Windows.Forms.Application.DoEvents()
		End While
		While Not VB6.PixelsToTwipsY(DefInstance.Top) = (VB6.PixelsToTwipsY(Screen.PrimaryScreen.Bounds.Height) - VB6.PixelsToTwipsY(DefInstance.Height) - 500)
			DefInstance.Top = VB6.TwipsToPixelsY(VB6.PixelsToTwipsY(DefInstance.Top) - 1)
			System.Windows.Forms.Application.DoEvents()
		End While
	End Sub
	
	Private Sub lblSettings_MouseMove(ByRef Button As Short, ByRef Shift As Short, ByRef x As Single, ByRef y As Single)
		Dim a As Object
		a.BackColor = &HF2962F
		
	End Sub
	
	Private Sub chkStayontop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStayontop.Click
		If chkStayontop.CheckState = CheckState.Unchecked Then
			mTop = False
			MsgBox("mTop = False")
		Else
			mTop = True
			MsgBox("mTop = True")
		End If
		
	End Sub
#End Region

#Region "Menu Items Edit Window Panel"
	
	''' <summary>
	''' A right click opens the edit popup at the cursor; any other click while the list is showing
	''' ("^") collapses it back to the saved heights.
	''' </summary>
	Private Sub RichTextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox1.MouseDown
		If e.Button = Windows.Forms.MouseButtons.Right Then
			cmEditpopup.Show(RichTextBox1, New Point(e.X, e.Y))
			
		ElseIf cmdExpand.Text = "^" Then 
			Label1.Visible = False
			lblNoteCount.Visible = False
			ListBox1.Visible = False
			ExpandForm = False
			cmdExpand.Font = New _
			System.Drawing.Font("Arial", 8.5!)
			Me.Height = myPreExpandHeight
			ListBox1.Top = cmdExpand.Top - cmdExpand.Height + 10
			cmdExpand.Text = "v"
			' On a sizable form the height goes back to mySizeablePreExpandHeight, the value from
			' just before ShowFileList grew the window.
			If Me.FormBorderStyle = FormBorderStyle.Sizable Then
				If Panel1.Height < 213 Then
					Label2.Top = Me.Height - 140
					lblCurrentfile.Top = Me.Height - 140
					cmdExpand.Top = Me.Height - 120
					RichTextBox1.Height = Me.Height - 160
				Else
					Label2.Top = Me.Height - 120
					lblCurrentfile.Top = Me.Height - 120
					cmdExpand.Top = Me.Height - 100
					RichTextBox1.Height = Me.Height - 135
				End If
                ListBox1.Width = RichTextBox1.Width
				Me.Height = mySizeablePreExpandHeight
			Else
				
				'normal or not resizable so should never be looks like it did
				Label2.Top = Me.Height - 120
				lblCurrentfile.Top = Me.Height - 120
				cmdExpand.Top = Me.Height - 100
				RichTextBox1.Height = Me.Height - 135
			End If
        End If
        ' The list is placed 7 pixels below the expand button on every mouse press, whichever
        ' branch ran.
        ListBox1.Top = cmdExpand.Top + cmdExpand.Height + 7

	End Sub
	
	Private Sub mnuAboutDKNoteMinder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAboutDKNoteMinder.Click
		Dim fAbout As frmAbout
		
		On Error GoTo err_Renamed
		
		' About is refused while maximized, before any form is created.
		If Me.WindowState = FormWindowState.Maximized Then
			MsgBox("About can not be shown because DKNoteMinder is in Full Screen Mode.")
			Exit Sub
		End If
		' fAbout is a fresh local, so it is always Nothing here and each click opens a new modal
		' About box.
		If IsNothing(fAbout) Then
			fAbout = New frmAbout
			fAbout.ShowDialog()
		Else
			fAbout.Show()
		End If
		
		Exit Sub
		
err_Renamed: 
		
		MsgBox("About - Error: " & Err.Number & " " & Err.Description)
		Exit Sub
	End Sub
	
#End Region
#Region "Menu Items File"
	
	Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
		' Copy runs only with a selection, so an empty selection leaves the clipboard as it was.
		If RichTextBox1.SelectionLength > 0 Then
			RichTextBox1.Copy()
		End If
	End Sub
	
	Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
		If RichTextBox1.SelectedText <> "" Then
			RichTextBox1.Cut()
		End If
	End Sub
	
	
	Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
		Dim strFormat As System.Windows.Forms.DataFormats.Format = DataFormats.GetFormat(0)
		RichTextBox1.Paste(strFormat)
	End Sub
	
	''' <summary>
	''' ClearUndo right after Undo leaves a single level: after one undo there is nothing more to
	''' undo or redo.
	''' </summary>
	Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
		If RichTextBox1.CanUndo = True Then
			RichTextBox1.Undo()
			RichTextBox1.ClearUndo()
		End If
	End Sub
	
	
	''' <summary>
	''' The label text "New" is the marker mnuSave uses to ask for a file name instead of
	''' overwriting. Clearing the text fires TextChanged and sets flag to 0, but the prompts also
	''' need non-empty text, so a blank editor is never offered for saving.
	''' </summary>
	Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
		Dim myMessage As String
		Dim myChoice As MsgBoxResult
		
		' Answering No still clears the editor below, so the changes are dropped.
		If RichTextBox1.Text <> "" And flag = 0 Then
			myMessage = "Do you want to save the changes?"
			myChoice = MsgBox(myMessage, MsgBoxStyle.YesNo, "DKNoteMinder")
			
			If myChoice = MsgBoxResult.Yes Then
				mnuSave.PerformClick()
				RichTextBox1.Text = ""
				RichTextBox1.SelectionColor = System.Drawing.Color.Black
				RichTextBox1.SelectionFont = New System.Drawing.Font("Arial", 10, System.Drawing.FontStyle.Regular)
				lblCurrentfile.Text = "New"
			End If
		End If
		RichTextBox1.Text = ""
		lblCurrentfile.Text = "New"
	End Sub
	
	Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
		Dim myMessage As String
		Dim myChoice As MsgBoxResult
		Dim myPath As String
		
		myPath = Application.StartupPath
		OpenFileDialog1.InitialDirectory = myPath + "\notes"
		
		' The save prompt comes before the dialog, so a save happens even if the dialog is then
		' cancelled.
		If RichTextBox1.Text <> "" And flag = 0 Then
			myMessage = "Do you want to save the changes?"
			myChoice = MsgBox(myMessage, MsgBoxStyle.YesNo, "DKNoteMinder")
			If myChoice = MsgBoxResult.Yes Then
				mnuSave.PerformClick()
			End If
		End If
		
		
		If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
			path2 = OpenFileDialog1.FileName
			' flag is set after LoadFile so the load itself does not count as an unsaved change.
			RichTextBox1.LoadFile(path2, RichTextBoxStreamType.RichText)
			lblCurrentfile.Text = GetFileName(OpenFileDialog1.FileName)
			WasDragDrop = False
			flag = 1
		End If
		
	End Sub
	
	Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
		Dim myPath As String
		Dim filepath As String
		
		' The file is always written to notes\ plus the label text, so a note opened from another
		' folder is saved into the notes folder under its own name.
		myPath = Application.StartupPath
		filepath = myPath + "\notes\" & lblCurrentfile.Text
		SaveFileDialog3.InitialDirectory = myPath + "\notes"
		
		If lblCurrentfile.Text <> "New" Then
			RichTextBox1.SaveFile(filepath, RichTextBoxStreamType.RichText)
			flag = 1
		Else
			' For an untitled note the dialog picks the name; cancelling leaves flag and the label
			' unchanged. The list is refreshed either way.
			If SaveFileDialog3.ShowDialog() = Windows.Forms.DialogResult.OK Then
				filepath = SaveFileDialog3.FileName
				RichTextBox1.SaveFile(filepath, RichTextBoxStreamType.RichText)
				flag = 1
				lblCurrentfile.Text = GetFileName(SaveFileDialog3.FileName)
			End If
		End If
		AddfilestoListbox1()
	End Sub
	
	
	Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
		Dim myPath As String
		
		myPath = Application.StartupPath
		SaveFileDialog1.InitialDirectory = myPath + "\notes"
		' Clearing FileName makes the dialog open with an empty name field each time.
		SaveFileDialog1.FileName = ""
		
		If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
			path1 = SaveFileDialog1.FileName
			RichTextBox1.SaveFile(path1, RichTextBoxStreamType.RichText)
			flag = 1
			lblCurrentfile.Text = GetFileName(SaveFileDialog1.FileName)
		End If
		AddfilestoListbox1()
		
	End Sub
	
	''' <summary>
	''' Only when ExitDKNoteMinder is True does this close the form; otherwise it refreshes the list
	''' and starts Timer2, which fades the window out and hides it in the tray. The tray Exit item
	''' sets that field before calling this handler.
	''' </summary>
	Private Sub mnuExitDKNoteMinder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExitDKNoteMinder.Click
		Dim myMessage As String
		Dim myChoice As MsgBoxResult
		Dim myPath As String
		Dim filepath As String
		
		If RichTextBox1.Text <> "" And flag = 0 Then
			myMessage = "Do you want to save the changes?"
			myChoice = MsgBox(myMessage, MsgBoxStyle.YesNo, "DKNoteMinder")
			
			If myChoice = MsgBoxResult.Yes Then
				' An untitled note goes to Save As so a name is chosen; a named note is
				' overwritten in the notes folder through mnuSave.
				myPath = Application.StartupPath
				filepath = myPath + "\notes\" & lblCurrentfile.Text
				SaveFileDialog3.InitialDirectory = myPath + "\notes"
				If lblCurrentfile.Text <> "New" Then
					mnuSave.PerformClick()
				Else
					mnuSaveAs.PerformClick()
				End If
				
				AddfilestoListbox1()
			Else
				Timer2.Enabled = True
			End If
		Else
			Timer2.Enabled = True
		End If
		If ExitDKNoteMinder = True Then
			Close()
		Else
			AddfilestoListbox1()
			Timer2.Enabled = True
		End If
		
	End Sub
#End Region
#Region "Menu Items Format"
	
	Private Sub mnuFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFont.Click
		' Applies the chosen font to the selection only, or to text typed at the caret when
		' nothing is selected.
		If FontDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
			RichTextBox1.SelectionFont = FontDialog1.Font
		End If
	End Sub
	
	Private Sub mnuwordwrap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuwordwrap.Click
		' Toggles between the two states and keeps the menu check mark in step.
		If wordwrap = 0 Then
			wordwrap = 1
            RichTextBox1.WordWrap = True
            mnuwordwrap.Checked = True
        ElseIf wordwrap = 1 Then
			wordwrap = 0
			RichTextBox1.WordWrap = False
            mnuwordwrap.Checked = False
        End If
	End Sub
	
	Private Sub mnuBackcolor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBackcolor.Click
		' The colour dialog opens without the custom colour section.
		ColorDialog1.AllowFullOpen = False
		ColorDialog1.ShowHelp = True
		If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
			RichTextBox1.BackColor = ColorDialog1.Color
		End If
	End Sub
	
	Private Sub mnuTimeDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		If RichTextBox1.Text = "" Then
			RichTextBox1.Text = Now
			flag = 1
		Else
			RichTextBox1.Text = RichTextBox1.Text & Now
			flag = 0
		End If
	End Sub
#End Region
#Region "Context Menu Edit"
	
	Private Sub cmnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopy.Click
		' The context menu items reuse the main Edit items, so their checks (selection present,
		' text selected) apply here too.
		mnuCopy.PerformClick()
	End Sub
	
	Private Sub cmnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCut.Click
		mnuCut.PerformClick()
	End Sub
	
	Private Sub cmnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuPaste.Click
		mnuPaste.PerformClick()
	End Sub
	Private Sub SaveFileDialog3_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog3.FileOk
	End Sub
	
	Private Sub SaveFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk
	End Sub
#End Region
#Region "RichTextBox1 Events"
	
	''' <summary>
	''' While WasDragDrop or WasJustOpened is set, one change leaves flag at 1. No load sets them any
	''' more: Mono's LoadFile raises no TextChanged to take them, so a load by drag-drop or list
	''' double-click clears its flag and sets flag to 1 after LoadFile. Any other change sets flag to 0.
	''' </summary>
	Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged
		If WasDragDrop = True Or WasJustOpened = True Then
			WasDragDrop = False
			WasJustOpened = False
			flag = 1
		Else
			flag = 0
		End If
	End Sub
	
	Private Sub RichTextBox1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
		On Error GoTo ErrHandler
		' The link text goes in quotes to xdg-open; a failure to start it is shown in a message
		' box.
		System.Diagnostics.Process.Start("xdg-open", """" & e.LinkText & """")
		Exit Sub
ErrHandler: 
		MsgBox("Link Clicked - Error: " & Err.Number & " " & Err.Description)
		Exit Sub
	End Sub
	
	Private Sub RichTextBox1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles RichTextBox1.DragEnter
		On Error GoTo ErrHandler
		' Only text data is accepted, which is what ListBox1_MouseDown drags: a note's file name.
		If e.Data.GetDataPresent(DataFormats.Text) Then
			e.Effect = DragDropEffects.Copy
		Else
			e.Effect = DragDropEffects.None
		End If
		Exit Sub
ErrHandler: 
		MsgBox("Drag Enter - Error: " & Err.Number & " " & Err.Description)
	End Sub
	
	Private Sub RichTextBox1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles RichTextBox1.DragDrop
		On Error GoTo ErrHandler
		' The dropped text is taken as a file name inside the notes folder, so only names dragged
		' from ListBox1 load; any other text makes LoadFile fail and shows the error box.
		Dim strFiles As String = Application.StartupPath & "\notes\" & e.Data.GetData(DataFormats.Text).ToString
        Dim myMessage As String
        Dim myChoice As MsgBoxResult
        Dim myPath As String
		
		If RichTextBox1.Text <> "" And flag = 0 Then
			myMessage = "Do you want to save the changes?"
			myChoice = MsgBox(myMessage, MsgBoxStyle.YesNo, "DKNoteMinder")
			If myChoice = MsgBoxResult.Yes Then
				mnuSave.PerformClick()
			End If
		End If
		
		' flag is set to 1 both before and after LoadFile, so the load never leaves the note
		' marked as unsaved.
		flag = 1
		myPath = Application.StartupPath
		strFiles = myPath + "\notes\" & e.Data.GetData(DataFormats.Text).ToString
		RichTextBox1.LoadFile(strFiles, RichTextBoxStreamType.RichText)
		flag = 1
		WasDragDrop = False
		lblCurrentfile.Text = e.Data.GetData(DataFormats.Text).ToString
		
		Exit Sub
ErrHandler: 
		MsgBox("Drag Drop - Error: " & Err.Number & " " & Err.Description)
		
	End Sub
	
#End Region
#Region "Unused Menu Items/Code"
	
	Private Sub SaveFileDialog2_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog2.FileOk
	End Sub
	
	Private Sub mnuDKNoteMinder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDKNoteMinder.Click
		
	End Sub
	
	Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
		Dim fAbout As frmAbout
		

		On Error GoTo err_Renamed
		If Me.WindowState = FormWindowState.Maximized Then
			MsgBox("About can not be shown because DKNoteMinder is in Full Screen Mode.")
			Exit Sub
		End If
		' fAbout is a fresh local, so a new modal About box opens on each click.
		If IsNothing(fAbout) Then
			fAbout = New frmAbout
			fAbout.ShowDialog()
		Else
			fAbout.Show()
        End If

        Exit Sub


err_Renamed: 
		
		MsgBox("About - Error: " & Err.Number & " " & Err.Description)
		Exit Sub
	End Sub
	
	Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
		' Marks the exit as confirmed before the exit handler runs, so that handler calls Close
		' and Closing lets it through.
		ExitDKNoteMinder = True
		mnuExitDKNoteMinder.PerformClick()
		
	End Sub
#End Region
#Region "File List Listbox Events"
	
	''' <summary>
	''' The tray icon toggles the window: a visible window fades out and hides, and a hidden one is
	''' shown. A right click raises Click too; under Mono the tray menu's choice runs first, so after
	''' its Exit the form is already gone.
	''' </summary>
	Private Sub nIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nIcon.Click
		If Me.Visible = True Then
			Timer2.Enabled = True
		ElseIf Not Me.IsDisposed Then
			Me.Show()
		End If
		
	End Sub
	
	Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
		
		
	End Sub
	Private Sub ListBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListBox1.MouseDown
		On Error GoTo ErrHandler
		If e.Button = Windows.Forms.MouseButtons.Right Then
			' A right click shows the list's menu at the cursor.
			cmListbox.Show(ListBox1, New Point(e.X, e.Y))
		ElseIf e.Clicks = 1 Then
			' Starts a drag of the selected name as text, for RichTextBox1_DragDrop. With nothing
			' selected, Items(-1) raises error 5, which the handler ignores. The second press of a
			' double-click starts none: under Mono the drag would take the release that raises
			' DoubleClick.
			ListBox1.DoDragDrop(ListBox1.Items(ListBox1.SelectedIndex).ToString, DragDropEffects.Copy)
		End If
		Exit Sub
ErrHandler: 
		If Err.Number <> 5 Then
			MsgBox("File list, mouse down  - Error: " & Err.Number & " " & Err.Description)
		End If
		
		
	End Sub
	
	''' <summary>
	''' Appends the names of *.txt files in the notes folder without clearing the list first, so
	''' each click adds them again; lblNoteCount and the tooltip are not updated.
	''' </summary>
	Private Sub cmdLoadFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoadFiles.Click
		On Error GoTo err_Renamed
		
		Dim myPath As String
		Dim counter As Integer
        myPath = Application.StartupPath


        Dim FilesList() As String = Directory.GetFiles(myPath + "\notes", "*.txt")
        For counter = 0 To UBound(FilesList)
            ListBox1.Items.Add(GetFileName(FilesList(counter)))

        Next counter


        Exit Sub
err_Renamed: 
		MsgBox("Load Note files - Error: " & Err.Number & " " & Err.Description)
		
		
	End Sub
	Private Sub mnuListboxOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuListboxOpen.Click
		' With nothing selected the handler stops before asking anything.
		If ListBox1.SelectedIndex = -1 Then Exit Sub
		On Error GoTo err_Renamed
		Dim myPath As String
		Dim dkFile As System.IO.FileStream
		Dim dkReader As System.IO.StreamReader
        myPath = Application.StartupPath
		Dim myFilePath As String
		myFilePath = myPath & "\notes\" & ListBox1.Items(ListBox1.SelectedIndex).ToString
		Dim myMessage As String
		Dim myChoice As MsgBoxResult
		
		If RichTextBox1.Text <> "" And flag = 0 Then
			myMessage = "Do you want to save the changes?"
			myChoice = MsgBox(myMessage, MsgBoxStyle.YesNo, "DKNoteMinder")
			If myChoice = MsgBoxResult.Yes Then
				mnuSave.PerformClick()
			End If
			
		End If
		
		
		
		' flag is set after LoadFile so the load is not taken as an edit.
		RichTextBox1.LoadFile(myFilePath, RichTextBoxStreamType.RichText)
		lblCurrentfile.Text = GetFileName(myFilePath)
		flag = 1
		WasDragDrop = False
		
		
        Exit Sub
err_Renamed: 
		' Any error above, including a file that is not valid RTF, ends here: after the message
		' the file is read again as plain text through a stream and shown as it is. An error
		' inside this fallback is not caught by the same handler.
		MsgBox("File List Open - Error: " & Err.Number & " " & Err.Description)
		flag = 1
		myPath = Application.StartupPath
		myFilePath = myPath & "\notes\" & ListBox1.Items(ListBox1.SelectedIndex).ToString
		dkFile = New FileStream(myFilePath, FileMode.Open, FileAccess.Read)
		dkReader = New StreamReader(dkFile)
		RichTextBox1.Text = dkReader.ReadToEnd
		lblCurrentfile.Text = GetFileName(myFilePath)
		dkReader.Close()
		dkFile.Close()
		
	End Sub
	Private Sub mnuListboxdel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuListboxdel.Click
		
		Dim myMessage As String
		Dim myChoice As MsgBoxResult
		If ListBox1.SelectedIndex = -1 Then Exit Sub
		' The note shown in the editor cannot be deleted; the check compares the label text with
		' the selected name exactly.
		If lblCurrentfile.Text = ListBox1.Items(ListBox1.SelectedIndex).ToString Then
			MsgBox("File: " & lblCurrentfile.Text & " is open, it can not be deleted.", MsgBoxStyle.Critical, "Close open file first.")
			Exit Sub
		End If
		Dim myPath As String
		Dim filepath As String
		
		myMessage = "Do you want to delete file: " & ListBox1.Items(ListBox1.SelectedIndex).ToString & "?"
		myChoice = MsgBox(myMessage, MsgBoxStyle.YesNo, "DKNoteMinder")
		
		If myChoice = MsgBoxResult.Yes Then
			myPath = Application.StartupPath
			filepath = myPath + "\notes\" & ListBox1.Items(ListBox1.SelectedIndex).ToString
			' Kill deletes the file permanently, without a recycle step; the list and count are
			' rebuilt afterwards.
			Kill(filepath)
			AddfilestoListbox1()
		End If
		
	End Sub
	'UPGRADE_WARNING: Event ListBox1.DoubleClick has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88AC576C-3ADD-4AB5-BFC2-1F9942A30CDF"'
	
	Private Sub cmdRemovefilenames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemovefilenames.Click
		' Empties only the list; no files are touched and lblNoteCount keeps its number.
		ListBox1.Items.Clear()
	End Sub
	
	Private Sub cmdDirExists_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDirExists.Click
		On Error GoTo err_Renamed
		Dim myPath As String
		Dim dirFound As Object
		Dim dirName As Object
        myPath = Application.StartupPath
		dirName = myPath
		' Reports through lblCurrentfile whether the notes folder exists. That label also names
		' the file mnuSave writes, so the text shown here becomes the save target.
		dirFound = Dir(myPath & "\notes", FileAttribute.Directory)
		Do While dirFound <> ""
			If (GetAttr(dirName & "\" & dirFound) And FileAttribute.Directory) = FileAttribute.Directory Then
				lblCurrentfile.Text = dirFound
				Exit Sub
			End If
			dirFound = Dir
		Loop 
		lblCurrentfile.Text = "Does not exist."
		
		Exit Sub
err_Renamed: 
		MsgBox("Directory Exists - Error: " & Err.Number & " " & Err.Description)
		
	End Sub
#End Region
#Region "Menu Items Window"
	
	''' <summary>
	''' The button text records the state: "v" means the list is hidden, "^" means it is shown.
	''' mnuFileList_Click calls this too.
	''' </summary>
	Private Sub cmdExpand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExpand.Click
		On Error GoTo err_Renamed
		' Tells HideFileList and the next Resize to leave the layout to this handler.
		cmdExpandClick = True
		myPreExpandLeft = Me.Left
		
		If cmdExpand.Text = "v" Then
			myWindowsHeight = Me.Height
			' Maximized, the window size cannot change, so the editor is shortened instead and the
			' old positions are kept in the preExpandDown fields.
			If Me.WindowState = FormWindowState.Maximized Then
				preExpandDownLabel2Top = Label2.Top
				preExpandDownlblCurrentfile = lblCurrentfile.Top
				preExpandDowncmdexpand = cmdExpand.Top
				Label2.Top = Me.Height - 245
				lblCurrentfile.Top = Me.Height - 245
				cmdExpand.Top = Me.Height - 225
				preExpandDownRTFHeight = RichTextBox1.Height
				RichTextBox1.Height = Me.Height - 265
				ListBox1.Width = RichTextBox1.Width
				Label1.Visible = True
				lblNoteCount.Visible = True
                ListBox1.Visible = True
                ListBox1.Top = cmdExpand.Top + cmdExpand.Height + 7
				' The text is still "v" here, so the Else branch runs and marks the list as shown.
				If cmdExpand.Text = "^" Then
					Label1.Visible = False
					lblNoteCount.Visible = False
					ListBox1.Visible = False
					RichTextBox1.Height = preExpandDownRTFHeight
					Label2.Top = preExpandDownLabel2Top
					lblCurrentfile.Top = preExpandDownlblCurrentfile
					cmdExpand.Top = preExpandDowncmdexpand
					ExpandForm = False
					cmdExpand.Font = New _
					System.Drawing.Font("Arial", 8.5!)
					cmdExpand.Text = "v"
					
				Else
					cmdExpand.Text = "^"
				End If
			Else
				' In the normal state ShowFileList grows the window by 130 pixels and moves it
				' back on screen when needed.
				ShowFileList()
                ListBox1.Top = cmdExpand.Top + cmdExpand.Height + 7
				Exit Sub
			End If
			
		Else
			Label1.Visible = False
			lblNoteCount.Visible = False
			ListBox1.Visible = False
			ExpandForm = False
			cmdExpand.Font = New _
			System.Drawing.Font("Arial", 8.5!)
			' Heights are restored only in the normal state; maximized, only the controls move.
			If Me.WindowState = FormWindowState.Normal Then
				Me.Height = myPreExpandHeight
			End If
			
			cmdExpand.Text = "v"
			If Me.FormBorderStyle = FormBorderStyle.Sizable Then
				If Panel1.Height < 213 Then
					Label2.Top = Me.Height - 140
					lblCurrentfile.Top = Me.Height - 140
					cmdExpand.Top = Me.Height - 120
					RichTextBox1.Height = Me.Height - 160
				Else
					
					Label2.Top = Me.Height - 120
					lblCurrentfile.Top = Me.Height - 120
					cmdExpand.Top = Me.Height - 100
					RichTextBox1.Height = Me.Height - 135
				End If
				ListBox1.Width = RichTextBox1.Width
				If Me.WindowState = FormWindowState.Normal Then
					Me.Height = mySizeablePreExpandHeight
				End If
			Else
				
				'normal or not resizable so should never be looks like it did
				Label2.Top = Me.Height - 120
				lblCurrentfile.Top = Me.Height - 120
				cmdExpand.Top = Me.Height - 100
				RichTextBox1.Height = Me.Height - 135
			End If
		End If
		
		' The same bottom-edge check as ShowFileList: a window that now runs past the screen is
		' moved up and returned to its saved left position.
		If Me.Top + Me.Height > Screen.PrimaryScreen.Bounds.Height Then
			Me.Hide()
			Me.SetBounds(Screen.GetBounds(Me).Width - Me.Width, Screen.GetBounds(Me).Height - Me.Height, Me.Width, Me.Height, BoundsSpecified.Location)
			Me.Left = myPreExpandLeft
			Me.Show()
		End If
		ListBox1.Width = RichTextBox1.Width
		Exit Sub
err_Renamed: 
		MsgBox("ExpandDown - Error: " & Err.Number & " " & Err.Description)

	End Sub
	
	Private Sub cmdSendtoWrdpad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSendtoWrdpad.Click
		Dim myPath As String
		Dim filepath As String
		' Nothing happens without a selection; otherwise the selected note opens in its registered
		' program through ExecuteFile.
		If ListBox1.SelectedIndex = -1 Then Exit Sub
		myPath = Application.StartupPath
		filepath = myPath + "\notes\" + ListBox1.Items(ListBox1.SelectedIndex).ToString
		ExecuteFile(filepath)
		
	End Sub
	Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
				
		On Error GoTo ErrHandler
		Dim myPath As String
		Dim filepath As String
		myPath = Application.StartupPath
		' With no selection Items(-1) raises error 5, which the handler turns into a prompt to
		' pick a file; otherwise the note's full path, in quotes, is passed to an external
		' program.
		filepath = "\notes\" & ListBox1.Items(ListBox1.SelectedIndex).ToString
		System.Diagnostics.Process.Start("wordpad.exe", """" & myPath & filepath & """")
		Exit Sub
		
ErrHandler: 
		If Err.Number = 5 Then
			MsgBox("You must select a file from list first.")
			Exit Sub
		Else
			MsgBox("Export - Error: " & Err.Number & " " & Err.Description)
		End If
		
	End Sub
#End Region
#Region "Menu Items Options"
	
	Private Sub mnuStayontop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStayontop.Click
		' Toggles the menu check, moves the window in or out of the topmost layer, and copies the
		' result into mTop.
		If mnuStayontop.Checked = True Then
			mnuStayontop.Checked = False
			SetWindowPos(Me.Handle.ToInt32, HWND_NOTOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
		Else
			mnuStayontop.Checked = True
			SetWindowPos(Me.Handle.ToInt32, HWND_TOPMOST, 0, 0, 0, 0, SWP_NOMOVE Or SWP_NOSIZE)
		End If
		mTop = mnuStayontop.Checked
	End Sub
	Private Sub mnuTimeDate_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTimeDate.Click
		' Assigning Text fires TextChanged, which sets flag to 0; the lines after it decide the
		' final value, so a stamp in an empty editor does not count as unsaved.
		If RichTextBox1.Text = "" Then
			RichTextBox1.Text = Now
			flag = 1
		Else
			RichTextBox1.Text = RichTextBox1.Text & Now
			flag = 0
		End If
	End Sub
#End Region
#Region "Unused Events"
	
	Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
		
	End Sub
	
	Private Sub cmEditpopup_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmEditpopup.Popup
		
	End Sub
	
	Private Sub cmTray_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmTray.Popup
		
	End Sub
	
	Private Sub nIcon_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles nIcon.MouseDown
		
	End Sub
#End Region
#Region "Menu Items Keep Alive"
	
	Private Sub mnuSizeable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSizeable.Click
		' The height is taken before the border style changes and set again after it, so the
		' switch keeps the window's height.
		myHeight = Me.Height
		If mnuSizeable.Checked = True Then
			mnuSizeable.Checked = False
			Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
			Me.Height = myHeight
		Else
			mnuSizeable.Checked = True
			Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
			' Mono keeps the fixed border's size limits otherwise, and the window could not grow.
			Me.MaximumSize = Screen.PrimaryScreen.Bounds.Size
			Me.Height = myHeight
		End If
	End Sub
	
	Private Sub mnuFileList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileList.Click
		' Acts exactly like a click on the expand button.
		cmdExpand.PerformClick()
	End Sub
	
	Private Sub mnuNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Label1.Visible = False
		lblNoteCount.Visible = False
		ListBox1.Visible = False
		ExpandForm = False
		cmdExpand.Font = New _
		System.Drawing.Font("Arial", 8.5!)
		cmdExpand.Text = "v"
		Me.Height = 250
		Me.Height = 250
		Me.Width = 336
	End Sub
	
	''' <summary>
	''' WndProc raises systemShutdown when this message arrives, before the base class handles it;
	''' Closing reads it, and nothing in this class resets it.
	''' </summary>
	Private Shared WM_QUERYENDSESSION As Integer = 17
	
	Private Shared systemShutdown As Boolean = False
	
	' override wndProc to detect OS Shutdown (so a dialog to save data can be shown)
	Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
		If m.Msg = WM_QUERYENDSESSION Then
			systemShutdown = True
		End If
		
		MyBase.WndProc(m)
	End Sub
#End Region
#Region "DKNoteMinder Functions"
	''' <summary>
	''' Puts the window back in the normal state at default size and position: collapsed list, find
	''' panel hidden and moved off to Top 1000, width from the status panels, and the same
	''' right-edge position formula as Load. Load calls it through PerformClick.
	''' </summary>
	Private Sub mnuDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefault.Click
		Dim statusBarWidth As Object
		
		
		' The window leaves maximized first so the heights and widths below apply to the normal
		' window.
		Me.WindowState = FormWindowState.Normal
		Label1.Visible = False
		lblNoteCount.Visible = False
		ListBox1.Visible = False
		ExpandForm = False
		cmdExpand.Font = New _
		System.Drawing.Font("Arial", 8.5!)
		cmdExpand.Text = "v"
		GroupBox1.Visible = False
		GroupBox1.Top = 1000
		FindExpandRight = False
		
		Label1.Visible = False
		lblNoteCount.Visible = False
		ListBox1.Visible = False
		cmdExpand.Font = New _
			System.Drawing.Font("Arial", 8.5!)
		cmdExpand.Text = "v"
		Me.Height = 265
		statusBarWidth = StatusBar1.Panels(0).Width
		statusBarWidth = statusBarWidth + StatusBar1.Panels(1).Width
		statusBarWidth = statusBarWidth + StatusBar1.Panels(2).Width
		statusBarWidth = statusBarWidth + StatusBar1.Panels(3).Width
		Me.Width = statusBarWidth + 30
		'End resizing form and controls to default window size
		ExpandForm = False
		Panel1.Dock = DockStyle.None
		RichTextBox1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		cmdExpand.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		ListBox1.Top = cmdExpand.Top - cmdExpand.Height - 10
		Panel1.Dock = DockStyle.Fill
		ExpandRight = False
		Label2.Top = Me.Height - 140
		lblCurrentfile.Top = Me.Height - 140
		cmdExpand.Top = Me.Height - 120
		ListBox1.Top = Me.Height - 225
		preExpandDownRTFHeight = RichTextBox1.Height
		' A short panel (under 213 pixels fixed, under 200 sizable) makes the window 35 pixels
		' wider before the expand button is sized to the editor.
		If Me.FormBorderStyle = FormBorderStyle.FixedSingle Then
			If Panel1.Height < 213 Then
				Me.Width = Me.Width + 35
				cmdExpand.Width = RichTextBox1.Width
			Else
				cmdExpand.Width = RichTextBox1.Width
			End If
		End If
		If Me.FormBorderStyle = FormBorderStyle.Sizable Then
			If Panel1.Height < 200 Then
				Me.Width = Me.Width + 35
				cmdExpand.Width = RichTextBox1.Width
			Else
				cmdExpand.Width = RichTextBox1.Width
			End If
		End If
		Me.SetBounds(Screen.GetBounds(Me).Width - Me.Width, Screen.GetBounds(Me).Height / 2 + (Me.Height - 580), Me.Width, Me.Height, BoundsSpecified.Location)
		' Records this default geometry as the baseline the expand and cancel handlers return to.
		myPreExpandTop = Me.Top 
		myLeft = Me.Left
		myHeight = Me.Height
		myWidth = Me.Width
		RichTextBox1.Height = Me.Height - 135
		' The same height test picks the bottom offsets: a short panel uses 140/120/160 so the
		' controls stay inside it.
		If Panel1.Height < 213 Then
			Label2.Top = Me.Height - 140
			lblCurrentfile.Top = Me.Height - 140
			cmdExpand.Top = Me.Height - 120
			RichTextBox1.Height = Me.Height - 160
		Else
			Label2.Top = Me.Height - 120
			lblCurrentfile.Top = Me.Height - 120
			cmdExpand.Top = Me.Height - 100
			RichTextBox1.Height = Me.Height - 135
		End If
		
		
	End Sub
	
	
	Private Sub mnuFontColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFontColor.Click
		' Colours the selected text only; mnuForeColor_Click below colours the whole control.
		ColorDialog1.AllowFullOpen = False
		ColorDialog1.ShowHelp = True
		If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
			RichTextBox1.SelectionColor = ColorDialog1.Color
		End If
	End Sub
	
	Private Sub mnuForeColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuForeColor.Click
		ColorDialog1.AllowFullOpen = False
		ColorDialog1.ShowHelp = True
		If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
			RichTextBox1.ForeColor = ColorDialog1.Color
		End If
	End Sub
	
	Private Sub mnuFindReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFindReplace.Click
		' Tells the Resize caused here to leave the layout alone.
		mnuFindReplaceClick = True
		' Maximized, the panel is placed 10 pixels in from the right edge and the editor, button
		' and list shrink to the form width less the panel width and 40 pixels.
		If Me.WindowState = FormWindowState.Maximized Then
			ExpandRight = True
			FindExpandRight = True
			GroupBox1.Visible = True
			GroupBox1.Left = Me.Width - GroupBox1.Width - 10
			Panel1.Dock = DockStyle.None
			RichTextBox1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
			cmdExpand.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
			Panel1.Dock = DockStyle.Fill
			RichTextBox1.Width = Me.Width - GroupBox1.Width - 40
			cmdExpand.Width = Me.Width - GroupBox1.Width - 40
			ListBox1.Width = Me.Width - GroupBox1.Width - 40
		Else
			' The size is saved on every call, even when the panel is already open;
			' cmdCancel_Click restores these values.
			myHeight = Me.Height
			myWidth = Me.Width
			' The panel opens only once: while ExpandRight is True a second click changes nothing
			' else.
			If ExpandRight = True Then
			Else
				ExpandRight = True
				myPreExpandTop = Me.Top 
				myLeft = Me.Left
				FindExpandRight = True
				GroupBox1.Visible = True
				RichTextBox1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left
				ListBox1.Anchor = System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom
				cmdExpand.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left
				lblCurrentfile.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left
				' The anchors set above are Top|Left, so the editor keeps its width while the form
				' grows and the 265 pixels go to GroupBox1. frmAlert_Resize takes the same 265
				' off when leaving the maximized state.
				Me.Width = Me.Width + 265
				GroupBox1.Top = RichTextBox1.Top
				GroupBox1.Left = RichTextBox1.Left + RichTextBox1.Width + 25
				' A window now past the right screen edge is moved left so its right edge meets
				' the screen edge, and its Top goes back to the saved value. Example: Left 1600
				' and Width 565 on a 1920-pixel screen gives 2165, so Left becomes 1355.
				If Me.Left + Me.Width > Screen.PrimaryScreen.Bounds.Width Then
					Me.Hide()
					Me.SetBounds(Screen.GetBounds(Me).Width - Me.Width, Screen.GetBounds(Me).Width - Me.Width, Me.Width, Me.Height, BoundsSpecified.Location)
					Me.Top = myPreExpandTop
					Me.Show()
				End If
			End If
			myRTFWidth = RichTextBox1.Width
		End If
		
	End Sub
	
	
	
	
	
	''' <summary>
	''' Finds as RichTextBox.Find does on Windows, where a match is also selected; Mono's Find only
	''' returns where the match starts, or -1.
	''' </summary>
	Private Function FindAndSelect(ByVal textToFind As String, ByVal start As Integer) As Integer
		FindAndSelect = RichTextBox1.Find(textToFind, start, RichTextBoxFinds.None)
		If FindAndSelect >= 0 Then RichTextBox1.Select(FindAndSelect, Len(textToFind))
	End Function
	
	Private Sub cmdFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindNext.Click
		On Error GoTo err_Renamed
		Dim i As Integer
		Dim intstartPosition As Integer
		' This function will automatically search the richtextbox
		' starting at the current position. If you want to start
		' searching from the beginning of the document, you can clear the
		' RichTextBox control's memory of where the previous search left
		' off by setting SelectionLength to 0. The SelectionStart
		' property should be set to the location where you want to start or continue searching.
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' -1 can never equal a SelectionStart, so the first pass always goes on to the position
		' checks.
		intstartPosition = -1
		Dim textToFind As Object
		Dim myPos As Integer
		textToFind = Me.TextBox1.Text
		Me.RichTextBox1.SelectionStart = 0
		RichTextBox1.SelectionLength = 0
		' Searches resume from myPosX, which keeps its value between clicks. After a hit, myPosX =
		' start + length. When Find misses, the selection stays at 0 with length 0, so myPosX
		' becomes 0, which is read as the end of the search. Example: finding "abc" in "abc abcabc"
		' gives myPosX 3, then 7, then 10, then "End of search".
		myPos = myPosX
		For i = myPos To RichTextBox1.Rtf.Length
			myPrevPosX = myPosX
			If i = 0 Then
				FindAndSelect(textToFind, 0)
			Else
				FindAndSelect(textToFind, myPosX)
			End If
			' Every path through the loop body leaves the handler on its first pass, so each click
			' performs exactly one search.
			If intstartPosition = Me.RichTextBox1.SelectionStart Then ' this is to end at last item and ignore subsequent items
				Exit For
			End If
			intstartPosition = Me.RichTextBox1.SelectionStart
			myPosX = intstartPosition + RichTextBox1.SelectionLength
			Me.RichTextBox1.Focus() ' Focus the RichTextBox
			If myPosX = 0 Then
				MsgBox("End of search", MsgBoxStyle.Information, "DKNoteMinder")
				myPosX = 0
				Exit Sub
			End If
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Exit Sub
		Next 
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		Exit Sub
		
err_Renamed: 
		MsgBox("Find - Error: " & Err.Number & " " & Err.Description)
		
	End Sub
	
	Private Sub cmdReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReplaceAll.Click
		' This function automates using the Find and SelectedText
		' property of the RichTextBox control
		On Error GoTo err_Renamed
		Dim i As Integer
		Dim intstartPosition As Integer
		' This function will automatically search the richtextbox
		' starting at the current position. If you want to start
		' searching from the beginning of the document, you can clear the
		' RichTextBox control's memory of where the previous search left
		' off by setting SelectionLength to 0. The SelectionStart
		' property should be set to the location where you want to start or continue searching.
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		intstartPosition = -1
		Dim textToFind As Object
		Dim replaceText As String
		textToFind = Me.TextBox1.Text
		Me.RichTextBox1.SelectionStart = 0
		RichTextBox1.SelectionLength = 0
		' Replace All always starts from the top of the document, whatever an earlier Find Next
		' left in myPosX.
		myPosX = 0
		' Each pass replaces the one match Find selected, then moves the selection back to 0. A
		' miss on the next Find therefore leaves SelectionStart at 0 and myPosX at 1, which ends
		' the loop. The loop also ends when a miss leaves the selection at 0, where the pass before
		' matched, or after Rtf.Length + 1 passes.
		For i = myPosX To RichTextBox1.Rtf.Length
			myPrevPosX = myPosX
			If i = 0 Then
				FindAndSelect(textToFind, 0)
			Else
				FindAndSelect(textToFind, myPosX)
			End If
			If intstartPosition = Me.RichTextBox1.SelectionStart And RichTextBox1.SelectionLength = 0 Then ' this is to end at last item and ignore subsequent items
				Exit Sub
			End If
			intstartPosition = Me.RichTextBox1.SelectionStart
			myPosX = intstartPosition + RichTextBox1.SelectionLength + 1
			Me.RichTextBox1.Focus() ' Focus the RichTextBox
			' Reached on any miss, so this message also appears after the last of several
			' successful replacements.
			If myPosX = 1 Then
				MsgBox(textToFind & " not found.", MsgBoxStyle.Information, "DKNoteMinder")
				myPosX = 0
				Exit Sub
			Else
				textToFind = Me.TextBox1.Text
				replaceText = Me.TextBox2.Text
				RichTextBox1.SelectedText = replaceText
                Me.RichTextBox1.SelectionStart = 0
                RichTextBox1.SelectionLength = 0
				' The next search starts just past the inserted text, so a replacement that
				' contains the search text is not matched again; replacing "a" with "aa" at offset
				' 0 resumes at 2.
				myPosX = intstartPosition + Len(replaceText)
				
			End If
			
			
		Next 
		
		Exit Sub
err_Renamed: 
		MsgBox("Replace All - Error: " & Err.Number & " " & Err.Description)
		
	End Sub
	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		' Tells the Resize caused by the size changes below to stop early.
		cmdCancelClick = True
		FindExpandRight = False
		GroupBox1.Visible = False
		ExpandRight = False
		If Me.WindowState = FormWindowState.Maximized Then
			Panel1.Dock = DockStyle.None
			RichTextBox1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left
			cmdExpand.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left
			ListBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
			' The panel was hidden just above, so the full-width sizes always apply here.
			If GroupBox1.Visible = False Then
				RichTextBox1.Width = Me.Width - 40
				cmdExpand.Width = Me.Width - 40
				ListBox1.Width = Me.Width - 40
			End If
			Panel1.Dock = DockStyle.Fill
			
		ElseIf Me.WindowState = FormWindowState.Normal Then 
			Panel1.Dock = DockStyle.None
			RichTextBox1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left
			cmdExpand.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left
			ListBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
			RichTextBox1.Width = Me.Width - 40
			cmdExpand.Width = Me.Width - 40
			ListBox1.Width = Me.Width - 40
			Panel1.Dock = DockStyle.Fill
		End If
		' The anchors are put back to Left and Right in both states so the editor and button
		' stretch with the window again.
		RichTextBox1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		cmdExpand.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
		lblCurrentfile.Anchor = AnchorStyles.Top Or AnchorStyles.Left
		ListBox1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
		' Returns to the size and position saved when the panel opened (myWidth, myLeft) and the
		' height from the last layout pass.
		Me.Width = myWidth
		Me.Left = myLeft
		Me.Height = myWindowsHeight
		TextBox1.Text = ""
		TextBox2.Text = ""
		' Clearing the boxes fires their TextChanged handlers, which enable these buttons, so they
		' are disabled only after the boxes are emptied.
		cmdFindNext.Enabled = False
		cmdReplaceAll.Enabled = False
	End Sub
#End Region
#Region "StatusBar"
	''' <summary>
	''' Refreshes the date, time and lock-key panels on each tick, with the same code Load uses for
	''' the first values.
	''' </summary>
	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
		On Error GoTo err_Renamed
		StatusBar1.Panels(2).Text = Now.ToLongDateString
		StatusBar1.Panels(3).Text = Now.ToShortTimeString
		If IsCapsLockOn() = True Then StatusBar1.Panels(0).Text = "Caps On" Else StatusBar1.Panels(0).Text = "Caps Off"
		If IsNumLockOn() = True Then StatusBar1.Panels(1).Text = "Num On" Else StatusBar1.Panels(1).Text = "Num Off"
		Exit Sub
		
err_Renamed: 
		MsgBox("Statusbar Timer - Error: " & Err.Number & " " & Err.Description)
	End Sub
	
	
	Private Sub StatusBar1_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
		On Error GoTo err_Renamed
		' Only the date panel, index 2, does anything: it opens the calendar as a modal dialog
		' unless the window is maximized.
		Select Case StatusBar1.Panels.IndexOf(e.StatusBarPanel)
			Case 0 'do nothing some future use
			Case 1 'do nothing some future use
			Case 2 'calendar functions 
				If Me.WindowState = FormWindowState.Maximized Then
					MsgBox("Calendar can not be shown because DKNoteMinder is in Full Screen Mode.")
					Exit Sub
				End If
				' The calendar form is kept in fCal, so later clicks show the same instance again.
				If IsNothing(fCal) Then
					fCal = New frmCal
					fCal.ShowDialog()
				Else
					fCal.ShowDialog()
					fCal.Close()
				End If
			Case 3 'do nothing some future use
		End Select
		Exit Sub
err_Renamed: 
		
		MsgBox("StatusBar click - Error: " & Err.Number & " " & Err.Description)
		Exit Sub
	End Sub
	Private Sub mnuCalendar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCalendar.Click
		Dim fCalendar As frmCal
		If Me.WindowState = FormWindowState.Maximized Then
			MsgBox("Calendar can not be shown because DKNoteMinder is in Full Screen Mode.")
			Exit Sub
		End If
		On Error Resume Next
		' fCalendar is a fresh local, so each click creates and shows a new calendar; errors are
		' ignored.
		If IsNothing(fCalendar) Then
			fCalendar = New frmCal
			fCalendar.ShowDialog()
		Else
			fCalendar.ShowDialog()
		End If
	End Sub
	Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
		' Focus comes first so the selection is visible at once.
		RichTextBox1.Focus()
		RichTextBox1.SelectAll()
	End Sub
	
	''' <summary>
	''' Fades the window by 0.05 per tick, about twenty ticks from full opacity; at 0 the timer
	''' stops, the window hides in the tray and opacity is restored for the next Show.
	''' </summary>
	Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
		If Me.Opacity = 0 Then
			Timer2.Enabled = False
			Me.Hide()
			Me.Opacity = 100
		Else
			Me.Opacity = Me.Opacity - 0.05
		End If
	End Sub
	
	Private Sub lblCurrentfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCurrentfile.Click
		
	End Sub
	
	''' <summary>
	''' Item is double-clicked.
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub ListBox1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
		Dim myPath As String
		Dim filepath As String
		' Loads the double-clicked note with no save prompt, so unsaved edits in the editor are
		' replaced; flag is set to 1 after LoadFile.
		If ListBox1.SelectedIndex = -1 Then Exit Sub
        myPath = Application.StartupPath
		filepath = myPath + "\notes\" + ListBox1.Items(ListBox1.SelectedIndex).ToString
        RichTextBox1.LoadFile(filepath, RichTextBoxStreamType.RichText)
		lblCurrentfile.Text = GetFileName(filepath)
		WasJustOpened = False
		flag = 1
    End Sub
	
    ''' <summary>
    ''' Typing a search term enables Find Next; cmdCancel_Click disables it again after clearing the
    ''' box.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        cmdFindNext.Enabled = True
    End Sub
    ''' <summary>
    ''' Typing replacement text enables Replace All, which also reads the search term from TextBox1.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        cmdReplaceAll.Enabled = True
    End Sub


#End Region
End Class
