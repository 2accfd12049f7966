Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts frmAlert as Main does, in the folder of the running exe (under dotnet test, the test
''' host's), and answers its modal boxes and dialogs as a user would.
''' </summary>
Friend Module Ui
    Public ReadOnly Folder As String = Application.StartupPath
    Public ReadOnly Notes As String = Path.Combine(Folder, "notes")
    Public ReadOnly Settings As String = Path.Combine(Folder, "settings.ini")

    ''' <summary>A first start: no settings.ini, and a notes folder only when notes are given.</summary>
    Public Function Start(ParamArray noteNames() As String) As frmAlert
        If Directory.Exists(Notes) Then Directory.Delete(Notes, True)
        File.Delete(Settings)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "notes.ico"), Path.Combine(Folder, "notes.ico"), True)
        For Each name As String In noteNames
            Directory.CreateDirectory(Notes)
            File.WriteAllText(Path.Combine(Notes, name), "{\rtf1\ansi text of " & name & "\par}")
        Next
        Return Restart()
    End Function

    ''' <summary>Starts again over what the last start left beside the exe.</summary>
    Public Function Restart() As frmAlert
        Dim form As New frmAlert
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>
    ''' Runs act; each modal window it opens, in turn, is handed to the next reply. Returns the
    ''' texts of the message boxes among them.
    ''' </summary>
    Public Function Run(act As Action, ParamArray replies() As Action(Of Form)) As List(Of String)
        Dim said As New List(Of String)
        Dim handled As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms
                                       If open.Modal AndAlso open.Visible AndAlso handled.Count < replies.Length AndAlso handled.Add(open) Then
                                           Dim message = open.GetType().GetProperty("UIAMessage", BindingFlags.NonPublic Or BindingFlags.Instance)
                                           If message IsNot Nothing Then said.Add(CStr(message.GetValue(open, Nothing)))
                                           replies(handled.Count - 1)(open)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            act()
        Finally
            timer.Dispose()
        End Try
        Return said
    End Function

    ''' <summary>Answers a message box or dialog with a button.</summary>
    Public Function Press(result As DialogResult) As Action(Of Form)
        Return Sub(box) box.DialogResult = result
    End Function

    ''' <summary>Types fileName into a file dialog and presses Open or Save.</summary>
    Public Function Type(dialog As FileDialog, fileName As String) As Action(Of Form)
        Return Sub(box)
                   Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                   CType(field("fileNameComboBox"), ComboBox).Text = fileName
                   CType(field("openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    ''' <summary>Raises an event through its On method, as a click or drop would.</summary>
    Public Sub Raise(target As Object, eventName As String, args As EventArgs)
        target.GetType().GetMethod("On" & eventName, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    ''' <summary>
    ''' Puts a program of that name first on PATH that only writes down its arguments, so a test
    ''' sees what the form handed on; returns the file they are written to.
    ''' </summary>
    Public Function Record(program As String) As String
        Dim folder = Path.Combine(Path.GetTempPath(), "dknoteminder-tests")
        Dim log = Path.Combine(folder, program & ".log")
        Directory.CreateDirectory(folder)
        File.Delete(log)
        File.WriteAllText(Path.Combine(folder, program), "#!/bin/sh" & vbLf & "printf '%s\n' ""$*"" >> '" & log & "'" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(folder, program)).WaitForExit()
        Dim search = Environment.GetEnvironmentVariable("PATH")
        If Not search.StartsWith(folder) Then Environment.SetEnvironmentVariable("PATH", folder & ":" & search)
        Return log
    End Function

    ''' <summary>Runs an X tool to its end and returns what it printed.</summary>
    Public Function Output(program As String, arguments As String) As String
        Dim run = Process.Start(New ProcessStartInfo(program, arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim printed = run.StandardOutput.ReadToEnd()
        run.WaitForExit()
        Return printed
    End Function

    ''' <summary>Pumps messages until done is true or five seconds have passed.</summary>
    Public Function PumpUntil(done As Func(Of Boolean)) As Boolean
        Dim limit As Date = Now.AddSeconds(5)
        Do Until done() OrElse Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return done()
    End Function
End Module
