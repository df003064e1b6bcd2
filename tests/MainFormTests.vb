''' <summary>
''' Drives frmMain through NewMainForm, which repeats the form's load steps without showing it, and
''' calls its private click handlers by name through Run. The tests cover drive selection across two
''' forms, the select and deselect button states, unattended deletion by each removal method, the
''' skip-folder button and the pie chart slices. The constructor clears stored settings and the
''' unattended flag before each test.
''' </summary>
Public Class MainFormTests

    Public Sub New()
        ResetSettings()
    End Sub

    ''' <summary>
    ''' The first row of livDrive, which GetAllDrives fills while NewMainForm runs; every test using
    ''' it needs at least one drive to be listed.
    ''' </summary>
    Private Shared Function DriveRow(f As frmMain) As ListViewItem
        Return f.livDrive.Items(0)
    End Function

    <Fact>
    Public Sub DriveListRestoresAndSavesTheSelection()
        Using f = NewMainForm()
            Assert.NotEqual("", DriveRow(f).SubItems(4).Text)
            Assert.False(DriveRow(f).Checked)
            DriveRow(f).Checked = True
            ' Checking the row stores the selection at once, without an OK step: SelectedDrives
            ' then equals the row's text.
            Assert.Equal(DriveRow(f).Text, SelectedDrives)
        End Using
        ' A second form loaded from the same registry must show that row checked again.
        Using f = NewMainForm()
            Assert.True(DriveRow(f).Checked)
        End Using
    End Sub

    <Fact>
    Public Sub SelectAllAndDeselectAllSetTheButtons()
        Using f = NewMainForm()
            f.livScanFile.Items.Add("a")
            f.livScanFile.Items.Add("b")
            Run(f, "btiSelectAll_Click", Nothing, EventArgs.Empty)
            Assert.Equal(2, f.livScanFile.CheckedItems.Count)
            Assert.Equal({False, True, True}, {f.btiSelectAll.Enabled, f.btiDeselectAll.Enabled, f.btiDelete.Enabled})
            Run(f, "btiDeselectAll_Click", Nothing, EventArgs.Empty)
            Assert.Equal(0, f.livScanFile.CheckedItems.Count)
            Assert.Equal({True, False, False}, {f.btiSelectAll.Enabled, f.btiDeselectAll.Enabled, f.btiDelete.Enabled})
        End Using
    End Sub

    ''' <summary>
    ''' The method number is cast to enumDeleteMethod; the last assert shows 1 puts the file in the
    ''' recycle bin, 2 moves it to FolderMovedTo, and 0 leaves it in neither place.
    ''' </summary>
    <Theory>
    <InlineData(0)>
    <InlineData(1)>
    <InlineData(2)>
    Public Sub UnattendedDeleteHandlesTheCheckedRows(method As Integer)
        Dim folder As String = NewFolder()
        Dim junk As String = Path.Combine(folder, Guid.NewGuid.ToString("N") & ".tmp")
        File.WriteAllText(junk, "x")
        Dim moveTo As String = Path.Combine(folder, "moved")
        RemovalType = CType(method, enumDeleteMethod)
        FolderMovedTo = moveTo
        ' With bLoadSettings True, NewMainForm skips DrawHDPieChart and UpdateMenuList, and the
        ' delete runs without asking.
        bLoadSettings = True
        Using f = NewMainForm()
            f.livScanFile.Items.Add(New ListViewItem(New String() {junk, "TMP File"}) With {.Checked = True})
            Run(f, "btiDelete_ClickToMoveFile")
            Assert.Empty(f.livScanFile.Items)
        End Using
        ' The flag is cleared before the asserts, and if an earlier line throws, the next test's
        ' ResetSettings clears it.
        bLoadSettings = False
        Dim inBin As Boolean = File.Exists(Path.Combine(W7MPCL.FileOperate.RecycleBinFolder, Path.GetFileName(junk)))
        Dim moved As Boolean = File.Exists(Path.Combine(moveTo, Path.GetFileName(junk)))
        Assert.False(File.Exists(junk))
        Assert.Equal({method = 1, method = 2}, {inBin, moved})
    End Sub

    <Fact>
    Public Sub SkipFolderButtonAddsTheFolderWithoutItsRoot()
        Dim junk As String = Path.Combine(NewFolder(), "a.tmp")
        Using f = NewMainForm()
            ' Mono keeps a selection only once the list has a window handle; the form stays hidden.
            f.livScanFile.Handle.ToString()
            f.livScanFile.Items.Add(junk).Selected = True
            ' The click handler opens a modal message box; WhenShown closes it so the call
            ' returns, and disposing the timer stops the wait.
            Using WhenShown(Of Form)(Sub(box) box.Close())
                Run(f, "btiToSkipFolder_Click", Nothing, EventArgs.Empty)
            End Using
        End Using
        Dim added As String = SkipFolders.Last
        ' Assert.EndsWith takes the expected end first, so the folder path must end with the
        ' stored entry: for "/home/u/tabc" under root "/", an entry like "home/u/tabc" passes.
        Assert.EndsWith(added, Path.GetDirectoryName(junk))
        Assert.False(added.StartsWith(Path.GetPathRoot(junk)))
        ' Starting from cleared settings, where SkipFolders reads Nothing, the stored list must
        ' also hold the default entry Windows\Logs.
        Assert.Contains("Windows\Logs", SkipFolders)
    End Sub

    <Fact>
    Public Sub PieChartHasASavedSliceOnlyAfterSpaceWasFreed()
        Using f = NewMainForm()
            ' The private size fields are set by reflection: 1000 total and 400 free, so 600 used.
            f.GetType.GetField("lngTotalSize", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(f, 1000L)
            f.GetType.GetField("lngFreeSize", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(f, 400L)
            f.DrawHDPieChart(0)
            ' Used 600/1000 gives 0.6 and free 400/1000 gives 0.4; rounding to three places
            ' absorbs floating-point noise.
            Assert.Equal({0.6, 0.4}, f.MicroChart1.DataPoints.Select(Function(v) Math.Round(v, 3)))
            Assert.Equal(2, f.MicroChart1.DataPointTooltips.Count)
            f.DrawHDPieChart(100)
            ' 100 freed adds a third slice of 100/1000 = 0.1, while the first two stay 0.6 and
            ' 0.4.
            Assert.Equal({0.6, 0.4, 0.1}, f.MicroChart1.DataPoints.Select(Function(v) Math.Round(v, 3)))
            Assert.Equal(3, f.MicroChart1.DataPointTooltips.Count)
        End Using
    End Sub

End Class
