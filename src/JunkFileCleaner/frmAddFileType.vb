' A dialog that collects a file extension and a description, checks them, and passes them back by
' setting addedFileType and addedFileTypeDescription on the shared o_frmOptions form. Load
' localizes the texts and fonts. OK runs three checks in order: empty extension, invalid
' extension, then empty description. The first failure shows a five-second toast and keeps the
' dialog open. Cancel blanks both values. o_frmOptions must be set before either button is
' clicked, since both handlers write through it.
Imports W10MPCL

Namespace JunkFileCleaner
Public Class frmAddFileType
    ''' <summary>
    ''' Shared, so every instance of this dialog writes its results to the same options form.
    ''' </summary>
    Public Shared o_frmOptions As frmOptions
    Private strNoFileType As String = "Please enter a file extension."
    Private strInvalidFileType As String = "The file extension is not valid."
    Private strNoDescription As String = "Please enter a description."
    Private Sub frmAddFileType_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MultiLanguage()
        SetControlProperty()
        AddHandler BalloonTip1.BalloonDisplaying, AddressOf W10MPCL.ShowHelpTip.BalloonTip_BalloonDisplaying
    End Sub

    Private Sub MultiLanguage()
        ' Translation runs only for a chosen non-default language; otherwise the designer texts
        ' stay.
        If CurrentLanguage <> LanguageType.SystemDefault.ToString Then
            ComponentUpdateLangText(Me, 223)
            TextBoxXWatermarkUpdateLangText(tbxFileType, 211)
            ComponentUpdateLangText(lblFileTypeTip, 224)
            TextBoxXWatermarkUpdateLangText(tbxDescription, 216)
            ComponentUpdateLangText(btnXOK, 53)
            ComponentUpdateLangText(btnXCancel, 54)
            StringUpdateLangText(strNoFileType, 222)
            StringUpdateLangText(strInvalidFileType, 225)
            StringUpdateLangText(strNoDescription, 254)
        End If
    End Sub

    Private Sub SetControlProperty()
        W10MPCL.FormSetting.SetFormAllControlsFontSize(Me)
    End Sub

    Private Sub btnXOK_Click(sender As Object, e As EventArgs) Handles btnXOK.Click
        ' Checked first so that blank input gets its own message; "" would also fail the Like test
        ' below.
        If tbxFileType.Text = "" Then
            W10MPCL.ShowHelpTip.ToastNotification(Me, strNoFileType, 5000, DevComponents.DotNetBar.eToastPosition.MiddleCenter)
            Return
        End If

        ' Like tests the first character, so "txt" and "7z" pass and ".txt" fails; a space, a
        ' wildcard or a path separator anywhere in the extension fails too.
        If tbxFileType.Text Like "[A-Za-z0-9]*" AndAlso tbxFileType.Text.IndexOfAny(" *?#[]\/".ToCharArray) = -1 Then
        Else
            W10MPCL.ShowHelpTip.ToastNotification(Me, strInvalidFileType, 5000, DevComponents.DotNetBar.eToastPosition.MiddleCenter)
            Return
        End If

        If tbxDescription.Text = "" Then
            W10MPCL.ShowHelpTip.ToastNotification(Me, strNoDescription, 5000, DevComponents.DotNetBar.eToastPosition.MiddleCenter)
            Return
        End If

        ' These are reached only after all three checks pass.
        frmAddFileType.o_frmOptions.addedFileType = tbxFileType.Text
        frmAddFileType.o_frmOptions.addedFileTypeDescription = tbxDescription.Text
        Me.Close()
    End Sub

    Private Sub btnXCancel_Click(sender As Object, e As EventArgs) Handles btnXCancel.Click
        ' Clearing both values lets the options form see that nothing was added.
        frmAddFileType.o_frmOptions.addedFileType = ""
        frmAddFileType.o_frmOptions.addedFileTypeDescription = ""
        Me.Close()
    End Sub


End Class
End Namespace
