' Stand-in for the DevComponents.DotNetBar control library: splitter, button, text box and balloon
' tip, built on the plain Windows Forms controls.
Namespace DevComponents.DotNetBar
    ''' <summary>
    ''' This is a plain Splitter that neither draws a grip nor collapses a panel on click, as
    ''' DotNetBar's ExpandableSplitter does. Its colour and style fields are stored only.
    ''' </summary>
    Public Class ExpandableSplitter
        Inherits Splitter

        Public BackColor2, ExpandFillColor, ExpandLineColor, GripDarkColor, GripLightColor, HotBackColor, HotBackColor2,
            HotExpandFillColor, HotExpandLineColor, HotGripDarkColor, HotGripLightColor As Color
        Public BackColorSchemePart, BackColor2SchemePart, ExpandFillColorSchemePart, ExpandLineColorSchemePart,
            GripDarkColorSchemePart, GripLightColorSchemePart, HotBackColorSchemePart, HotBackColor2SchemePart,
            HotExpandFillColorSchemePart, HotExpandLineColorSchemePart, HotGripDarkColorSchemePart,
            HotGripLightColorSchemePart As eColorSchemePart
        Public Style As eSplitterStyle
    End Class

    Public Class ButtonX
        Inherits Button

        Public ColorTable As eButtonColor
        Public Style As eDotNetBarStyle
    End Class

    Public Class BalloonTip
        Inherits System.ComponentModel.Component

        Public Event BalloonDisplaying As EventHandler
    End Class
End Namespace

Namespace DevComponents.DotNetBar.Controls
    ''' <summary>A text box that shows its WatermarkText in grey while it is empty.</summary>
    Public Class TextBoxX
        Inherits TextBox

        Public ReadOnly Border As New ElementStyle
        Public PreventEnterBeep As Boolean
        Private ReadOnly hint As New Label With {.Dock = DockStyle.Fill, .ForeColor = Color.Gray, .BackColor = SystemColors.Window}

        Public Sub New()
            Controls.Add(hint)
            AddHandler hint.Click, Sub() Focus()
        End Sub

        Public Property WatermarkText As String
            Get
                Return hint.Text
            End Get
            Set(value As String)
                hint.Text = value
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            hint.Visible = (Text = "")
        End Sub
    End Class
End Namespace
