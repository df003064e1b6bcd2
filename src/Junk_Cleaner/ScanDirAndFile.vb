' Scans the file system, the Start Menu, Program Files and the Windows Installer cache for items
' that match the settings in objOptionsParameter, and adds each hit as a checked row to a ListView
' while a label keeps a running count. A form creates MyClsScanDirAndFile with the result
' ListView, a path label and a count label. StartScanFileorFolder walks one root recursively for
' filter-pattern, dead-shortcut, empty-folder, leftover-folder and zero-byte matches.
' StartScanOther covers the temp folders, the Start Menu, Program Files and orphaned .msi
' packages. Every finding goes through AddListViewItem, which shares one row buffer and counter,
' and Application.DoEvents keeps the UI responsive during the scan.
Imports System.IO
Imports Microsoft.Win32
Imports System.Windows.Forms

Namespace Junk_Cleaner
Module ScanDirAndFile
    Class MyClsScanDirAndFile
        ''' <summary>
        ''' Set to True for the whole of AddListViewItem, including its DoEvents call, so other code
        ''' that runs through the message pump can tell that a row is being added.
        ''' </summary>
        Public blnAdding As Boolean '正在添加到列表
        ''' <summary>
        ''' Per-instance running total shown in JunkFileLabel; no shown code resets it, so a second
        ''' scan with the same instance keeps counting from the earlier total.
        ''' </summary>
        Dim JunkFileCounts As Integer
        Dim JunkFileLabel As Label '发现的垃圾文件数显示在此Label中
        Dim TipLabelName As Label '提示信息Label
        Dim objShellShortcut As clsShortcut.ShellShortcut
        Dim JunkListView As ListView '保存结果的ListView
        Dim objLVI As ListViewItem
        ''' <summary>
        ''' Row buffer with four columns: name, size, type label and last access time. It is reused
        ''' for every row, which works because the ListViewItem(String()) constructor builds its own
        ''' subitems from the strings.
        ''' </summary>
        Dim arrItem(3) As String
        Dim ScanedFileWithoutExtension As String '当前扫描的文件名，不包含扩展名
        Dim ScanedFileExtension As String '当前扫描的文件扩展名
        ''' <summary>
        ''' Computed once in the constructor, so later changes to objOptionsParameter.Filter do not
        ''' affect it.
        ''' </summary>
        Dim AllowThumbs As Boolean '允许扫描Thumbs.db
        ''' <summary>
        ''' Like patterns matched against a folder's own name in lowercase. "~*" matches any name
        ''' that starts with a tilde, and "FOUND.00?" matches names such as FOUND.000 or FOUND.007.
        ''' </summary>
        Dim UselessDirTypes As New ArrayList() '废弃中间目录类型
        ''' <summary>
        ''' objOptionsParameter must already hold the user's settings, because AllowScanThumbs reads
        ''' its Filter here.
        ''' </summary>
        Sub New(ByVal listViewName As ListView, ByVal LabelName As Label, ByVal JunkCountsLabelName As Label)
            UselessDirTypes.Add("~*")
            UselessDirTypes.Add("FOUND.00?")
            JunkListView = listViewName
            TipLabelName = LabelName
            JunkFileLabel = JunkCountsLabelName
            AllowThumbs = AllowScanThumbs()
        End Sub
        ''' <summary>
        ''' Gives True only when a filter entry equals "thumbs.db" exactly, ignoring case; a
        ''' wildcard such as "*.db" does not count. Otherwise it falls off the end and returns the
        ''' Boolean default, False. AllowScan uses the result to let Thumbs.db through even when the
        ''' system or read-only skip rules would exclude it.
        ''' </summary>
        Private Function AllowScanThumbs() As Boolean '扫描Thumbs.db
            For Each item As String In objOptionsParameter.Filter
                If item.ToLower = "thumbs.db" Then
                    Return True
                End If
            Next
        End Function

        Public Sub StartScanFileorFolder(ByVal ScanedDirName As String) '开始扫描家目录
            ' The first guard rejects a scan with nothing selected at all and tells the user.
            If objOptionsParameter.Filter.Count = 0 AndAlso _
                      objOptionsParameter.ScanInvalidStartMenu = False AndAlso _
                      objOptionsParameter.ScanInvalidShortcut = False AndAlso _
                      objOptionsParameter.ScanNullDir = False AndAlso _
                      objOptionsParameter.ScanProgramFiles = False AndAlso _
                      objOptionsParameter.ScanTempDir = False AndAlso _
                      objOptionsParameter.ScanUselessDir = False AndAlso _
                      objOptionsParameter.ScanZeroByte = False AndAlso _
                      objOptionsParameter.ScanMSI = False Then
                MessageBox.Show("请至少选择一项要扫描的条件！", "错误", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' The second guard exits silently when only the options handled by StartScanOther
            ' (temp, Start Menu, Program Files, MSI) are on. The two entry points are independent,
            ' so a full scan needs both to be called.
            If objOptionsParameter.Filter.Count <= 0 _
             AndAlso objOptionsParameter.ScanInvalidShortcut = False _
             AndAlso objOptionsParameter.ScanNullDir = False _
             AndAlso objOptionsParameter.ScanUselessDir = False _
             AndAlso objOptionsParameter.ScanZeroByte = False Then
                Exit Sub '没有扫描选项
            End If
            ScanEachFile(ScanedDirName)
        End Sub
        ''' <summary>
        ''' The temp folders are listed whole here. IsSkipDirectory excludes the same folders from
        ''' the recursive walk when ScanTempDir is on, so they are not reported twice.
        ''' </summary>
        Public Sub StartScanOther() '扫描无效开始菜单、程序文件目录及MSI安装信息
            If objOptionsParameter.ScanTempDir Then
                StartScanTempFolder(Path.GetTempPath)
                ' Takes the parent of the system directory plus "\temp". For example,
                ' C:\Windows\System32 gives C:\Windows\temp.
                StartScanTempFolder(Directory.GetParent(Environment.SystemDirectory).ToString & "\temp")
            End If
            If objOptionsParameter.ScanInvalidStartMenu = True Then ScanStartMenu()
            If objOptionsParameter.ScanProgramFiles = True Then StartScanProgramFile()
            If objOptionsParameter.ScanMSI = True Then StartScanInvalidMSI()
        End Sub
        ''' <summary>
        ''' Any exception while building or adding the row is discarded, so that row simply does not
        ''' appear and the count is not incremented.
        ''' </summary>
        Private Sub AddListViewItem(ByVal IsFile As Boolean, ByVal FileOrDirectoryName As String, ByVal FileSize As String, ByVal FileType As String, Optional ByVal IsProgramGroup As Boolean = False)
            Try
                blnAdding = True
                arrItem(0) = FileOrDirectoryName
                arrItem(1) = FileSize
                arrItem(2) = FileType
                arrItem(3) = MyClsGetFileDirInfo.GetFileLastAccessTime(FileOrDirectoryName)
                objLVI = New ListViewItem(arrItem)
                objLVI.Checked = True
                JunkListView.Items.Add(objLVI)
                JunkFileCounts += 1
                JunkFileLabel.Text = "已发现垃圾文件或目录 " & JunkFileCounts & " 个"
                ' Pumps messages after each row so the list and the label repaint while a long
                ' scan runs.
                Application.DoEvents()
            Catch ex As Exception
            End Try
            ' Placed outside the Try so the flag is cleared even when adding the row failed.
            blnAdding = False
        End Sub

        Private Sub ScanEachFile(ByVal ScanedDirName As String) '扫描文件和目录，递归
            ScanAllDirFilesRecurse(ScanedDirName)
        End Sub
        ''' <summary>
        ''' For each entry: a skipped folder is neither reported nor entered. A leftover or empty
        ''' folder is reported and not entered, and any other folder is recursed into. For files,
        ''' the rules are tried in order and the first match wins through Continue For, so a
        ''' zero-byte .tmp matched by the filter is labelled "TMP 文件", not "0字节文件". Per-entry Try
        ''' blocks keep one bad entry from stopping the loop, and the outer Try makes an unreadable
        ''' folder a silent no-op.
        ''' </summary>
        Sub ScanAllDirFilesRecurse(ByVal dir As String)
            Dim info As System.IO.FileSystemInfo()
            Dim dirMaster As System.IO.DirectoryInfo
            Dim infoChild As System.IO.FileSystemInfo
            Try
                dirMaster = New System.IO.DirectoryInfo(dir)
                info = dirMaster.GetFileSystemInfos
                For Each infoChild In info  '对每个子目录和文件循环
                    TipLabelName.Text = infoChild.FullName
                    Application.DoEvents()
                    If TypeOf (infoChild) Is IO.DirectoryInfo Then
                        Try
                            If IsSkipDirectory(infoChild.FullName) = False Then
                                '文件夹名称符合过滤条件
                                If objOptionsParameter.ScanUselessDir = True AndAlso IsUselessDirectory(infoChild.FullName) = True Then '废文件夹名称符合过滤条件
                                    AddListViewItem(False, infoChild.FullName, "", "废目录")
                                    ' Not descending into a reported folder keeps its contents
                                    ' from being listed as separate items.
                                    Continue For
                                End If
                                ' An entry count of zero means no files and no subfolders.
                                ' AllowScanNullDir is checked first, so protected folders are
                                ' never reported even when empty.
                                If objOptionsParameter.ScanNullDir = True AndAlso AllowScanNullDir(infoChild.FullName) = True AndAlso IO.Directory.GetFileSystemEntries(infoChild.FullName).Length = 0 Then '空目录
                                    AddListViewItem(False, infoChild.FullName, "0", "空目录")
                                    Continue For
                                End If
                                ScanAllDirFilesRecurse(infoChild.FullName)
                            End If
                        Catch excpt As Exception
                        End Try
                    ElseIf TypeOf (infoChild) Is IO.FileInfo Then
                        Try
                            ' AllowScan gates all three file rules, so a file it rejects is never
                            ' reported by this walk.
                            If AllowScan(infoChild.FullName) Then
                                If IsJunkFileType(infoChild.FullName) Then      '删除符合扩展名要求的文件
                                    ' The type column comes from the extension: "a.tmp" gives "TMP
                                    ' 文件", and a file with no extension gives only " 文件".
                                    AddListViewItem(True, infoChild.FullName, MyClsGetFileDirInfo.GetFileSize(infoChild.FullName), IO.Path.GetExtension(infoChild.FullName).ToUpper.TrimStart("."c) & " 文件")
                                    Continue For
                                End If
                                If objOptionsParameter.ScanInvalidShortcut = True AndAlso IsInvalidShortcut(infoChild.FullName) = True Then ' 无效的快捷方式
                                    AddListViewItem(True, infoChild.FullName, MyClsGetFileDirInfo.GetFileSize(infoChild.FullName), "无效链接文件")
                                    Continue For
                                End If
                                ' Zero-byte files are excluded when the full path contains
                                ' "sendto" anywhere, ignoring case.
                                If objOptionsParameter.ScanZeroByte = True AndAlso MyClsGetFileDirInfo.GetFileSize(infoChild.FullName) = 0 _
                                AndAlso InStr(infoChild.FullName.ToLower, "sendto") = 0 Then  '0字节文件
                                    AddListViewItem(True, infoChild.FullName, "0", "0字节文件")
                                    Continue For
                                End If
                            End If
                        Catch excpt As Exception
                        End Try
                    End If
                Next
            Catch excpt As Exception
            End Try

        End Sub
        ''' <summary>
        ''' Matches by substring, not by path prefix. A skip entry "temp" therefore also skips
        ''' "C:\Templates". The temp and Installer checks keep folders that StartScanTempFolder and
        ''' StartScanInvalidMSI cover out of the recursive walk. When nothing matches, or an error
        ''' occurs, it returns False.
        ''' </summary>
        Private Function IsSkipDirectory(ByVal DirectoryName As String) As Boolean
            Try
                For Each text As String In objOptionsParameter.SkipFolders
                    Try
                        If DirectoryName.ToLower.Contains(text.ToLower) Then
                            Return True
                        End If
                    Catch ex As Exception
                    End Try
                Next
                If objOptionsParameter.ScanTempDir Then '扫描临时文件要求
                    Try
                        ' GetTempPath ends with a separator, so one is appended to the folder
                        ' name; without it, the temp folder itself would not match, only its
                        ' subfolders.
                        If (DirectoryName & Path.DirectorySeparatorChar).ToLower.Contains(Path.GetTempPath.ToLower) OrElse DirectoryName.ToLower.Contains((Directory.GetParent(Environment.SystemDirectory).ToString & "\temp").ToLower) Then
                            Return True
                        End If
                    Catch ex As Exception
                    End Try
                End If
            Catch excpt As Exception
            End Try
            If objOptionsParameter.ScanMSI = True Then '扫描无效Installer文件，跳过Installer和Downloaded Installation目录
                Try
                    If DirectoryName.ToLower.Contains(Environment.ExpandEnvironmentVariables("%systemroot%\Installer").ToLower) OrElse DirectoryName.ToLower.Contains(Environment.ExpandEnvironmentVariables("%systemroot%\Downloaded Installations").ToLower) Then
                        Return True
                    End If
                Catch ex As Exception
                End Try
            End If
        End Function
        ''' <summary>
        ''' Rejects folders that MyClsGetFileDirInfo reports as system or hidden, and any path that
        ''' contains one of the listed words anywhere. For example, "D:\windows backup\x" is
        ''' rejected because it contains "windows". Any exception also gives False.
        ''' </summary>
        Private Function AllowScanNullDir(ByVal strDirectory As String) As Boolean '允许扫描空文件夹
            Try
                If MyClsGetFileDirInfo.IsSysDir(strDirectory) = False AndAlso MyClsGetFileDirInfo.IsHiddenDir(strDirectory) = False AndAlso InStr(strDirectory.ToLower, "documents and settings") = 0 AndAlso InStr(strDirectory.ToLower, "windows") = 0 AndAlso InStr(strDirectory.ToLower, "common files") = 0 AndAlso InStr(strDirectory.ToLower, "microsoft office") = 0 Then
                    Return True
                End If
            Catch ex As Exception
            End Try
        End Function
        ''' <summary>
        ''' Only the last path component is tested, with both sides lowercased. For example,
        ''' "D:\FOUND.002" gives "found.002", which is Like "found.00?", so the result is True.
        ''' </summary>
        Private Function IsUselessDirectory(ByVal DirectoryName As String) As Boolean '废目录
            Try
                For Each item As String In UselessDirTypes
                    Try
                        If IO.Path.GetFileName(DirectoryName).ToLower Like item.ToLower Then Return True
                    Catch ex As Exception
                    End Try
                Next
            Catch excpt As Exception
            End Try
        End Function
        ''' <summary>
        ''' The Thumbs.db exception is tested first so that it wins over the attribute rules below.
        ''' The three named backups are then always refused. After that, the
        ''' SkipSysFiles/SkipReadOnly pair selects one of four rules. If reading attributes throws,
        ''' the result is False.
        ''' </summary>
        Private Function AllowScan(ByVal FilePath As String) As Boolean
            Dim strFileName As String
            Try
                strFileName = Path.GetFileName(FilePath).ToLower
                If strFileName = "thumbs.db" AndAlso AllowThumbs Then
                    Return True
                End If
                Select Case strFileName
                    Case "data.bak", "wpa.bak", "opa11.bak"
                        Return False
                End Select

                Dim blnIsSysFile As Boolean = False
                Dim blnIsReadOnly As Boolean = False
                blnIsSysFile = MyClsGetFileDirInfo.IsSysFile(FilePath) '是否系统文件
                blnIsReadOnly = MyClsGetFileDirInfo.IsReadOnlyFile(FilePath) '是否只读文件
                ' Example: with SkipSysFiles True and SkipReadOnly False, a read-only file that is
                ' not a system file is allowed.
                If objOptionsParameter.SkipSysFiles = True And objOptionsParameter.SkipReadOnly = False Then
                    Return If(blnIsSysFile, False, True) '跳过系统文件，不跳过只读文件
                ElseIf objOptionsParameter.SkipSysFiles = False And objOptionsParameter.SkipReadOnly = True Then
                    Return If(blnIsReadOnly, False, True) '不跳过系统文件，跳过只读文件
                ElseIf objOptionsParameter.SkipSysFiles = True And objOptionsParameter.SkipReadOnly = True Then
                    Return If(blnIsSysFile = False And blnIsReadOnly = False, True, False) '跳过系统文件和只读文件
                ElseIf objOptionsParameter.SkipSysFiles = False And objOptionsParameter.SkipReadOnly = False Then
                    Return True '不跳过系统文件和只读文件
                Else
                    Return False
                End If
            Catch ex As Exception
            End Try
        End Function
        ''' <summary>
        ''' Both the file name and the pattern are lowercased, so the Like test ignores case; for
        ''' example, "Cache.TMP" matches "*.tmp". With an empty filter the result is False at once.
        ''' </summary>
        Private Function IsJunkFileType(ByVal FileName As String) As Boolean
            If objOptionsParameter.Filter.Count() = 0 Then Return False
            Try
                For Each item As String In objOptionsParameter.Filter
                    Try
                        If IO.Path.GetFileName(FileName).ToLower Like item.ToLower Then Return True
                    Catch ex As Exception
                    End Try
                Next
            Catch excpt As Exception
            End Try
        End Function
        ''' <summary>
        ''' Only .lnk files are checked. A target whose file name starts with "_" is left alone. A
        ''' shortcut is invalid when its target is neither an existing file nor an existing folder,
        ''' and also not found after putting the shortcut's own drive letter in place of the
        ''' target's. For example, E:\l\a.lnk pointing to D:\app\a.exe also tries E:\app\a.exe. An
        ''' empty target makes the (0) index throw, which gives False.
        ''' </summary>
        Private Function IsInvalidShortcut(ByVal FileName As String) As Boolean '查找无效的快捷方式
            Try
                If Path.GetExtension(FileName).ToLower = ".lnk" Then
                    objShellShortcut = New clsShortcut.ShellShortcut(FileName)
                    If Path.GetFileNameWithoutExtension(objShellShortcut.Path)(0) <> "_" Then '不是本程序创建的快捷方式 
                        If IO.File.Exists(objShellShortcut.Path) = False AndAlso IO.Directory.Exists(objShellShortcut.Path) = False AndAlso IO.File.Exists(FileName(0) & objShellShortcut.Path.Remove(0, 1)) = False Then
                            Return True
                        End If
                    End If

                End If
            Catch ex As Exception
            End Try
        End Function

        ''' <summary>
        ''' Lists only the top level of the folder: each subfolder is reported as a whole, and each
        ''' file is reported with its size. AllowScan and the filters are not applied. A missing
        ''' folder throws and adds nothing.
        ''' </summary>
        Private Sub StartScanTempFolder(ByVal strScanedDirName As String)
            TipLabelName.Text = strScanedDirName
            Application.DoEvents()
            Dim info As System.IO.FileSystemInfo()
            Dim dirMaster As System.IO.DirectoryInfo
            Dim infoChild As System.IO.FileSystemInfo
            Try
                dirMaster = New System.IO.DirectoryInfo(strScanedDirName)
                info = dirMaster.GetFileSystemInfos
                For Each infoChild In info
                    TipLabelName.Text = infoChild.FullName
                    Application.DoEvents()
                    If TypeOf (infoChild) Is IO.DirectoryInfo Then
                        Try
                            AddListViewItem(False, infoChild.FullName, "", "临时文件目录")
                        Catch excpt As Exception
                        End Try
                    ElseIf TypeOf (infoChild) Is IO.FileInfo Then
                        Try
                            AddListViewItem(True, infoChild.FullName, MyClsGetFileDirInfo.GetFileSize(infoChild.FullName), "临时目录文件")
                        Catch excpt As Exception
                        End Try
                    End If
                Next
            Catch excpt As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Checks the subfolders of the Start Menu root and of its Programs folder, first for the
        ''' current user and then for the matching All Users paths. Those paths are built by
        ''' replacing the user name. If a folder is missing, the exception ends the method, but rows
        ''' found before that remain.
        ''' </summary>
        Private Sub ScanStartMenu()
            Dim arrChildDirectory() As String '开始菜单下一层目录
            Dim strStartMenuPathAllUsers As String '所有用户菜单
            Dim strStartMenuPathCurrentUser As String '当前用户菜单
            Try
                Dim strpath As String = Directory.GetParent(Environment.GetFolderPath(Environment.SpecialFolder.Programs)).ToString
                Dim arrChildDirectory1() As String
                arrChildDirectory1 = Directory.GetDirectories(strpath)
                GetInvalidStartMenu(arrChildDirectory1)
                Dim strStartMenu As String = Environment.GetFolderPath(Environment.SpecialFolder.Programs)
                Dim arrChildDirectory2() As String
                arrChildDirectory2 = Directory.GetDirectories(strStartMenu)
                GetInvalidStartMenu(arrChildDirectory2)
                ' When the user name is a whole path segment, every occurrence of it is replaced.
                ' For example, "C:\Documents and Settings\bob\Start Menu" becomes "C:\Documents
                ' and Settings\All Users\Start Menu".
                If InStr(strpath, "\" & Environment.UserName & "\") > 0 Then '中文操作系统
                    strStartMenuPathAllUsers = strpath.Replace(Environment.UserName, "All Users")
                    ' Despite its name, this holds the All Users counterpart of the Programs
                    ' folder.
                    strStartMenuPathCurrentUser = strStartMenu.Replace(Environment.UserName, "All Users")
                Else '英文操作系统
                    ' Here any segment that merely contains the user name becomes "All Users", so
                    ' "bob.CORP" is replaced as well. Each segment gets a trailing backslash.
                    Dim strtmp1 As String = "" '所有用户开始菜单目录
                    Dim strtmp2 As String = "" '当前用户
                    Dim arrRoot As String() = strpath.Split("\")
                    Dim arrRoot2 As String() = strStartMenu.Split("\")
                    For i As Short = 0 To arrRoot.Length - 1
                        Try
                            If InStr(arrRoot(i), Environment.UserName) > 0 Then
                                strtmp1 = strtmp1 & "All Users\"
                            Else
                                strtmp1 = strtmp1 & arrRoot(i) & "\"
                            End If
                        Catch excpt As Exception
                        End Try
                    Next
                    strStartMenuPathAllUsers = strtmp1
                    For i As Short = 0 To arrRoot2.Length - 1
                        Try
                            If InStr(arrRoot2(i), Environment.UserName) > 0 Then
                                strtmp2 = strtmp2 & "All Users\"
                            Else
                                strtmp2 = strtmp2 & arrRoot2(i) & "\"
                            End If
                        Catch excpt As Exception
                        End Try
                    Next
                    strStartMenuPathCurrentUser = strtmp2
                End If
                arrChildDirectory = Directory.GetDirectories(strStartMenuPathAllUsers)
                GetInvalidStartMenu(arrChildDirectory)
                arrChildDirectory = Directory.GetDirectories(strStartMenuPathCurrentUser)
                GetInvalidStartMenu(arrChildDirectory)
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' A folder is reported when no file exists anywhere beneath it, so a folder holding only
        ''' empty subfolders counts. Because the Try wraps the whole loop, one exception leaves the
        ''' rest of the array unchecked.
        ''' </summary>
        Private Sub GetInvalidStartMenu(ByVal arrDirectory As String())
            Try
                For Each Item As String In arrDirectory
                    If Directory.GetFiles(Item, "*.*", SearchOption.AllDirectories).Length = 0 Then
                        AddListViewItem(False, Item, "0", "无效的开始菜单", True)
                    End If
                Next
            Catch excpt As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Only the top-level folders of Program Files are tested, and three names are excluded. A
        ''' folder is reported when its whole subtree holds no files. The per-folder Try lets the
        ''' loop continue past folders it cannot read.
        ''' </summary>
        Private Sub StartScanProgramFile()
            Dim FileOrDirectoryName As String
            Dim strpath As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
            Try
                For Each FileOrDirectoryName In Directory.GetDirectories(strpath)
                    Try
                        If Path.GetFileName(FileOrDirectoryName).ToLower <> "common files" AndAlso Path.GetFileName(FileOrDirectoryName).ToLower <> "xerox" AndAlso Path.GetFileName(FileOrDirectoryName).ToLower <> "microsoft frontpage" Then
                            TipLabelName.Text = FileOrDirectoryName
                            Application.DoEvents()
                            If Directory.GetFiles(FileOrDirectoryName, "*.*", SearchOption.AllDirectories).Length = 0 Then
                                AddListViewItem(False, FileOrDirectoryName, "0", "无效ProgramFiles目录")
                            End If
                        End If
                    Catch excpt As Exception
                    End Try
                Next
            Catch excpt As Exception
            End Try
        End Sub
        ''' <summary>
        ''' First gathers the LocalPackage path of every product under each UserData subkey,
        ''' lowercased. Then it reports each .msi under the Installer and Downloaded Installations
        ''' folders whose full path is not in that list. If the UserData key is missing, OpenSubKey
        ''' returns Nothing and the exception ends the whole method.
        ''' </summary>
        Private Sub StartScanInvalidMSI()
            Dim arrValidRegistry As New ArrayList
            Dim objMSIName As String = ""
            Try
                Dim sub1 As String
                Dim sub2 As String
                For Each sub1 In Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Installer\UserData").GetSubKeyNames
                    For Each sub2 In Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Installer\UserData\" & sub1 & "\Products").GetSubKeyNames
                        TipLabelName.Text = sub2
                        Application.DoEvents()
                        Try
                            ' objMSIName is not reset between products, so when this lookup
                            ' throws, the previous path is added again. A duplicate does not
                            ' change the result of Contains.
                            objMSIName = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Installer\UserData\" & sub1 & "\Products\" & sub2 & "\InstallProperties").GetValue("LocalPackage", "")    '有效的Installer文件的路径名称 
                        Catch ex As Exception
                        End Try
                        If objMSIName <> "" Then
                            arrValidRegistry.Add(objMSIName.ToLower)
                        End If
                    Next
                Next
                Try
                    Dim FileOrDirectoryName As String
                    For Each FileOrDirectoryName In Directory.GetFiles(Environment.ExpandEnvironmentVariables("%systemroot%\Installer"), "*.msi", SearchOption.AllDirectories)
                        Try
                            TipLabelName.Text = FileOrDirectoryName
                            Application.DoEvents()
                            ' Matching is an exact full-path comparison made case-insensitive by
                            ' lowercasing. A package stays unlisted only if the registry names it
                            ' with the same full path.
                            If arrValidRegistry.Contains(FileOrDirectoryName.ToLower) Then
                                Continue For
                            Else
                                AddListViewItem(True, FileOrDirectoryName, MyClsGetFileDirInfo.GetFileSize(FileOrDirectoryName), "冗余的Installer文件")   '包含无效msi文件
                            End If
                        Catch excpt As Exception
                        End Try
                    Next
                Catch excpt As Exception
                End Try
                Try
                    Dim FileOrDirectoryName As String
                    ' The same test is applied to the second cache folder; if that folder is
                    ' missing, only this block is skipped.
                    For Each FileOrDirectoryName In Directory.GetFiles(Environment.ExpandEnvironmentVariables("%systemroot%\Downloaded Installations"), "*.msi", SearchOption.AllDirectories)
                        Try
                            TipLabelName.Text = FileOrDirectoryName
                            Application.DoEvents()
                            If arrValidRegistry.Contains(FileOrDirectoryName.ToLower) Then
                                Continue For
                            Else
                                AddListViewItem(True, FileOrDirectoryName, MyClsGetFileDirInfo.GetFileSize(FileOrDirectoryName), "冗余的Installer文件")   '包含无效msi文件
                            End If
                        Catch excpt As Exception
                        End Try
                    Next
                Catch excpt As Exception
                End Try
            Catch excpt As Exception
            End Try
        End Sub
    End Class
   
End Module
End Namespace
