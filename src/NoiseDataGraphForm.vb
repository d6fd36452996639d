Imports Selverix.Devices.SoundMeasurement

''' <summary>
''' The live chart of the meter's reports (ReportNowDataset), drawn with SoundDataGraphForm's chart:
''' each second the newest report joins the line, which spans RealtimeSoundGraphTimeWidth seconds
''' of the meter's clock.
''' </summary>
Public Class NoiseDataGraphForm
    Private Protocol As Selverix.Devices.Communication.Protocol
    Private ReadOnly Datasets As New List(Of SoundLevelDataset)
    ''' <summary>
    ''' The newest report not yet drawn, set on the protocol's thread.
    ''' </summary>
    Private NewDataset As SoundLevelDataset
    Private WithEvents RealtimeNoiseGraphTimer As New System.Windows.Forms.Timer With {.Interval = 1000}

    Public Sub BeginRealTimeNoiseData(ByVal protocol As Selverix.Devices.Communication.Protocol)
        Me.Protocol = protocol
        AddHandler Me.Protocol.ReportNowDataset, AddressOf Me.Protocol_ReportNowDataset
        Me.RealtimeNoiseGraphTimer.Start()
    End Sub

    Private Sub NoiseDataGraphForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Me.RealtimeNoiseGraphTimer.Stop()
        If Me.Protocol IsNot Nothing Then RemoveHandler Me.Protocol.ReportNowDataset, AddressOf Me.Protocol_ReportNowDataset
    End Sub

    Private Sub Protocol_ReportNowDataset(ByVal sender As Object, ByVal e As Selverix.Communication.Responses.ResponseEventArgs)
        Me.NewDataset = CType(e.Response, Selverix.Devices.Communication.Responses.NowSoundDatasetResponse).NowSoundDataset
    End Sub

    Private Sub RealtimeNoiseGraphTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles RealtimeNoiseGraphTimer.Tick
        Dim MyDataset As SoundLevelDataset = Threading.Interlocked.Exchange(Me.NewDataset, Nothing)
        If MyDataset Is Nothing Then Exit Sub
        Dim MyMax As Date = MyDataset.DateTime
        Dim MyMin As Date = MyMax.AddSeconds(-My.Settings.RealtimeSoundGraphTimeWidth)
        ' Points outside the span go, also all of them when the meter's clock is set back.
        Me.Datasets.RemoveAll(Function(x As SoundLevelDataset) (x.DateTime < MyMin) OrElse (x.DateTime > MyMax))
        Me.Datasets.Add(MyDataset)
        Me.DrawChart(Me.Datasets, My.Settings.RealtimeSoundGraphYScaleMin, My.Settings.RealtimeSoundGraphYScaleMax, MyMin, MyMax, My.Settings.RealtimeSoundGraphColor)
    End Sub
End Class
