Namespace JunkFileCleaner
Public Class frmScanning
    ''' <summary>
    ''' Set by frmMain_Load; the scan lists its finds in this form's livScanFile.
    ''' </summary>
    Public Shared objFrmMain As frmMain

    ''' <summary>
    ''' The scan runs once the dialog is on screen, asks nothing, and closes the dialog when done.
    ''' </summary>
    Private Sub frmScanning_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Call LoadOptions()
        bScanning = True
        objFrmMain.livScanFile.Items.Clear()
        Dim objScan As New MyClsScanDirAndFile(objFrmMain.livScanFile, lblPath, lblFound)
        ' On this machine some Windows folders don't exist; an exception ends that scan only.
        For Each strDisk As String In objScanState.disks
            Try
                objScan.StartScanFileorFolder(strDisk)
            Catch
            End Try
        Next
        Try
            objScan.StartScanOther()
        Catch
        End Try
        bScanning = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills objOptionsParameter from the stored settings, storing the defaults where none are.
    ''' </summary>
    Private Sub LoadOptions()
        If JunkFileExts Is Nothing Then SetDefaultJunkFileExts()
        If SkipFolders Is Nothing Then SetDefaultSkipFolders()
        With objOptionsParameter
            .Filter = New ArrayList
            For Each objExt As c_FileExt In JunkFileExts
                If objExt.Checked Then .Filter.Add("*" & objExt.Ext)
            Next
            .SkipFolders = New ArrayList(SkipFolders)
            .SkipSysFiles = IgnoreSystemFile
            .SkipReadOnly = IgnoreReadOnlyFile
            .ScanInvalidShortcut = FindInvalidShortcut
            .ScanMSI = FindInvalidInstallerFile
            .ScanTempDir = FindTempFolder
            .ScanDownloadedProgramFiles = FindDownloadedProgramFile
            .DeleteHotFixBackup = ClearHotfixBackupFile
            .ScanZeroByte = FindZeroByteFile
            .ScanInvalidStartMenu = FindInvalidStartMenu
            .ScanProgramFiles = FindInvalidProgramFilesFolder
            .ScanTempBurnFolder = FindTempBurnFolder
            .ScanNullDir = FindEmptyFolder
            .ScanUselessDir = FindInvalidFolder
        End With
    End Sub

End Class
End Namespace
