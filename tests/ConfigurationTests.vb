''' <summary>
''' Checks the settings properties that the program keeps in the registry: what they return when
''' nothing is stored, that each kind of value reads back as written, that the default file types
''' replace a stored set, and how file-type descriptions are looked up. The constructor clears the
''' stored settings, and xUnit builds a new instance for each test, so no test sees values left by
''' another.
''' </summary>
Public Class ConfigurationTests

    Public Sub New()
        ResetSettings()
    End Sub

    <Fact>
    Public Sub SettingsFallBackWhenNothingIsStored()
        Assert.Equal("", SelectedDrives)
        Assert.Null(SkipFolders)
        Assert.Null(JunkFileExts)
        Assert.Equal(enumDeleteMethod.ToRecycleBin, RemovalType)
        Assert.Equal("", FolderMovedTo)
        Assert.True(IgnoreSystemFile)
        Assert.False(FindZeroByteFile)
    End Sub

    <Fact>
    Public Sub EachKindOfSettingIsReadBack()
        SelectedDrives = "C:\;D:\"
        SkipFolders = New List(Of String) From {"Temp", "Program Files\Old"}
        IgnoreSystemFile = False
        FindZeroByteFile = True
        RemovalType = enumDeleteMethod.MoveToFolder
        JunkFileExts = New List(Of c_FileExt) From {New c_FileExt(".abc", True), New c_FileExt(".def", False)}
        Assert.Equal("C:\;D:\", SelectedDrives)
        Assert.Equal({"Temp", "Program Files\Old"}, SkipFolders)
        Assert.Equal({False, True}, {IgnoreSystemFile, FindZeroByteFile})
        Assert.Equal(enumDeleteMethod.MoveToFolder, RemovalType)
        ' The stored order of file types is not part of the rule, so each pair is turned into text
        ' and sorted before comparing: ".abc=True" sorts before ".def=False".
        Assert.Equal({".abc=True", ".def=False"}, JunkFileExts.Select(Function(x) x.Ext & "=" & x.Checked).OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub DefaultFileTypesReplaceTheStoredSet()
        JunkFileExts = New List(Of c_FileExt) From {New c_FileExt(".abc", True)}
        ' The test checks that the defaults replace the stored list rather than merging with it:
        ' .abc is gone, .tmp comes back checked and .exe unchecked.
        SetDefaultJunkFileExts()
        Dim stored = JunkFileExts.ToDictionary(Function(x) x.Ext, Function(x) x.Checked)
        Assert.False(stored.ContainsKey(".abc"))
        Assert.True(stored(".tmp"))
        Assert.False(stored(".exe"))
    End Sub

    <Fact>
    Public Sub FileTypeDescriptionsIgnoreCase()
        Assert.NotEqual("", GetLanDescByDesc(".tmp"))
        ' The lookup ignores case, so ".TMP" and ".tmp" give the same text, while an unknown
        ' extension such as ".xyz" gives an empty string.
        Assert.Equal(GetLanDescByDesc(".tmp"), GetLanDescByDesc(".TMP"))
        Assert.NotEqual(GetLanDescByDesc(".tmp"), GetLanDescByDesc(".cab"))
        Assert.Equal("", GetLanDescByDesc(".xyz"))
    End Sub

End Class
