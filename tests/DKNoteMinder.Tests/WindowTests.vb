Imports System.IO

''' <summary>
''' Covers frmAlert as a window: its default placement and border styles, staying on top, hiding to
''' the tray from Exit, the close box or the picture, quitting from the tray menu, the calendar and
''' About boxes, link clicks, and loadForm's shown forms. Modal boxes are answered through Run. The
''' calendar and About replies click each box's own OK, so the test can then check that the box was
''' hidden. The resize test reads the X window manager hints directly with xwininfo and xprop.
''' </summary>
Public Class WindowTests
    <Fact>
    Public Sub DefaultSizeableAndStayOnTopSetTheWindow()
        Using form = Start()
            Dim width = form.Width
            form.cmdExpand.PerformClick()
            ' Default undoes the expanded list: the height goes back to 265, the width is kept,
            ' the list is hidden and the right edge returns to the screen's edge.
            form.mnuDefault.PerformClick()
            Assert.Equal(265, form.Height)
            Assert.Equal(width, form.Width)
            Assert.False(form.ListBox1.Visible)
            Assert.Equal(Screen.GetBounds(form).Width, form.Right)

            form.mnuSizeable.PerformClick()
            ' Each Sizeable click flips the border between Sizable and FixedSingle, with the
            ' menu's check mark following.
            Assert.Equal(FormBorderStyle.Sizable, form.FormBorderStyle)
            Assert.True(form.mnuSizeable.Checked)
            form.mnuSizeable.PerformClick()
            Assert.Equal(FormBorderStyle.FixedSingle, form.FormBorderStyle)

            form.mnuStayontop.PerformClick()
            Assert.True(form.mnuStayontop.Checked)
            Assert.True(form.mTop)
            Dim said = Run(Sub() Raise(form.chkStayontop, "Click", EventArgs.Empty), Press(DialogResult.OK))
            ' mTop was set by the menu, so the check box click shows the value now off and clears
            ' the box.
            Assert.Equal({"mTop = False"}, said)
            Assert.False(form.chkStayontop.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub SizeableLetsTheWindowManagerGrowTheWindow()
        Using form = Start()
            form.mnuSizeable.PerformClick()
            Application.DoEvents()
            ' Mono keeps the size hints on the client window's parent, the window that the manager frames.
            Dim frame = Text.RegularExpressions.Regex.Match(Output("xwininfo", "-tree -id " & form.Handle.ToInt64()), "Parent window id: (0x[0-9a-f]+)").Groups(1).Value
            Dim hints = Output("xprop", "-id " & frame & " WM_NORMAL_HINTS")
            Dim largest = Text.RegularExpressions.Regex.Match(hints, "maximum size: (\d+) by (\d+)")
            ' Resizing is possible only if the frame's maximum size is larger than the window in
            ' both directions; the hints text is passed as the failure message.
            Assert.True(CInt(largest.Groups(1).Value) > form.Width AndAlso CInt(largest.Groups(2).Value) > form.Height, hints)
        End Using
    End Sub

    <Fact>
    Public Sub ExitOffersToSaveThenFadesToTheTrayAndTheTrayShowsItAgain()
        Using form = Start()
            form.RichTextBox1.Text = "unsaved"
            ' Yes leads to SaveFileDialog1 with left.rtf, and the save happens before the window
            ' fades.
            Dim said = Run(Sub() form.mnuExitDKNoteMinder.PerformClick(), Press(DialogResult.Yes), Type(form.SaveFileDialog1, "left.rtf"))
            Assert.Equal({"Do you want to save the changes?"}, said)
            Assert.True(File.Exists(Path.Combine(Notes, "left.rtf")))
            Assert.True(PumpUntil(Function() Not form.Visible))
            ' After the fade the window is hidden, and its opacity is back at 1.0, so it is fully
            ' visible the next time it is shown.
            Assert.Equal(1.0, form.Opacity)

            Raise(form.nIcon, "Click", EventArgs.Empty)
            Assert.True(form.Visible)
            ' Each click on the tray icon flips the window between shown and hidden.
            Raise(form.nIcon, "Click", EventArgs.Empty)
            Assert.True(PumpUntil(Function() Not form.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub CloseBoxAndPictureHideInsteadOfClosing()
        Using form = Start()
            form.Close()
            ' Close leaves the form undisposed and only hides it, and a click on Image1 hides it
            ' the same way.
            Assert.False(form.IsDisposed)
            Assert.True(PumpUntil(Function() Not form.Visible))
            form.Show()
            Raise(form.Image1, "Click", EventArgs.Empty)
            Assert.True(PumpUntil(Function() Not form.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub TrayExitQuitsAfterTheSameOffer()
        Using form = Start("a.rtf")
            form.RichTextBox1.Text = "unsaved"
            Dim said = Run(Sub() form.mnuExit.PerformClick(), Press(DialogResult.No))
            Assert.Equal({"Do you want to save the changes?"}, said)
            ' Exit from the tray menu, unlike the window's Exit, disposes the form and hides the
            ' tray icon after the save question.
            Assert.True(form.IsDisposed)
            Assert.False(form.nIcon.Visible)
            ' The click of the same right click on the tray icon comes after the menu's Exit.
            Raise(form.nIcon, "Click", EventArgs.Empty)
        End Using
    End Sub

    <Fact>
    Public Sub CalendarOpensFromTheMenuAndTheDatePanelAndOkHidesIt()
        Using form = Start()
            Dim shown As New List(Of Form)
            Dim ok = Sub(box As Form)
                         shown.Add(box)
                         ' The reply records each calendar box and closes it with its own OK
                         ' button.
                         CType(box, frmCal).cmdOK.PerformClick()
                     End Sub
            Run(Sub() form.mnuCalendar.PerformClick(), ok)
            ' A left click on panel 2, the date panel, also opens the calendar. That second box is
            ' the form's fCal, and the main form is enabled again once it closes.
            Run(Sub() Raise(form.StatusBar1, "PanelClick", New StatusBarPanelClickEventArgs(form.StatusBar1.Panels(2), MouseButtons.Left, 1, 0, 0)), ok)
            Assert.Equal(2, shown.Count)
            Assert.All(shown, Sub(calendar) Assert.False(calendar.Visible))
            Assert.Same(form.fCal, shown(1))
            Assert.True(form.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheNameAndVersionFromBothMenus()
        Using form = Start()
            Dim shown As New List(Of frmAbout)
            Dim ok = Sub(box As Form)
                         shown.Add(CType(box, frmAbout))
                         CType(box, frmAbout).cmdOK.PerformClick()
                     End Sub
            Run(Sub() form.mnuAboutDKNoteMinder.PerformClick(), ok)
            Run(Sub() form.mnuAbout.PerformClick(), ok)
            Assert.Equal(2, shown.Count)
            ' Both About menus show frmAbout, filled with the product name and a version starting
            ' with 1.0.
            Assert.Equal("DKNoteMinder", shown(0).lblName.Text)
            Assert.StartsWith("Version 1.0", shown(0).lblVersion.Text)
            Assert.All(shown, Sub(about) Assert.False(about.Visible))
        End Using
    End Sub

    <Fact>
    Public Sub LinkGoesToTheDesktop()
        Dim log = Record("xdg-open")
        Using form = Start()
            Raise(form.RichTextBox1, "LinkClicked", New LinkClickedEventArgs("http://example.com/a?b=1#c"))
            Assert.True(PumpUntil(Function() File.Exists(log)))
            ' The link's query and fragment reach xdg-open unchanged.
            Assert.Equal("http://example.com/a?b=1#c", File.ReadAllText(log).Trim())
        End Using
    End Sub

    <Fact>
    Public Sub LoadFormShowsTheKeptForm()
        Dim calendar As New frmCal
        Try
            colForms.Add(calendar, "calendar")
            ' loadForm shows the form kept in colForms under that key. Finally removes and
            ' disposes it so that later tests do not see it.
            loadForm("calendar")
            Assert.True(calendar.Visible)
        Finally
            colForms.Remove("calendar")
            calendar.Dispose()
        End Try
    End Sub
End Class
