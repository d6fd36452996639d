Imports System.IO
Imports Selverix.Communication.Requests
Imports Selverix.Devices.NoiseMeasurement

Namespace Communication.Requests
  ''' <summary>
  ''' A meter request; the payloads are listed in RequestCommand.
  ''' </summary>
  Public Class Request
    Inherits Global.Selverix.Communication.Requests.Request

    ''' <summary>
    ''' Used as is for the commands whose request payload is empty in RequestCommand, such as
    ''' SendMeterInformation, SendMeterInformation2 and EraseMeterData. The subclasses below add
    ''' their payloads by overriding Write.
    ''' </summary>
    Public Sub New(command As RequestCommand)
      MyBase.New(command)
    End Sub
  End Class

  Public Class SendKeyStatusRequest
    Inherits Request
    Private ReadOnly KeyStatus As Byte()

    ''' <param name="keyStatus">Two bytes, bit k set while key k is held (MainForm.ButtonImage order).</param>
    Public Sub New(keyStatus As Byte())
      MyBase.New(RequestCommand.SendKeyStatus)
      Me.KeyStatus = keyStatus
    End Sub

    Public Overrides Sub Write(writer As BinaryWriter)
      ' The array is written as given, with no length prefix, so the meter gets exactly as many
      ' bytes as the caller passed. MeterButton_KeyChanged first copies the key status into a
      ' two-byte array for this reason.
      writer.Write(KeyStatus)
    End Sub
  End Class

  Public Class SetQuietModeRequest
    Inherits Request
    Private ReadOnly Mode As QuietMode

    Public Sub New(mode As QuietMode)
      MyBase.New(RequestCommand.SetQuietMode)
      Me.Mode = mode
    End Sub

    Public Overrides Sub Write(writer As BinaryWriter)
      ' The mode goes out as a single byte: Quiet is 0 and Report is 1.
      writer.Write(CByte(Mode))
    End Sub
  End Class

  Public Class ReadSoundDatasetRequest
    Inherits Request
    Implements IDatasetsRequest
    Private ReadOnly Index, Count As Integer

    Public Sub New(index As Integer, count As Integer)
      MyBase.New(RequestCommand.ReadSoundDatasets)
      Me.Index = index
      Me.Count = count
    End Sub

    Public Overrides Sub Write(writer As BinaryWriter)
      ' Index and then Count are each written as a 4-byte Int32. The answer, read by
      ' Payload.ReadSoundDatasets, starts with its own Int32 count of the datasets that follow.
      writer.Write(Index)
      writer.Write(Count)
    End Sub
  End Class

  Public Class ReadNoiseDatasetRequest
    Inherits Request
    Implements IDatasetsRequest
    Private ReadOnly Index As Short

    Public Sub New(index As Short)
      MyBase.New(RequestCommand.ReadNoiseDataset)
      Me.Index = index
    End Sub

    Public Overrides Sub Write(writer As BinaryWriter)
      ' Index is a Short, so BinaryWriter writes two bytes, which matches the Int16 payload of
      ' ReadNoiseDataset. Protocol reads back exactly one NoiseDoseDataset per answer.
      writer.Write(Index)
    End Sub
  End Class

  Public Class SetAlarmSettingRequest
    Inherits Request
    Private ReadOnly Alarm As Alarm

    Public Sub New(alarm As Alarm)
      MyBase.New(RequestCommand.SetAlarmSetting)
      Me.Alarm = alarm
    End Sub

    Public Overrides Sub Write(writer As BinaryWriter)
      ' SPL is written before Peak, the same order in which Payload.ReadAlarm reads them back.
      Payload.WriteAlarm(Alarm, writer)
    End Sub
  End Class

  Public Class SetOffsetSettingRequest
    Inherits Request
    Private ReadOnly Offsets As Double(,)

    ''' <param name="offsets">3 x 3, by range and frequency weight.</param>
    Public Sub New(offsets As Double(,))
      MyBase.New(RequestCommand.SetOffsetSettings)
      Me.Offsets = offsets
    End Sub

    Public Overrides Sub Write(writer As BinaryWriter)
      ' OffsetPack.Write visits the array row by row: (0,0), (0,1), (0,2), (1,0), and so on.
      ' OffsetPack.Read fills it in the same range-major order, so the 9 doubles round-trip. An
      ' array that is not 3 x 3 writes a different count.
      Responses.OffsetPack.Write(Offsets, writer)
    End Sub
  End Class

  Public Class SetDateTimeRequest
    Inherits Request
    Private ReadOnly DateTime As Date

    Public Sub New(dateTime As Date)
      MyBase.New(RequestCommand.SetDateTime)
      Me.DateTime = dateTime
    End Sub

    Public Overrides Sub Write(writer As BinaryWriter)
      ' ToBinary packs the ticks and the Kind into one Int64. Protocol rebuilds the meter's echo
      ' of that value with Date.FromBinary.
      writer.Write(DateTime.ToBinary())
    End Sub
  End Class

  Public Class SetMeterConfigRequest
    Inherits Request
    Private ReadOnly Config As Meter.Configuration

    Public Sub New(config As Meter.Configuration)
      MyBase.New(RequestCommand.SetMeterConfig)
      Me.Config = config
    End Sub

    Public Overrides Sub Write(writer As BinaryWriter)
      ' The meter answers with the same Meter.Configuration type, which Protocol reads with
      ' Meter.Configuration.Read.
      Meter.Configuration.Write(Config, writer)
    End Sub
  End Class

  Public Class SetNoiseConfigRequest
    Inherits Request
    Private ReadOnly Rules As Configuration()

    ''' <param name="rules">The seven dose rules, in Rule order.</param>
    Public Sub New(rules As Configuration())
      MyBase.New(RequestCommand.SetNoiseConfig)
      Me.Rules = rules
    End Sub

    Public Overrides Sub Write(writer As BinaryWriter)
      ' Every element is written with no count in front. The reader always takes RuleCount (7)
      ' rules, so an array of any other length puts the two ends out of step.
      Payload.WriteRules(Rules, writer)
    End Sub
  End Class
End Namespace
