' Shows the main form and runs the message loop; a sole "/auto" argument, in any case, makes the
' form invisible and hidden from the taskbar, and sets bLoadSettings.
Namespace JunkFileCleaner
Module SubMain
    Public bLoadSettings As Boolean = False
    <STAThread()> _
    Public Sub Main(ByVal comArg As String())
        System.Windows.Forms.Application.EnableVisualStyles()
        Dim f As frmMain = New JunkFileCleaner.frmMain
        If comArg.Length = 1 Then
            If comArg(0).ToLower = "/auto" Then
                f.Opacity = 0
                f.ShowInTaskbar = False
                bLoadSettings = True
            End If
        End If
        f.Show()
        ' Without a form argument, the loop doesn't end when the form closes.
        System.Windows.Forms.Application.Run()
    End Sub
End Module
End Namespace
