Imports System.IO
Imports Selverix.Communication.Responses
Imports Selverix.Devices.SoundMeasurement

Namespace Communication.Responses
  ''' <summary>
  ''' What the meter holds: the counts of stored sound logs (SLM) and noise logs (NDM).
  ''' </summary>
  Public Class DeviceInformation
    ''' <summary>
    ''' The fields are declared in the same order in which Read takes them from the wire.
    ''' </summary>
    Public SLMEnabled As Boolean
    Public SlmCount, SlmCapacity, NdmCount, NdmCapacity As Integer

    Public Shared Function Read(reader As System.IO.BinaryReader) As DeviceInformation
      ' The initializer runs in written order, so the reads follow the wire order: SLMEnabled (1
      ' byte), then SlmCount, SlmCapacity, NdmCount and NdmCapacity (4 bytes each), 17 bytes in
      ' all.
      Return New DeviceInformation With {.SLMEnabled = reader.ReadBoolean(), .SlmCount = reader.ReadInt32(), .SlmCapacity = reader.ReadInt32(),
                                         .NdmCount = reader.ReadInt32(), .NdmCapacity = reader.ReadInt32()}
    End Function
  End Class

  Public Class DeviceInformationResponse
    Inherits Response
    Implements IDisposable

    Public Sub New(command As Byte, information As DeviceInformation)
      MyBase.New(command, information)
    End Sub

    Public ReadOnly Property DeviceInformation As DeviceInformation
      Get
        Return DirectCast(Data, DeviceInformation)
      End Get
    End Property

    ''' <summary>
    ''' The noise logs for GetDoseInformation, else the sound logs.
    ''' </summary>
    Public Overrides ReadOnly Property ItemCount As Integer
      Get
        ' For example, a GetDoseInformation answer with NdmCount 3 and SlmCount 10 gives 3. The
        ' same counts in a SendMeterInformation answer give 10.
        Return If(Command = RequestCommand.GetDoseInformation, DeviceInformation.NdmCount, DeviceInformation.SlmCount)
      End Get
    End Property

    ''' <summary>
    ''' Holds nothing to release.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
  End Class

  Public Class NowSoundDatasetResponse
    Inherits Response

    Public Sub New(command As Byte, dataset As SoundLevelDataset)
      MyBase.New(command, dataset)
    End Sub

    ''' <summary>
    ''' The live reading, with the meter's clock as DateTime.
    ''' </summary>
    Public ReadOnly Property NowSoundDataset As SoundLevelDataset
      Get
        Return DirectCast(Data, SoundLevelDataset)
      End Get
    End Property
  End Class

  Public Class MeterConfigResponse
    Inherits Response

    Public Sub New(command As Byte, config As Meter.Configuration)
      MyBase.New(command, config)
    End Sub

    Public ReadOnly Property MeterConfig As Meter.Configuration
      Get
        Return DirectCast(Data, Meter.Configuration)
      End Get
    End Property
  End Class

  ''' <summary>
  ''' The meter's level offsets, by measure range and frequency weight (3 x 3).
  ''' </summary>
  Public Class OffsetPack
    ''' <summary>
    ''' The array is indexed by (range, frequencyWeight), each from 0 to 2. It is filled only by
    ''' Read.
    ''' </summary>
    Private ReadOnly Offsets(2, 2) As Double

    Public ReadOnly Property Offset(range As Integer, frequencyWeight As Integer) As Double
      Get
        ' Indexes outside 0 to 2 throw IndexOutOfRangeException.
        Return Offsets(range, frequencyWeight)
      End Get
    End Property

    Public Shared Sub Write(offsets As Double(,), writer As BinaryWriter)
      ' For Each over a 2-D array varies the last index fastest, which gives the same range-major
      ' order that Read uses.
      For Each value As Double In offsets
        writer.Write(value)
      Next
    End Sub

    Public Shared Function Read(reader As System.IO.BinaryReader) As OffsetPack
      Dim pack As New OffsetPack
      ' Nine doubles, 72 bytes, are read range-major. For example, the value at (1,2) is the sixth
      ' one read, since 1 × 3 + 2 = 5.
      For range As Integer = 0 To 2
        For frequencyWeight As Integer = 0 To 2
          pack.Offsets(range, frequencyWeight) = reader.ReadDouble()
        Next
      Next
      Return pack
    End Function
  End Class
End Namespace
