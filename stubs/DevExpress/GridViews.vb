' Stand-in for DevExpress XtraGrid views (DevExpress.XtraGrid.Views.Base / .Grid): BaseView, ColumnView and
' GridView. The GridView shows its GridControl's DataSource in a DataGridView (virtual mode) hosted by the
' GridControl: columns in VisibleIndex order, dotted FieldNames read and written by reflection, editing with
' ShowingEditor / CellValueChanging / CellValueChanged, button-edit cells whose buttons are told from the
' text, check-box row selection with SelectionChanged, sorting by header click, a header menu to show/hide
' columns, CustomColumnDisplayText, and SaveLayoutToStream / RestoreLayoutFromStream as XML.
Imports System.ComponentModel
Imports System.Xml
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns

Namespace DevExpress.XtraGrid.Views.Base

    ''' <summary>
    ''' This enum has fewer members than the DevExpress one, which also offers ShowForFocusedCell
    ''' and ShowOnlyInEditor.
    ''' </summary>
    Public Enum ShowButtonModeEnum
        [Default] = 0
        ShowAlways = 1
        ShowForFocusedRow = 2
    End Enum

    Public Class CellValueChangedEventArgs
        Inherits EventArgs
        Public Sub New(rowHandle As Integer, column As GridColumn, value As Object)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.Value = value
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Value As Object
    End Class

    Public Delegate Sub CellValueChangedEventHandler(sender As Object, e As CellValueChangedEventArgs)

    Public Class CustomColumnDisplayTextEventArgs
        Inherits EventArgs
        Public Sub New(column As GridColumn, value As Object, displayText As String, listSourceRowIndex As Integer, rowHandle As Integer)
            Me.Column = column
            Me.Value = value
            Me.DisplayText = displayText
            Me.ListSourceRowIndex = listSourceRowIndex
            Me.RowHandle = rowHandle
        End Sub
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Value As Object
        Public Property DisplayText As String
        Public ReadOnly Property ListSourceRowIndex As Integer
        Public ReadOnly Property RowHandle As Integer
    End Class

    Public Delegate Sub CustomColumnDisplayTextEventHandler(sender As Object, e As CustomColumnDisplayTextEventArgs)

    Public Class ColumnViewOptionsLayout
        Public Property StoreAllOptions As Boolean
        Public Property StoreDataSettings As Boolean = True
        Public ReadOnly Property Columns As New ColumnLayoutOptions()
    End Class

    Public Class ColumnLayoutOptions
        Public Property StoreAllOptions As Boolean
    End Class

    ''' <summary>Base of the views a GridControl shows.</summary>
    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Private _gridControl As GridControl
        Protected Initializing As Boolean

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property ViewCaption As String = ""
        Public Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles

        Public Property GridControl As GridControl
            Get
                Return _gridControl
            End Get
            Set(value As GridControl)
                If _gridControl Is value Then Return
                _gridControl = value
                If value IsNot Nothing AndAlso value.MainView Is Nothing Then value.MainView = Me
                OnGridControlChanged()
            End Set
        End Property

        Friend Sub SetGridControlInternal(gc As GridControl)
            If _gridControl Is gc Then
                OnGridControlChanged()
                Return
            End If
            _gridControl = gc
            OnGridControlChanged()
        End Sub

        Protected Overridable Sub OnGridControlChanged()
        End Sub

        Friend Overridable Sub OnDataSourceChanged()
        End Sub

        Public Overridable Sub BeginInit() Implements ISupportInitialize.BeginInit
            Initializing = True
        End Sub

        Public Overridable Sub EndInit() Implements ISupportInitialize.EndInit
            Initializing = False
        End Sub

        ''' <summary>
        ''' Empty in this stub, so nothing is held back and EndUpdate has nothing to release, unlike
        ''' DevExpress, where BeginUpdate stops the view from repainting until the matching
        ''' EndUpdate call.
        ''' </summary>
        Public Overridable Sub BeginUpdate()
        End Sub

        Public Overridable Sub EndUpdate()
        End Sub

        Public Overridable Sub RefreshData()
        End Sub

        ''' <summary>
        ''' Does nothing in this stub, unlike DevExpress, where LayoutChanged recalculates the view
        ''' and redraws it. Here a GridView picks up column changes only through OnColumnChanged
        ''' (structural changes rebuild the columns) or through RefreshData.
        ''' </summary>
        Public Overridable Sub LayoutChanged()
        End Sub

        Public Overridable Sub Focus()
            _gridControl?.Focus()
        End Sub

        ''' <summary>
        ''' The base class writes nothing here and the matching restore reads nothing, unlike the
        ''' DevExpress BaseView, which saves and restores its layout. In this file only GridView
        ''' overrides both methods.
        ''' </summary>
        Public Overridable Sub SaveLayoutToStream(stream As IO.Stream)
        End Sub

        Public Overridable Sub RestoreLayoutFromStream(stream As IO.Stream)
        End Sub

    End Class

    ''' <summary>A view with columns.</summary>
    Public Class ColumnView
        Inherits BaseView

        Public Sub New()
            Columns = New GridColumnCollection(Me)
        End Sub

        Public ReadOnly Property Columns As GridColumnCollection
        ''' <summary>
        ''' The rules are only stored; no shown code reads them, whereas DevExpress applies format
        ''' rules to the appearance of the cells they match.
        ''' </summary>
        Public ReadOnly Property FormatRules As New GridFormatRuleCollection()
        Public ReadOnly Property OptionsLayout As New ColumnViewOptionsLayout()

        Friend Overridable Sub OnColumnChanged(col As GridColumn, structural As Boolean)
        End Sub

        Friend Overridable Sub OnSortChanged(col As GridColumn)
        End Sub

        Public Sub ClearSorting()
            For Each c In Columns
                c.SortDirection = GridColumnSortOrder.None
                c.SortIdx = -1
            Next
            OnSortChanged(Nothing)
        End Sub

    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

    ''' <summary>
    ''' This enum has fewer members than the DevExpress one, which also offers RowFocus and
    ''' RowFullFocus; the GridView here stores FocusRectStyle but never reads it.
    ''' </summary>
    Public Enum DrawFocusRectStyle
        None = 0
        CellFocus = 1
    End Enum

    ''' <summary>
    ''' This enum lacks the CellSelect mode that DevExpress provides. ShowSelector adds a check-box
    ''' column only for CheckBoxRowSelect with MultiSelect on; every other combination selects
    ''' nothing through the user interface.
    ''' </summary>
    Public Enum GridMultiSelectMode
        RowSelect = 0
        CheckBoxRowSelect = 2
    End Enum

    Public Class GridOptionsView
        Friend Owner As GridView
        Private _columnAutoWidth As Boolean = True
        Private _showIndicator As Boolean = True
        Public Property ColumnAutoWidth As Boolean
            Get
                Return _columnAutoWidth
            End Get
            Set(value As Boolean)
                _columnAutoWidth = value
                Owner?.ApplyViewOptions()
            End Set
        End Property
        Public Property ShowIndicator As Boolean
            Get
                Return _showIndicator
            End Get
            Set(value As Boolean)
                _showIndicator = value
                Owner?.ApplyViewOptions()
            End Set
        End Property
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property ShowButtonMode As DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum
        ''' <summary>
        ''' The value is only stored here and there is no grouping at all, whereas in DevExpress
        ''' this option shows or hides the panel above the column headers where columns are dropped
        ''' to group rows.
        ''' </summary>
        Public Property ShowGroupPanel As Boolean = True
    End Class

    Public Class GridOptionsSelection
        Friend Owner As GridView
        Private _multiSelect As Boolean
        Private _mode As GridMultiSelectMode
        Public Property EnableAppearanceFocusedCell As Boolean = True
        Public Property CheckBoxSelectorColumnWidth As Integer = 30
        Public Property MultiSelect As Boolean
            Get
                Return _multiSelect
            End Get
            Set(value As Boolean)
                _multiSelect = value
                Owner?.OnColumnChanged(Nothing, True)
            End Set
        End Property
        Public Property MultiSelectMode As GridMultiSelectMode
            Get
                Return _mode
            End Get
            Set(value As GridMultiSelectMode)
                _mode = value
                Owner?.OnColumnChanged(Nothing, True)
            End Set
        End Property
    End Class

    Public Class GridOptionsBehavior
        ''' <summary>
        ''' Stored but never read here, so no key or command deletes rows, whereas DevExpress uses
        ''' this option to decide whether rows may be deleted from the view.
        ''' </summary>
        Public Property AllowDeleteRows As DefaultBoolean = DefaultBoolean.Default
        Public Property Editable As Boolean = True
        Public Property [ReadOnly] As Boolean
        Public Property AutoPopulateColumns As Boolean = True
    End Class

    Public Class GridOptionsCustomization
        Public Property AllowSort As Boolean = True
        Public Property AllowColumnMoving As Boolean = True
        Public Property AllowColumnResizing As Boolean = True
        Public Property AllowQuickHideColumns As Boolean = True
    End Class

    Public Class GridOptionsDetail
        Public Property EnableMasterViewMode As Boolean = True
    End Class

    Public Class GridOptionsMenu
        Public Property EnableColumnMenu As Boolean = True
    End Class

    Public Class GridViewAppearances
        Public ReadOnly Property ViewCaption As New AppearanceObject()
        Public ReadOnly Property Row As New AppearanceObject()
        Public ReadOnly Property FocusedRow As New AppearanceObject()
        Public ReadOnly Property Empty As New AppearanceObject()
    End Class

    ''' <summary>A click on a data cell: the row handle, the column and the point (GridControl coordinates).</summary>
    Public Class RowCellClickEventArgs
        Inherits MouseEventArgs
        Public Sub New(e As MouseEventArgs, rowHandle As Integer, column As GridColumn, cellValue As Object)
            MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.CellValue = cellValue
        End Sub
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property CellValue As Object
        Public Property Handled As Boolean
    End Class

    Public Delegate Sub RowCellClickEventHandler(sender As Object, e As RowCellClickEventArgs)

    ''' <summary>The table view of a GridControl (see the file header).</summary>
    Public Class GridView
        Inherits DevExpress.XtraGrid.Views.Base.ColumnView

        Private Const SelectorColumnName As String = "__dxSelector"

        Private _list As IList
        Private _bindingList As IBindingList
        Private ReadOnly _order As New List(Of Integer)
        Private ReadOnly _selected As New HashSet(Of Integer)
        Private _dgv As DataGridView
        Private _building As Boolean
        Private _columnsDirty As Boolean = True
        Private _syncOrderPending As Boolean
        ' Editing state
        Private _editTextBox As TextBox
        Private _editInitialText As String
        Private _editColumn As GridColumn
        Private _editRowHandle As Integer = -1
        Private _hasPendingEditingValue As Boolean
        Private _pendingEditingValue As Object
        Private _toggle As ToggleState
        Private _calendarPopup As ToolStripDropDown

        Private Class ToggleState
            Public RowHandle As Integer
            Public Column As GridColumn
            Public Value As Object
            Public Posted As Boolean
        End Class

        Public Sub New()
            OptionsView.Owner = Me
            OptionsSelection.Owner = Me
        End Sub

        Public Sub New(grid As GridControl)
            Me.New()
            Me.GridControl = grid
        End Sub

#Region "Events"
        Public Event CellValueChanged As DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler
        Public Event CellValueChanging As DevExpress.XtraGrid.Views.Base.CellValueChangedEventHandler
        Public Event ShowingEditor As CancelEventHandler
        Public Event RowCellClick As RowCellClickEventHandler
        Public Event CustomColumnDisplayText As DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventHandler
        Public Event SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs)
        Public Event Click As EventHandler
        Public Event KeyDown As KeyEventHandler
        Public Event MouseDown As MouseEventHandler
        Public Event Layout As EventHandler
#End Region

#Region "Options"
        Public ReadOnly Property OptionsView As New GridOptionsView()
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection()
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior()
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization()
        Public ReadOnly Property OptionsDetail As New GridOptionsDetail()
        Public ReadOnly Property OptionsMenu As New GridOptionsMenu()
        Public ReadOnly Property Appearance As New GridViewAppearances()
        Public Property FocusRectStyle As DrawFocusRectStyle = DrawFocusRectStyle.CellFocus
#End Region

#Region "Attach to the GridControl"
        Protected Overrides Sub OnGridControlChanged()
            Dim newGrid = If(GridControl Is Nothing, Nothing, GridControl.InnerGrid)
            If newGrid Is _dgv Then Return
            If _dgv IsNot Nothing Then Detach()
            _dgv = newGrid
            If _dgv IsNot Nothing Then
                AttachEvents()
                _columnsDirty = True
                OnDataSourceChanged()
            End If
        End Sub

        Private Sub AttachEvents()
            AddHandler _dgv.CellValueNeeded, AddressOf Dgv_CellValueNeeded
            AddHandler _dgv.CellValuePushed, AddressOf Dgv_CellValuePushed
            AddHandler _dgv.CellFormatting, AddressOf Dgv_CellFormatting
            AddHandler _dgv.CellParsing, AddressOf Dgv_CellParsing
            AddHandler _dgv.CellPainting, AddressOf Dgv_CellPainting
            AddHandler _dgv.CellBeginEdit, AddressOf Dgv_CellBeginEdit
            AddHandler _dgv.CellEndEdit, AddressOf Dgv_CellEndEdit
            AddHandler _dgv.EditingControlShowing, AddressOf Dgv_EditingControlShowing
            AddHandler _dgv.CellMouseClick, AddressOf Dgv_CellMouseClick
            AddHandler _dgv.ColumnHeaderMouseClick, AddressOf Dgv_ColumnHeaderMouseClick
            AddHandler _dgv.ColumnWidthChanged, AddressOf Dgv_ColumnWidthChanged
            AddHandler _dgv.ColumnDisplayIndexChanged, AddressOf Dgv_ColumnDisplayIndexChanged
            AddHandler _dgv.CurrentCellChanged, AddressOf Dgv_CurrentCellChanged
            AddHandler _dgv.KeyDown, AddressOf Dgv_KeyDown
            AddHandler _dgv.DataError, AddressOf Dgv_DataError
            AddHandler _dgv.MouseDown, AddressOf Dgv_MouseDown
        End Sub

        Private Sub Detach()
            RemoveHandler _dgv.CellValueNeeded, AddressOf Dgv_CellValueNeeded
            RemoveHandler _dgv.CellValuePushed, AddressOf Dgv_CellValuePushed
            RemoveHandler _dgv.CellFormatting, AddressOf Dgv_CellFormatting
            RemoveHandler _dgv.CellParsing, AddressOf Dgv_CellParsing
            RemoveHandler _dgv.CellPainting, AddressOf Dgv_CellPainting
            RemoveHandler _dgv.CellBeginEdit, AddressOf Dgv_CellBeginEdit
            RemoveHandler _dgv.CellEndEdit, AddressOf Dgv_CellEndEdit
            RemoveHandler _dgv.EditingControlShowing, AddressOf Dgv_EditingControlShowing
            RemoveHandler _dgv.CellMouseClick, AddressOf Dgv_CellMouseClick
            RemoveHandler _dgv.ColumnHeaderMouseClick, AddressOf Dgv_ColumnHeaderMouseClick
            RemoveHandler _dgv.ColumnWidthChanged, AddressOf Dgv_ColumnWidthChanged
            RemoveHandler _dgv.ColumnDisplayIndexChanged, AddressOf Dgv_ColumnDisplayIndexChanged
            RemoveHandler _dgv.CurrentCellChanged, AddressOf Dgv_CurrentCellChanged
            RemoveHandler _dgv.KeyDown, AddressOf Dgv_KeyDown
            RemoveHandler _dgv.DataError, AddressOf Dgv_DataError
            RemoveHandler _dgv.MouseDown, AddressOf Dgv_MouseDown
            _dgv = Nothing
        End Sub

        Public Overrides Sub EndInit()
            MyBase.EndInit()
            RebuildColumns()
        End Sub
#End Region

#Region "Data"
        Friend Overrides Sub OnDataSourceChanged()
            If _bindingList IsNot Nothing Then RemoveHandler _bindingList.ListChanged, AddressOf List_ListChanged
            _list = GridDataAccess.GetList(If(GridControl Is Nothing, Nothing, GridControl.DataSource))
            _bindingList = TryCast(_list, IBindingList)
            If _bindingList IsNot Nothing Then AddHandler _bindingList.ListChanged, AddressOf List_ListChanged
            _selected.Clear()
            If Columns.Count = 0 AndAlso _list IsNot Nothing AndAlso OptionsBehavior.AutoPopulateColumns Then AutoCreateColumns()
            _columnsDirty = True
            RebuildOrder()
            RebuildColumns()
        End Sub

        ''' <summary>
        ''' Columns are created here only when the list is a DataView, one per table column. Any
        ''' other list, such as a list of objects, gets no automatic columns, whereas DevExpress
        ''' populates columns from the item properties of any bound source when AutoPopulateColumns
        ''' is on.
        ''' </summary>
        Private Sub AutoCreateColumns()
            If TypeOf _list Is DataView Then
                For Each dc As DataColumn In DirectCast(_list, DataView).Table.Columns
                    Columns.AddVisible(dc.ColumnName, dc.ColumnName)
                Next
            End If
        End Sub

        Private Sub List_ListChanged(sender As Object, e As ListChangedEventArgs)
            Select Case e.ListChangedType
                Case ListChangedType.ItemChanged
                    If _dgv IsNot Nothing Then _dgv.Invalidate()
                    Return
                Case ListChangedType.ItemAdded
                    ShiftSelection(e.NewIndex, 1)
                Case ListChangedType.ItemDeleted
                    _selected.Remove(e.NewIndex)
                    ShiftSelection(e.NewIndex + 1, -1)
                Case ListChangedType.Reset
                    _selected.RemoveWhere(Function(i) _list Is Nothing OrElse i >= _list.Count)
                Case ListChangedType.PropertyDescriptorAdded, ListChangedType.PropertyDescriptorDeleted, ListChangedType.PropertyDescriptorChanged
                    _columnsDirty = True
            End Select
            RefreshData()
        End Sub

        Private Sub ShiftSelection(fromIndex As Integer, delta As Integer)
            Dim moved = _selected.Where(Function(i) i >= fromIndex).ToList()
            For Each i In moved
                _selected.Remove(i)
            Next
            For Each i In moved
                _selected.Add(i + delta)
            Next
        End Sub

        Private Sub RebuildOrder()
            _order.Clear()
            If _list Is Nothing Then Return
            For i = 0 To _list.Count - 1
                _order.Add(i)
            Next
            ' Only the single column with the lowest SortIdx orders the rows, and OnSortChanged
            ' clears the other columns' sort. DevExpress, by contrast, can sort by several columns
            ' at once.
            Dim sortCol = Columns.Where(Function(c) c.SortDirection <> GridColumnSortOrder.None).OrderBy(Function(c) c.SortIdx).FirstOrDefault()
            If sortCol Is Nothing Then Return
            Dim keys = _order.ToDictionary(Function(i) i, Function(i) GridDataAccess.GetFieldValue(_list(i), sortCol.FieldName))
            Dim sign = If(sortCol.SortDirection = GridColumnSortOrder.Descending, -1, 1)
            ' Stable sort: equal values keep the data-source order.
            Dim sorted = _order.OrderBy(Function(i) i, Comparer(Of Integer).Create(Function(a, b)
                                                                                       Dim r = GridDataAccess.CompareValues(keys(a), keys(b)) * sign
                                                                                       If r <> 0 Then Return r
                                                                                       Return a.CompareTo(b)
                                                                                   End Function)).ToList()
            _order.Clear()
            _order.AddRange(sorted)
        End Sub

        ''' <summary>Re-reads the data source (row count, order) and repaints.</summary>
        Public Overrides Sub RefreshData()
            Dim focused = FocusedRowHandle
            RebuildOrder()
            If _columnsDirty Then
                RebuildColumns()
                Return
            End If
            SyncRowCount()
            If focused >= 0 AndAlso focused < RowCount Then SetCurrentCell(focused, Nothing)
            _dgv?.Invalidate()
        End Sub

        Private Sub SyncRowCount()
            If _dgv Is Nothing Then Return
            If _dgv.IsCurrentCellInEditMode Then _dgv.CancelEdit() : _dgv.EndEdit()
            Dim n = If(_dgv.Columns.Count = 0, 0, _order.Count)
            If _dgv.RowCount <> n Then
                _building = True
                Try
                    _dgv.RowCount = n
                Finally
                    _building = False
                End Try
            End If
        End Sub

        Public ReadOnly Property DataSource As Object
            Get
                Return If(GridControl Is Nothing, Nothing, GridControl.DataSource)
            End Get
        End Property

        Public ReadOnly Property RowCount As Integer
            Get
                Return _order.Count
            End Get
        End Property

        Public Function IsValidRowHandle(rowHandle As Integer) As Boolean
            Return rowHandle >= 0 AndAlso rowHandle < _order.Count
        End Function

        Public Function GetDataSourceRowIndex(rowHandle As Integer) As Integer
            If Not IsValidRowHandle(rowHandle) Then Return -1
            Return _order(rowHandle)
        End Function

        ''' <summary>The row handle that shows the data-source row at this index (-1 when it is filtered out or out of range).</summary>
        Public Function GetRowHandle(dataSourceIndex As Integer) As Integer
            Return _order.IndexOf(dataSourceIndex)
        End Function

        Public Function GetRow(rowHandle As Integer) As Object
            If Not IsValidRowHandle(rowHandle) OrElse _list Is Nothing Then Return Nothing
            Return _list(_order(rowHandle))
        End Function

        Public Function GetDataRow(rowHandle As Integer) As DataRow
            Dim drv = TryCast(GetRow(rowHandle), DataRowView)
            Return drv?.Row
        End Function

        Private Function FindColumn(fieldName As String) As GridColumn
            Dim c = Columns.ColumnByFieldName(fieldName)
            If c Is Nothing Then c = Columns.ColumnByName(fieldName)
            Return c
        End Function

        Private Function FieldOf(col As GridColumn, fieldName As String) As String
            If col IsNot Nothing AndAlso col.FieldName <> "" Then Return col.FieldName
            Return fieldName
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
            Return GridDataAccess.GetFieldValue(GetRow(rowHandle), FieldOf(FindColumn(fieldName), fieldName))
        End Function

        Public Function GetRowCellValue(rowHandle As Integer, column As GridColumn) As Object
            If column Is Nothing Then Return Nothing
            Return GridDataAccess.GetFieldValue(GetRow(rowHandle), column.FieldName)
        End Function

        ''' <summary>Writes the value into the row's field (converted to the field's type) and raises CellValueChanged.</summary>
        Public Sub SetRowCellValue(rowHandle As Integer, fieldName As String, value As Object)
            Dim col = FindColumn(fieldName)
            SetCellValueInternal(rowHandle, col, FieldOf(col, fieldName), value)
        End Sub

        Public Sub SetRowCellValue(rowHandle As Integer, column As GridColumn, value As Object)
            If column Is Nothing Then Return
            SetCellValueInternal(rowHandle, column, column.FieldName, value)
        End Sub

        Private Sub SetCellValueInternal(rowHandle As Integer, col As GridColumn, field As String, value As Object)
            Dim row = GetRow(rowHandle)
            If row Is Nothing Then Return
            If Not GridDataAccess.SetFieldValue(row, field, value) Then Return
            If _dgv IsNot Nothing AndAlso rowHandle < _dgv.RowCount Then _dgv.InvalidateRow(rowHandle)
            If col IsNot Nothing Then RaiseEvent CellValueChanged(Me, New DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs(rowHandle, col, GridDataAccess.GetFieldValue(row, field)))
        End Sub

        ''' <summary>
        ''' Empty in this stub, which has no row grouping, whereas DevExpress expands every group
        ''' row of a grouped view.
        ''' </summary>
        Public Sub ExpandAllGroups()
        End Sub

#End Region

#Region "Display text"
        Private Function FieldType(col As GridColumn) As Type
            If col Is Nothing Then Return Nothing
            Return GridDataAccess.GetFieldType(_list, col.FieldName)
        End Function

        Private Function IsCheckColumn(col As GridColumn) As Boolean
            If TypeOf col.ColumnEdit Is DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit Then Return True
            Dim t = FieldType(col)
            If t IsNot Nothing Then
                Dim nt = If(Nullable.GetUnderlyingType(t), t)
                Return nt Is GetType(Boolean)
            End If
            Return col.UnboundType IsNot Nothing AndAlso col.UnboundType.ToString() = "Boolean"
        End Function

        ''' <summary>The text a cell shows: the editor's or column's display format, then CustomColumnDisplayText.</summary>
        Public Function GetRowCellDisplayText(rowHandle As Integer, column As GridColumn) As String
            If column Is Nothing Then Return ""
            Return GetDisplayText(rowHandle, column, GetRowCellValue(rowHandle, column))
        End Function

        Public Function GetRowCellDisplayText(rowHandle As Integer, fieldName As String) As String
            Return GetRowCellDisplayText(rowHandle, FindColumn(fieldName))
        End Function

        Private Function DefaultText(col As GridColumn, value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If col.DisplayFormat.FormatString <> "" Then Return col.DisplayFormat.GetDisplayText(value)
            If col.ColumnEdit IsNot Nothing Then Return col.ColumnEdit.GetDisplayText(value)
            If TypeOf value Is DateTime Then
                Dim d = CDate(value)
                If d.TimeOfDay = TimeSpan.Zero Then Return d.ToShortDateString()
                Return d.ToString("g")
            End If
            Return Convert.ToString(value, Globalization.CultureInfo.CurrentCulture)
        End Function

        Private Function GetDisplayText(rowHandle As Integer, col As GridColumn, value As Object) As String
            Dim text = DefaultText(col, value)
            Dim e As New DevExpress.XtraGrid.Views.Base.CustomColumnDisplayTextEventArgs(col, If(IsDBNull(value), Nothing, value), text, GetDataSourceRowIndex(rowHandle), rowHandle)
            Try
                RaiseEvent CustomColumnDisplayText(Me, e)
            Catch ex As Exception
                Trace.WriteLine("Grid stand-in: CustomColumnDisplayText handler failed: " & ex.Message)
            End Try
            Return If(e.DisplayText, "")
        End Function
#End Region

#Region "Columns in the DataGridView"
        Friend Overrides Sub OnColumnChanged(col As GridColumn, structural As Boolean)
            If structural Then
                _columnsDirty = True
                If Not Initializing AndAlso Not _building Then RebuildColumns()
            ElseIf _dgv IsNot Nothing AndAlso col IsNot Nothing Then
                For Each dc As DataGridViewColumn In _dgv.Columns
                    If dc.Tag Is col Then dc.ReadOnly = Not IsTextEditable(col)
                Next
            End If
        End Sub

        Friend Overrides Sub OnSortChanged(col As GridColumn)
            If col IsNot Nothing AndAlso col.SortDirection <> GridColumnSortOrder.None Then
                For Each c In Columns
                    If c IsNot col Then c.SortDirection = GridColumnSortOrder.None : c.SortIdx = -1
                Next
            End If
            RebuildOrder()
            UpdateSortGlyphs()
            _dgv?.Invalidate()
        End Sub

        Friend Sub ApplyViewOptions()
            If _dgv Is Nothing Then Return
            _dgv.RowHeadersVisible = OptionsView.ShowIndicator
            _dgv.AutoSizeColumnsMode = If(OptionsView.ColumnAutoWidth, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            _dgv.ScrollBars = If(OptionsView.ColumnAutoWidth, ScrollBars.Vertical, ScrollBars.Both)
        End Sub

        Private ReadOnly Property ShowSelector As Boolean
            Get
                Return OptionsSelection.MultiSelect AndAlso OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
            End Get
        End Property

        Private Function IsTextEditable(col As GridColumn) As Boolean
            Return col.IsEditable AndAlso OptionsBehavior.Editable AndAlso Not OptionsBehavior.ReadOnly AndAlso Not IsCheckColumn(col)
        End Function

        Private Function CanEdit(col As GridColumn) As Boolean
            Return col IsNot Nothing AndAlso col.IsEditable AndAlso OptionsBehavior.Editable AndAlso Not OptionsBehavior.ReadOnly
        End Function

        Private Function ButtonsWidth(col As GridColumn) As Integer
            Dim be = TryCast(col.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit)
            If be Is Nothing OrElse be.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor Then Return 0
            Dim w = 0
            For Each bi In CellButtons(col, New Size(400, 20))
                w += bi.Bounds.Width
            Next
            Return w
        End Function

        ''' <summary>Re-creates the DataGridView columns from the GridColumns (shown ones, in VisibleIndex order).</summary>
        Private Sub RebuildColumns()
            If _dgv Is Nothing OrElse Initializing Then Return
            If _building Then Return
            _building = True
            Dim focusedRow = FocusedRowHandle
            Dim focusedCol = FocusedColumn
            Try
                If _dgv.IsCurrentCellInEditMode Then _dgv.CancelEdit() : _dgv.EndEdit()
                _dgv.Columns.Clear()
                ApplyViewOptions()
                _dgv.AllowUserToOrderColumns = OptionsCustomization.AllowColumnMoving
                _dgv.AllowUserToResizeColumns = OptionsCustomization.AllowColumnResizing
                If ShowSelector Then
                    Dim sc As New DataGridViewCheckBoxColumn() With {.Name = SelectorColumnName, .HeaderText = "", .ReadOnly = True,
                        .Width = OptionsSelection.CheckBoxSelectorColumnWidth, .Resizable = DataGridViewTriState.False,
                        .SortMode = DataGridViewColumnSortMode.NotSortable, .Frozen = True,
                        .AutoSizeMode = DataGridViewAutoSizeColumnMode.None}
                    _dgv.Columns.Add(sc)
                End If
                For Each col In Columns.GetVisibleOrder()
                    Dim dc As DataGridViewColumn
                    If IsCheckColumn(col) Then
                        dc = New DataGridViewCheckBoxColumn() With {.ThreeState = False}
                    Else
                        dc = New DataGridViewTextBoxColumn()
                        Dim bw = ButtonsWidth(col)
                        If bw > 0 Then dc.DefaultCellStyle.Padding = New Padding(0, 0, bw, 0)
                    End If
                    dc.Name = If(col.Name <> "", col.Name, "col" & _dgv.Columns.Count)
                    dc.HeaderText = col.GetCaption
                    dc.Tag = col
                    dc.SortMode = DataGridViewColumnSortMode.Programmatic
                    dc.ReadOnly = Not IsTextEditable(col)
                    dc.MinimumWidth = Math.Max(5, col.MinWidth)
                    dc.Width = col.Width
                    dc.FillWeight = Math.Max(1, col.Width)
                    dc.ValueType = GetType(Object)
                    Select Case col.AppearanceHeader.TextOptions.HAlignment
                        Case HorzAlignment.Center
                            dc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        Case HorzAlignment.Far
                            dc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        Case Else
                            dc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    End Select
                    _dgv.Columns.Add(dc)
                Next
                _columnsDirty = False
            Finally
                _building = False
            End Try
            SyncRowCount()
            UpdateSortGlyphs()
            If focusedRow >= 0 AndAlso focusedRow < RowCount Then SetCurrentCell(focusedRow, focusedCol)
            _dgv.Invalidate()
        End Sub

        Private Sub UpdateSortGlyphs()
            If _dgv Is Nothing Then Return
            For Each dc As DataGridViewColumn In _dgv.Columns
                Dim col = TryCast(dc.Tag, GridColumn)
                If col Is Nothing OrElse dc.SortMode <> DataGridViewColumnSortMode.Programmatic Then Continue For
                Select Case col.SortDirection
                    Case GridColumnSortOrder.Ascending : dc.HeaderCell.SortGlyphDirection = SortOrder.Ascending
                    Case GridColumnSortOrder.Descending : dc.HeaderCell.SortGlyphDirection = SortOrder.Descending
                    Case Else : dc.HeaderCell.SortGlyphDirection = SortOrder.None
                End Select
            Next
        End Sub

        Private Function ColumnAt(dgvColumnIndex As Integer) As GridColumn
            If _dgv Is Nothing OrElse dgvColumnIndex < 0 OrElse dgvColumnIndex >= _dgv.Columns.Count Then Return Nothing
            Return TryCast(_dgv.Columns(dgvColumnIndex).Tag, GridColumn)
        End Function

        Private Function IsSelectorColumn(dgvColumnIndex As Integer) As Boolean
            Return _dgv IsNot Nothing AndAlso dgvColumnIndex >= 0 AndAlso dgvColumnIndex < _dgv.Columns.Count AndAlso _dgv.Columns(dgvColumnIndex).Name = SelectorColumnName
        End Function

        Private Function DgvIndexOf(col As GridColumn) As Integer
            If _dgv Is Nothing OrElse col Is Nothing Then Return -1
            For Each dc As DataGridViewColumn In _dgv.Columns
                If dc.Tag Is col Then Return dc.Index
            Next
            Return -1
        End Function

        Private Sub Dgv_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs)
            If _building Then Return
            Dim col = TryCast(e.Column.Tag, GridColumn)
            If col IsNot Nothing Then col.SetWidthSilently(e.Column.Width)
        End Sub

        Private Sub Dgv_ColumnDisplayIndexChanged(sender As Object, e As DataGridViewColumnEventArgs)
            If _building OrElse _syncOrderPending OrElse _dgv Is Nothing Then Return
            _syncOrderPending = True
            If _dgv.IsHandleCreated Then
                _dgv.BeginInvoke(New Action(AddressOf SyncOrderFromDisplay))
            Else
                SyncOrderFromDisplay()
            End If
        End Sub

        ''' <summary>After the user drags a header: the GridColumns take the DataGridView's display order.</summary>
        Private Sub SyncOrderFromDisplay()
            _syncOrderPending = False
            If _dgv Is Nothing Then Return
            Dim shown = _dgv.Columns.Cast(Of DataGridViewColumn)().Where(Function(dc) TypeOf dc.Tag Is GridColumn).OrderBy(Function(dc) dc.DisplayIndex).ToList()
            For i = 0 To shown.Count - 1
                DirectCast(shown(i).Tag, GridColumn).RawVisibleIndex = i
            Next
        End Sub
#End Region

#Region "Cell values and painting"
        Private Sub Dgv_CellValueNeeded(sender As Object, e As DataGridViewCellValueEventArgs)
            If Not IsValidRowHandle(e.RowIndex) Then Return
            If IsSelectorColumn(e.ColumnIndex) Then
                e.Value = IsRowSelected(e.RowIndex)
                Return
            End If
            Dim col = ColumnAt(e.ColumnIndex)
            If col Is Nothing Then Return
            Dim v = GetRowCellValue(e.RowIndex, col)
            If TypeOf _dgv.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                e.Value = (v IsNot Nothing AndAlso Not IsDBNull(v) AndAlso CBool(v))
            Else
                e.Value = v
            End If
        End Sub

        Private Sub Dgv_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
            If e.RowIndex < 0 OrElse Not IsValidRowHandle(e.RowIndex) Then Return
            Dim col = ColumnAt(e.ColumnIndex)
            If IsRowSelected(e.RowIndex) Then
                e.CellStyle.BackColor = Color.FromArgb(221, 235, 252)
            ElseIf OptionsView.EnableAppearanceEvenRow AndAlso e.RowIndex Mod 2 = 1 Then
                e.CellStyle.BackColor = Color.FromArgb(245, 245, 245)
            End If
            If col Is Nothing Then Return
            If col.AppearanceCell.Options.UseForeColor AndAlso Not col.AppearanceCell.ForeColor.IsEmpty Then e.CellStyle.ForeColor = col.AppearanceCell.ForeColor
            If col.AppearanceCell.Options.UseBackColor AndAlso Not col.AppearanceCell.BackColor.IsEmpty Then e.CellStyle.BackColor = col.AppearanceCell.BackColor
            Dim f = col.AppearanceCell.GetFont(e.CellStyle.Font)
            If f IsNot Nothing AndAlso f IsNot e.CellStyle.Font Then e.CellStyle.Font = f
            If TypeOf _dgv.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then Return
            e.Value = GetDisplayText(e.RowIndex, col, GetRowCellValue(e.RowIndex, col))
            e.FormattingApplied = True
        End Sub

        Private Function ShowButtonsFor(col As GridColumn, rowIndex As Integer, colIndex As Integer) As Boolean
            If TypeOf col.ColumnEdit Is DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit Then
                If col.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways OrElse
                   OptionsView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowAlways Then Return True
                If col.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedRow OrElse
                   OptionsView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedRow Then
                    Return _dgv.CurrentCell IsNot Nothing AndAlso _dgv.CurrentCell.RowIndex = rowIndex
                End If
                Return _dgv.CurrentCell IsNot Nothing AndAlso _dgv.CurrentCell.RowIndex = rowIndex AndAlso _dgv.CurrentCell.ColumnIndex = colIndex
            End If
            Return False
        End Function

        Private Shared ReadOnly DropDownButton As New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)

        ''' <summary>The buttons drawn in a cell (cell-relative rectangles); a date column also gets its drop-down button.</summary>
        Private Function CellButtons(col As GridColumn, cellSize As Size) As List(Of DevExpress.XtraEditors.ViewInfo.EditorButtonObjectInfoArgs)
            Dim be = DirectCast(col.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit)
            Dim bounds As New Rectangle(0, 0, cellSize.Width, cellSize.Height)
            Dim extra As DevExpress.XtraEditors.ViewInfo.EditorButtonObjectInfoArgs = Nothing
            If TypeOf be Is DevExpress.XtraEditors.Repository.RepositoryItemDateEdit AndAlso
               Not be.Buttons.Any(Function(b) b.Visible AndAlso (b.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Combo OrElse b.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.DropDown)) Then
                Dim w = DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo.ButtonWidth
                extra = New DevExpress.XtraEditors.ViewInfo.EditorButtonObjectInfoArgs(DropDownButton, New Rectangle(bounds.Right - w, 0, w, bounds.Height))
                bounds.Width = Math.Max(0, bounds.Width - w)
            End If
            Dim vi As New DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo(be, bounds)
            Dim res = vi.GetButtonInfos()
            If extra IsNot Nothing Then res.Add(extra)
            Return res
        End Function

        Private Sub Dgv_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
            If e.RowIndex = -1 AndAlso IsSelectorColumn(e.ColumnIndex) Then
                e.PaintBackground(e.ClipBounds, False)
                Dim n = _selected.Count
                Dim st = If(n > 0 AndAlso n >= RowCount AndAlso RowCount > 0, ButtonState.Checked, ButtonState.Normal)
                Dim r As New Rectangle(e.CellBounds.X + (e.CellBounds.Width - 13) \ 2, e.CellBounds.Y + (e.CellBounds.Height - 13) \ 2, 13, 13)
                ControlPaint.DrawCheckBox(e.Graphics, r, st Or ButtonState.Flat)
                If n > 0 AndAlso n < RowCount Then e.Graphics.FillRectangle(Brushes.DimGray, Rectangle.Inflate(r, -4, -4))
                e.Handled = True
                Return
            End If
            If e.RowIndex < 0 Then Return
            Dim col = ColumnAt(e.ColumnIndex)
            If col Is Nothing OrElse Not ShowButtonsFor(col, e.RowIndex, e.ColumnIndex) Then Return
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            For Each bi In CellButtons(col, e.CellBounds.Size)
                Dim r = bi.Bounds
                r.Offset(e.CellBounds.Location)
                r.Inflate(-1, -1)
                ControlPaint.DrawButton(e.Graphics, r, If(bi.Button.Enabled, ButtonState.Normal, ButtonState.Inactive))
                DrawButtonGlyph(e.Graphics, r, bi.Button)
            Next
            e.Handled = True
        End Sub

        Friend Shared Sub DrawButtonGlyph(g As Graphics, r As Rectangle, b As DevExpress.XtraEditors.Controls.EditorButton)
            Dim cx = r.X + r.Width \ 2
            Dim cy = r.Y + r.Height \ 2
            Using p As New Pen(Color.FromArgb(60, 60, 60), 1.5F)
                Select Case b.Kind
                    Case DevExpress.XtraEditors.Controls.ButtonPredefines.Search
                        g.DrawEllipse(p, cx - 5, cy - 5, 7, 7)
                        g.DrawLine(p, cx + 1, cy + 1, cx + 4, cy + 4)
                    Case DevExpress.XtraEditors.Controls.ButtonPredefines.Delete, DevExpress.XtraEditors.Controls.ButtonPredefines.Close
                        g.DrawLine(p, cx - 3, cy - 3, cx + 3, cy + 3)
                        g.DrawLine(p, cx + 3, cy - 3, cx - 3, cy + 3)
                    Case DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, DevExpress.XtraEditors.Controls.ButtonPredefines.DropDown
                        g.FillPolygon(Brushes.DimGray, {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 2)})
                    Case Else
                        If Not String.IsNullOrEmpty(b.Caption) Then
                            TextRenderer.DrawText(g, b.Caption, SystemFonts.DefaultFont, r, Color.Black, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                        Else
                            For i = -1 To 1
                                g.FillRectangle(Brushes.DimGray, cx + i * 4 - 1, cy, 2, 2)
                            Next
                        End If
                End Select
            End Using
        End Sub

        Private Sub Dgv_DataError(sender As Object, e As DataGridViewDataErrorEventArgs)
            e.ThrowException = False
        End Sub
#End Region

#Region "Editing"
        ''' <summary>The value in the open cell editor (or the value the editor will open with, when set in ShowingEditor).</summary>
        Public Property EditingValue As Object
            Get
                If _toggle IsNot Nothing Then Return _toggle.Value
                If _editTextBox IsNot Nothing AndAlso _editColumn IsNot Nothing Then
                    Dim v As Object = Nothing
                    If TryParseEditText(_editColumn, _editTextBox.Text, v) Then Return v
                    Return _editTextBox.Text
                End If
                If _hasPendingEditingValue Then Return _pendingEditingValue
                Return GetRowCellValue(FocusedRowHandle, FocusedColumn)
            End Get
            Set(value As Object)
                If _toggle IsNot Nothing Then
                    _toggle.Value = value
                ElseIf _editTextBox IsNot Nothing AndAlso _editColumn IsNot Nothing Then
                    _editTextBox.Text = EditText(_editColumn, value)
                Else
                    _hasPendingEditingValue = True
                    _pendingEditingValue = value
                End If
            End Set
        End Property

        Public ReadOnly Property ActiveEditor As Control
            Get
                Return If(_dgv Is Nothing, Nothing, _dgv.EditingControl)
            End Get
        End Property

        ''' <summary>Writes the open editor's value into the row (raises CellValueChanged); the editor stays open.</summary>
        Public Sub PostEditor()
            If _toggle IsNot Nothing Then
                If Not _toggle.Posted Then
                    _toggle.Posted = True
                    SetRowCellValue(_toggle.RowHandle, _toggle.Column, _toggle.Value)
                End If
                Return
            End If
            If _dgv IsNot Nothing AndAlso _dgv.IsCurrentCellInEditMode Then
                _dgv.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End Sub

        Public Sub CloseEditor()
            If _dgv IsNot Nothing AndAlso _dgv.IsCurrentCellInEditMode Then _dgv.EndEdit()
        End Sub

        Public Sub ShowEditor()
            If _dgv IsNot Nothing AndAlso _dgv.CurrentCell IsNot Nothing Then _dgv.BeginEdit(True)
        End Sub

        Private Function EditText(col As GridColumn, value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If TypeOf value Is DateTime Then
                Dim d = CDate(value)
                If d = DateTime.MinValue Then Return ""
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToShortDateString(), d.ToString("g"))
            End If
            Return Convert.ToString(value, Globalization.CultureInfo.CurrentCulture)
        End Function

        Private Function IsNumericMask(col As GridColumn) As Boolean
            Dim te = TryCast(col.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemTextEdit)
            Return te IsNot Nothing AndAlso te.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        End Function

        ''' <summary>Converts editor text to the column's field type (False when the text does not fit yet).</summary>
        Private Function TryParseEditText(col As GridColumn, text As String, ByRef value As Object) As Boolean
            Dim t = FieldType(col)
            If IsNumericMask(col) Then
                If text.Trim() = "" Then value = Nothing : Return (t Is Nothing OrElse Not t.IsValueType OrElse Nullable.GetUnderlyingType(t) IsNot Nothing OrElse t Is GetType(String))
                Dim d As Decimal
                If Not Decimal.TryParse(text, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) Then Return False
                If t Is Nothing OrElse t Is GetType(Object) Then value = d : Return True
                If t Is GetType(String) Then value = text.Trim() : Return True
                Return GridDataAccess.TryConvertValue(d, t, value)
            End If
            If TypeOf col.ColumnEdit Is DevExpress.XtraEditors.Repository.RepositoryItemDateEdit AndAlso (t Is Nothing OrElse t Is GetType(Object)) Then t = GetType(DateTime)
            If t Is Nothing OrElse t Is GetType(Object) Then value = text : Return True
            If (If(Nullable.GetUnderlyingType(t), t)) Is GetType(DateTime) AndAlso text.Trim() = "" Then value = Nothing : Return True
            Return GridDataAccess.TryConvertValue(text, t, value)
        End Function

        Private Sub Dgv_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
            Dim col = ColumnAt(e.ColumnIndex)
            If col Is Nothing OrElse Not IsTextEditable(col) Then
                e.Cancel = True
                Return
            End If
            _hasPendingEditingValue = False
            Dim ce As New CancelEventArgs()
            RaiseEvent ShowingEditor(Me, ce)
            If ce.Cancel Then
                e.Cancel = True
                _hasPendingEditingValue = False
                Return
            End If
            _editColumn = col
            _editRowHandle = e.RowIndex
        End Sub

        Private Sub Dgv_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs)
            If _editTextBox IsNot Nothing Then
                RemoveHandler _editTextBox.TextChanged, AddressOf EditBox_TextChanged
                RemoveHandler _editTextBox.KeyPress, AddressOf EditBox_KeyPress
                RemoveHandler _editTextBox.KeyDown, AddressOf EditBox_KeyDown
            End If
            _editTextBox = TryCast(e.Control, TextBox)
            If _editTextBox Is Nothing OrElse _editColumn Is Nothing Then Return
            If _hasPendingEditingValue Then
                _editTextBox.Text = EditText(_editColumn, _pendingEditingValue)
                _hasPendingEditingValue = False
            Else
                _editTextBox.Text = EditText(_editColumn, GetRowCellValue(_editRowHandle, _editColumn))
            End If
            _editInitialText = _editTextBox.Text
            AddHandler _editTextBox.TextChanged, AddressOf EditBox_TextChanged
            AddHandler _editTextBox.KeyPress, AddressOf EditBox_KeyPress
            AddHandler _editTextBox.KeyDown, AddressOf EditBox_KeyDown
            ShowEditButtons()
        End Sub

        ''' <summary>A button of the open cell editor (drawn over the editor; does not take the focus).</summary>
        Private Class EditorOverlayButton
            Inherits Button
            Public Sub New()
                SetStyle(ControlStyles.Selectable, False)
                TabStop = False
                FlatStyle = FlatStyle.Standard
                Margin = System.Windows.Forms.Padding.Empty
            End Sub
            Public Property EditorButton As DevExpress.XtraEditors.Controls.EditorButton
            Protected Overrides Sub OnPaint(e As PaintEventArgs)
                MyBase.OnPaint(e)
                If EditorButton IsNot Nothing Then GridView.DrawButtonGlyph(e.Graphics, ClientRectangle, EditorButton)
            End Sub
        End Class

        Private ReadOnly _editButtons As New List(Of EditorOverlayButton)

        ''' <summary>While a button-edit or date cell is edited, its buttons stay clickable next to the editor.</summary>
        Private Sub ShowEditButtons()
            HideEditButtons()
            If _dgv Is Nothing OrElse _editColumn Is Nothing OrElse Not TypeOf _editColumn.ColumnEdit Is DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit Then Return
            Dim ci = DgvIndexOf(_editColumn)
            If ci < 0 Then Return
            Dim rect = _dgv.GetCellDisplayRectangle(ci, _editRowHandle, False)
            Dim row = _editRowHandle
            Dim col = _editColumn
            For Each bi In CellButtons(col, rect.Size)
                Dim r = bi.Bounds
                r.Offset(rect.Location)
                Dim b As New EditorOverlayButton() With {.Bounds = r, .EditorButton = bi.Button, .Enabled = bi.Button.Enabled}
                Dim eb = bi.Button
                AddHandler b.Click, Sub() OnCellButtonClick(row, col, eb)
                _dgv.Controls.Add(b)
                b.BringToFront()
                _editButtons.Add(b)
            Next
            If _editTextBox IsNot Nothing AndAlso _editTextBox.Parent IsNot Nothing AndAlso _editButtons.Count > 0 Then
                Dim w = _editButtons.Sum(Function(x) x.Width)
                Dim host = _editTextBox.Parent
                If host IsNot _dgv AndAlso host.Width > w + 10 Then host.Width = Math.Max(10, rect.Width - w)
            End If
        End Sub

        Private Sub HideEditButtons()
            For Each b In _editButtons
                b.Parent?.Controls.Remove(b)
                b.Dispose()
            Next
            _editButtons.Clear()
        End Sub

        Private Sub EditBox_KeyPress(sender As Object, e As KeyPressEventArgs)
            If _editColumn Is Nothing OrElse Not IsNumericMask(_editColumn) Then Return
            If Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) Then Return
            Dim nf = Globalization.CultureInfo.CurrentCulture.NumberFormat
            Dim s = e.KeyChar.ToString()
            If s = nf.NumberDecimalSeparator OrElse s = nf.NegativeSign OrElse s = nf.NumberGroupSeparator Then Return
            e.Handled = True
        End Sub

        Private Sub EditBox_KeyDown(sender As Object, e As KeyEventArgs)
            If _editColumn IsNot Nothing AndAlso TypeOf _editColumn.ColumnEdit Is DevExpress.XtraEditors.Repository.RepositoryItemDateEdit AndAlso
               (e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down)) Then
                e.Handled = True
                ShowCalendar(_editRowHandle, _editColumn)
            End If
        End Sub

        Private Sub EditBox_TextChanged(sender As Object, e As EventArgs)
            If _editColumn Is Nothing OrElse _editTextBox Is Nothing Then Return
            If _editTextBox.Text = _editInitialText Then Return
            Dim v As Object = Nothing
            If Not TryParseEditText(_editColumn, _editTextBox.Text, v) Then Return
            ' A masked text editor's value while typing is its text (the handlers compare it with "").
            If IsNumericMask(_editColumn) Then v = _editTextBox.Text.Trim()
            RaiseEvent CellValueChanging(Me, New DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs(_editRowHandle, _editColumn, v))
        End Sub

        Private Sub Dgv_CellParsing(sender As Object, e As DataGridViewCellParsingEventArgs)
            e.ParsingApplied = True
        End Sub

        Private Sub Dgv_CellValuePushed(sender As Object, e As DataGridViewCellValueEventArgs)
            If _building Then Return
            Dim col = ColumnAt(e.ColumnIndex)
            If col Is Nothing OrElse Not IsValidRowHandle(e.RowIndex) Then Return
            Dim text = If(e.Value Is Nothing OrElse IsDBNull(e.Value), "", e.Value.ToString())
            Dim v As Object = Nothing
            If Not TryParseEditText(col, text, v) Then Return
            Dim old = GetRowCellValue(e.RowIndex, col)
            If Object.Equals(old, v) OrElse (old Is Nothing AndAlso v IsNot Nothing AndAlso v.ToString() = "" AndAlso text = "") Then
                Return
            End If
            If _editTextBox IsNot Nothing Then _editInitialText = _editTextBox.Text
            SetRowCellValue(e.RowIndex, col, v)
        End Sub

        Private Sub Dgv_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs)
            HideEditButtons()
            If _editTextBox IsNot Nothing Then
                RemoveHandler _editTextBox.TextChanged, AddressOf EditBox_TextChanged
                RemoveHandler _editTextBox.KeyPress, AddressOf EditBox_KeyPress
                RemoveHandler _editTextBox.KeyDown, AddressOf EditBox_KeyDown
            End If
            _editTextBox = Nothing
            _editColumn = Nothing
            _editRowHandle = -1
            _hasPendingEditingValue = False
        End Sub

        ''' <summary>A check-box cell clicked: ShowingEditor, CellValueChanging, then the value is written (CellValueChanged).</summary>
        Private Sub ToggleCheckCell(rowHandle As Integer, col As GridColumn)
            If Not CanEdit(col) Then Return
            Dim ce As New CancelEventArgs()
            RaiseEvent ShowingEditor(Me, ce)
            If ce.Cancel Then Return
            Dim cur = GetRowCellValue(rowHandle, col)
            Dim newVal As Boolean = Not (cur IsNot Nothing AndAlso Not IsDBNull(cur) AndAlso CBool(cur))
            _toggle = New ToggleState With {.RowHandle = rowHandle, .Column = col, .Value = newVal}
            Try
                RaiseEvent CellValueChanging(Me, New DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs(rowHandle, col, newVal))
                If Not _toggle.Posted Then
                    _toggle.Posted = True
                    SetRowCellValue(rowHandle, col, _toggle.Value)
                End If
            Finally
                _toggle = Nothing
            End Try
            _dgv?.InvalidateRow(rowHandle)
        End Sub

        ''' <summary>A date cell's drop-down: a month calendar; the picked date goes through the editor
        ''' (CellValueChanging) and is written (CellValueChanged).</summary>
        Private Sub ShowCalendar(rowHandle As Integer, col As GridColumn)
            If _dgv Is Nothing OrElse Not CanEdit(col) Then Return
            Dim ci = DgvIndexOf(col)
            If ci < 0 Then Return
            If Not _dgv.IsCurrentCellInEditMode Then
                SetCurrentCell(rowHandle, col)
                _dgv.BeginEdit(True)
                If Not _dgv.IsCurrentCellInEditMode Then Return
            End If
            Dim cal As New MonthCalendar() With {.MaxSelectionCount = 1}
            Dim cur = GetRowCellValue(rowHandle, col)
            If TypeOf cur Is DateTime AndAlso CDate(cur) > #1/1/1900# Then cal.SetDate(CDate(cur))
            Dim host As New ToolStripControlHost(cal) With {.Margin = Padding.Empty, .Padding = Padding.Empty}
            _calendarPopup?.Close()
            _calendarPopup = New ToolStripDropDown() With {.Padding = Padding.Empty}
            _calendarPopup.Items.Add(host)
            AddHandler cal.DateSelected, Sub(s, a)
                                             _calendarPopup?.Close()
                                             If _editTextBox IsNot Nothing Then
                                                 _editTextBox.Text = a.Start.ToShortDateString()
                                                 _dgv.EndEdit()
                                             Else
                                                 SetRowCellValue(rowHandle, col, a.Start.Date)
                                             End If
                                         End Sub
            Dim rect = _dgv.GetCellDisplayRectangle(ci, rowHandle, False)
            _calendarPopup.Show(_dgv, New Point(rect.Left, rect.Bottom))
        End Sub
#End Region

#Region "Focus"
        Public Property FocusedRowHandle As Integer
            Get
                If _dgv Is Nothing OrElse _dgv.CurrentCell Is Nothing Then
                    Return If(RowCount > 0, 0, GridControl.InvalidRowHandle)
                End If
                Return _dgv.CurrentCell.RowIndex
            End Get
            Set(value As Integer)
                If IsValidRowHandle(value) Then SetCurrentCell(value, FocusedColumn)
            End Set
        End Property

        Public Property FocusedColumn As GridColumn
            Get
                If _dgv Is Nothing OrElse _dgv.CurrentCell Is Nothing Then Return Nothing
                Return ColumnAt(_dgv.CurrentCell.ColumnIndex)
            End Get
            Set(value As GridColumn)
                If _dgv Is Nothing OrElse value Is Nothing Then Return
                Dim row = If(_dgv.CurrentCell Is Nothing, 0, _dgv.CurrentCell.RowIndex)
                If IsValidRowHandle(row) Then SetCurrentCell(row, value)
            End Set
        End Property

        Private Sub SetCurrentCell(rowHandle As Integer, col As GridColumn)
            If _dgv Is Nothing OrElse _dgv.Columns.Count = 0 OrElse rowHandle < 0 OrElse rowHandle >= _dgv.RowCount Then Return
            Dim ci = DgvIndexOf(col)
            If ci < 0 Then
                ci = If(_dgv.CurrentCell IsNot Nothing, _dgv.CurrentCell.ColumnIndex, -1)
                If ci < 0 OrElse ci >= _dgv.Columns.Count Then ci = If(_dgv.Columns.Count > 1 AndAlso ShowSelector, 1, 0)
            End If
            Try
                _dgv.CurrentCell = _dgv(ci, rowHandle)
            Catch ex As Exception
                Trace.WriteLine("Grid stand-in: cannot focus cell: " & ex.Message)
            End Try
        End Sub

        Private Sub Dgv_CurrentCellChanged(sender As Object, e As EventArgs)
            If _building OrElse _dgv Is Nothing Then Return
            _dgv.Invalidate()
        End Sub

        Public Overrides Sub Focus()
            If _dgv IsNot Nothing Then _dgv.Focus() Else MyBase.Focus()
        End Sub

#End Region

#Region "Selection"

        Public Function IsRowSelected(rowHandle As Integer) As Boolean
            If Not IsValidRowHandle(rowHandle) Then Return False
            Return _selected.Contains(_order(rowHandle))
        End Function

        ''' <summary>Row handles of the selected rows, in display order.</summary>
        Public Function GetSelectedRows() As Integer()
            Dim res As New List(Of Integer)
            For h = 0 To _order.Count - 1
                If _selected.Contains(_order(h)) Then res.Add(h)
            Next
            Return res.ToArray()
        End Function

        Public Sub SelectRow(rowHandle As Integer)
            If Not IsValidRowHandle(rowHandle) Then Return
            If _selected.Add(_order(rowHandle)) Then OnSelectionChanged(CollectionChangeAction.Add, rowHandle)
        End Sub

        Public Sub UnselectRow(rowHandle As Integer)
            If Not IsValidRowHandle(rowHandle) Then Return
            If _selected.Remove(_order(rowHandle)) Then OnSelectionChanged(CollectionChangeAction.Remove, rowHandle)
        End Sub

        Public Sub SelectAll()
            Dim changed = False
            For h = 0 To _order.Count - 1
                If _selected.Add(_order(h)) Then changed = True
            Next
            If changed Then OnSelectionChanged(CollectionChangeAction.Refresh, GridControl.InvalidRowHandle)
        End Sub

        Public Sub ClearSelection()
            If _selected.Count = 0 Then Return
            _selected.Clear()
            OnSelectionChanged(CollectionChangeAction.Refresh, GridControl.InvalidRowHandle)
        End Sub

        Private Sub OnSelectionChanged(action As CollectionChangeAction, controllerRow As Integer)
            _dgv?.Invalidate()
            RaiseEvent SelectionChanged(Me, New DevExpress.Data.SelectionChangedEventArgs(action, controllerRow))
        End Sub
#End Region

#Region "Mouse and keys"
        Private Function ToGridPoint(dgvPoint As Point) As Point
            If GridControl Is Nothing OrElse _dgv Is Nothing Then Return dgvPoint
            Return GridControl.PointToClient(_dgv.PointToScreen(dgvPoint))
        End Function

        Private Function ToDgvPoint(gridPoint As Point) As Point
            If GridControl Is Nothing OrElse _dgv Is Nothing Then Return gridPoint
            Return _dgv.PointToClient(GridControl.PointToScreen(gridPoint))
        End Function

        Private Sub Dgv_MouseDown(sender As Object, e As MouseEventArgs)
            RaiseEvent MouseDown(Me, e)
        End Sub

        Private Sub Dgv_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            If e.RowIndex < 0 OrElse Not IsValidRowHandle(e.RowIndex) OrElse e.ColumnIndex < 0 Then Return
            If e.Button = MouseButtons.Left AndAlso IsSelectorColumn(e.ColumnIndex) Then
                If IsRowSelected(e.RowIndex) Then UnselectRow(e.RowIndex) Else SelectRow(e.RowIndex)
                Return
            End If
            Dim col = ColumnAt(e.ColumnIndex)
            If col Is Nothing Then Return
            Dim cellRect = _dgv.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
            Dim dgvPt As New Point(cellRect.X + e.X, cellRect.Y + e.Y)
            If e.Button = MouseButtons.Left Then
                Dim handledByButton = False
                If TypeOf col.ColumnEdit Is DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit AndAlso ShowButtonsFor(col, e.RowIndex, e.ColumnIndex) Then
                    For Each bi In CellButtons(col, cellRect.Size)
                        If bi.Bounds.Contains(e.X, e.Y) AndAlso bi.Button.Enabled Then
                            handledByButton = True
                            OnCellButtonClick(e.RowIndex, col, bi.Button)
                            Exit For
                        End If
                    Next
                End If
                If Not handledByButton Then
                    If TypeOf _dgv.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
                        ToggleCheckCell(e.RowIndex, col)
                    ElseIf IsTextEditable(col) AndAlso Not _dgv.IsCurrentCellInEditMode Then
                        _dgv.BeginEdit(True)
                    End If
                End If
            End If
            Dim gp = ToGridPoint(dgvPt)
            Dim args As New RowCellClickEventArgs(New MouseEventArgs(e.Button, e.Clicks, gp.X, gp.Y, e.Delta), e.RowIndex, col, GetRowCellValue(e.RowIndex, col))
            RaiseEvent RowCellClick(Me, args)
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub

        Private Sub OnCellButtonClick(rowHandle As Integer, col As GridColumn, button As DevExpress.XtraEditors.Controls.EditorButton)
            If Not CanEdit(col) Then Return
            If TypeOf col.ColumnEdit Is DevExpress.XtraEditors.Repository.RepositoryItemDateEdit Then
                If button.Kind = DevExpress.XtraEditors.Controls.ButtonPredefines.Delete Then
                    Dim ce As New CancelEventArgs()
                    RaiseEvent ShowingEditor(Me, ce)
                    If ce.Cancel Then Return
                    RaiseEvent CellValueChanging(Me, New DevExpress.XtraGrid.Views.Base.CellValueChangedEventArgs(rowHandle, col, Nothing))
                    SetRowCellValue(rowHandle, col, Nothing)
                Else
                    ShowCalendar(rowHandle, col)
                End If
                Return
            End If
            DirectCast(col.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit).RaiseButtonClick(GridControl, button)
        End Sub

        Private Sub Dgv_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
            If e.Button = MouseButtons.Right Then
                ShowColumnMenu(e.ColumnIndex)
                Return
            End If
            If e.Button <> MouseButtons.Left Then Return
            If IsSelectorColumn(e.ColumnIndex) Then
                ' The header box: everything selected -> clear all; otherwise select all.
                If RowCount > 0 AndAlso _selected.Count >= RowCount Then ClearSelection() Else SelectAll()
                Return
            End If
            Dim col = ColumnAt(e.ColumnIndex)
            If col Is Nothing OrElse Not OptionsCustomization.AllowSort OrElse col.OptionsColumn.AllowSort = DefaultBoolean.False Then Return
            If (Control.ModifierKeys And Keys.Control) = Keys.Control Then
                col.SortOrder = GridColumnSortOrder.None
            Else
                col.SortOrder = If(col.SortDirection = GridColumnSortOrder.Ascending, GridColumnSortOrder.Descending, GridColumnSortOrder.Ascending)
            End If
        End Sub

        ''' <summary>Header context menu: sort, and the columns the user may show or hide.</summary>
        Private Sub ShowColumnMenu(colIndex As Integer)
            If _dgv Is Nothing OrElse Not OptionsMenu.EnableColumnMenu Then Return
            Dim menu As New ContextMenuStrip()
            Dim col = ColumnAt(colIndex)
            If col IsNot Nothing AndAlso OptionsCustomization.AllowSort AndAlso col.OptionsColumn.AllowSort <> DefaultBoolean.False Then
                menu.Items.Add("Sort Ascending", Nothing, Sub() col.SortOrder = GridColumnSortOrder.Ascending)
                menu.Items.Add("Sort Descending", Nothing, Sub() col.SortOrder = GridColumnSortOrder.Descending)
                menu.Items.Add("Clear Sorting", Nothing, Sub() ClearSorting())
                menu.Items.Add(New ToolStripSeparator())
            End If
            If col IsNot Nothing AndAlso OptionsCustomization.AllowQuickHideColumns Then
                menu.Items.Add("Hide This Column", Nothing, Sub() col.Visible = False)
            End If
            Dim chooser As New ToolStripMenuItem("Columns")
            For Each c In Columns
                If Not c.OptionsColumn.ShowInCustomizationForm Then Continue For
                Dim cc = c
                Dim mi As New ToolStripMenuItem(c.GetCaption) With {.Checked = c.Visible, .CheckOnClick = False}
                AddHandler mi.Click, Sub() cc.Visible = Not cc.Visible
                chooser.DropDownItems.Add(mi)
            Next
            If chooser.DropDownItems.Count > 0 Then menu.Items.Add(chooser)
            If menu.Items.Count > 0 Then menu.Show(Cursor.Position)
        End Sub

        Private Sub Dgv_KeyDown(sender As Object, e As KeyEventArgs)
            RaiseEvent KeyDown(Me, e)
            If e.Handled OrElse _dgv Is Nothing OrElse _dgv.CurrentCell Is Nothing Then Return
            Dim r = _dgv.CurrentCell.RowIndex
            Dim c = _dgv.CurrentCell.ColumnIndex
            If e.KeyCode = Keys.Space AndAlso Not _dgv.IsCurrentCellInEditMode Then
                If IsSelectorColumn(c) Then
                    If IsRowSelected(r) Then UnselectRow(r) Else SelectRow(r)
                    e.Handled = True
                ElseIf TypeOf _dgv.Columns(c) Is DataGridViewCheckBoxColumn Then
                    ToggleCheckCell(r, ColumnAt(c))
                    e.Handled = True
                End If
            ElseIf e.KeyCode = Keys.F4 Then
                Dim col = ColumnAt(c)
                If col IsNot Nothing AndAlso TypeOf col.ColumnEdit Is DevExpress.XtraEditors.Repository.RepositoryItemDateEdit Then
                    ShowCalendar(r, col)
                    e.Handled = True
                End If
            End If
        End Sub
#End Region

#Region "Hit test"
        ''' <summary>What lies under a point given in GridControl coordinates.</summary>
        Public Function CalcHitInfo(pt As Point) As DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo
            Dim hi As New DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo() With {.HitPoint = pt, .View = Me}
            If _dgv Is Nothing Then Return hi
            Dim p = ToDgvPoint(pt)
            Dim ht = _dgv.HitTest(p.X, p.Y)
            hi.DgvColumnIndex = ht.ColumnIndex
            Select Case ht.Type
                Case DataGridViewHitTestType.Cell
                    hi.RowHandle = ht.RowIndex
                    hi.Column = ColumnAt(ht.ColumnIndex)
                    hi.InRowCell = hi.Column IsNot Nothing
                    hi.InRow = True
                    hi.InRowCheckSelector = IsSelectorColumn(ht.ColumnIndex)
                Case DataGridViewHitTestType.ColumnHeader
                    hi.Column = ColumnAt(ht.ColumnIndex)
                    hi.InColumnPanel = True
                    hi.InColumn = hi.Column IsNot Nothing
                Case DataGridViewHitTestType.RowHeader
                    hi.RowHandle = ht.RowIndex
                    hi.InRow = True
            End Select
            Return hi
        End Function

        Public Function GetViewInfo() As Object
            Return New DevExpress.XtraGrid.Views.Grid.ViewInfo.GridViewInfo(Me)
        End Function

        ''' <summary>The cell's rectangle in GridControl coordinates (empty when not shown).</summary>
        Friend Function GetCellRectangle(rowHandle As Integer, col As GridColumn) As Rectangle
            Dim ci = DgvIndexOf(col)
            If _dgv Is Nothing OrElse ci < 0 OrElse rowHandle < 0 OrElse rowHandle >= _dgv.RowCount Then Return Rectangle.Empty
            Dim r = _dgv.GetCellDisplayRectangle(ci, rowHandle, False)
            If r.IsEmpty Then Return r
            r.Location = ToGridPoint(r.Location)
            Return r
        End Function
#End Region

#Region "Layout XML"
        ''' <summary>Writes the columns' layout (see GridLayoutXml for the format).</summary>
        Public Overrides Sub SaveLayoutToStream(stream As IO.Stream)
            GridLayoutXml.Save(Me, stream)
        End Sub

        Public Overrides Sub RestoreLayoutFromStream(stream As IO.Stream)
            GridLayoutXml.Restore(Me, stream)
            _columnsDirty = True
            RebuildOrder()
            RebuildColumns()
        End Sub
#End Region

#Region "Export"
        ''' <summary>Captions of the shown columns in display order (for the xlsx export).</summary>
        Public Function GetExportCaptions() As String()
            Return Columns.GetVisibleOrder().Select(Function(c) c.GetCaption).ToArray()
        End Function

        ''' <summary>One array per row (display order) with the shown columns' values: the cell value (DBNull as
        ''' Nothing), or the shown text where CustomColumnDisplayText changed it (displayText: always the shown text).</summary>
        Public Function GetExportRows(Optional displayText As Boolean = False) As List(Of Object())
            Dim cols = Columns.GetVisibleOrder()
            Dim res As New List(Of Object())
            For h = 0 To RowCount - 1
                Dim arr(cols.Count - 1) As Object
                For i = 0 To cols.Count - 1
                    Dim v = GetRowCellValue(h, cols(i))
                    If IsDBNull(v) Then v = Nothing
                    Dim shown = GetDisplayText(h, cols(i), v)
                    If displayText OrElse shown <> DefaultText(cols(i), v) Then
                        arr(i) = shown
                    Else
                        arr(i) = v
                    End If
                Next
                res.Add(arr)
            Next
            Return res
        End Function
#End Region

    End Class

End Namespace
