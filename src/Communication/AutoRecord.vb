Imports Selverix.Devices.SoundMeasurement

Namespace Communication
    ''' <summary>
    ''' Records the meter's live sound datasets on the PC. From Start to Stop it looks at each
    ''' ResponseNowSoundDataset of the protocol and writes the first one, then one each Interval
    ''' seconds of the meter's clock, as one line of the file (SoundLevelDataset.Write), up to Max
    ''' lines. A failed write stops the recording and raises Failed.
    ''' </summary>
    Public Class AutoRecord
        Public Const Max As Integer = 99999

        Public Event Failed As EventHandler(Of System.IO.ErrorEventArgs)

        Private ReadOnly Protocol As Protocol
        Private Writer As System.IO.StreamWriter
        Private LastDateTime As Date

        Public ReadOnly Property FileName As String
        ''' <summary>
        ''' Seconds between two lines; a change takes effect at once.
        ''' </summary>
        Public Property Interval As Integer
        ''' <summary>
        ''' How many lines have been written.
        ''' </summary>
        Public ReadOnly Property Index As Integer
        Public ReadOnly Property Enabled As Boolean

        Public Sub New(ByVal protocol As Protocol, ByVal fileName As String, ByVal intervalSeconds As Integer)
            Me.Protocol = protocol
            Me._FileName = fileName
            Me.Interval = intervalSeconds
        End Sub

        ''' <summary>
        ''' Starts a new file (an existing one is overwritten).
        ''' </summary>
        Public Sub Start()
            Me.Writer = New System.IO.StreamWriter(Me.FileName, False, System.Text.Encoding.Default)
            Me._Index = 0
            Me._Enabled = True
            AddHandler Me.Protocol.ResponseNowSoundDataset, AddressOf Me.Protocol_ResponseNowSoundDataset
        End Sub

        Public Sub [Stop]()
            RemoveHandler Me.Protocol.ResponseNowSoundDataset, AddressOf Me.Protocol_ResponseNowSoundDataset
            SyncLock Me
                Me._Enabled = False
                If Me.Writer IsNot Nothing Then Me.Writer.Close()
                Me.Writer = Nothing
            End SyncLock
        End Sub

        Private Sub Protocol_ResponseNowSoundDataset(ByVal sender As Object, ByVal e As Selverix.Communication.Responses.ResponseEventArgs)
            Dim MyDataset As SoundLevelDataset = CType(e.Response, Responses.NowSoundDatasetResponse).NowSoundDataset
            Try
                SyncLock Me
                    If (Me.Enabled = False) OrElse (Me.Index >= Max) Then Exit Sub
                    ' Measured both ways, so a meter clock set back does not hold the recording up.
                    If (Me.Index > 0) AndAlso (Math.Abs((MyDataset.DateTime - Me.LastDateTime).TotalSeconds) < Me.Interval) Then Exit Sub
                    MyDataset.Write(Me.Writer)
                    Me.Writer.Flush()
                    Me.LastDateTime = MyDataset.DateTime
                    Me._Index += 1
                End SyncLock
            Catch ex As Exception
                Me.Stop()
                RaiseEvent Failed(Me, New System.IO.ErrorEventArgs(ex))
            End Try
        End Sub
    End Class
End Namespace
