''' <summary>
''' Shows a progress bar and an elapsed-time clock for a running job. InitProgressBar sets the title
''' and message, resets the bar to 0 and calls StartProgress, which starts a new Stopwatch and
''' restarts ElapsedTimer. Each tick writes the Stopwatch's reading into the hh:mm:ss label. Closing
''' the form, including through Cancel, calls StopProgress, which stops the timer and drops the
''' Stopwatch.
''' </summary>
Public Class ProgressBarForm

    Private objElapsedTime As Stopwatch

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()

    End Sub

    Private Sub ProgressBarForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        StopProgress()
    End Sub

    Private Sub ElapsedTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ElapsedTimer.Tick
        objElapsedTime.Stop()

        ShowElapsedTime(objElapsedTime.Elapsed)

        objElapsedTime.Start()
    End Sub

    Public Sub StartProgress()
        ElapsedTimer.Stop()
        objElapsedTime = Stopwatch.StartNew
        ElapsedTimer.Start()
        ShowElapsedTime(New System.TimeSpan)
    End Sub

    Public Sub StopProgress()
        ElapsedTimer.Stop()

        ' With this check, StopProgress can run before any StartProgress, or twice, without error.
        If objElapsedTime IsNot Nothing Then
            objElapsedTime.Stop()
            objElapsedTime = Nothing
        End If
    End Sub

    Public Sub ShowProgressBar(ByVal intPercentage As Integer)
        PercentageLabel.Text = intPercentage & "%"
        ' The label is set first, and ProgressBar.Value throws for a value outside the bar's
        ' Minimum and Maximum.
        WorkingProgressBar.Value = intPercentage
    End Sub

    Public Sub ShowProgressBar(ByVal done As Long, ByVal total As Long)
        ' Integer division rounds down: 37 of 150 gives 3700 \ 150 = 24. A total of zero throws.
        ShowProgressBar(CInt(done * 100 \ total))
    End Sub

    Private Sub ShowElapsedTime(ByVal objTime As TimeSpan)
        With objTime
            ' Hours runs only from 0 to 23, so a job of 25 hours shows as 01:00:00.
            ElapsedTime_ValueLabel.Text = String.Format("{0:00}:{1:00}:{2:00}", .Hours, .Minutes, .Seconds)
        End With

    End Sub

    Public Sub InitProgressBar(Optional ByRef strTitle As String = Nothing, Optional ByRef strMessage As String = Nothing)
        Me.Text = strTitle
        MessageLabel.Text = strMessage

        ShowProgressBar(0)

        StartProgress()
    End Sub

End Class
