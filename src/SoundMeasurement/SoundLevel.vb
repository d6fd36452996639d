Namespace SoundMeasurement
    ''' <summary>
    ''' A level in dB, or the text the meter shows instead of a number (such as "OL" over range),
    ''' whose Value is NaN.
    ''' </summary>
    Public Structure SoundLevel
        Private ReadOnly Label As String
        Public ReadOnly Property Value As Double

        Public Sub New(value As Double)
            Me.Value = value
        End Sub

        Public Sub New(text As String)
            Me.Value = Double.NaN
            Me.Label = text
        End Sub

        Public Shared Widening Operator CType(value As Double) As SoundLevel
            Return New SoundLevel(value)
        End Operator

        Public Overrides Function ToString() As String
            Return If(Me.Label, Me.Value.ToString("0.0"))
        End Function

        ''' <summary>
        ''' The text of a file line: the label, or the value with a point for decimals.
        ''' </summary>
        Public Function ToInvariantString() As String
            Return If(Me.Label, Me.Value.ToString("R", Globalization.CultureInfo.InvariantCulture))
        End Function

        Public Shared Function Parse(text As String) As SoundLevel
            Dim value As Double
            If Double.TryParse(text, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, value) Then Return New SoundLevel(value)
            Return New SoundLevel(text)
        End Function

        Public Sub Write(writer As System.IO.BinaryWriter)
            writer.Write(If(Me.Label, ""))
            writer.Write(Me.Value)
        End Sub

        Public Shared Function Read(reader As System.IO.BinaryReader) As SoundLevel
            Dim label As String = reader.ReadString()
            Dim value As Double = reader.ReadDouble()
            Return If(label = "", New SoundLevel(value), New SoundLevel(label))
        End Function
    End Structure
End Namespace
