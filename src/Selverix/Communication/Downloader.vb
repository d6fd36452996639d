Namespace Global.Selverix.Communication
  ''' <summary>
  ''' Downloads a device's stored datasets: asks how many it holds (DeviceInformationRequest), then
  ''' reads them (ReadDatasetsRequest) until Index reaches ItemCount. Each step sets [Step] before
  ''' its request goes out, and the answer handlers, running on the protocol's reader thread, act
  ''' only at their own step. Download shows a ProgressBarForm with the count while it waits; its
  ''' Cancel, Stop or a lost line end the download with Nothing.
  ''' </summary>
  Public MustInherit Class Downloader
    Implements IDisposable

    Protected Enum DownloadStep
      DeviceInformation = 0
      ReadDatasets
      Finished
    End Enum
    ''' <summary>
    ''' The [Step] of a download that was stopped or lost its line.
    ''' </summary>
    Private Const Stopped As Integer = -1

    Private ReadOnly Owner As Form
    Private ReadOnly Title As String
    Private Progress As Global.Selverix.Devices.ProgressBarForm
    Private _ItemCount As Integer

    Protected ReadOnly Property Protocol As Protocol
    Protected ReadOnly Property Datasets As IList
    Protected Property Index As Integer
    Protected Property [Step] As Integer

    ''' <summary>
    ''' True while Download runs.
    ''' </summary>
    Public ReadOnly Property Enabled As Boolean

    Protected MustOverride ReadOnly Property DeviceInformationRequest As Requests.Request
    Protected MustOverride ReadOnly Property ReadDatasetsRequest As Requests.IDatasetsRequest
    Protected MustOverride Sub AddHandlerToDatasetsResponse()
    Protected MustOverride Sub RemoveHandlerFromDatasetsResponse()

    Public Sub New(owner As Form, protocol As Protocol, datasets As IList, title As String)
      Me.Owner = owner
      Me.Protocol = protocol
      Me.Datasets = datasets
      Me.Title = title
    End Sub

    ''' <summary>
    ''' Setting the count starts reading the datasets.
    ''' </summary>
    Protected Property ItemCount As Integer
      Get
        Return _ItemCount
      End Get
      Set(value As Integer)
        _ItemCount = value
        Download(DownloadStep.ReadDatasets)
      End Set
    End Property

    ''' <summary>
    ''' Returns the filled list, or Nothing when the download was stopped or failed.
    ''' </summary>
    Public Function Download() As IList
      _Enabled = True
      Index = 0
      [Step] = Stopped
      AddHandler Protocol.Offline, AddressOf Protocol_Offline
      Progress = New Global.Selverix.Devices.ProgressBarForm
      Progress.InitProgressBar(Title, "")
      AddHandler Progress.Shown, AddressOf Progress_Shown
      Progress.ShowDialog(Owner)
      Dim finished As Boolean = ([Step] = DownloadStep.Finished)
      [Stop]()
      Return If(finished, Datasets, Nothing)
    End Function

    Private Sub Progress_Shown(sender As Object, e As EventArgs)
      If Protocol.IsOnline Then
        DownloadFirst()
      Else
        Progress.Close()
      End If
    End Sub

    Protected Overridable Sub DownloadFirst()
      Download(DownloadStep.DeviceInformation)
    End Sub

    Protected Overridable Function Download(nextStep As DownloadStep) As Integer
      [Step] = nextStep
      Select Case nextStep
        Case DownloadStep.DeviceInformation
          AddHandlerToDeviceInformationResponse()
          Protocol.SendRequest(DeviceInformationRequest)
        Case DownloadStep.ReadDatasets
          ShowCount()
          If Index >= ItemCount Then Return Download(DownloadStep.Finished)
          AddHandlerToDatasetsResponse()
          Protocol.SendRequest(CType(ReadDatasetsRequest, Requests.Request))
        Case DownloadStep.Finished
          RemoveHandlerFromDatasetsResponse()
          CloseProgress()
      End Select
      Return nextStep
    End Function

    Public Sub [Stop]()
      If [Step] <> DownloadStep.Finished Then [Step] = Stopped
      RemoveHandlerFromDeviceInformationResponse()
      RemoveHandlerFromDatasetsResponse()
      RemoveHandler Protocol.Offline, AddressOf Protocol_Offline
      CloseProgress()
      _Enabled = False
    End Sub

    Private Sub ShowCount()
      Dim p = Progress
      Dim done As Integer = Index, count As Integer = ItemCount
      If p.IsHandleCreated Then p.BeginInvoke(Sub()
                                                  p.MessageLabel.Text = String.Format("{0} / {1}", done, count)
                                                  If count > 0 Then p.ShowProgressBar(done, count)
                                              End Sub)
    End Sub

    Private Sub CloseProgress()
      Dim p = Progress
      If p IsNot Nothing AndAlso p.IsHandleCreated AndAlso p.Visible Then p.BeginInvoke(Sub() p.Close())
    End Sub

    Protected Sub AddHandlerToDeviceInformationResponse()
      RemoveHandlerFromDeviceInformationResponse()
      AddHandler Protocol.ResponseDeviceInformation, AddressOf Protocol_ResponseDeviceInformation
    End Sub

    Protected Sub RemoveHandlerFromDeviceInformationResponse()
      RemoveHandler Protocol.ResponseDeviceInformation, AddressOf Protocol_ResponseDeviceInformation
    End Sub

    Protected Overridable Sub Protocol_ResponseDeviceInformation(sender As Object, e As Responses.ResponseEventArgs)
      If [Step] = DownloadStep.DeviceInformation Then
        RemoveHandlerFromDeviceInformationResponse()
        ItemCount = e.Response.ItemCount
      End If
    End Sub

    Protected Sub Protocol_ResponseDatasets(sender As Object, e As Responses.ResponseEventArgs)
      If [Step] = DownloadStep.ReadDatasets Then
        For Each dataset As Object In CType(e.Data, IList)
          Datasets.Add(dataset)
        Next
        Index += CType(e.Data, IList).Count
        Download(DownloadStep.ReadDatasets)
      End If
    End Sub

    Private Sub Protocol_Offline(sender As Object, e As EventArgs)
      [Step] = Stopped
      CloseProgress()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      [Stop]()
      If Progress IsNot Nothing Then Progress.Dispose()
    End Sub
  End Class
End Namespace
