' Stand-in for the framework's System.Windows.Forms.DataVisualization.Charting, whose Mono build
' throws NotImplementedException in Chart.BeginInit, so Form1 could not be created. It holds only
' the members the program calls: a Chart that keeps each series' points and paints each line series
' on its first chart area's Y scale, with a grid, the Y labels and a legend of the series names.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Column
        Line
    End Enum

    ''' <summary>
    ''' Tells its chart when it changes, so the chart repaints.
    ''' </summary>
    Public Class ChartElementCollection(Of T)
        Inherits Collection(Of T)

        Friend Changed As Action

        Protected Overrides Sub InsertItem(Index As Integer, Item As T)
            MyBase.InsertItem(Index, Item)
            Changed?.Invoke()
        End Sub

        Protected Overrides Sub RemoveItem(Index As Integer)
            MyBase.RemoveItem(Index)
            Changed?.Invoke()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Changed?.Invoke()
        End Sub
    End Class

    Public MustInherit Class ChartNamedElement
        Public Property Name As String = ""
    End Class

    Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits ChartElementCollection(Of T)

        Default Public Overloads ReadOnly Property Item(Name As String) As T
            Get
                For Each Element As T In Me
                    If Element.Name = Name Then Return Element
                Next

                Throw New ArgumentException("No chart element is named '" & Name & "'.")
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Points here are plain Double Y values, so Points(i) gives a Double. The library's
    ''' DataPointCollection holds DataPoint objects, and its AddY also returns the new point's
    ''' index.
    ''' </summary>
    Public Class DataPointCollection
        Inherits ChartElementCollection(Of Double)

        Public Function AddY(YValue As Double) As Integer
            Add(YValue)
            Return Count - 1
        End Function
    End Class

    Public Class Grid
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class LabelStyle
        Public Property Enabled As Boolean = True
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class Axis
        ''' <summary>
        ''' Minimum and Maximum start at a fixed 0 and 100 in this stub. In the library they start
        ''' as Double.NaN, which lets the chart pick the range from the data.
        ''' </summary>
        Public Property Minimum As Double = 0
        Public Property Maximum As Double = 100
        Public Property LineColor As Color = Color.Black
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property LabelStyle As New LabelStyle
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement

        Public Property BackColor As Color = Color.White
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Legend
        Inherits ChartNamedElement

        Public Property BackColor As Color = Color.White
        Public Property ForeColor As Color = Color.Black
    End Class

    Public Class Series
        Inherits ChartNamedElement

        Public Sub New()
        End Sub

        Public Sub New(Name As String)
            Me.Name = Name
        End Sub

        ''' <summary>
        ''' ChartArea and Legend are stored but OnPaint never reads them: every line series is drawn
        ''' on the first chart area and listed in the first legend. The library places each series
        ''' by these names.
        ''' </summary>
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property Color As Color = Color.Empty
        Public Property BorderWidth As Integer = 1
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Const LegendWidth As Integer = 70
        Private Const GridSteps As Integer = 4

        Private Initialising As Boolean = False

        Public ReadOnly Property ChartAreas As New ChartNamedElementCollection(Of ChartArea)
        Public ReadOnly Property Legends As New ChartNamedElementCollection(Of Legend)
        Public ReadOnly Property Series As New ChartNamedElementCollection(Of Series)

        Public Sub New()
            DoubleBuffered = True
            ChartAreas.Changed = AddressOf Invalidate
            Legends.Changed = AddressOf Invalidate
            ' Each series that joins repaints the chart when its points change.
            Series.Changed = Sub()
                                 For Each Line As Series In Series
                                     Line.Points.Changed = AddressOf Invalidate
                                 Next
                                 Invalidate()
                             End Sub
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            Initialising = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Initialising = False
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Initialising OrElse ChartAreas.Count = 0 Then Return

            Dim Area As ChartArea = ChartAreas(0)
            Dim KeyWidth As Integer = If(Legends.Count > 0, LegendWidth, 0)
            Dim Plot As New Rectangle(36, 8, Math.Max(1, Width - 44 - KeyWidth), Math.Max(1, Height - 16))
            Dim Scale As Double = Area.AxisY.Maximum - Area.AxisY.Minimum
            If Scale <= 0 Then Return

            Using AreaBrush As New SolidBrush(Area.BackColor)
                e.Graphics.FillRectangle(AreaBrush, Plot)
            End Using

            ' A grid line at each quarter of the Y scale with its value beside it, and as many
            ' upright lines across the width.
            Using YGridPen As New Pen(Area.AxisY.MajorGrid.LineColor), XGridPen As New Pen(Area.AxisX.MajorGrid.LineColor),
                  LabelBrush As New SolidBrush(Area.AxisY.LabelStyle.ForeColor),
                  LabelFormat As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
                For GridStep As Integer = 0 To GridSteps
                    Dim Y As Single = CSng(Plot.Bottom - Plot.Height * GridStep / GridSteps)
                    Dim X As Single = CSng(Plot.Left + Plot.Width * GridStep / GridSteps)
                    e.Graphics.DrawLine(YGridPen, Plot.Left, Y, Plot.Right, Y)
                    e.Graphics.DrawLine(XGridPen, X, Plot.Top, X, Plot.Bottom)

                    If Area.AxisY.LabelStyle.Enabled Then
                        Dim Value As Double = Area.AxisY.Minimum + Scale * GridStep / GridSteps
                        e.Graphics.DrawString(Value.ToString("0"), Font, LabelBrush, New RectangleF(0, Y - 8, Plot.Left - 4, 16), LabelFormat)
                    End If
                Next
            End Using

            Using XAxisPen As New Pen(Area.AxisX.LineColor), YAxisPen As New Pen(Area.AxisY.LineColor)
                e.Graphics.DrawLine(XAxisPen, Plot.Left, Plot.Bottom, Plot.Right, Plot.Bottom)
                e.Graphics.DrawLine(YAxisPen, Plot.Left, Plot.Top, Plot.Left, Plot.Bottom)
            End Using

            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            ' Only line series are painted here, spread evenly by index with no X values or X axis
            ' range. The library also draws Column and its other chart types.
            For Each Line As Series In Series
                ' A line needs two points.
                If Line.ChartType <> SeriesChartType.Line OrElse Line.Points.Count < 2 Then Continue For

                ' The points spread over the plot's width, oldest at the left; values outside the
                ' scale are drawn at its edge.
                Dim LinePoints(Line.Points.Count - 1) As PointF
                For Index As Integer = 0 To Line.Points.Count - 1
                    Dim Value As Double = Math.Max(Area.AxisY.Minimum, Math.Min(Area.AxisY.Maximum, Line.Points(Index)))
                    LinePoints(Index) = New PointF(CSng(Plot.Left + Plot.Width * Index / (Line.Points.Count - 1)),
                                                   CSng(Plot.Bottom - Plot.Height * (Value - Area.AxisY.Minimum) / Scale))
                Next

                Using LinePen As New Pen(Line.Color, Line.BorderWidth)
                    e.Graphics.DrawLines(LinePen, LinePoints)
                End Using
            Next

            If Legends.Count = 0 Then Return

            ' The legend lists each series' name beside a stroke of its colour.
            Dim Key As Legend = Legends(0)
            Dim KeyBox As New Rectangle(Width - KeyWidth, Plot.Top, KeyWidth - 4, Series.Count * 18 + 4)

            Using KeyBrush As New SolidBrush(Key.BackColor), KeyTextBrush As New SolidBrush(Key.ForeColor)
                e.Graphics.FillRectangle(KeyBrush, KeyBox)

                For Index As Integer = 0 To Series.Count - 1
                    Dim Top As Integer = KeyBox.Top + 4 + Index * 18

                    Using KeyPen As New Pen(Series(Index).Color, 3)
                        e.Graphics.DrawLine(KeyPen, KeyBox.Left + 4, Top + 8, KeyBox.Left + 18, Top + 8)
                    End Using

                    e.Graphics.DrawString(Series(Index).Name, Font, KeyTextBrush, KeyBox.Left + 22, Top)
                Next
            End Using
        End Sub
    End Class

End Namespace
