Namespace Global.Selverix.IO
    ''' <summary>
    ''' The start of a binary file: the header text in ASCII, then the Int32 count of the records
    ''' that follow. Reader.IdentifyHeader checks it.
    ''' </summary>
    Public NotInheritable Class FileHeader
        Public Shared Sub Write(header As String, writer As System.IO.BinaryWriter, count As Integer)
            writer.Write(System.Text.Encoding.ASCII.GetBytes(header))
            writer.Write(count)
        End Sub
    End Class
End Namespace
