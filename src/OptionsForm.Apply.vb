' Ties the options form to a meter, sets which controls are enabled from the form's status and the
' meter's online state, and applies the edited settings. Initialize must run first to store the
' meter and call AddHandlerToProtocol. Until then, Protocol and IsOnline return Nothing and False.
' Apply writes PC-side values into My.Settings, passes the new auto-store interval and graph
' refresh to other forms, then either calls UpdateMeterSetup when online or, when offline, closes
' the form or re-evaluates the Apply button. The two busy statuses disable the whole form, and
' Normal re-enables it.
Option Strict On
Option Explicit On

Imports Selverix.Devices.SoundMeasurement
Imports Mithras.Controls

Partial Public Class OptionsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Peak weighting choices pair display text with a DoseFrequencyWeight value; only C and Z are
    ''' offered.
    ''' </summary>
    Private Shared ReadOnly DoseFrequencyWeightPeakItem As ComboBoxItem() = _
        New ComboBoxItem() {New ComboBoxItem("C", DoseFrequencyWeight.C), _
                            New ComboBoxItem("Z", DoseFrequencyWeight.Z)}

    ''' <summary>
    ''' Each value is a duration in minutes, so "2 hours" carries 120 and "24 hours" carries 1440.
    ''' </summary>
    Private Shared ReadOnly DoseSpecificDurationItem As ComboBoxItem() = _
        New ComboBoxItem() {New ComboBoxItem("5 minutes", 5), _
                            New ComboBoxItem("10 minutes", 10), _
                            New ComboBoxItem("15 minutes", 15), _
                            New ComboBoxItem("30 minutes", 30), _
                            New ComboBoxItem("1 hours", 60), _
                            New ComboBoxItem("2 hours", 120), _
                            New ComboBoxItem("4 hours", 240), _
                            New ComboBoxItem("8 hours", 480), _
                            New ComboBoxItem("10 hours", 600), _
                            New ComboBoxItem("12 hours", 720), _
                            New ComboBoxItem("24 hours", 1440)}


    ''' <summary>
    ''' The value is the dB number shown in the text, for example "5 dB" carries 5.
    ''' </summary>
    Private Shared ReadOnly DoseExchangeRateItem As ComboBoxItem() = _
        New ComboBoxItem() {New ComboBoxItem("3 dB", 3), _
                            New ComboBoxItem("4 dB", 4), _
                            New ComboBoxItem("5 dB", 5), _
                            New ComboBoxItem("6 dB", 6)}

#Region "Meter"
    ''' <summary>
    ''' Returns Nothing instead of failing when Initialize has not supplied a meter.
    ''' </summary>
    Private ReadOnly Property Protocol() As Selverix.Devices.Communication.Protocol
        Get
            If Me.Meter Is Nothing Then
                Return Nothing
            End If
            Return Me.Meter.Protocol
        End Get
    End Property

    Private Property Meter() As Selverix.Devices.Meter
    ''' <summary>
    ''' Meter is stored before AddHandlerToProtocol runs, so that call can already reach Me.Meter.
    ''' </summary>
    Public Sub Initialize(ByVal meterDevice As Selverix.Devices.Meter)
        Me.Meter = meterDevice
        Me.AddHandlerToProtocol()
    End Sub
#End Region

#Region "Status"

    ''' <summary>
    ''' False both when there is no meter and when the protocol reports offline, so an uninitialised
    ''' form behaves as offline.
    ''' </summary>
    Private ReadOnly Property IsOnline() As Boolean
        Get
            If Me.Protocol Is Nothing Then
                Return False
            End If
            Return Me.Protocol.IsOnline
        End Get
    End Property

    ''' <summary>
    ''' Each assignment reapplies control states at once, even if the value is unchanged, so setting
    ''' Normal again refreshes the Apply button.
    ''' </summary>
    Private Property Status() As MyStatus
        Get
            Return Me._Status
        End Get
        Set(ByVal Value As MyStatus)
            _Status = Value
            Select Case Value
                ' AllEnabled switches ApplyButton on first, and the next step narrows it to
                ' IsChanged, so this order matters.
                Case MyStatus.Normal
                    'All enabled
                    Me.AllEnabled = True

                    'ApplyButton
                    Me.ApplyButton.Enabled = Me.IsChanged

                    'Meter
                    Me.MeterEnabled = Me.IsOnline
                    ' AndAlso stops before Me.Meter.Information is read when offline, which also
                    ' covers a Nothing meter.
                    Me.SoundLevelEnabled = Me.IsOnline AndAlso Me.Meter.Information.SLMEnabled
                    Me.MeterCursor = Cursors.Default

                    'Form
                    Me.Cursor = Cursors.Default
                ' Both busy states disable the tree, panels and all three buttons, so no edit or
                ' second apply can start mid-transfer. Normal must be set afterwards to re-enable
                ' them.
                Case MyStatus.DownloadMeterSetup
                    'All disabled
                    Me.AllEnabled = False

                    'Form
                    Me.Cursor = Cursors.WaitCursor
                Case MyStatus.UpdateMeterSetup
                    'All disabled
                    Me.AllEnabled = False

                    'Form
                    Me.Cursor = Cursors.WaitCursor
            End Select
        End Set
    End Property

    Private WriteOnly Property SoundLevelEnabled() As Boolean
        Set(ByVal Value As Boolean)
            Me.MeterAutoLoggingCheckBox.Enabled = Value
            Me.MeterAutoLoggingGroupBox.Enabled = Value
        End Set
    End Property

    Private WriteOnly Property MeterEnabled() As Boolean
        Set(ByVal Value As Boolean)
            'MeterGeneralPanel
            Me.MeterGeneralPanel.Enabled = Value
            'DoseSetupPanel
            Me.DoseSetupPanel.Enabled = Value
            'ManufacturePanel
            Me.ManufacturePanel.Enabled = Value
        End Set
    End Property

    Private WriteOnly Property MeterCursor() As Cursor
        Set(ByVal value As Cursor)
            Me.MeterGeneralPanel.Cursor = value
            Me.DoseSetupPanel.Cursor = value
            Me.ManufacturePanel.Cursor = value
        End Set
    End Property

    Private WriteOnly Property AllEnabled() As Boolean
        Set(ByVal value As Boolean)
            'Tree
            Me.OptionsTreeView.Enabled = value
            'Panels
            Me.OptionsPanel.Enabled = value
            'Buttons
            Me.OkButton.Enabled = value
            Me.CancelButton_.Enabled = value
            Me.ApplyButton.Enabled = value
        End Set
    End Property
#End Region

#Region "Changed"
    Private ReadOnly Property IsPcOptionsChanged() As Boolean
        Get
            'SoundLevel
            Return Me.IsPcSoundLevelChanged
        End Get
    End Property

    ''' <summary>
    ''' Meter changes count only while online and in Normal status. Or, not OrElse, is used, so
    ''' every check runs.
    ''' </summary>
    Private ReadOnly Property IsMeterOptionsChanged() As Boolean
        Get
            Return Me.IsOnline AndAlso _
                Me.Status = OptionsForm.MyStatus.Normal AndAlso _
                (Me.IsAlarmChanged Or _
                 Me.IsOffsetChanged Or _
                 Me.IsMeterDateTimeChanged Or _
                 Me.SynchronizeWithComputerTimeCheckBox.Checked <> My.Settings.SynchronizeMeterWithPcTime Or _
                 Me.IsMeterConfigChanged Or _
                 Me.IsNoiseDoseConfigChanged)
        End Get
    End Property

    Private ReadOnly Property IsChanged() As Boolean
        Get
            ' Gates the Apply button, combining the PC sound-level check with the meter checks.
            Return Me.IsPcSoundLevelChanged Or Me.IsMeterOptionsChanged
        End Get
    End Property

#End Region

#Region "Save"
    Private Sub Apply()
        'PC
        Dim pcAutoLoggingChanged As Boolean = Me.IsPcAutoLoggingChanged
        ' Both flags are read before My.Settings is overwritten. IsPcAutoLoggingChanged compares
        ' the picker against the stored interval, so reading it after the write below would give
        ' False.
        Dim updatePcLogDatasetGraph As Boolean = Me.IsSoundLogGraphChanged
        ' Only the hour, minute and second of the picker value are kept; a picker showing 00:01:30
        ' stores a 90-second interval.
        My.Settings.AutoStoreInterval = New TimeSpan(Me.PcAutoRecordSoundIntervalDateTimePicker.Value.Hour, Me.PcAutoRecordSoundIntervalDateTimePicker.Value.Minute, Me.PcAutoRecordSoundIntervalDateTimePicker.Value.Second)

        My.Settings.RealtimeSoundGraphColor = Me.RealTimeSoundGraphColorPictureBox.BackColor
        My.Settings.RealtimeSoundGraphYScaleMin = CDbl(Me.RealTimeSoundGraphYScaleMinNumericUpDown.Value)
        My.Settings.RealtimeSoundGraphYScaleMax = CDbl(Me.RealTimeSoundGraphYScaleMaxNumericUpDown.Value)

        My.Settings.RecordedSoundGraphColor = Me.RecordedSoundGraphColorPictureBox.BackColor
        My.Settings.RecordedSoundGraphYScaleAuto = Me.RecordedSoundGraphYScaleAutoCheckBox.Checked
        My.Settings.RecordedSoundGraphYScaleMin = CDbl(Me.RecordedSoundGraphYScaleMinNumericUpDown.Value)
        My.Settings.RecordedSoundGraphYScaleMax = CDbl(Me.RecordedSoundGraphYScaleMaxNumericUpDown.Value)

        If pcAutoLoggingChanged AndAlso MainForm.IsAutoRecordActive Then
            ' TotalSeconds is converted to whole seconds, for example 90, and is pushed only while
            ' auto recording is running.
            MainForm.AutoStore.Interval = CInt(My.Settings.AutoStoreInterval.TotalSeconds)
        End If

        If updatePcLogDatasetGraph Then
            ' The graph is redrawn only if the data form exists, is not disposed and is currently
            ' showing its graph.
            If SoundDatasetsGetter.SoundDataForm IsNot Nothing AndAlso _
               Not SoundDatasetsGetter.SoundDataForm.IsDisposed AndAlso _
               SoundDatasetsGetter.SoundDataForm.IsViewingGraph Then
                SoundDatasetsGetter.SoundDataForm.ViewMeterValueGraph()
            End If
        End If

        ' Saved before the meter branch, so the synchronize comparison in IsMeterOptionsChanged no
        ' longer differs afterwards.
        My.Settings.SynchronizeMeterWithPcTime = Me.SynchronizeWithComputerTimeCheckBox.Checked

        'Meter
        If Me.IsOnline Then
            ' When online, the meter setup is sent and this method does not close the form itself.
            Me.UpdateMeterSetup()
        ElseIf Me.CloseAfterApply Then
            ' Offline nothing is sent, so OK closes here.
            Me.Close()
        Else
            ' Offline and staying open, the button is re-evaluated. The PC settings were just
            ' written, so the interval check now finds them equal.
            Me.ApplyButton.Enabled = Me.IsChanged
        End If
    End Sub
#End Region

#Region "Particular Changes"

#Region "PC"
    Private ReadOnly Property IsPcAutoLoggingChanged() As Boolean
        Get
            Dim ts As New TimeSpan(Me.PcAutoRecordSoundIntervalDateTimePicker.Value.Hour, Me.PcAutoRecordSoundIntervalDateTimePicker.Value.Minute, Me.PcAutoRecordSoundIntervalDateTimePicker.Value.Second)
            ' Compares whole seconds, so a stored 60-second interval and a picker showing 00:01:00
            ' count as unchanged.
            Return My.Settings.AutoStoreInterval.TotalSeconds <> ts.TotalSeconds
        End Get
    End Property
#End Region

#End Region
End Class
