' Stand-in for DevExpress XtraLayout items (DevExpress.XtraLayout, DevExpress.XtraLayout.Utils): BaseLayoutItem,
' LayoutControlItem (a Control with a text label), EmptySpaceItem, LayoutControlGroup (items and groups, a
' header with text, expand button and custom check buttons raising CustomButtonChecked/Unchecked), and the
' enums/structures the designer code sets. Items are bindable components (DataBindings on Enabled etc.).
' The LayoutControl (LayoutControl.vb) arranges and draws them.
Imports System.ComponentModel
Imports DevExpress.XtraLayout.Utils

Namespace DevExpress.XtraLayout.Utils

    Public Enum LayoutVisibility
        Always = 0
        Never = 1
        OnlyInCustomization = 2
        OnlyInRuntime = 3
    End Enum

    ''' <summary>Inner/outer space of a layout item (left, right, top, bottom as in the designer code).</summary>
    Public Structure Padding
        Public Sub New(all As Integer)
            Left = all : Right = all : Top = all : Bottom = all
        End Sub
        Public Sub New(left As Integer, right As Integer, top As Integer, bottom As Integer)
            Me.Left = left : Me.Right = right : Me.Top = top : Me.Bottom = bottom
        End Sub
        Public Property Left As Integer
        Public Property Right As Integer
        Public Property Top As Integer
        Public Property Bottom As Integer
        Public Property All As Integer
            Get
                Return If(Left = Right AndAlso Left = Top AndAlso Left = Bottom, Left, -1)
            End Get
            Set(value As Integer)
                Left = value : Right = value : Top = value : Bottom = value
            End Set
        End Property
        Public ReadOnly Property Width As Integer
            Get
                Return Left + Right
            End Get
        End Property
        Public ReadOnly Property Height As Integer
            Get
                Return Top + Bottom
            End Get
        End Property
        Public Shared ReadOnly Empty As New Padding(0)
    End Structure

End Namespace

Namespace DevExpress.XtraLayout

    Public Enum TextAlignModeItem
        UseParentOptions = 0
        AutoSize = 1
        CustomSize = 2
    End Enum

    Public Enum TextAlignModeGroup
        UseParentOptions = 0
        AlignLocal = 1
        AutoSize = 3
        CustomSize = 4
    End Enum

    Public Enum SizeConstraintsType
        [Default] = 0
        Custom = 2
    End Enum

    Public Class OptionsItemText
        Public Property TextAlignMode As TextAlignModeGroup = TextAlignModeGroup.UseParentOptions
        Public Property TextToControlDistance As Integer = 5
    End Class

    ''' <summary>Where an item lies after layout (BoundsRelativeToControl: in LayoutControl coordinates).</summary>
    Public Class BaseLayoutItemViewInfo
        Friend Sub New(owner As BaseLayoutItem)
            Me.Owner = owner
        End Sub
        Public ReadOnly Property Owner As BaseLayoutItem
        Public ReadOnly Property BoundsRelativeToControl As Rectangle
            Get
                Dim b = Owner.LaidOutBounds
                If b.IsEmpty Then Return New Rectangle(Owner.DesignLocationInControl(), Owner.Size)
                Return b
            End Get
        End Property
    End Class

    Public Class BaseLayoutItem
        Inherits Component
        Implements IBindableComponent
        Implements ISupportInitialize

        Private _text As String = ""
        Private _visibility As LayoutVisibility = LayoutVisibility.Always
        Private _enabled As Boolean = True
        Private _textVisible As Boolean = True
        Private _size As Size = New Size(100, 24)
        Private _location As Point
        Private _bindingContext As BindingContext
        Private _dataBindings As ControlBindingsCollection
        Private _bindingsRead As Boolean
        Friend LaidOutBounds As Rectangle
        Friend _parent As LayoutControlGroup
        Friend _owner As LayoutControl

        Public Event TextChanged As EventHandler

        Public Sub New()
            ViewInfo = New BaseLayoutItemViewInfo(Me)
        End Sub

        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property CustomizationFormText As String = ""
        Public Property AllowHotTrack As Boolean = True
        Public Property ShowInCustomizationForm As Boolean = True
        Public Property TextAlignMode As TextAlignModeItem = TextAlignModeItem.UseParentOptions
        Public Property TextLocation As DevExpress.Utils.Locations
        Public Property TextToControlDistance As Integer = 5
        Public Property TextSize As Size
        Public Property MinSize As Size
        Public Property MaxSize As Size
        Public Property SizeConstraintsType As SizeConstraintsType
        Public Property Padding As New Utils.Padding(2)
        Public Property Spacing As New Utils.Padding(0)
        Public Property ImageOptions As New DevExpress.Utils.ImageOptions()
        Public ReadOnly Property AppearanceItemCaption As New DevExpress.Utils.AppearanceObject()
        Public ReadOnly Property ViewInfo As BaseLayoutItemViewInfo

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                RaiseEvent TextChanged(Me, EventArgs.Empty)
                Invalidate(True)
            End Set
        End Property

        Public Property TextVisible As Boolean
            Get
                Return _textVisible
            End Get
            Set(value As Boolean)
                _textVisible = value
                Invalidate(True)
            End Set
        End Property

        ''' <summary>Always shows the item (and a group's contents); Never / OnlyInCustomization hide it.</summary>
        Public Property Visibility As LayoutVisibility
            Get
                Return _visibility
            End Get
            Set(value As LayoutVisibility)
                If _visibility = value Then Return
                _visibility = value
                Invalidate(True)
            End Set
        End Property

        ''' <summary>Enabled state; a disabled group disables everything inside it.</summary>
        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                If _enabled = value Then Return
                _enabled = value
                Invalidate(False)
            End Set
        End Property

        ''' <summary>True when the item and all groups above it are shown (and those groups are expanded).</summary>
        Public ReadOnly Property Visible As Boolean
            Get
                If _visibility <> LayoutVisibility.Always AndAlso _visibility <> LayoutVisibility.OnlyInRuntime Then Return False
                If _parent Is Nothing Then Return True
                Return _parent.Visible AndAlso _parent.Expanded
            End Get
        End Property

        Friend ReadOnly Property EffectiveEnabled As Boolean
            Get
                If Not _enabled Then Return False
                If _parent Is Nothing Then Return True
                Return _parent.EffectiveEnabled
            End Get
        End Property

        Friend ReadOnly Property IsShown As Boolean
            Get
                Return _visibility = LayoutVisibility.Always OrElse _visibility = LayoutVisibility.OnlyInRuntime
            End Get
        End Property

        Public Property Location As Point
            Get
                Return _location
            End Get
            Set(value As Point)
                _location = value
                Invalidate(True)
            End Set
        End Property

        ''' <summary>The designer size; after layout, Width/Height report the laid-out size (0 when hidden).</summary>
        Public Property Size As Size
            Get
                Return _size
            End Get
            Set(value As Size)
                _size = value
                Invalidate(True)
            End Set
        End Property

        Public Property Width As Integer
            Get
                If Owner IsNot Nothing AndAlso Owner.IsLaidOut Then Return If(Visible, LaidOutBounds.Width, 0)
                Return _size.Width
            End Get
            Set(value As Integer)
                Size = New Size(value, _size.Height)
            End Set
        End Property

        Public Property Height As Integer
            Get
                If Owner IsNot Nothing AndAlso Owner.IsLaidOut Then Return If(Visible, LaidOutBounds.Height, 0)
                Return _size.Height
            End Get
            Set(value As Integer)
                Size = New Size(_size.Width, value)
            End Set
        End Property

        Public ReadOnly Property Bounds As Rectangle
            Get
                Return New Rectangle(_location, _size)
            End Get
        End Property

        Public ReadOnly Property X As Integer
            Get
                Return _location.X
            End Get
        End Property

        Public ReadOnly Property Y As Integer
            Get
                Return _location.Y
            End Get
        End Property

        Public ReadOnly Property Parent As LayoutControlGroup
            Get
                Return _parent
            End Get
        End Property

        Public Property Owner As LayoutControl
            Get
                If _owner IsNot Nothing Then Return _owner
                If _parent IsNot Nothing Then Return _parent.Owner
                Return Nothing
            End Get
            Set(value As LayoutControl)
                _owner = value
            End Set
        End Property

        Friend Function DesignLocationInControl() As Point
            Dim p = _location
            Dim g = _parent
            While g IsNot Nothing
                p.Offset(g.Location)
                g = g._parent
            End While
            Return p
        End Function

        Protected Sub Invalidate(relayout As Boolean)
            Owner?.OnItemChanged(relayout)
        End Sub

        ''' <summary>
        ''' Both BeginInit and EndInit are empty in this stub, so every property set between them
        ''' calls Invalidate and relays out at once. In DevExpress, this pair holds back updates
        ''' until EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

#Region "IBindableComponent"
        ''' <summary>The item's own BindingContext (made on first use, so bindings are live at once).</summary>
        <Browsable(False)>
        Public Property BindingContext As BindingContext Implements IBindableComponent.BindingContext
            Get
                If _bindingContext Is Nothing Then _bindingContext = New BindingContext()
                Return _bindingContext
            End Get
            Set(value As BindingContext)
                _bindingContext = value
            End Set
        End Property

        ''' <summary>When the LayoutControl is first put on a form, the bindings read their values again, so
        ''' Format/Parse handlers attached after DataBindings.Add apply (as a control's bindings activate then).</summary>
        Friend Sub OnOwnerBindingContextChanged()
            If _bindingsRead OrElse _dataBindings Is Nothing OrElse _dataBindings.Count = 0 Then Return
            _bindingsRead = True
            For Each b As Binding In _dataBindings
                Try
                    b.ReadValue()
                Catch ex As Exception
                    Trace.WriteLine("Layout stand-in: binding value not read: " & ex.Message)
                End Try
            Next
        End Sub

        <Browsable(False)>
        Public ReadOnly Property DataBindings As ControlBindingsCollection Implements IBindableComponent.DataBindings
            Get
                If _dataBindings Is Nothing Then _dataBindings = New ControlBindingsCollection(Me)
                Return _dataBindings
            End Get
        End Property
#End Region

        Public Overrides Function ToString() As String
            Return If(Name <> "", Name, Text)
        End Function
    End Class

    ''' <summary>A layout item holding one control, with a text label (left of it, or above with TextLocation Top).</summary>
    Public Class LayoutControlItem
        Inherits BaseLayoutItem

        Private _control As Control
        Private _controlAlignment As ContentAlignment = ContentAlignment.MiddleCenter
        Friend ControlAlignmentSet As Boolean

        Public Sub New()
        End Sub

        Public Sub New(owner As LayoutControl, control As Control)
            Me.Owner = owner
            Me.Control = control
        End Sub

        Public Property Control As Control
            Get
                Return _control
            End Get
            Set(value As Control)
                _control = value
                If value IsNot Nothing AndAlso Owner IsNot Nothing AndAlso value.Parent IsNot Owner Then Owner.Controls.Add(value)
                Invalidate(True)
            End Set
        End Property

        Public Property ControlAlignment As ContentAlignment
            Get
                Return _controlAlignment
            End Get
            Set(value As ContentAlignment)
                _controlAlignment = value
                ControlAlignmentSet = True
                Invalidate(True)
            End Set
        End Property

    End Class

    ''' <summary>Blank space in a layout.</summary>
    Public Class EmptySpaceItem
        Inherits BaseLayoutItem
        Public Sub New()
            TextVisible = False
        End Sub
    End Class

    Public Class LayoutGroupItemCollection
        Inherits DevExpress.Utils.ItemList(Of BaseLayoutItem)

        Private ReadOnly _group As LayoutControlGroup

        Friend Sub New(group As LayoutControlGroup)
            _group = group
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BaseLayoutItem)
            If item._parent IsNot Nothing AndAlso item._parent IsNot _group Then item._parent.Items.Remove(item)
            MyBase.InsertItem(index, item)
            item._parent = _group
            _group.OnItemsChanged(item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item = Me(index)
            MyBase.RemoveItem(index)
            item._parent = Nothing
            _group.OnItemsChanged(item)
        End Sub
    End Class

    ''' <summary>The custom header buttons of a group.</summary>
    Public Class GroupBoxButtonCollection
        Inherits DevExpress.Utils.ItemList(Of DevExpress.XtraEditors.ButtonPanel.IBaseButton)

        Private ReadOnly _group As LayoutControlGroup

        Friend Sub New(group As LayoutControlGroup)
            _group = group
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As DevExpress.XtraEditors.ButtonPanel.IBaseButton)
            MyBase.InsertItem(index, item)
            _group.OnHeaderButtonAdded(item)
        End Sub
    End Class

    ''' <summary>A group of items and groups with an optional header (text, expand button, custom check buttons).</summary>
    Public Class LayoutControlGroup
        Inherits BaseLayoutItem

        Private _expanded As Boolean = True
        Private _groupBordersVisible As Boolean = True
        Private ReadOnly _knownChecked As New Dictionary(Of DevExpress.XtraEditors.ButtonPanel.BaseButtonProperties, Boolean)

        Public Event CustomButtonChecked(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs)
        Public Event CustomButtonUnchecked(sender As Object, e As DevExpress.XtraBars.Docking2010.BaseButtonEventArgs)

        Public Sub New()
            Items = New LayoutGroupItemCollection(Me)
            CustomHeaderButtons = New GroupBoxButtonCollection(Me)
            Padding = New Utils.Padding(5)
            Text = ""
        End Sub

        Public ReadOnly Property Items As LayoutGroupItemCollection
        Public ReadOnly Property CustomHeaderButtons As GroupBoxButtonCollection
        Public ReadOnly Property OptionsItemText As New OptionsItemText()
        Public ReadOnly Property AppearanceGroup As New DevExpress.Utils.AppearanceObject()
        Public Property GroupStyle As DevExpress.Utils.GroupStyle
        Public Property HeaderButtonsLocation As DevExpress.Utils.GroupElementLocation
        Public Property EnableIndentsWithoutBorders As DevExpress.Utils.DefaultBoolean = DevExpress.Utils.DefaultBoolean.Default
        Public Property ExpandButtonVisible As Boolean
        Public Property ExpandOnDoubleClick As Boolean

        Public Property GroupBordersVisible As Boolean
            Get
                Return _groupBordersVisible
            End Get
            Set(value As Boolean)
                _groupBordersVisible = value
                Invalidate(True)
            End Set
        End Property

        ''' <summary>False shows only the header; the contents are hidden.</summary>
        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                If _expanded = value Then Return
                _expanded = value
                Invalidate(True)
            End Set
        End Property

        ''' <summary>True when the header (text, expand button or custom buttons) is drawn.</summary>
        Friend ReadOnly Property ShowsHeader As Boolean
            Get
                Return _groupBordersVisible AndAlso (TextVisible OrElse ExpandButtonVisible OrElse CustomHeaderButtons.Count > 0)
            End Get
        End Property

        Friend Sub OnItemsChanged(item As BaseLayoutItem)
            If Owner IsNot Nothing Then Owner.OnItemAttached(item)
            Invalidate(True)
        End Sub

        Friend Sub OnHeaderButtonAdded(b As DevExpress.XtraEditors.ButtonPanel.IBaseButton)
            Dim props = b.Properties
            _knownChecked(props) = props.Checked
            AddHandler props.Changed, Sub(s, e) OnHeaderButtonChanged(b)
            Invalidate(True)
        End Sub

        ''' <summary>A header button's Checked changed (by a click or from code): CustomButtonChecked/Unchecked.</summary>
        Private Sub OnHeaderButtonChanged(b As DevExpress.XtraEditors.ButtonPanel.IBaseButton)
            Dim props = b.Properties
            Dim was As Boolean
            _knownChecked.TryGetValue(props, was)
            Owner?.SyncHeaderButton(Me, b)
            If was = props.Checked Then Return
            _knownChecked(props) = props.Checked
            Dim e As New DevExpress.XtraBars.Docking2010.BaseButtonEventArgs(b)
            If props.Checked Then
                RaiseEvent CustomButtonChecked(Me, e)
            Else
                RaiseEvent CustomButtonUnchecked(Me, e)
            End If
        End Sub

        ''' <summary>All items below this group (depth first).</summary>
        Friend Iterator Function Descendants() As IEnumerable(Of BaseLayoutItem)
            For Each it In Items
                Yield it
                Dim g = TryCast(it, LayoutControlGroup)
                If g IsNot Nothing Then
                    For Each d In g.Descendants()
                        Yield d
                    Next
                End If
            Next
        End Function
    End Class

End Namespace
