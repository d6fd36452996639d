Imports System.Reflection
Imports Selverix.Devices.NoiseMeasurement
Imports Selverix.Devices.SoundMeasurement

''' <summary>
''' The data jobs: sound and noise files, the list windows, the Leq/SEL calculator, the dose report
''' and the file checks.
''' </summary>
Public Class DataTests
    Private Shared ReadOnly T0 As New Date(2024, 3, 1, 8, 0, 0)

    ''' <summary>
    ''' Three A/Fast readings 10 s apart (60 dB for 10 s then 70 dB for 10 s: Leq 67.4, SEL 80.4),
    ''' then one reading for each other filter.
    ''' </summary>
    Private Shared Function SoundSample() As List(Of SoundLevelDataset)
        Return New List(Of SoundLevelDataset) From {
            New SoundLevelDataset(60.0, MeasureRange.Db30To130, RecordKind.Overall, TimeWeight.Fast, FrequencyWeight.A, T0),
            New SoundLevelDataset(70.0, MeasureRange.Db30To130, RecordKind.Overall, TimeWeight.Fast, FrequencyWeight.A, T0.AddSeconds(10)),
            New SoundLevelDataset(50.0, MeasureRange.Db30To130, RecordKind.Overall, TimeWeight.Fast, FrequencyWeight.A, T0.AddSeconds(20)),
            New SoundLevelDataset(80.0, MeasureRange.Db30To100, RecordKind.Overall, TimeWeight.Slow, FrequencyWeight.A, T0.AddSeconds(5)),
            New SoundLevelDataset(New SoundLevel("OL"), MeasureRange.Db60To130, RecordKind.Peak, CType(0, TimeWeight), FrequencyWeight.C, T0.AddSeconds(30)),
            New SoundLevelDataset(12.5, MeasureRange.Db30To130, RecordKind.CMinusA, TimeWeight.Exponential, FrequencyWeight.Z, T0.AddSeconds(40))}
    End Function

    Private Shared Function DoseSample(number As Integer, begin As Date, reason As StopReason) As NoiseDoseDataset
        Dim config As New Configuration With {.Rule = Rule.OSHA, .DoseExchangeRate = 5, .DoseFrequencyWeightPeak = DoseFrequencyWeight.C,
            .DoseDuration = 480, .ThresholdLevel = 80.0, .CriterionLevel = 90.0, .DoseSelected = True, .LEQSelected = True}
        Dim max As New SoundLevelDataset(95.2, MeasureRange.Db30To130, RecordKind.Overall, TimeWeight.Slow, FrequencyWeight.A, begin.AddMinutes(3))
        Return New NoiseDoseDataset(config, New PlayInformation(begin, begin.AddHours(8), number, DeviceClass.NoiseDoseMeter, StartReason.Input, reason),
            {1UI, 2UI, 3UI, 4UI, 5UI, 6UI, 7UI, 8UI, 9UI}, max, max, max, 33.4, {New SoundLevel(70.1), New SoundLevel("OL")}, 85.3, 120.0, 84.0, 82.1, 83.2)
    End Function

    Private Shared Function NoiseSample() As NoiseDoseList
        Dim list As New NoiseDoseList From {DoseSample(1, T0, StopReason.MemoryFull), DoseSample(2, T0.AddDays(1), StopReason.Input)}
        list.MeterConfig = New Meter.Configuration(New Meter.AutoRecord(True, 90), New Meter.AutoPlay With {.Rule = Rule.ISO85, .Year = 255, .Month = 255,
            .Day = 255, .Week = 255, .Hour = 7}, New Meter.DeviceSerial("M123", "MIC45", "D6789"), True, True)
        Return list
    End Function

    Private Shared Sub WriteSoundFile(fileName As String, datasets As List(Of SoundLevelDataset))
        Using writer As New StreamWriter(fileName, False, System.Text.Encoding.Default)
            datasets.ForEach(Sub(d) d.Write(writer))
        End Using
    End Sub

    ''' <summary>
    ''' As NoiseDataListForm's Save writes it.
    ''' </summary>
    Private Shared Sub WriteNoiseFile(fileName As String, list As NoiseDoseList)
        Using writer As New System.IO.BinaryWriter(File.Create(fileName))
            Selverix.IO.FileHeader.Write(NoiseDoseDataset.FileHeader, writer, list.Count)
            Meter.Configuration.Write(list.MeterConfig, writer)
            list.ForEach(Sub(d) d.Write(writer))
        End Using
    End Sub

    Private Shared Function ReadSoundFile(fileName As String) As List(Of SoundLevelDataset)
        Using reader As New SoundDatasetsReader(Nothing, fileName, Text.OpenSoundDatasetsFile, "", 0)
            Return CType(reader.Read(), List(Of SoundLevelDataset))
        End Using
    End Function

    Private Shared Function ReadNoiseFile(fileName As String) As NoiseDoseList
        Using reader As New NoiseDatasetsReader(Nothing, fileName, Text.OpenNoiseDatasetsFile, "", 0)
            Return CType(reader.Read(), NoiseDoseList)
        End Using
    End Function

    Private Shared Function OpenSoundList(datasets As List(Of SoundLevelDataset)) As SoundDataListForm
        SoundDatasetsGetter.InitSoundDataForm()
        SoundDatasetsGetter.SoundDataForm.SetSoundDatasets(datasets)
        SoundDatasetsGetter.SoundDataForm.Show()
        Return SoundDatasetsGetter.SoundDataForm
    End Function

    Private Shared Function Rows(view As ListView) As String()
        Return Enumerable.Range(0, view.VirtualListSize).Select(
            Function(i) String.Join("|", view.Items(i).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray()
    End Function

    Private Shared Sub ClickColumn(view As ListView, column As Integer)
        GetType(ListView).GetMethod("OnColumnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(view, {New ColumnClickEventArgs(column)})
    End Sub

    ''' <summary>
    ''' Runs action while a timer hands every modal window that opens to answer (default: close it).
    ''' Returns each window's title and, for a message box, its message.
    ''' </summary>
    Private Shared Function Answering(action As Action, Optional answer As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    For Each dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).ToList()
                        Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                        seen.Add(If(message Is Nothing, dialog.GetType().Name & ": " & dialog.Text, CStr(message.GetValue(dialog))))
                        If answer Is Nothing Then dialog.Close() Else answer(dialog)
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return seen
    End Function

    <Fact>
    Public Sub OpenSoundFile_ListsFiltersAndSortsRows()
        Dim fileName As String = Path.GetTempFileName()
        WriteSoundFile(fileName, SoundSample())
        Dim form As SoundDataListForm = OpenSoundList(ReadSoundFile(fileName))
        Dim view As ListView = form.SoundDataListView
        Assert.Equal({"60.0", "70.0", "50.0"}, Rows(view).Select(Function(r) r.Split("|"c)(2)))
        Assert.Equal("SPL", view.Items(0).SubItems(3).Text)

        ClickColumn(view, 2)
        Assert.Equal({"50.0", "60.0", "70.0"}, Rows(view).Select(Function(r) r.Split("|"c)(2)))
        Assert.EndsWith("▲", view.Columns(2).Text)
        ClickColumn(view, 2)
        Assert.Equal({"70.0", "60.0", "50.0"}, Rows(view).Select(Function(r) r.Split("|"c)(2)))
        Assert.EndsWith("▼", view.Columns(2).Text)

        form.TimeWeightComboBox.SelectedIndex = TimeWeight.Slow
        Assert.Equal({"80.0"}, Rows(view).Select(Function(r) r.Split("|"c)(2)))
        ' Peak readings carry time weight 0; the C weighting shows the "OL" reading.
        form.ModeComboBox.SelectedIndex = RecordKind.Peak
        form.FrequencyWeightComboBox.SelectedIndex = FrequencyWeight.C
        Assert.Equal({"OL"}, Rows(view).Select(Function(r) r.Split("|"c)(2)))
        ' C-A lists C and Z only, and its readings carry Exponential.
        form.ModeComboBox.SelectedIndex = RecordKind.CMinusA
        form.FrequencyWeightComboBox.SelectedIndex = 1
        Assert.Equal({"12.5"}, Rows(view).Select(Function(r) r.Split("|"c)(2)))
        form.Close()
    End Sub

    <Fact>
    Public Sub SaveSoundList_OpensAgainWithSameRows()
        Dim first As String = Path.GetTempFileName(), second As String = Path.GetTempFileName()
        WriteSoundFile(first, SoundSample())
        Dim datasets As List(Of SoundLevelDataset) = ReadSoundFile(first)
        Dim rowsBefore() As String = Rows(OpenSoundList(datasets).SoundDataListView)
        WriteSoundFile(second, datasets)
        Assert.Equal(File.ReadAllBytes(first), File.ReadAllBytes(second))
        Dim form As SoundDataListForm = OpenSoundList(ReadSoundFile(second))
        Assert.Equal(rowsBefore, Rows(form.SoundDataListView))
        form.Close()
    End Sub

    <Fact>
    Public Sub SoundFileCutShort_IsReportedAndOpensNothing()
        Dim fileName As String = Path.GetTempFileName()
        WriteSoundFile(fileName, SoundSample())
        File.AppendAllText(fileName, T0.ToString("yyyy-MM-dd HH:mm:ss") & ",6")
        Dim result As List(Of SoundLevelDataset) = Nothing
        Dim messages As List(Of String) = Answering(Sub() result = ReadSoundFile(fileName))
        Assert.Null(result)
        Assert.StartsWith(Selverix.Text.GetFileDataErrorMessage(fileName, Nothing), messages.Single())
    End Sub

    <Fact>
    Public Sub LeqSelCalculator_ComputesRangeAndReportsTooFewReadings()
        Dim form As SoundDataListForm = OpenSoundList(SoundSample())
        Using calculator As New LeqSelCalculatorForm
            calculator.Show(form)
            calculator.SelectAllCheckBox.Checked = True
            calculator.CalculateButton.PerformClick()
            Assert.Equal((67.4).ToString, calculator.LeqTextBox.Text)
            Assert.Equal((80.4).ToString, calculator.SelTextBox.Text)

            calculator.SelectAllCheckBox.Checked = False
            Dim choose = Sub(moment As Date)
                             For Each picker In {calculator.FirstDateDateTimePicker, calculator.FirstTimeDateTimePicker,
                                                 calculator.LastDateDateTimePicker, calculator.LastTimeDateTimePicker}
                                 picker.Value = moment
                             Next
                             calculator.CalculateButton.PerformClick()
                         End Sub
            Dim messages As List(Of String) = Answering(Sub()
                                                            choose(T0.AddSeconds(5))
                                                            choose(T0.AddSeconds(10))
                                                        End Sub)
            Assert.Equal({Text.GetLeqSel_NoValidDataFound, Text.GetLeqSel_OnlyOneDataFound}, messages)
        End Using
        form.Close()
    End Sub

    <Fact>
    Public Sub SoundGraph_OpensForTheList()
        Dim form As SoundDataListForm = OpenSoundList(SoundSample())
        form.DataSource = "sample"
        form.ViewMeterValueGraph()
        Assert.True(form.IsViewingGraph)
        Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) f.Text = "sample - " & Text.SoundLogsGraph)
        form.Close()
    End Sub

    <Fact>
    Public Sub NoiseFile_OpensSortsAndRoundTrips()
        Dim fileName As String = Path.GetTempFileName()
        Dim sample As NoiseDoseList = NoiseSample()
        WriteNoiseFile(fileName, sample)
        Dim list As NoiseDoseList = ReadNoiseFile(fileName)
        Assert.True(list.MeterConfig = sample.MeterConfig)
        Assert.Equal(sample.Select(Function(d) NoiseDoseDataset.ToReport(d, New UserInformation("", "", "", "", "", "", "", ""), sample.MeterConfig.DeviceSerial).Text),
                     list.Select(Function(d) NoiseDoseDataset.ToReport(d, New UserInformation("", "", "", "", "", "", "", ""), list.MeterConfig.DeviceSerial).Text))

        NoiseDatasetsGetter.InitNoiseDataForm()
        Dim form As NoiseDataListForm = NoiseDatasetsGetter.NoiseDataForm
        form.SetNoiseDatasets(list)
        form.Show()
        Assert.Equal({"1", "2"}, Rows(form.NoiseDataListView).Select(Function(r) r.Split("|"c)(0)))
        ClickColumn(form.NoiseDataListView, 4)
        Assert.Equal({"Key", "Memory full"}, Rows(form.NoiseDataListView).Select(Function(r) r.Split("|"c)(4)))
        form.Close()
    End Sub

    <Fact>
    Public Sub NoiseFileWithOtherHeaderOrCutShort_IsReportedAndOpensNothing()
        Dim fileName As String = Path.GetTempFileName()
        WriteNoiseFile(fileName, NoiseSample())
        Dim bytes() As Byte = File.ReadAllBytes(fileName)
        ' Header and meter configuration (14 + 61 bytes) and less than the two datasets' 200.
        File.WriteAllBytes(fileName, bytes.Take(14 + 61 + 150).ToArray())
        Dim cutShort As NoiseDoseList = Nothing
        Assert.Equal({Selverix.Text.FileCutShort}, Answering(Sub() cutShort = ReadNoiseFile(fileName)))
        Assert.Null(cutShort)

        bytes(0) = AscW("X"c)
        File.WriteAllBytes(fileName, bytes)
        Dim otherHeader As NoiseDoseList = Nothing
        Assert.Equal({Selverix.Text.UnknownFileFormat}, Answering(Sub() otherHeader = ReadNoiseFile(fileName)))
        Assert.Null(otherHeader)
    End Sub

    <Fact>
    Public Sub DoseReport_AsksForTheUserFirstAndShowsTheSelectedResults()
        Dim list As NoiseDoseList = NoiseSample()
        NoiseDatasetsGetter.InitNoiseDataForm()
        Dim form As NoiseDataListForm = NoiseDatasetsGetter.NoiseDataForm
        form.SetNoiseDatasets(list)
        form.Show()
        form.NoiseDataListView.Items(1).Selected = True
        Selverix.Devices.My.Settings.UserCompanyName = "Before"

        Dim cancelled As List(Of String) = Answering(Sub() form.PrintPreviewToolStripButton.PerformClick(),
                                                      Sub(dialog) CType(dialog, NoiseReportUserForm).Cancel_Button.PerformClick())
        Assert.Equal(1, cancelled.Count)
        Assert.Equal("Before", Selverix.Devices.My.Settings.UserCompanyName)

        ' From the first preview on, each run of the report notes whether it goes to the preview and
        ' stops there, so no printer is needed.
        Dim document As Printing.PrintDocument = Nothing, previewed As New List(Of Boolean)
        Dim answer As Action(Of Form) =
            Sub(dialog)
                If TypeOf dialog Is NoiseReportUserForm Then
                    CType(dialog, NoiseReportUserForm).UserCompanyNameTextBox.Text = "Acme"
                    CType(dialog, NoiseReportUserForm).OK_Button.PerformClick()
                ElseIf TypeOf dialog Is PrintPreviewDialog Then
                    If document Is Nothing Then
                        document = CType(dialog, PrintPreviewDialog).Document
                        AddHandler document.BeginPrint,
                            Sub(sender, e)
                                previewed.Add(document.PrintController.IsPreview)
                                e.Cancel = True
                            End Sub
                    End If
                    dialog.Close()
                Else
                    dialog.AcceptButton.PerformClick()
                End If
            End Sub
        Dim accepted As List(Of String) = Answering(Sub() form.PrintPreviewToolStripButton.PerformClick(), answer)
        Assert.Equal("Acme", Selverix.Devices.My.Settings.UserCompanyName)
        Assert.Contains(accepted, Function(s) s.StartsWith("PrintPreviewDialog"))
        previewed.Clear()
        For Each button As ToolStripButton In {form.PrintToolStripButton, form.PrintPreviewToolStripButton, form.PrintToolStripButton}
            Answering(Sub() button.PerformClick(), answer)
        Next
        Assert.Equal({False, True, False}, previewed)
        form.Close()

        Dim report As String = NoiseDoseDataset.ToReport(list(1), New UserInformation("Acme", "Wearer", "", "", "", "", "", ""), list.MeterConfig.DeviceSerial).Text
        Assert.Contains("Acme", report)
        Assert.Contains("MIC45", report)
        Assert.Contains("33.4 %", report)
        Assert.Contains("85.3 dB", report)
        Assert.DoesNotContain("SEL", report)
    End Sub

    <Fact>
    Public Sub UserInformationFile_ReadsBack()
        Dim fileName As String = Path.GetTempFileName()
        Dim info As New UserInformation("Acme", "Wearer", "Plant 2", "Assembly", "Welder", "P-17", "ID-9", "Night shift")
        Using writer As New System.IO.BinaryWriter(File.Create(fileName))
            Selverix.IO.FileHeader.Write(UserInformation.FileHeader, writer, 1)
            Array.ForEach(info.Fields, AddressOf writer.Write)
        End Using
        Using reader As New NoiseUserInfoReader(Nothing, fileName, Text.ImportNoiseUserInformation, "", 0)
            Dim read As UserInformation = CType(reader.Read(), List(Of UserInformation)).Single()
            Assert.Equal(info.Fields, read.Fields)
        End Using
    End Sub

    <Fact>
    Public Sub DoseRulesAndMeterConfiguration_RoundTripAndCompareByValue()
        Dim rules() As Configuration = Enumerable.Range(0, 7).Select(Function(i) DoseSample(i, T0, StopReason.Input).Config).ToArray()
        Dim stream As New MemoryStream
        Dim writer As New System.IO.BinaryWriter(stream)
        Selverix.IO.FileHeader.Write(Configuration.FileHeader, writer, 7)
        Array.ForEach(rules, Sub(r) Configuration.Write(r, writer))
        stream.Position = 0
        Dim reader As New System.IO.BinaryReader(stream)
        Assert.True(Selverix.Reader.IdentifyHeader(Configuration.FileHeader, 10, 0, "", reader, CInt(stream.Length)))
        Assert.All(rules, Sub(r) Assert.True(Configuration.Read(reader) = r))

        Dim changed As Configuration = CType(rules(0).Clone(), Configuration)
        changed.ExchangeRate = 3
        Assert.True(changed <> rules(0))
        Assert.Equal(5, rules(0).DoseExchangeRate)

        Dim meterStream As New MemoryStream
        Meter.Configuration.Write(NoiseSample().MeterConfig, New System.IO.BinaryWriter(meterStream))
        Assert.Equal(61L, meterStream.Length)
    End Sub
End Class
