Imports System.IO.Ports
Imports System.Threading

' The frame, the same both ways (PC -> meter: requests; meter -> PC: replies and reports):
'
'   0x02 | command (1 byte) | payload length (2 bytes, little-endian) | payload | checksum (1 byte)
'
' The checksum is the low byte of the sum of the command, the two length bytes and the payload.
' The meter answers every request with exactly one frame carrying the request's command; reports
' (live data the meter sends unasked) carry commands of their own. Payloads are written with
' System.IO.BinaryWriter, through the data types' own Write/Read where they have them.
' Selverix.Devices.Communication.Protocol lists the commands and their payloads.
Namespace Global.Selverix.Communication
  Public Enum CommunicationStatus
    Offline
    Online
  End Enum

  Public NotInheritable Class Frame
    Public Const StartByte As Byte = 2
    Public ReadOnly Command As Byte
    Public ReadOnly Payload As Byte()

    Public Sub New(command As Byte, payload As Byte())
      Me.Command = command
      Me.Payload = payload
    End Sub

    Public Function ToBytes() As Byte()
      Dim bytes(Payload.Length + 4) As Byte
      bytes(0) = StartByte
      bytes(1) = Command
      bytes(2) = CByte(Payload.Length And &HFF)
      bytes(3) = CByte(Payload.Length >> 8)
      Payload.CopyTo(bytes, 4)
      bytes(bytes.Length - 1) = Sum(bytes, Payload.Length + 3)
      Return bytes
    End Function

    Private Shared Function Sum(bytes As IList(Of Byte), count As Integer) As Byte
      Dim total As Integer = 0
      For i As Integer = 1 To count
        total += bytes(i)
      Next
      Return CByte(total And &HFF)
    End Function

    ''' <summary>
    ''' Takes the first whole frame off the front of the buffer, or Nothing while it is incomplete.
    ''' Bytes before a start byte, and a start byte whose frame fails the checksum, are dropped.
    ''' </summary>
    Public Shared Function Take(buffer As List(Of Byte)) As Frame
      Do
        Dim start As Integer = buffer.IndexOf(StartByte)
        If start < 0 Then
          buffer.Clear()
          Return Nothing
        End If
        buffer.RemoveRange(0, start)
        If buffer.Count < 5 Then Return Nothing
        Dim length As Integer = buffer(2) Or (CInt(buffer(3)) << 8)
        If buffer.Count < length + 5 Then Return Nothing
        If Sum(buffer, length + 3) = buffer(length + 4) Then
          Dim frame As New Frame(buffer(1), buffer.GetRange(4, length).ToArray())
          buffer.RemoveRange(0, length + 5)
          Return frame
        End If
        buffer.RemoveAt(0)
      Loop
    End Function
  End Class

  ''' <summary>
  ''' One serial line to a device. A reader thread does blocking reads (SerialPort.DataReceived is
  ''' not raised under Mono), takes frames off the line and hands them to Receive; events are raised
  ''' on that thread. The line counts as lost when a read fails or ends, or when a request stays
  ''' unanswered longer than ResponseTimeout: Offline is raised. Only the reader closes the port,
  ''' once it has stopped reading: under Mono a closed descriptor goes to the next file opened, and
  ''' a read still pending on another thread would take that file's bytes.
  ''' </summary>
  Public MustInherit Class Protocol
    Private Shared ReadOnly ResponseTimeout As TimeSpan = TimeSpan.FromSeconds(2)
    Private Port As SerialPort
    ''' <summary>
    ''' Commands sent and not answered yet, with the time each was first sent. Also the lock for Port.
    ''' </summary>
    Private ReadOnly Pending As New Dictionary(Of Byte, Date)

    Public Event Online As EventHandler
    Public Event Offline As EventHandler
    Public Event ResponseDeviceInformation As EventHandler(Of Responses.ResponseEventArgs)

    ''' <summary>
    ''' The request sent on Connect: a device is found when it answers it.
    ''' </summary>
    Protected MustOverride ReadOnly Property IdentifyRequest As Requests.Request
    Protected MustOverride Sub Receive(frame As Frame)

    Public ReadOnly Property CommunicationStatus As CommunicationStatus
    Public ReadOnly Property PortName As String

    Public ReadOnly Property IsOnline As Boolean
      Get
        Return CommunicationStatus = CommunicationStatus.Online
      End Get
    End Property

    Protected Sub OnResponseDeviceInformation(e As Responses.ResponseEventArgs)
      RaiseEvent ResponseDeviceInformation(Me, e)
    End Sub

    ''' <summary>
    ''' Takes an open port and sends IdentifyRequest. Goes Online (raising Online) and returns True
    ''' when the device answers; otherwise closes the port and returns False. Blocks until then.
    ''' </summary>
    Public Function Connect(port As SerialPort) As Boolean
      Close()
      SyncLock Pending
        Me.Port = port
      End SyncLock
      _PortName = port.PortName
      Dim reader As New Thread(AddressOf Read) With {.IsBackground = True}
      reader.Start(port)
      Dim request As Requests.Request = IdentifyRequest
      SendRequest(request)
      ' The reader drops the port when the answer is late, which also clears the pending request.
      Do While IsSendingRequest(request.Command)
        Thread.Sleep(10)
      Loop
      SyncLock Pending
        If Me.Port IsNot port Then Return False
        _CommunicationStatus = CommunicationStatus.Online
      End SyncLock
      RaiseEvent Online(Me, EventArgs.Empty)
      Return True
    End Function

    ''' <summary>
    ''' Takes the port from the reader, which closes it; raises Offline if the line was online.
    ''' </summary>
    Public Sub Close()
      Drop(Port)
    End Sub

    Public Sub SendRequest(request As Requests.Request)
      Dim line As SerialPort
      SyncLock Pending
        line = Port
        ' Nothing goes out while offline.
        If line Is Nothing Then Return
        If Not Pending.ContainsKey(request.Command) Then Pending(request.Command) = Date.Now
      End SyncLock
      Dim bytes As Byte() = request.ToFrame().ToBytes()
      Try
        SyncLock line
          line.Write(bytes, 0, bytes.Length)
        End SyncLock
      Catch ex As Exception
        ' A lost line: the reader notices it.
      End Try
    End Sub

    ''' <summary>
    ''' True from sending a request with this command until the device answers it.
    ''' </summary>
    Public Function IsSendingRequest(command As Byte) As Boolean
      SyncLock Pending
        Return Pending.ContainsKey(command)
      End SyncLock
    End Function

    Private Sub Read(state As Object)
      Dim line As SerialPort = DirectCast(state, SerialPort)
      Dim buffer As New List(Of Byte)
      Dim chunk(4095) As Byte
      Do While Port Is line
        Dim count As Integer
        Try
          count = line.Read(chunk, 0, chunk.Length)
        Catch ex As TimeoutException
          count = -1
        Catch ex As Exception
          count = 0
        End Try
        ' A read of nothing means the other end hung up.
        If count = 0 Then Exit Do
        If count > 0 Then
          buffer.AddRange(chunk.Take(count))
          Dim frame As Frame = Frame.Take(buffer)
          Do While frame IsNot Nothing
            SyncLock Pending
              Pending.Remove(frame.Command)
            End SyncLock
            Receive(frame)
            frame = Frame.Take(buffer)
          Loop
        End If
        If IsLate() Then Exit Do
      Loop
      Drop(line)
      Try
        SyncLock line
          line.Close()
        End SyncLock
      Catch ex As Exception
      End Try
    End Sub

    Private Function IsLate() As Boolean
      SyncLock Pending
        Return Pending.Values.Any(Function(sent) Date.Now - sent > ResponseTimeout)
      End SyncLock
    End Function

    Private Sub Drop(line As SerialPort)
      Dim wasOnline As Boolean
      SyncLock Pending
        If line Is Nothing OrElse Port IsNot line Then Return
        Port = Nothing
        Pending.Clear()
        wasOnline = IsOnline
        _CommunicationStatus = CommunicationStatus.Offline
      End SyncLock
      If wasOnline Then RaiseEvent Offline(Me, EventArgs.Empty)
    End Sub
  End Class
End Namespace
