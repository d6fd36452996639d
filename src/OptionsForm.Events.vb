' Fills the options dialog from application settings and, when the meter is online, starts reading
' the meter's setup one MeterSetup step at a time. Status carries the flow: it stays Initialize
' until Load ends, moves to DownloadMeterSetup or UpdateMeterSetup while the meter is being read
' or written, and returns to Normal. Each Apply step copies the edited values into an Old* field
' and moves on through UpdateMeterNext, and EndUpdate finishes with Normal. OK differs from Apply
' only by setting CloseAfterApply first, and closing stops the clock timer and calls
' RemoveHandlerFromProtocol.
Imports Selverix.Devices.Communication

Imports System.ComponentModel
Imports Selverix.Communication

Partial Public Class OptionsForm
    Inherits System.Windows.Forms.Form

#Region "   Private variables"


    ''' <summary>
    ''' FirstStep and Alarm are both 0, so a download started at FirstStep begins at Alarm; the rest
    ''' count on from there, giving Offset 1, DateTime 2, MeterConfiguration 3 and DoseSetup 4.
    ''' </summary>
    Private Enum MeterSetup
        FirstStep = 0
        [Alarm] = 0
        [Offset]
        [DateTime]
        MeterConfiguration
        [DoseSetup]
    End Enum

    ''' <summary>
    ''' Sound data from the meter. Nothing in this dialog adds to it; the link going down clears it.
    ''' </summary>
    Private ReadOnly CobraSoundLevelMeterDataReceiver As New List(Of Selverix.Devices.SoundMeasurement.SoundLevelDataset)

#End Region

#Region "   Controls"

#End Region

    Private Sub OptionsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Mono reads the resource TreeNodes without their Name, which the lookups below use.
        With OptionsTreeView.Nodes
            ' These indexes follow the designer's node order and must run before the removal below
            ' and before any AfterSelect lookup by name; if the nodes are reordered, the names
            ' land on the wrong nodes.
            .Item(0).Name = "GeneralNode" : .Item(0).Nodes(0).Name = "SoundLevelNode"
            .Item(1).Name = "MeterNode" : .Item(1).Nodes(0).Name = "MeterGeneralNode"
            .Item(1).Nodes(1).Name = "DoseSetupNode" : .Item(1).Nodes(2).Name = "ManufactureNode"
        End With
        If My.Settings.ManufactureMode = False Then
            ' Once removed, Nodes("ManufactureNode") yields Nothing in AfterSelect, so the
            ' manufacture branch there never matches and ManufacturePanel is not shown.
            OptionsTreeView.Nodes("MeterNode").Nodes.Item("ManufactureNode").Remove()
        End If

        With DoseFrequencyWeightPeakComboBox
            .ValueMember = "Value"
            .DisplayMember = "Text"
            ' The members are set before DataSource, so each item's Text is shown and its Value is
            ' used as soon as the list is bound.
            .DataSource = DoseFrequencyWeightPeakItem
        End With

        With DoseSpecificDurationComboBox
            .ValueMember = "Value"
            .DisplayMember = "Text"
            .DataSource = DoseSpecificDurationItem
        End With

        With DoseExchangeRateComboBox
            .ValueMember = "Value"
            .DisplayMember = "Text"
            .DataSource = DoseExchangeRateItem
        End With

        ' Edit rights per rule, in DoseRuleComboBox order: the six standards fix their weighting,
        ' exchange rate and levels; the User rule leaves everything to the user.
        Dim standardRule As New Selverix.Devices.NoiseMeasurement.ConfigEditState With {.Range = True, .FrequencyWeightPeak = True, .SPLMin = True, .SPLMax = True, .PeakMax = True, .Dose = True, .Ln = True, .LEQ = True, .SEL = True, .LEP = True, .TWA = True, .LAVG = True}
        Dim userRule As Selverix.Devices.NoiseMeasurement.ConfigEditState = standardRule
        With userRule
            .FrequencyWeightSPL = True
            .TimeWeight = True
            .ExchangeRate = True
            .ThresholdLevel = True
            .CriterionLevel = True
        End With
        ' Seven entries, one per DoseRuleComboBox rule, which is why ApplyDoseSetup loops over
        ' indexes 0 to 6.
        NoiseDoseConfigEditState = {standardRule, standardRule, standardRule, standardRule, standardRule, standardRule, userRule}

        ' The picker needs a whole DateTime, so today's date is combined with the interval's
        ' hours, minutes and seconds, and only the time part is used.
        PcAutoRecordSoundIntervalDateTimePicker.Value = New DateTime(Now.Year, Now.Month, Now.Day, My.Settings.AutoStoreInterval.Hours, My.Settings.AutoStoreInterval.Minutes, My.Settings.AutoStoreInterval.Seconds)

        RealTimeSoundGraphColorPictureBox.BackColor = My.Settings.RealtimeSoundGraphColor
        ' NumericUpDown.Value throws if the stored setting lies outside the control's Minimum and
        ' Maximum.
        RealTimeSoundGraphYScaleMinNumericUpDown.Value = CType(My.Settings.RealtimeSoundGraphYScaleMin, Decimal)
        RealTimeSoundGraphYScaleMaxNumericUpDown.Value = CType(My.Settings.RealtimeSoundGraphYScaleMax, Decimal)

        RecordedSoundGraphColorPictureBox.BackColor = My.Settings.RecordedSoundGraphColor
        RecordedSoundGraphYScaleAutoCheckBox.Checked = My.Settings.RecordedSoundGraphYScaleAuto
        RecordedSoundGraphYScaleMinNumericUpDown.Value = CType(My.Settings.RecordedSoundGraphYScaleMin, Decimal)
        RecordedSoundGraphYScaleMaxNumericUpDown.Value = CType(My.Settings.RecordedSoundGraphYScaleMax, Decimal)

        SynchronizeWithComputerTimeCheckBox.Checked = My.Settings.SynchronizeMeterWithPcTime

        ' Offline there is nothing to read, so Status moves straight from Initialize to Normal and
        ' the dialog unlocks.
        If IsOnline Then

            DownloadMeterSetup()

        Else
            Status = MyStatus.Normal
        End If

        DateTimeTimer.Start()

        ' Selecting the first node raises AfterSelect, which brings PcSoundLevelPanel to the
        ' front.
        OptionsTreeView.SelectedNode = OptionsTreeView.Nodes.Item(0)

    End Sub

    Private Sub OptionsForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The timer is stopped here because Load started it.
        DateTimeTimer.Stop()
        RemoveHandlerFromProtocol()
    End Sub

    Private Sub OptionsTreeView_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles OptionsTreeView.AfterSelect
        ' A parent node and its first child show the same panel, so choosing either the heading or
        ' its first entry gives the same page.
        If e.Node Is OptionsTreeView.Nodes("GeneralNode") OrElse e.Node Is OptionsTreeView.Nodes("GeneralNode").Nodes("SoundLevelNode") Then
            PcSoundLevelPanel.BringToFront()
        ElseIf e.Node Is OptionsTreeView.Nodes("MeterNode") OrElse e.Node Is OptionsTreeView.Nodes("MeterNode").Nodes("MeterGeneralNode") Then
            MeterGeneralPanel.BringToFront()
        ElseIf e.Node Is OptionsTreeView.Nodes("MeterNode").Nodes("DoseSetupNode") Then
            DoseSetupPanel.BringToFront()
        ElseIf e.Node Is OptionsTreeView.Nodes("MeterNode").Nodes("ManufactureNode") Then
            ManufacturePanel.BringToFront()
        End If
    End Sub

    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' Apply button clicks leave this flag alone, so only OK asks for the dialog to close once
        ' applying ends.
        CloseAfterApply = True
        Apply()
    End Sub

    Private Sub CancelButton__Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton_.Click
        Me.Close()
    End Sub

    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
        Apply()
    End Sub

#Region "   Update arguments"

    Private Sub ApplySoundLevelAlarm()
        ' The alarm levels now on screen become the last-known alarm, and then the next update
        ' step starts.
        OldAlarm.SPL = New Selverix.Devices.SoundMeasurement.SoundLevel(Convert.ToDouble(SplAlarmNumericUpDown.Value))
        OldAlarm.Peak = New Selverix.Devices.SoundMeasurement.SoundLevel(Convert.ToDouble(PeakAlarmNumericUpDown.Value))

        UpdateMeterNext()
    End Sub

    Private Sub ApplyOffset()
        ' Clone copies the doubles into a new array, so later edits to NowOffset leave the stored
        ' offsets unchanged.
        OldOffset = CType(NowOffset.Clone(), Double(,))

        UpdateMeterNext()
    End Sub

    Private Sub ApplyDateTime()
        ' Clearing both flags marks the edited date and time as sent.
        IsMeterDateChanged = False
        IsMeterTimeChanged = False

        UpdateMeterNext()
    End Sub

    Private Sub ApplyMeterConfiguration()
        OldMeterConfiguration = GetMeterConfiguration()
        UpdateMeterNext()
    End Sub

    Private Sub ApplyDoseSetup()
        Dim i As Integer
        ' Each of the seven dose rules is cloned and cast back to Configuration before it is
        ' stored as that rule's last-known setup.
        For i = 0 To 6 Step 1
            OldNoiseDoseConfiguration(i) = CType(NoiseDoseConfiguration(i).Clone(), Selverix.Devices.NoiseMeasurement.Configuration)
        Next

        UpdateMeterNext()
    End Sub

    Private Sub EndUpdate()
        Status = MyStatus.Normal

        ' These flags are cleared here as well, so they end up False after every update.
        IsMeterDateChanged = False
        IsMeterTimeChanged = False
    End Sub

#End Region

#Region "   DownloadMeterSetup"

    Private Sub RefreshMeterSetup()
        DownloadMeterSetup()
    End Sub

    ''' <summary>
    ''' Moves the running download on to the given step.
    ''' </summary>
    Private Sub SetMeterSetup(ByVal [step] As MeterSetup)
        ' Only a running download moves on to a step; in any other Status the call does nothing,
        ' so after SetOfflineUi has set Normal a late step starts nothing.
        Select Case Status
            Case MyStatus.DownloadMeterSetup
                MeterSetupStep = DownloadMeterSetup([step])
        End Select
    End Sub

    ''' <summary>
    ''' A reconnected meter may hold other settings, or none were read yet: read them all again.
    ''' </summary>
    Private Sub SetOnlineUi()
        RefreshMeterSetup()
    End Sub

    ''' <summary>
    ''' A download or update can't go on; Normal unlocks the dialog and, being offline, disables
    ''' the meter panels.
    ''' </summary>
    Private Sub SetOfflineUi()
        Status = MyStatus.Normal
    End Sub

    Private Sub GetDeviceDateTime()
        Protocol.SendRequest(New Selverix.Devices.Communication.Requests.Request(RequestCommand.GetDateTime))
    End Sub

    ''' <summary>
    ''' Initialize, the state until Load, is not Normal, so no handler writes meter values while the
    ''' form is built. Any state other than Normal locks the whole dialog and shows the wait cursor.
    ''' </summary>
    Private Enum MyStatus
        ''' <summary>
        ''' Being 0, Initialize is the value an unassigned MyStatus field holds.
        ''' </summary>
        Initialize = 0
        Normal
        DownloadMeterSetup
        UpdateMeterSetup
    End Enum

#End Region

End Class
