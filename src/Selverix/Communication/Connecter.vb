Imports System.IO.Ports
Imports System.Threading

Namespace Global.Selverix.Communication
  ''' <summary>
  ''' Looks for the device on a thread of its own: the given port first, then the ports the system
  ''' lists. The first port whose device answers is handed to the protocol (which raises Online) and
  ''' saved as the PortName setting. Finished is raised, on that thread, when the search ends;
  ''' Protocol.IsOnline tells whether it found the device.
  ''' </summary>
  Public Class Connecter
    Private Const BaudRate As Integer = 115200
    Private ReadOnly Protocol As Protocol
    Private ReadOnly PortName As String
    Private Stopping As Boolean

    Public Event Finished As EventHandler

    ''' <summary>
    ''' True from Start until the search ends.
    ''' </summary>
    Public ReadOnly Property Enabled As Boolean

    Public Sub New(protocol As Protocol, portName As String)
      Me.Protocol = protocol
      Me.PortName = portName
    End Sub

    Public Sub Start()
      _Enabled = True
      Stopping = False
      Dim searcher As New Thread(AddressOf Search) With {.IsBackground = True}
      searcher.Start()
    End Sub

    ''' <summary>
    ''' Ends the search after the port being tried.
    ''' </summary>
    Public Sub [Stop]()
      Stopping = True
    End Sub

    Private Sub Search()
      For Each name As String In {PortName}.Concat(SerialPort.GetPortNames()).Where(Function(n) Not String.IsNullOrEmpty(n)).Distinct()
        If Stopping Then Exit For
        Dim port As New SerialPort(name, BaudRate) With {.ReadTimeout = 500, .WriteTimeout = 500}
        Try
          port.Open()
        Catch ex As Exception
          port.Dispose()
          Continue For
        End Try
        If Protocol.Connect(port) Then
          Global.Selverix.Devices.My.Settings.PortName = name
          Exit For
        End If
      Next
      _Enabled = False
      RaiseEvent Finished(Me, EventArgs.Empty)
    End Sub
  End Class
End Namespace
