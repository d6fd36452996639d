Imports System.IO
Imports Selverix.Devices.Meter

Namespace NoiseMeasurement
''' <summary>
''' Reads noise dose datasets from a binary file: IdentifyHeader validates the header and stores the
''' meter configuration on the dataset list, and ReadOne parses each dataset record from the same
''' stream.
''' </summary>
Public Class NoiseDatasetsReader
    Inherits BinaryReader

    Public Sub New(owner As Form, fileName As String, dialogBoxTitle As String, message As String, max As Integer)
        ' The list passed here becomes Datasets, which IdentifyHeader casts back to NoiseDoseList.
        MyBase.New(owner, fileName, New NoiseDoseList(), dialogBoxTitle, message, max)
        ShowErrorMessage = True
    End Sub

    Protected Overrides Function IdentifyHeader() As Boolean
        Try
            ' The configuration block is read immediately after the header. It therefore precedes
            ' the dataset records that ReadOne reads.
            If (IdentifyHeader(NoiseDoseDataset.FileHeader, 100, 61, Text.OpenNoiseDatasetsFile, BinaryReader, CInt(FileLen(FileName)))) Then
                DirectCast(Datasets, NoiseDoseList).MeterConfig = Meter.Configuration.Read(BinaryReader)
                Return True
            End If
        Catch ex As Exception
        End Try
        ' Exceptions from header checking or configuration reading are swallowed, so such files
        ' simply report False.
        Return False
    End Function
    Protected Overrides Function ReadOne() As Object
        Return NoiseDoseDataset.Read(BinaryReader)
    End Function
End Class
End Namespace
