Namespace Global.Selverix.Utilities
    ''' <summary>
    ''' Compares two list entries by SortColumn, always ascending.
    ''' </summary>
    Public MustInherit Class ListViewItemSorter(Of T)
        Implements IComparer(Of T)

        Public Property SortColumn As Integer

        Public Function Compare(x As T, y As T) As Integer Implements IComparer(Of T).Compare
            Return Me.CompareTwoObjects(x, y)
        End Function

        Protected MustOverride Function CompareTwoObjects(x As T, y As T) As Integer
    End Class

    ''' <summary>
    ''' Builds the columns of a virtual list view from the names and the saved widths, display
    ''' order and visibility (string collections of the settings, one entry per name).
    ''' </summary>
    Public Class DatasetListViewHelper(Of T)
        Private ReadOnly ListView As ListView
        Private ReadOnly Names() As String
        Private ReadOnly Widths, DisplayOrder, Visible As System.Collections.Specialized.StringCollection

        Public Sub New(listView As ListView, names() As String, widths As System.Collections.Specialized.StringCollection,
                       displayOrder As System.Collections.Specialized.StringCollection, visible As System.Collections.Specialized.StringCollection)
            Me.ListView = listView
            Me.Names = names
            Me.Widths = widths
            Me.DisplayOrder = displayOrder
            Me.Visible = visible
            AddHandler listView.HandleCreated, AddressOf Me.ListView_HandleCreated
        End Sub

        ''' <summary>
        ''' Mono sizes an automatic (negative) width from the first row and fails on a virtual list with
        ''' none. A list that gets its handle with no row shows those columns at Mono's header size (the
        ''' header text and 15 pixels) until its first row is fetched, which gives back the saved widths.
        ''' </summary>
        Private Sub ListView_HandleCreated(sender As Object, e As EventArgs)
            If Me.ListView.VirtualListSize > 0 Then Return
            Me.ListView.BeginUpdate()
            For Each column As ColumnHeader In Me.ListView.Columns
                If column.Width < 0 Then column.Width = TextRenderer.MeasureText(column.Text, Me.ListView.Font, Size.Empty, TextFormatFlags.NoPadding).Width + 15
            Next
            Me.ListView.EndUpdate()
            AddHandler Me.ListView.RetrieveVirtualItem, AddressOf Me.ListView_FirstRowRetrieved
        End Sub

        Private Sub ListView_FirstRowRetrieved(sender As Object, e As RetrieveVirtualItemEventArgs)
            RemoveHandler Me.ListView.RetrieveVirtualItem, AddressOf Me.ListView_FirstRowRetrieved
            For Each column As ColumnHeader In Me.ListView.Columns
                column.Width = Me.SavedWidth(CInt(column.Tag))
            Next
        End Sub

        ''' <summary>
        ''' Columns are added in the names' order, so Columns(0) holds the item text and each
        ''' column's Tag is its index in the names. A hidden column gets width 0.
        ''' </summary>
        Public Sub MakeListColumns(sortColumn As Integer, sortOrder As SortOrder)
            Me.ListView.BeginUpdate()
            Me.ListView.Columns.Clear()
            For i As Integer = 0 To Me.Names.Length - 1
                Me.ListView.Columns.Add(New ColumnHeader With {.Tag = i, .Width = Me.SavedWidth(i)})
            Next
            ' Placing the columns by increasing display position leaves the earlier ones in place.
            For position As Integer = 0 To Me.Names.Length - 1
                Me.ListView.Columns(Me.DisplayOrder.IndexOf(position.ToString)).DisplayIndex = position
            Next
            Me.MakeListColumnNames(sortColumn, sortOrder)
            Me.ListView.EndUpdate()
        End Sub

        ''' <summary>
        ''' The saved width of the column for names(index); a hidden column gets 0.
        ''' </summary>
        Private Function SavedWidth(index As Integer) As Integer
            Return If(CBool(Me.Visible(index)), CInt(Me.Widths(index)), 0)
        End Function

        ''' <summary>
        ''' The sort column's header gets ▲ for ascending or ▼ for descending.
        ''' </summary>
        Public Sub MakeListColumnNames(sortColumn As Integer, sortOrder As SortOrder)
            For Each column As ColumnHeader In Me.ListView.Columns
                column.Text = Me.Names(CInt(column.Tag))
                If CInt(column.Tag) = sortColumn Then column.Text &= If(sortOrder = SortOrder.Descending, " ▼", " ▲")
            Next
        End Sub
    End Class

    Public Module FileDialogs
        ''' <summary>
        ''' Shows dialog (then disposes it) starting in folder.
        ''' </summary>
        ''' <returns>The chosen file, or "" when cancelled.</returns>
        Public Function GetFileName(dialog As FileDialog, title As String, filter As String, folder As String) As String
            Using dialog
                dialog.Title = title
                dialog.Filter = filter
                dialog.InitialDirectory = folder
                Return If(dialog.ShowDialog() = DialogResult.OK, dialog.FileName, "")
            End Using
        End Function
    End Module
End Namespace
