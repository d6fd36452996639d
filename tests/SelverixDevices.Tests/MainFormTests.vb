Imports System.Diagnostics
Imports System.Reflection
Imports Program = Selverix.Devices.My
Imports Selverix.Devices.NoiseMeasurement
Imports Selverix.Devices.SoundMeasurement

''' <summary>
''' The main window (its default instance, which the download code uses) against the meter stand-in
''' on a socat pty pair of its own, PortName pointing at it. Needs the stand-in built and the pty
''' shim in LD_PRELOAD: eval "$(bash stubs/start-meter.sh build)".
''' </summary>
Public Class MainFormTests
    Implements IDisposable

    ''' <summary>
    ''' Reflection flags for private instance members: they reach Control's protected OnMouseDown
    ''' and OnMouseUp and the private chart fields of MainForm and SoundDataGraphForm.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>
    ''' Each test instance gets its own random eight-character suffix. PortName, the "-plug" and
    ''' "-meter" links and the .sound and .noise files all derive from it, so tests never share a
    ''' port or a file.
    ''' </summary>
    Private ReadOnly Link As String = "/tmp/selverix-main-" & Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly PortName As String = Link & "-pc"
    ''' <summary>
    ''' Line is the socat process holding the pty pair, and MeterStandIn is the meter process. Both
    ''' are killed in Dispose and in the offline test, and StartMeter replaces them.
    ''' </summary>
    Private Line, MeterStandIn As Process
    Private ReadOnly Form As MainForm

    ''' <summary>
    ''' The order matters: the port exists and Settings.PortName is set before the form is fetched
    ''' and shown, and showing the form is what starts its connection.
    ''' </summary>
    Public Sub New()
        StartMeter()
        Program.Settings.PortName = PortName
        ' Start_OpensCentredConnectedWithTheCountsInTheStatusBar expects the window centred on the
        ' primary screen with this location setting in place.
        Program.Settings.MainFormLocation = New Point(-1, -1)
        Form = Program.MyProject.Forms.MainForm
        ' Graphic mode would start as soon as the pointer is over the meter.
        Form.GraphicModeToolStripMenuItem.Checked = False
        Form.Show()
        ' Pump gives up after 15 s and returns False. The message then names the usual cause of a
        ' port that never answers.
        Assert.True(Pump(Function() Form.PortStatusToolStripStatusLabel.Text = PortName), "No meter on " & PortName & ": is the pty shim in LD_PRELOAD?")
    End Sub

    ''' <summary>
    ''' The port comes as a plugged-in meter's does: once the meter runs.
    ''' </summary>
    Private Sub StartMeter()
        ' socat's PC end first appears under the "-plug" name, which the form does not watch.
        Dim started As Process() = TestMeter.StartMeter(Link, Link & "-plug")
        Line = started(0)
        MeterStandIn = started(1)
        Dim ready As Date = Date.Now.AddSeconds(2)
        ' The result is ignored: Pump serves only as a two-second sleep that keeps window messages
        ' flowing while the meter process starts, before File.Move exposes the port under
        ' PortName.
        Pump(Function() Date.Now > ready)
        File.Move(Link & "-plug", PortName)
    End Sub

    ''' <summary>
    ''' The meter picture as drawn, with the LCD and the keys over it.
    ''' </summary>
    Private Function Picture() As Bitmap
        Dim bitmap As New Bitmap(Form.MeterPictureBox.Width, Form.MeterPictureBox.Height)
        ' This renders the picture box as it is painted at this moment, so callers call Picture
        ' again to see each new frame.
        Form.MeterPictureBox.DrawToBitmap(bitmap, New Rectangle(Point.Empty, bitmap.Size))
        Return bitmap
    End Function

    ''' <summary>
    ''' Scans only the leftmost width columns over the full height, using one flat index with x = i
    ''' Mod width and y = i \ width. For example, width 260 and i = 523 give pixel (3, 2). The width
    ''' must not exceed bitmap.Width.
    ''' </summary>
    Private Shared Function CountPixels(bitmap As Bitmap, width As Integer, match As Func(Of Color, Boolean)) As Integer
        Return Enumerable.Range(0, width * bitmap.Height).Count(Function(i) match(bitmap.GetPixel(i Mod width, i \ width)))
    End Function

    <Fact>
    Public Sub Start_OpensCentredConnectedWithTheCountsInTheStatusBar()
        Dim screen As Rectangle = System.Windows.Forms.Screen.PrimaryScreen.Bounds
        ' Integer division centres the window. For example, a screen 1920 wide and a form 800 wide
        ' give x = 560.
        Assert.Equal(New Point((screen.Width - Form.Width) \ 2, (screen.Height - Form.Height) \ 2), Form.Location)
        Assert.NotNull(Form.MeterPictureBox.Image)
        Assert.Equal(PortName, Form.PortStatusToolStripStatusLabel.Text)
        ' The meter process holds five sound logs and three noise logs. The counts arrive only
        ' after connecting, so the test pumps until both labels show them.
        Assert.True(Pump(Function() Form.SoundLogCountToolStripStatusLabel.Text.StartsWith("5/") AndAlso Form.NoiseLogCountToolStripStatusLabel.Text.StartsWith("3/")))
        ' Only the current culture's short date is compared, so the clock time shown does not
        ' matter.
        Assert.True(Pump(Function() Form.DateTimeToolStripStatusLabel.Text.Contains(Date.Now.ToString("d"))))
        Assert.True(Form.DownloadSoundDatasetsToolStripButton.Enabled AndAlso Form.StartRecordingToolStripButton.Enabled)
        Assert.False(Form.StopRecordingToolStripButton.Enabled)
    End Sub

    <Fact>
    Public Sub KeyClickedOnThePictureReachesTheMeterAndItsLcdFollows()
        ' Lit segments are the dark blocks left of the keys.
        Dim lit As Func(Of Integer) = Function() CountPixels(Picture(), 260, Function(c) c.R < 64)
        Assert.True(Pump(Function() lit() > 0))
        ' POWER (key 0) turns the meter's display off.
        Dim power As New MouseEventArgs(MouseButtons.Left, 1, 304, 33, 0)
        ' Calling the protected handlers directly makes the picture box see a real left click at
        ' (304, 33) without moving the system cursor. Down comes before up, as in a real click.
        GetType(Control).GetMethod("OnMouseDown", Flags).Invoke(Form.MeterPictureBox, {power})
        GetType(Control).GetMethod("OnMouseUp", Flags).Invoke(Form.MeterPictureBox, {power})
        Assert.True(Pump(Function() lit() = 0))
    End Sub

    <Fact>
    Public Sub RealtimeChartsDrawLiveValuesAndClose()
        ' True once the plot holds any strongly blue, low-red pixel, which means the plotted line
        ' has been drawn.
        Dim blue As Func(Of SoundDataGraphForm, Boolean) =
            Function(chart)
                Dim bitmap As New Bitmap(chart.SoundDataPlot.Width, chart.SoundDataPlot.Height)
                chart.SoundDataPlot.DrawToBitmap(bitmap, New Rectangle(Point.Empty, bitmap.Size))
                Return CountPixels(bitmap, bitmap.Width, Function(c) c.B > 200 AndAlso c.R < 100) > 0
            End Function
        Form.ViewSoundChartToolStripMenuItem.PerformClick()
        Form.ViewNoiseChartToolStripMenuItem.PerformClick()
        ' The noise chart is held in a private field, so it is read by reflection. The sound chart
        ' is reachable through a public member.
        Dim noiseChart As NoiseDataGraphForm = CType(GetType(MainForm).GetField("RealtimeNoiseGraphForm", Flags).GetValue(Form), NoiseDataGraphForm)
        Assert.True(Pump(Function() blue(Form.RealtimeSoundGraphForm) AndAlso blue(noiseChart)))
        ' SET on the meter turns its frequency weight from A to C: the sound chart starts again
        ' from the first C reading, as A and C readings can't share one line.
        Dim readings As List(Of SoundLevelDataset) = CType(GetType(SoundDataGraphForm).GetField("RealtimeSoundDatasets", Flags).GetValue(Form.RealtimeSoundGraphForm), List(Of SoundLevelDataset))
        For Each keys As Byte In {2, 0}
            ' Both requests go straight through the form's Meter protocol, not through a click on
            ' the picture.
            Form.Meter.Protocol.SendRequest(New Selverix.Devices.Communication.Requests.SendKeyStatusRequest({keys, 0}))
        Next
        ' First waits for a C reading to arrive. Then every entry must be C, which shows the list
        ' was emptied rather than appended to.
        Assert.True(Pump(Function() readings.Count > 0 AndAlso readings.Last().FrequencyWeight = FrequencyWeight.C))
        Assert.All(readings, Sub(reading) Assert.Equal(FrequencyWeight.C, reading.FrequencyWeight))

        ' A second click on the same item closes the chart, and the form drops its reference to
        ' it.
        Form.ViewSoundChartToolStripMenuItem.PerformClick()
        Assert.Null(Form.RealtimeSoundGraphForm)
        noiseChart.Close()
        ' Closing the chart from its own window must also uncheck the main window's toolbar
        ' button.
        Assert.False(Form.ViewNoiseChartToolStripButton.Checked)
        Assert.True(noiseChart.IsDisposed)
    End Sub

    <Fact>
    Public Sub GraphicModeShowsTheMeterAloneWhereItWas()
        ' Both positions are recorded in normal mode so that each later mode can be compared with
        ' them.
        Dim location As Point = Form.Location
        Dim meter As Point = Form.MeterPictureBox.PointToScreen(Point.Empty)
        Form.GraphicMode2ToolStripMenuItem.PerformClick()
        Assert.Equal(FormBorderStyle.None, Form.FormBorderStyle)
        Assert.False(Form.MenuStrip1.Visible OrElse Form.ToolStrip1.Visible OrElse Form.TopStatusStrip.Visible OrElse Form.BottomStatusStrip.Visible)
        Assert.Equal(MainForm.TransparentCOLOR_METER, Form.TransparencyKey)
        ' The meter stays at the same screen point, so the form itself moved to make up for the
        ' border and strips it dropped.
        Assert.Equal(meter, Form.MeterPictureBox.PointToScreen(Point.Empty))
        ' This click returns to normal mode with the window at its earlier place.
        Form.GraphicModeToolStripMenuItem.PerformClick()
        Assert.Equal(FormBorderStyle.FixedSingle, Form.FormBorderStyle)
        Assert.True(Form.MenuStrip1.Visible AndAlso Form.BottomStatusStrip.Visible)
        Assert.Equal(location, Form.Location)

        ' Checked, the pointer onto the meter shows it alone; off through its top edge, the window moves
        ' back once. A second move is the window flipping without end, which unchecking stops.
        Cursor.Position = meter + New Size(100, -10)
        Form.GraphicModeToolStripMenuItem.Checked = True
        Cursor.Position = meter + New Size(100, 100)
        ' Checked mode reacts to where the pointer is, so pumping lets the form's own checks run
        ' until the border goes.
        Assert.True(Pump(Function() Form.FormBorderStyle = FormBorderStyle.None))
        Dim moves As Integer = 0
        ' The handler counts moves. On a second move it unchecks the item to end the flipping, so
        ' the test still finishes and then fails on the count.
        AddHandler Form.LocationChanged, Sub()
                                             moves += 1
                                             If moves > 1 Then Form.GraphicModeToolStripMenuItem.Checked = False
                                         End Sub
        Cursor.Position = meter + New Size(100, -10)
        Dim later As Date = Date.Now.AddSeconds(1)
        ' One second of pumping gives any repeated flip time to show.
        Pump(Function() Date.Now > later)
        Assert.Equal(1, moves)
        Assert.Equal(location, Form.Location)
    End Sub

    <Fact>
    Public Sub RecordingWritesTheLiveLevelEachIntervalUntilStopped()
        Dim fileName As String = Link & ".sound"
        ' A 1 s interval lets three stores happen well within Pump's 15 s limit.
        Program.Settings.AutoStoreInterval = TimeSpan.FromSeconds(1)
        ' The dialog opens there (else in the folder it last showed, which may be gone).
        Program.Settings.SoundDataSaveFolder = Path.GetTempPath()
        ' Answering types fileName into the save dialog and clicks Save. An empty result means no
        ' message box appeared.
        Assert.Empty(Answering(AddressOf Form.StartRecordingToolStripButton.PerformClick, fileName))
        Assert.True(Form.IsAutoRecordActive AndAlso Form.StopRecordingToolStripButton.Enabled)
        Assert.True(Pump(Function() Form.AutoStore.Index >= 3 AndAlso Form.DateTimeToolStripStatusLabel.Text.Contains(" - #")))
        Form.StopRecording2ToolStripMenuItem.PerformClick()
        ' The index is read right after stopping. The following 1.5 s wait is longer than one
        ' interval, so any store made after stopping would push the file's count above this index.
        Dim count As Integer = Form.AutoStore.Index
        Dim later As Date = Date.Now.AddSeconds(1.5)
        Pump(Function() Date.Now > later)

        Dim datasets As List(Of SoundLevelDataset)
        Using reader As New SoundDatasetsReader(Nothing, fileName, "", "", 0)
            datasets = CType(reader.Read(), List(Of SoundLevelDataset))
        End Using
        File.Delete(fileName)
        Assert.Equal(count, datasets.Count)
        ' Skip(1) zipped with the full list pairs d1 with d0, d2 with d1, and so on. Each gap is
        ' therefore between neighbours, and every gap must be at least the 1 s interval.
        Assert.All(datasets.Skip(1).Zip(datasets, Function(d, previous) d.DateTime - previous.DateTime), Sub(gap) Assert.True(gap >= TimeSpan.FromSeconds(1)))
        Assert.True(Form.StartRecordingToolStripMenuItem.Enabled)
    End Sub

    <Fact>
    Public Sub OpeningAnAllCFileListsNoRowUntilCIsChosen()
        Dim fileName As String = Link & ".sound"
        Using writer As New StreamWriter(fileName)
            ' The file holds a single C-weighted 60.0 reading.
            Call New SoundLevelDataset(60.0, MeasureRange.Db30To130, RecordKind.Overall, TimeWeight.Fast, FrequencyWeight.C, Date.Now).Write(writer)
        End Using
        Program.Settings.SoundDataSaveFolder = Path.GetTempPath()
        ' An exception that reaches the window's message handling ends the program.
        Dim faults As New List(Of Exception)
        ' Collects exceptions raised in window message handling. The handler is removed right
        ' after the open, so it does not outlive this action.
        Dim fault As Threading.ThreadExceptionEventHandler = Sub(sender, e) faults.Add(e.Exception)
        AddHandler Application.ThreadException, fault
        Assert.Empty(Answering(AddressOf Form.OpenToolStripMenuItem.PerformClick, fileName))
        RemoveHandler Application.ThreadException, fault
        File.Delete(fileName)
        Assert.Empty(faults)
        Dim list As SoundDataListForm = SoundDatasetsGetter.SoundDataForm
        Assert.Equal(Path.GetFileName(fileName) & " - " & Selverix.Devices.Text.SoundDataFormTitle, list.Text)
        ' The list opens filtered to a frequency weight other than C, so it shows no rows.
        ' Selecting C, with the enum value used as the index, brings up the one row.
        Assert.Equal(0, list.SoundDataListView.VirtualListSize)
        list.FrequencyWeightComboBox.SelectedIndex = FrequencyWeight.C
        Assert.Equal("60.0", list.SoundDataListView.Items(0).SubItems(2).Text)
        list.Close()
    End Sub

    <Fact>
    Public Sub DownloadsListTheMetersLogs()
        ' The download entries are enabled only once the meter is online, so the test waits for
        ' them.
        Assert.True(Pump(Function() Form.DownloadSoundDatasetsToolStripButton.Enabled AndAlso Form.DownloadNoiseDatasets2ToolStripMenuItem.Enabled))
        Form.DownloadSoundDatasetsToolStripButton.PerformClick()
        Dim sound As SoundDataListForm = SoundDatasetsGetter.SoundDataForm
        Assert.Equal(Selverix.Devices.Text.MeterMemory, sound.DataSource)
        ' Reading Items(i) on a virtual list view asks the form for each row. The five levels come
        ' back in the meter's order.
        Assert.Equal({"58.4", "62.1", "65.8", "69.5", "73.2"}, Enumerable.Range(0, sound.SoundDataListView.VirtualListSize).Select(Function(i) sound.SoundDataListView.Items(i).SubItems(2).Text))
        Form.DownloadNoiseDatasets2ToolStripMenuItem.PerformClick()
        Dim noise As NoiseDataListForm = NoiseDatasetsGetter.NoiseDataForm
        Assert.StartsWith(Selverix.Devices.Text.MeterMemory, noise.Text)
        Assert.Equal({"1", "2", "3"}, Enumerable.Range(0, noise.NoiseDataListView.VirtualListSize).Select(Function(i) noise.NoiseDataListView.Items(i).Text))
        sound.Close()
        noise.Close()
    End Sub

    <Fact>
    Public Sub PrintOpensASavedNoiseFileInTheNoiseList()
        Dim fileName As String = Link & ".noise"
        Assert.True(Pump(Function() Form.DownloadNoiseDatasets2ToolStripMenuItem.Enabled))
        Form.DownloadNoiseDatasets2ToolStripMenuItem.PerformClick()
        ' The downloaded noise list is saved to fileName, then closed, so the list fetched below
        ' is the one Print opens.
        Assert.Empty(Answering(AddressOf NoiseDatasetsGetter.NoiseDataForm.SaveToolStripButton.PerformClick, fileName))
        NoiseDatasetsGetter.NoiseDataForm.Close()
        ' Print, given the saved file, shows that file's three noise rows under its name.
        Assert.Empty(Answering(AddressOf Form.PrintToolStripMenuItem.PerformClick, fileName))
        File.Delete(fileName)
        Dim noise As NoiseDataListForm = NoiseDatasetsGetter.NoiseDataForm
        Assert.StartsWith(Path.GetFileName(fileName), noise.Text)
        Assert.Equal(3, noise.NoiseDataListView.VirtualListSize)
        noise.Close()
    End Sub

    <Fact>
    Public Sub EraseAsksFirstAndEmptiesTheMeterOnlyOnYes()
        Assert.True(Pump(Function() Form.EraseToolStripButton.Enabled))
        ' Answering No must raise exactly one message, the erase warning. After a second of
        ' pumping, the sound count still starting with "5/" shows nothing was erased.
        Assert.Equal({Selverix.Text.EraseWarning}, Answering(AddressOf Form.EraseToolStripButton.PerformClick, answer:=Sub(dialog) dialog.DialogResult = DialogResult.No))
        Dim later As Date = Date.Now.AddSeconds(1)
        Pump(Function() Date.Now > later)
        Assert.StartsWith("5/", Form.SoundLogCountToolStripStatusLabel.Text)
        ' This time Yes goes through the menu item. Both counts reach zero, and with an empty
        ' memory the erase button is disabled.
        Answering(AddressOf Form.Erase2ToolStripMenuItem.PerformClick, answer:=Sub(dialog) dialog.DialogResult = DialogResult.Yes)
        Assert.True(Pump(Function() Form.SoundLogCountToolStripStatusLabel.Text.StartsWith("0/") AndAlso Form.NoiseLogCountToolStripStatusLabel.Text.StartsWith("0/")))
        Assert.False(Form.EraseToolStripButton.Enabled)
    End Sub

    <Fact>
    Public Sub PortMonitorGoesOfflineWhenThePortGoesAndReconnectsWhenItComes()
        ' Killing both processes and deleting both links makes the port vanish. Restarting creates
        ' it again under the same PortName, and the form reconnects without help.
        MeterStandIn.Kill()
        Line.Kill()
        File.Delete(PortName)
        File.Delete(Link & "-meter")
        Assert.True(Pump(Function() Form.PortStatusToolStripStatusLabel.Text = "No COM"))
        Assert.False(Form.DownloadSoundDatasetsToolStripButton.Enabled)
        StartMeter()
        Assert.True(Pump(Function() Form.PortStatusToolStripStatusLabel.Text = PortName))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The "-plug" link needs no deleting here, because StartMeter already renamed it to
        ' PortName.
        Form.Close()
        StopMeter({MeterStandIn, Line}, PortName, Link & "-meter")
    End Sub
End Class
