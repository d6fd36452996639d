' Stand-in for two outside libraries that no package registry serves: Mithras (a plot control, a
' date picker, a printable rich text box, combo box items and a UI-thread helper) and NPlot (the
' plot types the plot control takes). Only the members this program calls are here.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Namespace NPlot
    Public Enum CursorType
        ZoomBySelection
        Drag
    End Enum

    Public Enum XAxisPosition
        Top
    End Enum

    Public Enum YAxisPosition
        Left
    End Enum
End Namespace

Namespace NPlot.Plots
    ''' <summary>
    ''' A line through the levels ys at the times xs.
    ''' </summary>
    Public Class LinePlot
        Friend ReadOnly Ys As Double(), Xs As Date()
        Public ReadOnly Property Pen As New Pen(Drawing.Color.Blue)

        Public Sub New(ByVal ys As Double(), ByVal xs As Date())
            Me.Ys = ys
            Me.Xs = xs
        End Sub

        Public Property Color As Color
            Get
                Return Me.Pen.Color
            End Get
            Set(ByVal value As Color)
                Me.Pen.Color = value
            End Set
        End Property
    End Class
End Namespace

Namespace Mithras.Plots
    ''' <summary>
    ''' Shows its PlotSurface. The left button zooms to a selected rectangle (ZoomBySelection) or
    ''' drags the view (Dragable), the right button zooms around where it went down (ZoomByDrag:
    ''' right or up zooms in), the wheel zooms around the pointer (ZoomByMouseWheel), and with
    ''' KeyWorkable the arrows pan, +/- and PageUp/PageDown zoom and Home shows everything again.
    ''' </summary>
    Public Class Plot
        Inherits Control

        Public ReadOnly Property PlotSurface As PlotSurface
        Public Property ZoomBySelection As Boolean
        Public Property ZoomByDrag As Boolean
        Public Property Dragable As Boolean
        Public Property ZoomByMouseWheel As Boolean
        Public Property KeyWorkable As Boolean
        Private Area As RectangleF
        Private Selection As Rectangle
        Private DownPoint As Point
        Private DownView As Double()

        Public Sub New()
            Me.PlotSurface = New PlotSurface(Me)
            Me.DoubleBuffered = True
            Me.ResizeRedraw = True
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Me.Area = Me.PlotSurface.Render(e.Graphics, Me.ClientRectangle)
            If Not Me.Selection.IsEmpty Then
                Using p As New Pen(Color.Gray) With {.DashStyle = DashStyle.Dash}
                    e.Graphics.DrawRectangle(p, Me.Selection)
                End Using
            End If
        End Sub

        ' The value under a pixel on the x or y axis of view v, as last painted.
        Private Function WX(ByVal px As Single, ByVal v As Double()) As Double
            Return v(0) + (px - Me.Area.Left) / Me.Area.Width * (v(1) - v(0))
        End Function

        Private Function WY(ByVal py As Single, ByVal v As Double()) As Double
            Return v(3) - (py - Me.Area.Top) / Me.Area.Height * (v(3) - v(2))
        End Function

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Me.Focus()
            Me.DownPoint = e.Location
            Me.DownView = CType(Me.PlotSurface.View.Clone(), Double())
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim v = Me.DownView, p = Me.DownPoint
            If e.Button = MouseButtons.Left AndAlso Me.ZoomBySelection Then
                Me.Selection = New Rectangle(Math.Min(e.X, p.X), Math.Min(e.Y, p.Y), Math.Abs(e.X - p.X), Math.Abs(e.Y - p.Y))
                Me.Invalidate()
            ElseIf e.Button = MouseButtons.Left AndAlso Me.Dragable Then
                Dim dx = WX(e.X, v) - WX(p.X, v), dy = WY(e.Y, v) - WY(p.Y, v)
                Me.PlotSurface.SetView(v(0) - dx, v(1) - dx, v(2) - dy, v(3) - dy)
            ElseIf e.Button = MouseButtons.Right AndAlso Me.ZoomByDrag Then
                Me.PlotSurface.Zoom(v, WX(p.X, v), WY(p.Y, v), Math.Exp((e.Y - p.Y - e.X + p.X) / 100.0))
            End If
        End Sub

        ''' <summary>
        ''' A selection narrower (lower) than the PlotSurface's minimum pixel distance leaves the
        ''' x (y) range as it is.
        ''' </summary>
        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If Me.Selection.IsEmpty Then Return
            Dim s = Me.Selection, v = Me.PlotSurface.View
            Dim zx = s.Width >= Me.PlotSurface.xAxisMinimumPixelDistanceForSelect
            Dim zy = s.Height >= Me.PlotSurface.yAxisMinimumPixelDistanceForSelect
            Me.Selection = Rectangle.Empty
            Me.PlotSurface.SetView(If(zx, WX(s.Left, v), v(0)), If(zx, WX(s.Right, v), v(1)),
                                   If(zy, WY(s.Bottom, v), v(2)), If(zy, WY(s.Top, v), v(3)))
        End Sub

        Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Dim v = Me.PlotSurface.View
            If Me.ZoomByMouseWheel Then Me.PlotSurface.Zoom(v, WX(e.X, v), WY(e.Y, v), If(e.Delta > 0, 0.8, 1.25))
        End Sub

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Return (Me.KeyWorkable AndAlso keyData >= Keys.Left AndAlso keyData <= Keys.Down) OrElse MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If Not Me.KeyWorkable Then Return
            Dim v = Me.PlotSurface.View, w = (v(1) - v(0)) / 10, h = (v(3) - v(2)) / 10
            Select Case e.KeyCode
                Case Keys.Left : Me.PlotSurface.SetView(v(0) - w, v(1) - w, v(2), v(3))
                Case Keys.Right : Me.PlotSurface.SetView(v(0) + w, v(1) + w, v(2), v(3))
                Case Keys.Up : Me.PlotSurface.SetView(v(0), v(1), v(2) + h, v(3) + h)
                Case Keys.Down : Me.PlotSurface.SetView(v(0), v(1), v(2) - h, v(3) - h)
                Case Keys.Add, Keys.Oemplus, Keys.PageUp : Me.PlotSurface.Zoom(v, v(0) + 5 * w, v(2) + 5 * h, 0.8)
                Case Keys.Subtract, Keys.OemMinus, Keys.PageDown : Me.PlotSurface.Zoom(v, v(0) + 5 * w, v(2) + 5 * h, 1.25)
                Case Keys.Home : Me.PlotSurface.SetView(Me.PlotSurface.World)
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' Draws the line plots against a date axis on top and a level axis on the left, with tick
    ''' labels and, when Add asks, grid lines.
    ''' </summary>
    Public Class PlotSurface
        Private ReadOnly Owner As Plot
        Private ReadOnly Plots As New List(Of NPlot.Plots.LinePlot)
        Private XGrid, YGrid As Boolean
        Private FirstDayOfWeek As DayOfWeek
        ' The shown and the original (whole) ranges: x from, x to (seconds since the zero Date),
        ' y from, y to (levels).
        Friend View As Double() = {0, 1, 0, 1}, World As Double() = {0, 1, 0, 1}
        Public Property SmoothingMode As SmoothingMode
        Public Property TicksIndependentOfPhysicalExtent As Boolean
        Public Property TicksInsideOriginalWorld As Boolean
        Public Property LargestAllowedZoomInRatio As Double = 1000
        Public Property SmallestAllowedZoomOutRatio As Double = 1
        Public Property xAxisMinimumPixelDistanceForSelect As Integer = 5
        Public Property yAxisMinimumPixelDistanceForSelect As Integer = 5
        Public Property ShowCoordinates As Boolean

        Friend Sub New(ByVal owner As Plot)
            Me.Owner = owner
        End Sub

        Public WriteOnly Property plotCursor As NPlot.CursorType
            Set(ByVal value As NPlot.CursorType)
                Me.Owner.Cursor = If(value = NPlot.CursorType.Drag, Cursors.Hand, Cursors.Cross)
            End Set
        End Property

        Public Sub Clear()
            Me.Plots.Clear()
        End Sub

        ''' <summary>
        ''' Adds the plot and shows minDate to maxDate against minLevel to maxLevel. Where the
        ''' minimum is not below the maximum (the zero Date or 0 for both), that axis fits the data:
        ''' its times, or its levels widened to whole tens. xGrid and yGrid draw grid lines at the
        ''' ticks; week ticks fall on firstDayOfWeek.
        ''' </summary>
        Public Sub Add(ByVal plot As NPlot.Plots.LinePlot, ByVal xAxis As NPlot.XAxisPosition, ByVal yAxis As NPlot.YAxisPosition,
                       ByVal xGrid As Boolean, ByVal yGrid As Boolean, ByVal minDate As Date, ByVal maxDate As Date,
                       ByVal minLevel As Double, ByVal maxLevel As Double, ByVal firstDayOfWeek As DayOfWeek)
            Me.Plots.Add(plot)
            Me.XGrid = xGrid
            Me.YGrid = yGrid
            Me.FirstDayOfWeek = firstDayOfWeek
            If minDate >= maxDate AndAlso plot.Xs.Length > 0 Then minDate = plot.Xs.Min : maxDate = plot.Xs.Max
            If minLevel >= maxLevel AndAlso plot.Ys.Length > 0 Then minLevel = Math.Floor(plot.Ys.Min / 10) * 10 : maxLevel = Math.Ceiling(plot.Ys.Max / 10) * 10
            If maxDate <= minDate Then maxDate = minDate.AddMinutes(1)
            If maxLevel <= minLevel Then maxLevel = minLevel + 10
            Me.World = {minDate.Ticks / TimeSpan.TicksPerSecond, maxDate.Ticks / TimeSpan.TicksPerSecond, minLevel, maxLevel}
            Me.View = CType(Me.World.Clone(), Double())
        End Sub

        Public Sub Refresh()
            Me.Owner.Invalidate()
        End Sub

        Public Sub Draw(ByVal g As Graphics, ByVal bounds As Rectangle)
            Me.Render(g, bounds)
        End Sub

        ''' <summary>
        ''' Shows the ranges v (x from, x to, y from, y to) about their middles, each no narrower
        ''' than the original range over LargestAllowedZoomInRatio and no wider than it over
        ''' SmallestAllowedZoomOutRatio.
        ''' </summary>
        Friend Sub SetView(ByVal ParamArray v As Double())
            For i = 0 To 2 Step 2
                Dim whole = Me.World(i + 1) - Me.World(i), middle = (v(i) + v(i + 1)) / 2
                Dim w = Math.Min(whole / Me.SmallestAllowedZoomOutRatio, Math.Max(whole / Me.LargestAllowedZoomInRatio, v(i + 1) - v(i)))
                Me.View(i) = middle - w / 2
                Me.View(i + 1) = middle + w / 2
            Next
            Me.Owner.Invalidate()
        End Sub

        ''' <summary>
        ''' Scales view v by f about the point (x, y): below 1 zooms in.
        ''' </summary>
        Friend Sub Zoom(ByVal v As Double(), ByVal x As Double, ByVal y As Double, ByVal f As Double)
            Me.SetView(x + (v(0) - x) * f, x + (v(1) - x) * f, y + (v(2) - y) * f, y + (v(3) - y) * f)
        End Sub

        ' The multiples of stp (counted from origin) within the shown range of axis i (0 x, 2 y).
        Private Function Ticks(ByVal i As Integer, ByVal stp As Double, ByVal origin As Double) As List(Of Double)
            Dim lo = Me.View(i), hi = Me.View(i + 1), result As New List(Of Double)
            If Me.TicksInsideOriginalWorld Then lo = Math.Max(lo, Me.World(i)) : hi = Math.Min(hi, Me.World(i + 1))
            For k = Math.Ceiling((lo - origin) / stp) To Math.Floor((hi - origin) / stp)
                result.Add(origin + k * stp)
            Next
            Return result
        End Function

        ''' <summary>
        ''' Draws into bounds and returns the plot area inside the axes.
        ''' </summary>
        Friend Function Render(ByVal g As Graphics, ByVal bounds As Rectangle) As RectangleF
            Dim font = Me.Owner.Font, lh = font.GetHeight(g), v = Me.View, r = bounds, state = g.Save()
            Dim sample = New Date(2000, 12, 28, 23, 58, 58), lw = g.MeasureString(sample.ToString("d") & vbLf & sample.ToString("T"), font).Width
            g.SmoothingMode = Me.SmoothingMode
            g.FillRectangle(Brushes.White, r)
            ' Level ticks about three line heights apart, at 1, 2 or 5 times a power of ten. A control
            ' too small for the axes still gets a plot area of a line height and a label width.
            Dim top = r.Top + 2 * lh + 8, bottom = Math.Max(r.Bottom - lh / 2 - 2, top + lh)
            Dim raw = (v(3) - v(2)) * 3 * lh / (bottom - top), p = 10 ^ Math.Floor(Math.Log10(raw))
            Dim ys = Me.Ticks(2, {p, 2 * p, 5 * p, 10 * p}.First(Function(s) s >= raw), 0)
            Dim left = r.Left + 8 + ys.Select(Function(y) g.MeasureString(y.ToString("0.##"), font).Width).DefaultIfEmpty(0).Max()
            Dim a As New RectangleF(left, top, Math.Max(r.Right - lw / 2 - 4 - left, lw), bottom - top)
            ' Time ticks a label width apart, at a step from the list (seconds); weeks and more
            ' begin on FirstDayOfWeek (the zero Date is a Monday).
            Dim secs = (v(1) - v(0)) * (lw + 16) / a.Width
            Dim st = {1, 2, 5, 10, 15, 30, 60, 120, 300, 600, 900, 1800, 3600, 7200, 10800, 21600, 43200, 86400, 172800,
                      604800, 1209600, 2419200, 4838400, 9676800, 31449600.0}.FirstOrDefault(Function(s) s >= secs)
            If st = 0 Then st = Math.Ceiling(secs / 31449600) * 31449600
            Dim xs = Me.Ticks(0, st, If(st >= 604800, ((Me.FirstDayOfWeek + 6) Mod 7) * 86400, 0))
            Dim px = Function(x As Double) CSng(a.Left + (x - v(0)) / (v(1) - v(0)) * a.Width)
            Dim py = Function(y As Double) CSng(a.Bottom - (y - v(2)) / (v(3) - v(2)) * a.Height)
            ' NoClip: on a printer Mono places text apart from its layout rectangle's clip, which drops it.
            Using grid As New Pen(Color.LightGray) With {.DashStyle = DashStyle.Dot}, fmt As New StringFormat(StringFormatFlags.NoClip)
                fmt.Alignment = StringAlignment.Far
                fmt.LineAlignment = StringAlignment.Center
                For Each y In ys
                    If Me.YGrid Then g.DrawLine(grid, a.Left, py(y), a.Right, py(y))
                    g.DrawLine(Pens.Black, a.Left - 4, py(y), a.Left, py(y))
                    g.DrawString(y.ToString("0.##"), font, Brushes.Black, New RectangleF(r.Left, py(y) - lh, a.Left - 6 - r.Left, 2 * lh), fmt)
                Next
                ' Time labels carry the date above the time where the date changes.
                fmt.Alignment = StringAlignment.Center
                fmt.LineAlignment = StringAlignment.Far
                Dim day = Date.MinValue
                For Each x In xs
                    Dim d = New Date(CLng(x * TimeSpan.TicksPerSecond))
                    If Me.XGrid Then g.DrawLine(grid, px(x), a.Top, px(x), a.Bottom)
                    g.DrawLine(Pens.Black, px(x), a.Top - 4, px(x), a.Top)
                    Dim s = If(st >= 86400, d.ToString("d"), If(d.Date <> day, d.ToString("d") & vbLf, "") & d.ToString(If(st < 60, "T", "t")))
                    g.DrawString(s, font, Brushes.Black, New RectangleF(px(x) - lw, r.Top, 2 * lw, a.Top - 5 - r.Top), fmt)
                    day = d.Date
                Next
            End Using
            g.DrawRectangle(Pens.Black, a.X, a.Y, a.Width, a.Height)
            g.SetClip(a, CombineMode.Intersect)
            For Each lp In Me.Plots
                Dim pts = lp.Xs.Select(Function(x, i) New PointF(px(x.Ticks / TimeSpan.TicksPerSecond), py(lp.Ys(i)))).ToArray()
                If pts.Length > 1 Then
                    g.DrawLines(lp.Pen, pts)
                ElseIf pts.Length = 1 Then
                    g.DrawEllipse(lp.Pen, pts(0).X - 1, pts(0).Y - 1, 2, 2)
                End If
            Next
            g.Restore(state)
            Return a
        End Function
    End Class
End Namespace

Namespace Mithras.Controls
    ''' <summary>
    ''' A DateTimePicker whose UserSetValue is True only during a ValueChanged that the user
    ''' caused, not one caused by code setting Value.
    ''' </summary>
    Public Class DateTimePickerUser
        Inherits DateTimePicker

        Private SetByCode As Boolean
        Public ReadOnly Property UserSetValue As Boolean

        Public Shadows Property Value As Date
            Get
                Return MyBase.Value
            End Get
            Set(ByVal value As Date)
                Me.SetByCode = True
                MyBase.Value = value
                Me.SetByCode = False
            End Set
        End Property

        Protected Overrides Sub OnValueChanged(ByVal e As EventArgs)
            Me._UserSetValue = Not Me.SetByCode
            MyBase.OnValueChanged(e)
            Me._UserSetValue = False
        End Sub
    End Class

    ''' <summary>
    ''' A RichTextBox that prints its text page by page.
    ''' </summary>
    Public Class RichTextBoxEx
        Inherits RichTextBox

        ''' <summary>
        ''' Lays the characters charFrom to charTo out within the page's margins in the control's
        ''' font, wrapped at the margin width and in whole lines, and draws them unless
        ''' measureOnly. Returns the first character that did not fit.
        ''' </summary>
        Public Function FormatRange(ByVal measureOnly As Boolean, ByVal e As PrintPageEventArgs, ByVal charFrom As Integer, ByVal charTo As Integer) As Integer
            Dim text = Me.Text.Substring(charFrom, charTo - charFrom), fitted, lines As Integer
            Using fmt As New StringFormat(StringFormatFlags.LineLimit Or StringFormatFlags.NoClip)
                e.Graphics.MeasureString(text, Me.Font, e.MarginBounds.Size, fmt, fitted, lines)
                If Not measureOnly Then e.Graphics.DrawString(text.Substring(0, fitted), Me.Font, Brushes.Black, e.MarginBounds, fmt)
            End Using
            Return charFrom + fitted
        End Function

        ''' <summary>
        ''' Ends a run of FormatRange calls. Nothing is cached between pages here.
        ''' </summary>
        Public Sub FormatRangeDone()
        End Sub
    End Class

    ''' <summary>
    ''' An item for a combo box bound with DisplayMember "Text" and ValueMember "Value".
    ''' </summary>
    Public Class ComboBoxItem
        Public ReadOnly Property Text As String
        Public ReadOnly Property Value As Integer

        Public Sub New(ByVal text As String, ByVal value As Integer)
            Me.Text = text
            Me.Value = value
        End Sub
    End Class
End Namespace

Namespace Mithras.UIThreadHelper
    Public Module ControlHelper
        ''' <summary>
        ''' Runs action on control's thread, through Invoke when called from another thread.
        ''' </summary>
        Public Sub UIThread(ByVal control As Control, ByVal action As Action)
            If control.InvokeRequired Then
                control.Invoke(action)
            Else
                action()
            End If
        End Sub
    End Module
End Namespace
