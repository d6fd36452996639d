Namespace Global.Selverix
    ''' <summary>
    ''' Reads a file of datasets into Datasets, one ReadOne per dataset, while a ProgressBarForm
    ''' shows how far it got; its Cancel button stops the reading.
    ''' </summary>
    Public MustInherit Class Reader
        Implements IDisposable

        Private Owner As Form
        Private DialogBoxTitle, Message As String
        Private Max As Integer
        Protected Stream As System.IO.FileStream

        ''' <summary>
        ''' When set, a failure to open or read the file is reported in a message box.
        ''' </summary>
        Public Property ShowErrorMessage As Boolean
        Public ReadOnly Property Datasets As IList
        Public ReadOnly Property FileName As String

        ''' <param name="max">The most datasets to read; 0 reads them all.</param>
        Protected Sub New(owner As Form, fileName As String, datasets As IList, dialogBoxTitle As String, message As String, max As Integer)
            Me.Owner = owner
            Me.FileName = fileName
            Me.Datasets = datasets
            Me.DialogBoxTitle = dialogBoxTitle
            Me.Message = message
            Me.Max = max
        End Sub

        ''' <summary>
        ''' Makes the text or binary reader on Stream.
        ''' </summary>
        Protected MustOverride Sub Open()
        Protected MustOverride ReadOnly Property AtEnd As Boolean
        Protected MustOverride Function ReadOne() As Object

        ''' <summary>
        ''' Reads and checks what comes before the datasets; False stops the reading.
        ''' </summary>
        Protected Overridable Overloads Function IdentifyHeader() As Boolean
            Return True
        End Function

        ''' <summary>
        ''' Reads the header written by IO.FileHeader.Write and checks that the file holds at
        ''' least blockSize bytes after it plus recordSize bytes for each record it announces. A
        ''' mismatch or a short file is reported in a message box titled title.
        ''' </summary>
        Public Shared Overloads Function IdentifyHeader(header As String, recordSize As Integer, blockSize As Integer, title As String,
                                                         reader As System.IO.BinaryReader, fileLength As Integer) As Boolean
            Dim headerSize As Integer = header.Length + 4
            If fileLength < headerSize OrElse System.Text.Encoding.ASCII.GetString(reader.ReadBytes(header.Length)) <> header Then
                MsgBox(Text.UnknownFileFormat, MsgBoxStyle.Critical, title)
                Return False
            End If
            Dim count As Integer = reader.ReadInt32()
            If count < 0 OrElse fileLength < headerSize + blockSize + CLng(count) * recordSize Then
                MsgBox(Text.FileCutShort, MsgBoxStyle.Critical, title)
                Return False
            End If
            Return True
        End Function

        ''' <returns>Datasets, or Nothing when the file can't be opened or read, its header doesn't
        ''' match, or the reading was cancelled.</returns>
        Public Function Read() As IList
            Try
                Me.Stream = New System.IO.FileStream(Me.FileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                Me.Open()
            Catch ex As Exception
                Me.ShowError(Text.GetOpenFileErrorMessage(Me.FileName, ex))
                Return Nothing
            End Try

            Dim cancelled As Boolean = False
            Using progress As New Devices.ProgressBarForm
                progress.InitProgressBar(Me.DialogBoxTitle, Me.Message)
                progress.Show(Me.Owner)
                AddHandler progress.FormClosed, Sub() cancelled = True
                Try
                    If Not Me.IdentifyHeader() Then Return Nothing
                    Dim shown As Stopwatch = Stopwatch.StartNew
                    Do Until cancelled OrElse Me.AtEnd OrElse (Me.Max > 0 AndAlso Me.Datasets.Count >= Me.Max)
                        Me.Datasets.Add(Me.ReadOne())
                        ' The window is refreshed, and Cancel heard, a few times a second.
                        If shown.ElapsedMilliseconds >= 100 Then
                            progress.ShowProgressBar(Me.Stream.Position, Me.Stream.Length)
                            Application.DoEvents()
                            shown.Restart()
                        End If
                    Loop
                Catch ex As Exception
                    Me.ShowError(Text.GetFileDataErrorMessage(Me.FileName, ex))
                    Return Nothing
                End Try
                Return If(cancelled, Nothing, Me.Datasets)
            End Using
        End Function

        Private Sub ShowError(message As String)
            If Me.ShowErrorMessage Then MsgBox(message, MsgBoxStyle.Critical, Me.DialogBoxTitle)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Me.Stream IsNot Nothing Then Me.Stream.Dispose()
        End Sub
    End Class

    Public MustInherit Class TextReader
        Inherits Reader

        Protected Sub New(owner As Form, fileName As String, datasets As IList, dialogBoxTitle As String, message As String, max As Integer)
            MyBase.New(owner, fileName, datasets, dialogBoxTitle, message, max)
        End Sub

        Protected Property StreamReader As System.IO.StreamReader

        Protected Overrides Sub Open()
            Me.StreamReader = New System.IO.StreamReader(Me.Stream, System.Text.Encoding.Default)
        End Sub

        Protected Overrides ReadOnly Property AtEnd As Boolean
            Get
                Return Me.StreamReader.EndOfStream
            End Get
        End Property
    End Class

    Public MustInherit Class BinaryReader
        Inherits Reader

        Protected Sub New(owner As Form, fileName As String, datasets As IList, dialogBoxTitle As String, message As String, max As Integer)
            MyBase.New(owner, fileName, datasets, dialogBoxTitle, message, max)
        End Sub

        Protected Property BinaryReader As System.IO.BinaryReader

        Protected Overrides Sub Open()
            Me.BinaryReader = New System.IO.BinaryReader(Me.Stream)
        End Sub

        Protected Overrides ReadOnly Property AtEnd As Boolean
            Get
                Return Me.Stream.Position >= Me.Stream.Length
            End Get
        End Property
    End Class
End Namespace
