' Downloads noise dose datasets from a meter by placing a meter-configuration step in front of the
' base downloader's usual sequence. DownloadFirst sets Step to a private marker, attaches a
' ResponseGetMeterConfig handler and sends a MemoryQuantity request. When the configuration reply
' arrives while Step still holds the marker, the handler detaches itself, stores MeterConfig on
' the NoiseDoseList and then calls the base DownloadFirst. After that, the device information
' reply supplies NdmCount as ItemCount, and each dataset read is built from the current Index.
' Every Add handler first removes the same handler, so repeated calls never attach it twice.
Imports System.ComponentModel
Imports Selverix.Communication.Responses
Imports Selverix.Devices.Communication
Imports Selverix.Devices.Communication.Responses
Imports Selverix.Devices.Communication.Requests
Imports Selverix.Devices.Meter
Imports Selverix.Devices.NoiseMeasurement

Namespace NoiseMeasurement
Public Class NoiseDatasetsDownloader
    Inherits Selverix.Communication.Downloader
    ''' <summary>
    ''' A single request object, built once, is returned each time the base class asks for
    ''' DeviceInformationRequest.
    ''' </summary>
    Private _DeviceInformationRequest As Request = New Request(RequestCommand.GetDoseInformation)
    ''' <summary>
    ''' Private Step marker for the configuration wait. Protocol_ResponseMeterConfiguration acts
    ''' only while Step equals it, so a configuration reply that arrives after Step has moved on is
    ''' ignored.
    ''' </summary>
    Private Const GetMeterConfigStep As Integer = 100

#Region " Constructor "
    Public Sub New(owner As Form, protocol As Protocol)
        MyBase.New(owner, protocol, New NoiseDoseList(), Text.DownloadNoiseDatasets)
    End Sub
#End Region

#Region " Abstract properties "
    Protected Overrides ReadOnly Property DeviceInformationRequest() As Selverix.Communication.Requests.Request
        Get
            Return _DeviceInformationRequest
        End Get
    End Property
    Protected Overrides ReadOnly Property ReadDatasetsRequest() As Selverix.Communication.Requests.IDatasetsRequest
        Get
            ' Index is narrowed with CShort, so it must fit in Int16. A value such as 40000 raises
            ' OverflowException here.
            Return New ReadNoiseDatasetRequest(CShort(Index))
        End Get
    End Property
#End Region

#Region " Properties "
    Private ReadOnly Property Protocol() As Protocol
        Get
            ' Casts the base Protocol to the noise Protocol type so its noise-specific events can
            ' be reached. Any other runtime type makes the cast throw.
            Return CType(MyBase.Protocol, Protocol)
        End Get
    End Property
#End Region

#Region " Public methods "
    Protected Overrides Sub DownloadFirst()
        ' Step is set and the handler attached before the request is sent, so a reply that comes
        ' back at once already sees the marker.
        [Step] = GetMeterConfigStep
        AddHandlerToMeterConfigResponse()
        Protocol.SendRequest(New Request(RequestCommand.MemoryQuantity))
    End Sub
    Protected Overrides Function Download([step] As DownloadStep) As Integer
        Return MyBase.Download([step])
    End Function

#End Region

#Region " Private methods "
    Private Sub AddHandlerToMeterConfigResponse()
        ' Detaching first keeps the handler from being attached twice when this runs more than
        ' once.
        RemoveHandlerFromMeterConfigResponse()
        If Not Protocol Is Nothing Then
            AddHandler Protocol.ResponseGetMeterConfig, AddressOf Me.Protocol_ResponseMeterConfiguration
        End If
    End Sub
    Private Sub RemoveHandlerFromMeterConfigResponse()
        If Not Protocol Is Nothing Then
            RemoveHandler Protocol.ResponseGetMeterConfig, AddressOf Me.Protocol_ResponseMeterConfiguration
        End If
    End Sub

    Protected Overrides Sub AddHandlerToDatasetsResponse()
        RemoveHandlerFromDatasetsResponse()
        If Not Protocol Is Nothing Then
            AddHandler Protocol.ResponseReadNoiseDataset, AddressOf Me.Protocol_ResponseDatasets
        End If
    End Sub
    Protected Overrides Sub RemoveHandlerFromDatasetsResponse()
        If Not Protocol Is Nothing Then
            RemoveHandler Protocol.ResponseReadNoiseDataset, AddressOf Me.Protocol_ResponseDatasets
        End If
    End Sub
#End Region

    Private Sub Protocol_ResponseMeterConfiguration(sender As Object, e As Selverix.Communication.Responses.ResponseEventArgs)
        If ([Step] = GetMeterConfigStep) Then
            RemoveHandlerFromMeterConfigResponse()
            ' Both casts assume the NoiseDoseList passed to the base constructor and a
            ' MeterConfigResponse payload. The configuration has to be stored before the base
            ' sequence starts reading datasets.
            DirectCast(Datasets, NoiseDoseList).MeterConfig = DirectCast(e.Response, Communication.Responses.MeterConfigResponse).MeterConfig
            MyBase.DownloadFirst()
        End If
    End Sub
    Protected Overrides Sub Protocol_ResponseDeviceInformation(sender As Object, e As Selverix.Communication.Responses.ResponseEventArgs)
        ' Only the DeviceInformation step takes the device count. Replies of another type are ignored and keep the
        ' handler attached. NdmCount becomes ItemCount for the base download.
        If ([Step] = DownloadStep.DeviceInformation) Then
            Dim r As Communication.Responses.DeviceInformationResponse = TryCast(e.Response, Communication.Responses.DeviceInformationResponse)
            If r IsNot Nothing Then
                RemoveHandlerFromDeviceInformationResponse()
                Me.ItemCount = r.DeviceInformation.NdmCount
                ' The response is disposed only after NdmCount has been copied into ItemCount.
                r.Dispose()
            End If
        End If
    End Sub

End Class
End Namespace
