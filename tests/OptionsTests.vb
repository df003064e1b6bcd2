''' <summary>
''' Drives frmOptions and frmAddFileType on shown forms by clicking their buttons. The tests check
''' that OK writes the edited options to settings and Cancel writes nothing, that Add appends the
''' new file type checked, and that Add without an extension keeps the dialog open with a message.
''' The constructor clears stored settings first, so the asserts can compare against the defaults.
''' </summary>
Public Class OptionsTests

    Public Sub New()
        ResetSettings()
    End Sub

    ''' <summary>Switches on the zero-byte option, switches off .tmp, adds a skip folder, picks Move to folder.</summary>
    Private Shared Sub ChangeSettings(o As frmOptions)
        ' Item 7 is the zero-byte option; after OK, FindZeroByteFile reads True.
        o.clbOptions.SetItemChecked(7, True)
        ' Single throws unless the list has exactly one .tmp row.
        o.lvFileTypes.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = ".tmp").Checked = False
        ' MyCache is added on a new line of the box, and after OK it is stored as its own
        ' SkipFolders entry.
        o.txtSkipFolders.AppendText(vbCrLf & "MyCache")
        o.cbRemovalType.SelectedIndex = 2
    End Sub

    <Fact>
    Public Sub OkStoresTheChangesAndCancelStoresNothing()
        Using o As New frmOptions
            ' Button.PerformClick raises Click only when the button can be selected, which needs
            ' the form to be visible.
            o.Show()
            ChangeSettings(o)
            o.btnCancel.PerformClick()
        End Using
        ' After Cancel the stored values are still the defaults: zero-byte finding off and .tmp
        ' checked.
        Assert.Equal({False, True}, {FindZeroByteFile, JunkFileExts.Single(Function(x) x.Ext = ".tmp").Checked})
        Assert.DoesNotContain("MyCache", SkipFolders)
        Assert.Equal(enumDeleteMethod.ToRecycleBin, RemovalType)
        Using o As New frmOptions
            o.Show()
            ChangeSettings(o)
            o.btnOK.PerformClick()
        End Using
        Assert.Equal({True, False}, {FindZeroByteFile, JunkFileExts.Single(Function(x) x.Ext = ".tmp").Checked})
        Assert.Contains("MyCache", SkipFolders)
        Assert.Equal(enumDeleteMethod.MoveToFolder, RemovalType)
    End Sub

    <Fact>
    Public Sub AddAddsTheFileTypeSwitchedOn()
        Using o As New frmOptions
            o.Show()
            ' btnAdd opens the add dialog modally and waits, so the dialog is filled and confirmed
            ' from the timer inside its message loop.
            Using WhenShown(Of frmAddFileType)(Sub(a)
                                                   a.tbxFileType.Text = "abc"
                                                   a.tbxDescription.Text = "My files"
                                                   a.btnXOK.PerformClick()
                                               End Sub)
                o.btnAdd.PerformClick()
            End Using
            ' The new type is the last row, and "abc" typed without a dot comes back as ".abc".
            Dim added As ListViewItem = o.lvFileTypes.Items(o.lvFileTypes.Items.Count - 1)
            Assert.Equal({".abc", "My files"}, {added.Text, added.SubItems(1).Text})
            Assert.True(added.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub AddFileTypeWithoutAnExtensionStaysOpen()
        ' The dialog reports back through this shared field, so it is set first; addedFileType
        ' stays "" when the entry is refused.
        frmAddFileType.o_frmOptions = New frmOptions
        Using a As New frmAddFileType
            a.Show()
            a.tbxDescription.Text = "My files"
            a.btnXOK.PerformClick()
            Assert.True(a.Visible)
            Assert.Contains(a.Controls.OfType(Of Label), Function(l) l.Text = "Please enter a file extension.")
            Assert.Equal("", frmAddFileType.o_frmOptions.addedFileType)
        End Using
    End Sub

End Class
