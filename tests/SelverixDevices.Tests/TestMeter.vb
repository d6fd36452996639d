Imports System.Diagnostics

''' <summary>
''' What the tests that talk to a meter share: the meter stand-in on a socat pty pair of its own. They
''' need the stand-in built and the pty shim in LD_PRELOAD: eval "$(bash stubs/start-meter.sh build)".
''' </summary>
Friend Module TestMeter
    ''' <summary>
    ''' Starts socat with the PC's end at pc and the meter's end at link-meter, then the stand-in on the
    ''' meter's end. Returns the line and the stand-in.
    ''' </summary>
    Function StartMeter(link As String, pc As String) As Process()
        Dim root As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until Directory.Exists(Path.Combine(root.FullName, "stubs"))
            root = root.Parent
        Loop
        Dim line As Process = Process.Start("socat", String.Format("pty,raw,echo=0,link={0} pty,raw,echo=0,link={1}-meter", pc, link))
        Assert.True(Pump(Function() File.Exists(pc) AndAlso File.Exists(link & "-meter")))
        Return {line, Process.Start(New ProcessStartInfo("mono", String.Format("{0}/stubs/MeterStandIn/bin/Debug/net48/MeterStandIn.exe {1}-meter", root.FullName, link)) With {.UseShellExecute = False})}
    End Function

    ''' <summary>
    ''' Lets the forms' messages run until condition holds, 15 s at most.
    ''' </summary>
    Function Pump(condition As Func(Of Boolean)) As Boolean
        Dim until As Date = Date.Now.AddSeconds(15)
        Do Until condition() OrElse Date.Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return condition()
    End Function

    Sub StopMeter(processes As Process(), ParamArray links As String())
        For Each p As Process In processes
            If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill()
        Next
        For Each link As String In links
            File.Delete(link)
        Next
    End Sub
End Module
