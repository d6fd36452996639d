' Keeps an options dialog in step with a connected meter and with the saved sound-graph settings.
' Downloading walks the MeterSetup steps in order: alarm, offset, date/time, meter configuration
' and noise dose. Each step sends one request and returns, and that step's response handler fills
' the controls and calls DownloadMeterNext. Updating walks the same steps but sends only the
' groups that differ from the downloaded baselines (OldAlarm, OldOffset, OldMeterConfiguration,
' OldNoiseDoseConfiguration). Status and MeterSetupStep are shared with every handler, which
' ignores a response unless both match its own operation and step. The Is...Changed properties
' feed IsChanged, which sets whether ApplyButton is enabled.
Imports Mithras.UIThreadHelper
Imports Mithras.Controls

Partial Public Class OptionsForm
    Inherits System.Windows.Forms.Form

#Region "Real Time Sound Log"
    ''' <summary>
    ''' True as soon as the colour or either Y-scale bound shown for the live graph differs from
    ''' My.Settings, checked in that order; false only when all three match.
    ''' </summary>
    Private ReadOnly Property IsRealTimeSoundGraphChanged() As Boolean
        Get
            If My.Settings.RealtimeSoundGraphColor <> RealTimeSoundGraphColorPictureBox.BackColor Then
                Return True
            End If
            If My.Settings.RealtimeSoundGraphYScaleMin <> RealTimeSoundGraphYScaleMinNumericUpDown.Value Then
                Return True
            End If
            If My.Settings.RealtimeSoundGraphYScaleMax <> RealTimeSoundGraphYScaleMaxNumericUpDown.Value Then
                Return True
            End If
            Return False
        End Get
    End Property
#End Region

#Region "Sound Log"
    ''' <summary>
    ''' Same check for the recorded-sound graph, with the auto-scale checkbox compared as well. Min
    ''' and max are compared even when auto scaling is on.
    ''' </summary>
    Private ReadOnly Property IsSoundLogGraphChanged() As Boolean
        Get
            If My.Settings.RecordedSoundGraphColor <> RecordedSoundGraphColorPictureBox.BackColor Then
                Return True
            End If
            If My.Settings.RecordedSoundGraphYScaleAuto <> RecordedSoundGraphYScaleAutoCheckBox.Checked Then
                Return True
            End If
            If My.Settings.RecordedSoundGraphYScaleMin <> RecordedSoundGraphYScaleMinNumericUpDown.Value Then
                Return True
            End If
            If My.Settings.RecordedSoundGraphYScaleMax <> RecordedSoundGraphYScaleMaxNumericUpDown.Value Then
                Return True
            End If
            Return False
        End Get
    End Property
#End Region

#Region "Sound Log"

    ''' <summary>
    ''' OrElse stops at the first group that reports a change, so the later properties are not read
    ''' once one is true.
    ''' </summary>
    Private ReadOnly Property IsPcSoundLevelChanged() As Boolean
        Get
            Return IsPcAutoLoggingChanged() OrElse IsRealTimeSoundGraphChanged() OrElse IsSoundLogGraphChanged()
        End Get
    End Property

    ''' <summary>
    ''' One handler serves both colour boxes. The box's BackColor holds the chosen colour, and the
    ''' IsChanged properties compare it with the setting. Cancelling the dialog leaves the box and
    ''' ApplyButton as they were.
    ''' </summary>
    Private Sub SoundGraphColorPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RealTimeSoundGraphColorPictureBox.Click, RecordedSoundGraphColorPictureBox.Click
        Using GraphColorDialog As ColorDialog = New ColorDialog()
            If GraphColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                DirectCast(sender, PictureBox).BackColor = GraphColorDialog.Color
                ApplyButton.Enabled = IsChanged
            End If
        End Using
    End Sub

    Private Sub RecordedSoundGraphYScaleAutoCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecordedSoundGraphYScaleAutoCheckBox.CheckedChanged
        ' The manual min/max group can be edited only while auto scaling is off.
        RecordedSoundGraphYScaleManuGroupBox.Enabled = Not RecordedSoundGraphYScaleAutoCheckBox.Checked
    End Sub
#End Region

#Region "Meter Setup"

    Private Sub DownloadMeterSetup()
        ' Status must be set before the first request, or the alarm response handler would reject
        ' the reply.
        Status = MyStatus.DownloadMeterSetup
        MeterSetupStep = DownloadMeterSetup(MeterSetup.FirstStep)
    End Sub

    Private Sub DownloadMeterNext()
        ' MeterSetup is an enum, so adding 1 moves to the next declared step, for example from
        ' Offset to DateTime.
        MeterSetupStep = DownloadMeterSetup(MeterSetupStep + 1)
    End Sub

    Private Function DownloadMeterSetup(ByVal [step] As MeterSetup) As MeterSetup
        ' Set before the request goes out: the response handler checks it on the reader thread,
        ' possibly before this returns.
        MeterSetupStep = [step]
        ' Offline, no request is sent and the code drops straight to the end, so the download ends
        ' at once with Status Normal.
        If IsOnline Then
            Select Case [step]
                Case MeterSetup.FirstStep
                    ' device alarm setting control
                    RemoveHandler Protocol.ResponseGetAlarmSetting, AddressOf Protocol_ResponseGetAlarm '移除舊的 Handler
                    ' RemoveHandler is a no-op when the delegate is not attached. Removing before
                    ' adding keeps exactly one subscription, so a reply cannot run the handler
                    ' twice.
                    AddHandler Protocol.ResponseGetAlarmSetting, AddressOf Protocol_ResponseGetAlarm '加入 Handler
                    Protocol.SendRequest(New Selverix.Devices.Communication.Requests.Request(Selverix.Devices.Communication.RequestCommand.GetAlarmSetting))

                    Return [step]
                Case MeterSetup.Offset
                    ' device offset control
                    RemoveHandler Protocol.ResponseGetOffsetSettings, AddressOf Protocol_ResponseGetOffset '移除舊的 Handler
                    AddHandler Protocol.ResponseGetOffsetSettings, AddressOf Protocol_ResponseGetOffset '加入 Handler
                    Protocol.SendRequest(New Selverix.Devices.Communication.Requests.Request(Selverix.Devices.Communication.RequestCommand.GetOffsetSettings))

                    Return [step]
                Case MeterSetup.DateTime
                    ' No request is made for the clock at this step. It is passed over by
                    ' recursing into MeterConfiguration at once, and the pickers are filled by the
                    ' polled GetDateTime replies instead.
                    Return DownloadMeterSetup([step] + 1)
                Case MeterSetup.MeterConfiguration
                    RemoveHandler Protocol.ResponseGetMeterConfig, AddressOf Protocol_ResponseGetMeterConfiguration '移除舊的 Handler
                    AddHandler Protocol.ResponseGetMeterConfig, AddressOf Protocol_ResponseGetMeterConfiguration '加入 Handler
                    Protocol.SendRequest(New Selverix.Devices.Communication.Requests.Request(Selverix.Devices.Communication.RequestCommand.GetMeterConfig))
                    Return [step]
                Case MeterSetup.DoseSetup
                    RemoveHandler Protocol.ResponseGetNoiseConfig, AddressOf Protocol_ResponseGetNoiseConfiguration '移除舊的 Handler
                    AddHandler Protocol.ResponseGetNoiseConfig, AddressOf Protocol_ResponseGetNoiseConfiguration '加入 Handler
                    Protocol.SendRequest(New Selverix.Devices.Communication.Requests.Request(Selverix.Devices.Communication.RequestCommand.GetNoiseConfig))
                    Return [step]
            End Select
        End If
        ' Reached when offline or when the step is past DoseSetup, because the Select has no Case
        ' Else. It ends the download and returns -1, which the callers store in MeterSetupStep.
        Status = MyStatus.Normal
        Return CType(-1, MeterSetup)
    End Function

    Private Sub UpdateMeterSetup()
        ' As in download, Status is set before any request goes out so the Set handlers accept the
        ' replies.
        Status = MyStatus.UpdateMeterSetup
        MeterSetupStep = UpdateMeterSetup(MeterSetup.FirstStep)
    End Sub

    Private Sub UpdateMeterNext()
        MeterSetupStep = UpdateMeterSetup(MeterSetupStep + 1)
    End Sub

    ''' <summary>
    ''' Writes only the groups the user changed. A changed step sends its request and returns
    ''' itself, then waits for the response handler to call UpdateMeterNext. An unchanged step falls
    ''' out of the Select and recurses into the next step at once. Past the last step, the dialog
    ''' closes with OK if CloseAfterApply is set, otherwise Status returns to Normal.
    ''' </summary>
    Private Function UpdateMeterSetup(ByVal [step] As MeterSetup) As MeterSetup
        Dim meterNow As System.DateTime
        MeterSetupStep = [step]
        Select Case [step]
            Case MeterSetup.FirstStep
                If IsAlarmChanged() Then
                    RemoveHandler Protocol.ResponseSetAlarmSetting, AddressOf Protocol_ResponseSetAlarm
                    AddHandler Protocol.ResponseSetAlarmSetting, AddressOf Protocol_ResponseSetAlarm
                    Protocol.SendRequest(New Selverix.Devices.Communication.Requests.SetAlarmSettingRequest(New Selverix.Devices.Alarm(SplAlarmNumericUpDown.Value, PeakAlarmNumericUpDown.Value)))
                    Return [step]
                End If
            Case MeterSetup.Offset
                ' device offset control
                If IsOffsetChanged() Then
                    RemoveHandler Protocol.ResponseSetOffsetSettings, AddressOf Protocol_ResponseSetOffset
                    AddHandler Protocol.ResponseSetOffsetSettings, AddressOf Protocol_ResponseSetOffset
                    Protocol.SendRequest(New Selverix.Devices.Communication.Requests.SetOffsetSettingRequest(NowOffset))

                    Return [step]
                End If
            Case MeterSetup.DateTime
                If SynchronizeWithComputerTimeCheckBox.Checked Then
                    ' With synchronising on, the PC clock is sent even if the pickers were never
                    ' touched.
                    meterNow = System.DateTime.Now
                ElseIf IsMeterDateTimeChanged Then
                    ' Date parts come from the date picker and time parts from the time picker. A
                    ' date picker on day D and a time picker at 14:05:30 send D at 14:05:30.
                    meterNow = New System.DateTime(MeterDateDateTimePicker.Value.Year, MeterDateDateTimePicker.Value.Month, MeterDateDateTimePicker.Value.Day, MeterTimeDateTimePicker.Value.Hour, MeterTimeDateTimePicker.Value.Minute, MeterTimeDateTimePicker.Value.Second)
                Else
                    ' Neither synchronising nor an edit leaves the Select, and the recursion at
                    ' the end moves on to MeterConfiguration.
                    Exit Select
                End If
                RemoveHandler Protocol.ResponseSetDateTime, AddressOf Protocol_ResponseSetDateTime '移除舊的 Handler
                AddHandler Protocol.ResponseSetDateTime, AddressOf Protocol_ResponseSetDateTime '加入 Handler
                Protocol.SendRequest(New Selverix.Devices.Communication.Requests.SetDateTimeRequest(meterNow))
                Return [step]
            Case MeterSetup.MeterConfiguration
                If IsMeterConfigChanged() Then
                    RemoveHandler Protocol.ResponseSetMeterConfig, AddressOf Protocol_ResponseSetMeterConfiguration '移除舊的 Handler
                    AddHandler Protocol.ResponseSetMeterConfig, AddressOf Protocol_ResponseSetMeterConfiguration '加入 Handler
                    ' GetMeterConfiguration rebuilds the whole configuration from the controls, so
                    ' every field is sent even if only one changed.
                    Protocol.SendRequest(New Selverix.Devices.Communication.Requests.SetMeterConfigRequest(GetMeterConfiguration()))
                    Return [step]
                End If
            Case MeterSetup.DoseSetup
                If IsNoiseDoseConfigChanged() Then
                    RemoveHandler Protocol.ResponseSetNoiseConfig, AddressOf Protocol_ResponseSetNoiseConfiguration '移除舊的 Handler
                    AddHandler Protocol.ResponseSetNoiseConfig, AddressOf Protocol_ResponseSetNoiseConfiguration '加入 Handler
                    ' The full seven-entry noise dose array is sent as one request.
                    Protocol.SendRequest(New Selverix.Devices.Communication.Requests.SetNoiseConfigRequest(NoiseDoseConfiguration))
                    Return [step]
                End If
            Case Else
                If CloseAfterApply Then
                    DialogResult = Windows.Forms.DialogResult.OK
                    Close()
                Else
                    EndUpdate()
                End If
                ' The -1 marker is not a valid step, so a late Set response finds MeterSetupStep
                ' mismatched and is ignored.
                Return CType(-1, MeterSetup)
        End Select
        Return UpdateMeterSetup([step] + 1)
    End Function

#End Region

#Region "Alarm Setting"

    Private ReadOnly Property IsAlarmChanged() As Boolean
        Get
            ' The alarm counts as changed when either control differs from the values last
            ' downloaded into OldAlarm.
            Return SplAlarmNumericUpDown.Value <> OldAlarm.SPL.Value OrElse PeakAlarmNumericUpDown.Value <> OldAlarm.Peak.Value
        End Get
    End Property

    Private Sub Protocol_ResponseGetAlarm(ByVal sender As Object, ByVal e As Selverix.Communication.Responses.ResponseEventArgs)
        ' Replies that arrive outside a download, or at a different step, are ignored and the
        ' handler stays attached.
        If Status = MyStatus.DownloadMeterSetup AndAlso MeterSetupStep = MeterSetup.FirstStep Then
            ' The handler detaches itself before the UI work is queued, so a second reply cannot
            ' advance the download twice.
            RemoveHandler Protocol.ResponseGetAlarmSetting, AddressOf Protocol_ResponseGetAlarm

            UIThread(Me, Sub()
                             ' OldAlarm is the baseline IsAlarmChanged compares against, so it is
                             ' set from the same reply that fills the controls.
                             OldAlarm = e.Response.Data
                             ' NumericUpDown.Value is Decimal and throws
                             ' ArgumentOutOfRangeException for a value outside the control's
                             ' Minimum to Maximum, so the meter's values must fit those bounds.
                             SplAlarmNumericUpDown.Value = CDec(e.Response.Data.SPL.Value)
                             PeakAlarmNumericUpDown.Value = CDec(e.Response.Data.Peak.Value)

                             ' The next step starts inside the queued UI work, after the controls
                             ' and the baseline are set.
                             DownloadMeterNext()
                         End Sub)
        End If
    End Sub

    Private Sub Protocol_ResponseSetAlarm(ByVal sender As Object, ByVal e As Selverix.Communication.Responses.ResponseEventArgs)
        ' Only a reply during an update at the alarm step is accepted. Anything else is ignored.
        If Status = MyStatus.UpdateMeterSetup AndAlso MeterSetupStep = MeterSetup.FirstStep Then
            RemoveHandler Protocol.ResponseSetAlarmSetting, AddressOf Protocol_ResponseSetAlarm

            UIThread(Me, Sub()
                             ' The work after a successful write is marshalled through UIThread,
                             ' like the other Set handlers.
                             ApplySoundLevelAlarm()
                         End Sub)
        End If
    End Sub

#End Region

#Region "Offset"
    Private ReadOnly Property IsOffsetChanged() As Boolean
        Get
            ' If either grid has not been loaded yet, the offsets count as unchanged, so nothing
            ' is sent for them.
            If OldOffset IsNot Nothing AndAlso NowOffset IsNot Nothing Then
                ' The grid is 3 by 3, indexed by measure range and then frequency weight. All nine
                ' cells are compared, and the first difference returns true.
                For range As Integer = 0 To 2
                    For frequencyWeight As Integer = 0 To 2
                        If OldOffset(range, frequencyWeight) <> NowOffset(range, frequencyWeight) Then
                            Return True
                        End If
                    Next
                Next
            End If
            Return False
        End Get
    End Property

    Private Sub SetOffset(ByVal range As Selverix.Devices.SoundMeasurement.MeasureRange, ByVal frequencyWeight As Selverix.Devices.SoundMeasurement.FrequencyWeight)
        ' A negative index means nothing is selected in a combo box. The control then shows 0 with
        ' a blank text instead of a grid value.
        If range >= 0 AndAlso frequencyWeight >= 0 Then
            OffsetNumericUpDown.Value = NowOffset(OffsetRangeComboBox.SelectedIndex, OffsetFrequencyWeightComboBox.SelectedIndex)
        Else
            OffsetNumericUpDown.Value = 0
            OffsetNumericUpDown.Text = ""
        End If
    End Sub

    Private Sub Protocol_ResponseGetOffset(ByVal sender As Object, ByVal e As Selverix.Communication.Responses.ResponseEventArgs)
        If Status = MyStatus.DownloadMeterSetup AndAlso MeterSetupStep = MeterSetup.Offset Then
            RemoveHandler Protocol.ResponseGetOffsetSettings, AddressOf Protocol_ResponseGetOffset

            UIThread(Me, Sub()
                             Dim pack As Selverix.Devices.Communication.Responses.OffsetPack = e.Response.Data
                             ' New Double(2, 2) gives bounds 0 to 2 in each dimension, a fresh 3
                             ' by 3 grid matching the loops below.
                             NowOffset = New Double(2, 2) {}

                             For range As Integer = 0 To 2
                                 For fw As Integer = 0 To 2
                                     ' Each cell is copied, so later edits to NowOffset do not
                                     ' write into the reply's pack.
                                     NowOffset(range, fw) = pack.Offset(range, fw)
                                 Next
                             Next
                             ' Clone of a Double(,) copies the values, so edits in NowOffset leave
                             ' OldOffset as the downloaded baseline until it is replaced.
                             OldOffset = CType(NowOffset.Clone(), Double(,))


                             ' Shows the cell for the current combo box selection, or a blank if
                             ' either box has no selection.
                             SetOffset(OffsetRangeComboBox.SelectedIndex, OffsetFrequencyWeightComboBox.SelectedIndex)

                             ' Advances to the DateTime step, which in download recurses straight
                             ' on to MeterConfiguration.
                             DownloadMeterNext()
                         End Sub)
        End If
    End Sub

    Private Sub Protocol_ResponseSetOffset(ByVal sender As Object, ByVal e As Selverix.Communication.Responses.ResponseEventArgs)
        ' Accepted only during an update at the Offset step, then the handler detaches itself
        ' before queuing ApplyOffset.
        If Status = MyStatus.UpdateMeterSetup AndAlso MeterSetupStep = MeterSetup.Offset Then
            RemoveHandler Protocol.ResponseSetOffsetSettings, AddressOf Protocol_ResponseSetOffset

            UIThread(Me, Sub()
                             ApplyOffset()
                         End Sub)
        End If
    End Sub

    Private Sub OffsetComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OffsetRangeComboBox.SelectedIndexChanged, OffsetFrequencyWeightComboBox.SelectedIndexChanged
        ' Outside Normal status, for example while a download fills the controls, changing the
        ' selection does not reload the offset box.
        If IsOnline AndAlso Status = MyStatus.Normal Then
            SetOffset(OffsetRangeComboBox.SelectedIndex, OffsetFrequencyWeightComboBox.SelectedIndex)
        End If
    End Sub

    Private Sub OffsetNumericUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OffsetNumericUpDown.ValueChanged
        If IsOnline AndAlso Status = MyStatus.Normal Then
            If OffsetRangeComboBox.SelectedIndex >= 0 AndAlso OffsetFrequencyWeightComboBox.SelectedIndex >= 0 Then
                ' The entered offset is written to the selected range and frequency weight only.
                NowOffset(OffsetRangeComboBox.SelectedIndex, OffsetFrequencyWeightComboBox.SelectedIndex) = OffsetNumericUpDown.Value
            End If
        End If
        ' Runs outside the Normal check, so ApplyButton is refreshed for every value change,
        ' including ones made while loading.
        ApplyButton.Enabled = IsChanged()
    End Sub

#End Region

#Region "Date Time"
    ''' <summary>
    ''' The setter refreshes ApplyButton, so marking the date as edited enables Apply at once.
    ''' </summary>
    Private Property IsMeterDateChanged() As Boolean
        Get
            Return _IsMeterDateChanged
        End Get
        Set(ByVal value As Boolean)
            _IsMeterDateChanged = value
            ApplyButton.Enabled = IsChanged()
        End Set
    End Property

    Private Property IsMeterTimeChanged() As Boolean
        Get
            Return _IsMeterTimeChanged
        End Get
        Set(ByVal value As Boolean)
            _IsMeterTimeChanged = value
            ApplyButton.Enabled = IsChanged()
        End Set
    End Property

    Private ReadOnly Property IsMeterDateTimeChanged() As Boolean
        Get
            ' Or evaluates both properties. Either flag alone means a date/time has to be sent.
            Return IsMeterDateChanged Or IsMeterTimeChanged
        End Get
    End Property

    Private Sub UpdateMeterDateTime()
        Dim meterNow As System.DateTime
        ' Chooses the time to send by the same rules as the DateTime step of UpdateMeterSetup.
        If SynchronizeWithComputerTimeCheckBox.Checked Then
            meterNow = System.DateTime.Now
        ElseIf IsMeterDateTimeChanged Then
            meterNow = New System.DateTime(MeterDateDateTimePicker.Value.Year, MeterDateDateTimePicker.Value.Month, MeterDateDateTimePicker.Value.Day, MeterTimeDateTimePicker.Value.Hour, MeterTimeDateTimePicker.Value.Minute, MeterTimeDateTimePicker.Value.Second)
        Else
            ' Nothing to send when synchronising is off and neither picker was edited.
            Exit Sub
        End If

        ' No response handler is attached here, unlike the DateTime update step, so this send does
        ' not advance any step.
        Protocol.SendRequest(New Selverix.Devices.Communication.Requests.SetDateTimeRequest(meterNow))
    End Sub

    Private Sub SetMeterDateTime(ByVal dateTime As System.DateTime)
        ' Both pickers get the same value, and each shows only its own date or time part. A picker
        ' the user changed keeps the user's value until it is sent.
        If Not IsMeterDateChanged Then MeterDateDateTimePicker.Value = dateTime
        If Not IsMeterTimeChanged Then MeterTimeDateTimePicker.Value = dateTime
    End Sub

    ''' <summary>
    ''' This handler is never removed. It also receives the replies to the timer's polling, so the
    ''' pickers the user has not changed show the meter clock on every response. The download is
    ''' advanced only when it is at the DateTime step.
    ''' </summary>
    Private Sub Protocol_ResponseGetDateTime(ByVal sender As Object, ByVal e As Selverix.Communication.Responses.ResponseEventArgs)
        ' Runs for every GetDateTime reply, whatever the Status or step, because the pickers
        ' always mirror the meter clock.
        UIThread(Me, Sub() SetMeterDateTime(e.Response.Data))

        If Status = MyStatus.DownloadMeterSetup AndAlso MeterSetupStep = MeterSetup.DateTime Then
            ' Called directly in this handler rather than inside the queued UI work.
            DownloadMeterNext()
        End If
    End Sub

    Private Sub Protocol_ResponseSetDateTime(ByVal sender As Object, ByVal e As Selverix.Communication.Responses.ResponseEventArgs)
        ' Accepted only during an update at the DateTime step. The handler then detaches and
        ' queues ApplyDateTime.
        If Status = MyStatus.UpdateMeterSetup AndAlso MeterSetupStep = MeterSetup.DateTime Then
            RemoveHandler Protocol.ResponseSetDateTime, AddressOf Protocol_ResponseSetDateTime
            UIThread(Me, Sub() ApplyDateTime())
        End If
    End Sub

    ''' <summary>
    ''' With synchronising on, the pickers show the PC clock. With it off, the meter is polled, and
    ''' no new request is sent while a GetDateTime request is still pending, so requests do not pile
    ''' up.
    ''' </summary>
    Private Sub DateTimeTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimeTimer.Tick
        ' Offline, the timer does nothing, so the pickers keep their last values.
        If IsOnline Then
            If SynchronizeWithComputerTimeCheckBox.Checked Then
                ' display pc's time to meter date and time settings UI.
                SetMeterDateTime(Now)
            Else
                If Not Protocol.IsSendingRequest(Selverix.Devices.Communication.RequestCommand.GetDateTime) Then
                    Protocol.SendRequest(New Selverix.Devices.Communication.Requests.Request(Selverix.Devices.Communication.RequestCommand.GetDateTime))
                End If
            End If
        End If
    End Sub

    Private Sub MeterDateDateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MeterDateDateTimePicker.ValueChanged
        ' The edit flag is set only when UserSetValue is true, so values written by
        ' SetMeterDateTime do not mark the date as edited.
        If MeterDateDateTimePicker.UserSetValue Then IsMeterDateChanged = True
    End Sub

    Private Sub MeterTimeDateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MeterTimeDateTimePicker.ValueChanged
        If MeterTimeDateTimePicker.UserSetValue Then IsMeterTimeChanged = True
    End Sub

    Private Sub SynchronizeWithComputerTimeCheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SynchronizeWithComputerTimeCheckBox.CheckedChanged
        ' While synchronising, both pickers are disabled, because the PC clock overwrites them on
        ' every tick.
        MeterDateDateTimePicker.Enabled = Not SynchronizeWithComputerTimeCheckBox.Checked
        MeterTimeDateTimePicker.Enabled = Not SynchronizeWithComputerTimeCheckBox.Checked
        If Not SynchronizeWithComputerTimeCheckBox.Checked Then
            ' disable to synchronize.
            ' so get time from meter
            If Not Protocol.IsSendingRequest(Selverix.Devices.Communication.RequestCommand.GetDateTime) Then
                Protocol.SendRequest(New Selverix.Devices.Communication.Requests.Request(Selverix.Devices.Communication.RequestCommand.GetDateTime))
            End If
        End If

        ' Toggling synchronising changes what an update would send, so Apply is re-evaluated.
        ApplyButton.Enabled = IsChanged()
    End Sub

#End Region

#Region "Meter Configuration"
    Private ReadOnly Property IsMeterConfigChanged() As Boolean
        Get
            ' Uses the Configuration type's own = operator. A configuration rebuilt from unchanged
            ' controls must compare equal to the downloaded one for Apply to stay off.
            Return Not OldMeterConfiguration = GetMeterConfiguration()
        End Get
    End Property

    Private Sub SetMeterConfiguration(ByVal config As Selverix.Devices.Meter.Configuration)
        ' AutoPlayEveryDayRadioButton.Checked, AutoPlaySpecificDateRadioButton.Checked assign the new value
        MeterAutoLoggingCheckBox.Checked = config.AutoRecord.Enabled
        ' The interval is in seconds and a tick is 100 ns, so it is multiplied by 10,000,000. An
        ' interval of 90 gives 900,000,000 ticks, 1 min 30 s.
        Dim newValue As TimeSpan = New TimeSpan(CLng(config.AutoRecord.Interval) * 10 * 1000 * 1000)
        ' Only the Hours, Minutes and Seconds components are used, so whole days drop out. 90
        ' shows as 00:01:30, and the date part is just today.
        MeterAutoRecordIntervalDateTimePicker.Value = New DateTime(Now.Year, Now.Month, Now.Day, newValue.Hours, newValue.Minutes, newValue.Seconds)

        AutoPlayCheckBox.Checked = config.AutoPlay.Enabled
        ' The combo box index is the rule's numeric value, so the items must be listed in the
        ' enum's order.
        AutoPlayRuleComboBox.SelectedIndex = CInt(config.AutoPlay.Rule)
        ' 255 in any of year, month or day marks an every-day schedule. Only a date with all three
        ' set is treated as a specific date.
        If config.AutoPlay.Year = 255 OrElse config.AutoPlay.Month = 255 OrElse config.AutoPlay.Day = 255 Then
            AutoPlayEveryDayRadioButton.Checked = True
        Else
            AutoPlaySpecificDateRadioButton.Checked = True
        End If
        If AutoPlaySpecificDateRadioButton.Checked Then
            ' The meter stores the year as years after 2000, so 2000 is added before building the
            ' date.
            AutoPlaySpecificDateDateTimePicker.Value = New DateTime(config.AutoPlay.Year + 2000, config.AutoPlay.Month, config.AutoPlay.Day)
        End If
        ' Only the time of day matters here. Today's date is just a carrier for the picker.
        AutoPlayTimeDateTimePicker.Value = New DateTime(Now.Year, Now.Month, Now.Day, config.AutoPlay.Hour, config.AutoPlay.Minute, config.AutoPlay.Second)


        MeterSerialTextBox.Text = config.DeviceSerial.MeterSerial
        MicroPhoneSerialTextBox.Text = config.DeviceSerial.MicrophoneSerial
        DoseSerialTextBox.Text = config.DeviceSerial.DoseSerial
    End Sub

    Private Function GetAutoRecord() As Selverix.Devices.Meter.AutoRecord
        ' Reverses SetMeterConfiguration: a picker showing 00:01:30 becomes 90 seconds. The
        ' picker's date part is ignored.
        Dim newValue As TimeSpan = New TimeSpan(MeterAutoRecordIntervalDateTimePicker.Value.Hour, MeterAutoRecordIntervalDateTimePicker.Value.Minute, MeterAutoRecordIntervalDateTimePicker.Value.Second)
        Return New Selverix.Devices.Meter.AutoRecord(MeterAutoLoggingCheckBox.Checked, CInt(newValue.TotalSeconds))
    End Function

    Private Function GetAutoPlay() As Selverix.Devices.Meter.AutoPlay
        Dim newAutoPlay As Selverix.Devices.Meter.AutoPlay
        newAutoPlay.Enabled = AutoPlayCheckBox.Checked
        ' The combo box index is cast back to the rule enum, the reverse of SetMeterConfiguration.
        newAutoPlay.Rule = CType(AutoPlayRuleComboBox.SelectedIndex, Selverix.Devices.NoiseMeasurement.Rule)
        If AutoPlayEveryDayRadioButton.Checked Then
            ' Writes the same 255 marker that SetMeterConfiguration reads as every day.
            newAutoPlay.Year = 255
            newAutoPlay.Month = 255
            newAutoPlay.Day = 255
        Else
            ' Years after 2000, the reverse of the +2000 when loading.
            newAutoPlay.Year = AutoPlaySpecificDateDateTimePicker.Value.Year - 2000
            newAutoPlay.Month = AutoPlaySpecificDateDateTimePicker.Value.Month
            newAutoPlay.Day = AutoPlaySpecificDateDateTimePicker.Value.Day
        End If
        ' The week byte is always sent as 255. No control sets it.
        newAutoPlay.Week = 255
        newAutoPlay.Hour = AutoPlayTimeDateTimePicker.Value.Hour
        newAutoPlay.Minute = AutoPlayTimeDateTimePicker.Value.Minute
        newAutoPlay.Second = AutoPlayTimeDateTimePicker.Value.Second
        Return newAutoPlay
    End Function

    Private Function GetDeviceSerial() As Selverix.Devices.Meter.DeviceSerial
        Return New Selverix.Devices.Meter.DeviceSerial(MeterSerialTextBox.Text, MicroPhoneSerialTextBox.Text, DoseSerialTextBox.Text)
    End Function

    Private Function GetMeterConfiguration() As Selverix.Devices.Meter.Configuration
        ' The SLM and NDM flags are copied from the downloaded configuration, so they cannot be
        ' changed here. OldMeterConfiguration must be loaded before this is called.
        Return New Selverix.Devices.Meter.Configuration(GetAutoRecord(), GetAutoPlay(), GetDeviceSerial(), OldMeterConfiguration.SLMEnabled, OldMeterConfiguration.NDMEnabled)
    End Function

    Private Sub Protocol_ResponseGetMeterConfiguration(ByVal sender As Object, ByVal e As Selverix.Communication.Responses.ResponseEventArgs)
        ' Accepted only during a download at the MeterConfiguration step. Other replies are
        ' ignored.
        If Status = MyStatus.DownloadMeterSetup AndAlso MeterSetupStep = MeterSetup.MeterConfiguration Then
            RemoveHandler Protocol.ResponseGetMeterConfig, AddressOf Protocol_ResponseGetMeterConfiguration

            UIThread(Me, Sub()
                             ' The baseline is stored before the controls are filled, because
                             ' GetMeterConfiguration reads it when building the comparison value.
                             OldMeterConfiguration = e.Response.Data
                             SetMeterConfiguration(e.Response.Data)

                             DownloadMeterNext()
                         End Sub)
        End If
    End Sub

    Private Sub Protocol_ResponseSetMeterConfiguration(ByVal sender As Object, ByVal e As Selverix.Communication.Responses.ResponseEventArgs)
        ' Accepted only during an update at the MeterConfiguration step. The handler detaches
        ' before queuing ApplyMeterConfiguration.
        If Status = MyStatus.UpdateMeterSetup AndAlso MeterSetupStep = MeterSetup.MeterConfiguration Then
            RemoveHandler Protocol.ResponseSetMeterConfig, AddressOf Protocol_ResponseSetMeterConfiguration

            UIThread(Me, Sub()
                             ApplyMeterConfiguration()
                         End Sub)
        End If
    End Sub

    Private Sub MeterAutoLoggingCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MeterAutoLoggingCheckBox.CheckedChanged
        ' The interval controls are enabled only while automatic logging is ticked.
        MeterAutoLoggingGroupBox.Enabled = MeterAutoLoggingCheckBox.Checked
    End Sub

    Private Sub AutoPlayCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles AutoPlayCheckBox.CheckedChanged
        AutoPlayGroupBox.Enabled = AutoPlayCheckBox.Checked
    End Sub

    Private Sub DeviceSerialTextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles DoseSerialTextBox.KeyPress, MicroPhoneSerialTextBox.KeyPress, MeterSerialTextBox.KeyPress
        ' Typed lowercase letters are turned into uppercase. Uppercase letters, digits and
        ' Backspace pass unchanged, and any other key is swallowed by setting Handled.
        Select Case e.KeyChar
            Case "a"c To "z"c
                e.KeyChar = UCase(e.KeyChar)
            Case "A"c To "Z"c
            Case "0"c To "9"c
            Case ControlChars.Back
            Case Else
                e.Handled = True
        End Select
    End Sub

#End Region

#Region "Noise Dose"
    Private ReadOnly Property IsNoiseDoseConfigChanged() As Boolean
        Get
            ' An array not loaded yet counts as unchanged, so no noise dose request is sent.
            If OldNoiseDoseConfiguration Is Nothing OrElse NoiseDoseConfiguration Is Nothing Then Return False

            ' Exactly seven entries, indices 0 to 6, are compared with the Configuration type's =
            ' operator. The first difference returns true.
            For i As Integer = 0 To 6
                If Not OldNoiseDoseConfiguration(i) = NoiseDoseConfiguration(i) Then Return True
            Next
            Return False
        End Get
    End Property

    Private Function IsNoiseDoseConfigOK(ByVal config As Selverix.Devices.NoiseMeasurement.Configuration) As Boolean
        ' Range and SPL frequency weight must each be 0 to 2, and time weight 0 to 3. Any value
        ' outside fails the whole entry.
        If (Not config.Range < 0 AndAlso Not config.Range > 2) AndAlso (Not config.FrequencyWeightSPL < 0 AndAlso Not config.FrequencyWeightSPL > 2) Then
            If Not config.TimeWeight < 0 AndAlso Not config.TimeWeight > 3 Then

                ' FirstOrDefault returns Nothing when no combo box item has the value. So the
                ' exchange rate, peak weight and duration must each be a value the matching combo
                ' box can show.
                If DoseExchangeRateItem.FirstOrDefault(Function(item As ComboBoxItem) item.Value = config.DoseExchangeRate) IsNot Nothing Then
                    If DoseFrequencyWeightPeakItem.FirstOrDefault(Function(item As ComboBoxItem) item.Value = config.DoseFrequencyWeightPeak) IsNot Nothing Then
                        If DoseSpecificDurationItem.FirstOrDefault(Function(item As ComboBoxItem) item.Value = config.DoseDuration) IsNot Nothing Then
                            Return True
                        End If
                    End If
                End If
            End If
        End If
        Return False
    End Function

    Private Function IsNoiseDoseConfigOK(ByVal config As Selverix.Devices.NoiseMeasurement.Configuration()) As Boolean
        ' A missing array, or one whose length is not exactly seven, fails.
        If config IsNot Nothing AndAlso config.Length = 7 Then
            For i As Integer = 0 To 6
                ' Each entry's Rule must equal its position, so entry 3 must carry Rule 3, and
                ' each entry must pass the single-entry check. The empty Then branch lets the loop
                ' go on only when both hold.
                If config(i).Rule = i AndAlso IsNoiseDoseConfigOK(config(i)) Then
                Else
                    Return False
                End If
            Next
        Else
            Return False
        End If
        Return True
    End Function

#End Region

End Class
