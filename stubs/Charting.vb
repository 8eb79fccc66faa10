' Stand-in for System.Windows.Forms.DataVisualization.Charting: no served package provides it and
' Mono's throws NotImplementedException. A plain chart control with only the members that the
' programs' designers and code use. It keeps what the code sets, and draws each series' points as
' plain marks inside or on the axis minimum and maximum, no more.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartDashStyle
        NotSet
        Solid
    End Enum

    Public Enum DateTimeIntervalType
        Auto
        Number
    End Enum

    Public Enum Docking
        Top
    End Enum

    Public Enum LegendStyle
        Row
    End Enum

    Public Enum SeriesChartType
        Point
        Spline
    End Enum

    Public Enum MarkerStyle
        None
        Square
        Circle
    End Enum

    Public Enum ChartColorPalette
        None
        Pastel
    End Enum

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public Property BorderlineColor As Color
        Public Property BorderlineDashStyle As ChartDashStyle
        Public Property Palette As ChartColorPalette
        Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
        Public ReadOnly Property Legends As New Collection(Of Legend)
        ''' <summary>
        ''' The library's SeriesCollection also looks up a series by name; this one is indexed only
        ''' by position.
        ''' </summary>
        Public ReadOnly Property Series As SeriesCollection

        Public Sub New()
            Series = New SeriesCollection(Me)
            DoubleBuffered = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ''' <summary>Draws the first chart area's frame and each series' points that lie inside its axes.</summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ChartAreas.Count = 0 Then Return
            Dim oArea As ChartArea = ChartAreas(0)
            Dim oPlot As New Rectangle(60, 30, Math.Max(1, Width - 90), Math.Max(1, Height - 80))
            Using oBack As New SolidBrush(oArea.BackColor), oFrame As New Pen(oArea.BorderColor)
                e.Graphics.FillRectangle(oBack, oPlot)
                e.Graphics.DrawRectangle(oFrame, oPlot)
            End Using
            e.Graphics.DrawString(oArea.AxisX.Title, Font, Brushes.Black, oPlot.Left, oPlot.Bottom + 20)
            e.Graphics.DrawString(oArea.AxisY.Title, Font, Brushes.Black, 4, 4)
            With oArea
                ' Axis limits start as NaN, so nothing is drawn unless both limits of both axes
                ' are set; the library instead scales an unset axis to fit its data.
                If Not (.AxisX.Maximum > .AxisX.Minimum And .AxisY.Maximum > .AxisY.Minimum) Then Return
                For Each oSeries As Series In Series
                    Dim oColor As Color = If(oSeries.Color.IsEmpty Or oSeries.Color.A = 0, oSeries.MarkerBorderColor, oSeries.Color)
                    Using oMark As New Pen(If(oColor.IsEmpty, Color.Black, oColor), Math.Max(1, oSeries.MarkerBorderWidth))
                        For Each oPoint As PointF In oSeries.Points
                            ' Points are kept as Single, so the limits are compared as Single too: a point on a limit is drawn.
                            If oPoint.X < CSng(.AxisX.Minimum) Or oPoint.X > CSng(.AxisX.Maximum) Or oPoint.Y < CSng(.AxisY.Minimum) Or oPoint.Y > CSng(.AxisY.Maximum) Then Continue For
                            Dim fX As Single = oPlot.Left + CSng((oPoint.X - .AxisX.Minimum) / (.AxisX.Maximum - .AxisX.Minimum) * oPlot.Width)
                            Dim fY As Single = oPlot.Bottom - CSng((oPoint.Y - .AxisY.Minimum) / (.AxisY.Maximum - .AxisY.Minimum) * oPlot.Height)
                            ' Each point is drawn as a 6-pixel square whatever ChartType or
                            ' MarkerStyle says, and legends are never drawn, whereas the library
                            ' draws a Spline series as a curve and shows its legends.
                            e.Graphics.DrawRectangle(oMark, fX - 3, fY - 3, 6, 6)
                        Next
                    End Using
                Next
            End With
        End Sub
    End Class

    ''' <summary>The chart's series; each one added repaints the chart when its points change.</summary>
    Public Class SeriesCollection
        Inherits Collection(Of Series)
        Private ReadOnly oChart As Chart

        Friend Sub New(oChartIn As Chart)
            oChart = oChartIn
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            item.Points.Owner = oChart
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class ChartArea
        Public Property Name As String
        Public Property BackColor As Color
        Public Property BorderColor As Color
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Axis
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Interval As Double
        Public Property IntervalType As DateTimeIntervalType
        Public Property LabelAutoFitMinFontSize As Integer
        Public Property LineColor As Color
        Public Property Title As String = ""
        Public Property TitleFont As Font
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MinorGrid As New Grid
        Public ReadOnly Property MajorTickMark As New Grid
        Public ReadOnly Property MinorTickMark As New Grid
        Public ReadOnly Property ScaleBreakStyle As New Grid
    End Class

    ''' <summary>Grid lines, tick marks and scale breaks: only their colour is set.</summary>
    Public Class Grid
        Public Property LineColor As Color
    End Class

    Public Class Legend
        Public Property Name As String
        Public Property Alignment As StringAlignment
        Public Property BackColor As Color
        Public Property DockedToChartArea As String
        Public Property Docking As Docking
        Public Property LegendStyle As LegendStyle
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartArea As String
        Public Property Legend As String
        Public Property ChartType As SeriesChartType
        Public Property Color As Color
        Public Property BorderWidth As Integer
        Public Property IsVisibleInLegend As Boolean = True
        Public Property LabelForeColor As Color
        Public Property MarkerBorderColor As Color
        Public Property MarkerBorderWidth As Integer
        Public Property MarkerColor As Color
        Public Property MarkerSize As Integer
        Public Property MarkerStyle As MarkerStyle
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of PointF)
        Friend Owner As Control

        ''' <summary>
        ''' The library stores DataPoint objects and returns the new point's index; this stub keeps
        ''' each pair as a Single PointF and returns nothing.
        ''' </summary>
        Public Sub AddXY(xValue As Object, yValue As Object)
            Add(New PointF(CSng(xValue), CSng(yValue)))
            Owner?.Invalidate()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Owner?.Invalidate()
        End Sub
    End Class

End Namespace
