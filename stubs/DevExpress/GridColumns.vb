' Stand-in for DevExpress XtraGrid columns (DevExpress.XtraGrid.Columns): GridColumn with its caption, field
' (dotted paths such as "Scheduling.Quantity.Run" are read and written by reflection), visibility, order,
' width, sort state, editor and options; GridColumnCollection finds columns by index, FieldName or Name.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraGrid.Columns

    Public Class OptionsColumn
        Private _allowEdit As Boolean = True
        Private _readOnly As Boolean
        Friend Owner As GridColumn

        Public Property AllowEdit As Boolean
            Get
                Return _allowEdit
            End Get
            Set(value As Boolean)
                _allowEdit = value
                Owner?.OnChanged(False)
            End Set
        End Property
        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                Owner?.OnChanged(False)
            End Set
        End Property
        Public Property AllowSort As DefaultBoolean = DefaultBoolean.Default
        Public Property AllowFocus As Boolean = True
        Public Property ShowInCustomizationForm As Boolean = True
        Public Property TabStop As Boolean = True
    End Class

    ''' <summary>Sort direction of a column (kept by the grid stand-in; saved in the layout XML).</summary>
    Public Enum GridColumnSortOrder
        None = 0
        Ascending = 1
        Descending = 2
    End Enum

    Public Class GridColumn
        Inherits Component

        Private _caption As String = ""
        Private _fieldName As String = ""
        Private _visible As Boolean
        Private _visibleIndex As Integer = -1
        Private _width As Integer = 75
        Private _columnEdit As DevExpress.XtraEditors.Repository.RepositoryItem
        Friend _view As DevExpress.XtraGrid.Views.Base.ColumnView
        Friend SortDirection As GridColumnSortOrder = GridColumnSortOrder.None
        Friend SortIdx As Integer = -1

        Public Sub New()
            OptionsColumn.Owner = Me
        End Sub

        ''' <summary>The view the column belongs to.</summary>
        Public ReadOnly Property View As DevExpress.XtraGrid.Views.Base.ColumnView
            Get
                Return _view
            End Get
        End Property

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property MinWidth As Integer
        Public Property ToolTip As String
        Public Property UnboundType As Object
        Public Property ShowButtonMode As DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum
        Public Property Fixed As Object
        Public Property GroupIndex As Integer = -1
        Public Property ImageOptions As New DevExpress.Utils.ImageOptions()
        Public ReadOnly Property OptionsColumn As New OptionsColumn()
        Public ReadOnly Property DisplayFormat As New FormatInfo()
        Public ReadOnly Property AppearanceCell As New AppearanceObject()
        Public ReadOnly Property AppearanceHeader As New AppearanceObject()

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                OnChanged(True)
            End Set
        End Property

        ''' <summary>Caption shown in the header (the FieldName when no caption is set).</summary>
        Public ReadOnly Property GetCaption As String
            Get
                If _caption <> "" Then Return _caption
                Return _fieldName
            End Get
        End Property

        Public Property FieldName As String
            Get
                Return _fieldName
            End Get
            Set(value As String)
                _fieldName = If(value, "")
                OnChanged(True)
            End Set
        End Property

        Public Property ColumnEdit As DevExpress.XtraEditors.Repository.RepositoryItem
            Get
                Return _columnEdit
            End Get
            Set(value As DevExpress.XtraEditors.Repository.RepositoryItem)
                _columnEdit = value
                OnChanged(True)
            End Set
        End Property

        ''' <summary>Shown columns: setting True puts a hidden column at the end; False hides it.</summary>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If _visible = value Then Return
                _visible = value
                If value Then
                    If _visibleIndex < 0 Then _visibleIndex = If(View Is Nothing, 0, View.Columns.NextVisibleIndex())
                Else
                    _visibleIndex = -1
                End If
                OnChanged(True)
            End Set
        End Property

        ''' <summary>Position among the shown columns (-1 when hidden; setting a value >= 0 shows the column).</summary>
        Public Property VisibleIndex As Integer
            Get
                If Not _visible Then Return -1
                If View Is Nothing Then Return _visibleIndex
                Return View.Columns.GetVisibleOrder().IndexOf(Me)
            End Get
            Set(value As Integer)
                If value < 0 Then
                    _visible = False
                    _visibleIndex = -1
                Else
                    _visible = True
                    ' Shown columns are ordered by this number (ties: collection order).
                    _visibleIndex = value
                End If
                OnChanged(True)
            End Set
        End Property

        Friend Property RawVisibleIndex As Integer
            Get
                Return _visibleIndex
            End Get
            Set(value As Integer)
                _visibleIndex = value
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                ' This stub clamps the width to 10 and ignores MinWidth. DevExpress keeps a
                ' column's width at no less than its MinWidth.
                _width = Math.Max(value, 10)
                OnChanged(True)
            End Set
        End Property

        Friend Sub SetWidthSilently(value As Integer)
            _width = Math.Max(value, 10)
        End Sub

        Public Property SortOrder As GridColumnSortOrder
            Get
                Return SortDirection
            End Get
            Set(value As GridColumnSortOrder)
                SortDirection = value
                SortIdx = If(value = GridColumnSortOrder.None, -1, 0)
                View?.OnSortChanged(Me)
            End Set
        End Property

        Public ReadOnly Property SortIndex As Integer
            Get
                Return SortIdx
            End Get
        End Property

        ''' <summary>True when the user may edit the column's cells.</summary>
        Friend ReadOnly Property IsEditable As Boolean
            Get
                Return OptionsColumn.AllowEdit AndAlso Not OptionsColumn.ReadOnly
            End Get
        End Property

        Friend Sub OnChanged(structural As Boolean)
            View?.OnColumnChanged(Me, structural)
        End Sub

        Public Overrides Function ToString() As String
            Return GetCaption
        End Function
    End Class

    Public Class GridColumnCollection
        Inherits DevExpress.Utils.ItemList(Of GridColumn)

        Private ReadOnly _view As DevExpress.XtraGrid.Views.Base.ColumnView

        Friend Sub New(view As DevExpress.XtraGrid.Views.Base.ColumnView)
            _view = view
        End Sub

        ''' <summary>Adds a new visible column for the field.</summary>
        Public Overloads Function AddField(fieldName As String) As GridColumn
            Dim c As New GridColumn() With {.FieldName = fieldName, .Name = "col" & fieldName.Replace(".", "")}
            Add(c)
            Return c
        End Function

        Public Function AddVisible(fieldName As String, Optional caption As String = Nothing) As GridColumn
            Dim c = AddField(fieldName)
            If caption IsNot Nothing Then c.Caption = caption
            c.Visible = True
            Return c
        End Function

        ''' <summary>The column bound to the field (or, failing that, the column of that name); Nothing if none.</summary>
        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return ColumnByFieldName(fieldName)
            End Get
        End Property

        Public Function ColumnByFieldName(fieldName As String) As GridColumn
            If fieldName Is Nothing Then Return Nothing
            For Each c In Me
                If String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase) Then Return c
            Next
            Return Nothing
        End Function

        Public Function ColumnByName(name As String) As GridColumn
            For Each c In Me
                If c.Name = name Then Return c
            Next
            Return Nothing
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As GridColumn)
            MyBase.InsertItem(index, item)
            item._view = _view
            _view?.OnColumnChanged(item, True)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim c = Me(index)
            MyBase.RemoveItem(index)
            c._view = Nothing
            _view?.OnColumnChanged(c, True)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each c In Me
                c._view = Nothing
            Next
            MyBase.ClearItems()
            _view?.OnColumnChanged(Nothing, True)
        End Sub

        ''' <summary>The shown columns in display order.</summary>
        Friend Function GetVisibleOrder() As List(Of GridColumn)
            Dim lst = Me.Where(Function(c) c.Visible).ToList()
            Dim pos = Me.ToList()
            lst.Sort(Function(a, b)
                         Dim r = a.RawVisibleIndex.CompareTo(b.RawVisibleIndex)
                         If r <> 0 Then Return r
                         Return pos.IndexOf(a).CompareTo(pos.IndexOf(b))
                     End Function)
            Return lst
        End Function

        Friend Function NextVisibleIndex() As Integer
            Dim m = -1
            For Each c In Me
                If c.Visible AndAlso c.RawVisibleIndex > m Then m = c.RawVisibleIndex
            Next
            Return m + 1
        End Function

    End Class

End Namespace
