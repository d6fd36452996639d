Imports System.Diagnostics
Imports System.Reflection

''' <summary>
''' What the tests share: the meter stand-in on a socat pty pair of its own (which needs the stand-in
''' built and the pty shim in LD_PRELOAD: eval "$(bash stubs/start-meter.sh build)"), the connection to
''' it, and the answers to the modal windows a job opens.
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

    ''' <summary>
    ''' Connects meter to its stand-in on portName as the program does, through a Connecter.
    ''' </summary>
    Sub Connect(meter As Selverix.Devices.Meter, portName As String)
        Dim connecter As New Selverix.Communication.Connecter(meter.Protocol, portName)
        connecter.Start()
        Assert.True(Pump(Function() Not connecter.Enabled))
        Assert.True(meter.IsOnline, "No meter on " & portName & ": is the pty shim in LD_PRELOAD?")
    End Sub

    ''' <summary>
    ''' Runs action while a timer answers every modal window that opens: the first file dialog gets
    ''' fileName typed in and its Open/Save button clicked; any other window goes to answer, else is
    ''' closed. Returns the message box texts (other windows: type and title).
    ''' </summary>
    Function Answering(action As Action, Optional fileName As String = Nothing, Optional answer As Action(Of Form) = Nothing) As List(Of String)
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim messages As New List(Of String), clicked As Boolean = fileName Is Nothing
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).ToList()
                        Dim owner As FieldInfo = dialog.GetType().GetField("owner", flags)
                        Dim fileDialog As FileDialog = If(owner Is Nothing, Nothing, TryCast(owner.GetValue(dialog), FileDialog))
                        Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", flags)
                        If fileDialog Is Nothing OrElse clicked Then
                            messages.Add(If(message Is Nothing, dialog.GetType().Name & ": " & dialog.Text, CStr(message.GetValue(dialog))))
                            If answer Is Nothing Then dialog.Close() Else answer(dialog)
                        Else
                            clicked = True
                            CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(fileDialog), ComboBox).Text = fileName
                            ' Posted, so a message box the click opens is answered by a later tick.
                            dialog.BeginInvoke(New Action(AddressOf CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(fileDialog), System.Windows.Forms.Button).PerformClick))
                        End If
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return messages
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
