' Stand-in for W7MPCL, the maker's support library (not to be had): host, instance and licence
' checks, sizes, screen scaling and icons, on this machine.
Namespace W7MPCL
    Public Module WindowsVersion
        ''' <summary>Whether the system is Windows 7 or later.</summary>
        Public Function IsOSWin7() As Boolean
            Return Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version >= New Version(6, 1)
        End Function
    End Module

    Public Class DetectWindowsVersion
        ''' <summary>The start-up host check: Windows 7 or later, or Mono, which stands in for Windows here.</summary>
        Public Shared Function WindowsVersionOK() As Boolean
            Return IsOSWin7() OrElse Type.GetType("Mono.Runtime") IsNot Nothing
        End Function
    End Class

    Public Class InstanceRunning
        ''' <summary>
        ''' True when the process named in the program's PID file is still running; otherwise this
        ''' process writes its own PID there and False is returned.
        ''' </summary>
        Public Shared Function InstanceRunning() As Boolean
            Dim pidFile As String = Path.Combine(Path.GetTempPath, Reflection.Assembly.GetEntryAssembly.GetName.Name & ".pid")
            Dim pid As Integer
            If File.Exists(pidFile) AndAlso Integer.TryParse(File.ReadAllText(pidFile), pid) AndAlso pid <> Process.GetCurrentProcess.Id Then
                Try
                    If Not Process.GetProcessById(pid).HasExited Then Return True
                Catch ex As ArgumentException
                End Try
            End If
            File.WriteAllText(pidFile, Process.GetCurrentProcess.Id.ToString)
            Return False
        End Function
    End Class

    Public Class RegisterPWDOK
        ''' <summary>The licence check. This stand-in has no licence server and always refuses.</summary>
        Public Shared Function RegisteredAndPasswordOK(form As Form) As Boolean
            Return False
        End Function
    End Class

    Public Class FormatUnit
        ''' <summary>The size as number and unit: 1536 gives {"1.5", "KB"}.</summary>
        Public Shared Function FormatBytes(bytes As Long) As String()
            Dim units As String() = {"B", "KB", "MB", "GB", "TB"}
            Dim value As Double = bytes
            Dim unit As Integer = 0
            While Math.Abs(value) >= 1024 AndAlso unit < units.Length - 1
                value /= 1024
                unit += 1
            End While
            Return New String() {Format(value, "0.##"), units(unit)}
        End Function
    End Class

    Public Class DPI
        ''' <summary>The screen's DPI over 96.</summary>
        Public Shared Function GetDPIScale() As Single
            Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                Return g.DpiX / 96
            End Using
        End Function

        Public Shared Sub SetListViewColumnWidth(listView As ListView)
            Dim scale As Single = GetDPIScale()
            For Each column As ColumnHeader In listView.Columns
                column.Width = CInt(column.Width * scale)
            Next
        End Sub

        Public Shared Sub SetBarHeight(bar As DevComponents.DotNetBar.Bar, flag As Boolean)
            bar.Height = CInt(bar.Height * GetDPIScale())
        End Sub
    End Class

    Public Class FormSetting
        ''' <summary>Fits the form's height into the working area of its screen.</summary>
        Public Shared Sub SetFormHeightByScreenScale(form As Form, flag As Boolean)
            form.Height = Math.Min(form.Height, Screen.FromControl(form).WorkingArea.Height)
        End Sub
    End Class

    Public Class MyClsIcon
        ''' <summary>The icon Mono gives for the path, or Nothing where it gives none.</summary>
        Public Shared Function GetDefaultIconByDPI(filePath As String, size As String) As Icon
            Try
                Return Icon.ExtractAssociatedIcon(filePath)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
    End Class

    Public Class KnownFolder
        ''' <summary>The path of a known folder; the program asks only for the CD burning staging folder.</summary>
        Public Shared Function GetKnownFolderPath(folderId As String) As String
            Select Case folderId.ToUpperInvariant
                Case "9E52AB10-F80D-49DF-ACB8-4330F5687855"
                    Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Microsoft", "Windows", "Burn", "Burn")
                Case Else
                    Throw New ArgumentException("Unknown folder " & folderId)
            End Select
        End Function
    End Class
End Namespace
