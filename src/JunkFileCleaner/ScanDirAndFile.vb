' Finds files, folders and installer packages to offer as junk, and adds each one as a checked row
' in a ListView while a label shows the running count. A caller builds MyClsScanDirAndFile with
' the list view and two labels. It calls StartScanFileorFolder for a recursive walk under a chosen
' folder, and StartScanOther for scans of fixed system locations and registry data. Both read
' objOptionsParameter to decide which checks run, and every hit goes through AddListViewItem. The
' scan runs on the calling thread and calls Application.DoEvents so the window keeps repainting.
' Exceptions are caught at each level, so a failing path skips only the entry or folder where it
' happened.
Imports System.IO
Imports Microsoft.Win32
Imports W7MPCL

Namespace JunkFileCleaner
Module ScanDirAndFile

    ''' <summary>
    ''' Module-level, so every scanner instance shares it: when True the tip label shows each path
    ''' as it is visited, otherwise it shows the fixed WorkingText.
    ''' </summary>
    Public ShowDetails As Boolean

    Public Class MyClsScanDirAndFile

        ''' <summary>
        ''' Public so other code can read it; it is True only while AddListViewItem is running,
        ''' including while DoEvents lets other handlers run, and is reset to False afterwards even
        ''' when the add throws.
        ''' </summary>
        Public blnAdding As Boolean
        ''' <summary>
        ''' Counts rows added by this instance for the label text; it is never reset, so a second
        ''' scan with the same instance continues from the earlier total.
        ''' </summary>
        Private JunkFileCounts As Integer
        Private JunkFileLabel, TipLabel As Label
        Private JunkListView As ListView
        Private objLVI As ListViewItem
        ''' <summary>
        ''' Two elements (indices 0 and 1): the path for the first column and the type text for the
        ''' second, refilled for every row.
        ''' </summary>
        Private arrItem(1) As String

        Private ScanedFileWithoutExtension, ScanedFileExtension As String
        Private Const WorkingText As String = "Working, please wait..."

        Private AllowThumbs As Boolean
        ''' <summary>
        ''' Like patterns matched against lowercased folder names: "~*" matches any name starting
        ''' with a tilde, and "found.00?" matches "found.000" or "found.001", since ? stands for one
        ''' character.
        ''' </summary>
        Private UselessDirTypes As ArrayList

        ''' <summary>
        ''' AllowThumbs is computed once here, so a change to the filter list after construction
        ''' does not change how thumbs.db is treated.
        ''' </summary>
        Public Sub New(ByVal listViewName As ListView, ByVal LabelName As Label, ByVal JunkCountsLabelName As Label)
            UselessDirTypes = New ArrayList
            UselessDirTypes.Add("~*")
            UselessDirTypes.Add("FOUND.00?")
            JunkListView = listViewName
            TipLabel = LabelName
            JunkFileLabel = JunkCountsLabelName
            AllowThumbs = AllowScanThumbs()
        End Sub

        ''' <summary>
        ''' True only when some filter entry equals "thumbs.db" ignoring case; a wildcard such as
        ''' "*.db" does not count, because this is an equality test and not a Like match.
        ''' </summary>
        Private Function AllowScanThumbs() As Boolean
            For Each Filter As String In objOptionsParameter.Filter
                If Filter.ToLower = "thumbs.db" Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Sub StartScanFileorFolder(ByVal ScanedDirName As String)
            ' Refuses to start when every scan option is off and the filter list is empty,
            ' including the options that only StartScanOther uses.
            If objOptionsParameter.Filter.Count = 0 AndAlso objOptionsParameter.ScanInvalidStartMenu = False AndAlso objOptionsParameter.ScanInvalidShortcut = False AndAlso objOptionsParameter.ScanNullDir = False AndAlso objOptionsParameter.ScanProgramFiles = False AndAlso objOptionsParameter.ScanTempDir = False AndAlso objOptionsParameter.ScanUselessDir = False AndAlso objOptionsParameter.ScanZeroByte = False AndAlso objOptionsParameter.ScanMSI = False AndAlso objOptionsParameter.DeleteHotFixBackup = False AndAlso objOptionsParameter.ScanDownloadedProgramFiles = False AndAlso objOptionsParameter.ScanTempBurnFolder = False Then
                MessageBox.Show("Please choose a scan option at least!", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                ' Only the filter list and the four file and folder checks need the recursive
                ' walk; with, say, only ScanMSI on, no message is shown and no walk happens, and
                ' the work is left to StartScanOther.
                If objOptionsParameter.Filter.Count > 0 OrElse objOptionsParameter.ScanInvalidShortcut OrElse objOptionsParameter.ScanNullDir OrElse objOptionsParameter.ScanUselessDir OrElse objOptionsParameter.ScanZeroByte Then
                    ScanEachFile(ScanedDirName)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Runs the selected fixed-location scans one after another in this order. The temp scan
        ''' covers the user temp path and the Windows temp folder, which is the parent of the system
        ''' directory plus "\temp", so C:\Windows\System32 gives C:\Windows\temp.
        ''' </summary>
        Public Sub StartScanOther()
            If objOptionsParameter.ScanTempDir Then
                StartScanTempFolder(Path.GetTempPath)
                StartScanTempFolder(Directory.GetParent(Environment.SystemDirectory).ToString & "\temp")
            End If
            If objOptionsParameter.ScanInvalidStartMenu Then
                ScanStartMenu()
            End If
            If objOptionsParameter.ScanProgramFiles Then
                StartScanProgramFile()
            End If
            If objOptionsParameter.ScanMSI Then
                StartScanInvalidMSIMSP()
            End If
            If objOptionsParameter.ScanDownloadedProgramFiles Then
                StartScanDownloadedProgramFiles()
            End If
            If objOptionsParameter.ScanTempBurnFolder Then
                StartScanTempBurnFolder()
            End If
            If objOptionsParameter.DeleteHotFixBackup Then
                StartScanHotFixBackup()
            End If
        End Sub

        ''' <summary>
        ''' Any exception is swallowed, so a failed add leaves the count unchanged; DoEvents lets
        ''' the new row and count paint immediately but also lets other UI events run in the middle
        ''' of a scan.
        ''' </summary>
        Private Sub AddListViewItem(ByVal FileOrDirectoryName As String, ByVal FileType As String)
            Try
                blnAdding = True
                arrItem(0) = FileOrDirectoryName
                arrItem(1) = FileType
                objLVI = New ListViewItem(arrItem)
                objLVI.Checked = True
                JunkListView.Items.Add(objLVI)
                JunkFileCounts += 1
                JunkFileLabel.Text = "Found junk files and folders " & JunkFileCounts
                Application.DoEvents()
            Catch ex As Exception

            End Try
            blnAdding = False
        End Sub

        Private Sub ScanEachFile(ByVal ScanedDirName As String)
            ScanAllDirFilesRecurse(ScanedDirName)
        End Sub

        ''' <summary>
        ''' Walks one folder and recurses into subfolders. A folder is left alone if skipped, listed
        ''' and not entered if its name matches a useless pattern, listed if it is empty and
        ''' allowed, and otherwise entered. A file gets at most one row: filter match first, then
        ''' invalid shortcut, then zero-byte.
        ''' </summary>
        Public Sub ScanAllDirFilesRecurse(ByVal dir As String)
            Try
                Dim ObjDirInfo As New DirectoryInfo(dir)
                Dim objFSI As FileSystemInfo
                ' Throws when the folder cannot be read, for example when access is denied; the
                ' outer catch then ends this folder quietly and the caller's loop continues.
                Dim arrFSI As FileSystemInfo() = ObjDirInfo.GetFileSystemInfos()
                For Each objFSI In arrFSI
                    If ShowDetails = True Then
                        TipLabel.Text = objFSI.FullName
                    Else
                        TipLabel.Text = WorkingText
                    End If
                    Application.DoEvents()
                    ' Each branch has its own Try, so one bad entry does not stop the rest of the
                    ' folder.
                    If TypeOf objFSI Is DirectoryInfo Then
                        Try
                            If IsSkipDirectory(objFSI.FullName) = False Then
                                If objOptionsParameter.ScanUselessDir AndAlso IsUselessDirectory(objFSI.FullName) Then
                                    AddListViewItem(objFSI.FullName, "Invalid folder")
                                Else
                                    ' Emptiness means no files and no subfolders. A folder holding
                                    ' only an empty subfolder is therefore not empty: it is
                                    ' entered, and only the empty child gets listed.
                                    If objOptionsParameter.ScanNullDir AndAlso AllowScanNullDir(objFSI.FullName) AndAlso Directory.GetFileSystemEntries(objFSI.FullName).Length = 0 Then
                                        AddListViewItem(objFSI.FullName, "Null folder")
                                    Else
                                        ScanAllDirFilesRecurse(objFSI.FullName)
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                    If TypeOf objFSI Is FileInfo Then
                        Try
                            ' AllowScan gates every file check, so a file skipped for its
                            ' attributes is never tested against the filters, shortcuts or size.
                            If AllowScan(objFSI.FullName) Then
                                If IsJunkFileType(objFSI.FullName) Then
                                    ' Type text is the uppercased extension without its dot plus "
                                    ' File": "a.tmp" gives "TMP File", and a file with no
                                    ' extension gives " File".
                                    AddListViewItem(objFSI.FullName, Path.GetExtension(objFSI.FullName).ToUpper.TrimStart("."c) & " File")
                                Else
                                    If objOptionsParameter.ScanInvalidShortcut AndAlso IsInvalidShortcut(objFSI.FullName) Then
                                        AddListViewItem(objFSI.FullName, "Invalid Link file")
                                    Else
                                        ' Zero-byte files are skipped if the lowercased full path
                                        ' contains "sendto" anywhere; InStr returns 0 when the
                                        ' text is absent.
                                        If objOptionsParameter.ScanZeroByte AndAlso MyClsGetFileDirInfo.GetFileSize(objFSI.FullName) = 0 AndAlso InStr(objFSI.FullName.ToLower, "sendto") = 0 Then
                                            AddListViewItem(objFSI.FullName, "0 Byte file")
                                        End If
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Matching is by substring, not by prefix, so a skip entry "temp" would also skip
        ''' "C:\attempts". Temp and installer folders are skipped here when their own scans are
        ''' enabled, so StartScanOther lists them once and the walk does not list them again.
        ''' </summary>
        Private Function IsSkipDirectory(ByVal DirectoryName As String) As Boolean
            Try
                For Each Filter As String In objOptionsParameter.SkipFolders
                    Try
                        If DirectoryName.ToLower.Contains(Filter.ToLower) Then
                            Return True
                        End If
                    Catch ex As Exception
                    End Try
                Next
                If objOptionsParameter.ScanTempDir Then
                    Try
                        If (DirectoryName & Path.DirectorySeparatorChar).ToLower.Contains(Path.GetTempPath.ToLower) OrElse DirectoryName.ToLower.Contains((Directory.GetParent(Environment.SystemDirectory).ToString & "\temp").ToLower) Then
                            Return True
                        End If
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
            End Try
            If objOptionsParameter.ScanMSI Then
                Try
                    If DirectoryName.ToLower.Contains(Environment.ExpandEnvironmentVariables("%systemroot%\Installer").ToLower) OrElse DirectoryName.ToLower.Contains(Environment.ExpandEnvironmentVariables("%systemroot%\Downloaded Installations").ToLower) Then
                        Return True
                    End If
                Catch ex As Exception
                End Try
            End If
            Return False
        End Function

        Private Function AllowScanNullDir(ByVal strDirectory As String) As Boolean
            Try
                ' Any path whose lowercase text contains one of these four phrases is never
                ' reported as an empty folder; for example, anything with "windows" in its path is
                ' excluded, even under Program Files.
                If MyClsGetFileDirInfo.IsSysDir(strDirectory) = False AndAlso MyClsGetFileDirInfo.IsHiddenDir(strDirectory) = False AndAlso InStr(strDirectory.ToLower, "documents and settings") = 0 AndAlso InStr(strDirectory.ToLower, "windows") = 0 AndAlso InStr(strDirectory.ToLower, "common files") = 0 AndAlso InStr(strDirectory.ToLower, "microsoft office") = 0 Then
                    Return True
                End If
            Catch ex As Exception
            End Try
            ' Reached when a check fails or an attribute lookup throws, so an error means the
            ' folder is not reported as empty.
            Return False
        End Function

        Private Function IsUselessDirectory(ByVal DirectoryName As String) As Boolean
            Try
                For Each Filter As String In UselessDirTypes
                    Try
                        ' Lowercasing both sides makes the Like match case-insensitive whatever
                        ' the Option Compare setting is.
                        If Path.GetFileName(DirectoryName).ToLower Like Filter.ToLower Then
                            Return True
                        End If
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
            End Try
            Return False
        End Function

        Private Function AllowScan(ByVal FilePath As String) As Boolean
            Try
                ' thumbs.db returns True at once when AllowThumbs is set; otherwise no Return runs
                ' and it falls through to the attribute checks below. The five listed names always
                ' return False.
                Select Case Path.GetFileName(FilePath).ToLower
                    Case Is = "thumbs.db" : If AllowThumbs Then Return True
                    Case Is = "data.bak", Is = "wpa.bak", Is = "opa11.bak", Is = "opa12.bak", Is = "install.log"
                        Return False
                End Select
                Dim blnIsSystem As Boolean = MyClsGetFileDirInfo.IsSysFile(FilePath)
                Dim blnIsReadOnly As Boolean = MyClsGetFileDirInfo.IsReadOnlyFile(FilePath)
                ' The four branches cover every combination of the two skip options. With
                ' SkipSysFiles on and SkipReadOnly off, a system file reaches the final Return
                ' False, while a read-only non-system file is allowed.
                If objOptionsParameter.SkipSysFiles = True And objOptionsParameter.SkipReadOnly = False Then
                    If blnIsSystem = False Then Return True
                ElseIf objOptionsParameter.SkipSysFiles = False And objOptionsParameter.SkipReadOnly = True Then
                    If blnIsReadOnly = False Then Return True
                ElseIf objOptionsParameter.SkipSysFiles = True And objOptionsParameter.SkipReadOnly = True Then
                    If blnIsSystem = False And blnIsReadOnly = False Then Return True
                ElseIf objOptionsParameter.SkipSysFiles = False And objOptionsParameter.SkipReadOnly = False Then
                    Return True
                End If
            Catch ex As Exception
            End Try
            ' Also the result when an attribute lookup throws, so unreadable files are not
            ' scanned.
            Return False
        End Function

        Private Function IsJunkFileType(ByVal FileName As String) As Boolean
            If objOptionsParameter.Filter.Count = 0 Then Return False ' Nothing to check
            Try
                For Each Filter As String In objOptionsParameter.Filter
                    Try
                        ' Patterns are Like patterns on the file name only: "*.tmp" matches
                        ' "A.TMP", but a pattern containing a folder path never matches. A pattern
                        ' that Like rejects throws, and the inner catch skips just that pattern.
                        If Path.GetFileName(FileName).ToLower Like Filter.ToLower Then
                            Return True
                        End If
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
            End Try
            Return False
        End Function

        Private Function IsInvalidShortcut(ByVal FileName As String) As Boolean
            Try
                If Path.GetExtension(FileName).ToLower = ".lnk" Then
                    ' The target path comes from Shortcut.GetShortcutSimplyArgs; an empty target
                    ' makes Chars(0) below throw, and the catch returns False, so such shortcuts
                    ' are never flagged.
                    Dim ShortcutPath As String = Shortcut.GetShortcutSimplyArgs(FileName).Path
                    ' Targets whose file name starts with an underscore are never reported.
                    If Path.GetFileNameWithoutExtension(ShortcutPath).Chars(0) <> "_" Then
                        ' Flagged only if the target is missing as a file and as a folder, and
                        ' also missing as a file on the shortcut's own drive. For E:\links\a.lnk
                        ' pointing to D:\app\x.exe, E:\app\x.exe is checked too.
                        If Not File.Exists(ShortcutPath) AndAlso Not Directory.Exists(ShortcutPath) AndAlso Not File.Exists(FileName.Chars(0) & ShortcutPath.Remove(0, 1)) Then
                            Return True
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Lists only the top-level entries of the folder: each subfolder becomes one row without
        ''' being entered. A missing or unreadable folder adds nothing.
        ''' </summary>
        Private Sub StartScanTempFolder(ByVal strScanedDirName As String)
            Try
                Dim ObjDirInfo As New DirectoryInfo(strScanedDirName)
                Dim objFSI As FileSystemInfo
                Dim arrFSI As FileSystemInfo() = ObjDirInfo.GetFileSystemInfos()
                For Each objFSI In arrFSI
                    If ShowDetails = True Then
                        TipLabel.Text = objFSI.FullName
                    Else
                        TipLabel.Text = WorkingText
                    End If
                    Application.DoEvents()
                    If TypeOf objFSI Is DirectoryInfo Then
                        Try
                            AddListViewItem(objFSI.FullName, "Temp Directory")
                        Catch ex As Exception
                        End Try
                    End If
                    If TypeOf objFSI Is FileInfo Then
                        Try
                            AddListViewItem(objFSI.FullName, "Temp Directory File")
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Checks the current user's Start Menu and Programs folders and then the all-users ones
        ''' under %ProgramData%. All four reads share one Try, so a failure at an earlier root skips
        ''' the roots after it.
        ''' </summary>
        Private Sub ScanStartMenu()
            Try
                Dim strStartMenu As String = Environment.GetFolderPath(Environment.SpecialFolder.StartMenu)
                Dim strPrograms As String = Environment.GetFolderPath(Environment.SpecialFolder.Programs)
                Dim arrStartDirs As String() = Directory.GetDirectories(strStartMenu)
                GetInvalidStartMenu(arrStartDirs)
                Dim arrProgDirs As String() = Directory.GetDirectories(strPrograms)
                GetInvalidStartMenu(arrProgDirs)
                Dim strStartMenuAllUsers As String = Environment.ExpandEnvironmentVariables("%ProgramData%") & "\Microsoft\Windows\Start Menu"
                Dim strProgramsAllUsers As String = Environment.ExpandEnvironmentVariables("%ProgramData%") & "\Microsoft\Windows\Start Menu\Programs"
                Dim arrStartDirsAllUsers As String() = Directory.GetDirectories(strStartMenuAllUsers)
                GetInvalidStartMenu(arrStartDirsAllUsers)
                Dim arrProgDirsAllUsers As String() = Directory.GetDirectories(strProgramsAllUsers)
                GetInvalidStartMenu(arrProgDirsAllUsers)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Lists an immediate subfolder when it and all its descendants hold no files. Only files
        ''' are counted, so a tree of empty folders is listed, and an unreadable branch throws so
        ''' the folder is not listed.
        ''' </summary>
        Private Sub GetInvalidStartMenu(ByVal arrDirectory As String())
            Try
                For Each strDir As String In arrDirectory
                    Try
                        If Directory.GetFiles(strDir, "*.*", SearchOption.AllDirectories).Length = 0 Then
                            AddListViewItem(strDir, "Invalid Start Menu")
                        End If
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Applies the same no-files rule to each top-level folder under Program Files, except the
        ''' three names compared in lowercase here.
        ''' </summary>
        Private Sub StartScanProgramFile()
            Dim strProgramFiles As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
            Try
                For Each strDir As String In Directory.GetDirectories(strProgramFiles)
                    Try
                        If Path.GetFileName(strDir).ToLower <> "common files" AndAlso Path.GetFileName(strDir).ToLower <> "xerox" AndAlso Path.GetFileName(strDir).ToLower <> "microsoft frontpage" Then
                            If ShowDetails = True Then
                                TipLabel.Text = strDir
                            Else
                                TipLabel.Text = WorkingText
                            End If
                            Application.DoEvents()
                            If Directory.GetFiles(strDir, "*.*", SearchOption.AllDirectories).Length = 0 Then
                                AddListViewItem(strDir, "Invalid Program Files Directory")
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Builds a list of lowercased LocalPackage paths from the Products\InstallProperties and
        ''' Patches keys under every UserData subkey. It then lists each .msi and .msp file in the
        ''' two installer folders whose lowercased full path is not in that list. Matching is exact
        ''' string equality, so a registered path written in another form counts as unreferenced.
        ''' </summary>
        Private Sub StartScanInvalidMSIMSP()
            Try
                Dim arrInstallInfo As New ArrayList
                Dim strVersion As String = ""
                Dim HKLMRegKeyLM As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Installer\UserData")
                Try
                    ' If the UserData key is missing, OpenSubKey returns Nothing and this throws;
                    ' the catch skips the product pass, and the patch pass below fails the same
                    ' way.
                    For Each udata As String In HKLMRegKeyLM.GetSubKeyNames
                        Try
                            For Each Products As String In HKLMRegKeyLM.OpenSubKey(udata & "\Products").GetSubKeyNames
                                If ShowDetails = True Then
                                    TipLabel.Text = Products
                                Else
                                    TipLabel.Text = WorkingText
                                End If
                                Application.DoEvents()
                                Try
                                    strVersion = HKLMRegKeyLM.OpenSubKey(udata & "\Products\" & Products & "\InstallProperties").GetValue("LocalPackage", "")
                                Catch ex As Exception
                                End Try
                                ' A missing LocalPackage value reads as "" through the default
                                ' argument and is not added.
                                If strVersion <> "" Then
                                    arrInstallInfo.Add(strVersion.ToLower)
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    Next
                Catch ex As Exception
                End Try
                Try
                    ' Second pass over the same user subkeys, collecting package paths registered
                    ' for patches instead of products.
                    For Each udata As String In HKLMRegKeyLM.GetSubKeyNames
                        Try
                            For Each Patches As String In HKLMRegKeyLM.OpenSubKey(udata & "\Patches").GetSubKeyNames
                                If ShowDetails = True Then
                                    TipLabel.Text = Patches
                                Else
                                    TipLabel.Text = WorkingText
                                End If
                                Application.DoEvents()
                                Try
                                    strVersion = HKLMRegKeyLM.OpenSubKey(udata & "\Patches\" & Patches).GetValue("LocalPackage", "")
                                Catch ex As Exception
                                End Try
                                If strVersion <> "" Then
                                    arrInstallInfo.Add(strVersion.ToLower)
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    Next
                Catch ex As Exception
                End Try
                Try
                    ' Each of the four folder and extension passes has its own Try, so a missing
                    ' folder only skips its own pass.
                    For Each LocalPackage As String In Directory.GetFiles(Environment.ExpandEnvironmentVariables("%systemroot%\Installer"), "*.msi", SearchOption.AllDirectories)
                        Try
                            If ShowDetails = True Then
                                TipLabel.Text = LocalPackage
                            Else
                                TipLabel.Text = WorkingText
                            End If
                            Application.DoEvents()
                            If Not arrInstallInfo.Contains(LocalPackage.ToLower) Then
                                AddListViewItem(LocalPackage, "Invalid Windows Installer")
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                Catch ex As Exception
                End Try
                Try
                    For Each LocalPackage As String In Directory.GetFiles(Environment.ExpandEnvironmentVariables("%systemroot%\Installer"), "*.msp", SearchOption.AllDirectories)
                        Try
                            If ShowDetails = True Then
                                TipLabel.Text = LocalPackage
                            Else
                                TipLabel.Text = WorkingText
                            End If
                            Application.DoEvents()
                            If Not arrInstallInfo.Contains(LocalPackage.ToLower) Then
                                AddListViewItem(LocalPackage, "Invalid Windows Installer")
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                Catch ex As Exception
                End Try
                Try
                    For Each LocalPackage As String In Directory.GetFiles(Environment.ExpandEnvironmentVariables("%systemroot%\Downloaded Installations"), "*.msi", SearchOption.AllDirectories)
                        Try
                            If ShowDetails = True Then
                                TipLabel.Text = LocalPackage
                            Else
                                TipLabel.Text = WorkingText
                            End If
                            Application.DoEvents()
                            If Not arrInstallInfo.Contains(LocalPackage.ToLower) Then
                                AddListViewItem(LocalPackage, "Invalid Windows Installer")
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                Catch ex As Exception
                End Try
                Try
                    For Each LocalPackage As String In Directory.GetFiles(Environment.ExpandEnvironmentVariables("%systemroot%\Downloaded Installations"), "*.msp", SearchOption.AllDirectories)
                        Try
                            If ShowDetails = True Then
                                TipLabel.Text = LocalPackage
                            Else
                                TipLabel.Text = WorkingText
                            End If
                            Application.DoEvents()
                            If Not arrInstallInfo.Contains(LocalPackage.ToLower) Then
                                AddListViewItem(LocalPackage, "Invalid Windows Installer")
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                Catch ex As Exception
                End Try
            Catch ex As Exception
            End Try
        End Sub

        Private Sub StartScanDownloadedProgramFiles()
            ' Files directly in this folder are listed without any test; subfolders are not
            ' examined.
            Dim strDownloadedProgramFiles As String = Directory.GetParent(Environment.SystemDirectory).ToString & "\Downloaded Program Files"
            Try
                For Each file As String In Directory.GetFiles(strDownloadedProgramFiles)
                    Try
                        If ShowDetails = True Then
                            TipLabel.Text = file
                        Else
                            TipLabel.Text = WorkingText
                        End If
                        Application.DoEvents()
                        AddListViewItem(file, "Downloaded Program Files")
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
            End Try
        End Sub

        Private Sub StartScanTempBurnFolder()
            ' The folder path is resolved from a fixed known-folder id; every top-level file
            ' except desktop.ini is listed, and subfolders are ignored.
            Dim strTempBurnFolder As String = KnownFolder.GetKnownFolderPath("9E52AB10-F80D-49DF-ACB8-4330F5687855")
            Try
                For Each file As String In Directory.GetFiles(strTempBurnFolder)
                    Try
                        If ShowDetails = True Then
                            TipLabel.Text = file
                        Else
                            TipLabel.Text = WorkingText
                        End If
                        Application.DoEvents()
                        If Path.GetFileName(file).ToLower <> "desktop.ini" Then
                            AddListViewItem(file, "Temp Burn File")
                        End If
                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
            End Try
        End Sub

        Private Sub StartScanHotFixBackup()
            ' Built from the root of the system drive, so it names the
            ' Windows\SoftwareDistribution\Download folder on that drive. Each top-level entry
            ' becomes one row, and folders are listed whole without being entered.
            Dim strHotFix As String = Path.GetPathRoot(Environment.SystemDirectory) & "\Windows\SoftwareDistribution\Download"
            Try
                Dim ObjDirInfo As New DirectoryInfo(strHotFix)
                Dim objFSI As FileSystemInfo
                Dim arrFSI As FileSystemInfo() = ObjDirInfo.GetFileSystemInfos()
                For Each objFSI In arrFSI
                    If ShowDetails = True Then
                        TipLabel.Text = objFSI.FullName
                    Else
                        TipLabel.Text = WorkingText
                    End If
                    Application.DoEvents()
                    If TypeOf objFSI Is DirectoryInfo Then
                        Try
                            AddListViewItem(objFSI.FullName, "HotFix backup folder")
                        Catch ex As Exception
                        End Try
                    End If
                    If TypeOf objFSI Is FileInfo Then
                        Try
                            AddListViewItem(objFSI.FullName, "HotFix backup file")
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Catch ex As Exception
            End Try
        End Sub

    End Class

End Module
End Namespace
