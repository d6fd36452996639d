Imports Selverix.Devices.SoundMeasurement

Namespace NoiseMeasurement
    ''' <summary>
    ''' Write stores a rule as one byte holding its position, e.g. ISO85 is 4 and User is 6, so
    ''' reordering these members changes what saved files read back as.
    ''' </summary>
    Public Enum Rule
        OSHA
        MSHA
        DOD
        ACGIH
        ISO85
        ISO90
        User
    End Enum

    ''' <summary>
    ''' Which fields of a rule the user may change.
    ''' </summary>
    Public Structure ConfigEditState
        ''' <summary>
        ''' Each flag is named after the Configuration setting or result selection it governs, and a
        ''' new value has every flag False.
        ''' </summary>
        Public Range, FrequencyWeightSPL, TimeWeight, ExchangeRate, FrequencyWeightPeak, ThresholdLevel, CriterionLevel As Boolean
        Public SPLMin, SPLMax, PeakMax, Dose, Ln, LEQ, SEL, LEP, TWA, LAVG As Boolean
    End Structure

    ''' <summary>
    ''' One noise dose rule: how the meter measures and which results it keeps.
    ''' </summary>
    Public Class Configuration
        Implements ICloneable

        Public Const FileHeader As String = "DOSE RULES"

        ''' <summary>
        ''' Rule, Range, FrequencyWeightSPL and TimeWeight each go into one byte in Write, so a
        ''' value outside 0 to 255 makes CByte throw an OverflowException.
        ''' </summary>
        Public Rule As Rule
        Public Range As MeasureRange
        Public FrequencyWeightSPL As FrequencyWeight
        Public TimeWeight As TimeWeight
        ''' <summary>In dB.</summary>
        Public DoseExchangeRate As Integer
        ''' <summary>
        ''' FrequencyWeightPeak exposes this as a FrequencyWeight by numeric cast, which keeps the
        ''' number and not the name, so a weighting reads the same only where both enums give it the
        ''' same value.
        ''' </summary>
        Public DoseFrequencyWeightPeak As DoseFrequencyWeight
        ''' <summary>In minutes; used when SpecificRunningTime is set.</summary>
        Public DoseDuration As Integer
        ''' <summary>
        ''' When False, the report prints the duration as Standard and ignores DoseDuration.
        ''' </summary>
        Public SpecificRunningTime As Boolean
        Public ThresholdLevel, CriterionLevel As SoundLevel
        ''' <summary>
        ''' Write and Read keep these ten flags in this order, the next line's five following these
        ''' five, and ToReport prints a result only when its flag is set.
        ''' </summary>
        Public SPLMinSelected, SPLMaxSelected, PeakMaxSelected, DoseSelected, LnSelected As Boolean
        Public LEQSelected, SELSelected, LEPSelected, TWASelected, LAVGSelected As Boolean

        ''' <summary>
        ''' Same storage as DoseExchangeRate, with no conversion.
        ''' </summary>
        Public Property ExchangeRate As Integer
            Get
                Return Me.DoseExchangeRate
            End Get
            Set(value As Integer)
                Me.DoseExchangeRate = value
            End Set
        End Property

        Public Property FrequencyWeightPeak As FrequencyWeight
            Get
                Return CType(Me.DoseFrequencyWeightPeak, FrequencyWeight)
            End Get
            Set(value As FrequencyWeight)
                Me.DoseFrequencyWeightPeak = CType(value, DoseFrequencyWeight)
            End Set
        End Property

        ''' <summary>
        ''' Same storage as DoseDuration; Write narrows it to Short, so more than 32767 minutes
        ''' throws, while 1440 for a day fits.
        ''' </summary>
        Public Property RunningTime As Integer
            Get
                Return Me.DoseDuration
            End Get
            Set(value As Integer)
                Me.DoseDuration = value
            End Set
        End Property

        ''' <summary>
        ''' Equal when both serialise to the same bytes, so every written field counts; Nothing on
        ''' either side throws, since Write reads its fields.
        ''' </summary>
        Public Shared Operator =(x As Configuration, y As Configuration) As Boolean
            Return ToBytes(x).SequenceEqual(ToBytes(y))
        End Operator

        Public Shared Operator <>(x As Configuration, y As Configuration) As Boolean
            Return Not x = y
        End Operator

        ''' <summary>
        ''' Goes through the same Write used for files, so equality follows the file layout exactly.
        ''' </summary>
        Private Shared Function ToBytes(config As Configuration) As Byte()
            Using stream As New System.IO.MemoryStream
                Write(config, New System.IO.BinaryWriter(stream))
                Return stream.ToArray()
            End Using
        End Function

        ''' <summary>
        ''' A shallow copy: each field's value is copied, so a reference-typed field would point at
        ''' the same object as the original.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me.MemberwiseClone()
        End Function

        ''' <summary>
        ''' Layout: six bytes (Rule, Range, FrequencyWeightSPL, TimeWeight, exchange rate, peak
        ''' weight), an Int16 duration, a Boolean, two SoundLevels, then ten Booleans; Read must
        ''' follow the same order.
        ''' </summary>
        Public Shared Sub Write(config As Configuration, writer As System.IO.BinaryWriter)
            With config
                writer.Write(New Byte() {CByte(.Rule), CByte(.Range), CByte(.FrequencyWeightSPL), CByte(.TimeWeight), CByte(.DoseExchangeRate), CByte(.DoseFrequencyWeightPeak)})
                writer.Write(CShort(.DoseDuration))
                writer.Write(.SpecificRunningTime)
                .ThresholdLevel.Write(writer)
                .CriterionLevel.Write(writer)
                For Each selected As Boolean In {.SPLMinSelected, .SPLMaxSelected, .PeakMaxSelected, .DoseSelected, .LnSelected,
                                                 .LEQSelected, .SELSelected, .LEPSelected, .TWASelected, .LAVGSelected}
                    writer.Write(selected)
                Next
            End With
        End Sub

        ''' <summary>
        ''' Reads the Write layout field by field; a byte naming no enum member is kept as is by
        ''' CType, and a stream that ends early throws EndOfStreamException.
        ''' </summary>
        Public Shared Function Read(reader As System.IO.BinaryReader) As Configuration
            Dim config As New Configuration
            With config
                .Rule = CType(reader.ReadByte(), Rule)
                .Range = CType(reader.ReadByte(), MeasureRange)
                .FrequencyWeightSPL = CType(reader.ReadByte(), FrequencyWeight)
                .TimeWeight = CType(reader.ReadByte(), TimeWeight)
                .DoseExchangeRate = reader.ReadByte()
                .DoseFrequencyWeightPeak = CType(reader.ReadByte(), DoseFrequencyWeight)
                .DoseDuration = reader.ReadInt16()
                .SpecificRunningTime = reader.ReadBoolean()
                .ThresholdLevel = SoundLevel.Read(reader)
                .CriterionLevel = SoundLevel.Read(reader)
                .SPLMinSelected = reader.ReadBoolean()
                .SPLMaxSelected = reader.ReadBoolean()
                .PeakMaxSelected = reader.ReadBoolean()
                .DoseSelected = reader.ReadBoolean()
                .LnSelected = reader.ReadBoolean()
                .LEQSelected = reader.ReadBoolean()
                .SELSelected = reader.ReadBoolean()
                .LEPSelected = reader.ReadBoolean()
                .TWASelected = reader.ReadBoolean()
                .LAVGSelected = reader.ReadBoolean()
            End With
            Return config
        End Function

        ''' <summary>
        ''' Both dialogs use the noise configuration filter; only the dialog type and title differ.
        ''' </summary>
        Public Shared Function GetFileNameForOpen(folder As String) As String
            Return Selverix.Utilities.GetFileName(New OpenFileDialog, Text.ImportNoiseConfig, Text.NoiseConfigFileFilter, folder)
        End Function

        Public Shared Function GetFileNameForSave(folder As String) As String
            Return Selverix.Utilities.GetFileName(New SaveFileDialog, Selverix.Text.SaveFile, Text.NoiseConfigFileFilter, folder)
        End Function
    End Class
End Namespace
