' Stand-in for the DevComponents.DotNetBar control library: a chart that draws its data points as
' a pie and shows the tool tip of the slice under the mouse.
Namespace DevComponents.DotNetBar
    Public Class MicroChart
        Inherits Control

        Public ChartType As eMicroChartType
        Public Style As eDotNetBarStyle
        Public ReadOnly PieChartStyle As New MicroChartStyle
        Public ReadOnly AreaChartStyle As New MicroChartStyle
        Public ReadOnly BarChartStyle As New MicroChartStyle
        Public ReadOnly PlotChartStyle As New MicroChartStyle
        Public ReadOnly BackgroundStyle As New ElementStyle
        Public DataPointTooltips As New List(Of String)
        Private _DataPoints As New List(Of Double)
        Private ReadOnly tip As New ToolTip
        Private tipIndex As Integer = -1

        Public Sub New()
            DoubleBuffered = True
        End Sub

        Public Property DataPoints As List(Of Double)
            Get
                Return _DataPoints
            End Get
            Set(value As List(Of Double))
                _DataPoints = value
                Invalidate()
            End Set
        End Property

        Private Function PieBounds() As Rectangle
            Dim side As Integer = Math.Max(1, Math.Min(ClientSize.Width, ClientSize.Height) - 4)
            Return New Rectangle((ClientSize.Width - side) \ 2, (ClientSize.Height - side) \ 2, side, side)
        End Function

        ''' <summary>Start and sweep angle of each slice, in degrees, each point's share of the sum.</summary>
        Private Function SliceAngles() As List(Of PointF)
            Dim angles As New List(Of PointF)
            Dim total As Double = 0
            For Each value As Double In _DataPoints
                total += value
            Next
            Dim start As Single = -90
            For Each value As Double In _DataPoints
                Dim sweep As Single = If(total > 0, CSng(360 * value / total), 0)
                angles.Add(New PointF(start, sweep))
                start += sweep
            Next
            Return angles
        End Function

        ''' <summary>
        ''' Slices are drawn whatever ChartType holds, and the Area, Bar and Plot styles and
        ''' BackgroundStyle are never read; DotNetBar's MicroChart draws the chart type it is set
        ''' to.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Dim angles As List(Of PointF) = SliceAngles()
            Using outline As New Pen(PieChartStyle.SliceOutlineColor)
                For i As Integer = 0 To angles.Count - 1
                    Using fill As New SolidBrush(PieChartStyle.SliceColors(i Mod PieChartStyle.SliceColors.Length))
                        e.Graphics.FillPie(fill, PieBounds, angles(i).X, angles(i).Y)
                    End Using
                    e.Graphics.DrawPie(outline, PieBounds, angles(i).X, angles(i).Y)
                Next
            End Using
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim index As Integer = SliceAt(e.Location)
            If index = tipIndex Then Return
            tipIndex = index
            tip.SetToolTip(Me, If(index >= 0 AndAlso index < DataPointTooltips.Count, DataPointTooltips(index), ""))
        End Sub

        Private Function SliceAt(location As Point) As Integer
            Dim bounds As Rectangle = PieBounds()
            Dim dx As Double = location.X - (bounds.Left + bounds.Width / 2)
            Dim dy As Double = location.Y - (bounds.Top + bounds.Height / 2)
            If dx * dx + dy * dy > (bounds.Width / 2) ^ 2 Then Return -1
            Dim angle As Double = Math.Atan2(dy, dx) * 180 / Math.PI
            Dim angles As List(Of PointF) = SliceAngles()
            For i As Integer = 0 To angles.Count - 1
                Dim offset As Double = ((angle - angles(i).X) Mod 360 + 360) Mod 360
                If offset < angles(i).Y Then Return i
            Next
            Return -1
        End Function
    End Class

    ''' <summary>Colours and sizes the designer and the program set on a chart.</summary>
    Public Class MicroChartStyle
        Public SliceColors As Color() = {Color.Red, Color.Blue, Color.Green}
        Public SliceOutlineColor As Color = Color.White
        Public AreaColor, FirstPointColor, ZeroLineColor As Color
        Public MinBarSize As Integer
    End Class
End Namespace
