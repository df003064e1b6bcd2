' Stand-in for the DevComponents.DotNetBar control library: a bar that shows its items in order,
' built on plain Windows Forms.
Imports System.ComponentModel

Namespace DevComponents.DotNetBar
    Public Class Bar
        Inherits FlowLayoutPanel
        Implements ISupportInitialize

        Public ReadOnly Items As New List(Of BaseItem)
        ''' <summary>
        ''' Stretch, Style and BarType are stored only and never read. In DotNetBar they set how the
        ''' bar sizes and draws itself; here the bar stays a plain auto-sized row.
        ''' </summary>
        Public Stretch As Boolean
        Public Style As eDotNetBarStyle
        Public BarType As eBarType
        Private ReadOnly tip As New ToolTip

        Public Sub New()
            WrapContents = False
            AutoSize = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>Puts each item's control on the bar, in the order of Items.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each item As BaseItem In Items
                Dim view As Control = item.View
                If view Is Nothing Then Continue For
                Dim button As ButtonItem = TryCast(item, ButtonItem)
                If button IsNot Nothing Then tip.SetToolTip(view, button.Tooltip)
                Controls.Add(view)
                Controls.SetChildIndex(view, Controls.Count - 1)
            Next
        End Sub
    End Class

    Public MustInherit Class BaseItem
        Public Name As String
        ''' <summary>The control that shows the item on its bar.</summary>
        Friend MustOverride ReadOnly Property View As Control
    End Class

    Public Class ButtonItem
        Inherits BaseItem

        Public Event Click As EventHandler
        Public Tooltip As String
        ''' <summary>
        ''' ButtonStyle, ImageFixedSize and BeginGroup are stored only, so the button shows its
        ''' image above its text at the image's own size with no group separator, unlike DotNetBar's
        ''' ButtonItem.
        ''' </summary>
        Public ButtonStyle As eButtonStyle
        Public ImageFixedSize As Size
        Public BeginGroup As Boolean
        Private ReadOnly btnView As New Button With {.AutoSize = True, .TextImageRelation = TextImageRelation.ImageAboveText}

        Public Sub New()
            AddHandler btnView.Click, Sub() PerformClick()
        End Sub

        Friend Overrides ReadOnly Property View As Control
            Get
                Return btnView
            End Get
        End Property

        Public Property Text As String
            Get
                Return btnView.Text
            End Get
            Set(value As String)
                btnView.Text = value
            End Set
        End Property

        Public Property Image As Image
            Get
                Return btnView.Image
            End Get
            Set(value As Image)
                btnView.Image = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return btnView.Enabled
            End Get
            Set(value As Boolean)
                btnView.Enabled = value
            End Set
        End Property

        ''' <summary>Raises Click as a click on the button does; a disabled item ignores it.</summary>
        Public Sub PerformClick()
            If Enabled Then RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class LabelItem
        Inherits BaseItem

        Public Stretch As Boolean
        Public BorderSide As eBorderSide
        Private ReadOnly lblView As New Label With {.AutoSize = False, .TextAlign = ContentAlignment.MiddleLeft}

        Friend Overrides ReadOnly Property View As Control
            Get
                Return lblView
            End Get
        End Property

        Public Property Text As String
            Get
                Return lblView.Text
            End Get
            Set(value As String)
                lblView.Text = value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return lblView.Width
            End Get
            Set(value As Integer)
                lblView.Width = value
            End Set
        End Property
    End Class

    Public Class ControlContainerItem
        Inherits BaseItem

        Public Control As System.Windows.Forms.Control
        Public AllowItemResize As Boolean
        Public ItemAlignment As eItemAlignment
        Public MenuVisibility As eMenuVisibility

        Friend Overrides ReadOnly Property View As System.Windows.Forms.Control
            Get
                Return Control
            End Get
        End Property
    End Class
End Namespace
