' Declares the designer-generated half of the options form: the Windows Forms controls for noise
' dose criteria, dose run duration and measure range, meter date, time and auto-logging, auto-play
' scheduling, and the peak alarm, plus private fields that hold meter, alarm, offset and
' per-standard noise dose settings. The controls are fields only here; creating them, laying them
' out and wiring their events happen outside this file. The Dispose override releases the
' designer's component container before handing off to the base form.
Imports Mithras.Controls

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OptionsForm
    Inherits System.Windows.Forms.Form

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets handler methods in the other half of this partial
    ''' class bind to their events with Handles clauses instead of AddHandler calls.
    ''' </summary>
    Friend WithEvents DoseDoseCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DosePeakMaxCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DoseSplMaxCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DoseSplMinCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents DoseFrequencyWeightPeakComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DoseCriterionNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents DoseThresholdNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents DoseExchangeRateComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DoseTimeWeightComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DoseFrequencyWeightSplComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents DoseCriterionLabel As System.Windows.Forms.Label
    Friend WithEvents DoseThresholdLabel As System.Windows.Forms.Label
    Friend WithEvents DoseFrequencyWeightPeakLabel As System.Windows.Forms.Label
    Friend WithEvents DoseExchangeRateLabel As System.Windows.Forms.Label
    Friend WithEvents DoseTimeWeightLabel As System.Windows.Forms.Label
    Friend WithEvents DoseFrequencyWeightSplLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can update controls
    ''' directly without marshalling.
    ''' </summary>
    Friend WithEvents DateTimeTimer As System.Windows.Forms.Timer
    Friend WithEvents MeterAutoLoggingCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents AutoPlayGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents AutoPlayStartTimeGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents AutoPlayTimeDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents AutoPlayRuleComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MeterAutoLoggingGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents MeterAutoRecordIntervalDateTimePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AutoPlayCheckBox As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' These three pickers are the custom DateTimePickerUser type rather than the standard
    ''' DateTimePicker used for the auto-play time and the auto-record interval.
    ''' </summary>
    Friend WithEvents MeterTimeDateTimePicker As Mithras.Controls.DateTimePickerUser
    Friend WithEvents MeterDateDateTimePicker As Mithras.Controls.DateTimePickerUser
    Friend WithEvents AutoPlaySpecificDateDateTimePicker As Mithras.Controls.DateTimePickerUser
    Friend WithEvents AlarmGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents PeakAlarmNumericUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents PeakAlarmLabel As System.Windows.Forms.Label
    Friend WithEvents DoseRunDurationGroupBox As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Radio buttons that share a parent container are mutually exclusive, so checking one duration
    ''' option unchecks the other.
    ''' </summary>
    Friend WithEvents DoseSpecificDurationRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents DoseStandardDurationRadioButton As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' This specific-date option and the every-day option below form their own exclusive pair.
    ''' </summary>
    Friend WithEvents AutoPlaySpecificDateRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents AutoPlayEveryDayRadioButton As System.Windows.Forms.RadioButton
    Friend WithEvents DoseMeasureRangeLabel As System.Windows.Forms.Label
    Friend WithEvents DoseMeasureRangeComboBox As System.Windows.Forms.ComboBox

#Region "   Noise Meter   "

    ''' <summary>
    ''' Boolean fields start False, so the date, time and close flags in this region are all clear
    ''' until code sets them.
    ''' </summary>
    Private CloseAfterApply As Boolean
    Private _Status As MyStatus
    Private MeterSetupStep As MeterSetup

    Private OldAlarm As Selverix.Devices.Alarm

    ''' <summary>
    ''' Both offset tables are two-dimensional and declared without bounds, so they are Nothing
    ''' until a ReDim or an assignment gives them a size.
    ''' </summary>
    Private OldOffset(,) As Double
    Private NowOffset(,) As Double

    Private _IsMeterDateChanged As Boolean
    Private _IsMeterTimeChanged As Boolean

    Private OldMeterConfiguration As Selverix.Devices.Meter.Configuration

    ''' <summary>
    ''' One Configuration field and one ConfigEditState field is declared for each of seven
    ''' standards: OSHA, MSHA, DoD, ACGIH, ISO 85, ISO 90 and User.
    ''' </summary>
    Private OshaNoiseDoseConfiguration As Selverix.Devices.NoiseMeasurement.Configuration
    Private MshaNoiseDoseConfiguration As Selverix.Devices.NoiseMeasurement.Configuration
    Private DodNoiseDoseConfiguration As Selverix.Devices.NoiseMeasurement.Configuration
    Private AcgihNoiseDoseConfiguration As Selverix.Devices.NoiseMeasurement.Configuration
    Private ISO85NoiseDoseConfiguration As Selverix.Devices.NoiseMeasurement.Configuration
    Private ISO90NoiseDoseConfiguration As Selverix.Devices.NoiseMeasurement.Configuration
    Private UserNoiseDoseConfiguration As Selverix.Devices.NoiseMeasurement.Configuration
    ''' <summary>
    ''' Declared without bounds, this array is Nothing until it is assigned, so indexing it earlier
    ''' throws a NullReferenceException.
    ''' </summary>
    Private DefaultNoiseDoseConfiguration() As Selverix.Devices.NoiseMeasurement.Configuration

    Private OshaNoiseDoseConfigEditState As Selverix.Devices.NoiseMeasurement.ConfigEditState
    Private MshaNoiseDoseConfigEditState As Selverix.Devices.NoiseMeasurement.ConfigEditState
    Private DodNoiseDoseConfigEditState As Selverix.Devices.NoiseMeasurement.ConfigEditState
    Private AcgihNoiseDoseConfigEditState As Selverix.Devices.NoiseMeasurement.ConfigEditState
    Private ISO85NoiseDoseConfigEditState As Selverix.Devices.NoiseMeasurement.ConfigEditState
    Private ISO90NoiseDoseConfigEditState As Selverix.Devices.NoiseMeasurement.ConfigEditState
    Private UserNoiseDoseConfigEditState As Selverix.Devices.NoiseMeasurement.ConfigEditState
    Private NoiseDoseConfigEditState() As Selverix.Devices.NoiseMeasurement.ConfigEditState

    ''' <summary>
    ''' These two Configuration arrays are declared the same way and are also Nothing until
    ''' assigned.
    ''' </summary>
    Private OldNoiseDoseConfiguration() As Selverix.Devices.NoiseMeasurement.Configuration
    Private NoiseDoseConfiguration() As Selverix.Devices.NoiseMeasurement.Configuration


#End Region

    'Component 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the component container throws.
        Try
            ' When disposing is False, the call comes from the finalizer, and other managed
            ' objects must not be touched. In that case, and when no component container was
            ' created, only the base cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
