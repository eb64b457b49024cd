' Stand-in for DevExpress.XtraEditors.Controls / .Mask / .ViewInfo / .ButtonPanel / .ButtonsPanelControl:
' editor buttons, their collections and event args, enums, mask settings, button hit-testing for grid cells,
' and the custom header buttons of layout groups.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors.Controls

    Public Enum ButtonPredefines
        Glyph = 0
        Close = 1
        Right = 2
        Left = 3
        Up = 4
        Down = 5
        Ellipsis = 6
        Combo = 7
        SpinUp = 8
        SpinDown = 9
        SpinRight = 10
        SpinLeft = 11
        OK = 12
        Plus = 13
        Minus = 14
        Redo = 15
        Undo = 16
        Delete = 17
        Separator = 18
        DropDown = 19
        Search = 20
        Clear = 21
    End Enum

    Public Enum BorderStyles
        [Default] = 0
        NoBorder = 1
        Simple = 2
        Flat = 3
    End Enum

    Public Enum TextEditStyles
        Standard = 0
        DisableTextEditor = 1
        HideTextEditor = 2
    End Enum

    Public Enum PaintStyles
        [Default] = 0
        Light = 1
    End Enum

    Public Enum GlyphAlignment
        [Default] = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum

    ''' <summary>Image options of an editor button.</summary>
    Public Class EditorButtonImageOptions
        Inherits ImageOptions
        Public Property Location As DevExpress.XtraEditors.ImageLocation
    End Class

    ''' <summary>A button shown inside a button editor (or an editor cell of a grid).</summary>
    Public Class EditorButton
        Private _visible As Boolean = True
        Private _enabled As Boolean = True
        Private _caption As String = ""

        Public Event Changed As EventHandler

        Public Sub New()
            Me.New(ButtonPredefines.Ellipsis)
        End Sub

        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub

        Public Sub New(kind As ButtonPredefines, caption As String)
            Me.Kind = kind
            _caption = If(caption, "")
        End Sub

        ' Designer form: kind, caption, width, enabled, visible, isLeft, imageOptions, shortcut,
        ' appearance (normal, hovered, pressed, disabled), tool tip, tag, super tip, tool tip anchor.
        Public Sub New(kind As ButtonPredefines, caption As String, width As Integer, enabled As Boolean, visible As Boolean, isLeft As Boolean,
                       imageOptions As EditorButtonImageOptions, shortcut As KeyShortcut,
                       appearance As AppearanceObject, appearanceHovered As AppearanceObject, appearancePressed As AppearanceObject, appearanceDisabled As AppearanceObject,
                       toolTip As String, tag As Object, superTip As Object, toolTipAnchor As ToolTipAnchor)
            Me.Kind = kind
            _caption = If(caption, "")
            Me.Width = width
            _enabled = enabled
            _visible = visible
            Me.IsLeft = isLeft
            If imageOptions IsNot Nothing Then Me.ImageOptions = imageOptions
            Me.Shortcut = shortcut
            If appearance IsNot Nothing Then Me.Appearance = appearance
            If appearanceHovered IsNot Nothing Then Me.AppearanceHovered = appearanceHovered
            If appearancePressed IsNot Nothing Then Me.AppearancePressed = appearancePressed
            If appearanceDisabled IsNot Nothing Then Me.AppearanceDisabled = appearanceDisabled
            Me.ToolTip = toolTip
            Me.Tag = tag
            Me.SuperTip = TryCast(superTip, SuperToolTip)
            Me.ToolTipAnchor = toolTipAnchor
        End Sub

        Public Property Kind As ButtonPredefines
        ''' <summary>
        ''' A width of -1 or 0 makes ButtonEditViewInfo use its fixed ButtonWidth of 20 pixels,
        ''' whereas DevExpress sizes such a button from the current skin.
        ''' </summary>
        Public Property Width As Integer = -1
        Public Property IsLeft As Boolean
        Public Property ImageOptions As New EditorButtonImageOptions()
        Public Property Shortcut As KeyShortcut
        Public Property Appearance As AppearanceObject = New SerializableAppearanceObject()
        Public Property AppearanceHovered As AppearanceObject = New SerializableAppearanceObject()
        Public Property AppearancePressed As AppearanceObject = New SerializableAppearanceObject()
        Public Property AppearanceDisabled As AppearanceObject = New SerializableAppearanceObject()
        Public Property ToolTip As String
        Public Property Tag As Object
        Public Property SuperTip As SuperToolTip
        Public Property ToolTipAnchor As ToolTipAnchor
        Public Property Index As Integer

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                OnChanged()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                OnChanged()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                OnChanged()
            End Set
        End Property

        ''' <summary>Text drawn on the button: the caption, else a sign for the kind.</summary>
        Public Function GetDisplayText() As String
            If _caption <> "" Then Return _caption
            Select Case Kind
                Case ButtonPredefines.Combo, ButtonPredefines.DropDown, ButtonPredefines.Down, ButtonPredefines.SpinDown : Return "▼"
                Case ButtonPredefines.Up, ButtonPredefines.SpinUp : Return "▲"
                Case ButtonPredefines.Delete, ButtonPredefines.Close, ButtonPredefines.Clear : Return "×"
                Case ButtonPredefines.Plus : Return "+"
                Case ButtonPredefines.Minus : Return "-"
                Case ButtonPredefines.OK : Return "OK"
                Case ButtonPredefines.Left, ButtonPredefines.SpinLeft : Return "<"
                Case ButtonPredefines.Right, ButtonPredefines.SpinRight : Return ">"
                Case Else : Return "…"
            End Select
        End Function

        Protected Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class EditorButtonCollection
        Inherits DevExpress.Utils.ItemList(Of EditorButton)

        Public Event CollectionChanged As EventHandler

        Public Function VisibleCount() As Integer
            Return Me.Where(Function(b) b.Visible).Count()
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As EditorButton)
            MyBase.InsertItem(index, item)
            Renumber()
            AddHandler item.Changed, AddressOf ItemChanged
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            RemoveHandler Me(index).Changed, AddressOf ItemChanged
            MyBase.RemoveItem(index)
            Renumber()
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub ClearItems()
            For Each b In Me
                RemoveHandler b.Changed, AddressOf ItemChanged
            Next
            MyBase.ClearItems()
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As EditorButton)
            MyBase.SetItem(index, item)
            Renumber()
            AddHandler item.Changed, AddressOf ItemChanged
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub Renumber()
            For i = 0 To Count - 1
                Me(i).Index = i
            Next
        End Sub

        Private Sub ItemChanged(sender As Object, e As EventArgs)
            RaiseEvent CollectionChanged(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ButtonPressedEventArgs
        Inherits EventArgs
        Public Sub New(button As EditorButton)
            Me.Button = button
        End Sub
        Public ReadOnly Property Button As EditorButton
    End Class

    Public Delegate Sub ButtonPressedEventHandler(sender As Object, e As ButtonPressedEventArgs)

    ''' <summary>Raised before an editor's value changes; setting Cancel keeps the old value.</summary>
    Public Class ChangingEventArgs
        Inherits CancelEventArgs
        Public Sub New(oldValue As Object, newValue As Object)
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub
        Public Sub New(oldValue As Object, newValue As Object, cancel As Boolean)
            MyBase.New(cancel)
            Me.OldValue = oldValue
            Me.NewValue = newValue
        End Sub
        Public ReadOnly Property OldValue As Object
        Public Property NewValue As Object
    End Class

    Public Delegate Sub ChangingEventHandler(sender As Object, e As ChangingEventArgs)

    ''' <summary>The items of a combo box editor.</summary>
    Public Class ComboBoxItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of Object)

        Public Sub AddRange(items As Object())
            For Each i In items
                Add(i)
            Next
        End Sub

        Public Sub AddRange(items As IEnumerable)
            For Each i In items
                Add(i)
            Next
        End Sub

        ''' <summary>
        ''' BeginUpdate and EndUpdate do nothing here, whereas in DevExpress they hold back
        ''' item-change notifications until EndUpdate.
        ''' </summary>
        Public Sub BeginUpdate()
        End Sub

        Public Sub EndUpdate()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Mask

    Public Enum MaskType
        None = 0
        DateTime = 1
        Numeric = 3
        RegEx = 4
        Regular = 5
        Simple = 6
        TimeSpan = 7
        Custom = 8
    End Enum

    ''' <summary>Input mask of a text editor. A Numeric mask lets only numbers be typed.</summary>
    Public Class MaskProperties
        Public Event Changed As EventHandler
        Private _maskType As MaskType
        Private _editMask As String = ""

        Public Property MaskType As MaskType
            Get
                Return _maskType
            End Get
            Set(value As MaskType)
                _maskType = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property EditMask As String
            Get
                Return _editMask
            End Get
            Set(value As String)
                _editMask = If(value, "")
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property PlaceHolder As Char = "_"c

        ''' <summary>True when the typed character may go in under this mask.</summary>
        Public Function AcceptsChar(c As Char) As Boolean
            If Char.IsControl(c) Then Return True
            Select Case _maskType
                Case MaskType.Numeric
                    Dim sep = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
                    If Char.IsDigit(c) OrElse c = "-"c Then Return True
                    ' Masks such as "n0" or "d" take whole numbers only.
                    Dim m = _editMask.ToLowerInvariant()
                    If m = "d" OrElse m = "n0" OrElse m = "f0" OrElse m.StartsWith("d") Then Return False
                    Return sep.Contains(c)
                Case Else
                    Return True
            End Select
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraEditors.ViewInfo

    ''' <summary>Hit information of one editor button.</summary>
    Public Class EditorButtonObjectInfoArgs
        Public Sub New(button As DevExpress.XtraEditors.Controls.EditorButton, bounds As Rectangle)
            Me.Button = button
            Me.Bounds = bounds
        End Sub
        Public ReadOnly Property Button As DevExpress.XtraEditors.Controls.EditorButton
        Public ReadOnly Property Bounds As Rectangle
    End Class

    Public Class BaseEditViewInfo
        Public Sub New(item As DevExpress.XtraEditors.Repository.RepositoryItem, bounds As Rectangle)
            Me.Item = item
            Me.Bounds = bounds
        End Sub
        Public ReadOnly Property Item As DevExpress.XtraEditors.Repository.RepositoryItem
        ''' <summary>Bounds of the editor, relative to its own top-left corner (0,0 = the value rectangle).</summary>
        Public Property Bounds As Rectangle
        Public Property EditValue As Object
    End Class

    ''' <summary>Layout of a button editor (e.g. a grid cell with a RepositoryItemButtonEdit): visible buttons are
    ''' placed from the right edge (left-side buttons from the left edge), ButtonWidth pixels each; with
    ''' HideTextEditor the buttons share the whole width. Grid cells use the same layout to draw the buttons.</summary>
    Public Class ButtonEditViewInfo
        Inherits BaseEditViewInfo

        Public Const ButtonWidth As Integer = 20

        Public Sub New(item As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit, bounds As Rectangle)
            MyBase.New(item, bounds)
        End Sub

        Public Function GetButtonInfos() As List(Of EditorButtonObjectInfoArgs)
            Dim res As New List(Of EditorButtonObjectInfoArgs)
            Dim be = TryCast(Item, DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit)
            If be Is Nothing Then Return res
            Dim vis = be.Buttons.Where(Function(b) b.Visible).ToList()
            If vis.Count = 0 Then Return res
            Dim r = Bounds
            If be.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor Then
                Dim w = Math.Max(1, r.Width \ vis.Count)
                For i = 0 To vis.Count - 1
                    res.Add(New EditorButtonObjectInfoArgs(vis(i), New Rectangle(r.X + i * w, r.Y, If(i = vis.Count - 1, r.Width - i * w, w), r.Height)))
                Next
                Return res
            End If
            Dim right = r.Right
            Dim left = r.X
            For Each b In vis
                Dim w = If(b.Width > 0, b.Width, ButtonWidth)
                If b.IsLeft Then
                    res.Add(New EditorButtonObjectInfoArgs(b, New Rectangle(left, r.Y, w, r.Height)))
                    left += w
                Else
                    right -= w
                    res.Add(New EditorButtonObjectInfoArgs(b, New Rectangle(right, r.Y, w, r.Height)))
                End If
            Next
            Return res
        End Function

        ''' <summary>The button under the point (relative to the editor's value rectangle), or Nothing.</summary>
        Public Function ButtonInfoByPoint(pt As Point) As EditorButtonObjectInfoArgs
            For Each bi In GetButtonInfos()
                If bi.Bounds.Contains(pt) Then Return bi
            Next
            Return Nothing
        End Function
    End Class

End Namespace

Namespace DevExpress.XtraEditors.ButtonPanel

    ''' <summary>Properties of a panel button (e.g. a layout group's custom header button).
    ''' CheckedChanged is raised when Checked changes, so the owner can raise its own events.</summary>
    Public Class BaseButtonProperties
        Private _checked As Boolean
        Private _enabled As Boolean = True
        Private _visible As Boolean = True

        Public Event CheckedChanged As EventHandler
        Public Event Changed As EventHandler

        Public Property Caption As String = ""
        Public Property ToolTip As String = ""
        Public Property Tag As Object
        Public Property GroupIndex As Integer = -1
        Public Property UseCaption As Boolean
        Public Property IsLeft As Boolean
        Public Property Style As Object
        Public Property SuperTip As SuperToolTip
        Public Property ImageOptions As New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()

        Public Property Checked As Boolean
            Get
                Return _checked
            End Get
            Set(value As Boolean)
                If _checked = value Then Return
                _checked = value
                RaiseEvent CheckedChanged(Me, EventArgs.Empty)
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    Public Interface IBaseButton
        ReadOnly Property Properties As BaseButtonProperties
    End Interface

    Public Class BaseButton
        Implements IBaseButton

        Public ReadOnly Property Properties As BaseButtonProperties = New BaseButtonProperties() Implements IBaseButton.Properties

        Public Property Caption As String
            Get
                Return Properties.Caption
            End Get
            Set(value As String)
                Properties.Caption = value
            End Set
        End Property

        Public Property Checked As Boolean
            Get
                Return Properties.Checked
            End Get
            Set(value As Boolean)
                Properties.Checked = value
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return Properties.Enabled
            End Get
            Set(value As Boolean)
                Properties.Enabled = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return Properties.Visible
            End Get
            Set(value As Boolean)
                Properties.Visible = value
            End Set
        End Property

        Public ReadOnly Property ImageOptions As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions
            Get
                Return Properties.ImageOptions
            End Get
        End Property
    End Class

    Public Class BaseButtonEventArgs
        Inherits EventArgs
        Public Sub New(button As IBaseButton)
            Me.Button = button
        End Sub
        Public ReadOnly Property Button As IBaseButton
    End Class

End Namespace

Namespace DevExpress.XtraEditors.ButtonsPanelControl

    Public Class ButtonImageOptions
        Inherits ImageCollectionImageOptions
    End Class

    ''' <summary>A custom header button of a group box / layout group.</summary>
    Public Class GroupBoxButton
        Inherits DevExpress.XtraEditors.ButtonPanel.BaseButton

        Public Sub New()
        End Sub

        Public Sub New(caption As String)
            Me.Caption = caption
        End Sub

        ' Designer form: caption, useCaption, imageOptions, style (XtraBars.Docking2010.ButtonStyle), toolTip,
        ' width, enabled, superTip, visible, checked, isLeft (or useImage), tag, groupIndex.
        Public Sub New(caption As String, useCaption As Boolean, imageOptions As ButtonImageOptions, style As Object, toolTip As String,
                       width As Integer, enabled As Boolean, superTip As Object, visible As Boolean, checked As Boolean,
                       useImage As Boolean, tag As Object, groupIndex As Integer)
            ' The width argument and the useImage/isLeft argument are ignored here, so no width is
            ' kept and IsLeft stays False, whereas the DevExpress constructor applies them.
            Properties.Caption = caption
            Properties.UseCaption = useCaption
            If imageOptions IsNot Nothing Then Properties.ImageOptions = imageOptions
            Properties.Style = style
            Properties.ToolTip = toolTip
            Properties.Enabled = enabled
            Properties.SuperTip = TryCast(superTip, SuperToolTip)
            Properties.Visible = visible
            Properties.Checked = checked
            Properties.Tag = tag
            Properties.GroupIndex = groupIndex
        End Sub
    End Class

End Namespace
