' Connects the main form to a meter's protocol and keeps the menus, toolbar and status strip in
' step with it. Protocol events arrive away from the form's thread; handlers pass them to the UI
' thread and then refresh the labels and call CheckToolsBAR_ALL, which works out every enabled
' flag again from Status, IsOnline, Meter.Information and the auto recording. MainForm_Load draws
' the meter, attaches the protocol handlers and starts a connection. Two timers then run: one
' polls the meter for its information, and one watches the serial ports so the form can disconnect
' or reconnect. FormClosing stops the timers, removes the handlers, ends any running task and
' disposes the meter last.
Option Explicit On

Imports Selverix
Imports Selverix.Text
Imports Selverix.Communication

Imports Selverix.Devices.SoundMeasurement

Imports Selverix.Devices.NoiseMeasurement

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Status"
    ''' <summary>
    ''' The states Status can report; Normal means no connection search and no download is running.
    ''' </summary>
    Private Enum MyStatus
        Normal
        Connecting
        DownloadingSoundData
        DownloadingNoiseData
    End Enum

    ''' <summary>
    ''' Checks are made in a fixed order, so only one state comes back: a running connection search
    ''' comes first, then a sound download, then a noise download. If both downloads report
    ''' IsDownloading, the answer is DownloadingSoundData.
    ''' </summary>
    Private ReadOnly Property Status() As MyStatus
        Get
            If (Me.Connecter IsNot Nothing) AndAlso (Me.Connecter.Enabled = True) Then
                Return MyStatus.Connecting
            ElseIf SoundDatasetsGetter.IsDownloading = True Then
                Return MyStatus.DownloadingSoundData
            ElseIf NoiseDatasetsGetter.IsDownloading = True Then
                Return MyStatus.DownloadingNoiseData
            Else
                Return MyStatus.Normal
            End If
        End Get
    End Property

    ''' <summary>
    ''' Declared without a type, so the comparison's Boolean comes back as Object;
    ''' MonitorPortTimer_Tick compares it with True.
    ''' </summary>
    Private ReadOnly Property IsReady()
        Get
            Return Me.Status = MyStatus.Normal
        End Get
    End Property

    ''' <summary>
    ''' Always the opposite of IsReady: true in any of the three busy states.
    ''' </summary>
    Private ReadOnly Property IsBusy()
        Get
            Return Me.Status <> MyStatus.Normal
        End Get
    End Property

    ''' <summary>
    ''' False when Meter or its Protocol is missing, so callers that use this property never
    ''' dereference Nothing. Several methods below read Me.Meter.IsOnline directly instead.
    ''' </summary>
    Private ReadOnly Property IsOnline() As Boolean
        Get
            If (Me.Meter Is Nothing) OrElse (Me.Meter.Protocol Is Nothing) Then
                Return False
            End If
            Return Me.Meter.Protocol.IsOnline
        End Get
    End Property
#End Region ' Status ----------------------------------------------------------------------------------------------

#Region "Status Strip"
#Region "Port Status"
    ''' <summary>
    ''' Needs Meter.Protocol to exist. The select has no Case Else, so any other status leaves the
    ''' text empty and the color at the structure's default value.
    ''' </summary>
    Private Sub ShowStatusBAR_PortStatus()
        Dim MyMessage As String = ""
        Dim MyColor As System.Drawing.Color

        Select Case Me.Meter.Protocol.CommunicationStatus
            Case Selverix.Communication.CommunicationStatus.Offline
                MyMessage = "No COM"
                MyColor = Color.Red
            Case Selverix.Communication.CommunicationStatus.Online
                MyMessage = Me.Meter.Protocol.PortName
                MyColor = Color.Black
        End Select

        With Me.PortStatusToolStripStatusLabel
            .Text = MyMessage
            .ForeColor = MyColor
        End With
    End Sub
#End Region ' Port Status

#Region "Message"
    Private Sub ShowStatusBAR_Message(ByVal Message As String)
        Me.MessageToolStripStatusLabel.Text = Message
    End Sub
#End Region ' Message

#Region "DateTime"
    Private Sub ShowStatusBAR_DateTime(ByVal text As String)
        Me.DateTimeToolStripStatusLabel.Text = text
    End Sub
#End Region ' DateTime

#Region "SlmRecordCount"
    ''' <summary>
    ''' The label is shown only when the meter reports online and SLM is enabled. In every other
    ''' case it falls through to the hide below. Its text is count/capacity; for example, SlmCount
    ''' 12 and SlmCapacity 500 give "12/500". When Meter.IsOnline is true but Protocol.IsOnline is
    ''' false, the text is "-/-".
    ''' </summary>
    Private Sub ShowStatusBAR_SlmRecordCount()
        If Me.Meter.IsOnline = True Then
            If Me.Meter.Information.SLMEnabled = True Then
                Dim MyMessage As String = ""
                If Me.Meter.Protocol.IsOnline = True Then
                    MyMessage = String.Format("{0}/{1}", Me.Meter.Information.SlmCount, Me.Meter.Information.SlmCapacity)
                Else
                    MyMessage = "-/-"
                End If
                Me.SoundLogCountToolStripStatusLabel.Text = MyMessage
                Me.SoundLogCountToolStripStatusLabel.Visible = True
                Exit Sub
            End If
        End If

        Me.SoundLogCountToolStripStatusLabel.Visible = False
    End Sub
#End Region ' SlmRecordCount

#Region "NdmRecordCount"
    ''' <summary>
    ''' Uses the same gate as the sound count, SLMEnabled included. The noise label is therefore
    ''' hidden whenever SLM is disabled, even though CheckToolsBAR_ALL enables the noise toolbar
    ''' items without that flag.
    ''' </summary>
    Private Sub ShowStatusBAR_NdmRecordCount()
        If Me.Meter.IsOnline = True Then
            If Me.Meter.Information.SLMEnabled = True Then
                Dim MyMessage As String = ""
                If Me.Meter.Protocol.IsOnline = True Then
                    MyMessage = String.Format("{0}/{1}", Me.Meter.Information.NdmCount, Me.Meter.Information.NdmCapacity)
                Else
                    MyMessage = "-/-"
                End If
                Me.NoiseLogCountToolStripStatusLabel.Text = MyMessage
                Me.NoiseLogCountToolStripStatusLabel.Visible = True
                Exit Sub
            End If
        End If

        Me.NoiseLogCountToolStripStatusLabel.Visible = False
    End Sub
#End Region ' NdmRecordCount

#Region "Meter Datetime"
    ''' <summary>
    ''' The clock is formatted as the culture's short date followed by a 24-hour time. While
    ''' recording, the store index is added: index 7 gives "&lt;date&gt; 13:05:09 - #7". Any index
    ''' at or above AutoRecord.Max shows as "#MAX".
    ''' </summary>
    Private Sub ShowMeterDateTime(ByVal dateTime As Date)
        Dim MyMessage As String = String.Format("{0:d} {0:HH:mm:ss}", dateTime)
        If Me.IsAutoRecordActive = True Then
            Dim MyIndex As String
            If Me.AutoStore.Index >= Selverix.Devices.Communication.AutoRecord.Max Then
                MyIndex = "MAX"
            Else
                MyIndex = CStr(Me.AutoStore.Index)
            End If
            MyMessage = String.Format("{0} - #{1}", MyMessage, MyIndex)
        End If
        Me.ShowStatusBAR_DateTime(MyMessage)
    End Sub
#End Region ' Meter Datetime

#End Region ' Status Strip ------------------------------------------------------------------------------------------

#Region "Tools Bar"
    ''' <summary>
    ''' Called after every change of connection, download, recording or device information, because
    ''' no enabled flag is stored anywhere else. Each expression tests IsOnline before it reads
    ''' Meter.Information, and AndAlso stops there when the meter is offline. Open, Print and
    ''' UserInformation are always enabled. UploadEnabled is not set here.
    ''' </summary>
    Public Sub CheckToolsBAR_ALL()
        Me.OpenEnabled = True
        Me.PrintEnabled = True
        Me.ViewSoundChartEnabled = (Me.IsOnline = True) AndAlso (Me.Meter.Information.SLMEnabled = True)
        Me.ViewNoiseChartEnabled = Me.IsOnline
        Me.OptionsEnabled = Me.IsOnline
        Me.UserInformationEnabled = True
        ' Start needs an online meter with SLM enabled and no recording running. Stop depends only
        ' on the recording, so a recording can still be stopped after the line drops.
        Me.StartRecordingEnabled = (Me.IsOnline = True) AndAlso (Me.Meter.Information.SLMEnabled = True) AndAlso (Me.IsAutoRecordActive = False)
        Me.StopRecordingEnabled = (Me.IsAutoRecordActive)
        Me.DownloadSoundDatasetsEnabled = (Me.IsOnline = True) AndAlso (Me.Meter.Information.SLMEnabled = True) AndAlso (Me.Meter.Information.SlmCount > 0)
        Me.DownloadNoiseDatasetsEnabled = (Me.IsOnline = True) AndAlso (Me.Meter.Information.NdmCount > 0)
        ' Erase needs at least one stored record of either kind. Example: SlmCount 0 and NdmCount
        ' 3 enable it.
        Me.EraseEnabled = (Me.IsOnline = True) AndAlso ((Me.Meter.Information.SlmCount > 0) OrElse (Me.Meter.Information.NdmCount > 0))
        Me.SoundLogCountToolStripStatusLabel.Enabled = (Me.IsOnline = True) AndAlso (Me.Meter.Information.SLMEnabled = True)
        Me.NoiseLogCountToolStripStatusLabel.Enabled = Me.IsOnline
        ' Connect is disabled only while a Connecter search is running; downloads do not disable
        ' it.
        Me.ConnectEnabled = (Me.Status <> MyStatus.Connecting)
    End Sub

    ''' <summary>
    ''' This property and the ones after it set the toolbar button and both menu items together, so
    ''' the three controls never disagree. Each getter reads only the main menu item.
    ''' </summary>
    Private Property OpenEnabled() As Boolean
        Get
            Return Me.OpenToolStripMenuItem.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.OpenToolStripButton.Enabled = value
            Me.OpenToolStripMenuItem.Enabled = value
            Me.Open2ToolStripMenuItem.Enabled = value
        End Set
    End Property

    Private Property PrintEnabled() As Boolean
        Get
            Return Me.PrintToolStripMenuItem.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.PrintToolStripMenuItem.Enabled = value
            Me.Print2ToolStripMenuItem.Enabled = value
            Me.PrintToolStripButton.Enabled = value
        End Set
    End Property

    Private Property ViewSoundChartEnabled() As Boolean
        Get
            Return Me.ViewSoundChartToolStripMenuItem.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.ViewSoundChartToolStripButton.Enabled = value
            Me.ViewSoundChartToolStripMenuItem.Enabled = value
            Me.ViewSoundChart2ToolStripMenuItem.Enabled = value
        End Set
    End Property

    Private Property ViewNoiseChartEnabled() As Boolean
        Get
            Return Me.ViewNoiseChartToolStripMenuItem.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.ViewNoiseChartToolStripButton.Enabled = value
            Me.ViewNoiseChartToolStripMenuItem.Enabled = value
            Me.ViewNoiseChart2ToolStripMenuItem.Enabled = value
        End Set
    End Property

    Private Property OptionsEnabled() As Boolean
        Get
            Return Me.OptionsToolStripMenuItem.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.OptionsToolStripButton.Enabled = value
            Me.OptionsToolStripMenuItem.Enabled = value
            Me.Options2ToolStripMenuItem.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Has no toolbar button, so only the two menu items are set.
    ''' </summary>
    Private Property UserInformationEnabled() As Boolean
        Get
            Return Me.UserInformationToolStripMenuItem.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.UserInformationToolStripMenuItem.Enabled = value
            Me.UserInformation2ToolStripMenuItem.Enabled = value
        End Set
    End Property

    Private Property StartRecordingEnabled() As Boolean
        Get
            Return Me.StartRecordingToolStripMenuItem.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.StartRecordingToolStripButton.Enabled = value
            Me.StartRecordingToolStripMenuItem.Enabled = value
            Me.StartRecording2ToolStripMenuItem.Enabled = value
        End Set
    End Property

    Private Property StopRecordingEnabled() As Boolean
        Get
            Return Me.StopRecordingToolStripMenuItem.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.StopRecordingToolStripButton.Enabled = value
            Me.StopRecordingToolStripMenuItem.Enabled = value
            Me.StopRecording2ToolStripMenuItem.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' CheckToolsBAR_ALL never assigns this property, so its controls keep whatever state they were
    ''' last given.
    ''' </summary>
    Private Property UploadEnabled() As Boolean
        Get
            Return Me.UploadRecordsToolStripMenuItem.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.UploadRecordsToolStripButton.Enabled = value
            Me.UploadRecordsToolStripMenuItem.Enabled = value
            Me.Upload2ToolStripMenuItem.Enabled = value
        End Set
    End Property

    Private Property DownloadSoundDatasetsEnabled() As Boolean
        Get
            Return Me.DownloadSoundDatasetsToolStripMenuItem.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.DownloadSoundDatasetsToolStripButton.Enabled = value
            Me.DownloadSoundDatasetsToolStripMenuItem.Enabled = value
            Me.DownloadSoundDatasets2ToolStripMenuItem.Enabled = value
        End Set
    End Property

    Private Property DownloadNoiseDatasetsEnabled() As Boolean
        Get
            Return Me.DownloadNoiseDatasetsToolStripMenuItem.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.DownloadNoiseDatasetsToolStripButton.Enabled = value
            Me.DownloadNoiseDatasetsToolStripMenuItem.Enabled = value
            Me.DownloadNoiseDatasets2ToolStripMenuItem.Enabled = value
        End Set
    End Property

    Private Property EraseEnabled() As Boolean

        Get
            Return Me.EraseToolStripMenuItem.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.EraseToolStripButton.Enabled = value
            Me.EraseToolStripMenuItem.Enabled = value
            Me.Erase2ToolStripMenuItem.Enabled = value
        End Set
    End Property


    Private Property ConnectEnabled() As Boolean
        Get
            Return Me.ConnectToolStripMenuItem.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.ConnectToolStripButton.Enabled = value
            Me.ConnectToolStripMenuItem.Enabled = value
            Me.Connect2ToolStripMenuItem.Enabled = value
        End Set
    End Property
#End Region ' Tools Bar ---------------------------------------------------------------------------------------------

#Region "Config Meter Graphics"
    ''' <summary>
    ''' Makes the form larger by whatever ClientPanel lacks to hold the meter bitmap. For example, a
    ''' 400-pixel-wide panel and a 450-pixel bitmap add 50 to the form's width. The form never
    ''' shrinks. The picture box is centered with integer division, and the display and button are
    ''' built on top of it. Meter.Protocol must already exist, and MeterButton must be set before
    ''' the menu, deactivate and key handlers run.
    ''' </summary>
    Private Sub InitMeterGraphics()
        Dim MyFormWidth As Integer = Me.Width
        Dim MyFormHeight As Integer = Me.Height

        If Me.ClientPanel.Width < My.Resources.Resources.Meter.Width Then
            MyFormWidth += (My.Resources.Resources.Meter.Width - Me.ClientPanel.Width)
        End If
        If Me.ClientPanel.Height < My.Resources.Resources.Meter.Height Then
            MyFormHeight += (My.Resources.Resources.Meter.Height - Me.ClientPanel.Height)
        End If
        If (Me.Width <> MyFormWidth) OrElse (Me.Height <> MyFormHeight) Then
            Me.Size = New Size(MyFormWidth, MyFormHeight)
        End If
        Dim MyBitmap As Bitmap = My.Resources.Resources.Meter
        ' The same key color becomes the form's TransparencyKey in graphic mode, so these pixels
        ' show the desktop there.
        MyBitmap.MakeTransparent(TransparentCOLOR_METER)
        Me.MeterPictureBox.Image = MyBitmap
        Me.MeterPictureBox.Location = New Point((Me.ClientPanel.Width - Me.MeterPictureBox.Width) \ 2, (Me.ClientPanel.Height - Me.MeterPictureBox.Height) \ 2)

        Me.MeterLCD = New Selverix.Devices.Display(Me.MeterPictureBox, Me.Meter.Protocol, LcdImage, TransparentCOLOR_LCD)
        Me.MeterButton = New Selverix.Devices.Button(Me.MeterPictureBox, ButtonImage, TransparentCOLOR_BUTTON)
        Me.AddHandlerToMeterButton()
    End Sub

    ''' <summary>
    ''' When graphic mode is ticked, the pointer entering the meter picture switches the form to the
    ''' borderless view.
    ''' </summary>
    Private Sub MeterPictureBox_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles MeterPictureBox.MouseEnter
        If Me.GraphicModeToolStripMenuItem.Checked = True Then
            Me.ShowForm_GraphicMode()
        End If
    End Sub

    ''' <summary>
    ''' A menu click, form deactivation and menu focus all send ComplexButtonUp to the meter button,
    ''' so focus leaving the picture reaches the button.
    ''' </summary>
    Private Sub MenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked
        Me.MeterButton.ComplexButtonUp()
    End Sub

    Private Sub MainForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate, MenuStrip1.GotFocus
        Me.MeterButton.ComplexButtonUp()
    End Sub

    ''' <summary>
    ''' Normal mode returns only when the pointer leaves across the top edge (Y at or above 0 in
    ''' picture coordinates). Leaving to the side or below keeps graphic mode.
    ''' </summary>
    Private Sub MeterPictureBox_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles MeterPictureBox.MouseLeave
        If Me.MeterPictureBox.PointToClient(System.Windows.Forms.Control.MousePosition).Y <= 0 Then
            Me.ShowForm_NormalMode()
        End If
    End Sub

    ''' <summary>
    ''' The handler is removed before it is added, so repeated calls leave exactly one subscription.
    ''' RemoveHandler does nothing when the delegate was not attached.
    ''' </summary>
    Private Sub AddHandlerToMeterButton()
        Me.RemoveHandlerFromMeterButton()
        If Me.MeterButton IsNot Nothing Then
            AddHandler Me.MeterButton.KeyChanged, AddressOf Me.MeterButton_KeyChanged
        End If
    End Sub

    Private Sub RemoveHandlerFromMeterButton()
        If Me.MeterButton IsNot Nothing Then
            RemoveHandler Me.MeterButton.KeyChanged, AddressOf Me.MeterButton_KeyChanged
        End If
    End Sub

    ''' <summary>
    ''' Key changes are dropped while the meter is offline. The buffer has two elements: a shorter
    ''' KeyStatus leaves zeros in the rest, and a longer one makes CopyTo throw.
    ''' </summary>
    Private Sub MeterButton_KeyChanged(ByVal sender As Object, ByVal e As Selverix.Devices.ButtonEventArgs)
        If Me.Meter.IsOnline = True Then
            Dim MyKeyStatus(1) As Byte
            e.KeyStatus.CopyTo(MyKeyStatus, 0)
            Me.Meter.Protocol.SendRequest(New Selverix.Devices.Communication.Requests.SendKeyStatusRequest(MyKeyStatus))
        End If
    End Sub
#End Region ' Config Meter Graphics

#Region "Realtime Meter Data"
    ''' <summary>
    ''' Existing subscriptions are cleared first, so calling this again does not double every event.
    ''' Both report events share Protocol_ReceiveReport.
    ''' </summary>
    Private Sub AddHandlerToProtocol()
        Me.RemoveHandlerFromProtocol()

        If Me.Meter.Protocol IsNot Nothing Then
            AddHandler Me.Meter.Protocol.Online, AddressOf Me.Protocol_Online
            AddHandler Me.Meter.Protocol.Offline, AddressOf Me.Protocol_Offline
            AddHandler Me.Meter.Protocol.ReportNowDataset, AddressOf Me.Protocol_ReceiveReport
            AddHandler Me.Meter.Protocol.ReportDisplayData, AddressOf Me.Protocol_ReceiveReport
            AddHandler Me.Meter.Protocol.ResponseDeviceInformation, AddressOf Me.Protocol_ResponseDeviceInformation
            AddHandler Me.Meter.Protocol.ResponseNowSoundDataset, AddressOf Me.Protocol_ResponseNowSoundDataset
            AddHandler Me.Meter.Protocol.ResponseEraseMeterData, AddressOf Me.Protocol_ResponseEraseMeterData
        End If
    End Sub

    Private Sub RemoveHandlerFromProtocol()
        If Me.Meter.Protocol IsNot Nothing Then
            RemoveHandler Me.Meter.Protocol.Online, AddressOf Me.Protocol_Online
            RemoveHandler Me.Meter.Protocol.Offline, AddressOf Me.Protocol_Offline
            RemoveHandler Me.Meter.Protocol.ReportNowDataset, AddressOf Me.Protocol_ReceiveReport
            RemoveHandler Me.Meter.Protocol.ReportDisplayData, AddressOf Me.Protocol_ReceiveReport
            RemoveHandler Me.Meter.Protocol.ResponseDeviceInformation, AddressOf Me.Protocol_ResponseDeviceInformation
            RemoveHandler Me.Meter.Protocol.ResponseNowSoundDataset, AddressOf Me.Protocol_ResponseNowSoundDataset
            RemoveHandler Me.Meter.Protocol.ResponseEraseMeterData, AddressOf Me.Protocol_ResponseEraseMeterData
        End If
    End Sub

    ''' <summary>
    ''' The protocol raises this event off the form's thread, so the label, toolbar and timer are
    ''' updated through the UI-thread helper. Starting the query timer is what begins the
    ''' information polling.
    ''' </summary>
    Private Sub Protocol_Online(ByVal sender As Object, ByVal e As System.EventArgs)
        Mithras.UIThreadHelper.ControlHelper.UIThread(Me, Sub()
                                                              Me.ShowStatusBAR_PortStatus()
                                                              Me.CheckToolsBAR_ALL()
                                                              Me.QueryMeterDataTimer.Start()
                                                          End Sub)
    End Sub

    ''' <summary>
    ''' The timer is stopped before the refresh, so no tick sends a request to a closed line.
    ''' </summary>
    Private Sub Protocol_Offline(ByVal sender As Object, ByVal e As System.EventArgs)
        Mithras.UIThreadHelper.ControlHelper.UIThread(Me, Sub()
                                                              Me.QueryMeterDataTimer.Stop()
                                                              Me.ShowStatusBAR_PortStatus()
                                                              Me.CheckToolsBAR_ALL()
                                                          End Sub)
    End Sub

    ''' <summary>
    ''' Either report is answered with a quiet-mode request. The answer goes through the protocol
    ''' that raised the event, found by casting sender.
    ''' </summary>
    Private Sub Protocol_ReceiveReport(ByVal sender As Object, ByVal e As Selverix.Communication.Responses.ResponseEventArgs)
        DirectCast(sender, Selverix.Devices.Communication.Protocol).SendRequest(New Selverix.Devices.Communication.Requests.SetQuietModeRequest(Selverix.Devices.Communication.QuietMode.Report))
    End Sub
#Region "RealTime SoundMeasurement Data"
    ''' <summary>
    ''' The cast runs inside the lambda on the UI thread; a response of any other type throws
    ''' InvalidCastException there.
    ''' </summary>
    Private Sub Protocol_ResponseNowSoundDataset(ByVal sender As Object, ByVal e As Selverix.Communication.Responses.ResponseEventArgs)
        Mithras.UIThreadHelper.ControlHelper.UIThread(Me, Sub()
                                                              ' The dataset carries the meter's clock.
                                                              Me.ShowMeterDateTime(CType(e.Response, Selverix.Devices.Communication.Responses.NowSoundDatasetResponse).NowSoundDataset.DateTime)
                                                          End Sub)
    End Sub
#End Region ' RealTime SoundMeasurement Data

#End Region ' Receive Realtime Meter Data

#Region "DeviceInformation Changed"
    ''' <summary>
    ''' Meter.Information has already taken the answer: its counts go to the status bar, and the
    ''' toolbar follows them.
    ''' </summary>
    Private Sub Protocol_ResponseDeviceInformation(ByVal sender As Object, ByVal e As Selverix.Communication.Responses.ResponseEventArgs)
        ' CheckToolsBAR_ALL runs after the counts are shown, because the Download and Erase flags
        ' depend on those same counts.
        Mithras.UIThreadHelper.ControlHelper.UIThread(Me, Sub()
                                                              Me.ShowStatusBAR_SlmRecordCount()
                                                              Me.ShowStatusBAR_NdmRecordCount()
                                                              Me.CheckToolsBAR_ALL()
                                                          End Sub)
    End Sub
#End Region ' DeviceInformation Changed

#Region "Erase Meter Data"
    ''' <summary>
    ''' Second step of an erase: EraseToolStripButton_Click sends EraseMeterData, and the meter's
    ''' response to it is answered here with EraseConfirm.
    ''' </summary>
    Private Sub Protocol_ResponseEraseMeterData(ByVal sender As Object, ByVal e As Selverix.Communication.Responses.ResponseEventArgs)
        DirectCast(sender, Selverix.Devices.Communication.Protocol).SendRequest(New Selverix.Devices.Communication.Requests.Request(
                                  Selverix.Devices.Communication.RequestCommand.EraseConfirm))
    End Sub
#End Region ' Erase Meter Data

    ''' <summary>
    ''' Covers only the protocol and meter-button subscriptions; the graph windows and AutoStore
    ''' detach their own handlers elsewhere.
    ''' </summary>
    Private Sub RemoveAllHandlers()
        Me.RemoveHandlerFromProtocol()
        Me.RemoveHandlerFromMeterButton()
    End Sub ' Remove All Handlers

#Region "MainForm"

    ''' <summary>
    ''' The graphics come first because they can resize the form, and the centering below must use
    ''' the final size. Handlers are attached before ConnectDevice, so an Online event raised by the
    ''' connection is not missed.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Config Meter Graphics
        Me.InitMeterGraphics()

        ' Move Main Form To Desktop Center
        Me.Location = New Point((My.Computer.Screen.Bounds.Width - Me.Width) \ 2, (My.Computer.Screen.Bounds.Height - Me.Height) \ 2)
        ' The title joins the product name with the version. Version 1.4 with revision 7 gives
        ' "<name> 1.4.07", because the revision is padded to two digits. In manufacture mode "(M)"
        ' follows the name with no space.
        Dim MyProductName As String = Selverix.Devices.Text.MainFormTitle
        If My.Settings.ManufactureMode = True Then
            MyProductName &= "(M)"
        End If
        Me.Text = String.Format("{0} {1}.{2}.{3:d2}", MyProductName, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Revision)

        ' A saved X below zero leaves the centered location in place.
        If My.Settings.MainFormLocation.X >= 0 Then
            Me.Location = My.Settings.MainFormLocation
        End If

        ' Config Tools Bar
        Me.CheckToolsBAR_ALL()

        ' Add Handlers
        Me.AddHandlerToProtocol()

        ' Connect
        Me.ConnectDevice(My.Settings.PortName)
    End Sub

    ''' <summary>
    ''' Teardown order matters. The timers stop first so no tick sends requests. The handlers go
    ''' next, so late protocol events do not touch disposed parts. Status picks the one running task
    ''' to end. StopAutoRecord calls CheckToolsBAR_ALL, which reads Meter, so it runs before
    ''' Meter.Dispose. Application.DoEvents then processes any pending messages before the form
    ''' closes.
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object,
                                     ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stop Timers
        Me.MonitorPortTimer.Stop()
        Me.QueryMeterDataTimer.Stop()
        ' Remove Handlers
        Me.RemoveAllHandlers()
        ' Disconnect
        Select Case Me.Status
            Case MyStatus.Connecting
                Me.Disconnect()
            Case MyStatus.DownloadingSoundData
                SoundDatasetsGetter.StopDownloadSoundData()
            Case MyStatus.DownloadingNoiseData
                NoiseDatasetsGetter.StopDownloadNoiseData()
        End Select


        ' Clean Tools
        Me.MeterLCD.Dispose()
        Me.MeterButton.Dispose()
        If (Me.AutoStore IsNot Nothing) AndAlso (Me.AutoStore.Enabled = True) Then
            Me.StopAutoRecord()
        End If
        Me.Meter.Dispose()
        Application.DoEvents()
    End Sub ' MainForm Closing

    ''' <summary>
    ''' Stores the location once a move or resize has finished.
    ''' </summary>
    Private Sub MainForm_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        ' Save Location
        My.Settings.MainFormLocation = Me.Location
    End Sub

    ''' <summary>
    ''' Each command is sent only when it is not already in flight. A slow meter therefore never has
    ''' a queue of repeated queries built up by the timer. SendMeterInformation2 goes out before
    ''' SendMeterInformation on every tick.
    ''' </summary>
    Private Sub QueryMeterDataTimer_Tick(sender As Object, e As EventArgs) Handles QueryMeterDataTimer.Tick
        ' Query Device Information
        If Me.Meter.IsOnline = True Then
            If Me.Meter.Protocol.IsSendingRequest(Selverix.Devices.Communication.RequestCommand.SendMeterInformation2) = False Then
                Me.Meter.Protocol.SendRequest(New Selverix.Devices.Communication.Requests.Request(Selverix.Devices.Communication.RequestCommand.SendMeterInformation2))
            End If
            If Me.Meter.Protocol.IsSendingRequest(Selverix.Devices.Communication.RequestCommand.SendMeterInformation) = False Then
                Me.Meter.Protocol.SendRequest(New Selverix.Devices.Communication.Requests.Request(Selverix.Devices.Communication.RequestCommand.SendMeterInformation))
            End If
        End If
    End Sub

#End Region ' MainForm -----------------------------------------------------------------------------------------------

#Region "Connect"
    Private Sub ConnectToolStripButton_Click(sender As Object, e As EventArgs) Handles ConnectToolStripButton.Click, _
                                                                                      ConnectToolStripMenuItem.Click, _
                                                                                      Connect2ToolStripMenuItem.Click
        ' The search always starts from the saved port name, whichever item was clicked.
        Me.ConnectDevice(My.Settings.PortName)
    End Sub

    ''' <summary>
    ''' Starts looking for the meter on portName, then on the ports the system lists; Protocol_Online
    ''' follows when it answers. The port monitor runs from the first call on.
    ''' </summary>
    Private Sub ConnectDevice(ByVal portName As String)
        ' Each call creates a new Connecter and stores it in the field, which Status and
        ' Disconnect then read.
        Me.Connecter = New Selverix.Communication.Connecter(Me.Meter.Protocol, portName)
        AddHandler Me.Connecter.Finished, AddressOf Me.Connecter_Finished
        Me.Connecter.Start()
        ' Runs after Start, so Status already reports Connecting and the Connect items are
        ' disabled.
        Me.CheckToolsBAR_ALL()
        ' The current ports become the baseline, so the port monitor reacts only to ports that
        ' appear later.
        Me.MonitoredPorts = GetPortNames()
        Me.MonitorPortTimer.Start()
    End Sub

    Private Sub Connecter_Finished(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The handler detaches from the Connecter that finished, and that Connecter raises
        ' Finished into this form only once. CheckToolsBAR_ALL re-enables Connect once Status no
        ' longer reports Connecting.
        RemoveHandler DirectCast(sender, Selverix.Communication.Connecter).Finished, AddressOf Me.Connecter_Finished
        Mithras.UIThreadHelper.ControlHelper.UIThread(Me, Sub()
                                                              Me.ShowStatusBAR_PortStatus()
                                                              Me.CheckToolsBAR_ALL()
                                                          End Sub)
    End Sub

    ''' <summary>
    ''' Ends a running search, unheard, and closes the line.
    ''' </summary>
    Private Sub Disconnect()
        ' The handler is removed before Stop, so a Finished raised by this stop is not handled.
        If Me.Connecter IsNot Nothing Then
            RemoveHandler Me.Connecter.Finished, AddressOf Me.Connecter_Finished
            Me.Connecter.Stop()
        End If
        Me.Meter.Protocol.Close()
    End Sub

    ''' <summary>
    ''' The ports present now. The system's list never holds a port given by path (a pseudo-terminal
    ''' under Mono), so the PortName setting counts too while its file exists.
    ''' </summary>
    Private Shared Function GetPortNames() As String()
        Dim MyPorts As New List(Of String)(System.IO.Ports.SerialPort.GetPortNames())
        If System.IO.File.Exists(My.Settings.PortName) Then MyPorts.Add(My.Settings.PortName)
        Return MyPorts.ToArray()
    End Function

    ''' <summary>
    ''' When the meter's port goes away the line is closed (offline); when a port comes while
    ''' offline, the meter is looked for again.
    ''' </summary>
    Private Sub MonitorPortTimer_Tick(sender As Object, e As EventArgs) Handles MonitorPortTimer.Tick
        ' New ports are the current list minus the previous snapshot. No snapshot counts as empty,
        ' so every port is new. Example: a snapshot of {COM1} and now {COM1, COM4} give {COM4}.
        ' Except receives the old array before the field is replaced, so its lazy evaluation later
        ' still compares against the old list.
        Dim MyPorts() As String = GetPortNames()
        Dim MyNewPorts As IEnumerable(Of String) = MyPorts.Except(If(Me.MonitoredPorts, New String() {}))
        Me.MonitoredPorts = MyPorts
        If Me.IsOnline Then
            ' When the meter's port has vanished, the line is closed. While offline, a new port
            ' starts a search only when the form is ready, so a running search or download is
            ' never replaced.
            If Not MyPorts.Contains(Me.Meter.Protocol.PortName) Then Me.Disconnect()
        ElseIf (Me.IsReady = True) AndAlso MyNewPorts.Any() Then
            Me.ConnectDevice(My.Settings.PortName)
        End If
    End Sub
#End Region ' Connect

#Region "Open"
    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click, _
                                                                              OpenToolStripButton.Click, _
                                                                              Open2ToolStripMenuItem.Click
        ' Opening saved sound datasets is handed to SoundDatasetsGetter with this form as owner.
        SoundDatasetsGetter.OpenSoundDatasets(Me)
    End Sub
#End Region ' Open

#Region "Print"
    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click, _
                                                                                  PrintToolStripButton.Click, _
                                                                                  Print2ToolStripMenuItem.Click

        ' The Print items call NoiseDatasetsGetter.OpenNoiseDatasets with this form as owner.
        NoiseDatasetsGetter.OpenNoiseDatasets(Me)
    End Sub
#End Region ' Print

#Region "ExitToolStripMenuItem"
    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click, _
                                                                                  Exit2ToolStripMenuItem.Click
        ' Close raises FormClosing, where all teardown happens.
        Me.Close()
    End Sub
#End Region ' ExitToolStripMenuItem

#Region "View SoundMeasurement Graph"
    ''' <summary>
    ''' The three controls copy the sender's state. Only the main menu item's event opens or closes
    ''' the window. Example: checking the toolbar button sets the main item at the next line, and
    ''' that raises this handler again with the main item as sender, which creates the window.
    ''' Setting Checked to its current value raises no event, so the cascade stops. sender.Checked
    ''' is late-bound.
    ''' </summary>
    Private Sub ViewSoundChartToolStripMenuItem_CheckedChanged(ByVal sender As Object,
                                                               ByVal e As System.EventArgs
                                                               ) Handles ViewSoundChartToolStripButton.CheckedChanged,
                                                               ViewSoundChartToolStripMenuItem.CheckedChanged,
                                                               ViewSoundChart2ToolStripMenuItem.CheckedChanged
        Dim MyChecked As Boolean = CType(sender.Checked, Boolean)
        Me.ViewSoundChartToolStripMenuItem.Checked = MyChecked
        Me.ViewSoundChart2ToolStripMenuItem.Checked = MyChecked
        Me.ViewSoundChartToolStripButton.Checked = MyChecked

        If sender Is Me.ViewSoundChartToolStripMenuItem Then
            Me.ViewSoundChart2ToolStripMenuItem.Checked = Me.ViewSoundChartToolStripMenuItem.Checked
            Me.ViewSoundChartToolStripButton.Checked = Me.ViewSoundChartToolStripMenuItem.Checked
            If Me.ViewSoundChartToolStripMenuItem.Checked Then
                ' A window is created only when none exists. Its zoom, drag, print and tool-strip
                ' controls are hidden, and it is shown owned by this form, fed from the live
                ' protocol.
                If Me.RealtimeSoundGraphForm Is Nothing Then
                    Me.RealtimeSoundGraphForm = New SoundDataGraphForm
                    Me.AddHandlerToRealtimeSoundGraphForm()
                    With Me.RealtimeSoundGraphForm
                        .ZoomToolStripButton.Visible = False
                        .DragToolStripButton.Visible = False
                        .PrintPreviewToolStripButton.Visible = False
                        .PrintSetupToolStripButton.Visible = False
                        .PrintToolStripButton.Visible = False
                        .ToolStrip1.Visible = False
                        .BeginRealTimeSoundData(Me.Meter.Protocol)
                        .Show(Me)
                    End With
                End If
            Else
                ' The Closed handler is detached before Close, so closing from the menu does not
                ' run RealtimeSoundGraphForm_Closed.
                If Me.RealtimeSoundGraphForm IsNot Nothing Then
                    Me.RemoveHandlerFromRealtimeSoundGraphForm()
                    Me.RealtimeSoundGraphForm.Close()
                    Me.RealtimeSoundGraphForm = Nothing
                End If
            End If
        End If
    End Sub

    Private Sub AddHandlerToRealtimeSoundGraphForm()
        Me.RemoveHandlerFromRealtimeSoundGraphForm()
        If Me.RealtimeSoundGraphForm IsNot Nothing Then
            AddHandler Me.RealtimeSoundGraphForm.FormClosed, AddressOf Me.RealtimeSoundGraphForm_Closed
        End If
    End Sub

    Private Sub RemoveHandlerFromRealtimeSoundGraphForm()
        If Me.RealtimeSoundGraphForm IsNot Nothing Then
            RemoveHandler Me.RealtimeSoundGraphForm.FormClosed, AddressOf Me.RealtimeSoundGraphForm_Closed
        End If
    End Sub

    ''' <summary>
    ''' Runs when the user closes the chart window. Clearing the field first means that unchecking
    ''' the main item cascades through the handler above without closing the window a second time.
    ''' </summary>
    Private Sub RealtimeSoundGraphForm_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Me.RemoveHandlerFromRealtimeSoundGraphForm()
        Me.RealtimeSoundGraphForm = Nothing
        If Me.ViewSoundChartToolStripMenuItem.Checked Then
            Me.ViewSoundChartToolStripMenuItem.Checked = False
        End If
    End Sub
#End Region ' View SoundMeasurement Graph

#Region "View NoiseMeasurement Data"
    ''' <summary>
    ''' Same synchronization as the sound chart: only the main menu item's event creates or closes
    ''' the noise window, which keeps all of its controls.
    ''' </summary>
    Private Sub ViewNoiseChartToolStripMenuItem_CheckedChanged(ByVal sender As Object,
                                                               ByVal e As System.EventArgs
                                                               ) Handles ViewNoiseChartToolStripMenuItem.CheckedChanged,
                                                               ViewNoiseChartToolStripButton.CheckedChanged,
                                                               ViewNoiseChart2ToolStripMenuItem.CheckedChanged
        Dim MyChecked As Boolean = CType(sender.Checked, Boolean)
        Me.ViewNoiseChartToolStripMenuItem.Checked = MyChecked
        Me.ViewNoiseChart2ToolStripMenuItem.Checked = MyChecked
        Me.ViewNoiseChartToolStripButton.Checked = MyChecked

        If sender Is Me.ViewNoiseChartToolStripMenuItem Then
            Me.ViewNoiseChart2ToolStripMenuItem.Checked = Me.ViewNoiseChartToolStripMenuItem.Checked
            Me.ViewNoiseChartToolStripButton.Checked = Me.ViewNoiseChartToolStripMenuItem.Checked
            If Me.ViewNoiseChartToolStripMenuItem.Checked Then
                If Me.RealtimeNoiseGraphForm Is Nothing Then
                    Me.RealtimeNoiseGraphForm = New NoiseDataGraphForm
                    Me.AddHandlerToRealtimeNoiseGraphForm()
                    Me.RealtimeNoiseGraphForm.BeginRealTimeNoiseData(Me.Meter.Protocol)
                    Me.RealtimeNoiseGraphForm.Show(Me)
                End If
            Else
                If Me.RealtimeNoiseGraphForm IsNot Nothing Then
                    Me.RemoveHandlerFromRealtimeNoiseGraphForm()
                    Me.RealtimeNoiseGraphForm.Close()
                    Me.RealtimeNoiseGraphForm = Nothing
                End If
            End If
        End If
    End Sub

    Private Sub AddHandlerToRealtimeNoiseGraphForm()
        Me.RemoveHandlerFromRealtimeNoiseGraphForm()
        If Me.RealtimeNoiseGraphForm IsNot Nothing Then
            AddHandler Me.RealtimeNoiseGraphForm.FormClosed, AddressOf Me.RealtimeNoiseGraphForm_Closed
        End If
    End Sub

    Private Sub RemoveHandlerFromRealtimeNoiseGraphForm()
        If Me.RealtimeNoiseGraphForm IsNot Nothing Then
            RemoveHandler Me.RealtimeNoiseGraphForm.FormClosed, AddressOf Me.RealtimeNoiseGraphForm_Closed
        End If
    End Sub

    ''' <summary>
    ''' The field is checked before unchecking, so this path does nothing when the menu path has
    ''' already cleared it.
    ''' </summary>
    Private Sub RealtimeNoiseGraphForm_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Me.RemoveHandlerFromRealtimeNoiseGraphForm()
        If Me.RealtimeNoiseGraphForm IsNot Nothing Then
            Me.RealtimeNoiseGraphForm = Nothing
            If Me.ViewNoiseChartToolStripMenuItem.Checked Then
                Me.ViewNoiseChartToolStripMenuItem.Checked = False
            End If
        End If
    End Sub
#End Region ' View NoiseMeasurement Data

#Region "Graphic Mode ToggleButton"
    ''' <summary>
    ''' Shows the meter alone: no strips, no border, and the meter's key color see-through. The form
    ''' moves by GraphicFormLocationOffset so that the meter stays at its place on screen.
    ''' </summary>
    Private Sub ShowForm_GraphicMode()
        ' Already borderless means graphic mode is on, so a repeated MouseEnter cannot move the
        ' form twice.
        If Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None Then Exit Sub

        ' The meter's screen position is taken before the strips and border go, and compared with
        ' its position after they go.
        Dim MyMeterLocation As Point = Me.MeterPictureBox.PointToScreen(Point.Empty)
        Me.SuspendLayout()
        Me.MenuStrip1.Visible = False
        Me.ToolStrip1.Visible = False
        Me.TopStatusStrip.Visible = False
        Me.BottomStatusStrip.Visible = False
        Me.TransparencyKey = TransparentCOLOR_METER
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.ResumeLayout()

        Dim MyNewMeterLocation As Point = Me.MeterPictureBox.PointToScreen(Point.Empty)
        ' Example: the meter at (120,180) on screen before and (112,130) after gives an offset of
        ' (8,50). Moving the form by that offset puts the meter back at (120,180).
        ' ShowForm_NormalMode subtracts the same stored offset.
        Me.GraphicFormLocationOffset = New Point(MyMeterLocation.X - MyNewMeterLocation.X, MyMeterLocation.Y - MyNewMeterLocation.Y)
        Me.Location = New Point(Me.Location.X + Me.GraphicFormLocationOffset.X, Me.Location.Y + Me.GraphicFormLocationOffset.Y)
    End Sub

    ''' <summary>
    ''' The guard makes a repeat call do nothing, so the stored offset is never subtracted twice.
    ''' </summary>
    Private Sub ShowForm_NormalMode()
        If Me.FormBorderStyle <> System.Windows.Forms.FormBorderStyle.None Then Exit Sub

        ' The return position is computed from the offset stored when graphic mode was entered.
        Dim MyLocation As Point = New Point(Me.Location.X - Me.GraphicFormLocationOffset.X, Me.Location.Y - Me.GraphicFormLocationOffset.Y)

        Me.SuspendLayout()
        Me.MenuStrip1.Visible = True
        Me.ToolStrip1.Visible = True
        Me.TopStatusStrip.Visible = True
        Me.BottomStatusStrip.Visible = True

        ' Color.Empty clears the transparency key.
        Me.TransparencyKey = Color.Empty

        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.ResumeLayout()
        ' The form moves back once laid out: moved first, its picture would pass under a pointer just
        ' above it, and that MouseEnter would bring graphic mode back.
        Me.Location = MyLocation
    End Sub

    ''' <summary>
    ''' Both menu items come here; the main item's Checked is flipped in code and copied to the
    ''' second item before the view is switched.
    ''' </summary>
    Private Sub GraphicModeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GraphicModeToolStripMenuItem.Click, _
                                                                                         GraphicMode2ToolStripMenuItem.Click
        Me.GraphicModeToolStripMenuItem.Checked = Not Me.GraphicModeToolStripMenuItem.Checked
        Me.GraphicMode2ToolStripMenuItem.Checked = Me.GraphicModeToolStripMenuItem.Checked
        If Me.GraphicModeToolStripMenuItem.Checked = True Then
            ShowForm_GraphicMode()
        Else
            ShowForm_NormalMode()
        End If
    End Sub
#End Region ' Graphic Mode ToggleButton

#Region "Options Form"
    Private Sub UserInformationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UserInformationToolStripMenuItem.Click, _
                                                                                                  UserInformation2ToolStripMenuItem.Click
        ' The User Information items hand this form to NoiseDataListForm.GetUserInformation.
        NoiseDataListForm.GetUserInformation(Me)
    End Sub

    ''' <summary>
    ''' ShowDialog blocks, so the field holds a form only while the dialog is open. A request
    ''' arriving during that time brings the open dialog forward instead of making a second one.
    ''' After closing, the form is disposed and the field cleared, so the next call builds a new one
    ''' initialized with the current Meter.
    ''' </summary>
    Private Sub ShowOptions(ByVal owner As Form)
        If Me.OptionsForm IsNot Nothing Then
            If (Me.OptionsForm.IsDisposed = False) AndAlso (Me.OptionsForm.Visible = True) Then
                Me.OptionsForm.Activate()
                Exit Sub
            End If
        End If
        Me.OptionsForm = New OptionsForm
        Me.OptionsForm.Initialize(Me.Meter)
        Me.OptionsForm.ShowDialog(owner)
        Me.OptionsForm.Dispose()
        Me.OptionsForm = Nothing
    End Sub

    Private Sub OptionsToolStripButton_Click(sender As Object, e As EventArgs) Handles OptionsToolStripMenuItem.Click, _
                                                                                      OptionsToolStripButton.Click, _
                                                                                      Options2ToolStripMenuItem.Click
        Me.ShowOptions(Me)
    End Sub
#End Region ' Options Form

#Region "Erase"
    Private Sub EraseToolStripButton_Click(sender As Object, e As EventArgs) Handles EraseToolStripMenuItem.Click, _
                                                                                    EraseToolStripButton.Click, _
                                                                                    Erase2ToolStripMenuItem.Click
        ' Only Yes sends EraseMeterData; the meter's response is confirmed in
        ' Protocol_ResponseEraseMeterData.
        If MsgBox(Selverix.Text.EraseWarning, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, Selverix.Text.Erase) = MsgBoxResult.Yes Then
            Me.Meter.Protocol.SendRequest(New Selverix.Devices.Communication.Requests.Request(Selverix.Devices.Communication.RequestCommand.EraseMeterData))
        End If
    End Sub
#End Region ' Erase

#Region "Auto Record"
    ''' <summary>
    ''' True only when an AutoStore exists and is Enabled. After StopAutoRecord the object remains,
    ''' but its Enabled value decides the answer.
    ''' </summary>
    Public ReadOnly Property IsAutoRecordActive() As Boolean
        Get
            Return Not ((Me.AutoStore Is Nothing) OrElse (Me.AutoStore.Enabled = False))
        End Get
    End Property

    ''' <summary>
    ''' An empty or missing file name ends the start with nothing changed. An interval of zero or
    ''' less is raised to one second and written back to the settings. CInt rounds fractional
    ''' seconds to the nearest whole second, ties to even: 2.5 s becomes 2. The Failed handler is
    ''' attached before Start, so a failure raised during Start is still heard.
    ''' </summary>
    Private Sub StartAutoRecord()
        Dim MyDatasetsFileName As String = Selverix.Devices.SoundMeasurement.SoundLevelDataset.GetFileNameForSaveSoundDatasets(My.Settings.SoundDataSaveFolder)

        If String.IsNullOrEmpty(MyDatasetsFileName) = True Then
            Exit Sub
        End If
        If My.Settings.AutoStoreInterval.TotalSeconds <= 0 Then My.Settings.AutoStoreInterval = New TimeSpan(0, 0, 1)
        Me.AutoStore = New Selverix.Devices.Communication.AutoRecord(Me.Meter.Protocol, MyDatasetsFileName, CInt(My.Settings.AutoStoreInterval.TotalSeconds))
        Me.AddHandlerToAutoStore()
        Me.AutoStore.Start()
        Me.CheckToolsBAR_ALL()
    End Sub

    ''' <summary>
    ''' AutoStore must exist. The handler is removed before Stop, so stopping cannot raise Failed
    ''' into this form. The field is kept, so AutoStore_Failed can still read its FileName after
    ''' this call.
    ''' </summary>
    Private Sub StopAutoRecord()
        Me.RemoveHandlerFromAutoStore()
        Me.AutoStore.Stop()
        Me.CheckToolsBAR_ALL()
    End Sub

    Private Sub AddHandlerToAutoStore()
        Me.RemoveHandlerFromAutoStore()
        If Me.AutoStore IsNot Nothing Then
            AddHandler Me.AutoStore.Failed, AddressOf Me.AutoStore_Failed
        End If
    End Sub

    Private Sub RemoveHandlerFromAutoStore()
        If Me.AutoStore IsNot Nothing Then
            RemoveHandler Me.AutoStore.Failed, AddressOf Me.AutoStore_Failed
        End If
    End Sub

    ''' <summary>
    ''' The recording has stopped by itself on a failed write: the toolbar offers Start again, and
    ''' the user is told why. Posted, so the protocol's thread does not wait for the message box.
    ''' </summary>
    Private Sub AutoStore_Failed(ByVal sender As Object, ByVal e As System.IO.ErrorEventArgs)
        ' StopAutoRecord detaches the handler and refreshes the toolbar. The message then reads
        ' FileName from the AutoStore object, which stays in the field.
        Me.BeginInvoke(New Action(Sub()
                                      Me.StopAutoRecord()
                                      MsgBox(Selverix.Text.GetWriteFileErrorMessage(Me.AutoStore.FileName, e.GetException()), MsgBoxStyle.Critical, Selverix.Text.SaveFile)
                                  End Sub))
    End Sub

    Private Sub StartRecordingToolStripButton_Click(sender As Object, e As EventArgs) Handles StartRecordingToolStripButton.Click, _
                                                                                             StartRecordingToolStripMenuItem.Click, _
                                                                                             StartRecording2ToolStripMenuItem.Click
        ' Does nothing when no file name is returned; see StartAutoRecord.
        Me.StartAutoRecord()
    End Sub

    Private Sub StopRecordingToolStripButton_Click(sender As Object, e As EventArgs) Handles StopRecordingToolStripButton.Click, _
                                                                                            StopRecordingToolStripMenuItem.Click, _
                                                                                            StopRecording2ToolStripMenuItem.Click
        Me.StopAutoRecord()
    End Sub
#End Region ' Auto Record

#Region "Download"
    Private Sub DownloadSoundDatasetsToolStripButton_Click(sender As Object, e As EventArgs) Handles DownloadSoundDatasetsToolStripButton.Click, _
                                                                                                    DownloadSoundDatasetsToolStripMenuItem.Click, _
                                                                                                    DownloadSoundDatasets2ToolStripMenuItem.Click
        ' Downloads run in SoundDatasetsGetter. Its IsDownloading flag feeds Status, which blocks
        ' port-driven reconnects and picks what FormClosing stops.
        SoundDatasetsGetter.DownloadSoundDatasets(Me, Me.Meter.Protocol)
    End Sub

    Private Sub DownloadNoiseDatasetsToolStripButton_Click(sender As Object, e As EventArgs) Handles DownloadNoiseDatasetsToolStripButton.Click, _
                                                                                                    DownloadNoiseDatasetsToolStripMenuItem.Click, _
                                                                                                    DownloadNoiseDatasets2ToolStripMenuItem.Click
        ' Same as the sound download, through NoiseDatasetsGetter; Status reports
        ' DownloadingNoiseData only when no sound download is running.
        NoiseDatasetsGetter.DownloadNoiseDatasets(Me, Me.Meter.Protocol)
    End Sub
#End Region ' Download

End Class ' MainForm
