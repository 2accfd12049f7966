Public Class frmCal

    ''' <summary>
    ''' Gives system flat style to buttons at every depth below the given control, so they draw with
    ''' the operating system's theme.
    ''' </summary>
    Private Sub RecursivelyFormatForWinXP(ByVal control As Control)
        Dim i As Integer
        For i = 0 To control.Controls.Count - 1
            ' BaseType matches only classes deriving directly from ButtonBase, such as Button;
            ' deeper subclasses are skipped.
            If control.Controls(i).GetType().BaseType() Is GetType(System.Windows.Forms.ButtonBase) Then
                CType(control.Controls(i), System.Windows.Forms.ButtonBase).FlatStyle = FlatStyle.System
            End If
            If control.Controls.Count > 0 Then
                RecursivelyFormatForWinXP(control.Controls(i))
            End If
        Next

    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Hides rather than closes, so the same instance stays alive and can be shown again. The
        ' result ends ShowDialog as a close would; under Mono a hide alone leaves the other forms
        ' disabled.
        Me.DialogResult = DialogResult.OK
        Me.Hide()
    End Sub

    Private Sub frmCal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        For i = 0 To Me.Controls.Count - 1
            If Me.Controls(i).GetType().BaseType() Is GetType(System.Windows.Forms.ButtonBase) Then
                CType(Me.Controls(i), System.Windows.Forms.ButtonBase).FlatStyle = FlatStyle.System
            End If
            Call RecursivelyFormatForWinXP(Me.Controls(i))
        Next i
    End Sub
End Class
