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

    ''' <summary>Runs act; the first modal window it opens is handed to reply.</summary>
    Public Sub WhenModal(reply As Action(Of Form), act As Action)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms
                                       If open.Modal AndAlso open.Visible Then
                                           timer.Stop()
                                           reply(open)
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
    End Sub

    ''' <summary>Runs act and answers the message box it shows; returns that box's text, or Nothing.</summary>
    Public Function Answer(result As DialogResult, act As Action) As String
        Dim said As String = Nothing
        WhenModal(Sub(box)
                      said = CStr(box.GetType().GetProperty("UIAMessage", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box, Nothing))
                      box.DialogResult = result
                  End Sub, act)
        Return said
    End Function

    ''' <summary>Runs act and types fileName into the file dialog it opens, then presses Open or Save.</summary>
    Public Sub Choose(dialog As FileDialog, fileName As String, act As Action)
        WhenModal(Sub(box)
                      Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                      CType(field("fileNameComboBox"), ComboBox).Text = fileName
                      CType(field("openSaveButton"), Button).PerformClick()
                  End Sub, act)
    End Sub

    ''' <summary>A mouse click on a control that has no PerformClick.</summary>
    Public Sub ClickOn(control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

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
