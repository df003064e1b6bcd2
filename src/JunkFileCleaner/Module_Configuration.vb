' Keeps the junk-file cleaner's settings in the current user's registry, and no value is cached in
' memory: each property reads the registry on Get and writes it on Set. Scalar and multi-string
' settings go through W10MPCL.OperateRegistry helpers under configKeyName. The extension list
' lives in its own FileExts subkey, with one value per extension holding its checked state. The
' SetDefault routines replace a stored list wholesale. GetLanDescByDesc maps an extension to the
' localized text for its category.
Namespace JunkFileCleaner
Module Module_Configuration

    ''' <summary>
    ''' This is a field rather than a constant, and its value is read once when c_FileExt's shared
    ''' field is initialized, so changing it afterwards does not move the FileExts subkey path.
    ''' </summary>
    Public configKeyName As String = W10MPCL.SoftwareInfo.SubProgramRegistryConfigKey

    ''' <summary>
    ''' Stored as a single REG_SZ value. The getter passes an empty string, so callers should expect
    ''' "" when nothing was saved.
    ''' </summary>
    Public Property SelectedDrives As String  '最后选中的硬盘
        Get
            Return W10MPCL.OperateRegistry.REG_SZ_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "SelectedDrives", "")
        End Get
        Set(ByVal value As String)
            W10MPCL.OperateRegistry.REG_SZ_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "SelectedDrives", value, False)
        End Set
    End Property


    ''' <summary>
    ''' An immutable pair of an extension and whether it is ticked. Instances are only built from
    ''' registry values or default lists, and are never updated in place.
    ''' </summary>
    Public Class c_FileExt

        ''' <summary>
        ''' The path is computed once when the class's shared fields are first initialized. Later
        ''' edits to configKeyName do not change it.
        ''' </summary>
        Public Shared subKeyFileExts As String = configKeyName & "\FileExts"

        Private _Ext As String
        Public ReadOnly Property Ext() As String
            Get
                Return _Ext
            End Get
        End Property

        Private _Checked As Boolean
        Public ReadOnly Property Checked() As Boolean
            Get
                Return _Checked
            End Get
        End Property

        ''' <summary>
        ''' The extension is kept exactly as given, so the leading dot and the letter case come from
        ''' the caller.
        ''' </summary>
        Public Sub New(Ext As String, Checked As Boolean)
            _Ext = Ext
            _Checked = Checked
        End Sub


    End Class

    ''' <summary>
    ''' Each Get builds a fresh list from the registry, so adding to or editing the returned list
    ''' changes nothing until the whole list is assigned back through Set.
    ''' </summary>
    Public Property JunkFileExts As System.Collections.Generic.List(Of c_FileExt)  '垃圾文件类型
        Get
            Using regExts = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(c_FileExt.subKeyFileExts)
                ' Nothing, not an empty list, means the FileExts subkey does not exist yet.
                ' Callers must check for this before iterating, and can call
                ' SetDefaultJunkFileExts to create the subkey.
                If regExts Is Nothing Then Return Nothing
                Dim ExtList = New System.Collections.Generic.List(Of c_FileExt)
                For Each ext As String In regExts.GetValueNames
                    ' Set writes Booleans through RegistryKey.SetValue, which stores a non-Int32
                    ' object as a string. True therefore comes back here as "True", and
                    ' Convert.ToBoolean parses it back. A stored DWORD 1 also converts to True,
                    ' while any other text that is not "True" or "False" throws FormatException.
                    ExtList.Add(New c_FileExt(ext, Convert.ToBoolean(regExts.GetValue(ext))))
                Next
                Return ExtList
            End Using
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of c_FileExt))
            ' Deleting first is what drops extensions the new list no longer contains; SetValue
            ' alone would leave stale names behind. Passing False makes a missing subkey not an
            ' error, e.g. on first use.
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKey(c_FileExt.subKeyFileExts, False)
            ' This pumps pending window messages before the subkey is recreated, so UI events can
            ' run in between.
            System.Windows.Forms.Application.DoEvents()
            ' The value passed to Set must not be Nothing, because the loop below dereferences it.
            Using regExts = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(c_FileExt.subKeyFileExts)
                For Each ExtValue As c_FileExt In value
                    ' Registry value names are case-insensitive and SetValue overwrites, so list
                    ' entries ".tmp" and ".TMP" end up as one value holding the last entry's
                    ' checked state.
                    regExts.SetValue(ExtValue.Ext, ExtValue.Checked)
                Next
            End Using
        End Set
    End Property

    ''' <summary>
    ''' Going through the JunkFileExts setter discards any user-added extensions and checked states.
    ''' Afterwards the subkey holds 31 values: 22 ticked and 9 unticked.
    ''' </summary>
    Public Sub SetDefaultJunkFileExts()
        ' Every extension listed here also has a case in GetLanDescByDesc. An extension added here
        ' without a matching case gets an empty description.
        JunkFileExts = New System.Collections.Generic.List(Of c_FileExt) From {
            New c_FileExt(".chk", True),
            New c_FileExt(".old", True),
            New c_FileExt(".xlk", True),
            New c_FileExt(".xar", True),
            New c_FileExt(".gid", True),
            New c_FileExt(".bak", True),
            New c_FileExt(".tmp", True),
            New c_FileExt(".temp", True),
            New c_FileExt(".log", True),
            New c_FileExt(".cache", True),
            New c_FileExt(".diz", True),
            New c_FileExt(".dmp", True),
            New c_FileExt(".thumbs", True),
            New c_FileExt(".history", True),
            New c_FileExt(".filepart", True),
            New c_FileExt(".svc_temp", True),
            New c_FileExt(".prx", True),
            New c_FileExt(".~tmp", True),
            New c_FileExt(".~kx", True),
            New c_FileExt(".ini", False),
            New c_FileExt(".lnk", False),
            New c_FileExt(".dll", False),
            New c_FileExt(".cab", False),
            New c_FileExt(".inf", True),
            New c_FileExt(".orig", True),
            New c_FileExt(".pchit", True),
            New c_FileExt(".exe", False),
            New c_FileExt(".msi", False),
            New c_FileExt(".txt", False),
            New c_FileExt(".zip", False),
            New c_FileExt(".rar", False)
        }
    End Sub

    ''' <summary>
    ''' A holder for the default description texts that GetLanDescByDesc passes for localization. It
    ''' is never instantiated; its Shared fields are read through the type name.
    ''' </summary>
    Private Structure StructureFileDesc
        ''' <summary>
        ''' A Visual Basic structure must declare at least one instance member. This field meets
        ''' that rule, and all the real data is Shared.
        ''' </summary>
        Private _reserved As Integer
        '删除临时文件的类别说明
        Public Shared a1 As String = "临时文件说明"
        Public Shared a2 As String = "日志文件说明"
        Public Shared a3 As String = "缓存文件说明"
        Public Shared a4 As String = "软件安装程序残留文件说明"
        Public Shared a5 As String = "软件安装程序残留文件说明"
        Public Shared a6 As String = "软件安装程序残留文件说明"
        Public Shared a7 As String = "软件安装程序残留文件说明"
        Public Shared a8 As String = "软件安装程序残留文件说明"
        Public Shared a9 As String = "软件安装程序残留文件说明"
        Public Shared a10 As String = "软件安装程序残留文件说明"
    End Structure

    ''' <summary>
    ''' Only the extension decides the category, never its checked state. For example, ".TMP" is
    ''' lowered to ".tmp", matches the first case and yields a1's text passed with id 295. A Nothing
    ''' argument throws on ToLower.
    ''' </summary>
    Public Function GetLanDescByDesc(ByVal FileType As String) As String
        ' Lowering first lets the Case lists stay all lowercase. A mixed-case extension read back
        ' from the registry still matches.
        FileType = FileType.ToLower

        Dim lan As String

        Select Case FileType
            Case ".chk", ".old", ".xlk", ".xar", ".gid", ".bak", ".tmp", ".temp", ".log", ".cache", ".diz", ".dmp", ".thumbs", ".history", ".filepart", ".svc_temp", ".prx", ".~tmp", ".~kx"
                lan = StructureFileDesc.a1
                ' The default text is assigned before the call, and the numeric id picks the
                ' language entry. What lan holds afterwards depends on StringUpdateLangText, and
                ' that is what is returned.
                W10MPCL.MultiLanguage.StringUpdateLangText(lan, 295)
            Case ".ini", ".lnk", ".dll"
                lan = StructureFileDesc.a2
                W10MPCL.MultiLanguage.StringUpdateLangText(lan, 296)
            Case ".cab"
                lan = StructureFileDesc.a3
                W10MPCL.MultiLanguage.StringUpdateLangText(lan, 297)
            Case ".inf"
                lan = StructureFileDesc.a4
                W10MPCL.MultiLanguage.StringUpdateLangText(lan, 298)
            Case ".orig", ".pchit"
                lan = StructureFileDesc.a5
                W10MPCL.MultiLanguage.StringUpdateLangText(lan, 299)
            Case ".exe"
                lan = StructureFileDesc.a6
                W10MPCL.MultiLanguage.StringUpdateLangText(lan, 300)
            Case ".msi"
                lan = StructureFileDesc.a7
                W10MPCL.MultiLanguage.StringUpdateLangText(lan, 301)
            Case ".txt"
                lan = StructureFileDesc.a8
                W10MPCL.MultiLanguage.StringUpdateLangText(lan, 302)
            Case ".zip"
                lan = StructureFileDesc.a9
                W10MPCL.MultiLanguage.StringUpdateLangText(lan, 303)
            Case ".rar"
                lan = StructureFileDesc.a10
                W10MPCL.MultiLanguage.StringUpdateLangText(lan, 304)
            ' Extensions outside these lists, such as ones a user added, get an empty description
            ' rather than an error.
            Case Else
                lan = ""
        End Select

        Return lan

    End Function

    ''' <summary>
    ''' Stored as one multi-string value, so a Set replaces the whole list. To add a folder, read
    ''' the list, append to it, and assign it back.
    ''' </summary>
    Public Property SkipFolders As List(Of String)  '无效文件夹,忽略扫描的文件夹中的文件
        Get
            Return W10MPCL.OperateRegistry.REG_Multi_SZ_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "SkipFolders", Nothing)
        End Get
        Set(ByVal value As List(Of String))
            W10MPCL.OperateRegistry.REG_Multi_SZ_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "SkipFolders", value)
        End Set
    End Property

    ''' <summary>
    ''' This overwrites any folders the user added or removed with this fixed list.
    ''' </summary>
    Public Sub SetDefaultSkipFolders()
        ' Entries have no drive letter or leading backslash. New entries should follow the same
        ' form so that they match the existing ones.
        SkipFolders = New System.Collections.Generic.List(Of String) From {
            "Windows\ServiceProfiles\LocalService\AppData\Local\FontCache",    '字体缓存文件夹 
            "Windows\System32\LogFiles",    '系统32\LogFiles
            "Windows\Logs",    'Windows\Logs
            "Windows\System32\drivers\etc",    'System32drivers\etc
            "Windows\System32\config\systemprofile",    'System32\config\systemprofile
            "Windows\ServiceProfiles\LocalService\AppData",    'LocalService自定义目录
            "Windows\SysWOW64\LogFiles",    'SysWOW64\LogFiles
            "Program Files\Windows NT\Accessories\WordPad.exe.local",    'WordPad写字板
            "Windows\SoftwareDistribution\DataStore\Logs",    'SoftwareDistribution ●DataStore\Logs
            "Windows\SoftwareDistribution\Download",    'SoftwareDistribution\Download
            "Windows\InfusedApps",    'InfusedApps
            "Windows\ModemLogs",    'ModemLogs
            "Windows\Help",    'Windows Help 文档
            "Windows\ELAMBKUP",    'ELAMBKUP
            "Windows\Boot\Fonts",    'Fonts 字体
            "Windows\DigitalLocker",    'DigitalLocker
            "Program Files\Common Files",    '64位程序通用类库
            "Program Files (x86)\Common Files",    '32位程序通用类库
            "Users\Public\Public Desktop",    '公用桌面
            "Program Files (x86)\Microsoft\Edge\Application",    'Microsoft\Edge\Application
            "AppData\Local\Microsoft\Terminal Server Client\Cache",    'Microsoft Terminal Server Client Cache
            "AppData\Local\Microsoft\Windows\Notifications",    'Microsoft\Windows\Notifications
            "AppData\LocalLow\Microsoft\CryptnetUrlCache",    'LocalLow\Microsoft\CryptnetUrlCache
            "Java\.Data",    '.Data
            "Google\Chrome\User Data",    'Google\Chrome 的默认用户配置文件
            "Google\Update",    'Google\Update
            "Users\Public\Recorded TV\Sample Media",    '公共录制视频
            "Tencent\QQ",    'Tencent\QQ
            "FeedbackHub\browsers"
        }
    End Sub

    ''' <summary>
    ''' Each flag below reads and writes one value under configKeyName with the same name in Get and
    ''' Set. A mismatch between the two names would make a property read a different value from the
    ''' one it writes.
    ''' </summary>
    Public Property IgnoreSystemFile As Boolean  '扫描时忽略系统文件
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "IgnoreSystemFile", True, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "IgnoreSystemFile", value, False, False)
        End Set
    End Property

    Public Property IgnoreReadOnlyFile As Boolean  '扫描时忽略只读文件
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "IgnoreReadOnlyFile", True, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "IgnoreReadOnlyFile", value, False, False)
        End Set
    End Property

    Public Property IgnoreHiddenFile As Boolean  '扫描时忽略隐藏文件
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "IgnoreHiddenFile", True, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "IgnoreHiddenFile", value, False, False)
        End Set
    End Property

    Public Property IgnoreSystemFolder As Boolean  '扫描时忽略系统目录
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "IgnoreSystemFolder", True, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "IgnoreSystemFolder", value, False, False)
        End Set
    End Property

    Public Property IgnoreReadOnlyFolder As Boolean  '扫描时忽略只读目录
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "IgnoreReadOnlyFolder", True, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "IgnoreReadOnlyFolder", value, False, False)
        End Set
    End Property

    Public Property IgnoreHiddenFolder As Boolean  '扫描时忽略隐藏目录
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "IgnoreHiddenFolder", True, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "IgnoreHiddenFolder", value, False, False)
        End Set
    End Property

    Public Property FindInvalidShortcut As Boolean  '查找无效快捷方式文件(*.lnk)
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindInvalidShortcut", True, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindInvalidShortcut", value, False, False)
        End Set
    End Property

    Public Property FindInvalidInstallerFile As Boolean  '查找无效安装残留(Temp时当无效文件)文件
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindInvalidInstallerFile", True, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindInvalidInstallerFile", value, False, False)
        End Set
    End Property

    Public Property FindTempFolder As Boolean  '查找*\Temp目录下的所有文件
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindTempFolder", True, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindTempFolder", value, False, False)
        End Set
    End Property

    ''' <summary>
    ''' The trailing Boolean arguments differ between these properties in both the getter and the
    ''' setter. When adding a flag, copy them from a property that should behave the same way rather
    ''' than assuming one pattern.
    ''' </summary>
    Public Property FindDownloadedProgramFile As Boolean  '查找下载程序文件夹(Windows\Downloaded Program Files)下的所有文件*.dll, *.ocx, *.inf
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindDownloadedProgramFile", False, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindDownloadedProgramFile", value, True, False)
        End Set
    End Property

    Public Property ClearHotfixBackupFile As Boolean  '查找更新补丁的SoftwareDistribution\Download(一般不会)+WinSxs(一般不会)目录下的所有文件夹
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "ClearHotfixBackupFile", False, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "ClearHotfixBackupFile", value, True, False)
        End Set
    End Property

    Public Property FindZeroByteFile As Boolean  '查找零字节文件(0KB)
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindZeroByteFile", False, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindZeroByteFile", value, True, False)
        End Set
    End Property

    Public Property FindCrashDumpFile As Boolean  '查找崩溃转储文件\Windows\MEMORY.dmp,Minidump\*.dmp, *\CrashDumps\*.dmp
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindCrashDumpFile", True, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindCrashDumpFile", value, True, False)
        End Set
    End Property

    Public Property FindInvalidStartMenu As Boolean  '查找无效开始菜单项
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindInvalidStartMenu", True, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindInvalidStartMenu", value, False, False)
        End Set
    End Property

    Public Property FindInvalidProgramFilesFolder As Boolean  '查找Program Files文件夹中的无效目录
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindInvalidProgramFilesFolder", True, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindInvalidProgramFilesFolder", value, False, False)
        End Set
    End Property

    Public Property FindTempBurnFolder As Boolean  '查找刻录临时目录Microsoft\Windows\Burn\Burn
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindTempBurnFolder", False, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindTempBurnFolder", value, True, False)
        End Set
    End Property

    Public Property FindEmptyFolder As Boolean  '查找空白文件夹  
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindEmptyFolder", False, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindEmptyFolder", value, True, False)
        End Set
    End Property

    Public Property FindInvalidFolder As Boolean  '查找无效文件夹
        Get
            Return W10MPCL.OperateRegistry.REG_DWORD_Boolean_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindInvalidFolder", True, False)
        End Get
        Set(value As Boolean)
            W10MPCL.OperateRegistry.REG_DWORD_Boolean_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FindInvalidFolder", value, False, False)
        End Set
    End Property


    ''' <summary>
    ''' These numbers are what gets stored in the registry. Renumbering them would make existing
    ''' saved settings select a different removal method.
    ''' </summary>
    Public Enum enumDeleteMethod
        Permanently = 0
        ToRecycleBin = 1
        MoveToFolder = 2
    End Enum

    ''' <summary>
    ''' The getter passes ToRecycleBin to the helper along with the value name.
    ''' </summary>
    Public Property RemovalType As enumDeleteMethod    '文件删除方式:0 直接删除,1 移动到回收站,2 移动到指定文件夹
        Get
            ' Converting to the enum does not check range, so a
            ' stored 5 comes back as an unnamed value.
            Return W10MPCL.OperateRegistry.REG_DWORD_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "RemovalType", enumDeleteMethod.ToRecycleBin)
        End Get
        Set(ByVal value As enumDeleteMethod)
            ' The enum is written as its underlying number, for example ToRecycleBin as 1.
            W10MPCL.OperateRegistry.REG_DWORD_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "RemovalType", value, -2)
        End Set
    End Property

    ''' <summary>
    ''' Used together with RemovalType's MoveToFolder option. The getter passes an empty string, so
    ''' callers should expect "" when nothing was saved.
    ''' </summary>
    Public Property FolderMovedTo As String   '文件删除移动到的文件夹
        Get
            Return W10MPCL.OperateRegistry.REG_SZ_GetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FolderMovedTo", "")
        End Get
        Set(ByVal value As String)
            W10MPCL.OperateRegistry.REG_SZ_SetValue(Microsoft.Win32.Registry.CurrentUser, configKeyName, "FolderMovedTo", value, False)
        End Set
    End Property

End Module
End Namespace
