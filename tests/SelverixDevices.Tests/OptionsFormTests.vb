Imports System.Diagnostics
Imports Program = Selverix.Devices.My
Imports Selverix.Devices.Communication

''' <summary>
''' The Options dialog against the meter stand-in on a socat pty pair of its own. Needs the stand-in
''' built and the pty shim in LD_PRELOAD: eval "$(bash stubs/start-meter.sh build)".
''' </summary>
Public Class OptionsFormTests
    Implements IDisposable

    ''' <summary>
    ''' Line is the socat pty pair and MeterStandIn the meter process. Dispose kills both.
    ''' </summary>
    Private ReadOnly Line, MeterStandIn As Process
    Private ReadOnly Link As String = "/tmp/selverix-options-" & Guid.NewGuid().ToString("N").Substring(0, 8)
    Private ReadOnly Meter As New Selverix.Devices.Meter
    ''' <summary>
    ''' Every dialog opened, including those replaced by Apply, is kept here so Dispose can dispose
    ''' it.
    ''' </summary>
    Private ReadOnly Forms As New List(Of OptionsForm)
    ''' <summary>The set requests the meter answered, in order.</summary>
    Private ReadOnly Sent As New List(Of String)

    Public Sub New()
        Dim started As Process() = StartMeter(Link, Link & "-pc")
        Line = started(0)
        MeterStandIn = started(1)
        ' Turns each answered set request into its RequestCommand name, for example
        ' "SetAlarmSetting". Only the five set responses below are hooked, so no other traffic is
        ' recorded.
        Dim record As EventHandler(Of Selverix.Communication.Responses.ResponseEventArgs) = Sub(sender, e) Sent.Add(CType(e.Response.Command, RequestCommand).ToString())
        With Meter.Protocol
            AddHandler .ResponseSetAlarmSetting, record
            AddHandler .ResponseSetOffsetSettings, record
            AddHandler .ResponseSetDateTime, record
            AddHandler .ResponseSetMeterConfig, record
            AddHandler .ResponseSetNoiseConfig, record
        End With
        ' Each test starts with the manufacture node hidden and without PC time sync. Dispose's
        ' Reload restores the saved values.
        Program.Settings.ManufactureMode = False
        Program.Settings.SynchronizeMeterWithPcTime = False
    End Sub

    ''' <summary>
    ''' Opens the dialog as the main window does (without ShowDialog) and waits for its download.
    ''' </summary>
    Private Function Open() As OptionsForm
        Dim form As New OptionsForm
        Forms.Add(form)
        form.Initialize(Meter)
        form.Show()
        ' The OK button being enabled is the sign that the dialog finished reading the meter.
        Assert.True(Pump(Function() form.OkButton.Enabled))
        Return form
    End Function

    ''' <summary>
    ''' Apply must be enabled, meaning something changed. After the click, the test waits for the OK
    ''' button, checks that Apply is disabled again, and opens a fresh dialog so the values checked
    ''' come back from the meter.
    ''' </summary>
    Private Function Apply(form As OptionsForm) As OptionsForm
        Assert.True(form.ApplyButton.Enabled)
        form.ApplyButton.PerformClick()
        Assert.True(Pump(Function() form.OkButton.Enabled))
        Assert.False(form.ApplyButton.Enabled)
        Return Open()
    End Function

    <Fact>
    Public Sub Open_ShowsTheMetersSettingsAndSwitchesPanels()
        Connect(Meter, Link & "-pc")
        Dim form As OptionsForm = Open()
        ' These alarm values come from the meter process, not from the PC settings.
        Assert.Equal({85D, 135D}, {form.SplAlarmNumericUpDown.Value, form.PeakAlarmNumericUpDown.Value})
        Assert.Equal("SLM20240001", form.MeterSerialTextBox.Text)
        Assert.True(form.AutoPlayEveryDayRadioButton.Checked)
        ' The first rule (OSHA): its criterion and exchange rate, and the fields a standard fixes.
        Assert.Equal(0, form.DoseRuleComboBox.SelectedIndex)
        Assert.Equal(90D, form.DoseCriterionNumericUpDown.Value)
        Assert.Equal(5, form.DoseExchangeRateComboBox.SelectedValue)
        Assert.False(form.DoseCriterionNumericUpDown.Enabled)
        ' Rule 6 is editable, unlike rule 0, and its criterion starts at 85.
        form.DoseRuleComboBox.SelectedIndex = 6
        Assert.True(form.DoseCriterionNumericUpDown.Enabled)
        Assert.Equal(85D, form.DoseCriterionNumericUpDown.Value)
        Assert.Equal(Date.Today, form.MeterDateDateTimePicker.Value.Date)
        Assert.False(form.ApplyButton.Enabled)

        Dim meterNode As TreeNode = form.OptionsTreeView.Nodes("MeterNode")
        ' Nodes(key) looks up by node name and returns Nothing when no node has that name, so the
        ' manufacture node is absent.
        Assert.Null(meterNode.Nodes("ManufactureNode"))
        form.OptionsTreeView.SelectedNode = meterNode.Nodes("DoseSetupNode")
        ' Selecting a node brings its panel to child index 0, the front of the panel's z-order.
        Assert.Equal(0, form.OptionsPanel.Controls.GetChildIndex(form.DoseSetupPanel))
        form.OptionsTreeView.SelectedNode = meterNode
        Assert.Equal(0, form.OptionsPanel.Controls.GetChildIndex(form.MeterGeneralPanel))

        Program.Settings.ManufactureMode = True
        ' Only a dialog opened after the setting changes shows the manufacture node.
        Assert.NotNull(Open().OptionsTreeView.Nodes("MeterNode").Nodes("ManufactureNode"))
    End Sub

    <Fact>
    Public Sub Ok_SavesThePcSettingsAndCloses()
        Connect(Meter, Link & "-pc")
        ' Set before opening and never touched, so after OK it must still be red.
        Program.Settings.RecordedSoundGraphColor = Color.Red
        Dim form As OptionsForm = Open()
        ' The picker's time of day is the interval, here 7 s.
        form.PcAutoRecordSoundIntervalDateTimePicker.Value = Date.Today.AddSeconds(7)
        form.RecordedSoundGraphYScaleMaxNumericUpDown.Value = 111.5D
        form.OkButton.PerformClick()
        Assert.True(Pump(Function() form.IsDisposed))
        Assert.Equal(TimeSpan.FromSeconds(7), Program.Settings.AutoStoreInterval)
        Assert.Equal(111.5, Program.Settings.RecordedSoundGraphYScaleMax)
        Assert.Equal(Color.Red, Program.Settings.RecordedSoundGraphColor)
        ' Only PC settings changed, so OK sent nothing to the meter.
        Assert.Empty(Sent)
        ' Kept over Exit (My.Settings' save, then its load): a setting never changed keeps its default.
        Program.Settings.Save()
        Program.Settings.Reload()
        Assert.Equal(TimeSpan.FromSeconds(7), Program.Settings.AutoStoreInterval)
        Assert.Equal(60, Program.Settings.RealtimeSoundGraphTimeWidth)
        ' Reset followed by Save writes the defaults back, so the changed values do not carry into
        ' later runs.
        Program.Settings.Reset()
        Program.Settings.Save()
    End Sub

    <Fact>
    Public Sub Apply_SendsOnlyTheChangedGroupsAndTheMeterKeepsThem()
        Connect(Meter, Link & "-pc")
        Dim form As OptionsForm = Open()
        form.PeakAlarmNumericUpDown.Value = 128D
        form = Apply(form)
        ' Only the alarm group changed, so exactly one set request went out.
        Assert.Equal({"SetAlarmSetting"}, Sent)
        Assert.Equal(128D, form.PeakAlarmNumericUpDown.Value)

        Sent.Clear()
        form.DoseRuleComboBox.SelectedIndex = 6
        form.DoseCriterionNumericUpDown.Value = 87D
        form.OffsetFrequencyWeightComboBox.SelectedIndex = 1
        form.OffsetRangeComboBox.SelectedIndex = 2
        ' Range 2's offset is kept before range 0 is edited, to check later that range 2 stayed as
        ' it was.
        Dim otherRange As Decimal = form.OffsetNumericUpDown.Value
        form.OffsetRangeComboBox.SelectedIndex = 0
        form.OffsetNumericUpDown.Value = 1.5D
        form.MeterAutoLoggingCheckBox.Checked = True
        ' Over 214 s, whose ticks no longer fit in an Integer.
        form.MeterAutoRecordIntervalDateTimePicker.Value = Date.Today.AddSeconds(301)
        ' As the user: through the picker's own Value, not the program's.
        CType(form.MeterDateDateTimePicker, DateTimePicker).Value = Date.Today.AddDays(10)
        form = Apply(form)
        ' The alarm group is not sent again, and the four changed groups go out in this order.
        Assert.Equal({"SetOffsetSettings", "SetDateTime", "SetMeterConfig", "SetNoiseConfig"}, Sent)
        ' Selecting rule 6 again shows the criterion the meter now holds, 87.
        form.DoseRuleComboBox.SelectedIndex = 6
        Assert.Equal(87D, form.DoseCriterionNumericUpDown.Value)
        form.OffsetFrequencyWeightComboBox.SelectedIndex = 1
        form.OffsetRangeComboBox.SelectedIndex = 0
        Assert.Equal(1.5D, form.OffsetNumericUpDown.Value)
        ' Only the selected range takes the edit.
        form.OffsetRangeComboBox.SelectedIndex = 2
        Assert.Equal(otherRange, form.OffsetNumericUpDown.Value)
        Assert.True(form.MeterAutoLoggingCheckBox.Checked)
        Assert.Equal(New TimeSpan(0, 5, 1), form.MeterAutoRecordIntervalDateTimePicker.Value.TimeOfDay)
        Assert.Equal(Date.Today.AddDays(10), form.MeterDateDateTimePicker.Value.Date)
    End Sub

    <Fact>
    Public Sub DoseRules_ExportAndImportBack_OtherFileOrBadRuleRefused()
        Connect(Meter, Link & "-pc")
        Dim form As OptionsForm = Open()
        form.DoseRuleComboBox.SelectedIndex = 6
        form.DoseCriterionNumericUpDown.Value = 87D
        Dim rules As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".dose")
        ' The file dialogs start in the saved folder (Mono's default, the desktop, may not exist).
        Program.Settings.NoiseConfigSaveFolder = Path.GetTempPath()
        ' Export writes the rules to the temp file with no message. Import then brings back 87
        ' over the 88 typed in between.
        Assert.Empty(Answering(Sub() form.DoseSetupExportButton.PerformClick(), rules))
        form.DoseCriterionNumericUpDown.Value = 88D
        Assert.Empty(Answering(Sub() form.DoseSetupImportButton.PerformClick(), rules))
        Assert.Equal(87D, form.DoseCriterionNumericUpDown.Value)

        Dim other As String = Path.GetTempFileName()
        File.WriteAllText(other, "not dose rules")
        ' A file with an unknown format raises exactly one message and leaves the criterion as it
        ' was. Apply stays enabled for the edits still pending.
        Assert.Equal({Selverix.Text.UnknownFileFormat}, Answering(Sub() form.DoseSetupImportButton.PerformClick(), other))
        Assert.Equal(87D, form.DoseCriterionNumericUpDown.Value)
        Assert.True(form.ApplyButton.Enabled)

        ' The right header with a bad rule inside: the first rule's Range (after the 14-byte header) is 7.
        Dim bytes() As Byte = File.ReadAllBytes(rules)
        bytes(15) = 7
        ' The altered copy overwrites the other file, and the criterion is set to 86 first so that
        ' any partial import would show.
        File.WriteAllBytes(other, bytes)
        form.DoseCriterionNumericUpDown.Value = 86D
        Assert.Equal({Selverix.Text.GetFileDataErrorMessage(other, Nothing)}, Answering(Sub() form.DoseSetupImportButton.PerformClick(), other))
        ' Switching to rule 0 and back to rule 6 reloads rule 6, showing that the bad file changed
        ' nothing.
        form.DoseRuleComboBox.SelectedIndex = 0
        form.DoseRuleComboBox.SelectedIndex = 6
        Assert.Equal(86D, form.DoseCriterionNumericUpDown.Value)
        File.Delete(rules)
        File.Delete(other)
    End Sub

    <Fact>
    Public Sub Offline_MeterPanelsDisabledAndPcSettingsApplied()
        ' No Connect here: the meter is offline, so its panels are disabled, while PC settings
        ' still apply at once.
        Dim form As OptionsForm = Open()
        Assert.False(form.MeterGeneralPanel.Enabled)
        Assert.False(form.DoseSetupPanel.Enabled)
        form.RealTimeSoundGraphYScaleMinNumericUpDown.Value = 12.5D
        form.ApplyButton.PerformClick()
        Assert.Equal(12.5, Program.Settings.RealtimeSoundGraphYScaleMin)
        Assert.False(form.ApplyButton.Enabled)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dialogs are disposed first, then the meter. Settings go back to the saved ones, and the
        ' processes and links are removed.
        Forms.ForEach(Sub(f) f.Dispose())
        Meter.Dispose()
        ' The settings the tests changed go back to the saved ones.
        Program.Settings.Reload()
        StopMeter({MeterStandIn, Line}, Link & "-pc", Link & "-meter")
    End Sub
End Class
