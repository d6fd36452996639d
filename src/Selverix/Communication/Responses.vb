Namespace Global.Selverix.Communication.Responses
  ''' <summary>
  ''' A frame from the device, with its payload read into Data.
  ''' </summary>
  Public Class Response
    Public ReadOnly Property Command As Byte
    Public ReadOnly Property Data As Object

    Public Sub New(command As Byte, data As Object)
      Me.Command = command
      Me.Data = data
    End Sub

    ''' <summary>
    ''' How many stored datasets a device-information answer reports: what Downloader reads.
    ''' </summary>
    Public Overridable ReadOnly Property ItemCount As Integer
      Get
        Return 0
      End Get
    End Property
  End Class

  Public Class ResponseEventArgs
    Inherits EventArgs
    Public ReadOnly Property Response As Response

    Public Sub New(response As Response)
      Me.Response = response
    End Sub

    Public ReadOnly Property Data As Object
      Get
        Return Response.Data
      End Get
    End Property
  End Class
End Namespace
