''' <summary>
''' Holds values shared across the program, ANSI declarations of the Win32 INI-file read and write
''' functions, and a keyed collection of form instances that loadForm looks up and shows.
''' </summary>
Module Module1


    Public xMinutes As Integer
    Public mTop As Boolean
    Public CheckFrequency As Integer
    Public ExitDKNoteMinder As Boolean
    Public WasDragDrop As Boolean



    ''' <summary>
    ''' The caller passes lpReturnedString as a buffer of nSize characters already filled, and the
    ''' result is the count of characters copied into it.
    ''' </summary>
    Public Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Int32, ByVal lpFileName As String) As Int32
    Public Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Int32

    '// Holds references to loaded forms
    Public colForms As New Collection

    ''' <summary>
    ''' The key must already be in colForms, since a missing key raises an error.
    ''' </summary>
    Public Sub loadForm(ByRef strFormName As String)

        Dim frmLoad As Form

        '// Load the form from the Forms collection
        frmLoad = colForms(strFormName)
        ' Show is modeless, so loadForm returns at once.
        frmLoad.Show()
    End Sub

End Module
