Namespace NoiseMeasurement
    ''' <summary>
    ''' Written as one byte; the report shows anything but SoundLevelMeter as a noise dose meter.
    ''' </summary>
    Public Enum DeviceClass
        SoundLevelMeter
        NoiseDoseMeter
    End Enum

    ''' <summary>
    ''' What started a dose run: the meter's key, the auto-play time, or the PC.
    ''' </summary>
    Public Enum StartReason
        ''' <summary>
        ''' Each value is the index into NoiseDoseDataset's start-reason texts, so the order must
        ''' match them.
        ''' </summary>
        Input
        AutoPlay
        Computer
    End Enum

    ''' <summary>
    ''' Indexes NoiseDoseDataset's end-reason texts the same way; LowBattery is 3 and MemoryFull 4.
    ''' </summary>
    Public Enum StopReason
        Input
        Duration
        Computer
        LowBattery
        MemoryFull
    End Enum

    ''' <summary>
    ''' When and how one dose run ran.
    ''' </summary>
    Public Class PlayInformation
        Public BeginTime, EndTime As Date
        ''' <summary>The run's number in the meter.</summary>
        Public Number As Integer
        Public DeviceClass As DeviceClass
        Public StartReason As StartReason
        Public StopReason As StopReason

        Public Sub New(beginTime As Date, endTime As Date, number As Integer, deviceClass As DeviceClass, startReason As StartReason, stopReason As StopReason)
            Me.BeginTime = beginTime
            Me.EndTime = endTime
            Me.Number = number
            Me.DeviceClass = deviceClass
            Me.StartReason = startReason
            Me.StopReason = stopReason
        End Sub

        ''' <summary>
        ''' 23 bytes: both times as Int64 from ToBinary, which keeps their DateTimeKind, the Int32
        ''' number, then three enum bytes.
        ''' </summary>
        Public Sub Write(writer As System.IO.BinaryWriter)
            writer.Write(Me.BeginTime.ToBinary())
            writer.Write(Me.EndTime.ToBinary())
            writer.Write(Me.Number)
            writer.Write(New Byte() {CByte(Me.DeviceClass), CByte(Me.StartReason), CByte(Me.StopReason)})
        End Sub

        ''' <summary>
        ''' Arguments are read left to right, so the order matches Write: begin time, end time,
        ''' number, class, start and stop reason.
        ''' </summary>
        Public Shared Function Read(reader As System.IO.BinaryReader) As PlayInformation
            Return New PlayInformation(Date.FromBinary(reader.ReadInt64()), Date.FromBinary(reader.ReadInt64()), reader.ReadInt32(),
                                       CType(reader.ReadByte(), DeviceClass), CType(reader.ReadByte(), StartReason), CType(reader.ReadByte(), StopReason))
        End Function
    End Class
End Namespace
