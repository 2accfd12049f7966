Imports System.IO

''' <summary>
''' Exercises how frmAlert opens, saves, lists and deletes notes in the notes folder. Start fills
''' that folder with small RTF files whose text reads "text of &lt;name&gt;". Save prompts and file
''' dialogs are answered through Run, with Press for buttons and Type for file names. The rule
''' checked throughout is that edited text raises "Do you want to save the changes?" before the
''' editor's note is replaced, while a note that was just opened or saved counts as unchanged.
''' Record puts a logging script first on PATH, so a test can read back which path was handed to
''' xdg-open or wordpad.exe.
''' </summary>
Public Class NoteTests
    <Fact>
    Public Sub NewOffersToSaveUnsavedTextThenEmptiesTheEditor()
        Using form = Start()
            form.RichTextBox1.Text = "first words"
            ' Yes leads on to SaveFileDialog3, where Type enters kept.rtf. Only the question comes
            ' back in the list, because Run collects a text only from a window that has a
            ' UIAMessage property.
            Dim said = Run(Sub() form.mnuNew.PerformClick(), Press(DialogResult.Yes), Type(form.SaveFileDialog3, "kept.rtf"))
            Assert.Equal({"Do you want to save the changes?"}, said)
            Assert.Contains("first words", File.ReadAllText(Path.Combine(Notes, "kept.rtf")))
            Assert.Equal("", form.RichTextBox1.Text)
            ' After New, the editor is empty and the current-file label reads "New".
            Assert.Equal("New", form.lblCurrentfile.Text)

            form.RichTextBox1.Text = "thrown away"
            Run(Sub() form.mnuNew.PerformClick(), Press(DialogResult.No))
            ' Answering No writes nothing, so the folder still holds only kept.rtf.
            Assert.Equal({"kept.rtf"}, Directory.GetFiles(Notes).Select(AddressOf Path.GetFileName))
            Assert.Equal("", form.RichTextBox1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OpenLoadsTheChosenNoteUnchanged()
        Using form = Start("a.rtf")
            Run(Sub() form.mnuOpen.PerformClick(), Type(form.OpenFileDialog1, "a.rtf"))
            ' Loading the RTF "{\rtf1\ansi text of a.rtf\par}" yields its plain text, and Trim
            ' drops the line break that \par adds.
            Assert.Equal("text of a.rtf", form.RichTextBox1.Text.Trim())
            Assert.Equal("a.rtf", form.lblCurrentfile.Text)
            ' A note that was just opened has no unsaved change, so New asks nothing and the Yes
            ' reply is never used.
            Assert.Empty(Run(Sub() form.mnuNew.PerformClick(), Press(DialogResult.Yes)))
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesANamedNoteAndAsksANameForANewOne()
        Using form = Start("a.rtf")
            form.RichTextBox1.Text = "new text"
            ' The editor's note is still "New" although a.rtf exists, so Save asks for a name in
            ' SaveFileDialog3, and the new name also joins the list.
            Run(Sub() form.mnuSave.PerformClick(), Type(form.SaveFileDialog3, "b.rtf"))
            Assert.Equal("b.rtf", form.lblCurrentfile.Text)
            Assert.Contains("b.rtf", form.ListBox1.Items.Cast(Of String))

            form.RichTextBox1.Text = "changed text"
            ' Now that the note has a name, Save writes b.rtf directly and opens no dialog.
            form.mnuSave.PerformClick()
            Assert.Contains("changed text", File.ReadAllText(Path.Combine(Notes, "b.rtf")))
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsWritesUnderTheChosenName()
        Using form = Start("a.rtf")
            form.RichTextBox1.Text = "copy"
            Run(Sub() form.mnuSaveAs.PerformClick(), Type(form.SaveFileDialog1, "c.rtf"))
            Assert.Contains("copy", File.ReadAllText(Path.Combine(Notes, "c.rtf")))
            Assert.Equal("c.rtf", form.lblCurrentfile.Text)
            ' Save As writes through SaveFileDialog1, and the count becomes 2 because the folder
            ' now holds a.rtf and c.rtf.
            Assert.Equal("2", form.lblNoteCount.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ExpandShowsAndHidesTheList()
        Using form = Start("a.rtf")
            Dim height = form.Height
            form.cmdExpand.PerformClick()
            Assert.True(form.ListBox1.Visible)
            Assert.True(form.lblNoteCount.Visible)
            Assert.Equal("^", form.cmdExpand.Text)
            ' Expand shows the list and the count, turns the button's text to "^" and adds 130
            ' pixels of height. mnuFileList reverses all three.
            Assert.Equal(height + 130, form.Height)
            form.mnuFileList.PerformClick()
            Assert.False(form.ListBox1.Visible)
            Assert.Equal("v", form.cmdExpand.Text)
            Assert.Equal(height, form.Height)
        End Using
    End Sub

    <Fact>
    Public Sub DoubleClickAndDropOpenANote()
        Using form = Start("a.rtf", "b.rtf")
            Raise(form.ListBox1, "DoubleClick", EventArgs.Empty)
            ' With no list item selected, a double click opens nothing, so the label still reads
            ' "New".
            Assert.Equal("New", form.lblCurrentfile.Text)
            form.ListBox1.SelectedItem = "b.rtf"
            Raise(form.ListBox1, "DoubleClick", EventArgs.Empty)
            Assert.Equal("text of b.rtf", form.RichTextBox1.Text.Trim())
            Assert.Equal("b.rtf", form.lblCurrentfile.Text)
            form.RichTextBox1.AppendText("!")
            ' The drop carries "a.rtf" as plain text. Because "!" was appended to the open note,
            ' the drop first asks to save, and after No it loads a.rtf.
            Assert.Equal({"Do you want to save the changes?"}, Run(Sub() Raise(form.RichTextBox1, "DragDrop", Dropped("a.rtf")), Press(DialogResult.No)))

            Assert.Equal("text of a.rtf", form.RichTextBox1.Text.Trim())
            Assert.Equal("a.rtf", form.lblCurrentfile.Text)

            ' The first edit after a drop counts as unsaved too.
            form.RichTextBox1.AppendText("!")
            ' For a name that does not exist in the folder, the save question comes first
            ' (answered No), and then a box starting "Drag Drop - Error:" appears (answered OK).
            Dim said = Run(Sub() Raise(form.RichTextBox1, "DragDrop", Dropped("none.rtf")), Press(DialogResult.No), Press(DialogResult.OK))
            Assert.Equal("Do you want to save the changes?", said(0))
            Assert.StartsWith("Drag Drop - Error:", said(1))
        End Using
    End Sub

    <Fact>
    Public Sub ListMenuOpensAndDeletesButNotTheOpenNote()
        Using form = Start("a.rtf", "b.rtf")
            ' With no name selected, Open and Delete do nothing.
            Assert.Empty(Run(Sub() form.mnuListboxOpen.PerformClick(), Press(DialogResult.OK)))
            form.mnuListboxdel.PerformClick()
            Assert.Equal(2, Directory.GetFiles(Notes).Length)

            form.ListBox1.SelectedItem = "a.rtf"
            form.mnuListboxOpen.PerformClick()
            Assert.Equal("a.rtf", form.lblCurrentfile.Text)
            Assert.Equal("text of a.rtf", form.RichTextBox1.Text.Trim())
            form.RichTextBox1.AppendText("!")

            Dim said = Run(Sub() form.mnuListboxdel.PerformClick(), Press(DialogResult.OK))
            ' The open note a.rtf is refused with a box and stays on disk, even though the
            ' editor's copy has an unsaved "!".
            Assert.Equal({"File: a.rtf is open, it can not be deleted."}, said)
            Assert.True(File.Exists(Path.Combine(Notes, "a.rtf")))

            form.ListBox1.SelectedItem = "b.rtf"
            said = Run(Sub() form.mnuListboxdel.PerformClick(), Press(DialogResult.Yes))
            ' A note that is not open is deleted only after Yes confirms, and it leaves both the
            ' folder and the list.
            Assert.Equal({"Do you want to delete file: b.rtf?"}, said)
            Assert.False(File.Exists(Path.Combine(Notes, "b.rtf")))
            Assert.Equal({"a.rtf"}, form.ListBox1.Items.Cast(Of String))
            ' Deleting another note leaves the open one's edit unsaved.
            Assert.Equal({"Do you want to save the changes?"}, Run(Sub() form.mnuNew.PerformClick(), Press(DialogResult.No)))

            ' A note that LoadFile cannot read is read as plain text, under its own name.
            form.ListBox1.SelectedItem = "a.rtf"
            form.mnuListboxOpen.PerformClick()
            ' VB strings keep the backslash as written, so the file holds the characters it\'s
            ' plain, and the assert below checks they come through unchanged rather than read as
            ' an RTF escape.
            File.WriteAllText(Path.Combine(Notes, "t.txt"), "it\'s plain")
            ' The list is reloaded so that t.txt appears in it and can be selected.
            form.cmdLoadFiles.PerformClick()
            form.ListBox1.SelectedItem = "t.txt"
            Assert.StartsWith("File List Open - Error:", Run(Sub() form.mnuListboxOpen.PerformClick(), Press(DialogResult.OK)).Single())
            Assert.Equal("it\'s plain", form.RichTextBox1.Text)
            Assert.Equal("t.txt", form.lblCurrentfile.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ListButtonsAddTextNotesEmptyTheListAndFindTheFolder()
        Using form = Start("a.rtf", "t.txt")
            form.cmdLoadFiles.PerformClick()
            ' Load Files lists .txt notes as well as .rtf ones.
            Assert.Equal({"a.rtf", "t.txt"}, form.ListBox1.Items.Cast(Of String))
            form.cmdRemovefilenames.PerformClick()
            Assert.Empty(form.ListBox1.Items)
            form.cmdDirExists.PerformClick()
            ' Remove File Names empties only the list, and the folder check then puts the folder's
            ' name in the label.
            Assert.Equal("notes", form.lblCurrentfile.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OpenWithHandsTheSelectedNoteToTheDesktop()
        Dim log = Record("xdg-open")
        Using form = Start("a.rtf")
            form.cmdSendtoWrdpad.PerformClick()
            ' Before a list item is selected, the button hands nothing to xdg-open, so no log is
            ' written.
            Assert.False(File.Exists(log))
            form.ListBox1.SelectedItem = "a.rtf"
            form.cmdSendtoWrdpad.PerformClick()
            ' The hand-off runs in another process, so PumpUntil waits up to five seconds for the
            ' log, which should hold the note's full path.
            Assert.True(PumpUntil(Function() File.Exists(log)))
            Assert.Equal(Path.Combine(Notes, "a.rtf"), File.ReadAllText(log).Trim())
        End Using
    End Sub

    <Fact>
    Public Sub PrintHandsTheSelectedNoteToWordpadAndNeedsOne()
        Dim log = Record("wordpad.exe")
        Using form = Start("a.rtf")
            Dim said = Run(Sub() form.mnuPrint.PerformClick(), Press(DialogResult.OK))
            ' With no list item selected, Print only shows this message.
            Assert.Equal({"You must select a file from list first."}, said)
            form.ListBox1.SelectedItem = "a.rtf"
            form.mnuPrint.PerformClick()
            Assert.True(PumpUntil(Function() File.Exists(log)))
            ' Unlike the xdg-open test, the path expected here is joined with a backslash rather
            ' than with Path.Combine.
            Assert.Equal(Folder & "\notes\a.rtf", File.ReadAllText(log).Trim())
        End Using
    End Sub

    Private Function Dropped(name As String) As DragEventArgs
        ' The drag data is the file name as plain text, at position 0,0 with no keys held, and
        ' Copy is both allowed and chosen.
        Return New DragEventArgs(New DataObject(DataFormats.Text, name), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
    End Function
End Class
