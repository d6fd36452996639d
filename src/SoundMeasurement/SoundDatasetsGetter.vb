' Keeps one shared sound-data list window and fills it with sound level datasets, either read from
' a file the user picks or downloaded from a meter over a protocol. Both paths end in
' SoundDatasetsGot, which rebuilds the window if it is missing or disposed, retitles it by data
' source, loads the list, shows it owned by the main form and redraws the graph if one is open. A
' FormClosed handler clears the shared reference so the next load builds a fresh window. The
' downloader subclass supplies the device-information request, caps each read request's size and
' wires the sound dataset response event.
Namespace SoundMeasurement
  Public NotInheritable Class SoundDatasetsGetter
    Public Shared Property SoundDataForm As SoundDataListForm
    Public Shared Sub InitSoundDataForm()
      ' A disposed form cannot be shown again, so a new one is built, and the close handler is
      ' attached only to that new form.
      If (SoundDataForm Is Nothing OrElse SoundDataForm.IsDisposed) Then
        SoundDataForm = New SoundDataListForm
        SoundDataForm.Initialize()
        AddHandlerToSoundDataForm()
      End If
    End Sub
    Private Shared Sub MakeSoundDataFormTitle(strSource As String)
      SoundDataForm.DataSource = strSource
      SoundDataForm.Text = String.Format("{0} - {1}", strSource, Selverix.Devices.Text.SoundDataFormTitle)
    End Sub
    Private Shared Sub SoundDatasetsGot(strSource As String, datasets As IList)
      InitSoundDataForm()
      MakeSoundDataFormTitle(strSource)
      ' The cast throws if the list passed in is not a List(Of SoundLevelDataset).
      SoundDataForm.SetSoundDatasets(CType(datasets, List(Of SoundLevelDataset)))
      If (Not SoundDataForm.Visible) Then
        SoundDataForm.Show(MainForm)
      End If
      SoundDataForm.Activate()
      ' An open graph is redrawn so it shows the newly loaded datasets.
      If SoundDataForm.IsViewingGraph Then
        SoundDataForm.ViewMeterValueGraph()
      End If
    End Sub
    Private Shared Sub AddHandlerToSoundDataForm()
      ' Removing first keeps the handler from being attached twice to the same form.
      RemoveHandlerFromSoundDataForm()
      If (SoundDataForm IsNot Nothing) Then
        AddHandler SoundDataForm.FormClosed, AddressOf SoundDataForm_FormClosed
      End If
    End Sub
    Private Shared Sub RemoveHandlerFromSoundDataForm()
      If (SoundDataForm IsNot Nothing) Then
        RemoveHandler SoundDataForm.FormClosed, AddressOf SoundDataForm_FormClosed
      End If
    End Sub
    Private Shared Sub SoundDataForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs)
      RemoveHandlerFromSoundDataForm()
      ' Clearing the reference makes InitSoundDataForm create a new form on the next load.
      SoundDataForm = Nothing
    End Sub
    ''' <summary>
    ''' Returns True only when a file was chosen and the reader returned a list; an empty file name
    ''' counts as a cancel.
    ''' </summary>
    Public Shared Function OpenSoundDatasets(Owner As Form) As Boolean
      Dim fileName As String = SoundLevelDataset.GetFileNameForOpenSoundDatasets(My.Settings.SoundDataSaveFolder)
      If String.IsNullOrEmpty(fileName) Then
        Return False
      End If
      Dim reader As New SoundDatasetsReader(Owner, fileName, Selverix.Devices.Text.OpenSoundDatasetsFile, Selverix.Text.Reading & "...", 0)
      Dim datasets As IList = reader.Read()
      reader.Dispose()
      If Not (datasets Is Nothing) Then
        My.Settings.SoundDataSaveFolder = System.IO.Path.GetDirectoryName(fileName)
        ' For a file at a drive root, such as "C:\data.x", GetDirectoryName may return nothing
        ' usable, so the root "C:\" is stored instead.
        If String.IsNullOrEmpty(My.Settings.SoundDataSaveFolder) Then
          My.Settings.SoundDataSaveFolder = System.IO.Path.GetPathRoot(fileName)
        End If
        SoundDatasetsGot(System.IO.Path.GetFileName(fileName), datasets)
        Return True
      Else
        Return False
      End If
    End Function
    Private Shared Property SoundDatasetsDownloader As SoundDatasetsDownloader
    Public Shared ReadOnly Property IsDownloading As Boolean
      Get
        ' True only while a downloader exists and reports Enabled.
        Return If(SoundDatasetsDownloader Is Nothing OrElse Not SoundDatasetsDownloader.Enabled, False, True)
      End Get
    End Property
    Public Shared Sub DownloadSoundDatasets(owner As Form, protocol As Devices.Communication.Protocol)
      ' The downloader is kept in the shared property during Download so IsDownloading and
      ' StopDownloadSoundData can reach it.
      SoundDatasetsDownloader = New SoundDatasetsDownloader(owner, protocol)
      MainForm.Cursor = Cursors.WaitCursor
      MainForm.CheckToolsBAR_ALL()

      Dim datasets As IList = SoundDatasetsDownloader.Download()
      SoundDatasetsDownloader.Dispose()
      ' Clearing the downloader before the toolbar refresh lets IsDownloading read False.
      SoundDatasetsDownloader = Nothing
      If (datasets IsNot Nothing) Then
        SoundDatasetsGot(Selverix.Devices.Text.MeterMemory, datasets)
      End If

      MainForm.Cursor = Cursors.Default
      MainForm.CheckToolsBAR_ALL()
    End Sub

    Public Shared Sub StopDownloadSoundData()
      If (SoundDatasetsDownloader IsNot Nothing) Then
        SoundDatasetsDownloader.Stop()
      End If
    End Sub

  End Class

  Public Class SoundDatasetsDownloader
    Inherits Selverix.Communication.Downloader
    Public Sub New(owner As Form, protocol As Devices.Communication.Protocol)
      MyBase.New(owner, protocol, New List(Of SoundLevelDataset), Selverix.Devices.Text.DownloadSoundDatasets)
    End Sub
    Private _DeviceInformationRequest As New Devices.Communication.Requests.Request(Devices.Communication.RequestCommand.ReadSoundDeviceInfo)
    Protected Overrides ReadOnly Property DeviceInformationRequest As Selverix.Communication.Requests.Request
      Get
        Return _DeviceInformationRequest
      End Get
    End Property
    Protected Overrides ReadOnly Property ReadDatasetsRequest As Selverix.Communication.Requests.IDatasetsRequest
      Get
        ' With ItemCount 10 and Index 4, six datasets are requested from index 4, or fewer if
        ' ProtocolIndexRange.Max is below six.
        Dim numberOfDatasets As Integer = ItemCount - Index
        If numberOfDatasets > SoundLevelDataset.ProtocolIndexRange.Max Then
          numberOfDatasets = SoundLevelDataset.ProtocolIndexRange.Max
        End If
        Return New Selverix.Devices.Communication.Requests.ReadSoundDatasetRequest(Index, numberOfDatasets)
      End Get
    End Property
    ''' <summary>
    ''' Gives the device-specific protocol type so its ResponseReadSoundDatasets event can be used;
    ''' the cast throws if the base protocol is of another type.
    ''' </summary>
    Private ReadOnly Property Protocol As Selverix.Devices.Communication.Protocol
      Get
        Return CType(MyBase.Protocol, Selverix.Devices.Communication.Protocol)
      End Get
    End Property
    Protected Overrides Sub AddHandlerToDatasetsResponse()
      RemoveHandlerFromDatasetsResponse()
      If (Protocol IsNot Nothing) Then
        AddHandler Protocol.ResponseReadSoundDatasets, AddressOf Protocol_ResponseDatasets
      End If
    End Sub
    Protected Overrides Sub RemoveHandlerFromDatasetsResponse()
      If (Protocol IsNot Nothing) Then
        RemoveHandler Protocol.ResponseReadSoundDatasets, AddressOf Protocol_ResponseDatasets
      End If
    End Sub
  End Class
End Namespace
