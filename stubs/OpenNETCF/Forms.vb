' Stand-in for OpenNETCF.Windows.Forms.Clipboard and OpenNETCF.Diagnostics.Process of the Pocket PC
' library: they hand on to the Windows Forms clipboard and to System.Diagnostics.Process.

Namespace OpenNETCF.Windows.Forms

    Public NotInheritable Class Clipboard
        Private Sub New()
        End Sub

        Public Shared Sub SetClipboardText(ByVal text As String)
            If String.IsNullOrEmpty(text) Then
                System.Windows.Forms.Clipboard.Clear()
            Else
                System.Windows.Forms.Clipboard.SetText(text)
            End If
        End Sub

        Public Shared Function GetClipboardText() As String
            Return System.Windows.Forms.Clipboard.GetText()
        End Function
    End Class

End Namespace

Namespace OpenNETCF.Diagnostics

    Public NotInheritable Class Process
        Private Sub New()
        End Sub

        Public Shared Function Start(ByVal fileName As String, ByVal arguments As String) As System.Diagnostics.Process
            Dim info As New System.Diagnostics.ProcessStartInfo(fileName, arguments)
            info.UseShellExecute = False
            Return System.Diagnostics.Process.Start(info)
        End Function
    End Class

End Namespace
