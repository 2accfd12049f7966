' Stand-in for the VB6 compatibility library (not to be had here): the folder of the exe and
' conversions between twips and pixels at the screen's vertical DPI, the members frmAlert calls.
Namespace Microsoft.VisualBasic.Compatibility

    Public NotInheritable Class VB6

        Private Const TwipsPerInch As Double = 1440

        Public Shared Function GetPath() As String
            Return System.Windows.Forms.Application.StartupPath
        End Function

        Public Shared Function TwipsToPixelsY(ByVal Y As Double) As Double
            Return Y * ScreenDpi() / TwipsPerInch
        End Function

        Public Shared Function PixelsToTwipsY(ByVal Y As Double) As Double
            Return Y * TwipsPerInch / ScreenDpi()
        End Function

        Private Shared Function ScreenDpi() As Double
            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromHwnd(System.IntPtr.Zero)
                Return g.DpiY
            End Using
        End Function

    End Class

End Namespace
