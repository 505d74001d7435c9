' Stand-in for System.Windows.Forms.DataVisualization.Charting, whose Mono build is not
' implemented. It holds only the members that talmetec calls and draws each enabled series as a
' line on axes shared by all enabled series, on screen and in PrintPaint.

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Line = 3
        Spline = 4
        FastLine = 6
    End Enum

    Public Class Chart
        Inherits Control
        Implements Global.System.ComponentModel.ISupportInitialize

        Public ReadOnly Property ChartAreas As New ChartAreaCollection
        Public ReadOnly Property Series As SeriesCollection
        Public ReadOnly Property Printing As PrintingManager

        Public Sub New()
            Printing = New PrintingManager(Me)
            Series = New SeriesCollection(Me)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
        End Sub

        Public Sub BeginInit() Implements Global.System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements Global.System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        Friend Sub Draw(ByVal g As Graphics, ByVal bounds As Rectangle)
            Dim kolory() As Color = {Color.Blue, Color.Red, Color.Green, Color.DarkOrange, Color.Purple}
            Dim wlaczone = Series.Where(Function(s) s.Enabled AndAlso s.Points.Count > 0).ToList()
            Dim obszar As New Rectangle(bounds.X + 40, bounds.Y + 10, bounds.Width - 50, bounds.Height - 30)
            If obszar.Width < 2 OrElse obszar.Height < 2 Then Return
            g.DrawRectangle(Pens.Black, obszar)
            If wlaczone.Count = 0 Then Return
            Dim punkty = wlaczone.SelectMany(Function(s) s.Points).ToList()
            Dim xMin = punkty.Min(Function(p) p.XValue), xMax = punkty.Max(Function(p) p.XValue)
            Dim yMin = Math.Min(0, punkty.Min(Function(p) p.YValues(0))), yMax = punkty.Max(Function(p) p.YValues(0))
            If xMax = xMin Then xMax = xMin + 1
            If yMax = yMin Then yMax = yMin + 1
            g.DrawString(yMax.ToString("0.#"), Control.DefaultFont, Brushes.Black, bounds.X, obszar.Top)
            g.DrawString(yMin.ToString("0.#"), Control.DefaultFont, Brushes.Black, bounds.X, obszar.Bottom - 12)
            g.DrawString(xMax.ToString("0.#"), Control.DefaultFont, Brushes.Black, obszar.Right - 30, obszar.Bottom + 2)
            For k = 0 To wlaczone.Count - 1
                Dim linia = wlaczone(k).Points.Select(Function(p) New PointF(
                    CSng(obszar.Left + (p.XValue - xMin) / (xMax - xMin) * obszar.Width),
                    CSng(obszar.Bottom - (p.YValues(0) - yMin) / (yMax - yMin) * obszar.Height))).ToArray()
                Using pioro As New Pen(kolory(Series.IndexOf(wlaczone(k)) Mod kolory.Length))
                    If linia.Length > 1 Then g.DrawLines(pioro, linia)
                    g.DrawString(wlaczone(k).Name, Control.DefaultFont, pioro.Brush, obszar.Left + 5 + 60 * k, obszar.Top + 2)
                End Using
            Next
        End Sub
    End Class

    Public Class PrintingManager
        Private ReadOnly wykres As Chart

        Friend Sub New(ByVal chart As Chart)
            wykres = chart
        End Sub

        Public Sub PrintPaint(ByVal graphics As Graphics, ByVal position As Rectangle)
            wykres.Draw(graphics, position)
        End Sub
    End Class

    ''' <summary>
    ''' In this stub a ChartArea has no effect on drawing. Draw ignores the chart areas, Enable3D
    ''' and IsMarginVisible. The real chart places each series in its named area and honours the 3D
    ''' setting and the axis margin.
    ''' </summary>
    Public Class ChartArea
        Public Property Name As String
        Public ReadOnly Property Area3DStyle As New ChartArea3DStyle
        Public ReadOnly Property AxisX As New Axis
    End Class

    Public Class ChartArea3DStyle
        Public Property Enable3D As Boolean
    End Class

    Public Class Axis
        Public Property IsMarginVisible As Boolean = True
    End Class

    Public Class Series
        Friend Wykres As Chart
        Private wlaczona As Boolean = True

        Public Property Name As String
        ''' <summary>
        ''' ChartType is stored but never read, so every series is drawn as straight segments
        ''' between its points. In the real chart, Spline draws a smoothed curve.
        ''' </summary>
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        ''' <summary>
        ''' This stub never reads the flag and draws no point values. The real chart writes each
        ''' point's value beside it when the flag is True.
        ''' </summary>
        Public Property IsValueShownAsLabel As Boolean
        Public ReadOnly Property Points As DataPointCollection

        Public Sub New()
            Points = New DataPointCollection(Me)
        End Sub

        Public Property Enabled As Boolean
            Get
                Return wlaczona
            End Get
            Set(ByVal value As Boolean)
                wlaczona = value
                Odswiez()
            End Set
        End Property

        ' A change to what the chart shows redraws it, as the real chart does.
        Friend Sub Odswiez()
            If Wykres IsNot Nothing Then Wykres.Invalidate()
        End Sub
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)
        Private ReadOnly seria As Series

        Friend Sub New(ByVal series As Series)
            seria = series
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As DataPoint)
            MyBase.InsertItem(index, item)
            seria.Odswiez()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            seria.Odswiez()
        End Sub

        Public Function AddXY(ByVal xValue As Object, ByVal yValue As Object) As Integer
            Add(New DataPoint With {.XValue = Convert.ToDouble(xValue), .YValues = {Convert.ToDouble(yValue)}})
            Return Count - 1
        End Function

        Public Function AddY(ByVal yValue As Object) As Integer
            Return AddXY(Count + 1, yValue)
        End Function
    End Class

    Public Class ChartAreaCollection
        Inherits Collection(Of ChartArea)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As ChartArea
            Get
                Return Me.First(Function(a) a.Name = name)
            End Get
        End Property
    End Class

    Public Class SeriesCollection
        Inherits Collection(Of Series)
        Private ReadOnly wykres As Chart

        Friend Sub New(ByVal chart As Chart)
            wykres = chart
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Series)
            item.Wykres = wykres
            MyBase.InsertItem(index, item)
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Series
            Get
                Return Me.First(Function(s) s.Name = name)
            End Get
        End Property
    End Class

End Namespace
