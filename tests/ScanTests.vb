''' <summary>
''' Scans real folders, either through frmMain's scan button with ScanFolder or by calling
''' MyClsScanDirAndFile directly. The tests check the kind label given to each find, what an
''' unattended run deletes, the read-only rule, the temp-folder listing and a burn scan with nothing
''' to find. The constructor clears settings, then turns zero-byte and empty-folder finding on,
''' temp-folder finding off, and sets the skip list to just "skipme".
''' </summary>
Public Class ScanTests

    Public Sub New()
        ResetSettings()
        FindZeroByteFile = True
        FindEmptyFolder = True
        FindTempFolder = False
        ' The skip entry is a bare folder name, so the folder root/skipme, and c.tmp inside it,
        ' must be left out.
        SkipFolders = New List(Of String) From {"skipme"}
    End Sub

    ''' <summary>A tree with one find of each kind, and files that must not be listed.</summary>
    Private Shared Function MakeTree() As String
        Dim root As String = NewFolder()
        File.WriteAllText(Path.Combine(root, "a.tmp"), "x")
        ' An empty file is found only because FindZeroByteFile is on; keep.txt and install.log are
        ' expected to stay unlisted.
        File.WriteAllText(Path.Combine(root, "empty.dat"), "")
        File.WriteAllText(Path.Combine(root, "keep.txt"), "x")
        File.WriteAllText(Path.Combine(root, "install.log"), "x")
        Directory.CreateDirectory(Path.Combine(root, "emptydir"))
        Directory.CreateDirectory(Path.Combine(root, "~x"))
        ' The ~x folder is listed whole as an invalid folder, so b.tmp inside it does not show up
        ' as an entry of its own.
        File.WriteAllText(Path.Combine(root, "~x", "b.tmp"), "x")
        Directory.CreateDirectory(Path.Combine(root, "skipme"))
        File.WriteAllText(Path.Combine(root, "skipme", "c.tmp"), "x")
        ' The shortcut names a path under root/gone, which never exists, so it is a dead link.
        WriteShortcut(Path.Combine(root, "dead.lnk"), Path.Combine(root, "gone", "app.exe"))
        Return root
    End Function

    <Fact>
    Public Sub ScanListsEachKindOfJunk()
        Dim root As String = MakeTree()
        Using f = NewMainForm()
            Dim found = ScanFolder(f, root)
            Assert.Equal("TMP File", found(Path.Combine(root, "a.tmp")))
            Assert.Equal("0 Byte file", found(Path.Combine(root, "empty.dat")))
            Assert.Equal("Null folder", found(Path.Combine(root, "emptydir")))
            Assert.Equal("Invalid folder", found(Path.Combine(root, "~x")))
            Assert.Equal("Invalid Link file", found(Path.Combine(root, "dead.lnk")))
            ' Only finds under root are counted, since the total holds five: a.tmp, empty.dat,
            ' emptydir, ~x and dead.lnk, with b.tmp and c.tmp left out.
            Assert.Equal(5, found.Keys.Where(Function(k) k.StartsWith(root)).Count)
            ' The flag is already false when ScanFolder returns, so the scan has ended by then.
            Assert.False(bScanning)
        End Using
    End Sub

    <Fact>
    Public Sub UnattendedRunScansAndDeletesWithoutADialog()
        Dim root As String = MakeTree()
        ' Permanent removal takes the deleted entries out of the tree, so the final listing shows
        ' only what was kept.
        RemovalType = enumDeleteMethod.Permanently
        bLoadSettings = True
        Dim dialogs As Integer = 0
        ' WhenShown stops after the first modal window it finds, so dialogs can only be 0 or 1,
        ' and 1 fails the test.
        Using f = NewMainForm(), guard = WhenShown(Of Form)(Sub(box)
                                                                 dialogs += 1
                                                                 box.Close()
                                                             End Sub)
            ScanFolder(f, root)
            Run(f, "btiDelete_ClickToMoveFile")
            Assert.Empty(f.livScanFile.Items)
        End Using
        bLoadSettings = False
        Assert.Equal(0, dialogs)
        ' Ordinal order keeps the compare exact: install.log, keep.txt and skipme (with c.tmp)
        ' remain, and every listed find is gone.
        Assert.Equal({"install.log", "keep.txt", "skipme"}.Select(Function(n) Path.Combine(root, n)), Directory.GetFileSystemEntries(root).OrderBy(Function(n) n, StringComparer.Ordinal))
    End Sub

    <Fact>
    Public Sub ReadOnlyRuleFollowsIgnoreReadOnlyFile()
        Dim folder As String = NewFolder()
        Dim readOnlyFile As String = Path.Combine(folder, "ro.tmp")
        Dim plainFile As String = Path.Combine(folder, "rw.tmp")
        File.WriteAllText(readOnlyFile, "x")
        File.WriteAllText(plainFile, "x")
        File.SetAttributes(readOnlyFile, FileAttributes.ReadOnly)
        ' An empty filter and SkipSysFiles off leave the read-only attribute as the only deciding
        ' rule.
        objOptionsParameter.Filter = New ArrayList
        objOptionsParameter.SkipSysFiles = False
        Dim scanner As New MyClsScanDirAndFile(New ListView, New Label, New Label)
        objOptionsParameter.SkipReadOnly = True
        ' Run returns Object, so the boxed Booleans are compared by value.
        Assert.Equal({False, True}, {Run(scanner, "AllowScan", readOnlyFile), Run(scanner, "AllowScan", plainFile)})
        objOptionsParameter.SkipReadOnly = False
        Assert.Equal({True, True}, {Run(scanner, "AllowScan", readOnlyFile), Run(scanner, "AllowScan", plainFile)})
        File.SetAttributes(readOnlyFile, FileAttributes.Normal)
    End Sub

    <Fact>
    Public Sub TempFolderScanListsTheTopLevelWithFoldersWhole()
        Dim folder As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(folder, "inner"))
        File.WriteAllText(Path.Combine(folder, "inner", "deep.tmp"), "x")
        File.WriteAllText(Path.Combine(folder, "top.dat"), "x")
        objOptionsParameter.Filter = New ArrayList
        Dim list As New ListView
        Run(New MyClsScanDirAndFile(list, New Label, New Label), "StartScanTempFolder", folder)
        Dim found = list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text).OrderBy(Function(s) s, StringComparer.Ordinal)
        ' The inner folder is listed whole as Temp Directory, without deep.tmp, and top.dat is
        ' listed as Temp Directory File.
        Assert.Equal({Path.Combine(folder, "inner") & "|Temp Directory", Path.Combine(folder, "top.dat") & "|Temp Directory File"}, found)
    End Sub

    ''' <summary>tests/run.sh puts the temp folder in HOME, so scanning HOME walks into it.</summary>
    <Fact>
    Public Sub TempScanListsTheTempFolderOnceWhenTheWalkReachesIt()
        Dim junk As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N") & ".tmp")
        File.WriteAllText(junk, "x")
        FindTempFolder = True
        Using f = NewMainForm()
            ' Scanning the temp folder's parent walks into it; ToDictionary throws on a repeated
            ' key, so listing the file twice would fail this call.
            Assert.Equal("Temp Directory File", ScanFolder(f, Path.GetDirectoryName(Path.GetDirectoryName(junk)))(junk))
        End Using
    End Sub

    <Fact>
    Public Sub BurnScanOfAMissingFolderEndsQuietly()
        ' A fresh OptionsParameter turns on only the burn-folder scan, whose folder under
        ' LocalApplicationData is expected to be absent here.
        objOptionsParameter = New OptionsParameter With {.Filter = New ArrayList, .ScanTempBurnFolder = True}
        Dim list As New ListView
        Call New MyClsScanDirAndFile(list, New Label, New Label).StartScanOther()
        ' The test passes if StartScanOther returns without throwing and lists nothing.
        Assert.Empty(list.Items)
    End Sub

End Class
