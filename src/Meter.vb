''' <summary>
''' The meter on the serial line. Its Protocol exists from construction, so handlers can be added
''' before a Connecter hands it a port; Information follows every device-information answer.
''' </summary>
Partial Public Class Meter
  Implements IDisposable

  Public ReadOnly Property Protocol As New Communication.Protocol
  Public ReadOnly Property Information As New Communication.Responses.DeviceInformation

  Public Sub New()
    AddHandler Protocol.ResponseDeviceInformation, AddressOf Protocol_ResponseDeviceInformation
  End Sub

  Public ReadOnly Property IsOnline As Boolean
    Get
      Return Protocol.IsOnline
    End Get
  End Property

  Private Sub Protocol_ResponseDeviceInformation(sender As Object, e As Selverix.Communication.Responses.ResponseEventArgs)
    _Information = DirectCast(e.Response, Communication.Responses.DeviceInformationResponse).DeviceInformation
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    RemoveHandler Protocol.ResponseDeviceInformation, AddressOf Protocol_ResponseDeviceInformation
    Protocol.Close()
  End Sub
End Class
