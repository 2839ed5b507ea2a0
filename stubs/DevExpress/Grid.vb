' Stand-in for the DevExpress grid (GridControl, GridView, GridColumn) written for this program: a DataGridView over the bound DataTable.
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.Data
    Public Enum ColumnSortOrder
        None
        Ascending
    End Enum
End Namespace

Namespace DevExpress.XtraGrid
    Public Class GridControl
        Inherits Control
        Implements ISupportInitialize
        Private _view As BaseView
        Private _dataSource As Object
        Public ReadOnly Property RepositoryItems As New List(Of RepositoryItem)
        Public ReadOnly Property ViewCollection As New List(Of BaseView)
        Public ReadOnly Property EmbeddedNavigator As New Control

        Public Property MainView As BaseView
            Get
                Return _view
            End Get
            Set(value As BaseView)
                _view = value
                Controls.Clear()
                Dim v = TryCast(value, GridView)
                If v Is Nothing Then Return
                v.GridControl = Me
                Controls.Add(v.Grid)
                v.Bind(_dataSource)
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                TryCast(_view, GridView)?.Bind(value)
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            TryCast(_view, GridView)?.Bind(_dataSource)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Base
    Public MustInherit Class BaseView
        Inherits Component
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    Public Enum GridMultiSelectMode
        RowSelect
        CheckBoxRowSelect
    End Enum

    Public Enum NewItemRowPosition
        None
        Bottom
    End Enum

    Public Enum DrawFocusRectStyle
        None
    End Enum

    Public Class GridOptionsBehavior
        Public Property Editable As Boolean = True
    End Class

    Public Class GridOptionsSelection
        Public Property MultiSelect As Boolean
        Public Property MultiSelectMode As GridMultiSelectMode
        Public Property EnableAppearanceFocusedCell As Boolean = True
    End Class

    ''' <summary>
    ''' ShowGroupPanel is never read, so no group panel appears, whereas DevExpress shows one by
    ''' default. EnableAppearanceFocusedCell, FocusRectStyle and AutoFocusNewRow are not read
    ''' either.
    ''' </summary>
    Public Class GridOptionsView
        Public Property ShowGroupPanel As Boolean = True
        Public Property NewItemRowPosition As NewItemRowPosition
    End Class

    Public Class GridOptionsNavigation
        Public Property AutoFocusNewRow As Boolean
    End Class

    ''' <summary>
    ''' Row handles are positions in a DataView over the bound table, sorted by the columns' SortOrder.
    ''' The DataGridView rows are filled from that view; each row's Tag is its DataRow.
    ''' </summary>
    Public Class GridView
        Inherits BaseView
        Implements ISupportInitialize
        Friend ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
            .BackgroundColor = SystemColors.Window}
        Private dv As DataView
        Private ReadOnly ticked As New HashSet(Of DataRow)
        Private syncing As Boolean

        Public Sub New()
            Columns = New GridColumnCollection(Me)
            AddHandler Grid.CellValueChanged, AddressOf OnCellValueChanged
            AddHandler Grid.CurrentCellDirtyStateChanged, AddressOf OnDirty
            AddHandler Grid.EditingControlShowing, AddressOf OnEditorShowing
            AddHandler Grid.RowValidated, Sub() CommitNewRows()
            AddHandler Grid.DataError, Sub(s, e) e.ThrowException = False
        End Sub

        Public Property Name As String
        Public Property GridControl As GridControl
        Public Property FocusRectStyle As DrawFocusRectStyle
        Public ReadOnly Property Columns As GridColumnCollection
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection
        Public ReadOnly Property OptionsView As New GridOptionsView
        Public ReadOnly Property OptionsNavigation As New GridOptionsNavigation

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Friend Sub Bind(source As Object)
            If dv IsNot Nothing Then RemoveHandler dv.ListChanged, AddressOf OnListChanged
            Dim t = TryCast(source, DataTable)
            dv = If(t Is Nothing, Nothing, New DataView(t))
            ticked.Clear()
            If dv IsNot Nothing Then
                dv.Sort = SortText()
                AddHandler dv.ListChanged, AddressOf OnListChanged
            End If
            Rebuild()
        End Sub

        Private ReadOnly Property HasChecks As Boolean
            Get
                Return OptionsSelection.MultiSelect AndAlso OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
            End Get
        End Property

        Private Function HasField(gc As GridColumn) As Boolean
            Return dv IsNot Nothing AndAlso dv.Table.Columns.Contains(gc.FieldName)
        End Function

        Private Sub Rebuild()
            syncing = True
            Grid.CurrentCell = Nothing
            Grid.Rows.Clear()
            Grid.Columns.Clear()
            If HasChecks Then Grid.Columns.Add(New DataGridViewCheckBoxColumn With {.HeaderText = "", .Width = 30})
            ' Only Visible decides whether a column shows, and VisibleIndex only orders the shown
            ' columns. In DevExpress the two are one setting: VisibleIndex -1 hides the column,
            ' and setting Visible to True gives it an index.
            For Each gc In Columns.Where(Function(c) c.Visible).OrderBy(Function(c) c.VisibleIndex)
                Dim col As DataGridViewColumn = New DataGridViewTextBoxColumn
                Dim ri = TryCast(gc.ColumnEdit, RepositoryItemLookUpEdit)
                If ri IsNot Nothing Then
                    Dim cb As New DataGridViewComboBoxColumn With {.FlatStyle = FlatStyle.Flat}
                    For i = 0 To ri.Count - 1
                        cb.Items.Add(New LookupItem With {.Value = ri.ValueAt(i), .Text = ri.TextAt(i)})
                    Next
                    RemoveHandler ri.DataChanged, AddressOf OnLookupChanged
                    AddHandler ri.DataChanged, AddressOf OnLookupChanged
                    col = cb
                End If
                col.HeaderText = If(String.IsNullOrEmpty(gc.Caption), gc.FieldName, gc.Caption)
                col.Tag = gc
                col.Width = gc.Width
                ' Headers never sort on a click here, and ColumnSortOrder has no Descending
                ' member. The only order is therefore the ascending one set in code through
                ' SortOrder, whereas DevExpress sorts on a header click by default.
                col.SortMode = DataGridViewColumnSortMode.NotSortable
                col.ReadOnly = Not (OptionsBehavior.Editable AndAlso gc.OptionsColumn.AllowEdit AndAlso Not gc.OptionsColumn.ReadOnly AndAlso HasField(gc))
                Grid.Columns.Add(col)
            Next
            Grid.AllowUserToAddRows = dv IsNot Nothing AndAlso OptionsBehavior.Editable AndAlso OptionsView.NewItemRowPosition = NewItemRowPosition.Bottom
            syncing = False
            FillRows()
        End Sub

        Private Sub OnLookupChanged(sender As Object, e As EventArgs)
            Rebuild()
        End Sub

        Private Sub FillRows()
            Dim pos = Grid.CurrentCellAddress
            syncing = True
            Grid.CurrentCell = Nothing
            Try
                Grid.Rows.Clear()
                If dv Is Nothing Then Return
                For Each drv As DataRowView In dv
                    Dim r = Grid.Rows(Grid.Rows.Add())
                    r.Tag = drv.Row
                    ShowRow(r)
                Next
                If pos.Y >= 0 AndAlso pos.Y < dv.Count Then Grid.CurrentCell = Grid.Rows(pos.Y).Cells(pos.X)
            Finally
                syncing = False
            End Try
        End Sub

        Private Sub ShowRow(r As DataGridViewRow)
            Dim row = DirectCast(r.Tag, DataRow)
            For Each c As DataGridViewColumn In Grid.Columns
                Dim gc = TryCast(c.Tag, GridColumn)
                If gc Is Nothing Then
                    r.Cells(c.Index).Value = ticked.Contains(row)
                ElseIf TypeOf c Is DataGridViewComboBoxColumn Then
                    Dim i = DirectCast(gc.ColumnEdit, RepositoryItemLookUpEdit).FindRow(If(HasField(gc), row(gc.FieldName), Nothing))
                    r.Cells(c.Index).Value = If(i < 0, Nothing, DirectCast(c, DataGridViewComboBoxColumn).Items(i))
                Else
                    r.Cells(c.Index).Value = If(HasField(gc), Convert.ToString(row(gc.FieldName)), "")
                End If
            Next
        End Sub

        Private Sub OnListChanged(sender As Object, e As ListChangedEventArgs)
            If Not syncing Then FillRows()
        End Sub

        Private Sub OnDirty(sender As Object, e As EventArgs)
            If Grid.IsCurrentCellDirty AndAlso TypeOf Grid.CurrentCell Is DataGridViewCheckBoxCell Then Grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Private Sub OnEditorShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs)
            Dim cb = TryCast(e.Control, ComboBox)
            If cb Is Nothing Then Return
            RemoveHandler cb.SelectionChangeCommitted, AddressOf OnPicked
            AddHandler cb.SelectionChangeCommitted, AddressOf OnPicked
        End Sub

        Private Sub OnPicked(sender As Object, e As EventArgs)
            Grid.NotifyCurrentCellDirty(True)
            Grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Private Sub OnCellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
            If syncing OrElse e.RowIndex < 0 Then Return
            Dim r = Grid.Rows(e.RowIndex)
            Dim cell = r.Cells(e.ColumnIndex)
            Dim cb = TryCast(Grid.EditingControl, ComboBox)
            If cb IsNot Nothing AndAlso Grid.CurrentCell Is cell AndAlso TypeOf cb.SelectedItem Is LookupItem AndAlso cell.Value IsNot cb.SelectedItem Then
                ' the committed text may name another item with the same text: keep the picked item
                syncing = True
                cell.Value = cb.SelectedItem
                syncing = False
            End If
            Dim row = TryCast(r.Tag, DataRow)
            If row Is Nothing Then Return
            Dim gc = TryCast(Grid.Columns(e.ColumnIndex).Tag, GridColumn)
            If gc Is Nothing Then
                If CBool(cell.Value) Then ticked.Add(row) Else ticked.Remove(row)
            ElseIf Not Store(row, gc, cell.Value) Then
                syncing = True
                ShowRow(r)
                syncing = False
            End If
        End Sub

        ''' <summary>Puts a cell's value into the DataRow: a picked lookup item gives its ValueMember value (other lookup text is refused), empty text a DBNull.</summary>
        Private Function Store(row As DataRow, gc As GridColumn, value As Object) As Boolean
            If Not HasField(gc) Then Return True
            Dim item = TryCast(value, LookupItem)
            If item IsNot Nothing Then
                value = item.Value
            ElseIf TypeOf gc.ColumnEdit Is RepositoryItemLookUpEdit Then
                Return False
            End If
            If value Is Nothing OrElse (TypeOf value Is String AndAlso value = "" AndAlso dv.Table.Columns(gc.FieldName).DataType IsNot GetType(String)) Then value = DBNull.Value
            syncing = True
            Try
                row(gc.FieldName) = value
                Return True
            Catch ex As Exception
                Return False
            Finally
                syncing = False
            End Try
        End Function

        ''' <summary>Rows typed into the new-item row become DataRows of the table.</summary>
        Private Sub CommitNewRows()
            If dv Is Nothing Then Return
            For Each r As DataGridViewRow In Grid.Rows
                If r.Tag IsNot Nothing OrElse r.IsNewRow Then Continue For
                Dim row = dv.Table.NewRow()
                For Each c As DataGridViewColumn In Grid.Columns
                    If TypeOf c.Tag Is GridColumn AndAlso r.Cells(c.Index).Value IsNot Nothing Then Store(row, c.Tag, r.Cells(c.Index).Value)
                Next
                syncing = True
                Try
                    dv.Table.Rows.Add(row)
                    r.Tag = row
                Catch ex As Exception
                Finally
                    syncing = False
                End Try
            Next
        End Sub

        Private Sub Commit()
            Grid.EndEdit()
            CommitNewRows()
        End Sub

        Friend Sub ApplySort()
            If dv IsNot Nothing Then dv.Sort = SortText()
        End Sub

        Private Function SortText() As String
            Return String.Join(",", Columns.Where(Function(c) c.SortOrder = ColumnSortOrder.Ascending AndAlso HasField(c)).Select(Function(c) "[" & c.FieldName & "] ASC"))
        End Function

        Public Sub ClearSorting()
            For Each c In Columns
                c.SortOrder = ColumnSortOrder.None
            Next
        End Sub

        Public ReadOnly Property RowCount As Integer
            Get
                Return If(dv Is Nothing, 0, dv.Count)
            End Get
        End Property

        Public Function GetDataRow(rowHandle As Integer) As DataRow
            If rowHandle < 0 OrElse rowHandle >= RowCount Then Return Nothing
            Return dv(rowHandle).Row
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
            Dim row = GetDataRow(rowHandle)
            If row Is Nothing OrElse Not row.Table.Columns.Contains(fieldName) Then Return Nothing
            Return row(fieldName)
        End Function

        Public Function GetRowCellDisplayText(rowHandle As Integer, fieldName As String) As String
            Dim value = GetRowCellValue(rowHandle, fieldName)
            Dim ri = TryCast(Columns(fieldName)?.ColumnEdit, RepositoryItemLookUpEdit)
            Return If(ri Is Nothing, Convert.ToString(value), ri.DisplayText(value))
        End Function

        Public Function GetSelectedRows() As Integer()
            ' Without the check-box mode only the focused row is returned, even with MultiSelect
            ' in RowSelect mode. DevExpress returns every selected row in that mode.
            If Not HasChecks Then Return If(FocusedRowHandle < 0, New Integer() {}, New Integer() {FocusedRowHandle})
            Return Enumerable.Range(0, RowCount).Where(Function(h) ticked.Contains(dv(h).Row)).ToArray()
        End Function

        Public Sub SelectRow(rowHandle As Integer)
            Dim row = GetDataRow(rowHandle)
            If row Is Nothing Then Return
            ' The tick shows only when the check-box column exists. In any other mode SelectRow
            ' has no visible effect and GetSelectedRows ignores it, whereas DevExpress selects the
            ' row in any multi-select mode.
            ticked.Add(row)
            FillRows()
        End Sub

        Public Property FocusedRowHandle As Integer
            Get
                ' With no current row, or on the new-item row that has no DataRow yet, this gives
                ' -1. DevExpress gives GridControl.InvalidRowHandle and
                ' GridControl.NewItemRowHandle, which are other negative values.
                Dim row = TryCast(Grid.CurrentRow?.Tag, DataRow)
                For h = 0 To RowCount - 1
                    If dv(h).Row Is row Then Return h
                Next
                Return -1
            End Get
            Set(value As Integer)
                Commit()
                Dim row = GetDataRow(value)
                Dim r = Grid.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(x) row IsNot Nothing AndAlso x.Tag Is row)
                Grid.CurrentCell = r?.Cells.Cast(Of DataGridViewCell).FirstOrDefault(Function(c) c.Visible)
            End Set
        End Property

        Public Sub PostEditor()
            Commit()
        End Sub
        Public Sub CloseEditor()
            Commit()
        End Sub
        Public Sub UpdateCurrentRow()
            Commit()
        End Sub

        Private Class LookupItem
            Public Value As Object
            Public Text As String
            Public Overrides Function ToString() As String
                Return Text
            End Function
        End Class
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Columns
    Public Class OptionsColumn
        Public Property AllowEdit As Boolean = True
        Public Property [ReadOnly] As Boolean
    End Class

    Public Class GridColumn
        Private _sortOrder As ColumnSortOrder
        Friend View As GridView
        Public Property Name As String
        Public Property Caption As String
        Public Property FieldName As String = ""
        Public Property ColumnEdit As RepositoryItem
        Public Property Visible As Boolean
        Public Property VisibleIndex As Integer = -1
        Public Property Width As Integer = 75
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public Property SortOrder As ColumnSortOrder
            Get
                Return _sortOrder
            End Get
            Set(value As ColumnSortOrder)
                _sortOrder = value
                View?.ApplySort()
            End Set
        End Property
    End Class

    Public Class GridColumnCollection
        Inherits List(Of GridColumn)
        Private ReadOnly view As GridView
        Friend Sub New(view As GridView)
            Me.view = view
        End Sub
        Public Shadows Sub AddRange(columns As GridColumn())
            For Each c In columns
                c.View = view
                Add(c)
            Next
        End Sub
        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return Find(Function(c) c.FieldName = fieldName)
            End Get
        End Property
    End Class
End Namespace
