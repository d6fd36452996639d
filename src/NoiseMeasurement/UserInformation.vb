Namespace NoiseMeasurement
    ''' <summary>
    ''' Who and what a dose report is about.
    ''' </summary>
    Public Class UserInformation
        Public Const FileHeader As String = "USER INFORMATION"

        Public CompanyName, WearerName, Location, Department, JobFunction, PayrollNumber, IdNumber, Note As String

        ''' <summary>
        ''' Stores the strings as given; a Nothing is kept, and ToReport then prints an empty value
        ''' for it.
        ''' </summary>
        Public Sub New(companyName As String, wearerName As String, location As String, department As String,
                       jobFunction As String, payrollNumber As String, idNumber As String, note As String)
            Me.CompanyName = companyName
            Me.WearerName = wearerName
            Me.Location = location
            Me.Department = department
            Me.JobFunction = jobFunction
            Me.PayrollNumber = payrollNumber
            Me.IdNumber = idNumber
            Me.Note = note
        End Sub

        ''' <summary>
        ''' A new array on each read, in the order of ToReport's user labels; changing it leaves the
        ''' fields unchanged.
        ''' </summary>
        Friend ReadOnly Property Fields As String()
            Get
                Return {Me.CompanyName, Me.WearerName, Me.Location, Me.Department, Me.JobFunction, Me.PayrollNumber, Me.IdNumber, Me.Note}
            End Get
        End Property

        ''' <summary>
        ''' Eight length-prefixed strings read left to right into the constructor's parameters, so
        ''' the stream must hold them in field order; one that ends early throws
        ''' EndOfStreamException.
        ''' </summary>
        Public Shared Function Read(reader As System.IO.BinaryReader) As UserInformation
            Return New UserInformation(reader.ReadString(), reader.ReadString(), reader.ReadString(), reader.ReadString(),
                                       reader.ReadString(), reader.ReadString(), reader.ReadString(), reader.ReadString())
        End Function
    End Class
End Namespace
