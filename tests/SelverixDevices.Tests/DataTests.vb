Imports System.Reflection
Imports Selverix.Devices.NoiseMeasurement
Imports Selverix.Devices.SoundMeasurement

''' <summary>
''' The data jobs: sound and noise files, the list windows, the Leq/SEL calculator, the dose report
''' and the file checks.
''' </summary>
Public Class DataTests
    ''' <summary>
    ''' A fixed start moment: every reading and dose is placed at an offset from it. The cut-short
    ''' sound file and the calculator's chosen moments are built from it too, so the expected rows
    ''' and messages do not depend on the clock.
    ''' </summary>
    Private Shared ReadOnly T0 As New Date(2024, 3, 1, 8, 0, 0)

    ''' <summary>
    ''' Three A/Fast readings 10 s apart (60 dB for 10 s then 70 dB for 10 s: Leq 67.4, SEL 80.4),
    ''' then one reading for each other filter.
    ''' </summary>
    Private Shared Function SoundSample() As List(Of SoundLevelDataset)
        ' The stated results follow from 10·log10((10^6 + 10^7)/2) = 67.4 and 67.4 + 10·log10(20)
        ' = 80.4, so the 50 dB reading at T0+20 adds no time. The A/Fast readings are deliberately
        ' out of level order (60, 70, 50), which lets the sort tests see a change.
        Return New List(Of SoundLevelDataset) From {
            New SoundLevelDataset(60.0, MeasureRange.Db30To130, RecordKind.Overall, TimeWeight.Fast, FrequencyWeight.A, T0),
            New SoundLevelDataset(70.0, MeasureRange.Db30To130, RecordKind.Overall, TimeWeight.Fast, FrequencyWeight.A, T0.AddSeconds(10)),
            New SoundLevelDataset(50.0, MeasureRange.Db30To130, RecordKind.Overall, TimeWeight.Fast, FrequencyWeight.A, T0.AddSeconds(20)),
            New SoundLevelDataset(80.0, MeasureRange.Db30To100, RecordKind.Overall, TimeWeight.Slow, FrequencyWeight.A, T0.AddSeconds(5)),
            New SoundLevelDataset(New SoundLevel("OL"), MeasureRange.Db60To130, RecordKind.Peak, CType(0, TimeWeight), FrequencyWeight.C, T0.AddSeconds(30)),
            New SoundLevelDataset(12.5, MeasureRange.Db30To130, RecordKind.CMinusA, TimeWeight.Exponential, FrequencyWeight.Z, T0.AddSeconds(40))}
    End Function

    ''' <summary>
    ''' Builds one dose with an OSHA configuration, a play span from begin to eight hours later, and
    ''' the given number and stop reason. The 33.4 and 85.3 passed here are the figures the dose
    ''' report test later finds as "33.4 %" and "85.3 dB".
    ''' </summary>
    Private Shared Function DoseSample(number As Integer, begin As Date, reason As StopReason) As NoiseDoseDataset
        Dim config As New Configuration With {.Rule = Rule.OSHA, .DoseExchangeRate = 5, .DoseFrequencyWeightPeak = DoseFrequencyWeight.C,
            .DoseDuration = 480, .ThresholdLevel = 80.0, .CriterionLevel = 90.0, .DoseSelected = True, .LEQSelected = True}
        ' One 95.2 dB reading, three minutes in, fills all three reading slots of the dataset.
        Dim max As New SoundLevelDataset(95.2, MeasureRange.Db30To130, RecordKind.Overall, TimeWeight.Slow, FrequencyWeight.A, begin.AddMinutes(3))
        Return New NoiseDoseDataset(config, New PlayInformation(begin, begin.AddHours(8), number, DeviceClass.NoiseDoseMeter, StartReason.Input, reason),
            {1UI, 2UI, 3UI, 4UI, 5UI, 6UI, 7UI, 8UI, 9UI}, max, max, max, 33.4, {New SoundLevel(70.1), New SoundLevel("OL")}, 85.3, 120.0, 84.0, 82.1, 83.2)
    End Function

    Private Shared Function NoiseSample() As NoiseDoseList
        ' Two doses a day apart with different stop reasons. Sorting on the stop reason column
        ' must therefore reorder them, and MemoryFull is listed first so that a sort is visible.
        Dim list As New NoiseDoseList From {DoseSample(1, T0, StopReason.MemoryFull), DoseSample(2, T0.AddDays(1), StopReason.Input)}
        ' After saving and reopening, this whole configuration is compared with =, so every value
        ' given here has to survive the noise file unchanged.
        list.MeterConfig = New Meter.Configuration(New Meter.AutoRecord(True, 90), New Meter.AutoPlay With {.Rule = Rule.ISO85, .Year = 255, .Month = 255,
            .Day = 255, .Week = 255, .Hour = 7}, New Meter.DeviceSerial("M123", "MIC45", "D6789"), True, True)
        Return list
    End Function

    ''' <summary>
    ''' The sound file is text: each dataset writes itself, and the save test expects exactly one
    ''' line per reading.
    ''' </summary>
    Private Shared Sub WriteSoundFile(fileName As String, datasets As List(Of SoundLevelDataset))
        Using writer As New StreamWriter(fileName, False, System.Text.Encoding.Default)
            datasets.ForEach(Sub(d) d.Write(writer))
        End Using
    End Sub

    ''' <summary>
    ''' As NoiseDataListForm's Save writes it.
    ''' </summary>
    Private Shared Sub WriteNoiseFile(fileName As String, list As NoiseDoseList)
        ' The reader expects the same order: a header carrying the dataset count, then the meter
        ' configuration, then the datasets. The broken-file test cuts this layout at known points.
        Using writer As New System.IO.BinaryWriter(File.Create(fileName))
            Selverix.IO.FileHeader.Write(NoiseDoseDataset.FileHeader, writer, list.Count)
            Meter.Configuration.Write(list.MeterConfig, writer)
            list.ForEach(Sub(d) d.Write(writer))
        End Using
    End Sub

    Private Shared Function ReadSoundFile(fileName As String) As List(Of SoundLevelDataset)
        ' Read returns an Object that is cast here. When the file is faulty the tests expect
        ' Nothing, after a message has been shown.
        Using reader As New SoundDatasetsReader(Nothing, fileName, Text.OpenSoundDatasetsFile, "", 0)
            Return CType(reader.Read(), List(Of SoundLevelDataset))
        End Using
    End Function

    Private Shared Function ReadNoiseFile(fileName As String) As NoiseDoseList
        Using reader As New NoiseDatasetsReader(Nothing, fileName, Text.OpenNoiseDatasetsFile, "", 0)
            Return CType(reader.Read(), NoiseDoseList)
        End Using
    End Function

    ''' <summary>
    ''' The list window is a single shared form, created by InitSoundDataForm. The readings are set
    ''' before Show so that the first paint already lists them. Because the form is shared, the
    ''' tests must not run in parallel.
    ''' </summary>
    Private Shared Function OpenSoundList(datasets As List(Of SoundLevelDataset)) As SoundDataListForm
        SoundDatasetsGetter.InitSoundDataForm()
        SoundDatasetsGetter.SoundDataForm.SetSoundDatasets(datasets)
        SoundDatasetsGetter.SoundDataForm.Show()
        Return SoundDatasetsGetter.SoundDataForm
    End Function

    ''' <summary>
    ''' The list view is virtual, so rows are counted with VirtualListSize and fetched one at a time
    ''' through Items(i). Each row's sub-item texts are joined with "|" so that the tests can split
    ''' the row and pick a column by its index.
    ''' </summary>
    Private Shared Function Rows(view As ListView) As String()
        Return Enumerable.Range(0, view.VirtualListSize).Select(
            Function(i) String.Join("|", view.Items(i).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToArray()
    End Function

    ''' <summary>
    ''' OnColumnClick is protected, so it is reached by reflection. Invoking it raises ColumnClick
    ''' just as a header click would, which runs the form's sort handling without a mouse.
    ''' </summary>
    Private Shared Sub ClickColumn(view As ListView, column As Integer)
        GetType(ListView).GetMethod("OnColumnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(view, {New ColumnClickEventArgs(column)})
    End Sub

    <Fact>
    Public Sub OpenSoundFile_ListsFiltersAndSortsRows()
        Dim fileName As String = Path.GetTempFileName()
        WriteSoundFile(fileName, SoundSample())
        Dim form As SoundDataListForm = OpenSoundList(ReadSoundFile(fileName))
        Dim view As ListView = form.SoundDataListView
        ' Column 2 holds the level. With the default filters only the three A/Fast overall
        ' readings show, in file order.
        Assert.Equal({"60.0", "70.0", "50.0"}, Rows(view).Select(Function(r) r.Split("|"c)(2)))
        Assert.Equal("SPL", view.Items(0).SubItems(3).Text)

        ' The first click on a column sorts it ascending and marks the header with ▲; a second
        ' click reverses the order and shows ▼.
        ClickColumn(view, 2)
        Assert.Equal({"50.0", "60.0", "70.0"}, Rows(view).Select(Function(r) r.Split("|"c)(2)))
        Assert.EndsWith("▲", view.Columns(2).Text)
        ClickColumn(view, 2)
        Assert.Equal({"70.0", "60.0", "50.0"}, Rows(view).Select(Function(r) r.Split("|"c)(2)))
        Assert.EndsWith("▼", view.Columns(2).Text)

        ' The combo boxes are indexed by the enum values, so assigning TimeWeight.Slow selects
        ' that filter and leaves only the 80 dB reading.
        form.TimeWeightComboBox.SelectedIndex = TimeWeight.Slow
        Assert.Equal({"80.0"}, Rows(view).Select(Function(r) r.Split("|"c)(2)))
        ' Filtered again, the rows keep the sort shown in the header.
        form.TimeWeightComboBox.SelectedIndex = TimeWeight.Fast
        Assert.Equal({"70.0", "60.0", "50.0"}, Rows(view).Select(Function(r) r.Split("|"c)(2)))
        form.TimeWeightComboBox.SelectedIndex = TimeWeight.Slow
        ' Peak readings carry time weight 0; the C weighting shows the "OL" reading.
        form.ModeComboBox.SelectedIndex = RecordKind.Peak
        form.FrequencyWeightComboBox.SelectedIndex = FrequencyWeight.C
        Assert.Equal({"OL"}, Rows(view).Select(Function(r) r.Split("|"c)(2)))
        ' C-A lists C and Z only, and its readings carry Exponential.
        form.ModeComboBox.SelectedIndex = RecordKind.CMinusA
        ' With C-A only C and Z are listed, so index 1 is Z.
        form.FrequencyWeightComboBox.SelectedIndex = 1
        Assert.Equal({"12.5"}, Rows(view).Select(Function(r) r.Split("|"c)(2)))
        form.Close()
    End Sub

    <Fact>
    Public Sub SoundListSave_WritesAllReadingsAndOpensAgainWithSameRows()
        ' A fresh GUID name guarantees the file does not exist before the save.
        Dim fileName As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".sound")
        Dim form As SoundDataListForm = OpenSoundList(SoundSample())
        Dim rowsBefore() As String = Rows(form.SoundDataListView)
        Assert.Empty(Answering(AddressOf form.SaveToolStripButton.PerformClick, fileName))
        Assert.Equal(SoundSample().Count, File.ReadAllLines(fileName).Length)
        ' Cutting the list to one reading before reopening proves that Open replaces the contents,
        ' rather than leaving the old rows in place.
        form.SetSoundDatasets(SoundSample().Take(1).ToList())
        Assert.Empty(Answering(AddressOf form.OpenToolStripButton.PerformClick, fileName))
        Assert.Equal(rowsBefore, Rows(form.SoundDataListView))
        form.Close()
        File.Delete(fileName)
    End Sub

    <Fact>
    Public Sub SoundFileCutShort_IsReportedAndOpensNothing()
        Dim fileName As String = Path.GetTempFileName()
        WriteSoundFile(fileName, SoundSample())
        ' This adds a partial record with no line end, so the file ends in the middle of a
        ' reading.
        File.AppendAllText(fileName, T0.ToString("yyyy-MM-dd HH:mm:ss") & ",6")
        Dim result As List(Of SoundLevelDataset) = Nothing
        Dim messages As List(Of String) = Answering(Sub() result = ReadSoundFile(fileName))
        Assert.Null(result)
        ' Only the start of the message is fixed; the reader may append detail about the bad data.
        Assert.StartsWith(Selverix.Text.GetFileDataErrorMessage(fileName, Nothing), messages.Single())
    End Sub

    <Fact>
    Public Sub LeqSelCalculator_ComputesRangeAndReportsTooFewReadings()
        Dim form As SoundDataListForm = OpenSoundList(SoundSample())
        ' The results asserted below come from the list window's readings, so the calculator is
        ' shown owned by that form.
        Using calculator As New LeqSelCalculatorForm
            calculator.Show(form)
            calculator.SelectAllCheckBox.Checked = True
            calculator.CalculateButton.PerformClick()
            ' Formatting with ToString uses the current culture, so the expected text has the same
            ' decimal separator as the calculator's output.
            Assert.Equal((67.4).ToString, calculator.LeqTextBox.Text)
            Assert.Equal((80.4).ToString, calculator.SelTextBox.Text)

            calculator.SelectAllCheckBox.Checked = False
            ' All four pickers are set to one moment, so the first and last moments are equal and
            ' the range holds only readings at exactly that time.
            Dim choose = Sub(moment As Date)
                             For Each picker In {calculator.FirstDateDateTimePicker, calculator.FirstTimeDateTimePicker,
                                                 calculator.LastDateDateTimePicker, calculator.LastTimeDateTimePicker}
                                 picker.Value = moment
                             Next
                             calculator.CalculateButton.PerformClick()
                         End Sub
            Dim messages As List(Of String) = Answering(Sub()
                                                            ' At T0+5 the only reading is the Slow one, which
                                                            ' gives the no-valid-data message. At T0+10 the
                                                            ' single 70 dB reading gives the only-one-reading
                                                            ' message.
                                                            choose(T0.AddSeconds(5))
                                                            choose(T0.AddSeconds(10))
                                                        End Sub)
            Assert.Equal({Text.GetLeqSel_NoValidDataFound, Text.GetLeqSel_OnlyOneDataFound}, messages)
        End Using
        form.Close()
    End Sub

    <Fact>
    Public Sub SoundGraph_ShowsTheListedReadingsAndZoomsToADraggedSelection()
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim form As SoundDataListForm = OpenSoundList(SoundSample())
        form.GraphToolStripButton.PerformClick()
        Dim graph As SoundDataGraphForm = Application.OpenForms.OfType(Of SoundDataGraphForm).Single()
        Dim surface As Mithras.Plots.PlotSurface = graph.SoundDataPlot.PlotSurface
        Dim field As Func(Of Object, String, Object) = Function(o, name) o.GetType().GetField(name, flags).GetValue(o)
        ' The list's A/Fast SPL readings in time order.
        Assert.Equal({60.0, 70.0, 50.0}, field(CType(field(surface, "Plots"), IList)(0), "Ys"))
        Dim view = Function() CType(field(surface, "View"), Double())
        Dim width As Double = view()(1) - view()(0)

        graph.ZoomToolStripButton.PerformClick()
        ' Refresh paints synchronously, which stores the plot area. Without it the area's width is
        ' zero and the pixel-to-value conversion in OnMouseUp divides by zero.
        graph.SoundDataPlot.Refresh()
        ' A left-button drag from (100, 100) to (200, 200) gives a 100 × 100 pixel selection, well
        ' above the five-pixel minimum. Invoking Control's protected methods dispatches to the
        ' Plot overrides.
        For Each move In {("OnMouseDown", 100), ("OnMouseMove", 200), ("OnMouseUp", 200)}
            GetType(Control).GetMethod(move.Item1, flags).Invoke(graph.SoundDataPlot, {New MouseEventArgs(MouseButtons.Left, 1, move.Item2, move.Item2, 0)})
        Next
        ' The bounds are loose because the share of the range that 100 pixels cover depends on the
        ' form's size. The check only requires a clear zoom in that stays within the allowed
        ' ratio.
        Assert.InRange(view()(1) - view()(0), width / 100, width / 2)
        form.Close()
    End Sub

    <Fact>
    Public Sub NoiseListSave_OpensAgainWithTheSameReportsAndSorts()
        Dim fileName As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".noise")
        Dim sample As NoiseDoseList = NoiseSample()
        NoiseDatasetsGetter.InitNoiseDataForm()
        Dim form As NoiseDataListForm = NoiseDatasetsGetter.NoiseDataForm
        form.SetNoiseDatasets(sample)
        form.Show()
        ' The reports are compared as text with blank user details, so only data from the file can
        ' make them differ.
        Dim reports = Function(doses As NoiseDoseList) doses.Select(Function(d) NoiseDoseDataset.ToReport(d, New UserInformation("", "", "", "", "", "", "", ""), doses.MeterConfig.DeviceSerial).Text)
        Assert.Empty(Answering(AddressOf form.SaveToolStripButton.PerformClick, fileName))
        form.SetNoiseDatasets(New NoiseDoseList From {sample(0)})
        Assert.Empty(Answering(AddressOf form.OpenToolStripButton.PerformClick, fileName))
        ' The loaded list is a private field, read by reflection so that its meter configuration
        ' can be compared as well as its doses.
        Dim list As NoiseDoseList = CType(GetType(NoiseDataListForm).GetField("NoiseDoseList", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), NoiseDoseList)
        Assert.True(list.MeterConfig = sample.MeterConfig)
        Assert.Equal(reports(sample), reports(list))

        Assert.Equal({"1", "2"}, Rows(form.NoiseDataListView).Select(Function(r) r.Split("|"c)(0)))
        ' Column 4 shows the stop reason. One click puts Input, shown as "Key", ahead of
        ' MemoryFull.
        ClickColumn(form.NoiseDataListView, 4)
        Assert.Equal({"Key", "Memory full"}, Rows(form.NoiseDataListView).Select(Function(r) r.Split("|"c)(4)))
        form.Close()
        File.Delete(fileName)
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

        ' The untouched bytes array is still complete, so only the header differs and the
        ' unknown-format message is checked apart from a short file.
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
        ' Selecting the second row makes the report cover that dose; the later report text is
        ' built from the same list entry.
        form.NoiseDataListView.Items(1).Selected = True
        ' A known value before cancelling shows whether the cancelled dialog wrote the user
        ' details into the settings anyway.
        Selverix.Devices.My.Settings.UserCompanyName = "Before"

        Dim cancelled As List(Of String) = Answering(Sub() form.PrintPreviewToolStripButton.PerformClick(),
                                                      answer:=Sub(dialog) CType(dialog, NoiseReportUserForm).Cancel_Button.PerformClick())
        Assert.Equal(1, cancelled.Count)
        Assert.Equal("Before", Selverix.Devices.My.Settings.UserCompanyName)

        ' From the first preview on, each run of the report notes whether it goes to the preview and
        ' stops there, so no printer is needed.
        Dim document As Printing.PrintDocument = Nothing, previewed As New List(Of Boolean)
        ' User dialogs are filled in and accepted. The preview's document is captured once and
        ' given a BeginPrint handler that records IsPreview and cancels. Any other dialog is
        ' answered through its AcceptButton.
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
        Dim accepted As List(Of String) = Answering(Sub() form.PrintPreviewToolStripButton.PerformClick(), answer:=answer)
        Assert.Equal("Acme", Selverix.Devices.My.Settings.UserCompanyName)
        Assert.Contains(accepted, Function(s) s.StartsWith("PrintPreviewDialog"))
        ' The entries added by the first preview are dropped so that only the three runs below are
        ' counted.
        previewed.Clear()
        For Each button As ToolStripButton In {form.PrintToolStripButton, form.PrintPreviewToolStripButton, form.PrintToolStripButton}
            Answering(Sub() button.PerformClick(), answer:=answer)
        Next
        ' The handler sits only on the first preview's document, so three entries can only arrive
        ' if every later run prints through that same document.
        Assert.Equal({False, True, False}, previewed)
        form.Close()

        ' "MIC45" comes from the meter's device serial, not from the dose itself.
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
            ' The fields follow the header in the order of Fields, and the reader must return them
            ' in the same order for the comparison to hold.
            Array.ForEach(info.Fields, AddressOf writer.Write)
        End Using
        Using reader As New NoiseUserInfoReader(Nothing, fileName, Text.ImportNoiseUserInformation, "", 0)
            Dim read As UserInformation = CType(reader.Read(), List(Of UserInformation)).Single()
            Assert.Equal(info.Fields, read.Fields)
        End Using
    End Sub
End Class
