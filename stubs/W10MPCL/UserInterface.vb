' Stand-in for W10MPCL, the maker's newer support library (not to be had): language texts, toast
' notes and form fonts.
Namespace W10MPCL
    ''' <summary>
    ''' No language files ship, so the current language is the system default and every text stays
    ''' as the program wrote it.
    ''' </summary>
    Public Module MultiLanguage
        Public Enum LanguageType
            SystemDefault
        End Enum

        Public ReadOnly Property CurrentLanguage As String
            Get
                Return LanguageType.SystemDefault.ToString
            End Get
        End Property

        Public Sub StringUpdateLangText(ByRef text As String, id As Integer)
        End Sub

        Public Sub ComponentUpdateLangText(component As Control, id As Integer)
        End Sub

        Public Sub TextBoxXWatermarkUpdateLangText(textBox As DevComponents.DotNetBar.Controls.TextBoxX, id As Integer)
        End Sub
    End Module

    Public Class ShowHelpTip
        ''' <summary>Shows the text over the form at the given position and takes it away after the given time.</summary>
        Public Shared Sub ToastNotification(form As Form, text As String, milliseconds As Integer, position As DevComponents.DotNetBar.eToastPosition)
            Dim toast As New Label With {.Text = text, .AutoSize = True, .Padding = New Padding(8), .BackColor = Color.FromArgb(64, 64, 64), .ForeColor = Color.White}
            form.Controls.Add(toast)
            toast.Location = New Point((form.ClientSize.Width - toast.Width) \ 2, (form.ClientSize.Height - toast.Height) \ 2)
            toast.BringToFront()
            Dim timer As New Timer With {.Interval = milliseconds}
            AddHandler timer.Tick, Sub()
                                       timer.Dispose()
                                       toast.Dispose()
                                   End Sub
            timer.Start()
        End Sub

        ''' <summary>The BalloonTip stand-in never opens a balloon, so there is nothing to prepare here.</summary>
        Public Shared Sub BalloonTip_BalloonDisplaying(sender As Object, e As EventArgs)
        End Sub
    End Class

    Public Class FormSetting
        ''' <summary>Gives every control on the form, at any depth, the form's font size.</summary>
        Public Shared Sub SetFormAllControlsFontSize(form As Form)
            SetFontSize(form.Controls, form.Font.Size)
        End Sub

        Private Shared Sub SetFontSize(controls As Control.ControlCollection, size As Single)
            For Each child As Control In controls
                child.Font = New Font(child.Font.FontFamily, size, child.Font.Style)
                SetFontSize(child.Controls, size)
            Next
        End Sub
    End Class
End Namespace
