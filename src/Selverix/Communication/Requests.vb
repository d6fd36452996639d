Imports System.IO

Namespace Global.Selverix.Communication.Requests
  ''' <summary>
  ''' A request without data; requests that carry data override Write.
  ''' </summary>
  Public Class Request
    Public ReadOnly Property Command As Byte

    Public Sub New(command As Byte)
      Me.Command = command
    End Sub

    ''' <summary>
    ''' Writes the payload.
    ''' </summary>
    Public Overridable Sub Write(writer As BinaryWriter)
    End Sub

    Public Function ToFrame() As Frame
      Using stream As New MemoryStream, writer As New BinaryWriter(stream)
        Write(writer)
        writer.Flush()
        Return New Frame(Command, stream.ToArray())
      End Using
    End Function
  End Class

  ''' <summary>
  ''' A request that reads stored datasets; its answer's Data is an IList of them.
  ''' </summary>
  Public Interface IDatasetsRequest
  End Interface
End Namespace
