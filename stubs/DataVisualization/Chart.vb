' Stand-in for System.Windows.Forms.DataVisualization (the Chart control), whose Mono build keeps no chart
' elements (adding a chart area, series or title throws NotImplementedException).
' Only what the program's statistics use: a Chart that draws its first series as a pie, with its first
' title above and the points' legend texts beside it when the series is shown in the legend.
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Windows.Forms

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Pie = 17
    End Enum

    Public Class ChartArea
        Public Property Name As String

        Public Sub New(theName As String)
            Name = theName
        End Sub
    End Class

    Public Class Title
        Private _Text As String = ""
        Friend Event Changed()

        Public Property Text As String
            Get
                Return _Text
            End Get
            Set(value As String)
                _Text = value
                RaiseEvent Changed()
            End Set
        End Property
    End Class

    Public Class Legend
        Public Property Name As String
    End Class

    Public Class DataPoint
        Public Property YValue As Double
        Public Property LegendText As String = ""
        Public Property AxisLabel As String = ""
        Public Property Color As Color
    End Class

    Public Class DataPointCollection : Inherits Collection(Of DataPoint)
        Friend Event Changed()
        Private Shared ReadOnly thePalette As Color() = {Color.SteelBlue, Color.Orange, Color.SeaGreen, Color.IndianRed, Color.MediumPurple, Color.Goldenrod, Color.CadetBlue, Color.Peru, Color.OliveDrab, Color.HotPink}

        Public Overloads Function Add(theValue As Double) As DataPoint
            ' Each added point is given a colour from the fixed palette, so Color reads as a real
            ' colour here, while a real DataPoint keeps Color.Empty and takes its palette colour
            ' only when the chart is drawn.
            Dim thePoint As New DataPoint With {.YValue = theValue, .Color = thePalette(Count Mod thePalette.Length)}
            MyBase.Add(thePoint)
            Return thePoint
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As DataPoint)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed()
        End Sub
    End Class

    Public Class Series
        Public Property Name As String
        Public Property ChartArea As String
        ''' <summary>
        ''' ChartType defaults to Pie here, while the real Series defaults to Column, and OnPaint
        ''' draws a pie whatever value it holds.
        ''' </summary>
        Public Property ChartType As SeriesChartType = SeriesChartType.Pie
        Public Property Legend As String
        Public ReadOnly Property Points As New DataPointCollection
        Private _IsVisibleInLegend As Boolean = True
        Friend Event Changed()

        Public Property IsVisibleInLegend As Boolean
            Get
                Return _IsVisibleInLegend
            End Get
            Set(value As Boolean)
                _IsVisibleInLegend = value
                RaiseEvent Changed()
            End Set
        End Property

        Public Sub New(theName As String)
            Name = theName
        End Sub
    End Class

    Public Class LegendCollection : Inherits Collection(Of Legend)
        Public Overloads Function Add(theName As String) As Legend
            Dim theLegend As New Legend With {.Name = theName}
            MyBase.Add(theLegend)
            Return theLegend
        End Function
    End Class

    Public Class Chart : Inherits Control
        Public ReadOnly Property ChartAreas As New Collection(Of ChartArea)
        Public ReadOnly Property Series As New ObservableCollection(Of Series)
        Public ReadOnly Property Titles As New ObservableCollection(Of Title)
        Public ReadOnly Property Legends As New LegendCollection

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.White
            ' A chart repaints whenever its points, its legend or its title change.
            AddHandler Series.CollectionChanged, AddressOf WatchNewItems
            AddHandler Titles.CollectionChanged, AddressOf WatchNewItems
        End Sub

        Private Sub WatchNewItems(sender As Object, e As Specialized.NotifyCollectionChangedEventArgs)
            If e.NewItems Is Nothing Then Return
            For Each theItem As Object In e.NewItems
                If TypeOf theItem Is Series Then AddHandler CType(theItem, Series).Points.Changed, AddressOf Invalidate
                If TypeOf theItem Is Series Then AddHandler CType(theItem, Series).Changed, AddressOf Invalidate
                If TypeOf theItem Is Title Then AddHandler CType(theItem, Title).Changed, AddressOf Invalidate
            Next
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim area As Rectangle = ClientRectangle
            ' Only the first title and the first series are drawn, while the real Chart draws all
            ' of them.
            If Titles.Count > 0 AndAlso Titles(0).Text <> "" Then
                Dim h As Integer = CInt(g.MeasureString(Titles(0).Text, Font, area.Width).Height)
                g.DrawString(Titles(0).Text, Font, Brushes.Black, New RectangleF(area.X, area.Y, area.Width, h), New StringFormat With {.Alignment = StringAlignment.Center})
                area = New Rectangle(area.X, area.Y + h, area.Width, area.Height - h)
            End If
            If Series.Count = 0 Then Return
            Dim theSeries As Series = Series(0)
            Dim total As Double = theSeries.Points.Sum(Function(p) Math.Max(p.YValue, 0))
            If total <= 0 Then Return
            ' The legend is drawn whenever the series is shown in the legend, even with no entry
            ' in Legends, where the real Chart draws no legend.
            If theSeries.IsVisibleInLegend Then
                Dim legendWidth As Integer = area.Width \ 3
                For i As Integer = 0 To theSeries.Points.Count - 1
                    Dim y As Integer = area.Y + 4 + i * (Font.Height + 2)
                    Using theBrush As New SolidBrush(theSeries.Points(i).Color)
                        g.FillRectangle(theBrush, area.Right - legendWidth, y, Font.Height - 2, Font.Height - 2)
                    End Using
                    g.DrawString(theSeries.Points(i).LegendText, Font, Brushes.Black, area.Right - legendWidth + Font.Height, y)
                Next
                area.Width -= legendWidth
            End If
            Dim side As Integer = Math.Min(area.Width, area.Height) - 8
            If side <= 0 Then Return
            Dim pie As New Rectangle(area.X + (area.Width - side) \ 2, area.Y + (area.Height - side) \ 2, side, side)
            Dim start As Single = -90
            For i As Integer = 0 To theSeries.Points.Count - 1
                Dim sweep As Single = CSng(360 * Math.Max(theSeries.Points(i).YValue, 0) / total)
                Using theBrush As New SolidBrush(theSeries.Points(i).Color)
                    g.FillPie(theBrush, pie, start, sweep)
                End Using
                Dim middle As Double = (start + sweep / 2) * Math.PI / 180
                Dim theLabel As String = theSeries.Points(i).AxisLabel
                Dim labelSize As SizeF = g.MeasureString(theLabel, Font)
                g.DrawString(theLabel, Font, Brushes.Black,
                             CSng(pie.X + side / 2 + Math.Cos(middle) * side / 3 - labelSize.Width / 2),
                             CSng(pie.Y + side / 2 + Math.Sin(middle) * side / 3 - labelSize.Height / 2))
                start += sweep
            Next
        End Sub
    End Class

End Namespace
