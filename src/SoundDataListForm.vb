' Shows loaded sound level datasets in a virtual ListView, filtered by the record kind, time
' weight and frequency weight chosen in three combo boxes. SetSoundDatasets and every combo change
' rebuild SelectedSoundListItems as (position-within-filter, dataset) pairs and sort them
' ascending by the current column. The ListView then pulls rows on demand through
' RetrieveVirtualItem, which applies descending order by reading the list backwards. Initialize
' must run before combo changes rebuild the list; the IsInitialized flag enforces this. The form
' also saves all datasets to a file and opens a Leq/SEL calculator form and a graph form, keeping
' one reference to each.
Imports System.IO
Imports System.Text
Imports Selverix
Imports Selverix.Devices.SoundMeasurement
Imports Selverix.Utilities
Imports Mithras.Controls

Public Class SoundDataListForm
    ''' <summary>
    ''' Compares two list entries by the field selected in SortColumn, defaulting to the Item
    ''' column; for Range no case matches, so the function returns the default 0.
    ''' </summary>
    Private Class SoundDataListItemSorter
        Inherits Selverix.Utilities.ListViewItemSorter(Of KeyValuePair(Of Integer, SoundLevelDataset))
        ''' <summary>
        ''' Constructor, SortColumn is item.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            Me.SortColumn = ListColumn.Item
        End Sub

        Public Sub New(ByVal column As ListColumn)
            MyBase.New()

            Me.SortColumn = column
        End Sub
        Protected Overrides Function CompareTwoObjects(ByVal x As KeyValuePair(Of Integer, SoundLevelDataset), _
            ByVal y As KeyValuePair(Of Integer, SoundLevelDataset)) As Integer

            Select Case Me.SortColumn
                Case ListColumn.Item
                    ' Keys are positions within the filtered list, so their difference is small
                    ' and only its sign matters.
                    Return x.Key - y.Key
                Case ListColumn.DateTime
                    Return x.Value.DateTime.CompareTo(y.Value.DateTime)
                Case ListColumn.Value
                    Return x.Value.Value.Value.CompareTo(y.Value.Value.Value)
                Case ListColumn.Mode
                    ' Enum values are subtracted as integers; a negative, zero or positive
                    ' difference gives the order.
                    Return x.Value.RecordKind - y.Value.RecordKind
                Case ListColumn.TimeWeight
                    Return x.Value.TimeWeight - y.Value.TimeWeight
                Case ListColumn.FrequencyWeight
                    Return x.Value.FrequencyWeight - y.Value.FrequencyWeight
            End Select
        End Function
    End Class

    ''' <summary>
    ''' Values index ListColumnName, ListItemSorters and the per-row text array, so all three must
    ''' keep this order; FinalMember is the last real column (6) and TotalMember (7) is the column
    ''' count checked against saved settings.
    ''' </summary>
    Private Enum ListColumn As Integer
        Item
        DateTime
        Value
        Mode
        TimeWeight
        FrequencyWeight
        Range
        FinalMember = Range
        TotalMember
    End Enum

    Public Property DataSource As String

    ''' <summary>
    ''' Built once per Initialize and shared by all instances; the combo handler reassigns them to
    ''' restore the full lists after a mode narrows the choices.
    ''' </summary>
    Private Shared RecordKindComboBoxItems() As ComboBoxItem
    Private Shared TimeWeightComboBoxItems() As ComboBoxItem
    Private Shared FrequencyWeightComboBoxItems() As ComboBoxItem


    Private Property RecordKind As Selverix.Devices.SoundMeasurement.RecordKind
        Get
            Return Me.ModeComboBox.SelectedValue
        End Get
        Set(ByVal value As Selverix.Devices.SoundMeasurement.RecordKind)
            Me.ModeComboBox.SelectedValue = value
        End Set
    End Property

    Private Property TimeWeight As Selverix.Devices.SoundMeasurement.TimeWeight
        Get
            ' While the list is empty (the C-A mode clears it), Exponential is returned so the
            ' filter still has a time weight to compare.
            If Me.TimeWeightComboBox.Items.Count = 0 Then
                Return TimeWeight.Exponential
            Else
                Return CType(Me.TimeWeightComboBox.SelectedValue, TimeWeight)
            End If
        End Get
        Set(ByVal value As Selverix.Devices.SoundMeasurement.TimeWeight)
            Me.TimeWeightComboBox.SelectedValue = value
        End Set
    End Property

    Private Property FrequencyWeight As Selverix.Devices.SoundMeasurement.FrequencyWeight
        Get
            Return Me.FrequencyWeightComboBox.SelectedValue
        End Get
        Set(ByVal value As Selverix.Devices.SoundMeasurement.FrequencyWeight)
            Me.FrequencyWeightComboBox.SelectedValue = value
        End Set
    End Property

    Private ListColumnName() As String = { _
        Selverix.Text.Item, _
        Selverix.Text.Date & "/" & Selverix.Text.Time, _
        Selverix.Devices.Text.SoundLevel, _
        Selverix.Devices.Text.Mode, _
        Selverix.Devices.Text.TimeWeight, _
        Selverix.Devices.Text.FrequencyWeight, _
        Selverix.Text.Range}

    ''' <summary>
    ''' Ascending comparisons indexed by ListColumn, with Range included; descending order is never
    ''' sorted here but produced when rows are retrieved.
    ''' </summary>
    Private ListItemSorters() As Comparison(Of KeyValuePair(Of Integer, SoundLevelDataset)) = _
            {
            Function(x As KeyValuePair(Of Integer, SoundLevelDataset), y As KeyValuePair(Of Integer, SoundLevelDataset)) _
                    x.Key - y.Key,
            Function(x As KeyValuePair(Of Integer, SoundLevelDataset), y As KeyValuePair(Of Integer, SoundLevelDataset)) _
                    x.Value.DateTime.CompareTo(y.Value.DateTime),
            Function(x As KeyValuePair(Of Integer, SoundLevelDataset), y As KeyValuePair(Of Integer, SoundLevelDataset)) _
                    x.Value.Value.Value.CompareTo(y.Value.Value.Value),
            Function(x As KeyValuePair(Of Integer, SoundLevelDataset), y As KeyValuePair(Of Integer, SoundLevelDataset)) _
                    x.Value.RecordKind - y.Value.RecordKind,
            Function(x As KeyValuePair(Of Integer, SoundLevelDataset), y As KeyValuePair(Of Integer, SoundLevelDataset)) _
                    x.Value.TimeWeight - y.Value.TimeWeight,
            Function(x As KeyValuePair(Of Integer, SoundLevelDataset), y As KeyValuePair(Of Integer, SoundLevelDataset)) _
                    x.Value.FrequencyWeight - y.Value.FrequencyWeight,
            Function(x As KeyValuePair(Of Integer, SoundLevelDataset), y As KeyValuePair(Of Integer, SoundLevelDataset)) _
                    x.Value.Range - y.Value.Range
                }

    Private SoundListHelper As DatasetListViewHelper(Of KeyValuePair(Of Integer, SoundLevelDataset))

    ''' <summary>
    ''' Every loaded dataset, unfiltered; saving writes all of these.
    ''' </summary>
    Private SoundDatasets As New List(Of SoundLevelDataset)
    ''' <summary>
    ''' The filtered subset the virtual ListView reads from, as pairs of per-filter sequence number
    ''' and dataset.
    ''' </summary>
    Private SelectedSoundListItems As New List(Of KeyValuePair(Of Integer, SoundLevelDataset))

    Private ListItemSortColumn As ListColumn = ListColumn.Item
    Private ListItemSortOrder As SortOrder = SortOrder.Ascending
    Private IsInitialized As Boolean = False

    Private LeqSelCalculatorForm As LeqSelCalculatorForm

    Private Function GetSoundDataListItem(ByVal rc As RecordKind, ByVal tw As TimeWeight, _
                                          ByVal fw As FrequencyWeight) _
    As List(Of KeyValuePair(Of Integer, SoundLevelDataset))
        ' Index in the Select overload counts only matching datasets in their original order, e.g.
        ' datasets Overall, C-A, Overall filtered on Overall give keys 0 and 1.
        Return (From s In Me.SoundDatasets _
                Where rc = s.RecordKind AndAlso _
                        tw = s.TimeWeight AndAlso fw = s.FrequencyWeight).Select( _
                Function(s As SoundLevelDataset, index As Integer) _
                    New KeyValuePair(Of Integer, SoundLevelDataset)(index, s)).ToList

    End Function

    Public Function GetSelectedSoundDataListItem() As List(Of KeyValuePair(Of Integer, SoundLevelDataset))
        Return GetSoundDataListItem(Me.RecordKind, Me.TimeWeight, Me.FrequencyWeight)
    End Function

    Public Sub SetSoundDatasets(ByVal datasets As List(Of SoundLevelDataset))
        Me.SoundDatasets = datasets

        ' Refilters with the current combo selections before sorting, so the new data shows with
        ' the existing filter and sort column.
        Me.SelectedSoundListItems = Me.GetSelectedSoundDataListItem
        Me.SortSoundDataList()
    End Sub

    Private Sub SortSoundDataList()
        ' Empties the virtual list before reordering so the view does not ask for rows while the
        ' list is being sorted.
        Me.SoundDataListView.VirtualListSize = 0
        Me.SoundDataListView.Update()
        Me.SelectedSoundListItems.Sort(Me.ListItemSorters(Me.ListItemSortColumn))
        Me.SelectSoundDataList(Me.RecordKind, Me.TimeWeight, Me.FrequencyWeight)
    End Sub

    Private Sub SelectSoundDataList(ByVal recordKind As RecordKind, ByVal timeWeight As TimeWeight, _
                            ByVal frequencyWeight As FrequencyWeight)

        ' Dropping to 0 and then back to the count makes the view request every row again, even
        ' when the count is unchanged.
        Me.SoundDataListView.VirtualListSize = 0
        Me.SoundDataListView.Update()
        Me.SoundDataListView.VirtualListSize = Me.SelectedSoundListItems.Count
        Me.SoundDataListView.Update()

        ' The item count has just changed, so the Leq/SEL enable state is recomputed.
        Me.CheckLeqSelEnable()
    End Sub

    Private Sub SoundDataListForm_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles Me.ResizeEnd

        ' Saved on each resize or move end and restored in Initialize.
        My.Settings.SoundDataFormLocation = Me.Location
        My.Settings.SoundDataFormSize = Me.Size
    End Sub

    Public Sub Initialize()

        ' Load calls this too, so the guard makes later calls do nothing.
        If Me.IsInitialized = False Then
            ' Saved column settings are rebuilt when missing or when their count differs from
            ' TotalMember.
            If My.Settings.SoundListColumnWidth Is Nothing OrElse _
                    My.Settings.SoundListColumnWidth.Count <> ListColumn.TotalMember Then

                My.Settings.SoundListColumnWidth = New System.Collections.Specialized.StringCollection

                For i As Integer = 0 To ListColumn.FinalMember
                    ' Each default width is stored as -2, the negated ColumnContent value.
                    My.Settings.SoundListColumnWidth.Add(-CInt(ColumnHeaderAutoResizeStyle.ColumnContent).ToString)
                Next
            End If

            If My.Settings.SoundListItemDisplayOrder Is Nothing OrElse _
                        My.Settings.SoundListItemDisplayOrder.Count <> ListColumn.TotalMember Then

                My.Settings.SoundListItemDisplayOrder = New Specialized.StringCollection
                For i As Integer = 0 To ListColumn.FinalMember
                    ' Default display order is the identity 0 to 6.
                    My.Settings.SoundListItemDisplayOrder.Add(i.ToString)
                Next
            End If

            If My.Settings.SoundListItemVisible Is Nothing OrElse _
                    My.Settings.SoundListItemVisible.Count <> ListColumn.TotalMember Then

                My.Settings.SoundListItemVisible = New Specialized.StringCollection
                For i As Integer = 0 To ListColumn.FinalMember
                    My.Settings.SoundListItemVisible.Add(True.ToString)
                Next
            End If

            Me.SoundListHelper = New DatasetListViewHelper(Of KeyValuePair(Of Integer, SoundLevelDataset)) _
                    (Me.SoundDataListView, Me.ListColumnName, _
                    My.Settings.SoundListColumnWidth, My.Settings.SoundListItemDisplayOrder, _
                    My.Settings.SoundListItemVisible)

            Me.SoundDataListView.VirtualListSize = 0
            ' Columns start sorted by Item ascending, matching the initial ListItemSortColumn and
            ' ListItemSortOrder.
            Me.SoundListHelper.MakeListColumns(ListColumn.Item, SortOrder.Ascending)

            'initialize combobox
            SoundDataListForm.RecordKindComboBoxItems = _
                SoundLevelDataset.GetRecordKindText().Select( _
                    Function(s As String, index As Integer) New ComboBoxItem(s, index)).ToArray

            With Me.ModeComboBox
                .ValueMember = "Value"
                .DisplayMember = "Text"
                .DataSource = SoundDataListForm.RecordKindComboBoxItems
            End With

            ' Only the first three time-weight texts are offered; values are again their indexes.
            SoundDataListForm.TimeWeightComboBoxItems = _
                SoundLevelDataset.GetTimeWeightText().Take(3).Select( _
                    Function(s As String, index As Integer) New ComboBoxItem(s, index)).ToArray

            With Me.TimeWeightComboBox
                .ValueMember = "Value"
                .DisplayMember = "Text"
                .DataSource = SoundDataListForm.TimeWeightComboBoxItems
            End With

            SoundDataListForm.FrequencyWeightComboBoxItems = _
                SoundLevelDataset.GetFrequencyWeightText().Select( _
                    Function(s As String, index As Integer) New ComboBoxItem(s, index)).ToArray

            With Me.FrequencyWeightComboBox
                .ValueMember = "Value"
                .DisplayMember = "Text"
                .DataSource = SoundDataListForm.FrequencyWeightComboBoxItems
            End With


            ' A saved negative X or width is ignored and the designer location or size is kept.
            If My.Settings.SoundDataFormLocation.X >= 0 Then Me.Location = My.Settings.SoundDataFormLocation
            If My.Settings.SoundDataFormSize.Width >= 0 Then Me.Size = My.Settings.SoundDataFormSize

            Me.IsInitialized = True
        End If
    End Sub

    Private Sub SoundDataListForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Initialize()
    End Sub

    Private Sub SoundDataListView_ColumnClick(ByVal sender As Object, _
                                            ByVal e As System.Windows.Forms.ColumnClickEventArgs) _
    Handles SoundDataListView.ColumnClick

        Me.Cursor = Cursors.WaitCursor

        ' Each column's Tag holds its ListColumn, so sorting follows the logical column even after
        ' columns are reordered.
        Dim selectedColumn As ListColumn = _
                CType(CType(sender, ListView).Columns(e.Column).Tag, ListColumn)

        If selectedColumn = Me.ListItemSortColumn Then
            'if select same column, reverse sort order
            If Me.ListItemSortOrder = Windows.Forms.SortOrder.Ascending Then
                Me.ListItemSortOrder = Windows.Forms.SortOrder.Descending
            Else
                Me.ListItemSortOrder = Windows.Forms.SortOrder.Ascending
            End If
        Else
            'if select new column, set ascending and select the column.
            Me.ListItemSortColumn = selectedColumn
            Me.ListItemSortOrder = SortOrder.Ascending
        End If

        ' Re-sorts ascending; the chosen order is applied by RetrieveVirtualItem, then the headers
        ' are rebuilt to show it.
        Me.SortSoundDataList()
        Me.SoundListHelper.MakeListColumnNames(Me.ListItemSortColumn, Me.ListItemSortOrder)

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub SoundDataListView_RetrieveVirtualItem(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) _
            Handles SoundDataListView.RetrieveVirtualItem

        Dim selectedItem As Integer = e.ItemIndex

        With Me.SelectedSoundListItems
            ' Descending reads from the end: with 5 items, row 0 shows element 4 and row 4 shows
            ' element 0.
            If Me.ListItemSortOrder = SortOrder.Descending Then selectedItem = _
                        .Count - selectedItem - 1

            With .Item(selectedItem)
                Dim columnTexts(ListColumn.FinalMember) As String

                ' Shows the zero-based key as a 1-based item number.
                columnTexts(ListColumn.Item) = CStr(.Key + 1)
                ' One DateTime argument formatted twice: short date, then 24-hour time.
                columnTexts(ListColumn.DateTime) = String.Format("{0:d} {0:HH:mm:ss}", .Value.DateTime)
                columnTexts(ListColumn.Value) = .Value.Value.ToString
                columnTexts(ListColumn.Mode) = SoundLevelDataset.GetRecordKindText(.Value.RecordKind)
                columnTexts(ListColumn.TimeWeight) = SoundLevelDataset.GetTimeWeightText(.Value.TimeWeight)
                columnTexts(ListColumn.FrequencyWeight) = _
                         SoundLevelDataset.GetFrequencyWeightText(.Value.FrequencyWeight)
                columnTexts(ListColumn.Range) = _
                        SoundLevelDataset.GetMeasureRangeText(.Value.Range)

                ' The first cell is always the Item number; each later cell takes the text whose
                ' index is that column's Tag.
                e.Item = New ListViewItem(columnTexts(ListColumn.Item))

                For i As Integer = 1 To Me.SoundDataListView.Columns.Count - 1
                    e.Item.SubItems.Add(columnTexts(CType(Me.SoundDataListView.Columns(i).Tag, Integer)))
                Next
            End With
        End With
    End Sub

    Private Sub OpenToolStripButton_Click(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
        SoundDatasetsGetter.OpenSoundDatasets(Me)
    End Sub

    Private Sub SaveToolStripButton_Click(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles SaveToolStripButton.Click

        ' A null or empty name ends the save without writing anything.
        Dim fname As String = SoundLevelDataset.GetFileNameForSaveSoundDatasets( _
                        My.Settings.SoundDataSaveFolder)

        If String.IsNullOrEmpty(fname) Then Exit Sub

        Dim sw As StreamWriter = Nothing

        Try
            ' Opens with overwrite, not append, and the system default encoding; failures here
            ' fall to the outer Catch's open-error message, while write failures get the inner
            ' Catch's write-error message.
            sw = New StreamWriter(fname, False, System.Text.Encoding.Default)
            Try
                ' Writes every loaded dataset, not just the filtered ones shown.
                For i As Integer = 0 To Me.SoundDatasets.Count - 1
                    Me.SoundDatasets(i).Write(sw)
                Next
                ' Title and save folder are updated only after all datasets were written.
                Me.Text = System.IO.Path.GetFileName(fname)
                My.Settings.SoundDataSaveFolder = System.IO.Path.GetDirectoryName(fname)

                ' When no directory part comes back, the path root is stored instead.
                If String.IsNullOrEmpty(My.Settings.SoundDataSaveFolder) Then
                    My.Settings.SoundDataSaveFolder = System.IO.Path.GetPathRoot(fname)
                End If
            Catch ex As Exception
                MsgBox(Selverix.Text.GetWriteFileErrorMessage(fname, ex), _
                            MsgBoxStyle.Critical, Selverix.Text.SaveFile)
            End Try
        Catch ex As Exception
            MsgBox(Selverix.Text.GetOpenFileErrorMessage(fname, ex), _
                            MsgBoxStyle.Critical, Selverix.Text.SaveFile)
        Finally
            ' Closes the writer after success or either failure.
            If Not sw Is Nothing Then
                sw.Close()
            End If
        End Try
    End Sub

    Private Sub OptionsToolStripButton_Click(ByVal sender As Object, _
                                    ByVal e As System.EventArgs)

    End Sub

    Private Sub SoundDataComboBox_SelectedIndexChanged(ByVal sender As Object, _
                                                 ByVal e As System.EventArgs) _
        Handles ModeComboBox.SelectedIndexChanged, _
                FrequencyWeightComboBox.SelectedIndexChanged, _
                TimeWeightComboBox.SelectedIndexChanged

        ' Replacing another combo box's DataSource raises its SelectedIndexChanged, which
        ' re-enters this handler; the static flag makes those nested calls return so the list is
        ' rebuilt once.
        Static inRecursive As Boolean = False

        If inRecursive = True Then Exit Sub

        inRecursive = True

        If sender Is Me.ModeComboBox Then
            ' SelectedIndex is compared with RecordKind values, relying on combo positions equal
            ' to enum values.
            Select Case CType(sender, ComboBox).SelectedIndex
                Case RecordKind.Overall 'dB(A)
                    Me.TimeWeightComboBox.DataSource = SoundDataListForm.TimeWeightComboBoxItems
                    Me.FrequencyWeightComboBox.DataSource = SoundDataListForm.FrequencyWeightComboBoxItems
                    ' This setting is recomputed by CheckLeqSelEnable through SortSoundDataList
                    ' once the form is initialized.
                    Me.LeqSelButton.Enabled = True

                Case RecordKind.CMinusA 'dB(C-A)
                    ' An empty time weight list makes the TimeWeight property fall back to
                    ' Exponential; the frequency list drops the first text but keeps original
                    ' values, so the second text still has value 1.
                    Me.TimeWeightComboBox.DataSource = Nothing
                    Me.FrequencyWeightComboBox.DataSource = SoundLevelDataset.GetFrequencyWeightText().Skip(1).Select( _
                        Function(s As String, index As Integer) New ComboBoxItem(s, index + 1)).ToArray
                    Me.LeqSelButton.Enabled = False

                Case RecordKind.Peak, RecordKind.Full 'dB or dB(FULL)
                    ' Peak and Full get one time weight entry, the text for None, with value 0.
                    Me.TimeWeightComboBox.DataSource = (New ComboBoxItem() { _
                            New ComboBoxItem(SoundLevelDataset.GetTimeWeightText(TimeWeight.None), _
                            0)}).ToArray

                    Me.FrequencyWeightComboBox.DataSource = SoundDataListForm.FrequencyWeightComboBoxItems
                    Me.LeqSelButton.Enabled = False
            End Select
        End If

        ' Binding DataSource during Initialize raises this event before the list helper exists, so
        ' the list is rebuilt only afterwards.
        If Me.IsInitialized Then
            Me.SelectedSoundListItems = Me.GetSelectedSoundDataListItem
            Me.SortSoundDataList()
        End If

        inRecursive = False
    End Sub

    Private Sub LeqSelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
            LeqSelButton.Click

        ' One calculator is reused; it is created again only after its FormClosed handler clears
        ' the reference.
        If Me.LeqSelCalculatorForm Is Nothing Then
            Me.LeqSelCalculatorForm = New LeqSelCalculatorForm

            AddHandler Me.LeqSelCalculatorForm.FormClosed, AddressOf LeqSelCalculatorForm_FormClosed
        End If

        Me.LeqSelCalculatorForm.Show(Me)
    End Sub

    Private Sub LeqSelCalculatorForm_FormClosed(ByVal sender As Object, _
            ByVal e As FormClosedEventArgs)

        ' Detaches the handler before dropping the reference, so the closed form holds no link
        ' back to this one.
        RemoveHandler LeqSelCalculatorForm.FormClosed, _
                           AddressOf LeqSelCalculatorForm_FormClosed

        Me.LeqSelCalculatorForm = Nothing
    End Sub

    Public Sub CheckLeqSelEnable()
        ' Leq/SEL is allowed only for the Overall mode with at least two listed items.
        Me.LeqSelButton.Enabled = (Me.ModeComboBox.SelectedIndex = RecordKind.Overall AndAlso _
             Me.SelectedSoundListItems.Count > 1)

        ' An open calculator follows the same enable state and is reinitialized whenever
        ' calculation becomes possible.
        If Me.LeqSelCalculatorForm Is Nothing = False Then
            With Me.LeqSelCalculatorForm
                .DateTimeRangeGroupBox.Enabled = Me.LeqSelButton.Enabled
                .CalculateButton.Enabled = Me.LeqSelButton.Enabled

                If Me.LeqSelButton.Enabled Then .InitialForm()
            End With
        End If
    End Sub

    Private Property TimeWeightComboBox_Visible As Boolean
        Get
            Return Me.TimeWeightComboBox.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.TimeWeightLabel.Visible = value
            Me.TimeWeightComboBox.Visible = value
        End Set
    End Property

    Private Property FrequencyWeightComboBox_Visible As Boolean
        Get
            Return Me.FrequencyWeightComboBox.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.FrequencyWeightLabel.Visible = value
            Me.FrequencyWeightComboBox.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' WithEvents lets GraphForm_FormClosed bind to whichever graph form is current.
    ''' </summary>
    Private WithEvents GraphForm As SoundDataGraphForm

    Public ReadOnly Property IsViewingGraph As Boolean
        Get
            ' A disposed graph form counts as not viewing, so the next view creates a new one.
            If Me.GraphForm Is Nothing OrElse Me.GraphForm.IsDisposed Then Return False
            Return True
        End Get
    End Property

    Public Sub ViewMeterValueGraph()
        ' Both forms are disabled with a wait cursor while the chart is drawn.
        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        If Me.IsViewingGraph = False Then Me.GraphForm = New SoundDataGraphForm

        Me.GraphForm.Text = Me.DataSource & " - " & Selverix.Devices.Text.SoundLogsGraph

        ' Uses the same filter as the list but always orders by time, whatever the list's sort
        ' column.
        Dim datasets As List(Of SoundLevelDataset) = _
                        (From s As SoundLevelDataset In Me.SoundDatasets _
                        Where Me.RecordKind = s.RecordKind AndAlso _
                        Me.TimeWeight = s.TimeWeight AndAlso _
                        Me.FrequencyWeight = s.FrequencyWeight _
                        Order By s.DateTime).ToList

        Dim ymin As Object = Nothing
        Dim ymax As Object = Nothing

        ' Auto scaling passes Nothing for both limits; otherwise the saved minimum and maximum are
        ' used.
        If My.Settings.RecordedSoundGraphYScaleAuto Then
            ymin = Nothing
            ymax = Nothing
        Else
            ymin = My.Settings.RecordedSoundGraphYScaleMin
            ymax = My.Settings.RecordedSoundGraphYScaleMax

        End If

        With Me.GraphForm
            .Cursor = Cursors.WaitCursor
            .Enabled = False

            .DrawChart(datasets, ymin, ymax, Nothing, Nothing, _
                        My.Settings.RecordedSoundGraphColor)

            .SoundDataPlot.ZoomByMouseWheel = True
            .SoundDataPlot.KeyWorkable = True

            .Cursor = Cursors.Default
            .Enabled = True

            ' A graph already visible is brought to the front; otherwise it is shown owned by this
            ' form.
            If .Visible Then
                .Activate()
            Else
                .Show(Me)
            End If
        End With

        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

    Private Sub GraphToolStripButton_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
            Handles GraphToolStripButton.CheckedChanged
        ' Checking opens the graph only when none is showing; unchecking closes the open one.
        If Me.GraphToolStripButton.Checked Then
            If Me.IsViewingGraph = False Then Me.ViewMeterValueGraph()
        Else
            If Me.IsViewingGraph Then Me.GraphForm.Close()
        End If
    End Sub

    Private Sub GraphForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles GraphForm.FormClosed
        ' Keeps the toolbar button in step when the graph is closed by the user.
        Me.GraphToolStripButton.Checked = False
    End Sub

End Class
