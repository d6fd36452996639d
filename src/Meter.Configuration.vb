Partial Public Class Meter
    ''' <summary>
    ''' The meter's own settings. Written as 61 bytes: auto record (5), auto play (9), the three
    ''' serials (15 ASCII bytes each, padded with zeros), then the SLM and NDM flags.
    ''' </summary>
    Public Class Configuration
        Public AutoRecord As AutoRecord
        Public AutoPlay As AutoPlay
        Public DeviceSerial As DeviceSerial
        Public SLMEnabled, NDMEnabled As Boolean

        ''' <summary>
        ''' Every serial takes exactly 15 bytes on the wire. Longer serials are cut to their first
        ''' 15 characters, and shorter ones are padded with zero bytes.
        ''' </summary>
        Private Const SerialSize As Integer = 15

        Public Sub New(autoRecord As AutoRecord, autoPlay As AutoPlay, deviceSerial As DeviceSerial, slmEnabled As Boolean, ndmEnabled As Boolean)
            Me.AutoRecord = autoRecord
            Me.AutoPlay = autoPlay
            Me.DeviceSerial = deviceSerial
            Me.SLMEnabled = slmEnabled
            Me.NDMEnabled = ndmEnabled
        End Sub

        ''' <summary>
        ''' Equality compares the serialized bytes, not the fields. Two serials that differ only
        ''' after the 15th character therefore compare equal, and so do Nothing and an empty serial.
        ''' Both operands must be non-Nothing, since each one is written out.
        ''' </summary>
        Public Shared Operator =(x As Configuration, y As Configuration) As Boolean
            Return ToBytes(x).SequenceEqual(ToBytes(y))
        End Operator

        Public Shared Operator <>(x As Configuration, y As Configuration) As Boolean
            Return Not x = y
        End Operator

        Private Shared Function ToBytes(config As Configuration) As Byte()
            Using stream As New System.IO.MemoryStream
                Write(config, New System.IO.BinaryWriter(stream))
                Return stream.ToArray()
            End Using
        End Function

        Public Shared Sub Write(config As Configuration, writer As System.IO.BinaryWriter)
            With config
                writer.Write(.AutoRecord.Enabled)
                ' Interval is written as a 4-byte Int32, so the auto-record block is 1 + 4 = 5
                ' bytes.
                writer.Write(.AutoRecord.Interval)
                writer.Write(.AutoPlay.Enabled)
                ' CByte throws OverflowException for any value outside 0 to 255. The year must
                ' therefore be stored as an offset, for example 24 rather than 2024.
                writer.Write((New Integer() {.AutoPlay.Rule, .AutoPlay.Year, .AutoPlay.Month, .AutoPlay.Day, .AutoPlay.Week,
                             .AutoPlay.Hour, .AutoPlay.Minute, .AutoPlay.Second}).Select(Function(v) CByte(v)).ToArray())
                For Each serial As String In { .DeviceSerial.MeterSerial, .DeviceSerial.MicrophoneSerial, .DeviceSerial.DoseSerial}
                    Dim bytes(SerialSize - 1) As Byte
                    ' At most 15 characters are encoded into the zero-filled buffer. For example,
                    ' "ABC" becomes A, B, C followed by 12 zero bytes. The ASCII encoding replaces
                    ' characters outside ASCII with '?'.
                    System.Text.Encoding.ASCII.GetBytes(If(serial, ""), 0, Math.Min(SerialSize, If(serial, "").Length), bytes, 0)
                    writer.Write(bytes)
                Next
                writer.Write(.SLMEnabled)
                writer.Write(.NDMEnabled)
            End With
        End Sub

        ''' <summary>
        ''' Fields are read in exactly the order and widths that Write produces. Changing one method
        ''' without the other shifts every later field.
        ''' </summary>
        Public Shared Function Read(reader As System.IO.BinaryReader) As Configuration
            Dim autoRecord As New AutoRecord(reader.ReadBoolean(), reader.ReadInt32())
            Dim autoPlay As New AutoPlay With {.Enabled = reader.ReadBoolean(), .Rule = CType(reader.ReadByte(), NoiseMeasurement.Rule),
                .Year = reader.ReadByte(), .Month = reader.ReadByte(), .Day = reader.ReadByte(), .Week = reader.ReadByte(),
                .Hour = reader.ReadByte(), .Minute = reader.ReadByte(), .Second = reader.ReadByte()}
            ' The lambda is called three times in sequence: meter, microphone, then dose. TrimEnd
            ' removes the zero padding added by Write, so "ABC" round-trips unchanged.
            Dim serial As Func(Of String) = Function() System.Text.Encoding.ASCII.GetString(reader.ReadBytes(SerialSize)).TrimEnd(ChrW(0))
            Dim deviceSerial As New DeviceSerial(serial(), serial(), serial())
            ' Arguments are evaluated left to right, so the first flag byte read becomes
            ' SLMEnabled and the second becomes NDMEnabled.
            Return New Configuration(autoRecord, autoPlay, deviceSerial, reader.ReadBoolean(), reader.ReadBoolean())
        End Function
    End Class

    ''' <summary>
    ''' The meter records a reading every Interval seconds while Enabled.
    ''' </summary>
    Public Structure AutoRecord
        Public Enabled As Boolean
        Public Interval As Integer

        Public Sub New(enabled As Boolean, interval As Integer)
            Me.Enabled = enabled
            Me.Interval = interval
        End Sub
    End Structure

    ''' <summary>
    ''' The meter starts a dose run by Rule at the given time. Year counts from 2000; 255 in Year,
    ''' Month and Day means every day, and Week is always 255.
    ''' </summary>
    Public Structure AutoPlay
        Public Enabled As Boolean
        Public Rule As NoiseMeasurement.Rule
        Public Year, Month, Day, Week, Hour, Minute, Second As Integer
    End Structure

    Public Structure DeviceSerial
        Public MeterSerial, MicrophoneSerial, DoseSerial As String

        Public Sub New(meterSerial As String, microphoneSerial As String, doseSerial As String)
            Me.MeterSerial = meterSerial
            Me.MicrophoneSerial = microphoneSerial
            Me.DoseSerial = doseSerial
        End Sub
    End Structure
End Class
