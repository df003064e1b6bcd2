Namespace JunkFileCleaner
''' <summary>
''' Edits the junk file extensions, the scan options, the folders to skip and the removal method.
''' Load copies the shared settings into the controls, and only btnOK_Click writes them back, so
''' closing the form any other way leaves the settings as they were.
''' </summary>
Public Class frmOptions
    ''' <summary>
    ''' frmAddFileType hands its result back here: the extension without its dot, and a description.
    ''' </summary>
    Public addedFileType As String = ""
    Public addedFileTypeDescription As String = ""

    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load goes on to iterate JunkFileExts and call SkipFolders.ToArray, so a list that was
        ' never set first gets its defaults, as frmScanning.LoadOptions also does.
        If JunkFileExts Is Nothing Then SetDefaultJunkFileExts()
        If SkipFolders Is Nothing Then SetDefaultSkipFolders()
        For Each objExt As c_FileExt In JunkFileExts
            Call AddFileTypeItem(objExt.Ext, GetLanDescByDesc(objExt.Ext), objExt.Checked)
        Next
        ' The order here is the order in which btnOK_Click stores the options.
        Dim arrOptions As Boolean() = {IgnoreSystemFile, IgnoreReadOnlyFile, FindInvalidShortcut, FindInvalidInstallerFile, FindTempFolder, FindDownloadedProgramFile, ClearHotfixBackupFile, FindZeroByteFile, FindInvalidStartMenu, FindInvalidProgramFilesFolder, FindTempBurnFolder, FindEmptyFolder, FindInvalidFolder}
        ' There is one caption per entry of arrOptions, in the same order. Item i of clbOptions is
        ' read back in btnOK_Click as the flag at index i, so item 7 becomes FindZeroByteFile.
        Dim arrNames As String() = {"Пропускать системные файлы", "Пропускать файлы только для чтения", "Найти ярлыки, которые не указывают на допустимую цель", "Найти ненужные файлы установщика Windows", "Найти файлы во временных папках", "Найти загруженные файлы программ", "Найти резервные копии обновлений", "Найти файлы нулевого размера", "Найти пустые папки меню Пуск", "Найти пустые папки в Program Files", "Найти временные файлы записи дисков", "Найти пустые папки", "Найти ненужные папки (~*, FOUND.00?)"}
        For i As Integer = 0 To arrOptions.Length - 1
            clbOptions.Items.Add(arrNames(i), arrOptions(i))
        Next
        txtSkipFolders.Lines = SkipFolders.ToArray
        ' RemovalType doubles as the combo index, so the combo's items must follow
        ' enumDeleteMethod's order; btnOK_Click casts the index back.
        cbRemovalType.SelectedIndex = RemovalType
        txtMovePath.Text = FolderMovedTo
    End Sub

    Private Sub AddFileTypeItem(ByVal strExt As String, ByVal strDescription As String, ByVal blnChecked As Boolean)
        Dim lvi As New ListViewItem(New String() {strExt, strDescription})
        lvi.Checked = blnChecked
        lvFileTypes.Items.Add(lvi)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' This is cleared first so that a dialog closed without adding anything leaves it empty
        ' and no row is added. frmAddFileType writes its result into this instance through
        ' o_frmOptions, and a returned 'tmp' becomes a checked row '.tmp'.
        addedFileType = ""
        frmAddFileType.o_frmOptions = Me
        Dim frmAdd As New frmAddFileType
        frmAdd.ShowDialog()
        If addedFileType <> "" Then Call AddFileTypeItem("." & addedFileType, addedFileTypeDescription, True)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lstExts As New List(Of c_FileExt)
        For Each lvi As ListViewItem In lvFileTypes.Items
            ' Unchecked types are stored too, with their Checked flag. lvi.Text is the extension
            ' column, e.g. '.tmp', which frmScanning.LoadOptions turns into the filter '*.tmp'
            ' only while it is checked.
            lstExts.Add(New c_FileExt(lvi.Text, lvi.Checked))
        Next
        JunkFileExts = lstExts
        IgnoreSystemFile = clbOptions.GetItemChecked(0)
        IgnoreReadOnlyFile = clbOptions.GetItemChecked(1)
        FindInvalidShortcut = clbOptions.GetItemChecked(2)
        FindInvalidInstallerFile = clbOptions.GetItemChecked(3)
        FindTempFolder = clbOptions.GetItemChecked(4)
        FindDownloadedProgramFile = clbOptions.GetItemChecked(5)
        ClearHotfixBackupFile = clbOptions.GetItemChecked(6)
        FindZeroByteFile = clbOptions.GetItemChecked(7)
        FindInvalidStartMenu = clbOptions.GetItemChecked(8)
        FindInvalidProgramFilesFolder = clbOptions.GetItemChecked(9)
        FindTempBurnFolder = clbOptions.GetItemChecked(10)
        FindEmptyFolder = clbOptions.GetItemChecked(11)
        FindInvalidFolder = clbOptions.GetItemChecked(12)
        Dim lstSkip As New List(Of String)
        ' Blank lines are dropped and each kept line is trimmed, so '  C:\Temp  ' is stored as
        ' 'C:\Temp'.
        For Each strLine As String In txtSkipFolders.Lines
            If strLine.Trim <> "" Then lstSkip.Add(strLine.Trim)
        Next
        SkipFolders = lstSkip
        RemovalType = CType(cbRemovalType.SelectedIndex, enumDeleteMethod)
        FolderMovedTo = txtMovePath.Text.Trim
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
End Namespace
