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
        Dim stubs As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until Directory.Exists(Path.Combine(stubs.FullName, "stubs"))
            stubs = stubs.Parent
        Loop
        Link = "/tmp/selverix-test-" & Guid.NewGuid().ToString("N").Substring(0, 8)
        PortName = Link & "-pc"
        Line = Process.Start("socat", String.Format("pty,raw,echo=0,link={0} pty,raw,echo=0,link={1}-meter", PortName, Link))
        Assert.True(Wait(Function() File.Exists(PortName) AndAlso File.Exists(Link & "-meter")))
        MeterStandIn = Process.Start(New ProcessStartInfo("mono", String.Format("{0}/stubs/MeterStandIn/bin/Debug/net48/MeterStandIn.exe {1}-meter", stubs.FullName, Link)) With {.UseShellExecute = False})
    End Sub

    Private Shared Function Wait(condition As Func(Of Boolean)) As Boolean
        Dim until As Date = Date.Now.AddSeconds(10)
        Do Until condition() OrElse Date.Now > until
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    Private Sub Connect()
        Dim connecter As New Selverix.Communication.Connecter(Meter.Protocol, PortName)
        connecter.Start()
        Assert.True(Wait(Function() Not connecter.Enabled))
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
        Assert.True(Wait(Function()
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
        Assert.True(Wait(Function() Meter.Information.SlmCount = 0 AndAlso Meter.Information.NdmCount = 0))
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
        For Each p As Process In {MeterStandIn, Line}
            If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill()
        Next
        File.Delete(PortName)
        File.Delete(Link & "-meter")
    End Sub
End Class
