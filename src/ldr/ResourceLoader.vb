Namespace ldr
Public Class ResourceLoader

    ''' <summary>
    ''' Applies the form's own resources, from its .resx, to the form.
    ''' </summary>
    Public Shared Sub load_resources(ByVal frm As Form)
        Dim resources As New System.ComponentModel.ComponentResourceManager(frm.GetType)
        resources.ApplyResources(frm, "$this")
    End Sub

End Class
End Namespace
