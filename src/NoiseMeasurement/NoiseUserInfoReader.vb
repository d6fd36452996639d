' Reads user information records from a binary file into a List(Of UserInformation), one record
' per ReadOne call, after the header check passes. ShowErrorMessage is set so read errors are
' reported to the user.
Imports System.IO

Namespace NoiseMeasurement
Public Class NoiseUserInfoReader
    Inherits BinaryReader
    Public Sub New(owner As Form, fileName As String, dialogBoxTitle As String, message As String, max As Integer)
        MyBase.New(owner, fileName, New List(Of UserInformation)(), dialogBoxTitle, message, max)
        ShowErrorMessage = True
    End Sub

    Protected Overrides Function IdentifyHeader() As Boolean
        Try
            ' Any exception, including CInt overflowing on a file larger than Int32 bytes, counts
            ' as an unrecognized header and returns False.
            Return IdentifyHeader(UserInformation.FileHeader, 0, 0, Text.ImportNoiseUserInformation, BinaryReader, CInt(FileLen(FileName)))
        Catch ex As Exception
        End Try
        Return False
    End Function
    Protected Overrides Function ReadOne() As Object
        Return UserInformation.Read(BinaryReader)
    End Function
End Class
End Namespace
