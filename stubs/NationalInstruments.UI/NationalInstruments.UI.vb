' スタンドイン: Measurement Studio の NationalInstruments.UI (ScatterGraph とその軸・プロット・カーソル)。
' 入手できないため、valrinix が呼ぶメンバーだけを呼び出し側から書き起こした小さな実装。
' プロット領域、各プロットの線、軸の見出しと範囲、グリッド、カーソルを実際に描画する。
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace NationalInstruments.UI

    Public Enum AxisMode
        Fixed
        AutoScaleExact
    End Enum

    Public Enum YAxisPosition
        Left
        Right
    End Enum

    Public Enum CursorCrosshairMode
        None
    End Enum

    Public Enum PointStyle
        None
    End Enum

    ''' <summary>軸の表示範囲 (最小値と最大値)。</summary>
    Public Class Range
        Private ReadOnly min As Double
        Private ReadOnly max As Double

        Public Sub New(ByVal minimum As Double, ByVal maximum As Double)
            min = minimum
            max = maximum
        End Sub

        Public ReadOnly Property Minimum() As Double
            Get
                Return min
            End Get
        End Property

        Public ReadOnly Property Maximum() As Double
            Get
                Return max
            End Get
        End Property
    End Class

    ''' <summary>グラフの部品。値が変わると持ち主のグラフを描き直す。</summary>
    Public MustInherit Class GraphElement
        Friend Owner As Control

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub
    End Class

    Public Class ScaleDivisions
        Private ReadOnly axis As Axis
        Private grid As Boolean
        Private color As Color = Drawing.Color.LightGray
        Private spacing As Double = 1

        Friend Sub New(ByVal owner As Axis)
            axis = owner
        End Sub

        Public Property GridVisible() As Boolean
            Get
                Return grid
            End Get
            Set(ByVal value As Boolean)
                grid = value
                axis.Changed()
            End Set
        End Property

        Public Property GridColor() As Color
            Get
                Return color
            End Get
            Set(ByVal value As Color)
                color = value
                axis.Changed()
            End Set
        End Property

        Public Property Interval() As Double
            Get
                Return spacing
            End Get
            Set(ByVal value As Double)
                spacing = value
                axis.Changed()
            End Set
        End Property
    End Class

    Public MustInherit Class Axis
        Inherits GraphElement

        Private text As String = ""
        Private shown As Boolean = True
        Private scaleMode As AxisMode = AxisMode.AutoScaleExact
        Private fixedRange As New Range(0, 10)
        Private ReadOnly divisions As ScaleDivisions

        Protected Sub New()
            divisions = New ScaleDivisions(Me)
        End Sub

        Public Property Caption() As String
            Get
                Return text
            End Get
            Set(ByVal value As String)
                text = value
                Changed()
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return shown
            End Get
            Set(ByVal value As Boolean)
                shown = value
                Changed()
            End Set
        End Property

        Public Property Mode() As AxisMode
            Get
                Return scaleMode
            End Get
            Set(ByVal value As AxisMode)
                scaleMode = value
                Changed()
            End Set
        End Property

        ''' <summary>
        ''' Nothing in this stub reads AutoSpacing, so grid lines always follow
        ''' MajorDivisions.Interval. In the library, setting AutoSpacing to True makes the axis
        ''' choose its own division spacing.
        ''' </summary>
        Public Property AutoSpacing() As Boolean

        Public ReadOnly Property MajorDivisions() As ScaleDivisions
            Get
                Return divisions
            End Get
        End Property

        ''' <summary>
        ''' Fixed では ZoomXY で決めた範囲。それ以外では、この軸を使う表示中プロットのデータの範囲
        ''' (データがなければ最後に決めた範囲)。
        ''' </summary>
        Public ReadOnly Property Range() As Range
            Get
                If scaleMode = AxisMode.Fixed Then Return fixedRange
                Dim lo As Double = Double.MaxValue
                Dim hi As Double = Double.MinValue
                Dim graph As WindowsForms.ScatterGraph = TryCast(Owner, WindowsForms.ScatterGraph)
                If graph IsNot Nothing Then
                    For Each plot As ScatterPlot In graph.Plots
                        If plot.Visible Then plot.Extent(Me, lo, hi)
                    Next
                End If
                If lo > hi Then Return fixedRange
                If lo = hi Then hi = lo + 1
                Return New Range(lo, hi)
            End Get
        End Property

        Friend Sub SetRange(ByVal minimum As Double, ByVal maximum As Double)
            fixedRange = New Range(minimum, maximum)
            Changed()
        End Sub
    End Class

    Public Class XAxis
        Inherits Axis
    End Class

    Public Class YAxis
        Inherits Axis

        Private side As YAxisPosition = YAxisPosition.Left

        Public Property Position() As YAxisPosition
            Get
                Return side
            End Get
            Set(ByVal value As YAxisPosition)
                side = value
                Changed()
            End Set
        End Property

        ''' <summary>
        ''' CaptionPosition is stored but DrawAxis never reads it. A Y caption is always drawn on
        ''' the same side as its axis, whereas the library places the caption by this property.
        ''' </summary>
        Public Property CaptionPosition() As YAxisPosition
    End Class

    Public MustInherit Class Plot
        Inherits GraphElement

        Private shown As Boolean = True

        Public Property Visible() As Boolean
            Get
                Return shown
            End Get
            Set(ByVal value As Boolean)
                shown = value
                Changed()
            End Set
        End Property

        Public MustOverride Sub ClearData()
    End Class

    Public Class XYPlot
        Inherits Plot

        Friend xs() As Double = New Double() {}
        Friend ys() As Double = New Double() {}

        Public Property XAxis() As XAxis
        Public Property YAxis() As YAxis

        ''' <summary>xData と yData の start から count 個の点をこのプロットのデータにする。</summary>
        Public Sub PlotXY(ByVal xData() As Double, ByVal yData() As Double, ByVal start As Integer, ByVal count As Integer)
            If count < 0 Then count = 0
            ReDim xs(count - 1)
            ReDim ys(count - 1)
            Array.Copy(xData, start, xs, 0, count)
            Array.Copy(yData, start, ys, 0, count)
            Changed()
        End Sub

        Public Overrides Sub ClearData()
            xs = New Double() {}
            ys = New Double() {}
            Changed()
        End Sub

        ''' <summary>axis がこのプロットの X 軸か Y 軸なら、そのデータの最小・最大を lo, hi に含める。</summary>
        Friend Sub Extent(ByVal axis As Axis, ByRef lo As Double, ByRef hi As Double)
            Dim values() As Double
            If axis Is XAxis Then
                values = xs
            ElseIf axis Is YAxis Then
                values = ys
            Else
                Return
            End If
            For Each v As Double In values
                If v < lo Then lo = v
                If v > hi Then hi = v
            Next
        End Sub
    End Class

    Public Class ScatterPlot
        Inherits XYPlot

        Public Property LineColor() As Color = Color.Red
        ''' <summary>
        ''' PointColor is stored but never painted, because OnPaint draws each plot only as
        ''' connected lines. The library draws point markers when a plot's point style asks for
        ''' them.
        ''' </summary>
        Public Property PointColor() As Color = Color.Red
    End Class

    Public Class XYCursor
        Inherits GraphElement
        Implements ISupportInitialize

        Private shown As Boolean = True
        Private x As Double

        Public Property Visible() As Boolean
            Get
                Return shown
            End Get
            Set(ByVal value As Boolean)
                shown = value
                Changed()
            End Set
        End Property

        Public Property XPosition() As Double
            Get
                Return x
            End Get
            Set(ByVal value As Double)
                x = value
                Changed()
            End Set
        End Property

        Public Property Color() As Color = Color.Black
        Public Property Plot() As XYPlot
        Public Property PointSize() As Size
        Public Property PointStyle() As PointStyle
        ''' <summary>
        ''' This stub never reads HorizontalCrosshairMode, PointSize or PointStyle, and always
        ''' paints a cursor as one vertical line. The library draws the horizontal crosshair unless
        ''' this mode is None.
        ''' </summary>
        Public Property HorizontalCrosshairMode() As CursorCrosshairMode

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>グラフに加えた部品に持ち主を覚えさせる一覧。</summary>
    Public Class GraphElementCollection(Of T As GraphElement)
        Inherits Collection(Of T)

        Private ReadOnly graph As Control

        Friend Sub New(ByVal owner As Control)
            graph = owner
        End Sub

        Public Sub AddRange(ByVal items() As T)
            For Each item As T In items
                Add(item)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            item.Owner = graph
            MyBase.InsertItem(index, item)
            graph.Invalidate()
        End Sub
    End Class

End Namespace

Namespace NationalInstruments.UI.WindowsForms

    ''' <summary>
    ''' 散布図グラフ。プロット領域の左に Position = Left の Y 軸、右に Right の Y 軸、下に X 軸を描く。
    ''' </summary>
    Public Class ScatterGraph
        Inherits Control
        Implements ISupportInitialize

        Private Const LeftMargin As Integer = 60
        Private Const RightMargin As Integer = 60
        Private Const TopMargin As Integer = 16
        Private Const BottomMargin As Integer = 40

        Private ReadOnly plotList As GraphElementCollection(Of ScatterPlot)
        Private ReadOnly cursorList As GraphElementCollection(Of XYCursor)
        Private ReadOnly xAxisList As GraphElementCollection(Of XAxis)
        Private ReadOnly yAxisList As GraphElementCollection(Of YAxis)
        Private areaColor As Color = Color.Black

        Public Sub New()
            plotList = New GraphElementCollection(Of ScatterPlot)(Me)
            cursorList = New GraphElementCollection(Of XYCursor)(Me)
            xAxisList = New GraphElementCollection(Of XAxis)(Me)
            yAxisList = New GraphElementCollection(Of YAxis)(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property Plots() As GraphElementCollection(Of ScatterPlot)
            Get
                Return plotList
            End Get
        End Property

        Public ReadOnly Property Cursors() As GraphElementCollection(Of XYCursor)
            Get
                Return cursorList
            End Get
        End Property

        Public ReadOnly Property XAxes() As GraphElementCollection(Of XAxis)
            Get
                Return xAxisList
            End Get
        End Property

        Public ReadOnly Property YAxes() As GraphElementCollection(Of YAxis)
            Get
                Return yAxisList
            End Get
        End Property

        Public Property PlotAreaColor() As Color
            Get
                Return areaColor
            End Get
            Set(ByVal value As Color)
                areaColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>プロット領域 (クライアント座標)。</summary>
        Public ReadOnly Property PlotAreaBounds() As Rectangle
            Get
                Return New Rectangle(LeftMargin, TopMargin,
                                     Math.Max(1, ClientSize.Width - LeftMargin - RightMargin),
                                     Math.Max(1, ClientSize.Height - TopMargin - BottomMargin))
            End Get
        End Property

        ''' <summary>点をプロット領域に対する割合で返す。X は左端から、Y は下端から。</summary>
        Public Function PointToVirtual(ByVal point As Point) As PointF
            Dim area As Rectangle = PlotAreaBounds
            Return New PointF(CSng((point.X - area.Left) / area.Width), CSng((area.Bottom - point.Y) / area.Height))
        End Function

        ''' <summary>plot の X 軸を x から x + width、Y 軸を y から y + height にする。</summary>
        Public Sub ZoomXY(ByVal plot As XYPlot, ByVal x As Double, ByVal y As Double, ByVal width As Double, ByVal height As Double)
            plot.XAxis.SetRange(x, x + width)
            plot.YAxis.SetRange(y, y + height)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim area As Rectangle = PlotAreaBounds
            Using brush As New SolidBrush(areaColor)
                g.FillRectangle(brush, area)
            End Using
            For Each axis As XAxis In xAxisList
                DrawAxis(g, area, axis, True, False)
            Next
            For Each axis As YAxis In yAxisList
                DrawAxis(g, area, axis, False, axis.Position = YAxisPosition.Right)
            Next
            g.DrawRectangle(Pens.Gray, area)
            Dim oldClip As Region = g.Clip
            g.SetClip(area)
            For Each plot As ScatterPlot In plotList
                If plot.Visible AndAlso plot.XAxis IsNot Nothing AndAlso plot.YAxis IsNot Nothing AndAlso plot.xs.Length > 1 Then
                    Dim xr As Range = plot.XAxis.Range
                    Dim yr As Range = plot.YAxis.Range
                    Dim points(plot.xs.Length - 1) As PointF
                    For i As Integer = 0 To points.Length - 1
                        points(i) = New PointF(ToPixel(plot.xs(i), xr, area.Left, area.Right),
                                               ToPixel(plot.ys(i), yr, area.Bottom, area.Top))
                    Next
                    Using pen As New Pen(plot.LineColor)
                        g.DrawLines(pen, points)
                    End Using
                End If
            Next
            For Each cursor As XYCursor In cursorList
                If cursor.Visible Then
                    Dim axis As XAxis = If(cursor.Plot IsNot Nothing, cursor.Plot.XAxis, Nothing)
                    If axis Is Nothing AndAlso xAxisList.Count > 0 Then axis = xAxisList(0)
                    If axis IsNot Nothing Then
                        Dim px As Single = ToPixel(cursor.XPosition, axis.Range, area.Left, area.Right)
                        Using pen As New Pen(cursor.Color)
                            g.DrawLine(pen, px, area.Top, px, area.Bottom)
                        End Using
                    End If
                End If
            Next
            g.Clip = oldClip
        End Sub

        ''' <summary>value を range の中で from から till の画素位置に写す。</summary>
        Private Shared Function ToPixel(ByVal value As Double, ByVal range As Range, ByVal from As Integer, ByVal till As Integer) As Single
            Dim span As Double = range.Maximum - range.Minimum
            If span = 0 Then span = 1
            Dim pixel As Double = from + (value - range.Minimum) / span * (till - from)
            Return CSng(Math.Max(-100000.0, Math.Min(100000.0, pixel)))
        End Function

        ''' <summary>軸の見出し、範囲の数値、グリッド線を描く。</summary>
        Private Sub DrawAxis(ByVal g As Graphics, ByVal area As Rectangle, ByVal axis As Axis, ByVal horizontal As Boolean, ByVal right As Boolean)
            If Not axis.Visible Then Return
            Dim r As Range = axis.Range
            Dim interval As Double = axis.MajorDivisions.Interval
            Dim span As Double = r.Maximum - r.Minimum
            If axis.MajorDivisions.GridVisible AndAlso interval > 0 AndAlso span > 0 AndAlso span / interval <= 500 Then
                Using pen As New Pen(axis.MajorDivisions.GridColor)
                    For k As Long = CLng(Math.Ceiling(r.Minimum / interval)) To CLng(Math.Floor(r.Maximum / interval))
                        If horizontal Then
                            Dim px As Single = ToPixel(k * interval, r, area.Left, area.Right)
                            g.DrawLine(pen, px, area.Top, px, area.Bottom)
                        Else
                            Dim py As Single = ToPixel(k * interval, r, area.Bottom, area.Top)
                            g.DrawLine(pen, area.Left, py, area.Right, py)
                        End If
                    Next
                End Using
            End If
            ' Only the two range ends are labelled here, while the library labels every major
            ' division along the axis.
            Dim minText As String = r.Minimum.ToString("G5")
            Dim maxText As String = r.Maximum.ToString("G5")
            If horizontal Then
                g.DrawString(minText, Font, Brushes.Black, area.Left, area.Bottom + 2)
                g.DrawString(maxText, Font, Brushes.Black, area.Right - g.MeasureString(maxText, Font).Width, area.Bottom + 2)
                g.DrawString(axis.Caption, Font, Brushes.Black, CSng(area.Left + (area.Width - g.MeasureString(axis.Caption, Font).Width) / 2), area.Bottom + 20)
            Else
                Dim x As Single = If(right, area.Right + 2, 2)
                g.DrawString(maxText, Font, Brushes.Black, x, area.Top)
                g.DrawString(minText, Font, Brushes.Black, x, area.Bottom - Font.Height)
                g.DrawString(axis.Caption, Font, Brushes.Black, x, CSng(area.Top + (area.Height - Font.Height) / 2))
            End If
        End Sub
    End Class

End Namespace
