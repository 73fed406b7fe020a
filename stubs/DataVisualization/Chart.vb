' Stand-in for System.Windows.Forms.DataVisualization.Charting, which Mono does not have (its own
' copy throws in Chart.BeginInit). It holds only what the Coolant window uses: a chart with its
' areas and series, axis ranges, and area series drawn filled under their points, each point's
' segment in the point's colour. On Windows the program builds against the framework's assembly.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum AntiAliasingStyles
        All
    End Enum

    Public Enum TextAntiAliasingQuality
        High
    End Enum

    Public Enum ChartHatchStyle
        DashedHorizontal
    End Enum

    Public Enum GradientStyle
        DiagonalRight
    End Enum

    Public Enum ChartDashStyle
        Solid
    End Enum

    Public Enum SeriesChartType
        Area
    End Enum

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New ChartAreaCollection(Me)
        Public ReadOnly Property Series As New SeriesCollection(Me)
        Public Property AntiAliasing As AntiAliasingStyles
        Public Property TextAntiAliasingQuality As TextAntiAliasingQuality
        Public Property BackSecondaryColor As Color
        Public Property BackHatchStyle As ChartHatchStyle
        Public Property BackGradientStyle As GradientStyle
        Public Property BorderColor As Color = Color.Black
        Public Property BorderDashStyle As ChartDashStyle
        Public Property BorderWidth As Integer = 1

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            ' AntiAliasing and TextAntiAliasingQuality are stored but never read here, so
            ' smoothing is always on.
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.TextRenderingHint = TextRenderingHint.AntiAlias
            Dim bounds As New Rectangle(0, 0, Width - 1, Height - 1)
            ' This stub always paints a forward-diagonal gradient and a horizontal-dash hatch,
            ' whatever BackGradientStyle and BackHatchStyle hold, while the library's Chart paints
            ' the styles those properties name.
            Using back As New LinearGradientBrush(New Rectangle(0, 0, Width, Height), BackColor, BackSecondaryColor, LinearGradientMode.ForwardDiagonal)
                g.FillRectangle(back, bounds)
            End Using
            Using hatch As New HatchBrush(HatchStyle.DashedHorizontal, BackSecondaryColor, Color.Transparent)
                g.FillRectangle(hatch, bounds)
            End Using
            For Each area As ChartArea In ChartAreas
                Dim plot As New Rectangle(30, 6, Width - 40, Height - 24)
                g.DrawRectangle(Pens.Gray, plot)
                g.DrawString(area.AxisY.Maximum.ToString(), Font, Brushes.Black, 2, plot.Top - 2)
                g.DrawString(area.AxisY.Minimum.ToString(), Font, Brushes.Black, 2, plot.Bottom - 12)
                g.DrawString(area.AxisX.Minimum.ToString(), Font, Brushes.Black, plot.Left, plot.Bottom + 2)
                g.DrawString(area.AxisX.Maximum.ToString(), Font, Brushes.Black, plot.Right - 24, plot.Bottom + 2)
                For Each s As Series In Series
                    ' Every series is drawn as a filled area whatever its ChartType, while the
                    ' library draws each series by its chart type.
                    If s.ChartArea = area.Name Then DrawArea(g, area, s, plot)
                Next
            Next
            Using border As New Pen(BorderColor, BorderWidth)
                g.DrawRectangle(border, bounds)
            End Using
        End Sub

        ' Fills the area under each pair of neighbouring points in the first point's colour and
        ' outlines the curve in the series' border colour.
        Private Sub DrawArea(g As Graphics, area As ChartArea, s As Series, plot As Rectangle)
            Dim pts(s.Points.Count - 1) As PointF
            For i = 0 To s.Points.Count - 1
                pts(i) = New PointF(ToPixel(s.Points(i).XValue, area.AxisX, plot.Left, plot.Right), ToPixel(s.Points(i).YValues(0), area.AxisY, plot.Bottom, plot.Top))
            Next
            For i = 0 To pts.Length - 2
                Using fill As New SolidBrush(s.Points(i).Color)
                    g.FillPolygon(fill, {New PointF(pts(i).X, plot.Bottom), pts(i), pts(i + 1), New PointF(pts(i + 1).X, plot.Bottom)})
                End Using
            Next
            If pts.Length > 1 Then
                Using line As New Pen(s.BorderColor)
                    g.DrawLines(line, pts)
                End Using
            End If
        End Sub

        Private Shared Function ToPixel(v As Double, axis As Axis, from As Integer, [to] As Integer) As Single
            Return CSng(from + (v - axis.Minimum) / (axis.Maximum - axis.Minimum) * ([to] - from))
        End Function
    End Class

    ' A collection whose items get the next free default name, such as ChartArea1 or Series1, when
    ' they are added without one, and can be looked up by name.
    Public MustInherit Class NamedCollection(Of T As NamedElement)
        Inherits Collection(Of T)

        Protected ReadOnly chart As Chart
        Private ReadOnly prefix As String

        Protected Sub New(chart As Chart, prefix As String)
            Me.chart = chart
            Me.prefix = prefix
        End Sub

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                For Each element As T In Me
                    If element.Name = name Then Return element
                Next
                Throw New ArgumentException("No element named " & name)
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, element As T)
            If String.IsNullOrEmpty(element.Name) Then
                Dim n As Integer = 1
                While Me.Any(Function(x) x.Name = prefix & n)
                    n += 1
                End While
                element.Name = prefix & n
            End If
            element.Chart = chart
            MyBase.InsertItem(index, element)
            chart.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            chart.Invalidate()
        End Sub
    End Class

    Public MustInherit Class NamedElement
        Public Property Name As String
        Friend Property Chart As Chart
    End Class

    Public Class ChartAreaCollection
        Inherits NamedCollection(Of ChartArea)

        Friend Sub New(chart As Chart)
            MyBase.New(chart, "ChartArea")
        End Sub
    End Class

    Public Class SeriesCollection
        Inherits NamedCollection(Of Series)

        Friend Sub New(chart As Chart)
            MyBase.New(chart, "Series")
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, element As Series)
            If String.IsNullOrEmpty(element.ChartArea) AndAlso chart.ChartAreas.Count > 0 Then element.ChartArea = chart.ChartAreas(0).Name
            MyBase.InsertItem(index, element)
        End Sub
    End Class

    Public Class ChartArea
        Inherits NamedElement

        ''' <summary>
        ''' Axes start fixed at 0 to 100 here, while the library's axes leave Minimum and Maximum
        ''' unset (NaN) and scale to the data.
        ''' </summary>
        Public ReadOnly Property AxisX As New Axis With {.Minimum = 0, .Maximum = 100}
        Public ReadOnly Property AxisY As New Axis With {.Minimum = 0, .Maximum = 100}
    End Class

    Public Class Axis
        Public Property Minimum As Double
        Public Property Maximum As Double
    End Class

    Public Class Series
        Inherits NamedElement

        Public Property ChartArea As String
        Public Property ChartType As SeriesChartType
        Public Property BorderColor As Color = Color.Black
        Public ReadOnly Property Points As New DataPointCollection(Me)
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Private ReadOnly series As Series

        Friend Sub New(series As Series)
            Me.series = series
        End Sub

        Public Function AddXY(x As Double, y As Double) As Integer
            Add(New DataPoint With {.XValue = x, .YValues = {y}})
            Return Count - 1
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As DataPoint)
            MyBase.InsertItem(index, item)
            series.Chart?.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            series.Chart?.Invalidate()
        End Sub
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
        ''' <summary>
        ''' Points default to SteelBlue here, while in the library a point's Color is empty and the
        ''' point takes its series' colour.
        ''' </summary>
        Public Property Color As Color = Color.SteelBlue
    End Class
End Namespace
