' Stand-in for DevExpress XtraGrid (GridControl, GridFormatRule, view info and hit info): the GridControl is a
' panel hosting a DataGridView that its MainView (a GridView) drives; DataSource may be a DataTable or any list.
' Mouse and key events of the inner grid are raised by the GridControl too (MouseDown, PreviewKeyDown, ...).
' The layout XML written by GridView.SaveLayoutToStream is described in GridLayoutXml below.
Imports System.ComponentModel
Imports System.Xml
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid

    ''' <summary>The DataGridView the GridControl hosts.</summary>
    Friend Class GridInnerDataGridView
        Inherits DataGridView

        Public Sub New()
            DoubleBuffered = True
            VirtualMode = True
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
            MultiSelect = False
            EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            BackgroundColor = SystemColors.Window
            BorderStyle = BorderStyle.None
            RowHeadersWidth = 24
            ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            ColumnHeadersHeight = 24
            RowTemplate.Height = 22
            StandardTab = True
            DefaultCellStyle.SelectionBackColor = Color.FromArgb(184, 207, 241)
            DefaultCellStyle.SelectionForeColor = Color.Black
        End Sub
    End Class

    Public Class GridControl
        Inherits Panel
        Implements ISupportInitialize
        Implements DevExpress.XtraPrinting.IXlsxExportSource

        Public Const InvalidRowHandle As Integer = Integer.MinValue

        Friend ReadOnly InnerGrid As GridInnerDataGridView
        Private _mainView As DevExpress.XtraGrid.Views.Base.BaseView
        Private _dataSource As Object

        Public Sub New()
            InnerGrid = New GridInnerDataGridView() With {.Dock = DockStyle.Fill}
            Controls.Add(InnerGrid)
            BorderStyle = BorderStyle.FixedSingle
            AddHandler InnerGrid.MouseDown, Sub(s, e) OnMouseDown(Translate(e))
            AddHandler InnerGrid.MouseUp, Sub(s, e) OnMouseUp(Translate(e))
            AddHandler InnerGrid.MouseClick, Sub(s, e) OnMouseClick(Translate(e))
            AddHandler InnerGrid.MouseDoubleClick, Sub(s, e) OnMouseDoubleClick(Translate(e))
            AddHandler InnerGrid.Click, Sub(s, e) OnClick(e)
            AddHandler InnerGrid.DoubleClick, Sub(s, e) OnDoubleClick(e)
            AddHandler InnerGrid.PreviewKeyDown, Sub(s, e) OnPreviewKeyDown(e)
            AddHandler InnerGrid.KeyDown, Sub(s, e) OnKeyDown(e)
            AddHandler InnerGrid.KeyUp, Sub(s, e) OnKeyUp(e)
            AddHandler InnerGrid.KeyPress, Sub(s, e) OnKeyPress(e)
            AddHandler InnerGrid.Enter, Sub(s, e) OnEnter(e)
            AddHandler InnerGrid.Leave, Sub(s, e) OnLeave(e)
        End Sub

        Private Function Translate(e As MouseEventArgs) As MouseEventArgs
            Dim p = PointToClient(InnerGrid.PointToScreen(e.Location))
            Return New MouseEventArgs(e.Button, e.Clicks, p.X, p.Y, e.Delta)
        End Function

        Public Property MainView As DevExpress.XtraGrid.Views.Base.BaseView
            Get
                Return _mainView
            End Get
            Set(value As DevExpress.XtraGrid.Views.Base.BaseView)
                If _mainView Is value Then Return
                Dim old = _mainView
                _mainView = value
                If old IsNot Nothing AndAlso old.GridControl Is Me Then old.SetGridControlInternal(Nothing)
                If value IsNot Nothing Then
                    If Not ViewCollection.Contains(value) Then ViewCollection.Add(value)
                    value.SetGridControlInternal(Me)
                End If
            End Set
        End Property

        Public ReadOnly Property DefaultView As DevExpress.XtraGrid.Views.Base.BaseView
            Get
                Return _mainView
            End Get
        End Property

        Public ReadOnly Property ViewCollection As New ViewRepositoryCollection()
        Public ReadOnly Property RepositoryItems As New DevExpress.XtraEditors.Repository.RepositoryItemCollection()
        Public Property MenuManager As Object

        ''' <summary>A DataTable (or DataView/DataSet) or a list of objects; the main view shows it at once.</summary>
        <DefaultValue(CType(Nothing, Object))>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                _mainView?.OnDataSourceChanged()
            End Set
        End Property

        Public Sub BeginUpdate()
            SuspendLayout()
        End Sub

        Public Sub EndUpdate()
            ResumeLayout()
            _mainView?.RefreshData()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>For the xlsx export: captions of the main view's shown columns.</summary>
        Private Function XlsxCaptions() As IList(Of String) Implements DevExpress.XtraPrinting.IXlsxExportSource.GetExportCaptions
            Dim gv = TryCast(_mainView, DevExpress.XtraGrid.Views.Grid.GridView)
            If gv Is Nothing Then Return New List(Of String)
            Return gv.GetExportCaptions().ToList()
        End Function

        ''' <summary>For the xlsx export: the rows as shown (values, or the shown text where it was customised).</summary>
        Private Function XlsxRows() As IList(Of Object()) Implements DevExpress.XtraPrinting.IXlsxExportSource.GetExportRows
            Dim gv = TryCast(_mainView, DevExpress.XtraGrid.Views.Grid.GridView)
            If gv Is Nothing Then Return New List(Of Object())
            Return gv.GetExportRows()
        End Function

        Public Sub ExportToXlsx(path As String)
            ' Always throws in this stub, while the real GridControl.ExportToXlsx writes the
            ' grid's data to an xlsx file at the given path; here the data is offered only through
            ' the IXlsxExportSource members above.
            Throw New NotSupportedException("GridControl.ExportToXlsx: use DevExpress.XtraPrinting links.")
        End Sub

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
            End Set
        End Property

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            MyBase.OnEnabledChanged(e)
            InnerGrid.DefaultCellStyle.ForeColor = If(Enabled, SystemColors.ControlText, SystemColors.GrayText)
            InnerGrid.Invalidate()
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            InnerGrid.Focus()
        End Sub
    End Class

    Public Class ViewRepositoryCollection
        Inherits DevExpress.Utils.ItemList(Of DevExpress.XtraGrid.Views.Base.BaseView)
    End Class

    ''' <summary>A conditional-format rule (kept; the stand-in does not apply it).</summary>
    Public Class GridFormatRule
        Public Property Name As String = ""
        Public Property Column As GridColumn
        Public Property Enabled As Boolean = True
        Public Property Rule As Object
        Public Property Tag As Object
    End Class

    Public Class GridFormatRuleCollection
        Inherits DevExpress.Utils.ItemList(Of GridFormatRule)
    End Class

    ''' <summary>
    ''' The layout XML of a GridView (SaveLayoutToStream / RestoreLayoutFromStream), UTF-8 without BOM:
    ''' <code>
    ''' &lt;?xml version="1.0" encoding="utf-8"?&gt;
    ''' &lt;GridViewLayout Version="1" View="dgvAutoWO"&gt;
    '''   &lt;Column Name="DueDate" FieldName="Scheduling.DueDate" Visible="true" VisibleIndex="13" Width="75"
    '''           SortOrder="None" SortIndex="-1" Caption="Due Date" /&gt;
    '''   ...
    ''' &lt;/GridViewLayout&gt;
    ''' </code>
    ''' Restore matches Column elements to the view's columns by Name, else by FieldName; every attribute but
    ''' Name is optional. Visible/VisibleIndex set which columns show and their order, Width the width,
    ''' SortOrder (None, Ascending, Descending) the sorted column; Caption is applied when present.
    ''' Columns the XML does not mention keep their state.
    ''' </summary>
    Friend Module GridLayoutXml

        ''' <summary>
        ''' Writes the stub's own GridViewLayout format rather than the XtraSerializer XML that the
        ''' real GridView.SaveLayoutToStream produces; Restore looks only for Column elements, so a
        ''' layout saved by the real grid restores nothing here.
        ''' </summary>
        Public Sub Save(view As DevExpress.XtraGrid.Views.Grid.GridView, stream As IO.Stream)
            Dim settings As New XmlWriterSettings() With {.Indent = True, .Encoding = New Text.UTF8Encoding(False), .CloseOutput = False}
            Using w = XmlWriter.Create(stream, settings)
                w.WriteStartDocument()
                w.WriteStartElement("GridViewLayout")
                w.WriteAttributeString("Version", "1")
                w.WriteAttributeString("View", view.Name)
                Dim order = view.Columns.GetVisibleOrder()
                For Each c In view.Columns
                    w.WriteStartElement("Column")
                    w.WriteAttributeString("Name", c.Name)
                    w.WriteAttributeString("FieldName", c.FieldName)
                    w.WriteAttributeString("Visible", If(c.Visible, "true", "false"))
                    w.WriteAttributeString("VisibleIndex", order.IndexOf(c).ToString())
                    w.WriteAttributeString("Width", c.Width.ToString())
                    w.WriteAttributeString("SortOrder", c.SortOrder.ToString())
                    w.WriteAttributeString("SortIndex", c.SortIndex.ToString())
                    If view.OptionsLayout.StoreAllOptions Then w.WriteAttributeString("Caption", c.Caption)
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
                w.WriteEndDocument()
            End Using
            stream.Flush()
        End Sub

        Public Sub Restore(view As DevExpress.XtraGrid.Views.Grid.GridView, stream As IO.Stream)
            Dim doc As New XmlDocument()
            Try
                doc.Load(stream)
            Catch ex As XmlException
                Trace.WriteLine("Grid stand-in: layout XML not readable: " & ex.Message)
                Return
            End Try
            If doc.DocumentElement Is Nothing Then Return
            Dim sorted As GridColumn = Nothing
            Dim sortDir = GridColumnSortOrder.None
            Dim items As New List(Of Tuple(Of GridColumn, Boolean, Integer))
            For Each el As XmlElement In doc.DocumentElement.SelectNodes("Column")
                Dim c As GridColumn = Nothing
                If el.HasAttribute("Name") AndAlso el.GetAttribute("Name") <> "" Then c = view.Columns.ColumnByName(el.GetAttribute("Name"))
                If c Is Nothing AndAlso el.HasAttribute("FieldName") Then c = view.Columns.ColumnByFieldName(el.GetAttribute("FieldName"))
                If c Is Nothing Then Continue For
                Dim w As Integer
                If Integer.TryParse(el.GetAttribute("Width"), w) AndAlso w > 0 Then c.SetWidthSilently(w)
                If el.HasAttribute("Caption") Then c.Caption = el.GetAttribute("Caption")
                Dim vis = c.Visible
                If el.HasAttribute("Visible") Then vis = String.Equals(el.GetAttribute("Visible"), "true", StringComparison.OrdinalIgnoreCase)
                Dim vi As Integer = -1
                If el.HasAttribute("VisibleIndex") Then Integer.TryParse(el.GetAttribute("VisibleIndex"), vi)
                If vi < 0 Then vis = vis AndAlso Not el.HasAttribute("VisibleIndex")
                items.Add(Tuple.Create(c, vis, vi))
                If el.HasAttribute("SortOrder") Then
                    Dim so As GridColumnSortOrder
                    If [Enum].TryParse(el.GetAttribute("SortOrder"), True, so) Then
                        c.SortDirection = GridColumnSortOrder.None
                        c.SortIdx = -1
                        If so <> GridColumnSortOrder.None Then sorted = c : sortDir = so
                    End If
                End If
            Next
            For Each t In items
                Dim c = t.Item1
                If t.Item2 Then
                    c.RawVisibleIndex = If(t.Item3 >= 0, t.Item3, 10000)
                    If Not c.Visible Then
                        Dim keep = c.RawVisibleIndex
                        c.Visible = True
                        c.RawVisibleIndex = keep
                    End If
                Else
                    c.Visible = False
                End If
            Next
            If sorted IsNot Nothing Then
                sorted.SortDirection = sortDir
                sorted.SortIdx = 0
            End If
        End Sub

    End Module

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid.ViewInfo

    ''' <summary>What lies under a point of a grid (CalcHitInfo).</summary>
    Public Class GridHitInfo
        Public Property HitPoint As Point
        Public Property RowHandle As Integer = DevExpress.XtraGrid.GridControl.InvalidRowHandle
        Public Property Column As GridColumn
        Public Property View As DevExpress.XtraGrid.Views.Grid.GridView
        Public Property InRowCell As Boolean
        Public Property InRow As Boolean
        Public Property InColumn As Boolean
        Public Property InColumnPanel As Boolean
        Public Property InRowCheckSelector As Boolean
        Friend Property DgvColumnIndex As Integer = -1
    End Class

    ''' <summary>Geometry of a grid view; GetGridCellInfo gives a cell's rectangle and its editor layout.</summary>
    Public Class GridViewInfo
        Public Sub New(view As DevExpress.XtraGrid.Views.Grid.GridView)
            Me.View = view
        End Sub

        Public ReadOnly Property View As DevExpress.XtraGrid.Views.Grid.GridView

        Public Function GetGridCellInfo(hi As GridHitInfo) As GridCellInfo
            If hi Is Nothing OrElse hi.Column Is Nothing OrElse Not View.IsValidRowHandle(hi.RowHandle) Then Return Nothing
            Return GetGridCellInfo(hi.RowHandle, hi.Column)
        End Function

        Public Function GetGridCellInfo(rowHandle As Integer, column As GridColumn) As GridCellInfo
            Dim r = View.GetCellRectangle(rowHandle, column)
            If r.IsEmpty Then Return Nothing
            Dim ci As New GridCellInfo() With {.RowHandle = rowHandle, .Column = column, .Bounds = r, .CellValueRect = r,
                                               .CellValue = View.GetRowCellValue(rowHandle, column)}
            Dim local As New Rectangle(0, 0, r.Width, r.Height)
            Dim be = TryCast(column.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit)
            If be IsNot Nothing Then
                ci.ViewInfo = New DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo(be, local)
            Else
                ci.ViewInfo = New DevExpress.XtraEditors.ViewInfo.BaseEditViewInfo(column.ColumnEdit, local)
            End If
            DirectCast(ci.ViewInfo, DevExpress.XtraEditors.ViewInfo.BaseEditViewInfo).EditValue = ci.CellValue
            Return ci
        End Function
    End Class

    ''' <summary>A cell: its bounds and value rectangle (GridControl coordinates) and the editor's view info
    ''' (a ButtonEditViewInfo for button-edit columns, whose bounds start at the value rectangle's corner).</summary>
    Public Class GridCellInfo
        Public Property RowHandle As Integer
        Public Property Column As GridColumn
        Public Property Bounds As Rectangle
        Public Property CellValueRect As Rectangle
        Public Property CellValue As Object
        Public Property ViewInfo As Object
    End Class

End Namespace
