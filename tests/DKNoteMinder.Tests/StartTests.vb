Imports System.IO

''' <summary>
''' Checks what frmAlert sets up when it starts and restarts: the note list and counts, the tray
''' icon, the status bar, where the window is placed, the minutes setting kept in settings.ini, and
''' the refusal of a second running copy. Effects on the X display, such as window searches and key
''' presses, go through xdotool via Windows and Xdotool. The saved setting is read back with
''' ReadSetting.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub StartMakesTheFolderCountsNotesAndPlacesTheWindow()
        Using form = Start("a.rtf", "b.rtf")
            ' The list's order is not part of the test, so the names are sorted before comparing.
            Assert.Equal({"a.rtf", "b.rtf"}, form.ListBox1.Items.Cast(Of String)().OrderBy(Function(n) n))
            Assert.Equal("2", form.lblNoteCount.Text)
            Assert.Equal("DKNoteMinder (2 notes)", form.nIcon.Text)
            Assert.NotNull(form.nIcon.Icon)
            ' A start without settings.ini writes the minutes value 5 into a new one.
            Assert.Equal("5", ReadSetting())
            Assert.Equal("Caps Off", form.StatusBar1.Panels(0).Text)
            Assert.Equal(Now.ToLongDateString, form.StatusBar1.Panels(2).Text)
            Dim panels = form.StatusBar1.Panels.Cast(Of StatusBarPanel)().Sum(Function(p) p.Width)
            Assert.Equal(265, form.Height)
            ' mnuDefault, which Load clicks last, adds 35 to a window whose panel is under 213 high.
            Assert.Equal(panels + 30 + If(form.Panel1.Height < 213, 35, 0), form.Width)
            ' The window's right edge sits on the right edge of its screen.
            Assert.Equal(Screen.GetBounds(form).Width, form.Right)
            Assert.True(form.chkStayontop.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub StartWithoutNotesMakesTheFolderAndShowsNoIcon()
        Using form = Start()
            Assert.True(Directory.Exists(Notes))
            Assert.Equal("0", form.lblNoteCount.Text)
            Assert.False(form.nIcon.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub MinutesChosenAreKeptForTheNextStart()
        Using first = Start()
            first.cboMinutes.SelectedItem = "15"
        End Using
        ' Choosing 15 and then disposing the first form has already written Minutes=15 before the
        ' next start reads it.
        Assert.Equal("15", ReadSetting())
        Using form = Restart()
            Assert.Equal("15", form.cboMinutes.Text)
            Raise(form.imgSettings, "Click", EventArgs.Empty)
            Assert.Equal(312, form.Height)
            Assert.False(form.imgSettings.Visible)
            form.cmdSet.PerformClick()
            ' The settings image grows the window to 312 and hides itself. Set shrinks the window
            ' to 193 and shows the image again.
            Assert.Equal(193, form.Height)
            Assert.True(form.imgSettings.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ASecondCopySaysOneIsRunningAndEnds()
        Dim folder = AppDomain.CurrentDomain.BaseDirectory
        ' Each copy runs as a separate process, the file named DKNoteMinder in the test folder,
        ' given the exe's quoted path, so the program's single-instance check sees two copies.
        Dim start = Function() Process.Start(Path.Combine(folder, "DKNoteMinder"), """" & Path.Combine(folder, "DKNoteMinder.exe") & """")
        Dim first = start()
        Try
            Assert.True(PumpUntil(Function() Windows().Length = 1))
            Dim main = Windows()
            Dim second = start()
            Assert.True(PumpUntil(Function() Windows().Length = 2))
            ' The one window that is new after the second start is its box, and Return answers it
            ' so that the second copy can end while the first keeps running.
            Xdotool("windowfocus --sync " & Windows().Except(main).Single() & " key Return")
            Assert.True(second.WaitForExit(5000))
            Assert.False(first.HasExited)
        Finally
            ' Killing the first copy in Finally keeps a failed assert from leaving its window open
            ' for the tests that follow.
            If Not first.HasExited Then first.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub StatusBarFollowsCapsLock()
        Using form = Start()
            ' These are real Caps Lock presses on the X display, so the panel is read only after
            ' PumpUntil has pumped messages.
            Xdotool("key Caps_Lock")
            Assert.True(PumpUntil(Function() form.StatusBar1.Panels(0).Text = "Caps On"))
            Xdotool("key Caps_Lock")
            Assert.True(PumpUntil(Function() form.StatusBar1.Panels(0).Text = "Caps Off"))
            Assert.Equal(Now.ToShortTimeString, form.StatusBar1.Panels(3).Text)
        End Using
    End Sub

    ''' <summary>The shown windows titled DKNoteMinder on the display, main windows and boxes alike.</summary>
    Private Function Windows() As String()
        ' xdotool prints one window id per line, and RemoveEmptyEntries drops the empty piece
        ' after the final newline.
        Return Xdotool("search --onlyvisible --name ^DKNoteMinder$").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private Function Xdotool(arguments As String) As String
        Return Output("xdotool", arguments)
    End Function

    Private Function ReadSetting() As String
        ' "Minutes=" is 8 characters long, so Substring(8) leaves only the value, and Single fails
        ' unless exactly one such line exists.
        Return File.ReadAllLines(Settings).Single(Function(l) l.StartsWith("Minutes=")).Substring(8)
    End Function
End Class
