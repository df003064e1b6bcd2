' Runs the junk file cleaner's main window: it lists the ready fixed and removable drives, runs a
' scan through a modal scanning form, and then deletes, recycles or moves the checked results.
' Scan input and delete settings are passed through the shared objScanState object: drive names go
' into its disks list before the scan, and the removal mode and target folder are set before
' DoDelete runs. Toolbar buttons are enabled or disabled by UpdateMenuList from the item, checked
' and selected counts of the result list. When bLoadSettings is set, loading runs a scan, then
' removal with the confirmation prompts skipped, then closes the form. Total and free space are
' summed over the listed drives and drawn as a pie chart, with a third slice for space freed by
' the last removal.
Imports System.Io
Imports System.Threading
Imports Microsoft.Win32
Imports DevComponents.DotNetBar
Imports W7MPCL
Namespace JunkFileCleaner
Public Class frmMain
    Public blnRegBackuped As Boolean
    ''' <summary>
    ''' Sum of TotalSize over every ready fixed or removable drive read by GetAllDrives when it
    ''' fills all columns; DoDelete zeroes this field and lngFreeSize before refilling so the sums
    ''' are not doubled.
    ''' </summary>
    Private lngTotalSize As Long        '磁盘空间
    Private lngFreeSize As Long         '可用空间
    ''' <summary>
    ''' True only while GetAllDrives fills livDrive, so livDrive_ItemChecked ignores check changes
    ''' made during loading and does not overwrite the saved drive selection.
    ''' </summary>
    Private bInit As Boolean = False
    ''' <summary>
    ''' Cleared during bulk check changes and scans so livScanFile_ItemChecked skips UpdateMenuList
    ''' for each item; the code that clears it makes one call to UpdateMenuList after setting it
    ''' back to True.
    ''' </summary>
    Private bScanFileSelectionChanged As Boolean


    Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The window stays hidden until the checks below pass and layout is done; it is shown only
        ' on the last line.
        Me.Visible = False
        Me.Text = My.Application.Info.Title & " v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor

        ' If the Windows version check fails, another instance is running, or the
        ' registration/password check fails, End stops the whole process at once.
        If Not DetectWindowsVersion.WindowsVersionOK() OrElse InstanceRunning.InstanceRunning() OrElse Not RegisterPWDOK.RegisteredAndPasswordOK(Me) Then
            End
        End If

        Call SetBar()
        Dim btiContext() As DevComponents.DotNetBar.ButtonItem = New DevComponents.DotNetBar.ButtonItem() {btiProperties, btiGotoFolder, btiToSkipFolder}
        ' Binds the properties, go-to-folder and skip-folder buttons as a context menu on the
        ' result list items.
        Dim pContextLNKMenu As New CreateDevContextMenu(livScanFile, Bar1, Nothing, btiContext)
        pContextLNKMenu.ContextMenuForListViewItem()


        'Set vars
        frmScanning.objFrmMain = Me
        liStatus.Text = "Приветствуем в " & My.Application.Info.Title

        '传ArrayList引用
        With objScanState
            .removed_file_paths = New ArrayList
            .scanned_file_paths = New ArrayList
            .disks = New ArrayList
        End With

        ' With bLoadSettings True only drive names, labels and check state are loaded, so the size
        ' sums stay zero and no chart is drawn.
        Call GetAllDrives(bLoadSettings)

        If Not bLoadSettings Then
            Call DrawHDPieChart(0)
            Call UpdateMenuList(livScanFile)
        End If

        ' Unattended run: scan the saved drives, remove the results with the configured method,
        ' then close, which ends the process through frmMain_FormClosed.
        If bLoadSettings Then
            Call btniScanClick()
            Call btiDelete_ClickToMoveFile()
            Me.Close()
        End If

        Call FormSetting.SetFormHeightByScreenScale(Me, True)
        Me.Visible = True
    End Sub

    Private Sub SetBar()
        ' Scale factor for the current screen DPI, e.g. 1.5 turns a 16x16 drive icon size into
        ' 24x24 below.
        Dim scale As Single = DPI.GetDPIScale

        DPI.SetListViewColumnWidth(livDrive)
        DPI.SetListViewColumnWidth(livScanFile)

        DPI.SetBarHeight(Bar1, False)

        Me.ilDrive.ImageSize = New Size(CInt(ilDrive.ImageSize.Width * scale), CInt(ilDrive.ImageSize.Height * scale))

        ' Makes the search panel exactly as tall as its textbox.
        panFind.Height = txtFind.Height
        'tbx在XP中2对齐，在W7，W10中1对齐，造成搜索框在WIN7，W10中底部4个像素的分隔高度
        txtFind.Location = New Drawing.Point(txtFind.Location.X, -1)
    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Application.Exit followed by End makes closing the main form terminate the process.
        Application.Exit()
        Application.DoEvents()
        End
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Only on maximize are the result columns resized; a width of -2 tells WinForms to size
        ' each column to its header text.
        Select Case WindowState
            Case FormWindowState.Maximized
                Dim i As Byte
                For i = 0 To CByte(livScanFile.Columns.Count - 1)
                    livScanFile.Columns(i).Width = -2
                Next
        End Select
    End Sub

    'Load所有驱动器详细资料到livDrive控件
    Private Sub GetAllDrives(ByVal blnOnlySelectedItem As Boolean)
        ' Held True until EndUpdate below so the check state set for saved drives is not written
        ' back as a new selection.
        bInit = True
        Dim lvi As ListViewItem
        livDrive.BeginUpdate()
        ' Saved selection string, such as "C:\;D:\", joined by livDrive_ItemChecked.
        Dim strSavedDrive As String = SelectedDrives
        Dim dInfo As IO.DriveInfo
        For Each dInfo In IO.DriveInfo.GetDrives
            If dInfo.IsReady Then
                ' Network, optical and other drive types are never listed, and drives that are not
                ' ready are skipped.
                If dInfo.DriveType = DriveType.Fixed OrElse dInfo.DriveType = DriveType.Removable Then
                    ' Six columns: name, label, type, format, free/total text, free percentage.
                    Dim arrDInfo(5) As String
                    arrDInfo(0) = dInfo.Name

                    If Not arrDInfo(0) = "" Then
                        arrDInfo(1) = dInfo.VolumeLabel
                        If Not blnOnlySelectedItem Then
                            arrDInfo(2) = dInfo.DriveType.ToString
                            arrDInfo(3) = dInfo.DriveFormat
                            ' Sizes add up across drives; with two drives of 100 GB and 400 GB the
                            ' total is 500 GB.
                            Me.lngTotalSize += dInfo.TotalSize
                            Me.lngFreeSize += dInfo.TotalFreeSpace
                            '适当提供剩余空间，便于比较。
                            arrDInfo(4) = FormatUnit.FormatBytes(dInfo.TotalFreeSpace)(0) & FormatUnit.FormatBytes(dInfo.TotalFreeSpace)(1) & " / " & FormatUnit.FormatBytes(dInfo.TotalSize)(0) & FormatUnit.FormatBytes(dInfo.TotalSize)(1)
                            ' Free share of the drive, e.g. 25 GB free of 100 GB gives "25.0%".
                            arrDInfo(5) = Format(dInfo.TotalFreeSpace / dInfo.TotalSize, "0.0%")

                        Else
                            arrDInfo(2) = ""
                            arrDInfo(3) = ""
                            arrDInfo(4) = ""
                            arrDInfo(5) = ""
                        End If

                        lvi = New ListViewItem(arrDInfo)
                        ' Substring test against the joined string, so "C:\" matches within
                        ' "C:\;D:\".
                        If strSavedDrive.Contains(arrDInfo(0)) Then
                            lvi.Checked = True
                        End If

                        If Not blnOnlySelectedItem Then
                            ' Each icon is appended to ilDrive and the item points at the last
                            ' index, so item and icon stay paired as long as icons are only
                            ' appended here.
                            Dim ico As Drawing.Icon = MyClsIcon.GetDefaultIconByDPI(arrDInfo(0), "")
                            If Not ico Is Nothing Then
                                ilDrive.Images.Add(ico)
                                lvi.ImageIndex = ilDrive.Images.Count - 1
                            End If
                        End If

                        livDrive.Items.Add(lvi)
                    End If
                End If
            End If
        Next

        livDrive.EndUpdate()
        bInit = False
    End Sub

    Private Sub btiScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btiScan.Click
        Call btniScanClick()
    End Sub

    'Select all
    Private Sub btiSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btiSelectAll.Click
        ' Suppresses per-item menu updates while every item is checked, then refreshes the menu
        ' once.
        Me.bScanFileSelectionChanged = False
        Dim lvi As ListViewItem
        For Each lvi In livScanFile.Items
            lvi.Checked = True
        Next
        Me.bScanFileSelectionChanged = True
        Call UpdateMenuList(livScanFile)
    End Sub

    'Deselect all
    Private Sub btiDeselectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btiDeselectAll.Click
        Me.bScanFileSelectionChanged = False
        Dim lvi As ListViewItem
        For Each lvi In livScanFile.Items
            lvi.Checked = False
        Next
        Me.bScanFileSelectionChanged = True
        Call UpdateMenuList(livScanFile)
    End Sub

    'Del File
    Private Sub btiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btiDelete.Click
        ' Removal uses the current RemovalType and FolderMovedTo settings each time, then the menu
        ' is refreshed for the items that remain.
        Call btiDelete_ClickToMoveFile()
        Call UpdateMenuList(livScanFile)
    End Sub

    Private Sub btiProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btiProperties.Click
        Try
            ' Uses the first selected item's text as the file path; with nothing selected the
            ' index throws and the message is shown.
            SHELLEXECUTEINFO.ShowPropertiesDialog(livScanFile.SelectedItems(0).Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    'Goto dest folder
    Private Sub btiGotoFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btiGotoFolder.Click
        Try
            ' The /select switch opens Explorer with this file highlighted; any failure to start
            ' is ignored.
            Process.Start("explorer", "/e, /select, " & livScanFile.SelectedItems(0).Text)
        Catch
        End Try
    End Sub

    'Options
    Private Sub btiOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btiOptions.Click
        Dim frmOpt As New frmOptions
        frmOpt.ShowDialog()
    End Sub

    'Add selected folder into SkipFolder list
    Private Sub btiToSkipFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btiToSkipFolder.Click
        Try
            ' Remove(0, 3) strips a drive root such as "C:\", so the entry works on any drive
            ' letter. "C:\Temp\a.tmp" gives "Temp". A file at the root gives an empty entry.
            Dim strSkipFolder As String = System.IO.Path.GetDirectoryName(livScanFile.SelectedItems(0).Text).Remove(0, 3)
            ' Fills the default list first so the new entry is added on top of the defaults rather
            ' than to an empty list.
            If SkipFolders Is Nothing Then SetDefaultSkipFolders()
            ' Builds a new list holding the old entries plus the new folder and assigns it to
            ' SkipFolders, instead of adding to the existing list.
            SkipFolders = New List(Of String)(SkipFolders) From {strSkipFolder}
            MessageBox.Show("Выбранная папка добавлена в список пропуска и будет проигнорирована при сканировании!", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    'Exit
    Private Sub btiExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btiExit.Click
        Me.Close()
    End Sub

    'Scan files
    Private Sub btniScanClick()
        ' Does nothing if no drive is listed.
        If livDrive.Items.Count > 0 Then
            If livDrive.CheckedItems.Count = 0 Then livDrive.Items(0).Checked = True
            If IsOSWin7() Then
                ' Item 0 exists here because the line above ensures at least one drive is checked.
                ' Several drives, or a first drive not starting with "c", turn the shortcut option
                ' off in the settings.
                If livDrive.CheckedItems.Count > 1 OrElse Not livDrive.CheckedItems(0).Text.ToLower.StartsWith("c") Then
                    MessageBox.Show("Обнаружено несколько операционных систем на Вашем компьютере, буквы дисков могут отличаться для каждого ОС. И Вы хотите отсканировать несистемные разделы, поэтому опция <Найти ярлыки, которые не указывают на допустимую цель> отключена! Восстановите это из Опций.", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Turns the setting off; the user can enable it again in the options dialog.
                    FindInvalidShortcut = False
                End If
            End If
            Me.bScanFileSelectionChanged = False
            Dim lvi As ListViewItem
            For Each lvi In livDrive.CheckedItems
                ' The scan dialog reads the drive list from objScanState.disks. All three lists are
                ' cleared after it closes, so the next scan starts empty.
                objScanState.disks.Add(lvi.Text)
            Next
            ' ShowDialog blocks until the scan form closes, so the lists are cleared only after
            ' the scan has used them.
            Dim frmScanning As New frmScanning
            frmScanning.ShowDialog()
            objScanState.scanned_file_paths.Clear()
            objScanState.removed_file_paths.Clear()
            objScanState.disks.Clear()
            ' Re-enables menu updates on check changes and refreshes the menu for the new scan
            ' results.
            Me.bScanFileSelectionChanged = True
            Call UpdateMenuList(Me.livScanFile)
        End If
    End Sub

    'Delete or move all selected files
    Private Sub btiDelete_ClickToMoveFile()
        ' The mode is compared as the enum's name string, so "Permanently", "ToRecycleBin" and
        ' "MoveToFolder" in DoDelete must match the RemovalType names; any other name does nothing
        ' in DoDelete.
        objScanState.strDeleteType = RemovalType.ToString
        objScanState.strMovePath = FolderMovedTo
        If objScanState.strDeleteType = "MoveToFolder" Then
            ' An empty target folder falls back to a BKJunkCleaner folder beside the executable.
            If objScanState.strMovePath = "" Then objScanState.strMovePath = System.Windows.Forms.Application.StartupPath & "\BKJunkCleaner"
            If Not IO.Directory.Exists(objScanState.strMovePath) Then
                Try
                    IO.Directory.CreateDirectory(objScanState.strMovePath)
                Catch
                    '理论上此判断应该可略过
                    'This should be able to be overridden
                    objScanState.strMovePath = System.Windows.Forms.Application.StartupPath & "\BKJunkCleaner"
                    ' If the default folder also cannot be created, the exception leaves this
                    ' method and DoDelete is not called.
                    IO.Directory.CreateDirectory(objScanState.strMovePath)
                End Try
            End If
        End If
        Call DoDelete()
    End Sub

    Private Sub livScanFile_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles livScanFile.ColumnClick
        ' Sorts the result list by the clicked column.
        clsListViewItemSorter.sortListView(CType(sender, ListView), e)
    End Sub

    Private Sub livScanFile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles livScanFile.SelectedIndexChanged
        Call UpdateMenuList(CType(sender, ListView))
    End Sub

    Private Sub livScanFile_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles livScanFile.ItemChecked
        ' Skipped while a scan is running or during bulk check changes, so the menu is not rebuilt
        ' for each item.
        If Not bScanning AndAlso Me.bScanFileSelectionChanged Then
            Call UpdateMenuList(CType(sender, ListView))
        End If
    End Sub

    Private Sub livDrive_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles livDrive.ItemChecked
        Dim lv As ListView = CType(sender, ListView)
        ' Ignores check changes made by GetAllDrives and during unattended runs.
        If Not bLoadSettings AndAlso Not bInit Then
            If Not e.Item.Checked Then
                '只有一个时检测重复勾选项不通过，因为只有一个勾选项目时，它就是所有，选中之后条件仍为1，导致无法再选中，更别说取消勾选了。
                '1个时未选中的状态，不影响取消勾选这个功能
                If lv.CheckedItems.Count = 0 Then
                    '如果只有一个无需检测重复
                    e.Item.Checked = True
                    MessageBox.Show("По крайней мере должен быть выбран один диск!", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
            Try
                Dim strSelection As String = ""
                Dim selectedItem As ListViewItem
                For Each selectedItem In lv.CheckedItems
                    ' Joins checked drive names with ";", e.g. "C:\" and "D:\" give "C:\;D:\".
                    If strSelection <> "" Then
                        strSelection = strSelection & ";" & selectedItem.Text
                    Else
                        strSelection = selectedItem.Text
                    End If
                Next

                SelectedDrives = strSelection
            Catch
            End Try
        End If
    End Sub

    'Update Delete Menu AND Total FileS StatusBarPanel
    Private Sub UpdateMenuList(ByVal lv As ListView)
        ' Buttons follow the counts: with 5 items and 2 checked, select-all, deselect-all and
        ' delete are all enabled; with all 5 checked only select-all is off; with none checked
        ' only select-all is on.
        Dim intTotal As Integer = lv.Items.Count
        Dim intChecked As Integer = lv.CheckedItems.Count
        Dim intSelected As Integer = lv.SelectedItems.Count

        If intTotal > 0 Then
            If intChecked = 0 Then
                btiSelectAll.Enabled = True 'SelectAll
                btiDeselectAll.Enabled = False 'Deselect
                btiDelete.Enabled = False 'Del
            Else
                If intTotal = intChecked Then
                    btiSelectAll.Enabled = False
                    btiDeselectAll.Enabled = True
                    btiDelete.Enabled = True
                Else
                    If 0 < intChecked AndAlso intChecked < intTotal Then
                        btiSelectAll.Enabled = True
                        btiDeselectAll.Enabled = True
                        btiDelete.Enabled = True
                    End If

                End If
            End If
            ' Properties, go-to-folder and skip-folder act on the first selected item, so they are
            ' enabled only when an item is selected.
            If intSelected > 0 Then
                btiProperties.Enabled = True
                btiGotoFolder.Enabled = True
                btiToSkipFolder.Enabled = True
            Else
                btiProperties.Enabled = False 'Properties
                btiGotoFolder.Enabled = False ' GotoFolder
                btiToSkipFolder.Enabled = False 'btiToSkipFolder
            End If
        Else
            ' An empty list disables every button.
            btiSelectAll.Enabled = False
            btiDeselectAll.Enabled = False
            btiDelete.Enabled = False  'Del
            btiProperties.Enabled = False 'Properties
            btiToSkipFolder.Enabled = False
            btiGotoFolder.Enabled = False 'GotoFolder

        End If
    End Sub

    'Remove marked files
    Private Sub DoDelete()
        ' The removal loops below read this collection of checked items and remove each handled
        ' item from the list.
        Dim dListViewItem_Selected As System.Windows.Forms.ListView.CheckedListViewItemCollection = livScanFile.CheckedItems
        Dim lvi As ListViewItem
        ' Items processed so far, handled successfully or not; it drives the progress display.
        Dim counter As Integer ' Represents items checked for delete and done.
        Dim total_items As Integer = dListViewItem_Selected.Count
        ' Counts only items whose shell call returned 0, so it can be lower than total_items.
        Dim deleteTotal As Integer ' Represents items handled successfully
        Dim pContinue As New W7MPCL.ProgressDialog

        ' Each mode asks for confirmation only when not running unattended; answering No returns
        ' before anything changes.
        If objScanState.strDeleteType = "Permanently" Then
            If Not bLoadSettings AndAlso MessageBox.Show("Перед удалением строго рекомендуется закрыть другие приложения ! Удалить файлы?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                Exit Sub
            End If
            livScanFile.BeginUpdate()
            ' The form is disabled while the progress dialog runs, and every exit path below
            ' enables it again.
            Me.Enabled = False
            pContinue.ProgressAnimation = W7MPCL.ProgressDialog.StandardProgressAnimations.PermanentDelete
            pContinue.Show(0, "удаление файлов", My.Application.Info.Title)
            Application.DoEvents()
            liStatus.Text = "Удаление, ожидайте..."
            Application.DoEvents()

            For Each lvi In dListViewItem_Selected
                ' A True result means the user cancelled; the dialog is closed and the UI
                ' restored, skipping the free-space refresh and the summary.
                If pContinue.UpdateProgress(counter, total_items, "Removing " & lvi.Text) = True Then
                    pContinue.Dispose()
                    Me.Activate()
                    livScanFile.EndUpdate()
                    Me.Enabled = True
                    Exit Sub
                End If
                Try
                    If FileOperate.ShellDirectDelete(lvi.Text, False) = 0 Then deleteTotal += 1 ' successful delete
                Catch
                End Try
                ' The item leaves the list whether or not the delete succeeded; failures just do
                ' not add to deleteTotal.
                lvi.Remove()
                counter += 1
            Next

        ElseIf objScanState.strDeleteType = "ToRecycleBin" Then
            If Not bLoadSettings Then
                If MessageBox.Show("Вы хотите освободить сначала Корзину?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    EmptyRecycle.CleanRecyle()
                    ' Waits three seconds after emptying the Recycle Bin before sending files to
                    ' it.
                    Thread.Sleep(3000)
                End If
                If MessageBox.Show("Строго рекомендуется закрыть другие приложения перед удалением! Удалить файлы в Корзину?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If
            End If
            livScanFile.BeginUpdate()
            Me.Enabled = False
            pContinue.ProgressAnimation = W7MPCL.ProgressDialog.StandardProgressAnimations.CopyingToRecycleBin
            ' Unlike the other two modes, this call also passes the number of items.
            pContinue.Show(0, "удаление файлов", My.Application.Info.Title, dListViewItem_Selected.Count)
            Application.DoEvents()
            liStatus.Text = "Удаление файлов мусора в Корзину, ожидайте..."
            Application.DoEvents()
            For Each lvi In dListViewItem_Selected
                If pContinue.UpdateProgress(counter, total_items, "Removing " & lvi.Text) = True Then
                    pContinue.Dispose()
                    Me.Activate()
                    livScanFile.EndUpdate()
                    Me.Enabled = True
                    Exit Sub
                End If
                Try
                    If FileOperate.ShellDelToRecycled(lvi.Text, False) = 0 Then deleteTotal += 1 ' successful delete
                Catch
                End Try
                lvi.Remove()
                counter += 1
            Next

        ElseIf objScanState.strDeleteType = "MoveToFolder" Then
            If Not bLoadSettings Then
                If MessageBox.Show("Строго рекомендуется закрыть другие приложения, переместить файлы в " & objScanState.strMovePath & " ?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                    Exit Sub
                End If
            End If
            livScanFile.BeginUpdate()
            Me.Enabled = False
            pContinue.ProgressAnimation = W7MPCL.ProgressDialog.StandardProgressAnimations.MovingFiles
            pContinue.Show(0, "Moving Files", My.Application.Info.Title)
            Application.DoEvents()
            liStatus.Text = My.Application.Info.Title & " удаляет файлы в указанный каталог..."
            Application.DoEvents()
            For Each lvi In dListViewItem_Selected
                If pContinue.UpdateProgress(counter, total_items, "Перемещение " & lvi.Text) = True Then
                    pContinue.Dispose()
                    Me.Activate()
                    livScanFile.EndUpdate()
                    Me.Enabled = True
                    Exit Sub
                End If
                Try
                    ' Moves each file into strMovePath, which btiDelete_ClickToMoveFile has
                    ' already set up.
                    If FileOperate.ShellMove(lvi.Text, objScanState.strMovePath, False, True) = 0 Then deleteTotal += 1 ' successful move
                Catch
                End Try
                lvi.Remove()
                counter += 1
            Next
        End If

        pContinue.Dispose()
        Application.DoEvents()
        Me.Activate()
        '刷新
        If Not bLoadSettings Then
            ' Free space before removal, from the last drive load.
            Dim lngSpaceBefore As Long = lngFreeSize
            '刷新前清零，而刷新函数中加上将会导致执行第二次时，即便不断的删除的项目还是0，这是不合理的演示结果。
            lngTotalSize = 0
            lngFreeSize = 0
            livDrive.Items.Clear()
            GetAllDrives(bLoadSettings)
            ' Freed space is the change in summed free space, e.g. 10 GB free before and 12 GB
            ' after gives 2 GB; the absolute value keeps it positive if free space went down.
            Dim lngSaved As Long = Math.Abs(lngFreeSize - lngSpaceBefore)
            Call DrawHDPieChart(lngSaved)

            ' Shows successful versus attempted items, e.g. "Всего 8/10", and the freed size.
            liStatus.Text = "Всего " & deleteTotal & "/" & total_items & " удаленных файлов! Освобождено места на диске: " & FormatUnit.FormatBytes(lngSaved)(0) & FormatUnit.FormatBytes(lngSaved)(1)
            Application.DoEvents()
        End If
        livScanFile.EndUpdate()
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Used and free shares come from the summed drive sizes, e.g. 500 GB total and 100 GB free
    ''' give 0.8 and 0.2; freeing 2 GB adds a slice of 0.004, shown as "0.4000%". Any exception is
    ''' swallowed and leaves the chart as it was.
    ''' </summary>
    Public Sub DrawHDPieChart(ByVal SavedDiskByte As Long)
        Try
            Dim usedtotal As Long = lngTotalSize - lngFreeSize
            Dim usedpercent As Single = usedtotal / lngTotalSize
            Dim freepercent As Single = lngFreeSize / lngTotalSize
            Dim savedpercent As Single = SavedDiskByte / lngTotalSize
            ' Colors below are set by slice index: used red, free blue, saved green.
            MicroChart1.DataPoints = getSemiPieValue(usedpercent, freepercent, savedpercent)

            MicroChart1.PieChartStyle.SliceColors(0) = Drawing.Color.Red
            MicroChart1.PieChartStyle.SliceColors(1) = Drawing.Color.Blue
            MicroChart1.PieChartStyle.SliceColors(2) = Drawing.Color.Green
            MicroChart1.PieChartStyle.SliceOutlineColor = Drawing.Color.White

            Dim sTooptipTotalSize, sTooptipUsed, sTooptipFree, sTooptipSaved As String
            sTooptipTotalSize = "Всего: " & FormatUnit.FormatBytes(lngTotalSize)(0) & " " & FormatUnit.FormatBytes(lngTotalSize)(1) & "; "
            sTooptipUsed = "Used: " & FormatUnit.FormatBytes(usedtotal)(0) & " " & FormatUnit.FormatBytes(usedtotal)(1) & "（" & Format(usedpercent, "0.00%") & "）"
            sTooptipFree = "Свободно: " & FormatUnit.FormatBytes(lngFreeSize)(0) & " " & FormatUnit.FormatBytes(lngFreeSize)(1) & "（" & Format(freepercent, "0.00%") & "）"

            ' The tooltip list has one entry per slice, so with nothing saved only the used and
            ' free tooltips are set.
            If savedpercent = 0 Then
                MicroChart1.DataPointTooltips = New List(Of String)(New String() {sTooptipTotalSize & " " & sTooptipUsed, sTooptipTotalSize & " " & sTooptipFree})
            Else
                sTooptipSaved = "Сэкономлено: " & FormatUnit.FormatBytes(SavedDiskByte)(0) & " " & FormatUnit.FormatBytes(SavedDiskByte)(1) & "（" & Format(savedpercent, "0.0000%") & "）"
                MicroChart1.DataPointTooltips = New List(Of String)(New String() {sTooptipTotalSize & " " & sTooptipUsed, sTooptipTotalSize & " " & sTooptipFree, sTooptipTotalSize & " " & sTooptipSaved})
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns two values, or three when the saved share is not zero, so a zero third slice is
    ''' never drawn.
    ''' </summary>
    Private Function getSemiPieValue(ByVal dblUsed As Double, ByVal dblFree As Double, ByVal dblSaved As Double) As List(Of Double)
        Dim list As New List(Of Double)
        list.Add(dblUsed)
        list.Add(dblFree)
        If dblSaved <> 0 Then list.Add(dblSaved)
        Return list
    End Function

    ''' <summary>
    ''' Each keystroke re-runs the match against the result list's first column and shows the result
    ''' in lblFound.
    ''' </summary>
    Private Sub txtFind_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFind.TextChanged
        'Find
        Me.lblFound.Text = ListViewMatch.GetMatchedFromListView(Me.livScanFile, Me.txtFind.Text, New Byte() {0})
    End Sub

End Class
End Namespace
