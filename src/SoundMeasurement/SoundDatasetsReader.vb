Namespace SoundMeasurement
  Public Class SoundDatasetsReader
    Inherits Selverix.TextReader
    Public Sub New(owner As Form, fileName As String, dialogBoxTitle As String, message As String, max As Integer)
      ' A fresh, empty SoundLevelDataset list goes to the base constructor.
      MyBase.New(owner, fileName, New List(Of SoundLevelDataset), dialogBoxTitle, message, max)
      ShowErrorMessage = True
    End Sub
    Protected Overrides Function ReadOne() As Object
      Try
        ' Each call parses one dataset from the base class's StreamReader.
        Return SoundLevelDataset.Read(StreamReader)
      Catch ex As Exception
        ' A bare Throw rethrows the same exception with its original stack trace.
        Throw
      End Try
    End Function
  End Class
End Namespace
