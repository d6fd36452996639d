' Binds the meter's seven noise-dose rule configurations to the options form and tracks the meter
' connection. The rule combo picks which entry of NoiseDoseConfiguration the dose controls show.
' SetNoiseDoseConfiguration pushes an entry into the controls, and each control's change handler
' writes back into that same entry, but only while the meter is online and the form status is
' Normal. The Get and Set noise-configuration responses are one-shot handlers that only act during
' the DoseSetup step of a meter download or update. Import and export read and write all seven
' entries as one binary file, and nearly every handler ends by refreshing the Apply button from
' IsChanged.
Imports System.IO
Imports Mithras.UIThreadHelper
Imports Selverix.Communication
Imports Selverix.Devices.Meter
Imports Selverix.Devices.NoiseMeasurement
Imports Selverix.Devices.SoundMeasurement
Imports Selverix.IO
Imports Configuration = Selverix.Devices.NoiseMeasurement.Configuration

Partial Public Class OptionsForm
	Inherits Form

#Region "噪音劑量"
#Region "私有函式"
	''' <summary>
	''' Copies one rule's settings into the dose controls, then enables or disables each label and
	''' control from the edit state of the rule selected in DoseRuleComboBox, not from the config
	''' passed in. Several controls are looked up by list position: a Range enum value of 0 selects
	''' the first item, for example. Setting these controls raises their change handlers, which
	''' write the same values back only when online with status Normal.
	''' </summary>
	Private Sub SetNoiseDoseConfiguration(ByVal config As Configuration)
		DoseMeasureRangeComboBox.SelectedIndex = CInt(config.Range)

		DoseFrequencyWeightSplComboBox.SelectedIndex = CInt(config.FrequencyWeightSPL)
		DoseTimeWeightComboBox.SelectedIndex = CInt(config.TimeWeight)
		' The exchange-rate and peak-weight combos are matched by their bound value instead of by
		' list position.
		DoseExchangeRateComboBox.SelectedValue = config.ExchangeRate
		DoseFrequencyWeightPeakComboBox.SelectedValue = CInt(config.FrequencyWeightPeak)

		DoseThresholdNumericUpDown.Value = CDec(config.ThresholdLevel.Value)
		DoseCriterionNumericUpDown.Value = CDec(config.CriterionLevel.Value)

		DoseSplMinCheckBox.Checked = config.SPLMinSelected
		DoseSplMaxCheckBox.Checked = config.SPLMaxSelected
		DosePeakMaxCheckBox.Checked = config.PeakMaxSelected
		DoseDoseCheckBox.Checked = config.DoseSelected
		DoseLnCheckBox.Checked = config.LnSelected
		DoseLeqCheckBox.Checked = config.LEQSelected
		DoseSelCheckBox.Checked = config.SELSelected
		DoseLepCheckBox.Checked = config.LEPSelected
		DoseTwaCheckBox.Checked = config.TWASelected
		DoseLavgCheckBox.Checked = config.LAVGSelected

		' Checking either radio button raises its CheckedChanged. For the specific one, that
		' handler also enables or disables the duration combo.
		If config.SpecificRunningTime Then
			DoseSpecificDurationRadioButton.Checked = True
		Else
			DoseStandardDurationRadioButton.Checked = True
		End If

		DoseSpecificDurationComboBox.SelectedValue = config.RunningTime

		' The edit state is indexed by the rule position, so SelectedIndex must already be 0 or
		' greater when this runs.
		Dim configEditState As ConfigEditState = NoiseDoseConfigEditState(DoseRuleComboBox.SelectedIndex)
		DoseMeasureRangeLabel.Enabled = configEditState.Range
		DoseMeasureRangeComboBox.Enabled = configEditState.Range
		DoseFrequencyWeightSplLabel.Enabled = configEditState.FrequencyWeightSPL
		DoseFrequencyWeightSplComboBox.Enabled = configEditState.FrequencyWeightSPL
		DoseTimeWeightLabel.Enabled = configEditState.TimeWeight
		DoseTimeWeightComboBox.Enabled = configEditState.TimeWeight

		DoseExchangeRateLabel.Enabled = configEditState.ExchangeRate
		DoseExchangeRateComboBox.Enabled = configEditState.ExchangeRate

		DoseFrequencyWeightPeakLabel.Enabled = configEditState.FrequencyWeightPeak
		DoseFrequencyWeightPeakComboBox.Enabled = configEditState.FrequencyWeightPeak

		DoseThresholdLabel.Enabled = configEditState.ThresholdLevel
		DoseThresholdNumericUpDown.Enabled = configEditState.ThresholdLevel
		DoseCriterionLabel.Enabled = configEditState.CriterionLevel
		DoseCriterionNumericUpDown.Enabled = configEditState.CriterionLevel

		DoseSplMinCheckBox.Enabled = configEditState.SPLMin
		DoseSplMaxCheckBox.Enabled = configEditState.SPLMax
		DosePeakMaxCheckBox.Enabled = configEditState.PeakMax

		DoseDoseCheckBox.Enabled = configEditState.Dose
		DoseLnCheckBox.Enabled = configEditState.Ln
		DoseLeqCheckBox.Enabled = configEditState.LEQ
		DoseSelCheckBox.Enabled = configEditState.SEL
		DoseLepCheckBox.Enabled = configEditState.LEP
		DoseTwaCheckBox.Enabled = configEditState.TWA
		DoseLavgCheckBox.Enabled = configEditState.LAVG
	End Sub

	''' <summary>
	''' Handles the meter's reply to a noise-configuration request. It acts only during the
	''' DoseSetup step of a setup download, and it detaches itself so that it runs once per request.
	''' </summary>
	Private Sub Protocol_ResponseGetNoiseConfiguration(ByVal sender As Object, ByVal e As Responses.ResponseEventArgs)
		If Status = MyStatus.DownloadMeterSetup AndAlso _
		  MeterSetupStep = MeterSetup.DoseSetup Then
			RemoveHandler Protocol.ResponseGetNoiseConfig, AddressOf Protocol_ResponseGetNoiseConfiguration
			' The response can arrive off the UI thread, so the work is marshalled before any
			' control is touched.
			UIThread(Me, Sub()
							 ' When no data comes back, the setup step is not advanced, and the
							 ' download stops at this step.
							 If e.Data Is Nothing Then
								 Return
							 End If

							 Dim noiseConfig As Configuration() = CType(e.Data, Configuration())
							 ' The working array is edited by the form. The second array holds a
							 ' clone of each element, kept as the downloaded baseline.
							 NoiseDoseConfiguration = noiseConfig.Clone
							 OldNoiseDoseConfiguration = Array.ConvertAll(noiseConfig, Function(config) CType(config.Clone(), Configuration))
							 ' Selecting index 0 here does not load the controls, because the rule
							 ' handler only does that with status Normal. So the call below does
							 ' it explicitly.
							 If DoseRuleComboBox.SelectedIndex < 0 Then DoseRuleComboBox.SelectedIndex = 0
							 SetNoiseDoseConfiguration(NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex))
							 ' 沒有安靜時間, 不必從 0 開始

							 SetMeterSetup(MeterSetup.DoseSetup + 1)
						 End Sub)
		End If
	End Sub

	''' <summary>
	''' Handles the meter's acknowledgement of a noise-configuration write during the DoseSetup step
	''' of a setup update. It detaches itself, then applies the dose setup on the UI thread.
	''' </summary>
	Private Sub Protocol_ResponseSetNoiseConfiguration(ByVal sender As Object, ByVal e As Responses.ResponseEventArgs)
		If Status = MyStatus.UpdateMeterSetup AndAlso _
		   MeterSetupStep = MeterSetup.DoseSetup Then
			RemoveHandler Protocol.ResponseSetNoiseConfig, AddressOf Protocol_ResponseSetNoiseConfiguration
			UIThread(Me, Sub()
							 ApplyDoseSetup()
						 End Sub)
		End If
	End Sub
#End Region

#Region "i 劑量設定"
	''' <summary>
	''' Loads the chosen rule into the controls. When no rule is selected, it blanks every dose
	''' control and disables the whole group.
	''' </summary>
	Private Sub DoseRuleComboBox_SelectedIndexChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseRuleComboBox.SelectedIndexChanged
		If DoseRuleComboBox.SelectedIndex < 0 Then
			DoseMeasureRangeComboBox.SelectedIndex = -1

			DoseFrequencyWeightSplComboBox.SelectedIndex = -1
			DoseTimeWeightComboBox.SelectedIndex = -1
			DoseExchangeRateComboBox.SelectedIndex = -1
			DoseFrequencyWeightPeakComboBox.SelectedIndex = -1

			' Value is reset first, and then Text is emptied so the box shows nothing instead of
			' 0.
			DoseThresholdNumericUpDown.Value = 0
			DoseThresholdNumericUpDown.Text = ""
			DoseCriterionNumericUpDown.Value = 0
			DoseCriterionNumericUpDown.Text = ""

			DoseSplMinCheckBox.Checked = False
			DoseSplMaxCheckBox.Checked = False
			DosePeakMaxCheckBox.Checked = False
			DoseDoseCheckBox.Checked = False
			DoseLnCheckBox.Checked = False
			DoseLeqCheckBox.Checked = False
			DoseSelCheckBox.Checked = False
			DoseLepCheckBox.Checked = False
			DoseTwaCheckBox.Checked = False
			DoseLavgCheckBox.Checked = False

			DoseStandardDurationRadioButton.Checked = False
			DoseSpecificDurationRadioButton.Checked = False
			DoseSpecificDurationComboBox.SelectedIndex = -1

			DoseSetupGroupBox.Enabled = False
		Else
			' Only loads the selected rule while online and idle. During a download, the response
			' handler loads the controls itself.
			If IsOnline AndAlso Status = MyStatus.Normal Then
				SetNoiseDoseConfiguration(NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex))
			End If
		End If
		' Apply stays enabled only while IsChanged reports a difference.
		ApplyButton.Enabled = IsChanged
	End Sub

	''' <summary>
	''' Writes the combo position back as a MeasureRange, so list order must match the enum order.
	''' The same pattern is used by the frequency-weight and time-weight combos below.
	''' </summary>
	Private Sub DoseMeasureRangeComboBox_SelectedIndexChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseMeasureRangeComboBox.SelectedIndexChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).Range = _
			  CType(DoseMeasureRangeComboBox.SelectedIndex, MeasureRange)
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	Private Sub DoseFrequencyWeightSplComboBox_SelectedIndexChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseFrequencyWeightSplComboBox.SelectedIndexChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).FrequencyWeightSPL = _
			  CType(DoseFrequencyWeightSplComboBox.SelectedIndex, FrequencyWeight)
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	Private Sub DoseTimeWeightComboBox_SelectedIndexChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseTimeWeightComboBox.SelectedIndexChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).TimeWeight = _
			  CType(DoseTimeWeightComboBox.SelectedIndex, TimeWeight)
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	''' <summary>
	''' The exchange rate is stored as the combo's bound value converted to an integer, not as its
	''' position.
	''' </summary>
	Private Sub DoseExchangeRateComboBox_SelectedIndexChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseExchangeRateComboBox.SelectedIndexChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).ExchangeRate = _
			  CInt(DoseExchangeRateComboBox.SelectedValue)
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	''' <summary>
	''' The peak weight comes from the bound value cast to FrequencyWeight, unlike the SPL weight,
	''' which uses the position.
	''' </summary>
	Private Sub DoseFrequencyWeightPeakComboBox_SelectedIndexChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseFrequencyWeightPeakComboBox.SelectedIndexChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).FrequencyWeightPeak = _
			  CType(DoseFrequencyWeightPeakComboBox.SelectedValue, FrequencyWeight)
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	''' <summary>
	''' Converts the decimal spinner value to Double and wraps it in a new SoundLevel for the
	''' selected rule. The criterion handler below does the same.
	''' </summary>
	Private Sub DoseThresholdNumericUpDown_ValueChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseThresholdNumericUpDown.ValueChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).ThresholdLevel = _
			  New SoundLevel( _
				CDbl(DoseThresholdNumericUpDown.Value))
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	Private Sub DoseCriterionNumericUpDown_ValueChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseCriterionNumericUpDown.ValueChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).CriterionLevel = _
			  New SoundLevel( _
				CDbl(DoseCriterionNumericUpDown.Value))
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	''' <summary>
	''' Each statistic checkbox handler below writes its checked state into the matching selection
	''' flag of the selected rule, under the same online-and-Normal guard.
	''' </summary>
	Private Sub DoseSplMinCheckBox_CheckedChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseSplMinCheckBox.CheckedChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).SPLMinSelected = DoseSplMinCheckBox.Checked
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	Private Sub DoseSplMaxCheckBox_CheckedChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseSplMaxCheckBox.CheckedChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).SPLMaxSelected = DoseSplMaxCheckBox.Checked
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	Private Sub DosePeakMaxCheckBox_CheckedChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DosePeakMaxCheckBox.CheckedChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).PeakMaxSelected = DosePeakMaxCheckBox.Checked
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	Private Sub DoseDoseCheckBox_CheckedChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseDoseCheckBox.CheckedChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).DoseSelected = DoseDoseCheckBox.Checked
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	Private Sub DoseLnCheckBox_CheckedChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseLnCheckBox.CheckedChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).LnSelected = DoseLnCheckBox.Checked
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	Private Sub DoseLeqCheckBox_CheckedChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseLeqCheckBox.CheckedChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).LEQSelected = DoseLeqCheckBox.Checked
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	Private Sub DoseSelCheckBox_CheckedChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseSelCheckBox.CheckedChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).SELSelected = DoseSelCheckBox.Checked
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	Private Sub DoseLepCheckBox_CheckedChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseLepCheckBox.CheckedChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).LEPSelected = DoseLepCheckBox.Checked
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	Private Sub DoseTwaCheckBox_CheckedChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseTwaCheckBox.CheckedChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).TWASelected = DoseTwaCheckBox.Checked
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	Private Sub DoseLavgCheckBox_CheckedChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseLavgCheckBox.CheckedChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).LAVGSelected = DoseLavgCheckBox.Checked
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	''' <summary>
	''' Records whether the specific running time is used.
	''' </summary>
	Private Sub DoseSpecificDurationRadioButton_CheckedChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseSpecificDurationRadioButton.CheckedChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).SpecificRunningTime = _
			  DoseSpecificDurationRadioButton.Checked
		End If
		' Enabling the duration combo sits outside the guard, so the control follows the radio
		' button even when offline.
		DoseSpecificDurationComboBox.Enabled = DoseSpecificDurationRadioButton.Checked
		ApplyButton.Enabled = IsChanged
	End Sub

	''' <summary>
	''' Stores the duration combo's bound value, converted to an integer, as the rule's running
	''' time.
	''' </summary>
	Private Sub DoseSpecificDurationComboBox_SelectedIndexChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles DoseSpecificDurationComboBox.SelectedIndexChanged
		If IsOnline AndAlso Status = MyStatus.Normal Then
			NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex).RunningTime = _
			  CInt(DoseSpecificDurationComboBox.SelectedValue)
		End If
		ApplyButton.Enabled = IsChanged
	End Sub

	''' <summary>
	''' Replaces all seven rule configurations with those read from a chosen file. Any read or
	''' validation failure restores the previous array and shows an error.
	''' </summary>
	Private Sub DoseSetupImportButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DoseSetupImportButton.Click
		Dim fileName As String = Configuration.GetFileNameForOpen(My.Settings.NoiseConfigSaveFolder)
		' An empty name means the dialog was cancelled.
		If String.IsNullOrEmpty(fileName) Then
			Return
		End If

		' Opening is kept in its own Try so that an open failure gets the open-file message and
		' returns before any configuration is touched.
		Dim fileStream As FileStream = Nothing, binaryReader As System.IO.BinaryReader = Nothing
		Try
			fileStream = New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.Read)
			binaryReader = New System.IO.BinaryReader(fileStream)
		Catch ex As Exception
			If fileStream IsNot Nothing Then
				fileStream.Dispose()
			End If
			If binaryReader IsNot Nothing Then
				binaryReader.Close()
			End If
			MsgBox(Selverix.Text.GetOpenFileErrorMessage(fileName, ex), MsgBoxStyle.Critical, Selverix.Devices.Text.ImportNoiseConfig)
			Return
		End Try

		' 讀取前先備份, 以免發生錯誤, 結果環境變數被清空
		Dim configClone As Configuration() = CType(NoiseDoseConfiguration.Clone(), Configuration())

		Try
			' When the header check returns False, nothing is read, and the configurations stay as
			' they were.
			If Selverix.Reader.IdentifyHeader(Configuration.FileHeader, 10, 0, Selverix.Devices.Text.ImportNoiseConfig, binaryReader, CInt(FileLen(fileName))) Then
				' The file holds exactly seven entries, indices 0 to 6, in the order the export
				' writes them.
				For index As Integer = 0 To 6
					NoiseDoseConfiguration(index) = Configuration.Read(binaryReader)
				Next
				' Throwing here sends invalid data through the same catch path, which restores the
				' backup.
				If Not IsNoiseDoseConfigOK(NoiseDoseConfiguration) Then
					Throw New InvalidDataException()
				End If

				' With no rule selected, setting index 0 lets the rule handler load the controls.
				' Otherwise they are reloaded directly.
				If DoseRuleComboBox.SelectedIndex < 0 Then
					DoseRuleComboBox.SelectedIndex = 0
				Else
					SetNoiseDoseConfiguration(NoiseDoseConfiguration(DoseRuleComboBox.SelectedIndex))
				End If
			End If

		Catch ex As Exception
			' The loop only replaces array slots and never edits the old entries, so the copied
			' array is enough to restore them.
			NoiseDoseConfiguration = CType(configClone.Clone(), Configuration())
			MsgBox(Selverix.Text.GetFileDataErrorMessage(fileName, Nothing), MsgBoxStyle.Critical, Selverix.Devices.Text.ImportNoiseConfig)
			Return
		Finally
			' The Finally block releases the stream and reader on every path, including the Return
			' in the Catch.
			If fileStream IsNot Nothing Then
				fileStream.Dispose()
			End If
			If binaryReader IsNot Nothing Then
				binaryReader.Close()
			End If
		End Try
		' Reached after a successful import or a header mismatch. A failed read returns earlier.
		ApplyButton.Enabled = IsChanged
	End Sub

	''' <summary>
	''' Writes a header followed by all seven rule configurations, in index order, to a chosen file.
	''' FileMode.Create replaces any existing file.
	''' </summary>
	Private Sub DoseSetupExportButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DoseSetupExportButton.Click
		Dim fileName As String = Configuration.GetFileNameForSave(My.Settings.NoiseConfigSaveFolder)
		If String.IsNullOrEmpty(fileName) Then
			Return
		End If

		Dim fileStream As FileStream = Nothing, binaryWriter As BinaryWriter = Nothing
		Try
			fileStream = New FileStream(fileName, FileMode.Create)
			binaryWriter = New BinaryWriter(fileStream)

			FileHeader.Write(Configuration.FileHeader, binaryWriter, 7) ' 在開頭位置寫入固定的資料, 以便判斷檔案的正確性及檔案型態

			' The write order must stay the same as the read loop in the import handler.
			For index As Integer = 0 To 6
				Configuration.Write(NoiseDoseConfiguration(index), binaryWriter)
			Next
		Catch ex As Exception
			MsgBox(Selverix.Text.GetWriteFileErrorMessage(Selverix.Text.WriteFileError, ex), MsgBoxStyle.Critical, Selverix.Devices.Text.SaveNoiseDatasetsFile)
		End Try
		' Cleanup runs after the Try whether or not writing failed.
		If fileStream IsNot Nothing Then
			fileStream.Dispose()
		End If
		If binaryWriter IsNot Nothing Then
			binaryWriter.Close()
		End If
	End Sub
#End Region

#Region "i 自動列印"
	''' <summary>
	''' The every-day choice has no control of its own to toggle, so it only refreshes Apply.
	''' </summary>
	Private Sub AutoPlayEveryDayRadioButton_CheckedChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles AutoPlayEveryDayRadioButton.CheckedChanged

		ApplyButton.Enabled = IsChanged
	End Sub

	Private Sub AutoPlaySpecificDateRadioButton_CheckedChanged(ByVal sender As Object, _
	 ByVal e As EventArgs) Handles AutoPlaySpecificDateRadioButton.CheckedChanged
		' The date picker is usable only when a specific date is chosen.
		AutoPlaySpecificDateDateTimePicker.Enabled = AutoPlaySpecificDateRadioButton.Checked
		ApplyButton.Enabled = IsChanged
	End Sub
#End Region
#End Region

#Region "事件處理函式"
	''' <summary>
	''' Subscribes to the connection events and the date-time reply. It detaches everything first,
	''' so repeated calls never attach a handler twice. The dose response handlers are not attached
	''' here, and they detach themselves after one reply.
	''' </summary>
	Private Sub AddHandlerToProtocol()
		RemoveHandlerFromProtocol()
		If Protocol Is Nothing Then
			Return
		End If

		AddHandler Protocol.Offline, AddressOf Protocol_Offline
		AddHandler Protocol.Online, AddressOf Protocol_Online

		AddHandler Protocol.ResponseGetDateTime, AddressOf Protocol_ResponseGetDateTime
	End Sub

	''' <summary>
	''' Detaches every protocol handler the form uses. Removing a handler that is not attached does
	''' nothing, so this is safe to call in any state.
	''' </summary>
	Private Sub RemoveHandlerFromProtocol()
		If Protocol Is Nothing Then
			Return
		End If

		RemoveHandler Protocol.Offline, AddressOf Protocol_Offline
		RemoveHandler Protocol.Online, AddressOf Protocol_Online

		RemoveHandler Protocol.ResponseGetAlarmSetting, AddressOf Protocol_ResponseGetAlarm
		RemoveHandler Protocol.ResponseSetAlarmSetting, AddressOf Protocol_ResponseSetAlarm

		RemoveHandler Protocol.ResponseGetOffsetSettings, AddressOf Protocol_ResponseGetOffset
		RemoveHandler Protocol.ResponseSetOffsetSettings, AddressOf Protocol_ResponseSetOffset

		RemoveHandler Protocol.ResponseGetDateTime, AddressOf Protocol_ResponseGetDateTime
		RemoveHandler Protocol.ResponseSetDateTime, AddressOf Protocol_ResponseSetDateTime

		RemoveHandler Protocol.ResponseGetMeterConfig, AddressOf Protocol_ResponseGetMeterConfiguration
		RemoveHandler Protocol.ResponseSetMeterConfig, AddressOf Protocol_ResponseSetMeterConfiguration

		RemoveHandler Protocol.ResponseGetNoiseConfig, AddressOf Protocol_ResponseGetNoiseConfiguration
		RemoveHandler Protocol.ResponseSetNoiseConfig, AddressOf Protocol_ResponseSetNoiseConfiguration
	End Sub

	''' <summary>
	''' On disconnect, switches the form to its offline layout and clears the receiver's buffered
	''' data, both on the UI thread.
	''' </summary>
	Private Sub Protocol_Offline(ByVal sender As Object, ByVal e As EventArgs)
		UIThread(Me, Sub()
						 SetOfflineUi()
						 CobraSoundLevelMeterDataReceiver.Clear()
					 End Sub)
	End Sub

	''' <summary>
	''' On connect, switches to the online layout and then requests the device date and time. The
	''' reply is taken by the handler attached in AddHandlerToProtocol.
	''' </summary>
	Private Sub Protocol_Online(ByVal sender As Object, ByVal e As EventArgs)
		UIThread(Me, Sub()
						 SetOnlineUi()

						 GetDeviceDateTime()
					 End Sub)
	End Sub

	''' <summary>
	''' One shared handler for controls that are saved only on Apply. None of them write to the dose
	''' configurations. It just refreshes the Apply button.
	''' </summary>
	Private Sub Options_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) _
	  Handles DoseSerialTextBox.TextChanged, _
	   MeterSerialTextBox.TextChanged, MicroPhoneSerialTextBox.TextChanged, _
	   SplAlarmNumericUpDown.ValueChanged, PeakAlarmNumericUpDown.ValueChanged, _
	   RealTimeSoundGraphYScaleMinNumericUpDown.ValueChanged, RealTimeSoundGraphYScaleMaxNumericUpDown.ValueChanged, _
	   RecordedSoundGraphYScaleAutoCheckBox.CheckedChanged, RecordedSoundGraphYScaleMinNumericUpDown.ValueChanged, RecordedSoundGraphYScaleMaxNumericUpDown.ValueChanged, _
	   MeterAutoLoggingCheckBox.CheckedChanged, MeterAutoRecordIntervalDateTimePicker.ValueChanged, _
	   PcAutoRecordSoundIntervalDateTimePicker.ValueChanged, _
	   AutoPlayCheckBox.CheckedChanged, AutoPlayRuleComboBox.SelectedIndexChanged, AutoPlayTimeDateTimePicker.ValueChanged, AutoPlaySpecificDateDateTimePicker.ValueChanged
		ApplyButton.Enabled = IsChanged
	End Sub
#End Region

	''' <summary>
	''' Builds a dose dataset from fixed sample values and the DodNoiseDoseConfiguration field, then
	''' saves the generated report as RTF to a fixed path.
	''' </summary>
	Private Sub TestReport()
		Dim doseDataset As NoiseDoseDataset
		Dim doseSerial As New DeviceSerial("1234567890", "0987654321", "ABCDEFGHIJK")
		Dim userInformation As New UserInformation("Ixbetra", "Alex", "新店", "研發部", "ST130", "000000", "A000000000", "測試")
		doseDataset = New NoiseDoseDataset( _
		  DodNoiseDoseConfiguration, _
		  New PlayInformation( _
		   New DateTime(2014, 1, 12, 5, 34, 27), New DateTime(2014, 1, 14, 17, 29, 59), _
		   2371, DeviceClass.SoundLevelMeter, StartReason.Input, StopReason.Input), _
		  New UInteger() {1000, 1100, 1200, 1300, 1400, 1500, 1600, 1700, 1800}, _
		  New SoundLevelDataset(103.7, MeasureRange.Db30To130, RecordKind.Overall, TimeWeight.Slow, FrequencyWeight.A, _
		   New DateTime(2014, 1, 2, 2, 35, 8)), _
		  New SoundLevelDataset(79.1, MeasureRange.Db30To130, RecordKind.Overall, TimeWeight.Slow, FrequencyWeight.A, _
		   New DateTime(2013, 12, 29, 18, 33, 47)), _
		  New SoundLevelDataset(65.3, MeasureRange.Db30To130, RecordKind.Overall, TimeWeight.Slow, FrequencyWeight.A, _
		   New DateTime(2013, 11, 30, 10, 5, 19)), _
		  33.4, _
		  New SoundLevel() {New SoundLevel(43.5), New SoundLevel(93.7), _
		   New SoundLevel(89.2), New SoundLevel(64.1), _
		   New SoundLevel("OL")}, _
		   New SoundLevel(57.9), _
		   New SoundLevel(44.5), _
		   New SoundLevel(90.6), _
		   New SoundLevel(100.3), _
		   New SoundLevel(72.8))
		' ToReport's result is cast to RichTextBox so that its SaveFile can write the report.
		CType(NoiseDoseDataset.ToReport(doseDataset, userInformation, doseSerial), RichTextBox).SaveFile("j:\t2.rtf")
	End Sub
End Class
