' Holds the global scan options, byte-to-size formatters and shared file and folder query helpers
' for a junk-file cleaner. Scan code reads its settings from one module-level OptionsParameter
' value and calls the MyClsGetFileDirInfo helpers per path to get sizes, timestamps and attribute
' flags for display or skip decisions. Every helper builds a fresh FileInfo or DirectoryInfo, so
' results reflect the disk at call time.
Imports System.IO
Namespace Junk_Cleaner
Module Module1

#Region " Options Dialog Global Instance "

    ''' <summary>
    ''' Single module-wide options value. Because OptionsParameter is a Structure, assigning it
    ''' elsewhere copies the Boolean and String fields, while the ArrayList fields still point at
    ''' the same lists.
    ''' </summary>
    Public objOptionsParameter As OptionsParameter

    ''' <summary>
    ''' The ArrayList fields start as Nothing and must be assigned before any code enumerates them.
    ''' </summary>
    Public Structure OptionsParameter
        Public SelectedDrivesOrFolder As ArrayList 				'Selected drives for scan
        Public Filter As ArrayList 								'Filter for scan
        Public SkipFolders As ArrayList 						'Folders need skip when scan
        Public ScanInvalidShortcut As Boolean				    'Scan invalid shortcut option
        Public ScanMSI As Boolean								'Scan Microsoft Installer Temporary Files
        Public ScanZeroByte As Boolean							'Scan zero byte files
        Public ScanTempDir As Boolean							'Scan Temp Dir forlder
        Public ScanUselessDir As Boolean							'Scan unnecessary folder
        Public ScanNullDir As Boolean
        Public ScanInvalidStartMenu As Boolean					'Scan invalid link in start menu
        Public ScanProgramFiles As Boolean                      'Scan invalid files in programfiles folder
        Public ScanDownloadedProgramFiles As Boolean            'Scan Windows\Downloaded Program Files
        Public ScanTempBurnFolder As Boolean                    'Scan the CD burning staging folder
        Public DeleteHotFixBackup As Boolean                    'Scan the update download folder
        Public SkipSysFiles As Boolean							'Skip system /readonly files
        Public SkipReadOnly As Boolean
        Public DeleteApplicationLog As Boolean
        Public DeleteSecurityLog As Boolean
        Public DeleteSystemLog As Boolean
        Public DeleteType As String								'Delete Type (Recycle /Delete/Move/Zero out/properties)
        Public MovePath As String								'The directory which files will be moved to
    End Structure
#End Region
    ''' <summary>
    ''' Divides by 1024 three times and keeps one decimal, e.g. 1610612736 bytes gives 1.5 and is
    ''' shown as "1.5"; 0 gives "0.0".
    ''' </summary>
    Public Function ByteToGB(ByVal lngByte As Long) As String
        ByteToGB = Format(lngByte / 1024 / 1024 / 1024, "###,###,##0.0")
    End Function
    ''' <summary>
    ''' Same format with two divisions, e.g. 5242880 bytes gives "5.0".
    ''' </summary>
    Public Function ByteToMB(ByVal lngByte As Long) As String
        ByteToMB = Format(lngByte / 1024 / 1024, "###,###,##0.0")
    End Function

    Public Class MyClsGetFileDirInfo
        ''' <summary>
        ''' Shared scratch objects that each call overwrites, so concurrent calls all write to the
        ''' same two fields.
        ''' </summary>
        Private Shared ObjFI As System.IO.FileInfo
        Private Shared ObjDI As System.IO.DirectoryInfo
        ''' <summary>
        ''' Formats the exact byte count with thousands separators and no decimals, e.g. 1234567
        ''' gives "1,234,567"; FileInfo.Length throws if the file does not exist.
        ''' </summary>
        Public Shared Function GetFileSize(ByVal FilePath As String) As String
            ObjFI = New System.IO.FileInfo(FilePath)
            GetFileSize = Format(ObjFI.Length, "###,###,##0")
        End Function
        Public Shared Function GetFileLastAccessTime(ByVal FilePath As String) As String
            ObjFI = New System.IO.FileInfo(FilePath)
            ' The Date is converted implicitly to a String using the current culture's date
            ' format.
            GetFileLastAccessTime = ObjFI.LastAccessTime
        End Function
        Public Shared Function GetFileLastWriteTime(ByVal FilePath As String) As String
            ObjFI = New System.IO.FileInfo(FilePath)
            GetFileLastWriteTime = ObjFI.LastWriteTime
        End Function
        Public Shared Function IsSysFile(ByVal FilePath As String) As Boolean
            ' FileAttributes.ToString lists the set flags comma-separated, e.g. "ReadOnly, System,
            ' Archive", so a case-insensitive substring search detects the flag.
            If InStr(System.IO.File.GetAttributes(FilePath).ToString, "System", CompareMethod.Text) = 0 Then
                Return False
            End If
            Return True
        End Function
        Public Shared Function IsReadOnlyFile(ByVal FilePath As String) As Boolean
            If InStr(System.IO.File.GetAttributes(FilePath).ToString, "ReadOnly", CompareMethod.Text) = 0 Then
                Return False
            Else
                Return True
            End If
        End Function
        Public Shared Function IsSysDir(ByVal DirPath As String) As Boolean
            ' Names are lowercased before the Like match, so folders such as "FOUND.000" or any
            ' name starting with "~" are reported as non-system without reading their attributes.
            If Path.GetFileName(DirPath).ToLower Like "found.00?" OrElse Path.GetFileName(DirPath).ToLower Like "~*" Then Return False
            ObjDI = New System.IO.DirectoryInfo(DirPath)
            If InStr(ObjDI.Attributes.ToString, "System", CompareMethod.Text) = 0 Then Return False
            Return True
        End Function
        Public Shared Function IsHiddenDir(ByVal DirPath As String) As Boolean
            ObjDI = New System.IO.DirectoryInfo(DirPath)
            If InStr(ObjDI.Attributes.ToString, "Hidden", CompareMethod.Text) = 0 Then
                Return False
            Else
                Return True
            End If
        End Function
        Public Shared Function IsReadOnlyDir(ByVal DirPath As String) As Boolean
            ObjDI = New System.IO.DirectoryInfo(DirPath)
            If InStr(ObjDI.Attributes.ToString, "ReadOnly", CompareMethod.Text) = 0 Then
                Return False
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' Only the last path segment is compared, with any extension removed, so
        ''' "C:\Users\x\Desktop" matches on "Desktop" and "My Documents.bak" matches on "My
        ''' Documents".
        ''' </summary>
        Public Shared Function isSpecialFolderName(ByVal DirName As String) As Boolean

            Select Case Path.GetFileNameWithoutExtension(DirName)
                Case "Favorites", "Cookies", "Desktop", "My Documents", "Start Menu"
                    Return True
                Case Else
                    Return False
            End Select

        End Function
        ''' <summary>
        ''' As with the file time helpers, the Date is returned as a culture-formatted String.
        ''' </summary>
        Public Shared Function GetDirLastAccessTime(ByVal DirPath As String) As String
            ObjDI = New System.IO.DirectoryInfo(DirPath)
            GetDirLastAccessTime = ObjDI.LastAccessTime
        End Function
        Public Shared Function GetDirLastWriteTime(ByVal DirPath As String) As String
            ObjDI = New System.IO.DirectoryInfo(DirPath)
            GetDirLastWriteTime = ObjDI.LastWriteTime
        End Function
    End Class

End Module
End Namespace
