' Stand-in for W7MPCL, the maker's support library (not to be had): file operations, the Recycle
' Bin and shortcut targets. The Recycle Bin belongs to Windows; one folder stands in for it.
Namespace W7MPCL
    Public Class FileOperate
        ''' <summary>The folder that stands in for the Recycle Bin.</summary>
        Public Shared ReadOnly RecycleBinFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "RecycleBin")

        ''' <summary>Deletes a file, or a folder with its contents; 0 on success.</summary>
        Public Shared Function ShellDirectDelete(filePath As String, confirm As Boolean) As Integer
            Try
                If Directory.Exists(filePath) Then
                    Directory.Delete(filePath, True)
                Else
                    If Not File.Exists(filePath) Then Return 2
                    File.Delete(filePath)
                End If
                Return 0
            Catch ex As Exception
                Return 1
            End Try
        End Function

        ''' <summary>Moves a file or folder into the Recycle Bin stand-in; 0 on success.</summary>
        Public Shared Function ShellDelToRecycled(filePath As String, confirm As Boolean) As Integer
            Return MoveInto(filePath, RecycleBinFolder)
        End Function

        ''' <summary>Moves a file or folder into the destination folder; 0 on success.</summary>
        Public Shared Function ShellMove(filePath As String, destinationFolder As String, confirm As Boolean, renameOnCollision As Boolean) As Integer
            Return MoveInto(filePath, destinationFolder)
        End Function

        ''' <summary>A name already taken in the folder gets " (2)", " (3)" and so on before its extension.</summary>
        Private Shared Function MoveInto(filePath As String, folder As String) As Integer
            Try
                Directory.CreateDirectory(folder)
                Dim name As String = Path.GetFileName(filePath.TrimEnd(Path.DirectorySeparatorChar))
                Dim target As String = Path.Combine(folder, name)
                Dim n As Integer = 1
                While File.Exists(target) OrElse Directory.Exists(target)
                    n += 1
                    target = Path.Combine(folder, Path.GetFileNameWithoutExtension(name) & " (" & n & ")" & Path.GetExtension(name))
                End While
                If Directory.Exists(filePath) Then
                    Directory.Move(filePath, target)
                Else
                    If Not File.Exists(filePath) Then Return 2
                    File.Move(filePath, target)
                End If
                Return 0
            Catch ex As Exception
                Return 1
            End Try
        End Function
    End Class

    Public Class EmptyRecycle
        ''' <summary>Empties the Recycle Bin stand-in.</summary>
        Public Shared Sub CleanRecyle()
            If Not Directory.Exists(FileOperate.RecycleBinFolder) Then Return
            For Each entry As String In Directory.GetFileSystemEntries(FileOperate.RecycleBinFolder)
                FileOperate.ShellDirectDelete(entry, False)
            Next
        End Sub
    End Class

    Public Class ShortcutArgs
        Public Path As String
    End Class

    Public Class Shortcut
        ''' <summary>
        ''' The target of a Windows shortcut (.lnk) file, read from the Shell Link format: after the
        ''' 76-byte header come the item ID list, when its flag is set, then the link info, whose
        ''' local base path and common path suffix make up the target.
        ''' </summary>
        Public Shared Function GetShortcutSimplyArgs(lnkFile As String) As ShortcutArgs
            Dim data As Byte() = File.ReadAllBytes(lnkFile)
            Dim flags As Integer = BitConverter.ToInt32(data, 20)
            Dim pos As Integer = 76
            If (flags And 1) <> 0 Then pos += 2 + BitConverter.ToUInt16(data, pos)
            Dim result As New ShortcutArgs With {.Path = ""}
            If (flags And 2) <> 0 AndAlso (BitConverter.ToInt32(data, pos + 8) And 1) <> 0 Then
                result.Path = AnsiString(data, pos + BitConverter.ToInt32(data, pos + 16)) & AnsiString(data, pos + BitConverter.ToInt32(data, pos + 24))
            End If
            Return result
        End Function

        Private Shared Function AnsiString(data As Byte(), start As Integer) As String
            Dim finish As Integer = Array.IndexOf(data, CByte(0), start)
            Return Text.Encoding.Default.GetString(data, start, finish - start)
        End Function
    End Class
End Namespace
