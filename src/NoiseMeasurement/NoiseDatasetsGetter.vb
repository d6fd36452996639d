' Static entry points that get noise datasets from a file or from a meter and show them in one
' shared NoiseDataListForm. Both paths end in NoiseDatasetsGot, which builds the form if needed,
' titles it with the data source, loads the list, shows it owned by MainForm and activates it. The
' form's FormClosed handler clears the shared reference, so the next call creates a fresh form.
' The downloader is held in a shared property only while DownloadNoiseDatasets runs, which lets
' IsDownloading and StopDownloadNoiseData reach it during that time.
Imports System.ComponentModel
Imports System.IO
Imports Selverix.Devices.Communication
Imports Selverix.Devices.Meter
Imports Selverix.Devices.NoiseMeasurement

Namespace NoiseMeasurement
Public NotInheritable Class NoiseDatasetsGetter
    Public Shared Property NoiseDataForm As NoiseDataListForm

#Region "Public methods"
    Public Shared Sub InitNoiseDataForm()
        ' The existing form is reused unless it is Nothing or already disposed, for example after
        ' closing.
        If (NoiseDataForm Is Nothing OrElse NoiseDataForm.IsDisposed) Then
            NoiseDataForm = New NoiseDataListForm()
            NoiseDataForm.Initialize()
            AddHandlerToNoiseDataForm()
        End If
    End Sub
    Private Shared Sub MakeNoiseDataFormTitle(strSource As String)
        ' For example, a file named "a.dat" gives the title "a.dat - " followed by the localized
        ' form title.
        NoiseDataForm.Text = String.Format("{0} - {1}", strSource, Text.NoiseDataFormTitle)
    End Sub
    Private Shared Sub NoiseDatasetsGot(strSource As String, datasets As NoiseDoseList)
        InitNoiseDataForm()
        MakeNoiseDataFormTitle(strSource)
        NoiseDataForm.SetNoiseDatasets(datasets)
        If Not NoiseDataForm.Visible Then
            NoiseDataForm.Show(MainForm)
        End If
        NoiseDataForm.Activate()
    End Sub
#End Region

#Region "Sub reader"
    Private Shared Sub AddHandlerToNoiseDataForm()
        RemoveHandlerFromNoiseDataForm()
        If NoiseDataForm IsNot Nothing Then
            AddHandler NoiseDataForm.FormClosed, AddressOf NoiseDataForm_FormClosed
        End If
    End Sub
    Private Shared Sub RemoveHandlerFromNoiseDataForm()
        If NoiseDataForm IsNot Nothing Then
            RemoveHandler NoiseDataForm.FormClosed, AddressOf NoiseDataForm_FormClosed
        End If
    End Sub
    Private Shared Sub NoiseDataForm_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs)
        RemoveHandlerFromNoiseDataForm()
        ' Clearing the reference makes InitNoiseDataForm build and hook up a new form next time.
        NoiseDataForm = Nothing
    End Sub

    Public Shared Function OpenNoiseDatasets(Owner As Form) As Boolean
        Dim datasets As NoiseDoseList = Nothing

        Dim fileName As String = NoiseDoseDataset.GetFileNameForOpenNoiseDatasets(My.Settings.NoiseDataSaveFolder)
        ' An empty or Nothing name, as when no file was chosen, skips reading and returns False.
        If String.IsNullOrEmpty(fileName) = False Then
            Dim reader = New NoiseDatasetsReader(Owner, fileName, Text.OpenNoiseDatasetsFile, Selverix.Text.Reading & "...", 0)
            datasets = DirectCast(reader.Read(), NoiseDoseList)
            reader.Dispose()
            ' A Nothing result leaves the saved folder setting unchanged and returns False.
            If datasets IsNot Nothing Then
                My.Settings.NoiseDataSaveFolder = Path.GetDirectoryName(fileName)
                ' GetDirectoryName yields Nothing for a root path such as "C:\", so the root
                ' itself is saved as the folder.
                If String.IsNullOrEmpty(My.Settings.NoiseDataSaveFolder) Then
                    My.Settings.NoiseDataSaveFolder = Path.GetPathRoot(fileName)
                End If
                NoiseDatasetsGot(Path.GetFileName(fileName), datasets)
                Return True
            End If
        End If
        Return False
    End Function
#End Region

#Region "Sub downloader"
    Private Shared Property NoiseDatasetsDownloader As NoiseDatasetsDownloader
    Public Shared ReadOnly Property IsDownloading() As Boolean
        Get
            ' True only while a downloader exists and its Enabled flag is set.
            If NoiseDatasetsDownloader Is Nothing OrElse NoiseDatasetsDownloader.Enabled = False Then
                Return False
            End If
            Return True
        End Get
    End Property
    Public Shared Sub DownloadNoiseDatasets(owner As Form, protocol As Protocol)
        NoiseDatasetsDownloader = New NoiseDatasetsDownloader(owner, protocol)
        MainForm.Cursor = Cursors.WaitCursor
        ' The toolbar refresh runs once while the downloader is set and again after it has been
        ' cleared and the cursor restored.
        MainForm.CheckToolsBAR_ALL()

        ' Download returns the filled list or Nothing. The downloader is disposed and cleared
        ' before any form is shown, so IsDownloading is already False at that point.
        Dim datasets As NoiseDoseList = DirectCast(NoiseDatasetsDownloader.Download(), NoiseDoseList)

        NoiseDatasetsDownloader.Dispose()
        NoiseDatasetsDownloader = Nothing

        If datasets IsNot Nothing Then
            NoiseDatasetsGot(Text.MeterMemory, datasets)
        End If

        MainForm.Cursor = Cursors.Default
        MainForm.CheckToolsBAR_ALL()
    End Sub

    Public Shared Sub StopDownloadNoiseData()
        If NoiseDatasetsDownloader IsNot Nothing Then
            ' Does nothing when no download is in progress.
            NoiseDatasetsDownloader.Stop()
        End If
    End Sub
#End Region
End Class
End Namespace
