' Stand-in for W7MPCL, the maker's support library (not to be had): the progress dialog, and a
' plain dialog in place of Windows Explorer's Properties dialog.
Namespace W7MPCL
    ''' <summary>A small window with the text, a progress bar and a Cancel button.</summary>
    Public Class ProgressDialog
        Implements IDisposable

        Public Enum StandardProgressAnimations
            PermanentDelete
            CopyingToRecycleBin
            MovingFiles
        End Enum

        ''' <summary>
        ''' Nothing in this stub reads ProgressAnimation, so no animation plays, whereas the Windows
        ''' shell progress dialog plays the chosen standard animation.
        ''' </summary>
        Public ProgressAnimation As StandardProgressAnimations
        Private window As Form
        Private textLabel As Label
        Private bar As ProgressBar
        Private cancelled As Boolean

        Public Sub Show(owner As Integer, text As String, title As String)
            Show(owner, text, title, 100)
        End Sub

        ''' <summary>
        ''' The owner handle is ignored here: the window opens centred on the screen and kept
        ''' topmost, instead of being tied to the owner window as the shell dialog is.
        ''' </summary>
        Public Sub Show(owner As Integer, text As String, title As String, maximum As Integer)
            window = New Form With {.Text = title, .FormBorderStyle = FormBorderStyle.FixedDialog, .ClientSize = New Size(420, 110), .StartPosition = FormStartPosition.CenterScreen, .TopMost = True, .ControlBox = False}
            textLabel = New Label With {.Text = text, .AutoEllipsis = True, .Bounds = New Rectangle(10, 10, 400, 20)}
            bar = New ProgressBar With {.Maximum = Math.Max(1, maximum), .Bounds = New Rectangle(10, 38, 400, 20)}
            Dim cancel As New Button With {.Text = "Cancel", .Bounds = New Rectangle(330, 72, 80, 28)}
            AddHandler cancel.Click, Sub() cancelled = True
            window.Controls.AddRange(New Control() {textLabel, bar, cancel})
            window.Show()
        End Sub

        ''' <summary>Shows done of total and the text; True once Cancel was clicked.</summary>
        Public Function UpdateProgress(done As Integer, total As Integer, text As String) As Boolean
            If window IsNot Nothing Then
                bar.Maximum = Math.Max(1, total)
                bar.Value = Math.Min(done, bar.Maximum)
                textLabel.Text = text
                Application.DoEvents()
            End If
            Return cancelled
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            If window IsNot Nothing Then window.Dispose()
            window = Nothing
        End Sub
    End Class

    Public Class SHELLEXECUTEINFO
        ''' <summary>Shows the name, folder, size, dates and attributes of a file or folder; a missing one throws.</summary>
        Public Shared Sub ShowPropertiesDialog(filePath As String)
            Dim info As FileSystemInfo = New FileInfo(filePath)
            If Directory.Exists(filePath) Then
                info = New DirectoryInfo(filePath)
            ElseIf Not info.Exists Then
                Throw New FileNotFoundException("File not found: " & filePath, filePath)
            End If
            Dim size As String = If(TypeOf info Is FileInfo, Format(CType(info, FileInfo).Length, "###,###,##0") & " bytes", "")
            Dim details As String = "Name:" & vbTab & info.Name & vbCrLf & "Folder:" & vbTab & Path.GetDirectoryName(info.FullName) & vbCrLf &
                "Size:" & vbTab & size & vbCrLf & "Created:" & vbTab & info.CreationTime & vbCrLf &
                "Modified:" & vbTab & info.LastWriteTime & vbCrLf & "Accessed:" & vbTab & info.LastAccessTime & vbCrLf &
                "Attributes:" & vbTab & info.Attributes.ToString
            Dim window As New Form With {.Text = info.Name & " Properties", .ClientSize = New Size(460, 200), .StartPosition = FormStartPosition.CenterScreen}
            window.Controls.Add(New Label With {.Text = details, .Dock = DockStyle.Fill, .Padding = New Padding(8)})
            window.Show()
        End Sub
    End Class
End Namespace
