' Plots sound-level readings on an NPlot chart and prints that chart. The chart shows either a
' fixed series passed to DrawChart or a live scrolling window. In live mode, the protocol's
' response event stores the latest useful reading and a timer tick moves it into the plotted list,
' trims old points and redraws. BeginRealTimeSoundData must run before the timer ticks, since it
' creates the three datasets the tick uses, and closing the form stops the timer and detaches the
' handler. Printing asks for printer setup once, then scales the plot to fit the page margins.
Imports Selverix.Devices.SoundMeasurement
Imports Selverix.Communication.Responses
Imports Selverix.Devices.Communication
Imports System.Drawing.Printing
Imports System.Windows.Forms

Public Class SoundDataGraphForm

#Region "Realtime sound data"
    ''' <summary>
    ''' Readings on the live graph, oldest first; the tick clears it on a reset and trims it once it
    ''' is wider than the configured time width.
    ''' </summary>
    Private RealtimeSoundDatasets As List(Of SoundLevelDataset)
    ''' <summary>
    ''' Latest reading from the protocol; the next tick consumes it and marks it useless so it is
    ''' plotted once.
    ''' </summary>
    Private NewRealtimeSoundDataset As SoundLevelDataset
    ''' <summary>
    ''' Copy of the last plotted reading, compared with each new one to detect a change of record
    ''' kind, weighting or a backward time.
    ''' </summary>
    Private LastValidSoundDataset As SoundLevelDataset
    Private Protocol As Protocol

    Private Sub SoundDataGraphForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RealtimeSoundGraphTimer.Stop()
        RemoveHandlerFromProtocol()
    End Sub

    Private Sub SoundDataGraphForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SoundDataPlot.PlotSurface.TicksIndependentOfPhysicalExtent = True
        Me.SoundDataPlot.PlotSurface.TicksInsideOriginalWorld = True
        Me.SoundDataPlot.PlotSurface.LargestAllowedZoomInRatio = 1000
        Me.SoundDataPlot.PlotSurface.SmallestAllowedZoomOutRatio = 1
        Me.SoundDataPlot.PlotSurface.xAxisMinimumPixelDistanceForSelect = 5
        Me.SoundDataPlot.PlotSurface.yAxisMinimumPixelDistanceForSelect = 5
        Me.SoundDataPlot.PlotSurface.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Me.SoundDataPlot.PlotSurface.ShowCoordinates = False
    End Sub

    ''' <summary>
    ''' Only turning zoom on sets the cursor; turning it off leaves the cursor for Drag to set.
    ''' </summary>
    Private WriteOnly Property Zoom() As Boolean
        Set(ByVal value As Boolean)
            Me.SoundDataPlot.ZoomBySelection = value
            If (value) Then
                Me.SoundDataPlot.PlotSurface.plotCursor = NPlot.CursorType.ZoomBySelection
            End If
        End Set
    End Property

    Private WriteOnly Property Drag() As Boolean
        Set(ByVal value As Boolean)
            Me.SoundDataPlot.Dragable = value
            Me.SoundDataPlot.ZoomByDrag = value
            If (value) Then
                Me.SoundDataPlot.PlotSurface.plotCursor = NPlot.CursorType.Drag
            End If
        End Set
    End Property

    ''' <summary>
    ''' Drag and zoom exclude each other: checking one unchecks the other, and that button's
    ''' CheckedChanged then does nothing because it is no longer checked.
    ''' </summary>
    Private Sub UpdateDragToolStripButton()
        If (DragToolStripButton.Checked) Then
            Drag = True
            Zoom = False
            ZoomToolStripButton.Checked = False
        End If
    End Sub

    Private Sub UpdateZoomToolStripButton()
        If (ZoomToolStripButton.Checked) Then
            Zoom = True
            Drag = False
            DragToolStripButton.Checked = False
        End If
    End Sub

    Private Sub DragToolStripButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DragToolStripButton.CheckedChanged
        UpdateDragToolStripButton()
    End Sub

    Private Sub ZoomToolStripButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZoomToolStripButton.CheckedChanged
        UpdateZoomToolStripButton()
    End Sub

    Public Sub DrawChart(ByVal datasets As List(Of SoundLevelDataset),
                         ByVal minSoundLevelScale As Double, ByVal maxSoundLevelScale As Double,
                         ByVal minDateTime As Date, ByVal maxDateTime As Date,
                         ByVal lineColor As Color)
        ' An empty list yields zero-length arrays, so the chart is drawn with axes and no line.
        Dim xs(datasets.Count - 1) As DateTime
        Dim ys(datasets.Count - 1) As Double
        For i As Integer = 0 To datasets.Count - 1 Step 1
            xs(i) = datasets(i).DateTime
            ys(i) = datasets(i).Value.Value
        Next
        Me.DrawChart(xs, ys, minSoundLevelScale, maxSoundLevelScale, minDateTime, maxDateTime, lineColor)
    End Sub

    Public Sub DrawChart(ByVal xs() As Date, ByVal ys() As Double,
                         ByVal minSoundLevelScale As Double, ByVal maxSoundLevelScale As Double,
                         ByVal minDateTime As Date, ByVal maxDateTime As Date,
                         ByVal lineColor As Color)
        ' Clearing the surface drops the previous line, after which the toolbar's drag or zoom
        ' mode is applied again.
        Me.SoundDataPlot.PlotSurface.Clear()
        Me.UpdateDragToolStripButton()
        Me.UpdateZoomToolStripButton()
        Me.SoundDataPlot.PlotSurface.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim lp As New NPlot.Plots.LinePlot(ys, xs)
        lp.Color = lineColor
        lp.Pen.Width = 1
        ' The world extents are passed explicitly, so the axes keep the given time and level range
        ' instead of fitting the data.
        Me.SoundDataPlot.PlotSurface.Add(lp, NPlot.XAxisPosition.Top, NPlot.YAxisPosition.Left, True, True, minDateTime, maxDateTime, minSoundLevelScale, maxSoundLevelScale, DayOfWeek.Sunday)
        Me.SoundDataPlot.PlotSurface.Refresh()
    End Sub

    Public Sub BeginRealTimeSoundData(ByVal protocol As Protocol)
        Me.Protocol = protocol
        Me.BeginRealTimeSoundData()
    End Sub

    ''' <summary>
    ''' Starting again replaces all three datasets, so readings from an earlier session are dropped.
    ''' The first window spans width minus one seconds, e.g. a width of 60 from 10:00:00 gives
    ''' 10:00:00 to 10:00:59.
    ''' </summary>
    Public Sub BeginRealTimeSoundData()
        Me.RealtimeSoundGraphTimer.Stop()
        Me.RealtimeSoundDatasets = New List(Of Selverix.Devices.SoundMeasurement.SoundLevelDataset)()
        Me.NewRealtimeSoundDataset = New Selverix.Devices.SoundMeasurement.SoundLevelDataset()
        Me.LastValidSoundDataset = New Selverix.Devices.SoundMeasurement.SoundLevelDataset()
        Dim min As Date = Now
        Dim max As Date = DateAdd(DateInterval.Second, My.Settings.RealtimeSoundGraphTimeWidth - 1, min)
        Me.DrawChart(Me.RealtimeSoundDatasets, My.Settings.RealtimeSoundGraphYScaleMin, My.Settings.RealtimeSoundGraphYScaleMax, min, max, My.Settings.RealtimeSoundGraphColor)
        Me.AddHandlerToProtocol()
        Me.RealtimeSoundGraphTimer.Start()
    End Sub

    ''' <summary>
    ''' Removing first keeps repeated Begin calls from attaching the handler twice.
    ''' </summary>
    Private Sub AddHandlerToProtocol()
        RemoveHandlerFromProtocol()
        If (Not Protocol Is Nothing) Then
            AddHandler Me.Protocol.ResponseNowSoundDataset, AddressOf Me.Protocol_ResponseNowSoundDataset
        End If
    End Sub

    Private Sub RemoveHandlerFromProtocol()
        If (Not Protocol Is Nothing) Then
            RemoveHandler Me.Protocol.ResponseNowSoundDataset, AddressOf Me.Protocol_ResponseNowSoundDataset
        End If
    End Sub

    Private Sub Protocol_ResponseNowSoundDataset(ByVal sender As Object, ByVal e As Selverix.Communication.Responses.ResponseEventArgs)
        ' Works on a clone of the response's reading, stamped with local time rather than any
        ' device time.
        Dim newdataset As Selverix.Devices.SoundMeasurement.SoundLevelDataset = CType(CType(e.Response, Selverix.Devices.Communication.Responses.NowSoundDatasetResponse).NowSoundDataset.Clone, SoundLevelDataset)
        ' Readings arriving while the timer is stopped are ignored.
        If (newdataset.IsUseful AndAlso Me.RealtimeSoundGraphTimer.Enabled) Then
            Me.NewRealtimeSoundDataset = newdataset
            Me.NewRealtimeSoundDataset.DateTime = Now
        End If
    End Sub

    Private Sub RealtimeSoundGraphTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RealtimeSoundGraphTimer.Tick
        With Me.NewRealtimeSoundDataset
            ' Without a new reading the tick still recomputes the window and redraws, so the graph
            ' keeps scrolling.
            If (Not .IsUseful) Then
                'do
            ElseIf (Now < Me.NewRealtimeSoundDataset.DateTime) Then ' The new reading is stamped later than Now: the clock went back.
                ' Everything plotted is dropped and the reading itself is not added, so plotting
                ' restarts with the next reading.
                Me.RealtimeSoundDatasets.Clear()
                Me.LastValidSoundDataset.ToUseless()
            ElseIf (Me.LastValidSoundDataset.IsUseful) Then
                ' A change of record kind, time weight, frequency weight or an earlier time starts
                ' a new series at this reading.
                If ((.RecordKind <> Me.LastValidSoundDataset.RecordKind) OrElse _
                    (.TimeWeight <> Me.LastValidSoundDataset.TimeWeight) OrElse _
                    (.FrequencyWeight <> Me.LastValidSoundDataset.FrequencyWeight) OrElse _
                    (.DateTime < Me.LastValidSoundDataset.DateTime)) Then
                    Me.LastValidSoundDataset = Me.NewRealtimeSoundDataset
                    Me.RealtimeSoundDatasets.Clear()
                End If
                Me.RealtimeSoundDatasets.Add(Me.NewRealtimeSoundDataset)
                Me.LastValidSoundDataset = CType(Me.NewRealtimeSoundDataset.Clone(), SoundLevelDataset)
            Else
                Me.RealtimeSoundDatasets.Add(Me.NewRealtimeSoundDataset)
                Me.LastValidSoundDataset = CType(Me.NewRealtimeSoundDataset.Clone(), SoundLevelDataset)
            End If
            ' Mark the reading as used so the next tick doesn't add it again; LastValidSoundDataset
            ' holds a copy, which stays useful. Only the latest reading between ticks is kept;
            ' earlier ones are overwritten.
            .ToUseless()
        End With
        Dim maxdatetime As Date
        Dim mindatetime As Date
        ' Nothing plotted: the window starts now and spans the full width.
        If (Me.RealtimeSoundDatasets.Count = 0) Then
            mindatetime = Now
            maxdatetime = DateAdd(DateInterval.Second, My.Settings.RealtimeSoundGraphTimeWidth, mindatetime)
        ElseIf (DateDiff(DateInterval.Second, Me.RealtimeSoundDatasets(0).DateTime, Now) < My.Settings.RealtimeSoundGraphTimeWidth) Then
            mindatetime = Me.RealtimeSoundDatasets(0).DateTime
            maxdatetime = DateAdd(DateInterval.Second, My.Settings.RealtimeSoundGraphTimeWidth, mindatetime)
        Else
            maxdatetime = Now
            mindatetime = DateAdd(DateInterval.Second, -My.Settings.RealtimeSoundGraphTimeWidth, maxdatetime)
            ' Index of the last point before the window start; removing the points before it keeps
            ' that one so the line reaches the left edge. E.g. points at min-3, min-2, min-1,
            ' min+1 gives FindIndex 3, index 2, and removes the first two. If no point is inside,
            ' FindIndex is -1 and nothing is removed.
            Dim index As Integer = Me.RealtimeSoundDatasets.FindIndex(Function(x As SoundLevelDataset) x.DateTime >= mindatetime) - 1
            If (index >= 0) Then
                Me.RealtimeSoundDatasets.RemoveRange(0, index)
            End If
        End If
        Me.DrawChart(Me.RealtimeSoundDatasets, My.Settings.RealtimeSoundGraphYScaleMin, My.Settings.RealtimeSoundGraphYScaleMax, mindatetime, maxdatetime, My.Settings.RealtimeSoundGraphColor)
    End Sub

#End Region

#Region "Print"

    ''' <summary>
    ''' One document shared by preview, setup and printing, so chosen printer settings carry over
    ''' between them.
    ''' </summary>
    Private WithEvents GraphPrintDocument As New PrintDocument()
    ''' <summary>
    ''' Set once a setup dialog ends with OK; until then Print asks for setup first.
    ''' </summary>
    Private EverSetUpPrint As Boolean

    Private Sub PrintPreviewToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintPreviewToolStripButton.Click
        Using PrintPreviewDlg As New PrintPreviewDialog()
            With PrintPreviewDlg
                ' Mono's preview puts its own controller only on a document without a status dialog one.
                Me.GraphPrintDocument.PrintController = New StandardPrintController()
                .Document = Me.GraphPrintDocument
                .ShowDialog()
            End With
        End Using
    End Sub

    Private Sub PrintSetupToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintSetupToolStripButton.Click
        Me.SetUpPrint()
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintToolStripButton.Click
        ' The short-circuit shows the setup dialog only when no setup has been accepted yet;
        ' cancelling it prints nothing.
        If (Me.EverSetUpPrint OrElse Me.SetUpPrint()) Then
            ' A preview or a printer dialog (under Mono) leaves its own controller on the document.
            Me.GraphPrintDocument.PrintController = New PrintControllerWithStatusDialog(New StandardPrintController())
            Me.GraphPrintDocument.Print()
        End If
    End Sub

    Private Sub GraphPrintDocument_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles GraphPrintDocument.BeginPrint
        ' With the origin at the margins, PrintPage draws in coordinates relative to the margin
        ' box.
        Me.GraphPrintDocument.OriginAtMargins = True
    End Sub

    Private Sub GraphPrintDocument_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles GraphPrintDocument.PrintPage
        ' Scaling both sides by the larger ratio fits the plot inside the margins with its aspect
        ' kept, then centres it. E.g. plot 800x400, margins 600x900 gives ratios 1.33 and 0.44,
        ' scale 1.33, size 600x300 at (0, 300). A plot smaller than the margins is enlarged.
        Dim scalex As Double = Me.SoundDataPlot.Width / e.MarginBounds.Width
        Dim scaley As Double = Me.SoundDataPlot.Height / e.MarginBounds.Height
        Dim scale As Double = Math.Max(scalex, scaley)
        ' The Double results are converted implicitly to Integer pixel sizes.
        Dim size As New Size(Me.SoundDataPlot.Width / scale, Me.SoundDataPlot.Height / scale)
        Dim pt As New Point((e.MarginBounds.Width - size.Width) / 2.0, (e.MarginBounds.Height - size.Height) / 2.0)
        Me.SoundDataPlot.PlotSurface.Draw(e.Graphics, New Rectangle(pt, size))
    End Sub

    ''' <summary>
    ''' Returns True only on OK; only then are the dialog's settings copied back and setup
    ''' remembered, so a cancel leaves earlier settings as they were.
    ''' </summary>
    Private Function SetUpPrint() As Boolean
        Dim result As DialogResult
        Using newPrintDlg As New PrintDialog()
            With newPrintDlg
                .Document = Me.GraphPrintDocument
                If (Not Me.GraphPrintDocument.PrinterSettings Is Nothing) Then
                    .PrinterSettings = Me.GraphPrintDocument.PrinterSettings
                End If
                result = .ShowDialog()
                If (result = System.Windows.Forms.DialogResult.OK) Then
                    Me.EverSetUpPrint = True
                    Me.GraphPrintDocument.PrinterSettings = .PrinterSettings
                End If
            End With
        End Using
        Return (result = System.Windows.Forms.DialogResult.OK)
    End Function

#End Region

End Class
