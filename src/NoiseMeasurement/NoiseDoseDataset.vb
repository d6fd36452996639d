Imports Selverix.Devices.SoundMeasurement

Namespace NoiseMeasurement
    ''' <summary>
    ''' The datasets of a noise file or download, with the configuration of the meter they came
    ''' from.
    ''' </summary>
    Public Class NoiseDoseList
        Inherits List(Of NoiseDoseDataset)

        ''' <summary>
        ''' Kept on the list beside the datasets, each of which carries its own dose rule in Config.
        ''' </summary>
        Public Property MeterConfig As Meter.Configuration
    End Class

    ''' <summary>
    ''' The results of one dose run.
    ''' </summary>
    Public Class NoiseDoseDataset
        Public Const FileHeader As String = "NOISE DOSE"

        ''' <summary>
        ''' Indexed by StartReason value, so Input (0) gives Key and Computer (2) gives Computer;
        ''' the entries must stay in the enum's order.
        ''' </summary>
        Private Shared ReadOnly StartReasonTexts() As String = {"Key", "Auto play", "Computer"}
        ''' <summary>
        ''' Indexed the same way by StopReason, e.g. LowBattery (3) gives Low battery.
        ''' </summary>
        Private Shared ReadOnly EndReasonTexts() As String = {"Key", "Duration reached", "Computer", "Low battery", "Memory full"}

        Public Config As Configuration
        Public PlayInfo As PlayInformation
        ''' <summary>
        ''' Written with an Int32 length before the values, so Read can size the array.
        ''' </summary>
        Public Counts() As UInteger
        Public PeakMax, SPLMax, SPLMin As SoundLevelDataset
        ''' <summary>In percent.</summary>
        Public Dose As Double
        ''' <summary>
        ''' Length-prefixed in the file like Counts; LEQ through LAVG follow without a count.
        ''' </summary>
        Public Ln() As SoundLevel
        Public LEQ, SEL, LEP, TWA, LAVG As SoundLevel

        ''' <summary>
        ''' Stores the given arrays themselves, so later changes to them show in this dataset.
        ''' </summary>
        Public Sub New(config As Configuration, playInfo As PlayInformation, counts() As UInteger,
                       peakMax As SoundLevelDataset, splMax As SoundLevelDataset, splMin As SoundLevelDataset,
                       dose As Double, ln() As SoundLevel, leq As SoundLevel, sel As SoundLevel, lep As SoundLevel, twa As SoundLevel, lavg As SoundLevel)
            Me.Config = config
            Me.PlayInfo = playInfo
            Me.Counts = counts
            Me.PeakMax = peakMax
            Me.SPLMax = splMax
            Me.SPLMin = splMin
            Me.Dose = dose
            Me.Ln = ln
            Me.LEQ = leq
            Me.SEL = sel
            Me.LEP = lep
            Me.TWA = twa
            Me.LAVG = lavg
        End Sub

        ''' <summary>
        ''' Layout: rule, run information, Counts as an Int32 length plus one UInt32 each, PeakMax,
        ''' SPLMax, SPLMin, Dose as Double, Ln's length, then the Ln levels followed by LEQ, SEL,
        ''' LEP, TWA and LAVG; e.g. two Ln values give a count of 2 and seven levels. A Nothing
        ''' array or dataset throws.
        ''' </summary>
        Public Sub Write(writer As System.IO.BinaryWriter)
            Configuration.Write(Me.Config, writer)
            Me.PlayInfo.Write(writer)
            writer.Write(Me.Counts.Length)
            For Each count As UInteger In Me.Counts
                writer.Write(count)
            Next
            Me.PeakMax.Write(writer)
            Me.SPLMax.Write(writer)
            Me.SPLMin.Write(writer)
            writer.Write(Me.Dose)
            writer.Write(Me.Ln.Length)
            For Each level As SoundLevel In Me.Ln.Concat({Me.LEQ, Me.SEL, Me.LEP, Me.TWA, Me.LAVG})
                level.Write(writer)
            Next
        End Sub

        Public Shared Function Read(reader As System.IO.BinaryReader) As NoiseDoseDataset
            Dim config As Configuration = Configuration.Read(reader)
            Dim playInfo As PlayInformation = PlayInformation.Read(reader)
            ' A stored count of 0 declares counts(-1), which is an empty array, so the loop below
            ' does nothing.
            Dim counts(reader.ReadInt32() - 1) As UInteger
            For i As Integer = 0 To counts.Length - 1
                counts(i) = reader.ReadUInt32()
            Next
            Dim peakMax As SoundLevelDataset = SoundLevelDataset.Read(reader)
            Dim splMax As SoundLevelDataset = SoundLevelDataset.Read(reader)
            Dim splMin As SoundLevelDataset = SoundLevelDataset.Read(reader)
            Dim dose As Double = reader.ReadDouble()
            Dim ln(reader.ReadInt32() - 1) As SoundLevel
            For i As Integer = 0 To ln.Length - 1
                ln(i) = SoundLevel.Read(reader)
            Next
            ' Arguments are evaluated left to right, so the five trailing reads land in LEQ, SEL,
            ' LEP, TWA and LAVG, matching Write's order.
            Return New NoiseDoseDataset(config, playInfo, counts, peakMax, splMax, splMin, dose, ln, SoundLevel.Read(reader),
                                        SoundLevel.Read(reader), SoundLevel.Read(reader), SoundLevel.Read(reader), SoundLevel.Read(reader))
        End Function

        ''' <summary>
        ''' The enum value is the array index; a value outside 0 to 2 throws
        ''' IndexOutOfRangeException.
        ''' </summary>
        Public Shared Function GetStartReasonText(reason As StartReason) As String
            Return StartReasonTexts(reason)
        End Function

        ''' <summary>
        ''' Same lookup for StopReason; valid values are 0 to 4.
        ''' </summary>
        Public Shared Function GetEndReasonText(reason As StopReason) As String
            Return EndReasonTexts(reason)
        End Function

        Public Shared Function GetFileNameForOpenNoiseDatasets(folder As String) As String
            Return Selverix.Utilities.GetFileName(New OpenFileDialog, Text.OpenNoiseDatasetsFile, Text.NoiseDatasetsFileFilter, folder)
        End Function

        Public Shared Function GetFileNameForSaveNoiseDatasets(folder As String) As String
            Return Selverix.Utilities.GetFileName(New SaveFileDialog, Text.SaveNoiseDatasetsFile, Text.NoiseDatasetsFileFilter, folder)
        End Function

        ''' <summary>
        ''' The dose report: the user information, the device serials, the run, the dose rule and
        ''' the results the rule selects, one labelled line each.
        ''' </summary>
        Public Shared Function ToReport(dataset As NoiseDoseDataset, userInformation As UserInformation, deviceSerial As Meter.DeviceSerial) As Mithras.Controls.RichTextBoxEx
            ' The text starts with the report title, and every section title and line below ends
            ' with a line feed.
            Dim report As New System.Text.StringBuilder(Text.NoiseDoseReport & vbLf)
            ' Each section title is preceded by an empty line.
            Dim heading As Action(Of String) = Sub(title) report.Append(vbLf & title & vbLf)
            ' Indents four spaces and pads the label to 24 characters, e.g. Rule is followed by 20
            ' spaces, so values line up in one column.
            Dim add As Action(Of String, Object) = Sub(label, value) report.AppendFormat("    {0,-24}{1}" & vbLf, label, value)
            ' A dataset prints as its value, the unit and its DateTime in the general date and
            ' time format.
            Dim level As Func(Of SoundLevelDataset, String) = Function(d) String.Format("{0} dB  {1:G}", d.Value, d.DateTime)

            heading("User Information")
            ' Labels pair by position with UserInformation.Fields, which has eight entries in the
            ' same order.
            Dim userLabels() As String = {"Company name", "Wearer name", "Location", "Department", "Job function", "Payroll number", "ID number", "Note"}
            For i As Integer = 0 To userLabels.Length - 1
                add(userLabels(i), userInformation.Fields(i))
            Next
            heading("Device")
            add("Meter serial", deviceSerial.MeterSerial)
            add("Microphone serial", deviceSerial.MicrophoneSerial)
            add("Dose serial", deviceSerial.DoseSerial)
            With dataset.PlayInfo
                heading("Run")
                add("Number", .Number)
                ' Any class other than SoundLevelMeter is reported as a noise dose meter.
                add("Device", If(.DeviceClass = DeviceClass.SoundLevelMeter, "Sound level meter", "Noise dose meter"))
                add("Start time", .BeginTime.ToString("G"))
                add("End time", .EndTime.ToString("G"))
                ' The difference is a TimeSpan in its default format, e.g. a run from 08:00 to
                ' 16:30 prints 08:30:00.
                add("Run time", .EndTime - .BeginTime)
                add("Start reason", GetStartReasonText(.StartReason))
                add("End reason", GetEndReasonText(.StopReason))
            End With
            With dataset.Config
                heading("Dose Rule")
                ' Enums given to add print as their member names through AppendFormat, e.g. OSHA.
                add("Rule", .Rule)
                add("Measure range", SoundLevelDataset.GetMeasureRangeText(.Range))
                add("Frequency weight", SoundLevelDataset.GetFrequencyWeightText(.FrequencyWeightSPL))
                add("Time weight", SoundLevelDataset.GetTimeWeightText(.TimeWeight))
                add("Exchange rate", .DoseExchangeRate & " dB")
                add("Peak frequency weight", .DoseFrequencyWeightPeak)
                add("Duration", If(.SpecificRunningTime, .DoseDuration & " minutes", "Standard"))
                add("Threshold level", .ThresholdLevel.ToString() & " dB")
                add("Criterion level", .CriterionLevel.ToString() & " dB")
                heading("Results")
                ' Each result line appears only when the rule selects it, so an unselected result
                ' is absent rather than blank.
                If .SPLMinSelected Then add("SPL min", level(dataset.SPLMin))
                If .SPLMaxSelected Then add("SPL max", level(dataset.SPLMax))
                If .PeakMaxSelected Then add("Peak max", level(dataset.PeakMax))
                If .DoseSelected Then add("Dose", dataset.Dose & " %")
                ' Each Ln level uses its own ToString, separated by two spaces.
                If .LnSelected Then add("Ln", String.Join("  ", dataset.Ln))
                If .LEQSelected Then add("Leq", dataset.LEQ.ToString() & " dB")
                If .SELSelected Then add("SEL", dataset.SEL.ToString() & " dB")
                If .LEPSelected Then add("LEP,d", dataset.LEP.ToString() & " dB")
                If .TWASelected Then add("TWA", dataset.TWA.ToString() & " dB")
                If .LAVGSelected Then add("Lavg", dataset.LAVG.ToString() & " dB")
            End With
            ' Counts is printed after the results, whatever the selection flags say.
            add("Counts", String.Join("  ", dataset.Counts))

            ' A monospaced font keeps the padded label column aligned.
            Return New Mithras.Controls.RichTextBoxEx With {.Font = New Font(FontFamily.GenericMonospace, 10), .Text = report.ToString()}
        End Function
    End Class
End Namespace
