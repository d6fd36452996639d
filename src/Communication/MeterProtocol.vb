Imports System.IO
Imports Selverix.Communication
Imports Selverix.Communication.Responses
Imports Selverix.Devices.Communication.Responses
Imports Selverix.Devices.NoiseMeasurement
Imports Selverix.Devices.SoundMeasurement

Namespace Communication
  ''' <summary>
  ''' The command byte of a frame (the frame itself: Selverix.Communication.Protocol). The meter
  ''' answers each request with one frame of the same command; "-" is an empty payload.
  ''' </summary>
  Public Enum RequestCommand As Byte
    '                          request payload              answer payload                  answer event
    SendMeterInformation = &H10 ' -                       DeviceInformation               ResponseDeviceInformation
    SendMeterInformation2    ' -                          SoundLevelDataset (live level,  ResponseNowSoundDataset
    '                                                       the meter clock as DateTime)
    ReadSoundDeviceInfo      ' -                          DeviceInformation               ResponseDeviceInformation
    GetDoseInformation       ' -                          DeviceInformation               ResponseDeviceInformation
    MemoryQuantity           ' -                          Meter.Configuration             ResponseGetMeterConfig
    ReadSoundDatasets        ' Int32 index, Int32 count   Int32 n, n SoundLevelDataset    ResponseReadSoundDatasets
    ReadNoiseDataset         ' Int16 index                NoiseDoseDataset                ResponseReadNoiseDataset
    EraseMeterData           ' -                          -                               ResponseEraseMeterData
    EraseConfirm             ' -                          DeviceInformation (after erase) ResponseDeviceInformation
    SendKeyStatus            ' 2 bytes: bit k = key k held -
    SetQuietMode             ' QuietMode (1 byte)         -
    GetAlarmSetting          ' -                          Alarm                           ResponseGetAlarmSetting
    SetAlarmSetting          ' Alarm                      Alarm                           ResponseSetAlarmSetting
    GetOffsetSettings        ' -                          9 Double, OffsetPack            ResponseGetOffsetSettings
    SetOffsetSettings        ' 9 Double (range, weight)   9 Double                        ResponseSetOffsetSettings
    GetDateTime              ' -                          Int64 Date.ToBinary             ResponseGetDateTime
    SetDateTime              ' Int64 Date.ToBinary        Int64                           ResponseSetDateTime
    GetMeterConfig           ' -                          Meter.Configuration             ResponseGetMeterConfig
    SetMeterConfig           ' Meter.Configuration        Meter.Configuration             ResponseSetMeterConfig
    GetNoiseConfig           ' -                          7 Configuration (dose rules)    ResponseGetNoiseConfig
    SetNoiseConfig           ' 7 Configuration            7 Configuration                 ResponseSetNoiseConfig
    ' Reports, sent by the meter unasked while it is in QuietMode.Report:
    ReportDisplayData = &H80 '                            32 bytes: LCD segment i is bit  ReportDisplayData
    '                                                       (i Mod 8) of byte i \ 8
    ReportNowDataset         '                            SoundLevelDataset               ReportNowDataset
  End Enum

  ''' <summary>
  ''' Report: the meter sends its live reports; Quiet: it stops them.
  ''' </summary>
  Public Enum QuietMode As Byte
    Quiet
    Report
  End Enum

  ''' <summary>
  ''' The meter's protocol. Each answer or report is raised as the event named in RequestCommand,
  ''' on the reader thread, with the payload read into e.Response.Data (also e.Data).
  ''' </summary>
  Public Class Protocol
    Inherits Global.Selverix.Communication.Protocol

    Public Event ReportNowDataset As EventHandler(Of ResponseEventArgs)
    Public Event ReportDisplayData As EventHandler(Of ResponseEventArgs)
    Public Event ResponseNowSoundDataset As EventHandler(Of ResponseEventArgs)
    Public Event ResponseEraseMeterData As EventHandler(Of ResponseEventArgs)
    Public Event ResponseReadSoundDatasets As EventHandler(Of ResponseEventArgs)
    Public Event ResponseReadNoiseDataset As EventHandler(Of ResponseEventArgs)
    Public Event ResponseGetMeterConfig As EventHandler(Of ResponseEventArgs)
    Public Event ResponseSetMeterConfig As EventHandler(Of ResponseEventArgs)
    Public Event ResponseGetAlarmSetting As EventHandler(Of ResponseEventArgs)
    Public Event ResponseSetAlarmSetting As EventHandler(Of ResponseEventArgs)
    Public Event ResponseGetOffsetSettings As EventHandler(Of ResponseEventArgs)
    Public Event ResponseSetOffsetSettings As EventHandler(Of ResponseEventArgs)
    Public Event ResponseGetDateTime As EventHandler(Of ResponseEventArgs)
    Public Event ResponseSetDateTime As EventHandler(Of ResponseEventArgs)
    Public Event ResponseGetNoiseConfig As EventHandler(Of ResponseEventArgs)
    Public Event ResponseSetNoiseConfig As EventHandler(Of ResponseEventArgs)

    Protected Overrides ReadOnly Property IdentifyRequest As Global.Selverix.Communication.Requests.Request
      Get
        Return New Requests.Request(RequestCommand.SendMeterInformation)
      End Get
    End Property

    Protected Overrides Sub Receive(frame As Frame)
      Dim reader As New System.IO.BinaryReader(New MemoryStream(frame.Payload))
      Dim answer = Function(data As Object) New ResponseEventArgs(New Response(frame.Command, data))
      Select Case CType(frame.Command, RequestCommand)
        Case RequestCommand.SendMeterInformation, RequestCommand.ReadSoundDeviceInfo, RequestCommand.GetDoseInformation, RequestCommand.EraseConfirm
          OnResponseDeviceInformation(New ResponseEventArgs(New DeviceInformationResponse(frame.Command, DeviceInformation.Read(reader))))
        Case RequestCommand.SendMeterInformation2
          RaiseEvent ResponseNowSoundDataset(Me, New ResponseEventArgs(New NowSoundDatasetResponse(frame.Command, SoundLevelDataset.Read(reader))))
        Case RequestCommand.ReportNowDataset
          RaiseEvent ReportNowDataset(Me, New ResponseEventArgs(New NowSoundDatasetResponse(frame.Command, SoundLevelDataset.Read(reader))))
        Case RequestCommand.ReportDisplayData
          RaiseEvent ReportDisplayData(Me, answer(frame.Payload))
        Case RequestCommand.MemoryQuantity, RequestCommand.GetMeterConfig
          RaiseEvent ResponseGetMeterConfig(Me, New ResponseEventArgs(New MeterConfigResponse(frame.Command, Meter.Configuration.Read(reader))))
        Case RequestCommand.SetMeterConfig
          RaiseEvent ResponseSetMeterConfig(Me, New ResponseEventArgs(New MeterConfigResponse(frame.Command, Meter.Configuration.Read(reader))))
        Case RequestCommand.ReadSoundDatasets
          RaiseEvent ResponseReadSoundDatasets(Me, answer(Payload.ReadSoundDatasets(reader)))
        Case RequestCommand.ReadNoiseDataset
          RaiseEvent ResponseReadNoiseDataset(Me, answer(New NoiseDoseDataset() {NoiseDoseDataset.Read(reader)}))
        Case RequestCommand.EraseMeterData
          RaiseEvent ResponseEraseMeterData(Me, answer(Nothing))
        Case RequestCommand.GetAlarmSetting
          RaiseEvent ResponseGetAlarmSetting(Me, answer(Payload.ReadAlarm(reader)))
        Case RequestCommand.SetAlarmSetting
          RaiseEvent ResponseSetAlarmSetting(Me, answer(Payload.ReadAlarm(reader)))
        Case RequestCommand.GetOffsetSettings
          RaiseEvent ResponseGetOffsetSettings(Me, answer(OffsetPack.Read(reader)))
        Case RequestCommand.SetOffsetSettings
          RaiseEvent ResponseSetOffsetSettings(Me, answer(OffsetPack.Read(reader)))
        Case RequestCommand.GetDateTime
          RaiseEvent ResponseGetDateTime(Me, answer(Date.FromBinary(reader.ReadInt64())))
        Case RequestCommand.SetDateTime
          RaiseEvent ResponseSetDateTime(Me, answer(Date.FromBinary(reader.ReadInt64())))
        Case RequestCommand.GetNoiseConfig
          RaiseEvent ResponseGetNoiseConfig(Me, answer(Payload.ReadRules(reader)))
        Case RequestCommand.SetNoiseConfig
          RaiseEvent ResponseSetNoiseConfig(Me, answer(Payload.ReadRules(reader)))
      End Select
    End Sub
  End Class

  ''' <summary>
  ''' The payloads that no data type writes by itself, for both ends of the line.
  ''' </summary>
  Public NotInheritable Class Payload
    Public Const RuleCount As Integer = 7

    Public Shared Sub WriteAlarm(alarm As Alarm, writer As BinaryWriter)
      alarm.SPL.Write(writer)
      alarm.Peak.Write(writer)
    End Sub

    Public Shared Function ReadAlarm(reader As System.IO.BinaryReader) As Alarm
      Return New Alarm With {.SPL = SoundLevel.Read(reader), .Peak = SoundLevel.Read(reader)}
    End Function

    Public Shared Sub WriteRules(rules As Configuration(), writer As BinaryWriter)
      For Each rule As Configuration In rules
        Configuration.Write(rule, writer)
      Next
    End Sub

    Public Shared Function ReadRules(reader As System.IO.BinaryReader) As Configuration()
      Return Enumerable.Range(0, RuleCount).Select(Function(i) Configuration.Read(reader)).ToArray()
    End Function

    Public Shared Function ReadSoundDatasets(reader As System.IO.BinaryReader) As List(Of SoundLevelDataset)
      Return Enumerable.Range(0, reader.ReadInt32()).Select(Function(i) SoundLevelDataset.Read(reader)).ToList()
    End Function
  End Class
End Namespace
