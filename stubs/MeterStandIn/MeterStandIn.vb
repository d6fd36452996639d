' Stand-in for the meter (sound level meter and noise dosimeter) at the far end of its USB serial
' line: run with mono on the meter's end of a socat pty pair (stubs/start-meter.sh), it speaks the
' program's frames (Selverix.Communication.Protocol, RequestCommand) from its own state: a clock,
' a live level that drifts, alarm, offsets, meter configuration, the seven dose rules, stored sound
' and noise logs, keys and the LCD segments they change. Every 500 ms it sends the live reports.
' Keys (pressed): POWER display off/on, SET frequency weight, REC recording (a sound log a second),
' ENTER SPL/peak, STOP stops recording, UP/DOWN range, GO hold, LEFT/RIGHT time weight.
Imports System.IO
Imports System.Threading
Imports Selverix.Communication
Imports Selverix.Devices
Imports Selverix.Devices.Communication
Imports Selverix.Devices.Communication.Responses
Imports Selverix.Devices.NoiseMeasurement
Imports Selverix.Devices.SoundMeasurement

''' <summary>
''' Answers each request frame that arrives on the serial line, and sends unasked reports, all from
''' the module's own fields. Main opens the line named by the first argument, builds one dose rule
''' per Rule value, five sound logs and three noise logs, and starts the Report thread. It then
''' reads the line in chunks into a byte buffer and calls Frame.Take on it until that gives Nothing;
''' a read of zero or fewer bytes ends Main, and with it the background reporter. Answer runs under
''' the State lock, as does each Report tick, so a request never changes the level, logs, keys or
''' settings while a tick is using them. Send builds one frame per call and writes it under a lock
''' on Line, so a reply and a report from the two threads never mix their bytes. Erasing takes two
''' requests: EraseMeterData only sets EraseAsked, and the next EraseConfirm clears both log lists
''' and resets it.
''' </summary>
Module MeterStandIn
  Private Line As Stream
  Private ReadOnly State As New Object
  Private ReadOnly Random As New Random(1)
  Private ClockOffset As TimeSpan
  Private Alarm As New Alarm(85, 135)
  Private Offsets(2, 2) As Double
  Private Config As New Meter.Configuration(New Meter.AutoRecord(False, 1),
    New Meter.AutoPlay With {.Rule = Rule.OSHA, .Year = 255, .Month = 255, .Day = 255, .Week = 255, .Hour = 8},
    New Meter.DeviceSerial("SLM20240001", "MIC20240001", "DOSE2024001"), True, True)
  Private Rules As Configuration()
  Private ReadOnly SoundLogs As New List(Of SoundLevelDataset)
  Private ReadOnly NoiseLogs As New List(Of NoiseDoseDataset)
  Private Keys As Integer
  Private Weight As FrequencyWeight, TimeWeight As TimeWeight, Kind As RecordKind, Range As MeasureRange
  Private Recording, Hold, PowerOff, EraseAsked As Boolean
  Private Reporting As Boolean = True
  Private Level As Double = 60

  ' LCD segment indexes (MainForm.LcdImage): the level on the big digits (positions 1-4 of 5), the
  ' clock HH.MM.SS on the small 7-segment digits. Big digits light A,B top, C,D right, E,F bottom,
  ' G,H left and K,O middle of their 16 segments (A..P).
  Private ReadOnly BigDigits As Integer()() = {
    New Integer() {3, 4, 100, 196, 228, 227, 131, 67, 35, 36, 68, 132, 164, 195, 163, 99},
    New Integer() {8, 9, 105, 201, 233, 232, 136, 72, 40, 41, 73, 137, 169, 200, 168, 104},
    New Integer() {6, 7, 103, 199, 231, 230, 134, 70, 38, 39, 71, 135, 167, 198, 166, 102},
    New Integer() {11, 10, 106, 202, 234, 235, 139, 75, 43, 42, 74, 138, 170, 203, 171, 107}}
  Private ReadOnly SmallDigits As Integer()() = {
    New Integer() {253, 189, 93, 61, 125, 221, 157}, New Integer() {252, 188, 92, 60, 124, 220, 156},
    New Integer() {251, 187, 91, 59, 123, 219, 155}, New Integer() {242, 178, 82, 50, 114, 210, 146},
    New Integer() {246, 182, 86, 54, 118, 214, 150}, New Integer() {236, 172, 76, 44, 108, 204, 140}}
  ' Segments a..g of the digits 0-9.
  Private ReadOnly DigitSegments As String() = {"abcdef", "bc", "abdeg", "abcdg", "bcfg", "acdfg", "acdefg", "abc", "abcdefg", "abcdfg"}
  Private ReadOnly BigOfSmall As String() = {"AB", "C", "D", "EF", "G", "H", "KO"}
  Private ReadOnly RangeLimits As Integer(,) = {{30, 130}, {30, 100}, {60, 130}}

  Sub Main(args As String())
    Line = New FileStream(args(0), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
    Rules = [Enum].GetValues(GetType(Rule)).Cast(Of Rule)().Select(Function(r) NewRule(r)).ToArray()
    Dim start As Date = Date.Now.AddDays(-3).Date.AddHours(9)
    For i As Integer = 0 To 4
      SoundLogs.Add(New SoundLevelDataset(58.4 + i * 3.7, MeasureRange.Db30To130, RecordKind.Overall, TimeWeight.Fast, FrequencyWeight.A, start.AddMinutes(i)))
    Next
    For i As Integer = 0 To 2
      NoiseLogs.Add(NewNoiseLog(i, start.AddDays(i)))
    Next
    Dim reporter As New Thread(AddressOf Report) With {.IsBackground = True}
    reporter.Start()
    Dim buffer As New List(Of Byte), chunk(4095) As Byte
    Do
      Dim count As Integer = Line.Read(chunk, 0, chunk.Length)
      If count <= 0 Then Exit Do
      buffer.AddRange(chunk.Take(count))
      Dim frame As Frame = Frame.Take(buffer)
      Do While frame IsNot Nothing
        SyncLock State
          Answer(frame)
        End SyncLock
        frame = Frame.Take(buffer)
      Loop
    Loop
  End Sub

  Private Function NewRule(rule As Rule) As Configuration
    ' Exchange rate and criterion level of OSHA, MSHA, DOD, ACGIH, ISO 85, ISO 90, user.
    Dim exchange As Integer() = {5, 5, 4, 3, 3, 3, 3}, criterion As Integer() = {90, 90, 85, 85, 85, 90, 85}
    Return New Configuration With {.Rule = rule, .Range = MeasureRange.Db30To130, .FrequencyWeightSPL = FrequencyWeight.A,
      .TimeWeight = TimeWeight.Slow, .DoseExchangeRate = exchange(rule), .DoseFrequencyWeightPeak = DoseFrequencyWeight.C,
      .DoseDuration = 480, .ThresholdLevel = 80, .CriterionLevel = criterion(rule), .SPLMinSelected = True, .SPLMaxSelected = True,
      .PeakMaxSelected = True, .DoseSelected = True, .LnSelected = True, .LEQSelected = True, .SELSelected = True,
      .LEPSelected = True, .TWASelected = True, .LAVGSelected = True}
  End Function

  Private Function NewNoiseLog(number As Integer, begin As Date) As NoiseDoseDataset
    Dim reading = Function(value As Double, minutes As Integer) New SoundLevelDataset(value, MeasureRange.Db30To130, RecordKind.Overall, TimeWeight.Slow, FrequencyWeight.A, begin.AddMinutes(minutes))
    Return New NoiseDoseDataset(Rules(number), New PlayInformation(begin, begin.AddHours(8), number + 1, DeviceClass.NoiseDoseMeter, StartReason.Input, StopReason.Duration),
      New UInteger() {1200, 3400, 5100, 2300, 600}, reading(118.2 + number, 125), reading(96.5 + number, 240), reading(48.3, 30),
      42.5 + number * 11, New SoundLevel() {88.1, 84.6, 79.9, 72.4, 65.0}, 81.7 + number, 126.3 + number, 81.7 + number, 76.2 + number, 79.8 + number)
  End Function

  Private ReadOnly Property Clock As Date
    Get
      Return Date.Now + ClockOffset
    End Get
  End Property

  ''' <summary>
  ''' The counts as DeviceInformation.Read takes them: SLM enabled, then SLM count and capacity, NDM count
  ''' and capacity.
  ''' </summary>
  Private Sub WriteInformation(writer As BinaryWriter)
    writer.Write(Config.SLMEnabled)
    For Each value As Integer In {SoundLogs.Count, 1000, NoiseLogs.Count, 100}
      writer.Write(value)
    Next
  End Sub

  Private Function NowDataset() As SoundLevelDataset
    Return New SoundLevelDataset(Math.Round(Level + Offsets(Range, Weight) + If(Kind = RecordKind.Peak, 12, 0), 1), Range, Kind, TimeWeight, Weight, Clock)
  End Function

  Private Sub Send(command As RequestCommand, Optional write As Action(Of BinaryWriter) = Nothing)
    Using stream As New MemoryStream, writer As New BinaryWriter(stream)
      If write IsNot Nothing Then write(writer)
      writer.Flush()
      Dim bytes As Byte() = New Frame(command, stream.ToArray()).ToBytes()
      SyncLock Line
        Line.Write(bytes, 0, bytes.Length)
        Line.Flush()
      End SyncLock
    End Using
  End Sub

  Private Sub Answer(frame As Frame)
    Dim reader As New BinaryReader(New MemoryStream(frame.Payload))
    Dim command As RequestCommand = CType(frame.Command, RequestCommand)
    If command <> RequestCommand.SendMeterInformation AndAlso command <> RequestCommand.SendMeterInformation2 AndAlso command <> RequestCommand.SetQuietMode Then
      Console.WriteLine("{0:HH:mm:ss} {1}", Date.Now, command)
    End If
    Select Case command
      Case RequestCommand.SendMeterInformation, RequestCommand.ReadSoundDeviceInfo, RequestCommand.GetDoseInformation
        Send(command, AddressOf WriteInformation)
      Case RequestCommand.EraseConfirm
        If EraseAsked Then
          SoundLogs.Clear()
          NoiseLogs.Clear()
        End If
        EraseAsked = False
        Send(command, AddressOf WriteInformation)
      Case RequestCommand.EraseMeterData
        EraseAsked = True
        Send(command)
      Case RequestCommand.SendMeterInformation2
        Send(command, AddressOf NowDataset().Write)
      Case RequestCommand.ReadSoundDatasets
        Dim index As Integer = reader.ReadInt32(), count As Integer = reader.ReadInt32()
        Send(command, Sub(w)
                        Dim datasets As List(Of SoundLevelDataset) = SoundLogs.Skip(index).Take(count).ToList()
                        w.Write(datasets.Count)
                        datasets.ForEach(Sub(d) d.Write(w))
                      End Sub)
      Case RequestCommand.ReadNoiseDataset
        Send(command, AddressOf NoiseLogs(reader.ReadInt16()).Write)
      Case RequestCommand.SendKeyStatus
        Dim held As Integer = reader.ReadByte() Or (CInt(reader.ReadByte()) << 8)
        Press(held And Not Keys)
        Keys = held
        Send(command)
        SendDisplay()
      Case RequestCommand.SetQuietMode
        Reporting = (reader.ReadByte() = QuietMode.Report)
        Send(command)
      Case RequestCommand.SetAlarmSetting, RequestCommand.GetAlarmSetting
        If command = RequestCommand.SetAlarmSetting Then Alarm = Payload.ReadAlarm(reader)
        Send(command, Sub(w) Payload.WriteAlarm(Alarm, w))
      Case RequestCommand.SetOffsetSettings, RequestCommand.GetOffsetSettings
        If command = RequestCommand.SetOffsetSettings Then
          Dim pack As OffsetPack = OffsetPack.Read(reader)
          For i As Integer = 0 To 8
            Offsets(i \ 3, i Mod 3) = pack.Offset(i \ 3, i Mod 3)
          Next
        End If
        Send(command, Sub(w) OffsetPack.Write(Offsets, w))
      Case RequestCommand.SetDateTime, RequestCommand.GetDateTime
        If command = RequestCommand.SetDateTime Then ClockOffset = Date.FromBinary(reader.ReadInt64()) - Date.Now
        Send(command, Sub(w) w.Write(Clock.ToBinary()))
      Case RequestCommand.SetMeterConfig, RequestCommand.GetMeterConfig, RequestCommand.MemoryQuantity
        If command = RequestCommand.SetMeterConfig Then Config = Meter.Configuration.Read(reader)
        Send(command, Sub(w) Meter.Configuration.Write(Config, w))
      Case RequestCommand.SetNoiseConfig, RequestCommand.GetNoiseConfig
        If command = RequestCommand.SetNoiseConfig Then Rules = Payload.ReadRules(reader)
        Send(command, Sub(w) Payload.WriteRules(Rules, w))
      Case Else
        Send(command)
    End Select
  End Sub

  ''' <summary>
  ''' Acts on the keys just pressed (bit k = key k, in MainForm.ButtonImage order).
  ''' </summary>
  Private Sub Press(pressed As Integer)
    Dim key = Function(k As Integer) (pressed And (1 << k)) <> 0
    If key(0) Then PowerOff = Not PowerOff
    If PowerOff Then Return
    If key(1) Then Weight = CType((Weight + 1) Mod 3, FrequencyWeight)
    If key(2) Then Recording = Not Recording
    If key(3) Then Kind = If(Kind = RecordKind.Overall, RecordKind.Peak, RecordKind.Overall)
    If key(4) Then Recording = False
    If key(5) Then Range = CType((Range + 1) Mod 3, MeasureRange)
    If key(6) Then Range = CType((Range + 2) Mod 3, MeasureRange)
    If key(7) Then Hold = Not Hold
    If key(8) Then TimeWeight = CType((TimeWeight + 2) Mod 3, TimeWeight)
    If key(9) Then TimeWeight = CType((TimeWeight + 1) Mod 3, TimeWeight)
  End Sub

  Private Function Segments() As Byte()
    Dim lcd(31) As Byte
    If PowerOff Then Return lcd
    Dim light = Sub(i As Integer) lcd(i \ 8) = CByte(lcd(i \ 8) Or (1 << (i Mod 8)))
    Dim now As SoundLevelDataset = NowDataset()
    Dim text As String = CInt(now.Value.Value * 10).ToString().PadLeft(4)
    For p As Integer = 0 To 3
      If text(p) = " "c Then Continue For
      For Each segment As Char In DigitSegments(AscW(text(p)) - 48)
        For Each letter As Char In BigOfSmall(AscW(segment) - 97)
          light(BigDigits(p)(AscW(letter) - 65))
        Next
      Next
    Next
    text = Clock.ToString("HHmmss")
    For p As Integer = 0 To 5
      For Each segment As Char In DigitSegments(AscW(text(p)) - 48)
        light(SmallDigits(p)(AscW(segment) - 97))
      Next
    Next
    Dim flags As New List(Of Integer) From {28, 18, 177, 30, 62, 94, 126, 241}        ' clock points, dB, battery, USB
    flags.Add(New Integer() {81, 113, 145}(Weight))                                   ' A, C, Z
    flags.Add(New Integer() {48, 80, 64}(TimeWeight))                                 ' FAST, SLOW, IMPULSE
    If Kind = RecordKind.Peak Then flags.Add(96)                                      ' PEAK
    If Recording Then flags.Add(176)                                                  ' REC
    If Hold Then flags.Add(190)                                                       ' pause
    If SoundLogs.Count > 0 Then flags.Add(112)                                        ' MEM
    If Config.SLMEnabled Then flags.Add(128)                                          ' SLM
    If now.Value.Value > Alarm.SPL.Value Then flags.Add(90)                           ' ALARM
    If now.Value.Value > RangeLimits(Range, 1) Then flags.Add(16)                     ' OVER
    If now.Value.Value < RangeLimits(Range, 0) Then flags.Add(144)                    ' UND
    If (Keys And 2) <> 0 Then flags.Add(32)                                           ' SET held
    For Each arrow In {(5, 186), (6, 154), (8, 218), (9, 122)}                        ' arrow keys held
      If (Keys And (1 << arrow.Item1)) <> 0 Then flags.Add(arrow.Item2)
    Next
    flags.ForEach(light)
    Return lcd
  End Function

  Private Sub SendDisplay()
    Send(RequestCommand.ReportDisplayData, Sub(w) w.Write(Segments()))
  End Sub

  ''' <summary>
  ''' Moves the level, records while REC is on, and sends the reports every 500 ms.
  ''' </summary>
  Private Sub Report()
    Dim tick As Integer = 0
    Do
      Thread.Sleep(500)
      tick += 1
      SyncLock State
        If Not Hold Then Level = Math.Max(35, Math.Min(110, Level + (Random.NextDouble() - 0.5) * 4 + (62 - Level) * 0.05))
        If Recording AndAlso tick Mod 2 = 0 Then SoundLogs.Add(NowDataset())
        If Reporting Then
          SendDisplay()
          If Not PowerOff Then Send(RequestCommand.ReportNowDataset, AddressOf NowDataset().Write)
        End If
      End SyncLock
    Loop
  End Sub
End Module
