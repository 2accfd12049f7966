''' <summary>
''' Drives the Edit and Format menus and the find/replace panel of a freshly started frmAlert, each
''' test starting from an empty notes folder through Start. Menu items and buttons are clicked with
''' PerformClick. Any modal dialog or message box a click opens is answered by Run with Press, and
''' Run's returned list holds only the message-box texts. After each click the test checks the
''' RichTextBox's text, selection, font, colours or wrapping.
''' </summary>
Public Class EditTests
    <Fact>
    Public Sub CutCopyPasteSelectAllAndUndoEditTheNote()
        Using form = Start()
            form.RichTextBox1.Text = "hello world"
            form.RichTextBox1.Select(0, 6)
            ' Copy puts the 6 selected characters "hello " on the clipboard, and the context-menu
            ' Cut then removes that same selection, leaving "world".
            form.mnuCopy.PerformClick()
            Assert.Equal("hello ", Clipboard.GetText())
            form.cmnuCut.PerformClick()
            Assert.Equal("world", form.RichTextBox1.Text)
            form.mnuUndo.PerformClick()
            Assert.Equal("hello world", form.RichTextBox1.Text)
            ' Length 11 puts the caret just after "hello world" with nothing selected, so Paste
            ' inserts after the text instead of replacing part of it.
            form.RichTextBox1.Select(11, 0)
            form.mnuPaste.PerformClick()
            Assert.StartsWith("hello worldhello ", form.RichTextBox1.Text)
            form.mnuSelectAll.PerformClick()
            Assert.Equal(form.RichTextBox1.TextLength, form.RichTextBox1.SelectionLength)
        End Using
    End Sub

    <Fact>
    Public Sub FormatSetsFontColoursAndWordWrap()
        Using form = Start()
            form.RichTextBox1.Text = "styled"
            form.RichTextBox1.SelectAll()
            form.FontDialog1.Font = New Font("Arial", 14)
            ' The dialog's Font is set before the click, so pressing OK hands back 14-point Arial,
            ' which applies to the whole selection made above.
            Run(Sub() form.mnuFont.PerformClick(), Press(DialogResult.OK))
            Assert.Equal(14, form.RichTextBox1.SelectionFont.Size)
            form.ColorDialog1.Color = Color.Red
            Run(Sub() form.mnuFontColor.PerformClick(), Press(DialogResult.OK))
            ' Colours are compared as ARGB values because Color equality also compares whether a
            ' colour is named, and a colour read back from the control need not be.
            Assert.Equal(Color.Red.ToArgb(), form.RichTextBox1.SelectionColor.ToArgb())
            form.ColorDialog1.Color = Color.Blue
            ' mnuFontColor changed only the selection's colour, while mnuForeColor and
            ' mnuBackcolor set the colours of the whole box.
            Run(Sub() form.mnuForeColor.PerformClick(), Press(DialogResult.OK))
            Assert.Equal(Color.Blue.ToArgb(), form.RichTextBox1.ForeColor.ToArgb())
            form.ColorDialog1.Color = Color.Yellow
            Run(Sub() form.mnuBackcolor.PerformClick(), Press(DialogResult.OK))
            Assert.Equal(Color.Yellow.ToArgb(), form.RichTextBox1.BackColor.ToArgb())

            ' Word wrap starts on, and each click flips both the box's WordWrap and the menu's
            ' check mark together.
            form.mnuwordwrap.PerformClick()
            Assert.False(form.RichTextBox1.WordWrap)
            Assert.False(form.mnuwordwrap.Checked)
            form.mnuwordwrap.PerformClick()
            Assert.True(form.RichTextBox1.WordWrap)
            Assert.True(form.mnuwordwrap.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub TimeStampPutsTheDateAndTimeIntoTheNote()
        Using form = Start()
            form.RichTextBox1.Text = "met at "
            form.mnuTimeDate.PerformClick()
            ' "met at " is 7 characters long, so everything from index 7 on is the inserted stamp,
            ' and CDate fails unless it parses as a date.
            Dim stamp = CDate(form.RichTextBox1.Text.Substring(7))
            Assert.InRange(stamp, Now.AddMinutes(-1), Now)
        End Using
    End Sub

    <Fact>
    Public Sub FindNextSelectsEachMatchThenEndsTheSearch()
        Using form = Start()
            Dim width = form.Width
            form.mnuFindReplace.PerformClick()
            Assert.True(form.GroupBox1.Visible)
            ' Showing the find/replace group box widens the window by 265 pixels.
            Assert.Equal(width + 265, form.Width)
            form.RichTextBox1.Text = "abc abcabc"
            form.TextBox1.Text = "abc"
            form.cmdFindNext.PerformClick()
            Assert.Equal(0, form.RichTextBox1.SelectionStart)
            form.cmdFindNext.PerformClick()
            ' In "abc abcabc" the matches start at 0, 4 and 7, and each Find Next selects the next
            ' one, 3 characters long.
            Assert.Equal(4, form.RichTextBox1.SelectionStart)
            Assert.Equal(3, form.RichTextBox1.SelectionLength)
            ' The match right after the last one, which ends the note.
            Assert.Empty(Run(Sub() form.cmdFindNext.PerformClick(), Press(DialogResult.OK)))
            Assert.Equal(7, form.RichTextBox1.SelectionStart)
            ' With no match after index 7, the fourth click shows the single box "End of search".
            Assert.Equal({"End of search"}, Run(Sub() form.cmdFindNext.PerformClick(), Press(DialogResult.OK)))

            ' Cancel hides the panel, gives back the 265 pixels, clears the search text and
            ' disables Find Next.
            form.cmdCancel.PerformClick()
            Assert.False(form.GroupBox1.Visible)
            Assert.Equal(width, form.Width)
            Assert.Equal("", form.TextBox1.Text)
            Assert.False(form.cmdFindNext.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ReplaceAllReplacesEveryMatchOrSaysNotFound()
        Using form = Start()
            form.mnuFindReplace.PerformClick()
            form.RichTextBox1.Text = "abc abc xyz"
            form.TextBox1.Text = "abc"
            form.TextBox2.Text = "q"
            Run(Sub() form.cmdReplaceAll.PerformClick(), Press(DialogResult.OK))
            ' Every "abc" is replaced in one click, and the OK reply answers whatever box Replace
            ' All shows.
            Assert.Equal("q q xyz", form.RichTextBox1.Text)
            form.TextBox1.Text = "zzz"
            ' When nothing matches, the only box names the search text and the note is left as it
            ' was.
            Assert.Equal({"zzz not found."}, Run(Sub() form.cmdReplaceAll.PerformClick(), Press(DialogResult.OK)))
            Assert.Equal("q q xyz", form.RichTextBox1.Text)
            ' Replacing with nothing also reaches the matches that follow at the same place.
            form.RichTextBox1.Text = "x--y"
            form.TextBox1.Text = "-"
            form.TextBox2.Text = ""
            Run(Sub() form.cmdReplaceAll.PerformClick(), Press(DialogResult.OK))
            ' "x--y" becomes "xy": after the first dash is removed, the second one sits at the
            ' same index and must still be found.
            Assert.Equal("xy", form.RichTextBox1.Text)
        End Using
    End Sub
End Class
