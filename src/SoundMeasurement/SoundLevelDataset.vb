Namespace SoundMeasurement
    ''' <summary>
    ''' The meter's display mode of a reading; the list window's mode combo box follows this order.
    ''' </summary>
    Public Enum RecordKind
        ''' <summary>
        ''' Values 0 to 3 are stored in files as numbers and pick RecordKindTexts, so Overall shows
        ''' as SPL and CMinusA as C-A.
        ''' </summary>
        Overall
        Peak
        Full
        CMinusA
    End Enum

    ''' <summary>
    ''' The first three are the weights of Overall readings. Peak and Full readings carry 0, and
    ''' C-A readings carry Exponential.
    ''' </summary>
    Public Enum TimeWeight
        Fast
        Slow
        Impulse
        None
        Exponential
    End Enum

    Public Enum FrequencyWeight
        A
        C
        Z
    End Enum

    ''' <summary>
    ''' The values match FrequencyWeight's.
    ''' </summary>
    Public Enum DoseFrequencyWeight
        ''' <summary>
        ''' Because the values are equal, a CType between the two enums keeps C (1) and Z (2).
        ''' </summary>
        C = FrequencyWeight.C
        Z = FrequencyWeight.Z
    End Enum

    Public Enum MeasureRange
        Db30To130
        Db30To100
        Db60To130
    End Enum

    ''' <summary>
    ''' One reading of the meter.
    ''' </summary>
    Public Class SoundLevelDataset
        Implements ICloneable

        ''' <summary>
        ''' How many datasets one protocol request may ask for.
        ''' </summary>
        Public Shared ReadOnly ProtocolIndexRange As (Min As Integer, Max As Integer) = (1, 100)

        ''' <summary>
        ''' Each table is indexed by its enum's value, so its order must follow the enum; an
        ''' undefined value, as a file may give, throws IndexOutOfRangeException in the matching
        ''' Get...Text call.
        ''' </summary>
        Private Shared ReadOnly RecordKindTexts() As String = {"SPL", "Peak", "Full", "C-A"}
        Private Shared ReadOnly TimeWeightTexts() As String = {"Fast", "Slow", "Impulse", "None", "Exponential"}
        Private Shared ReadOnly FrequencyWeightTexts() As String = {"A", "C", "Z"}
        Private Shared ReadOnly MeasureRangeTexts() As String = {"30-130 dB", "30-100 dB", "60-130 dB"}

        Public Property Value As SoundLevel
        Public Property Range As MeasureRange
        Public Property RecordKind As RecordKind
        Public Property TimeWeight As TimeWeight
        Public Property FrequencyWeight As FrequencyWeight
        Public Property DateTime As Date

        ''' <summary>
        ''' False for an empty dataset and once ToUseless has been called.
        ''' </summary>
        Public ReadOnly Property IsUseful As Boolean

        ''' <summary>
        ''' Leaves IsUseful False and every property at its default, giving the empty dataset.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Sub New(value As SoundLevel, range As MeasureRange, recordKind As RecordKind, timeWeight As TimeWeight,
                       frequencyWeight As FrequencyWeight, dateTime As Date)
            Me.Value = value
            Me.Range = range
            Me.RecordKind = recordKind
            Me.TimeWeight = timeWeight
            Me.FrequencyWeight = frequencyWeight
            Me.DateTime = dateTime
            ' Only this constructor sets IsUseful, and both Read functions go through it, so every
            ' loaded dataset starts useful.
            Me._IsUseful = True
        End Sub

        ''' <summary>
        ''' Nothing here sets the flag back to True, so a dataset made useless stays so, and Clone
        ''' copies the flag.
        ''' </summary>
        Public Sub ToUseless()
            Me._IsUseful = False
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me.MemberwiseClone()
        End Function

        ''' <summary>
        ''' Writes one line: date and time, level, then range, kind, time and frequency weight as
        ''' numbers, separated by commas.
        ''' </summary>
        Public Sub Write(writer As System.IO.StreamWriter)
            ' InvariantCulture keeps the colons and the decimal point in any culture; a level of
            ' 72.5 in Db30To130, Overall, Fast and A ends the line with ,72.5,0,0,0,0, and a label
            ' such as OL is written as its text.
            writer.WriteLine(String.Join(",", Me.DateTime.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture),
                                         Me.Value.ToInvariantString(), CInt(Me.Range), CInt(Me.RecordKind), CInt(Me.TimeWeight), CInt(Me.FrequencyWeight)))
        End Sub

        Public Shared Function Read(reader As System.IO.StreamReader) As SoundLevelDataset
            ' Fields are taken by position in Write's order; at end of stream, with too few
            ' fields, or with text that is no number or no date in that format, this throws.
            Dim fields() As String = reader.ReadLine().Split(","c)
            ' SoundLevel.Parse turns text that is not a number, such as OL, into a labelled level
            ' with Value NaN; the enum numbers are cast without a range check.
            Return New SoundLevelDataset(SoundLevel.Parse(fields(1)), CType(CInt(fields(2)), MeasureRange), CType(CInt(fields(3)), RecordKind),
                                         CType(CInt(fields(4)), TimeWeight), CType(CInt(fields(5)), FrequencyWeight),
                                         Date.ParseExact(fields(0), "yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture))
        End Function

        ''' <summary>
        ''' The level goes first (its label, empty when there is none, then the double), then the
        ''' four enum values as one byte each, then the eight bytes of Date.ToBinary, which also
        ''' keep the date's Kind.
        ''' </summary>
        Public Sub Write(writer As System.IO.BinaryWriter)
            Me.Value.Write(writer)
            writer.Write(CByte(Me.Range))
            writer.Write(CByte(Me.RecordKind))
            writer.Write(CByte(Me.TimeWeight))
            writer.Write(CByte(Me.FrequencyWeight))
            writer.Write(Me.DateTime.ToBinary())
        End Sub

        Public Shared Function Read(reader As System.IO.BinaryReader) As SoundLevelDataset
            ' Visual Basic evaluates arguments left to right, so the reads happen in Write's
            ' order, and the constructor's parameter order matches it.
            Return New SoundLevelDataset(SoundLevel.Read(reader), CType(reader.ReadByte(), MeasureRange), CType(reader.ReadByte(), RecordKind),
                                         CType(reader.ReadByte(), TimeWeight), CType(reader.ReadByte(), FrequencyWeight), Date.FromBinary(reader.ReadInt64()))
        End Function

        ''' <summary>
        ''' Returns the shared array itself, so a change the caller makes to an element changes the
        ''' text every later call gets.
        ''' </summary>
        Public Shared Function GetRecordKindText() As String()
            Return RecordKindTexts
        End Function

        Public Shared Function GetRecordKindText(kind As RecordKind) As String
            Return RecordKindTexts(kind)
        End Function

        Public Shared Function GetTimeWeightText() As String()
            Return TimeWeightTexts
        End Function

        Public Shared Function GetTimeWeightText(weight As TimeWeight) As String
            Return TimeWeightTexts(weight)
        End Function

        Public Shared Function GetFrequencyWeightText() As String()
            Return FrequencyWeightTexts
        End Function

        Public Shared Function GetFrequencyWeightText(weight As FrequencyWeight) As String
            Return FrequencyWeightTexts(weight)
        End Function

        Public Shared Function GetMeasureRangeText(range As MeasureRange) As String
            Return MeasureRangeTexts(range)
        End Function

        ''' <summary>
        ''' Text here is the class with OpenSoundDatasetsFile and SoundDatasetsFileFilter;
        ''' GetFileName disposes the dialog and returns "" when it is cancelled.
        ''' </summary>
        Public Shared Function GetFileNameForOpenSoundDatasets(folder As String) As String
            Return Selverix.Utilities.GetFileName(New OpenFileDialog, Text.OpenSoundDatasetsFile, Text.SoundDatasetsFileFilter, folder)
        End Function

        Public Shared Function GetFileNameForSaveSoundDatasets(folder As String) As String
            Return Selverix.Utilities.GetFileName(New SaveFileDialog, Selverix.Text.SaveFile, Text.SoundDatasetsFileFilter, folder)
        End Function
    End Class
End Namespace
