' Stand-in for GssLibrary.Lookup (the maker's lookup control): the lookup settings (a DataTable, or a mode such
' as inventory parts read through the GSSEO stand-in) and the lookup control, which shows the rows in a real
' window with a filter box; choosing a row raises SelectionMade with the chosen rows (and Part objects in the
' parts modes).
Imports System.ComponentModel

Namespace GSSUI.LookupMode

    ''' <summary>The lists a mode lookup can show.</summary>
    Public Enum Mode
        InventoryParts = 0
        ArbitraryPartsList = 1
    End Enum

End Namespace

Namespace GssLibrary.Lookup

    ''' <summary>How the lookup window opens: attached beside its control (0), as a window docked at the form's right edge (1), or as a free window (2).</summary>
    Public Enum PreferredModes
        Attached = 0
        Docked = 1
        Windowed = 2
        AlphaNumeric = 3
    End Enum

    Public MustInherit Class GssLookupSettingsBase
        Public Property Title As String
    End Class

    ''' <summary>A lookup over a DataTable; optional display order (SetColumnIndices) and captions (SetColumnNames) by column name.</summary>
    Public Class GssLookupPopulateFromDataTableSettings
        Inherits GssLookupSettingsBase

        Public Sub New()
        End Sub

        Public Sub New(dataTable As DataTable)
            Me.DataTable = dataTable
        End Sub

        Public Property DataTable As DataTable
        Friend ColumnIndices As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Friend ColumnNames As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>Shows the named columns at these positions (only these columns are shown).</summary>
        Public Sub SetColumnIndices(indices As Dictionary(Of String, Integer))
            ColumnIndices = New Dictionary(Of String, Integer)(If(indices, New Dictionary(Of String, Integer)), StringComparer.OrdinalIgnoreCase)
        End Sub

        ''' <summary>Header captions by column name.</summary>
        Public Sub SetColumnNames(names As Dictionary(Of String, String))
            ColumnNames = New Dictionary(Of String, String)(If(names, New Dictionary(Of String, String)), StringComparer.OrdinalIgnoreCase)
        End Sub
    End Class

    ''' <summary>A lookup over a predefined list (Mode), read through the GSSEO stand-in.</summary>
    Public Class GssLookupPopulateFromModeSettings
        Inherits GssLookupSettingsBase

        Public Sub New(mode As GSSUI.LookupMode.Mode, parameters As Object())
            Me.Mode = mode
            Me.Parameters = parameters
            Title = If(mode = GSSUI.LookupMode.Mode.InventoryParts, "Inventory Parts", "Parts")
        End Sub

        Public Property Mode As GSSUI.LookupMode.Mode
        Public Property Parameters As Object()
    End Class

End Namespace

Namespace GssLibrary.Lookup.Controls

    ''' <summary>One returned cell: its value.</summary>
    Public Class GssLookupReturnCell
        Public Sub New(value As Object)
            Me.Value = value
        End Sub
        Public ReadOnly Property Value As Object
        Public Overrides Function ToString() As String
            Return If(Value Is Nothing, "", Value.ToString())
        End Function
    End Class

    ''' <summary>One returned row: its cells in the order of the source table's columns.</summary>
    Public Class GssLookupReturnRow
        Inherits List(Of GssLookupReturnCell)
    End Class

    Public Class GssLookupReturnEventArgs
        Inherits EventArgs

        Public Sub New(returnValues As List(Of GssLookupReturnRow), objectCollectionList As List(Of Object))
            Me.ReturnValues = returnValues
            Me.ObjectCollectionList = objectCollectionList
        End Sub

        ''' <summary>The chosen rows; ReturnValues(row)(column).Value.</summary>
        Public ReadOnly Property ReturnValues As List(Of GssLookupReturnRow)
        ''' <summary>The chosen objects: GSSEO.Inventory.Part in the parts modes, the DataRow otherwise.</summary>
        Public ReadOnly Property ObjectCollectionList As List(Of Object)
    End Class

    Public Delegate Sub GssLookupReturnEventHandler(sender As GssLookupControl, e As GssLookupReturnEventArgs)

    ''' <summary>The lookup: InitializeLookupBasedOnSettings loads the rows; ShowLookup opens the list window.</summary>
    <DefaultEvent("SelectionMade")>
    Public Class GssLookupControl
        Inherits DevExpress.XtraEditors.XtraUserControl
        Implements INotifyPropertyChanged

        Private _preferredMode As GssLibrary.Lookup.PreferredModes = GssLibrary.Lookup.PreferredModes.Attached
        Private _stayOpen As Boolean
        Private _table As DataTable
        Private _objects As List(Of Object)
        Private _window As LookupWindow

        Public Event SelectionMade As GssLookupReturnEventHandler
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Public Property AssociatedControl As Control
        Public Property Multiselect As Boolean
        Public Property DockManager As DevExpress.XtraBars.Docking.DockManager
        Public Property BeakLocation As DevExpress.Utils.BeakPanelBeakLocation
        Public Property LookupBasisSettings As GssLibrary.Lookup.GssLookupSettingsBase
        Public Property Title As String
        Public Property LookupSize As Size
        Public Property CustomAppendToggleCaption As String = ""
        Public Property CustomKeepOpenToggleCaption As String = "Keep Lookup Open"
        Public Property RefreshButtonVisible As TriState = TriState.UseDefault
        Public Property ShowAppendToggle As Boolean
        Public Property ShowKeepOpenToggle As Boolean = True

        ''' <summary>True once InitializeLookupBasedOnSettings has loaded the rows.</summary>
        Public ReadOnly Property IsInitialized As Boolean

        Public Property PreferredMode As GssLibrary.Lookup.PreferredModes
            Get
                Return _preferredMode
            End Get
            Set(value As GssLibrary.Lookup.PreferredModes)
                If value = _preferredMode Then Return
                _preferredMode = value
                OnPropertyChanged(NameOf(PreferredMode))
            End Set
        End Property

        ''' <summary>The window stays open after a choice.</summary>
        Public Property StayOpen As Boolean
            Get
                Return _stayOpen
            End Get
            Set(value As Boolean)
                If value = _stayOpen Then Return
                _stayOpen = value
                OnPropertyChanged(NameOf(StayOpen))
            End Set
        End Property

        ''' <summary>The rows the lookup lists (Nothing before InitializeLookupBasedOnSettings).</summary>
        Public ReadOnly Property DataTable As DataTable
            Get
                Return _table
            End Get
        End Property

        ''' <summary>The open lookup window, or Nothing.</summary>
        Public ReadOnly Property LookupForm As Form
            Get
                Return If(_window Is Nothing OrElse _window.IsDisposed, Nothing, _window)
            End Get
        End Property

        Protected Overridable Sub OnPropertyChanged(name As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(name))
        End Sub

        ''' <summary>Loads the rows from LookupBasisSettings (the DataTable, or the mode's list through GSSEO).</summary>
        Public Sub InitializeLookupBasedOnSettings()
            _objects = Nothing
            Dim dtSettings = TryCast(LookupBasisSettings, GssLibrary.Lookup.GssLookupPopulateFromDataTableSettings)
            Dim modeSettings = TryCast(LookupBasisSettings, GssLibrary.Lookup.GssLookupPopulateFromModeSettings)
            If dtSettings IsNot Nothing Then
                _table = dtSettings.DataTable
            ElseIf modeSettings IsNot Nothing Then
                LoadMode(modeSettings)
            Else
                _table = Nothing
            End If
            If LookupBasisSettings IsNot Nothing AndAlso String.IsNullOrEmpty(Title) Then Title = LookupBasisSettings.Title
            _IsInitialized = True
            If _window IsNot Nothing AndAlso Not _window.IsDisposed Then _window.Fill()
        End Sub

        Private Sub LoadMode(settings As GssLibrary.Lookup.GssLookupPopulateFromModeSettings)
            Dim parts As List(Of GSSEO.Inventory.Part)
            Try
                Dim db As New GSSEO.DataAccess.DB(GssLibrary.ProjectTools.AppData.M_AppData.uApp.DefaultCoCode)
                parts = GSSEO.Inventory.Part.GetParts(db, settings.Mode = GSSUI.LookupMode.Mode.InventoryParts)
            Catch ex As Exception
                GssLibrary.ProjectTools.Logging.M_GssLog.LibDL("GssLookupControl: could not read the parts", ProjectTools.Logging.DebugLevelType.Info, ex)
                parts = New List(Of GSSEO.Inventory.Part)
            End Try
            Dim t As New DataTable("Parts")
            t.Columns.Add("PARTNUMBER", GetType(String)).Caption = "Part"
            t.Columns.Add("PARTNUMBERREVISION", GetType(String)).Caption = "Rev"
            t.Columns.Add("LOCATIONCODE", GetType(String)).Caption = "Loc"
            t.Columns.Add("DESCRIPTION", GetType(String)).Caption = "Description"
            t.Columns.Add("PRODUCTLINECODE", GetType(String)).Caption = "Product Line"
            t.Columns.Add("ONHAND", GetType(Decimal)).Caption = "On Hand"
            _objects = New List(Of Object)
            For Each p In parts
                t.Rows.Add(p.PartNumber, p.PartNumberRevision, p.LocationCode, p.Description.Primary, p.Information.ProductLine.ProductLineCode, p.InventoryStatus.OnHand)
                _objects.Add(p)
            Next
            _table = t
        End Sub

        ''' <summary>Opens the list window (beside the associated control when Attached, else centred on the form).</summary>
        Public Sub ShowLookup()
            If Not IsInitialized Then InitializeLookupBasedOnSettings()
            If _window Is Nothing OrElse _window.IsDisposed Then
                _window = New LookupWindow(Me)
            End If
            _window.Fill()
            Dim owner As Form = Nothing
            If AssociatedControl IsNot Nothing Then owner = AssociatedControl.FindForm()
            If owner Is Nothing Then owner = Form.ActiveForm
            PlaceWindow(owner)
            If Not _window.Visible Then
                If owner IsNot Nothing AndAlso owner IsNot _window Then _window.Show(owner) Else _window.Show()
            End If
            _window.Activate()
            _window.FocusFilter()
        End Sub

        Private Sub PlaceWindow(owner As Form)
            If LookupSize.Width > 0 AndAlso LookupSize.Height > 0 Then _window.Size = LookupSize
            Dim scr = Screen.PrimaryScreen.WorkingArea
            Dim loc As Point
            If PreferredMode = GssLibrary.Lookup.PreferredModes.Attached AndAlso AssociatedControl IsNot Nothing AndAlso AssociatedControl.IsHandleCreated Then
                Dim r = AssociatedControl.RectangleToScreen(AssociatedControl.ClientRectangle)
                Select Case BeakLocation
                    Case DevExpress.Utils.BeakPanelBeakLocation.Right
                        loc = New Point(r.Left - _window.Width, r.Top)
                    Case DevExpress.Utils.BeakPanelBeakLocation.Left
                        loc = New Point(r.Right, r.Top)
                    Case Else
                        loc = New Point(r.Left, r.Bottom)
                End Select
                If AssociatedControl.Width > 400 AndAlso AssociatedControl.Height > 200 Then
                    ' a big control (a grid): open at the pointer
                    loc = Cursor.Position
                End If
            ElseIf PreferredMode = GssLibrary.Lookup.PreferredModes.Docked AndAlso owner IsNot Nothing Then
                Dim r = owner.RectangleToScreen(owner.ClientRectangle)
                _window.Height = Math.Max(_window.MinimumSize.Height, r.Height)
                loc = New Point(r.Right - _window.Width, r.Top)
            ElseIf owner IsNot Nothing Then
                loc = New Point(owner.Left + (owner.Width - _window.Width) \ 2, owner.Top + (owner.Height - _window.Height) \ 2)
            Else
                loc = New Point(scr.Left + (scr.Width - _window.Width) \ 2, scr.Top + (scr.Height - _window.Height) \ 2)
            End If
            loc.X = Math.Max(scr.Left, Math.Min(loc.X, scr.Right - _window.Width))
            loc.Y = Math.Max(scr.Top, Math.Min(loc.Y, scr.Bottom - _window.Height))
            _window.Location = loc
        End Sub

        ''' <summary>Closes the list window.</summary>
        Public Sub HideLookup()
            If _window IsNot Nothing AndAlso Not _window.IsDisposed Then _window.Hide()
        End Sub

        ''' <summary>Chooses rows (indexes in DataTable) as the user does: raises SelectionMade and closes unless StayOpen.</summary>
        Public Sub MakeSelection(ParamArray rowIndexes() As Integer)
            If _table Is Nothing OrElse rowIndexes Is Nothing OrElse rowIndexes.Length = 0 Then Return
            Dim rows As New List(Of GssLookupReturnRow)
            Dim objs As New List(Of Object)
            For Each i In rowIndexes
                If i < 0 OrElse i >= _table.Rows.Count Then Continue For
                Dim r = _table.Rows(i)
                Dim row As New GssLookupReturnRow
                For Each c As DataColumn In _table.Columns
                    row.Add(New GssLookupReturnCell(If(IsDBNull(r(c)), Nothing, r(c))))
                Next
                rows.Add(row)
                objs.Add(If(_objects IsNot Nothing AndAlso i < _objects.Count, _objects(i), r))
                If Not Multiselect Then Exit For
            Next
            If rows.Count = 0 Then Return
            If Not StayOpen Then HideLookup()
            RaiseEvent SelectionMade(Me, New GssLookupReturnEventArgs(rows, objs))
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _window IsNot Nothing AndAlso Not _window.IsDisposed Then _window.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>The lookup's window: a filter box, the list, Select / Close and the keep-open check.</summary>
        Friend Class LookupWindow
            Inherits Form

            Private ReadOnly _owner As GssLookupControl
            Private ReadOnly _filter As TextBox
            Private ReadOnly _grid As DataGridView
            Private ReadOnly _keepOpen As CheckBox
            Private ReadOnly _lblCount As Label

            Friend Sub New(owner As GssLookupControl)
                _owner = owner
                Text = If(String.IsNullOrEmpty(owner.Title), "Lookup", owner.Title)
                Name = "LookupWindow"
                StartPosition = FormStartPosition.Manual
                ShowInTaskbar = False
                FormBorderStyle = FormBorderStyle.SizableToolWindow
                KeyPreview = True
                Size = New Size(520, 380)
                MinimumSize = New Size(300, 200)

                Dim top As New Panel With {.Dock = DockStyle.Top, .Height = 30, .Padding = New Padding(4)}
                Dim lbl As New Label With {.Text = "Filter:", .Dock = DockStyle.Left, .Width = 40, .TextAlign = ContentAlignment.MiddleLeft}
                _filter = New TextBox With {.Name = "txtFilter", .Dock = DockStyle.Fill}
                top.Controls.Add(_filter)
                top.Controls.Add(lbl)

                _grid = New DataGridView With {.Name = "dgvLookup", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                    .AllowUserToDeleteRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .RowHeadersVisible = False,
                    .MultiSelect = owner.Multiselect, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill, .BackgroundColor = SystemColors.Window}

                Dim bottom As New Panel With {.Dock = DockStyle.Bottom, .Height = 34, .Padding = New Padding(4)}
                Dim btnSelect As New Button With {.Name = "btnSelect", .Text = "Select", .Dock = DockStyle.Right, .Width = 80}
                Dim btnClose As New Button With {.Name = "btnClose", .Text = "Close", .Dock = DockStyle.Right, .Width = 80}
                _keepOpen = New CheckBox With {.Name = "chkKeepOpen", .Text = If(String.IsNullOrEmpty(owner.CustomKeepOpenToggleCaption), "Keep Lookup Open", owner.CustomKeepOpenToggleCaption),
                    .Dock = DockStyle.Left, .Width = 150, .Visible = owner.ShowKeepOpenToggle}
                _lblCount = New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft}
                bottom.Controls.Add(_lblCount)
                bottom.Controls.Add(_keepOpen)
                bottom.Controls.Add(btnClose)
                bottom.Controls.Add(btnSelect)

                Controls.Add(_grid)
                Controls.Add(bottom)
                Controls.Add(top)

                AddHandler _filter.TextChanged, Sub(s, e) ApplyFilter()
                AddHandler _filter.KeyDown, AddressOf FilterKeyDown
                AddHandler _grid.CellDoubleClick, Sub(s, e) If e.RowIndex >= 0 Then ChooseSelected()
                AddHandler _grid.KeyDown, AddressOf GridKeyDown
                AddHandler btnSelect.Click, Sub(s, e) ChooseSelected()
                AddHandler btnClose.Click, Sub(s, e) Hide()
                AddHandler _keepOpen.CheckedChanged, Sub(s, e) _owner.StayOpen = _keepOpen.Checked
            End Sub

            Friend Sub FocusFilter()
                _filter.Focus()
                _filter.SelectAll()
            End Sub

            ''' <summary>Rebuilds the columns and rows from the lookup's table.</summary>
            Friend Sub Fill()
                Text = If(String.IsNullOrEmpty(_owner.Title), "Lookup", _owner.Title)
                _keepOpen.Checked = _owner.StayOpen
                _grid.MultiSelect = _owner.Multiselect
                _grid.Columns.Clear()
                Dim t = _owner._table
                If t Is Nothing Then
                    _lblCount.Text = "No rows."
                    Return
                End If
                Dim dts = TryCast(_owner.LookupBasisSettings, GssLibrary.Lookup.GssLookupPopulateFromDataTableSettings)
                Dim shown As New List(Of DataColumn)
                If dts IsNot Nothing AndAlso dts.ColumnIndices.Count > 0 Then
                    shown = t.Columns.Cast(Of DataColumn).Where(Function(c) dts.ColumnIndices.ContainsKey(c.ColumnName)).
                        OrderBy(Function(c) dts.ColumnIndices(c.ColumnName)).ToList()
                End If
                If shown.Count = 0 Then shown = t.Columns.Cast(Of DataColumn).ToList()
                For Each c In shown
                    Dim caption = c.Caption
                    If dts IsNot Nothing AndAlso dts.ColumnNames.ContainsKey(c.ColumnName) Then caption = dts.ColumnNames(c.ColumnName)
                    Dim gc As New DataGridViewTextBoxColumn With {.Name = c.ColumnName, .HeaderText = caption, .Tag = c.Ordinal, .SortMode = DataGridViewColumnSortMode.Automatic}
                    _grid.Columns.Add(gc)
                Next
                ApplyFilter()
            End Sub

            Private Sub ApplyFilter()
                Dim t = _owner._table
                _grid.Rows.Clear()
                If t Is Nothing OrElse _grid.Columns.Count = 0 Then Return
                Dim f = _filter.Text.Trim()
                For i = 0 To t.Rows.Count - 1
                    Dim r = t.Rows(i)
                    Dim vals(_grid.Columns.Count - 1) As Object
                    Dim match = (f = "")
                    For j = 0 To _grid.Columns.Count - 1
                        Dim v = r(CInt(_grid.Columns(j).Tag))
                        vals(j) = If(IsDBNull(v), "", v)
                    Next
                    If Not match Then
                        For Each c As DataColumn In t.Columns
                            If Not IsDBNull(r(c)) AndAlso r(c).ToString().IndexOf(f, StringComparison.OrdinalIgnoreCase) >= 0 Then
                                match = True
                                Exit For
                            End If
                        Next
                    End If
                    If Not match Then Continue For
                    Dim idx = _grid.Rows.Add(vals)
                    _grid.Rows(idx).Tag = i
                Next
                _lblCount.Text = $"{_grid.Rows.Count} of {t.Rows.Count}"
                If _grid.Rows.Count > 0 Then
                    _grid.ClearSelection()
                    _grid.Rows(0).Selected = True
                    _grid.CurrentCell = _grid.Rows(0).Cells(0)
                End If
            End Sub

            Private Sub ChooseSelected()
                Dim idx As New List(Of Integer)
                For Each r As DataGridViewRow In _grid.SelectedRows
                    idx.Add(CInt(r.Tag))
                Next
                If idx.Count = 0 AndAlso _grid.CurrentRow IsNot Nothing Then idx.Add(CInt(_grid.CurrentRow.Tag))
                idx.Sort()
                If idx.Count > 0 Then _owner.MakeSelection(idx.ToArray())
            End Sub

            Private Sub FilterKeyDown(sender As Object, e As KeyEventArgs)
                Select Case e.KeyCode
                    Case Keys.Enter
                        ChooseSelected()
                        e.Handled = True
                    Case Keys.Down
                        _grid.Focus()
                        e.Handled = True
                End Select
            End Sub

            Private Sub GridKeyDown(sender As Object, e As KeyEventArgs)
                If e.KeyCode = Keys.Enter Then
                    ChooseSelected()
                    e.Handled = True
                End If
            End Sub

            Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
                MyBase.OnKeyDown(e)
                If e.KeyCode = Keys.Escape Then Hide()
            End Sub

            Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
                ' closing only hides, so the lookup opens again quickly
                If e.CloseReason = CloseReason.UserClosing Then
                    e.Cancel = True
                    Hide()
                End If
                MyBase.OnFormClosing(e)
            End Sub
        End Class
    End Class

End Namespace
