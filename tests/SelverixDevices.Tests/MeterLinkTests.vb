Imports System.Diagnostics
Imports Selverix.Devices.Communication
Imports Selverix.Devices.NoiseMeasurement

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

    <Fact>
    Public Sub ConnectsAndGoesOfflineWhenTheMeterStops()
        Dim offline As Boolean
        AddHandler Meter.Protocol.Offline, Sub() offline = True
        Connect(Meter, PortName)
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
    Public Sub LostLineDuringADownloadEndsWithNothing()
        Connect(Meter, PortName)
        AddHandler Meter.Protocol.ResponseReadNoiseDataset, Sub() If Not Line.HasExited Then Line.Kill() : Line.WaitForExit()
        Using downloader As New NoiseDatasetsDownloader(Nothing, Meter.Protocol)
            Assert.Null(downloader.Download())
        End Using
        Assert.False(Meter.IsOnline)
    End Sub

    <Fact>
    Public Sub ClosingTheLinkLeavesTheNextFileOpenedWhole()
        ' Under Mono the next file opened gets a closed line's descriptor: a read still pending on the
        ' line must not take that file's bytes when the meter's next live report wakes it.
        Dim fileName As String = Link & ".bin"
        File.WriteAllBytes(fileName, New Byte(9999) {})
        For round As Integer = 1 To 3
            Connect(Meter, PortName)
            Meter.Protocol.Close()
            Using stream As FileStream = File.OpenRead(fileName), rest As New MemoryStream
                Threading.Thread.Sleep(1000)
                stream.CopyTo(rest)
                Assert.Equal(10000, rest.Length)
            End Using
        Next
        File.Delete(fileName)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Meter.Dispose()
        StopMeter({MeterStandIn, Line}, PortName, Link & "-meter")
    End Sub
End Class
