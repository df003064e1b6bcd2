<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Builds frmMain as the program joins it, behind the licence check, and drives what it keeps
''' private. The settings live in the registry under the HOME that tests/run.sh gives the run.
''' </summary>
Friend Module Harness

    ''' <summary>Clears the stored settings and the unattended flag.</summary>
    Sub ResetSettings()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(W10MPCL.SoftwareInfo.SubProgramRegistryConfigKey, False)
        bLoadSettings = False
    End Sub

    Function NewFolder() As String
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "t" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>What frmMain_Load does after the licence check; the form is never shown.</summary>
    Function NewMainForm() As frmMain
        Dim f As New frmMain
        Run(f, "SetBar")
        Call New W7MPCL.CreateDevContextMenu(f.livScanFile, f.Bar1, Nothing, {f.btiProperties, f.btiGotoFolder, f.btiToSkipFolder}).ContextMenuForListViewItem()
        frmScanning.objFrmMain = f
        objScanState.removed_file_paths = New ArrayList
        objScanState.scanned_file_paths = New ArrayList
        objScanState.disks = New ArrayList
        Run(f, "GetAllDrives", bLoadSettings)
        If Not bLoadSettings Then
            f.DrawHDPieChart(0)
            Run(f, "UpdateMenuList", f.livScanFile)
        End If
        Return f
    End Function

    Function Run(target As Object, name As String, ParamArray args As Object()) As Object
        Dim method = target.GetType.GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
        Return method.Invoke(target, args)
    End Function

    ''' <summary>Scans the folder as the one checked drive, through frmMain's scan button.</summary>
    Function ScanFolder(f As frmMain, folder As String) As Dictionary(Of String, String)
        f.livDrive.Items.Clear()
        f.livDrive.Items.Add(folder).Checked = True
        Run(f, "btiScan_Click", Nothing, EventArgs.Empty)
        Return f.livScanFile.Items.Cast(Of ListViewItem).ToDictionary(Function(i) i.Text, Function(i) i.SubItems(1).Text)
    End Function

    ''' <summary>
    ''' Calls act on the first modal window of type T (a message box for Form) that opens while the
    ''' test waits in a dialog's loop. Dispose the timer to stop waiting.
    ''' </summary>
    Function WhenShown(Of T As Form)(act As Action(Of T)) As Timer
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each open As Form In Application.OpenForms.Cast(Of Form).ToArray
                                       If TypeOf open Is T AndAlso open.Modal AndAlso open.GetType.Assembly Is GetType(T).Assembly Then
                                           timer.Stop()
                                           act(CType(open, T))
                                           Return
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    ''' <summary>A Windows shortcut (.lnk) whose link info names target as its local base path.</summary>
    Sub WriteShortcut(lnkFile As String, target As String)
        Dim pathBytes As Byte() = Text.Encoding.Default.GetBytes(target & vbNullChar)
        Using w As New BinaryWriter(File.Create(lnkFile))
            w.Write(76) : w.Write(New Byte(15) {}) : w.Write(2) : w.Write(New Byte(51) {})
            w.Write(29 + pathBytes.Length) : w.Write(28) : w.Write(1) : w.Write(0) : w.Write(28) : w.Write(0) : w.Write(28 + pathBytes.Length)
            w.Write(pathBytes) : w.Write(CByte(0))
        End Using
    End Sub

End Module
