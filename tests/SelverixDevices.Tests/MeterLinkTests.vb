Imports System.Diagnostics
Imports Selverix.Devices.Communication
Imports Selverix.Devices.NoiseMeasurement
Imports Selverix.Devices.SoundMeasurement

''' <summary>
''' The meter link against the meter stand-in on a socat pty pair of its own. Needs the stand-in
''' built and the pty shim in LD_PRELOAD: eval "$(bash stubs/start-meter.sh build)".
''' </summary>
Public Class MeterLinkTests
    Implements IDisposable

    Private ReadOnly Line, MeterStandIn As Process
    Private ReadOnly Link, PortName As String
    Private ReadOnly Meter As New Selverix.Devices.Meter

    Public Sub New()
        Link = "/tmp/selverix-test-" & Guid.NewGuid().ToString("N").Substring(0, 8)
        PortName = Link & "-pc"
        Dim started As Process() = StartMeter(Link, PortName)
        Line = started(0)
        MeterStandIn = started(1)
    End Sub

    Private Sub Connect()
        Dim connecter As New Selverix.Communication.Connecter(Meter.Protocol, PortName)
        connecter.Start()
        Assert.True(Pump(Function() Not connecter.Enabled))
        Assert.True(Meter.IsOnline, "No meter on " & PortName & ": is the pty shim in LD_PRELOAD?")
    End Sub

    <Fact>
    Public Sub ConnectsAndGoesOfflineWhenTheMeterStops()
        Dim offline As Boolean
        AddHandler Meter.Protocol.Offline, Sub() offline = True
        Connect()
        Assert.Equal(PortName, Meter.Protocol.PortName)
        Assert.Equal(5, Meter.Information.SlmCount)

        MeterStandIn.Kill()
        ' The 200 ms queries of the main window go unanswered.
        Assert.True(Pump(Function()
                             Meter.Protocol.SendRequest(New Requests.Request(RequestCommand.SendMeterInformation))
                             Return offline
                         End Function))
        Assert.Equal(Selverix.Communication.CommunicationStatus.Offline, Meter.Protocol.CommunicationStatus)
    End Sub

    <Fact>
    Public Sub DownloadsTheSoundLogs()
        Connect()
        Dim datasets As List(Of SoundLevelDataset)
        Using downloader As New SoundDatasetsDownloader(Nothing, Meter.Protocol)
            datasets = CType(downloader.Download(), List(Of SoundLevelDataset))
        End Using
        Assert.Equal({58.4, 62.1, 65.8, 69.5, 73.2}, datasets.Select(Function(d) Math.Round(d.Value.Value, 1)))
        Assert.Equal(TimeSpan.FromMinutes(4), datasets(4).DateTime - datasets(0).DateTime)
    End Sub

    <Fact>
    Public Sub DownloadsTheNoiseLogsWithTheMeterConfiguration()
        Connect()
        Dim datasets As NoiseDoseList
        Using downloader As New NoiseDatasetsDownloader(Nothing, Meter.Protocol)
            datasets = CType(downloader.Download(), NoiseDoseList)
        End Using
        Assert.Equal({1, 2, 3}, datasets.Select(Function(d) d.PlayInfo.Number))
        Assert.Equal("SLM20240001", datasets.MeterConfig.DeviceSerial.MeterSerial)
    End Sub

    <Fact>
    Public Sub EraseConfirmedEmptiesTheMeter()
        Connect()
        ' As the main window: Yes sends EraseMeterData, the meter's answer is confirmed.
        AddHandler Meter.Protocol.ResponseEraseMeterData, Sub(sender, e) Meter.Protocol.SendRequest(New Requests.Request(RequestCommand.EraseConfirm))
        Meter.Protocol.SendRequest(New Requests.Request(RequestCommand.EraseMeterData))
        Assert.True(Pump(Function() Meter.Information.SlmCount = 0 AndAlso Meter.Information.NdmCount = 0))
    End Sub

    <Fact>
    Public Sub LostLineDuringADownloadEndsWithNothing()
        Connect()
        AddHandler Meter.Protocol.ResponseReadNoiseDataset, Sub() If Not Line.HasExited Then Line.Kill() : Line.WaitForExit()
        Using downloader As New NoiseDatasetsDownloader(Nothing, Meter.Protocol)
            Assert.Null(downloader.Download())
        End Using
        Assert.False(Meter.IsOnline)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Meter.Dispose()
        StopMeter({MeterStandIn, Line}, PortName, Link & "-meter")
    End Sub
End Class
