' Stand-in for W10MPCL, the maker's newer support library (not to be had): where the program keeps
' its settings, and typed reads and writes of registry values through Microsoft.Win32.Registry.
Imports Microsoft.Win32

Namespace W10MPCL
    Public Class SoftwareInfo
        ''' <summary>The key under HKEY_CURRENT_USER that holds this program's settings.</summary>
        Public Shared ReadOnly SubProgramRegistryConfigKey As String = "Software\JunkFileCleaner"
    End Class

    ''' <summary>
    ''' A getter returns the fallback when the key or the value is missing; a setter creates the key
    ''' when needed. The trailing Boolean and Integer arguments are taken and change nothing.
    ''' </summary>
    Public Class OperateRegistry
        Private Shared Function GetValue(root As RegistryKey, subKey As String, name As String, fallback As Object) As Object
            Using key As RegistryKey = root.OpenSubKey(subKey)
                If key Is Nothing Then Return fallback
                Return key.GetValue(name, fallback)
            End Using
        End Function

        Private Shared Sub SetValue(root As RegistryKey, subKey As String, name As String, value As Object, kind As RegistryValueKind)
            Using key As RegistryKey = root.CreateSubKey(subKey)
                key.SetValue(name, value, kind)
            End Using
        End Sub

        Public Shared Function REG_SZ_GetValue(root As RegistryKey, subKey As String, name As String, fallback As String) As String
            Return CStr(GetValue(root, subKey, name, fallback))
        End Function

        Public Shared Sub REG_SZ_SetValue(root As RegistryKey, subKey As String, name As String, value As String, expand As Boolean)
            SetValue(root, subKey, name, value, RegistryValueKind.String)
        End Sub

        Public Shared Function REG_Multi_SZ_GetValue(root As RegistryKey, subKey As String, name As String, fallback As List(Of String)) As List(Of String)
            Dim lines As String() = TryCast(GetValue(root, subKey, name, Nothing), String())
            If lines Is Nothing Then Return fallback
            Return New List(Of String)(lines)
        End Function

        Public Shared Sub REG_Multi_SZ_SetValue(root As RegistryKey, subKey As String, name As String, value As List(Of String))
            SetValue(root, subKey, name, value.ToArray, RegistryValueKind.MultiString)
        End Sub

        Public Shared Function REG_DWORD_GetValue(root As RegistryKey, subKey As String, name As String, fallback As Integer) As Integer
            Return CInt(GetValue(root, subKey, name, fallback))
        End Function

        Public Shared Sub REG_DWORD_SetValue(root As RegistryKey, subKey As String, name As String, value As Integer, flag As Integer)
            SetValue(root, subKey, name, value, RegistryValueKind.DWord)
        End Sub

        Public Shared Function REG_DWORD_Boolean_GetValue(root As RegistryKey, subKey As String, name As String, fallback As Boolean, flag As Boolean) As Boolean
            Return REG_DWORD_GetValue(root, subKey, name, If(fallback, 1, 0)) <> 0
        End Function

        Public Shared Sub REG_DWORD_Boolean_SetValue(root As RegistryKey, subKey As String, name As String, value As Boolean, flag1 As Boolean, flag2 As Boolean)
            REG_DWORD_SetValue(root, subKey, name, If(value, 1, 0), 0)
        End Sub
    End Class
End Namespace
