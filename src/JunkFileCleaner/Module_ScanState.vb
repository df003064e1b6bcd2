Namespace JunkFileCleaner
Module Module_ScanState

    ''' <summary>
    ''' The lists and the delete settings that frmMain shares with the scan dialog.
    ''' </summary>
    Public Structure ScanState
        Public removed_file_paths As ArrayList
        Public scanned_file_paths As ArrayList
        Public disks As ArrayList               'Drives the scan dialog walks
        Public strDeleteType As String          'A name of enumDeleteMethod
        Public strMovePath As String
    End Structure

    Public objScanState As ScanState

    ''' <summary>
    ''' True while the scan dialog runs a scan.
    ''' </summary>
    Public bScanning As Boolean

End Module
End Namespace
