' Starts the program: sets blnComArg for a lone "/auto" argument, shows frmMain, then runs the
' message loop.
Namespace Junk_Cleaner
Module SubMain
    Public blnComArg As Boolean = False
    <STAThread()>
    Sub Main(ByVal comArg() As String)
        Application.EnableVisualStyles()
        If comArg.Length = 1 AndAlso comArg(0).ToLower = "/auto" Then
            blnComArg = True
        End If
        Dim objfrmMain As New frmMain
        objfrmMain.Show()
        Application.Run()
    End Sub
End Module
End Namespace
