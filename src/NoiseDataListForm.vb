' Shows noise dose datasets in a virtual ListView that can be sorted by any column, and prints,
' previews or saves them. SetNoiseDatasets pairs each dataset with its index in NoiseDoseList.
' SortNoiseDataList sorts those pairs ascending. RetrieveVirtualItem builds each row on demand and
' reverses the row index when the order is descending. Column widths, display order and visibility
' are kept in My.Settings and reset to defaults in Initialize before the list helper is built.
' Printing first collects user details, then builds a rich-text report for the selected row and
' splits it into pages through the PrintDocument events.
Imports Mithras.Controls
Imports Selverix.Utilities

Imports Selverix.Devices.NoiseMeasurement
Imports System.Drawing.Printing


Partial Public Class NoiseDataListForm

#Region "Data Members"
  ''' <summary>
  ''' Each value is also an index into ListColumnNames, ListItemSorters and the sub-item array in
  ''' RetrieveVirtualItem, and it is read back from each column's Tag. Adding a column means
  ''' extending all of these in the same order.
  ''' </summary>
  Private Enum ListColumn
    Item
    StartTime
    EndTime
    StartReason
    EndReason

    ''' <summary>
    ''' FinalMember is an alias for EndReason (4), so TotalMember takes the next value, 5. That is
    ''' the column count used to check the saved settings collections.
    ''' </summary>
    FinalMember = EndReason
    TotalMember
  End Enum

  ''' <summary>
  ''' Header texts in ListColumn order.
  ''' </summary>
  Private ReadOnly ListColumnNames() As String = {Selverix.Text.Item, Selverix.Devices.Text.StartTime, Selverix.Devices.Text.EndTime, Selverix.Devices.Text.StartReason, Selverix.Devices.Text.EndReason}

  Private Class NoiseDataListItemSorter
    Inherits ListViewItemSorter(Of KeyValuePair(Of Integer, NoiseDoseDataset))

    Public Sub New()
      SortColumn = ListColumn.Item
    End Sub

    Public Sub New(ByVal column As ListColumn)
      SortColumn = column
    End Sub

    ''' <summary>
    ''' Item, StartReason and EndReason are reduced to integers and then compared three-way. For
    ''' example, keys 3 and 7 give -1. The two time columns return DateTime.Compare directly. If
    ''' SortColumn matches no case, both values stay 0 and the result is 0.
    ''' </summary>
    Protected Overrides Function CompareTwoObjects(ByVal x As KeyValuePair(Of Integer, NoiseDoseDataset), ByVal y As KeyValuePair(Of Integer, NoiseDoseDataset)) As Integer
      Dim xValue, yValue As Integer

      Select Case SortColumn
        Case ListColumn.Item
          xValue = x.Key
          yValue = y.Key

        Case ListColumn.StartTime
          Return DateTime.Compare(x.Value.PlayInfo.BeginTime, y.Value.PlayInfo.BeginTime)

        Case ListColumn.EndTime
          Return DateTime.Compare(x.Value.PlayInfo.EndTime, y.Value.PlayInfo.EndTime)

        Case ListColumn.StartReason
          xValue = x.Value.PlayInfo.StartReason
          yValue = y.Value.PlayInfo.StartReason

        Case ListColumn.EndReason
          xValue = x.Value.PlayInfo.StopReason
          yValue = y.Value.PlayInfo.StopReason
      End Select

      If xValue = yValue Then
        Return 0

      ElseIf xValue < yValue Then
        Return -1

      Else
        Return 1
      End If
    End Function
  End Class

  ''' <summary>
  ''' Indexed by ListColumn in SortNoiseDataList, so the order here must match the enum. Every
  ''' comparison sorts ascending; descending order is produced only when rows are displayed.
  ''' </summary>
  Private ReadOnly ListItemSorters As Comparison(Of KeyValuePair(Of Integer, NoiseDoseDataset))() = New _
  Comparison(Of KeyValuePair(Of Integer, NoiseDoseDataset))() {AddressOf ItemComparison, _
    AddressOf StartTimeComparison, AddressOf EndTimeComparison, AddressOf StartReasonComparison, AddressOf StopReasonComparison}

  ''' <summary>
  ''' Keys are non-negative list indices from SetNoiseDatasets, so the subtraction cannot overflow,
  ''' and its sign gives the order.
  ''' </summary>
  Private Shared Function ItemComparison(ByVal x As KeyValuePair(Of Integer, NoiseDoseDataset), ByVal y As KeyValuePair(Of Integer, NoiseDoseDataset)) As Integer
    Return x.Key - y.Key
  End Function

  Private Shared Function StartTimeComparison(ByVal x As KeyValuePair(Of Integer, NoiseDoseDataset), ByVal y As KeyValuePair(Of Integer, NoiseDoseDataset)) As Integer
    Return x.Value.PlayInfo.BeginTime.CompareTo(y.Value.PlayInfo.BeginTime)
  End Function

  Private Shared Function EndTimeComparison(ByVal x As KeyValuePair(Of Integer, NoiseDoseDataset), ByVal y As KeyValuePair(Of Integer, NoiseDoseDataset)) As Integer
    Return x.Value.PlayInfo.EndTime.CompareTo(y.Value.PlayInfo.EndTime)
  End Function

  ''' <summary>
  ''' Reasons are ordered by their own CompareTo, not by the text shown for them.
  ''' </summary>
  Private Shared Function StartReasonComparison(ByVal x As KeyValuePair(Of Integer, NoiseDoseDataset), ByVal y As KeyValuePair(Of Integer, NoiseDoseDataset)) As Integer
    Return x.Value.PlayInfo.StartReason.CompareTo(y.Value.PlayInfo.StartReason)
  End Function

  Private Shared Function StopReasonComparison(ByVal x As KeyValuePair(Of Integer, NoiseDoseDataset), ByVal y As KeyValuePair(Of Integer, NoiseDoseDataset)) As Integer
    Return x.Value.PlayInfo.StopReason.CompareTo(y.Value.PlayInfo.StopReason)
  End Function

  ''' <summary>
  ''' Assigned only in Initialize; ColumnClick relies on it having been created.
  ''' </summary>
  Private NoiseListHelper As DatasetListViewHelper(Of KeyValuePair(Of Integer, NoiseDoseDataset))


  ''' <summary>
  ''' Each Key is the dataset's original index in NoiseDoseList. It lets the Item number and the
  ''' printed report refer back to the source dataset after sorting. The list itself is always kept
  ''' in ascending order.
  ''' </summary>
  Private SortedNoiseDataListItems As New List(Of KeyValuePair(Of Integer, NoiseDoseDataset))
  Private NoiseDoseList As New NoiseDoseList
  Private ListItemSortColumn As ListColumn = ListColumn.Item
  Private ListItemSortOrder As SortOrder = SortOrder.Ascending
  ''' <summary>
  ''' Prevents Initialize from running twice when it is called directly and again from Load.
  ''' </summary>
  Private IsInitialized As Boolean
#End Region


#Region "NoiseDataListView"
  ''' <summary>
  ''' Replaces the source list and rebuilds the index pairs. For example, three datasets give keys
  ''' 0, 1 and 2, displayed as items 1 to 3.
  ''' </summary>
  Public Sub SetNoiseDatasets(ByVal noiseList As NoiseDoseList)
    NoiseDoseList = noiseList

    ' The view is emptied before the list is cleared, so the ListView asks for no rows while the
    ' list is being rebuilt.
    NoiseDataListView.VirtualListSize = 0
    NoiseDataListView.Update()
    SortedNoiseDataListItems.Clear()
    For itemIdx As Integer = 0 To noiseList.Count - 1
      SortedNoiseDataListItems.Add(New KeyValuePair(Of Integer, NoiseDoseDataset)(itemIdx, noiseList(itemIdx)))
    Next

    SortNoiseDataList()
  End Sub

  Private Sub SortNoiseDataList()
    NoiseDataListView.VirtualListSize = 0
    NoiseDataListView.Update()

    ' List.Sort is not stable, so rows with equal times or reasons may change their relative order
    ' after a re-sort.
    SortedNoiseDataListItems.Sort(ListItemSorters(ListItemSortColumn))

    NoiseDataListView.VirtualListSize = SortedNoiseDataListItems.Count
    NoiseDataListView.Update()
  End Sub

  Public Sub Initialize()
    If Not IsInitialized Then
      ' A missing collection, or one whose count is not 5, is replaced with defaults. Each of the
      ' five columns then gets a stored width of -2.
      If (My.Settings.NoiseListColumnWidth Is Nothing OrElse _
          My.Settings.NoiseListColumnWidth.Count <> ListColumn.TotalMember) Then
        My.Settings.NoiseListColumnWidth = New Specialized.StringCollection
        ' Item To EndReason is 0 to 4, which gives exactly TotalMember entries.
        For colIdx As Integer = ListColumn.Item To ListColumn.EndReason
          My.Settings.NoiseListColumnWidth.Add(-2.ToString())
        Next
      End If

      If (My.Settings.NoiseListItemDisplayOrder Is Nothing OrElse _
          My.Settings.NoiseListItemDisplayOrder.Count <> ListColumn.TotalMember) Then
        My.Settings.NoiseListItemDisplayOrder = New Specialized.StringCollection
        ' The default display order is the identity order 0, 1, 2, 3, 4, and every column is
        ' visible by default.
        For colIdx As Integer = 0 To ListColumn.FinalMember
          My.Settings.NoiseListItemDisplayOrder.Add(colIdx.ToString())
        Next
      End If

      If (My.Settings.NoiseListItemVisible Is Nothing OrElse _
          My.Settings.NoiseListItemVisible.Count <> ListColumn.TotalMember) Then
        My.Settings.NoiseListItemVisible = New Specialized.StringCollection
        For colIdx As Integer = 0 To ListColumn.FinalMember
          My.Settings.NoiseListItemVisible.Add(True.ToString())
        Next
      End If

      ' The helper receives the same collections that My.Settings holds.
      NoiseListHelper = New DatasetListViewHelper(Of KeyValuePair(Of Integer, NoiseDoseDataset))(NoiseDataListView, _
                         ListColumnNames, _
                         My.Settings.NoiseListColumnWidth, My.Settings.NoiseListItemDisplayOrder, My.Settings.NoiseListItemVisible)
      NoiseDataListView.VirtualListSize = 0
      ' Starts with the header marked for Item ascending, which matches the initial values of
      ' ListItemSortColumn and ListItemSortOrder.
      NoiseListHelper.MakeListColumns(ListColumn.Item, SortOrder.Ascending)

      ' A negative X or Width is taken to mean no saved value, and the designer's location or size
      ' is kept.
      If (My.Settings.NoiseDataFormLocation.X >= 0) Then
        Me.Location = My.Settings.NoiseDataFormLocation
      End If
      If (My.Settings.NoiseDataFormSize.Width >= 0) Then
        Me.Size = My.Settings.NoiseDataFormSize
      End If
      IsInitialized = True
    End If
  End Sub

  Private Sub NoiseDataListForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Initialize()
  End Sub

  ''' <summary>
  ''' ResizeEnd is raised after the user finishes either moving or resizing the form, so both
  ''' location and size are saved.
  ''' </summary>
  Private Sub NoiseDataListForm_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ResizeEnd
    My.Settings.NoiseDataFormLocation = Me.Location
    My.Settings.NoiseDataFormSize = Me.Size
  End Sub

  Private Sub NoiseDataListView_ColumnClick(ByVal _
                                        sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) _
  Handles NoiseDataListView.ColumnClick
    Cursor = Cursors.WaitCursor

    ' The Tag is read as a ListColumn. Clicking the current column toggles the order, and clicking
    ' a different column starts at ascending. For example, a second click on Start Time switches
    ' to descending, and RetrieveVirtualItem then reads the same ascending list from its end.
    Dim column As ListColumn = DirectCast(DirectCast(sender, ListView).Columns(e.Column).Tag, ListColumn)
    If (column = ListItemSortColumn) Then
      If (ListItemSortOrder = SortOrder.Ascending) Then
        ListItemSortOrder = SortOrder.Descending
      Else
        ListItemSortOrder = SortOrder.Ascending
      End If

    Else
      ListItemSortColumn = column
      ListItemSortOrder = SortOrder.Ascending
    End If


    SortNoiseDataList()
    ' Refreshes the header texts for the new sort state.
    NoiseListHelper.MakeListColumnNames(ListItemSortColumn, ListItemSortOrder)

    Cursor = Cursors.Default
  End Sub


  Private Sub NoiseDataListView_RetrieveVirtualItem(ByVal _
                                                sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) _
  Handles NoiseDataListView.RetrieveVirtualItem

    ' In descending order, row i maps to Count - i - 1. With 10 items, row 0 reads pair 9.
    Dim index As Integer = e.ItemIndex

    With SortedNoiseDataListItems
      If (ListItemSortOrder = SortOrder.Descending) Then index = .Count - index - 1

      Dim itm As KeyValuePair(Of Integer, NoiseDoseDataset) = .Item(index)

      ' Built in ListColumn order. The Item number is Key + 1, and both times are shown as a short
      ' date followed by a 24-hour time.
      Dim listviewItemSubItems As String() = { _
        CStr(itm.Key + 1), _
        String.Format("{0:d} {0:HH:mm:ss}", itm.Value.PlayInfo.BeginTime), _
        String.Format("{0:d} {0:HH:mm:ss}", itm.Value.PlayInfo.EndTime), _
        NoiseDoseDataset.GetStartReasonText(itm.Value.PlayInfo.StartReason), _
        NoiseDoseDataset.GetEndReasonText(itm.Value.PlayInfo.StopReason) _
      }
      ' The first cell always holds the Item text. Each further cell is chosen by its column's
      ' Tag, so the data follows the column order.
      e.Item = New ListViewItem(listviewItemSubItems(ListColumn.Item))
      For colIdx As Integer = 1 To NoiseDataListView.Columns.Count - 1
        e.Item.SubItems.Add(listviewItemSubItems(CInt(NoiseDataListView.Columns(colIdx).Tag)))
      Next
    End With
  End Sub

  ''' <summary>
  ''' The print buttons need a selection because GetSelectedNoiseDoseReport reads
  ''' SelectedIndices(0).
  ''' </summary>
  Private Sub NoiseDataListView_SelectedIndexChanged(ByVal _
                                                       sender As Object, ByVal e As System.EventArgs) Handles _
  NoiseDataListView.SelectedIndexChanged
    Dim hasSelection As Boolean = (NoiseDataListView.SelectedIndices.Count > 0)

    PrintToolStripButton.Enabled = hasSelection
    PrintPreviewToolStripButton.Enabled = hasSelection
    PrintSetupToolStripButton.Enabled = hasSelection
  End Sub

#End Region

#Region "Print"
  ''' <summary>
  ''' WithEvents lets the Handles clauses below attach BeginPrint, PrintPage and EndPrint.
  ''' </summary>
  Private WithEvents NoisePrintDocument As New PrintDocument
  ''' <summary>
  ''' Becomes True once a printer dialog is accepted; after that, Print goes straight to the
  ''' printer.
  ''' </summary>
  Private EverSetupPrint As Boolean

  ''' <summary>
  ''' Character offset in the report where the next page starts.
  ''' </summary>
  Private FirstCharOnPage As Integer
  ''' <summary>
  ''' The report currently being printed or previewed. It is disposed and rebuilt on each print or
  ''' preview.
  ''' </summary>
  Private NoiseDoseReport As RichTextBoxEx

  ''' <summary>
  ''' Also the main window's user-information command.
  ''' </summary>
  Friend Shared Function GetUserInformation(ByVal owner As IWin32Window) As Boolean
    ' The fields are pre-filled from settings and written back only on OK. Callers stop when this
    ' returns False.
    Using reportUserForm As New NoiseReportUserForm
      reportUserForm.UserCompanyNameTextBox.Text = My.Settings.UserCompanyName
      reportUserForm.UserWearerNameTextBox.Text = My.Settings.UserWearerName
      reportUserForm.UserLocationTextBox.Text = My.Settings.UserLocation
      reportUserForm.UserDepartmentTextBox.Text = My.Settings.UserDepartment
      reportUserForm.UserJobFunctionTextBox.Text = My.Settings.UserJobFunction
      reportUserForm.UserPayrollNumberTextBox.Text = My.Settings.UserPayrollNumber
      reportUserForm.UserIdNumberTextBox.Text = My.Settings.UserIdNumber
      reportUserForm.UserNoteTextBox.Text = My.Settings.UserNote


      Dim accepted As Boolean = (reportUserForm.ShowDialog(owner) = Windows.Forms.DialogResult.OK)

      If (accepted) Then
        My.Settings.UserCompanyName = reportUserForm.UserCompanyNameTextBox.Text
        My.Settings.UserWearerName = reportUserForm.UserWearerNameTextBox.Text
        My.Settings.UserLocation = reportUserForm.UserLocationTextBox.Text
        My.Settings.UserDepartment = reportUserForm.UserDepartmentTextBox.Text
        My.Settings.UserJobFunction = reportUserForm.UserJobFunctionTextBox.Text
        My.Settings.UserPayrollNumber = reportUserForm.UserPayrollNumberTextBox.Text
        My.Settings.UserIdNumber = reportUserForm.UserIdNumberTextBox.Text
        My.Settings.UserNote = reportUserForm.UserNoteTextBox.Text
      End If

      Return accepted
    End Using
  End Function

  Private Function GetSelectedNoiseDoseReport() As RichTextBoxEx
    ' Maps the selected row through the same descending reversal used in RetrieveVirtualItem, then
    ' through Key back to NoiseDoseList. For example, with 5 items in descending order, row 1 maps
    ' to pair 3.
    Dim listIdx As Integer = NoiseDataListView.SelectedIndices(0)
    If (ListItemSortOrder = SortOrder.Descending) Then listIdx = SortedNoiseDataListItems.Count - listIdx - 1
    Dim selectedIdx As Integer = SortedNoiseDataListItems(listIdx).Key

    Dim userInfo As New UserInformation( _
    My.Settings.UserCompanyName, _
    My.Settings.UserWearerName, _
    My.Settings.UserLocation, _
    My.Settings.UserDepartment, _
    My.Settings.UserJobFunction, _
    My.Settings.UserPayrollNumber, _
    My.Settings.UserIdNumber, _
    My.Settings.UserNote _
    )

    ' The report also carries the device serial from the list's meter configuration.
    Return NoiseDoseDataset.ToReport(NoiseDoseList(selectedIdx), userInfo, NoiseDoseList.MeterConfig.DeviceSerial)
  End Function

  Private Sub NoisePrintDocument_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) _
  Handles NoisePrintDocument.BeginPrint
    ' Resets the offset so each print run or preview render starts at the first character.
    FirstCharOnPage = 0
  End Sub

  Private Sub NoisePrintDocument_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) _
  Handles NoisePrintDocument.EndPrint
    ' Called once after the last page, after the FormatRange calls that produced the pages.
    NoiseDoseReport.FormatRangeDone()
  End Sub

  Private Sub NoisePrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
  Handles NoisePrintDocument.PrintPage
    ' FormatRange returns the offset of the first character that did not fit on the page. For
    ' example, with a 5000-character text where the page holds characters 0 to 2199, it returns
    ' 2200, so another page follows starting there.
    FirstCharOnPage = NoiseDoseReport.FormatRange(False, e, FirstCharOnPage, NoiseDoseReport.TextLength)
    If (FirstCharOnPage < NoiseDoseReport.TextLength) Then
      e.HasMorePages = True
    Else
      e.HasMorePages = False
    End If
  End Sub

  Private Sub PrintToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
  PrintToolStripButton.Click
    ' Cancelling the user-information dialog cancels printing.
    If (Not GetUserInformation(Me)) Then Exit Sub

    ' Releases the previous report before the new one is built.
    If (NoiseDoseReport IsNot Nothing) Then NoiseDoseReport.Dispose()
    NoiseDoseReport = GetSelectedNoiseDoseReport()
    ' The printer dialog appears only until one has been accepted, and cancelling it prints
    ' nothing.
    If (EverSetupPrint) OrElse (SetUpPrint()) Then
      ' A preview or a printer dialog (under Mono) leaves its own controller on the document.
      NoisePrintDocument.PrintController = New PrintControllerWithStatusDialog(New StandardPrintController)
      NoisePrintDocument.Print()
    End If
  End Sub

  Private Sub PrintPreviewToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
   PrintPreviewToolStripButton.Click
    If (Not GetUserInformation(Me)) Then Exit Sub

    If (NoiseDoseReport IsNot Nothing) Then NoiseDoseReport.Dispose()
    NoiseDoseReport = GetSelectedNoiseDoseReport()
    ' The preview renders through the same PrintPage events, so it reuses FirstCharOnPage and
    ' NoiseDoseReport.
    Using previewDialog As New PrintPreviewDialog
      ' Mono's preview puts its own controller only on a document without a status dialog one.
      NoisePrintDocument.PrintController = New StandardPrintController
      previewDialog.Document = NoisePrintDocument
      previewDialog.ShowDialog()
    End Using
  End Sub

  Private Sub PrintSetupToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
   PrintSetupToolStripButton.Click
    SetUpPrint()
  End Sub

  ''' <summary>
  ''' Opens with the document's current printer settings, so it starts from the last choice. On OK
  ''' it stores the new settings and sets EverSetupPrint, so the Setup button also lets later prints
  ''' skip the dialog. It returns whether OK was chosen.
  ''' </summary>
  Private Function SetUpPrint() As Boolean
    Using setupDialog As New PrintDialog
      setupDialog.Document = NoisePrintDocument

      If (NoisePrintDocument.PrinterSettings IsNot Nothing) Then
        setupDialog.PrinterSettings = NoisePrintDocument.PrinterSettings
      End If

      Dim result As DialogResult = setupDialog.ShowDialog()

      If (result = Windows.Forms.DialogResult.OK) Then
        EverSetupPrint = True
        NoisePrintDocument.PrinterSettings = setupDialog.PrinterSettings
      End If

      Return (result = Windows.Forms.DialogResult.OK)
    End Using
  End Function
#End Region

#Region "Open / Save"
  Private Sub SaveToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
  SaveToolStripButton.Click
    ' Nothing or an empty name means no file was chosen.
    Dim output As String = NoiseDoseDataset.GetFileNameForSaveNoiseDatasets(My.Settings.NoiseDataSaveFolder)
    If (Not String.IsNullOrEmpty(output)) Then
      MainForm.Cursor = Cursors.WaitCursor
      MainForm.CheckToolsBAR_ALL()

      Dim stream As System.IO.FileStream = Nothing
      Dim writer As System.IO.BinaryWriter = Nothing
      Try
        stream = New System.IO.FileStream(output, System.IO.FileMode.Create)
        writer = New System.IO.BinaryWriter(stream)

        ' The header records the dataset count, followed by the meter configuration and then each
        ' dataset. Datasets are written by their NoiseDoseList index, in their original order
        ' rather than the displayed order. SortedNoiseDataListItems has the same count as
        ' NoiseDoseList after SetNoiseDatasets.
        Selverix.IO.FileHeader.Write(NoiseDoseDataset.FileHeader, writer, NoiseDoseList.Count)
        Meter.Configuration.Write(NoiseDoseList.MeterConfig, writer)
        For datasetIdx As Integer = 0 To SortedNoiseDataListItems.Count - 1
          NoiseDoseList.Item(datasetIdx).Write(writer)
        Next

      Catch ex As Exception
        ' Any failure is reported in a message box. Because FileMode.Create truncated the file at
        ' the start, a failed write leaves the file partly written.
        MsgBox(Selverix.Text.GetWriteFileErrorMessage(Selverix.Text.WriteFileError, ex), MsgBoxStyle.Critical, Selverix.Devices.Text.SaveNoiseDatasetsFile)

      Finally
        If (stream IsNot Nothing) Then stream.Dispose()
        If (writer IsNot Nothing) Then writer.Close()
      End Try

      MainForm.Cursor = Cursors.Default
      MainForm.CheckToolsBAR_ALL()
    End If
  End Sub

  Private Sub OpenToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
  OpenToolStripButton.Click
    ' Opening is handed to NoiseDatasetsGetter, with this form passed in.
    NoiseDatasetsGetter.OpenNoiseDatasets(Me)
  End Sub
#End Region

End Class
