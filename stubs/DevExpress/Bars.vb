' Stand-in for DevExpress XtraBars (BarManager, Bar, bar items, dock controls, PopupMenu): a bar shows its links as a
' Windows Forms ToolStrip inside the BarDockControl of its dock side; a PopupMenu shows as a ContextMenuStrip.
' ItemClick is raised with the BarManager as sender and the clicked link in PressedLink, as the callers expect.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraBars

    Public Enum BarItemVisibility
        Always = 0
        Never = 1
        ''' <summary>
        ''' OnlyInCustomizing (2) is absent here; DevExpress defines it between Never and
        ''' OnlyInRuntime.
        ''' </summary>
        OnlyInRuntime = 3
    End Enum

    Public Enum BarItemLinkAlignment
        [Default] = 0
        Left = 1
        Right = 2
        Near = 3
        Far = 4
    End Enum

    Public Enum BarButtonStyle
        [Default] = 0
        Check = 1
        DropDown = 2
        CheckDropDown = 3
    End Enum

    Public Enum BarDockStyle
        None = 0
        Left = 1
        Top = 2
        Right = 3
        Bottom = 4
        Standalone = 5
    End Enum

    Public Enum BarItemPaintStyle
        Standard = 0
        Caption = 1
    End Enum

    ' ---------------- Click arguments ----------------

    Public Class ItemClickEventArgs
        Inherits EventArgs
        Public Sub New(item As BarItem, link As BarItemLink)
            Me.Item = item
            Me.Link = link
        End Sub
        Public ReadOnly Property Item As BarItem
        Public ReadOnly Property Link As BarItemLink
    End Class

    Public Delegate Sub ItemClickEventHandler(sender As Object, e As ItemClickEventArgs)

    ' ---------------- Links ----------------

    ''' <summary>One appearance of an item on a bar or menu.</summary>
    Public Class BarItemLink
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
        Public Sub New(item As BarItem, beginGroup As Boolean)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub
        Public ReadOnly Property Item As BarItem
        Public Property BeginGroup As Boolean
        ''' <summary>The bar or popup menu showing the link.</summary>
        Public Property LinkedObject As Object
        Friend Property Separator As ToolStripSeparator
        Public ReadOnly Property Caption As String
            Get
                Return If(Item Is Nothing, "", Item.Caption)
            End Get
        End Property
        Public ReadOnly Property Visible As Boolean
            Get
                Return Item IsNot Nothing AndAlso Item.IsShown
            End Get
        End Property
        Public ReadOnly Property Manager As BarManager
            Get
                Return If(Item Is Nothing, Nothing, Item.Manager)
            End Get
        End Property
        ''' <summary>
        ''' Empty body, so SelectLink has no effect here, whereas DevExpress moves the keyboard
        ''' highlight to the link.
        ''' </summary>
        Public Sub Focus()
        End Sub
    End Class

    ''' <summary>Designer form of a link: the item and whether a separator comes before it.</summary>
    Public Class LinkPersistInfo
        Public Sub New()
        End Sub
        Public Sub New(item As BarItem)
            Me.Item = item
        End Sub
        Public Sub New(item As BarItem, beginGroup As Boolean)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub
        Public Property Item As BarItem
        Public Property BeginGroup As Boolean
        ''' <summary>
        ''' Visible is never read when BuildStrip or FillItems make the links, so a link set to
        ''' False still shows; in DevExpress it hides that link.
        ''' </summary>
        Public Property Visible As Boolean = True
    End Class

    Public Class LinksPersistInfoCollection
        Inherits DevExpress.Utils.ItemList(Of LinkPersistInfo)
        Friend Event Changed As EventHandler

        Protected Overrides Sub InsertItem(index As Integer, item As LinkPersistInfo)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As LinkPersistInfo)
            MyBase.SetItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    ' ---------------- Appearances / options ----------------

    Public Class BarItemAppearances
        Public ReadOnly Property Normal As New AppearanceObject()
        Public ReadOnly Property Pressed As New AppearanceObject()
        Public ReadOnly Property Disabled As New AppearanceObject()
    End Class

    ''' <summary>Image options of a bar item; changing the picture refreshes the shown item.</summary>
    Public Class BarItemImageOptions
        Inherits DevExpress.Utils.ImageOptions
        Friend Event Changed As EventHandler

        Public Shadows Property SvgImage As DevExpress.Utils.Svg.SvgImage
            Get
                Return MyBase.SvgImage
            End Get
            Set(value As DevExpress.Utils.Svg.SvgImage)
                MyBase.SvgImage = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Shadows Property Image As Image
            Get
                Return MyBase.Image
            End Get
            Set(value As Image)
                MyBase.Image = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    Public Class BarOptions
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DrawDragBorder As Boolean = True
        Public Property UseWholeRow As Boolean
        Public Property DisableClose As Boolean
        Public Property DisableCustomization As Boolean
        Public Property MultiLine As Boolean
    End Class

    ' ---------------- Items ----------------

    ''' <summary>A command of a bar manager. Shown through ToolStrip items (its "views"); changes of caption,
    ''' visibility, enabled state or picture are copied to every view.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class BarItem
        Inherits Component

        Private _caption As String = ""
        Private _enabled As Boolean = True
        Private _visibility As BarItemVisibility = BarItemVisibility.Always
        Private _alignment As BarItemLinkAlignment = BarItemLinkAlignment.Default
        Private _superTip As SuperToolTip
        Private ReadOnly _views As New List(Of ToolStripItem)
        Private ReadOnly _links As New List(Of BarItemLink)

        Public Event ItemClick As ItemClickEventHandler

        Public Sub New()
            AddHandler ImageOptions.Changed, Sub(s, e) UpdateViews()
        End Sub

        Public Property Name As String = ""
        Public Property Id As Integer = -1
        Public Property Tag As Object
        Public Property Description As String = ""
        Public Property Manager As BarManager
        ''' <summary>
        ''' PaintStyle, Width and Size are only stored here; DevExpress uses PaintStyle to decide
        ''' whether a link shows its caption, its image or both.
        ''' </summary>
        Public Property PaintStyle As BarItemPaintStyle
        Public Property Width As Integer
        Public Property Size As Size
        Public ReadOnly Property ImageOptions As New BarItemImageOptions()
        Public ReadOnly Property ItemAppearance As New BarItemAppearances()
        Public ReadOnly Property Appearance As AppearanceObject
            Get
                Return ItemAppearance.Normal
            End Get
        End Property

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                UpdateViews()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                UpdateViews()
            End Set
        End Property

        Public Property Visibility As BarItemVisibility
            Get
                Return _visibility
            End Get
            Set(value As BarItemVisibility)
                _visibility = value
                UpdateViews()
            End Set
        End Property

        Public Property Alignment As BarItemLinkAlignment
            Get
                Return _alignment
            End Get
            Set(value As BarItemLinkAlignment)
                _alignment = value
                UpdateViews()
            End Set
        End Property

        Public Property SuperTip As SuperToolTip
            Get
                Return _superTip
            End Get
            Set(value As SuperToolTip)
                _superTip = value
                UpdateViews()
            End Set
        End Property

        Public Property Glyph As Image
            Get
                Return ImageOptions.Image
            End Get
            Set(value As Image)
                ImageOptions.Image = value
            End Set
        End Property

        Public Property ImageIndex As Integer
            Get
                Return ImageOptions.ImageIndex
            End Get
            Set(value As Integer)
                ImageOptions.ImageIndex = value
            End Set
        End Property

        ''' <summary>The links showing this item (bars and menus).</summary>
        Public ReadOnly Property Links As IList(Of BarItemLink)
            Get
                Return _links
            End Get
        End Property

        ''' <summary>True when the visibility lets the item show at run time.</summary>
        Public ReadOnly Property IsShown As Boolean
            Get
                Return _visibility = BarItemVisibility.Always OrElse _visibility = BarItemVisibility.OnlyInRuntime
            End Get
        End Property

        Public Sub PerformClick()
            Dim link As BarItemLink = If(_links.Count > 0, _links(0), New BarItemLink(Me))
            OnClick(link)
        End Sub

        ''' <summary>Raises ItemClick on the item and its manager; PressedLink is the clicked link meanwhile.</summary>
        Protected Friend Overridable Sub OnClick(link As BarItemLink)
            If Not _enabled Then Return
            If link Is Nothing Then link = New BarItemLink(Me)
            Dim args As New ItemClickEventArgs(Me, link)
            If Manager IsNot Nothing Then Manager.SetPressedLink(link)
            RaiseEvent ItemClick(If(CObj(Manager), Me), args)
            If Manager IsNot Nothing Then Manager.RaiseItemClick(args)
        End Sub

        Public Sub Refresh()
            UpdateViews()
        End Sub

        ' ---- views ----

        Friend Function NewLink(owner As Object, beginGroup As Boolean) As BarItemLink
            Dim l As New BarItemLink(Me, beginGroup) With {.LinkedObject = owner}
            _links.Add(l)
            Return l
        End Function

        Friend Sub ForgetLinks(owner As Object)
            _links.RemoveAll(Function(l) l.LinkedObject Is owner)
        End Sub

        ''' <summary>Makes the ToolStrip item that shows this item on a bar.</summary>
        Protected Friend Overridable Function CreateBarView(link As BarItemLink) As ToolStripItem
            Dim b As New ToolStripButton()
            AddHandler b.Click, Sub(s, e) OnClick(link)
            Return RegisterView(b, link)
        End Function

        ''' <summary>Makes the menu item that shows this item in a popup menu.</summary>
        Protected Friend Overridable Function CreateMenuView(link As BarItemLink, menu As PopupMenu) As ToolStripItem
            Dim mi As New ToolStripMenuItem()
            AddHandler mi.Click, Sub(s, e)
                                     If menu IsNot Nothing Then
                                         menu.OnMenuItemClick(Me, link)
                                     Else
                                         OnClick(link)
                                     End If
                                 End Sub
            Return RegisterView(mi, link)
        End Function

        Protected Function RegisterView(v As ToolStripItem, link As BarItemLink) As ToolStripItem
            v.Tag = link
            v.Name = Name
            _views.Add(v)
            ApplyView(v)
            Return v
        End Function

        Protected Sub UpdateViews()
            _views.RemoveAll(Function(v) v.IsDisposed)
            For Each v In _views.ToArray()
                ApplyView(v)
            Next
        End Sub

        ''' <summary>Copies caption, state and picture to a view.</summary>
        Protected Overridable Sub ApplyView(v As ToolStripItem)
            Dim shown = IsShown
            v.Text = _caption
            v.Enabled = _enabled
            v.Visible = shown
            Dim link = TryCast(v.Tag, BarItemLink)
            If link IsNot Nothing AndAlso link.Separator IsNot Nothing Then link.Separator.Visible = shown
            If TypeOf v.Owner Is ToolStripDropDown Then
                v.Alignment = ToolStripItemAlignment.Left
            Else
                v.Alignment = If(_alignment = BarItemLinkAlignment.Far OrElse _alignment = BarItemLinkAlignment.Right, ToolStripItemAlignment.Right, ToolStripItemAlignment.Left)
            End If
            v.AutoToolTip = False
            Dim tip = ""
            If _superTip IsNot Nothing Then
                Try
                    tip = _superTip.ToText()
                Catch
                End Try
            End If
            v.ToolTipText = If(String.IsNullOrEmpty(tip), If(String.IsNullOrEmpty(_caption), Name, ""), tip)
            Dim img As Image = Nothing
            Try
                img = ImageOptions.GetImage()
            Catch
            End Try
            If String.IsNullOrEmpty(_caption) Then
                v.Image = img
                v.DisplayStyle = ToolStripItemDisplayStyle.Image
                If img Is Nothing Then v.DisplayStyle = ToolStripItemDisplayStyle.None
            Else
                ' The SVG stand-in draws blank placeholders, so a captioned item shows its text only.
                v.Image = Nothing
                v.DisplayStyle = ToolStripItemDisplayStyle.Text
            End If
            If Not _enabled AndAlso Not ItemAppearance.Disabled.ForeColor.IsEmpty Then
                v.ForeColor = ItemAppearance.Disabled.ForeColor
            ElseIf Not ItemAppearance.Normal.ForeColor.IsEmpty Then
                v.ForeColor = ItemAppearance.Normal.ForeColor
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each v In _views.ToArray()
                    If Not v.IsDisposed Then
                        If v.Owner IsNot Nothing Then v.Owner.Items.Remove(v)
                        v.Dispose()
                    End If
                Next
                _views.Clear()
                If Manager IsNot Nothing Then Manager.Items.Remove(Me)
            End If
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Function ToString() As String
            Return If(String.IsNullOrEmpty(_caption), Name, _caption)
        End Function
    End Class

    Public Class BarButtonItem
        Inherits BarItem

        Private _down As Boolean

        Public Sub New()
        End Sub
        Public Sub New(manager As BarManager, caption As String)
            Me.Caption = caption
            If manager IsNot Nothing Then manager.Items.Add(Me)
        End Sub

        Public Property ButtonStyle As BarButtonStyle
        Public Property ActAsDropDown As Boolean
        Public Property DropDownControl As Object
        Public Property GroupIndex As Integer

        Public Property Down As Boolean
            Get
                Return _down
            End Get
            Set(value As Boolean)
                If _down = value Then Return
                _down = value
                UpdateViews()
            End Set
        End Property

        Protected Friend Overrides Sub OnClick(link As BarItemLink)
            If Enabled AndAlso (ButtonStyle = BarButtonStyle.Check OrElse ButtonStyle = BarButtonStyle.CheckDropDown) Then
                ' A nonzero GroupIndex only presses this button and never releases the other
                ' buttons of that group, unlike DevExpress, where pressing one grouped check
                ' button releases the rest.
                Down = If(GroupIndex = 0, Not Down, True)
            End If
            MyBase.OnClick(link)
        End Sub

        Protected Friend Overrides Function CreateBarView(link As BarItemLink) As ToolStripItem
            Dim menu = TryCast(DropDownControl, PopupMenu)
            ' Only a PopupMenu gets a drop-down part; any other DropDownControl, such as a
            ' DevExpress popup container, leaves a plain button here.
            If (ButtonStyle = BarButtonStyle.DropDown OrElse ButtonStyle = BarButtonStyle.CheckDropDown) AndAlso menu IsNot Nothing Then
                Dim dd As ToolStripDropDownItem
                If ActAsDropDown Then
                    dd = New ToolStripDropDownButton()
                Else
                    Dim sb As New ToolStripSplitButton()
                    AddHandler sb.ButtonClick, Sub(s, e) OnClick(link)
                    dd = sb
                End If
                menu.FillItems(dd.DropDownItems)
                menu.AttachDropDown(dd.DropDown)
                AddHandler dd.DropDownOpening, Sub(s, e) menu.FillItems(dd.DropDownItems)
                Return RegisterView(dd, link)
            End If
            Return MyBase.CreateBarView(link)
        End Function

        Protected Overrides Sub ApplyView(v As ToolStripItem)
            MyBase.ApplyView(v)
            If TypeOf v Is ToolStripButton Then DirectCast(v, ToolStripButton).Checked = _down
            If TypeOf v Is ToolStripMenuItem Then DirectCast(v, ToolStripMenuItem).Checked = _down
        End Sub
    End Class

    ''' <summary>A header label; drawn in bold.</summary>
    Public Class BarHeaderItem
        Inherits BarItem

        Protected Friend Overrides Function CreateBarView(link As BarItemLink) As ToolStripItem
            Dim l As New ToolStripLabel()
            l.Font = New Font(SystemFonts.MenuFont, FontStyle.Bold)
            Return RegisterView(l, link)
        End Function

        Protected Friend Overrides Function CreateMenuView(link As BarItemLink, menu As PopupMenu) As ToolStripItem
            Dim l As New ToolStripLabel()
            l.Font = New Font(SystemFonts.MenuFont, FontStyle.Bold)
            Return RegisterView(l, link)
        End Function
    End Class

    ''' <summary>An item hosting an editor made by its repository item (Edit). EditValue follows the editor.</summary>
    Public Class BarEditItem
        Inherits BarItem

        Private _editValue As Object
        Private _edit As DevExpress.XtraEditors.Repository.RepositoryItem
        Private _width As Integer = 100
        Private ReadOnly _editors As New List(Of Control)
        Private _syncing As Boolean

        Public Event EditValueChanged As EventHandler

        Public Sub New()
        End Sub
        Public Sub New(manager As BarManager, edit As DevExpress.XtraEditors.Repository.RepositoryItem)
            Me.Edit = edit
            If manager IsNot Nothing Then manager.Items.Add(Me)
        End Sub

        Public Property AutoFillWidthInMenu As DefaultBoolean

        Public Property Edit As DevExpress.XtraEditors.Repository.RepositoryItem
            Get
                Return _edit
            End Get
            Set(value As DevExpress.XtraEditors.Repository.RepositoryItem)
                _edit = value
            End Set
        End Property

        Public Property EditWidth As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                For Each c In _editors
                    If Not c.IsDisposed AndAlso value > 0 Then c.Width = value
                Next
            End Set
        End Property

        Public Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(value As Object)
                If Object.Equals(_editValue, value) Then Return
                _editValue = value
                If Not _syncing Then
                    _syncing = True
                    Try
                        For Each c In _editors
                            If Not c.IsDisposed Then SetEditorValue(c, value)
                        Next
                    Finally
                        _syncing = False
                    End Try
                End If
                RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Shared Sub SetEditorValue(c As Control, value As Object)
            If TypeOf c Is DevExpress.XtraEditors.BaseEdit Then
                DirectCast(c, DevExpress.XtraEditors.BaseEdit).EditValue = value
            Else
                c.Text = If(value Is Nothing, "", value.ToString())
            End If
        End Sub

        Private Function MakeEditor() As Control
            Dim c As Control = Nothing
            If _edit IsNot Nothing Then
                Try
                    c = _edit.CreateEditor()
                Catch
                    c = Nothing
                End Try
            End If
            If c Is Nothing Then c = New TextBox()
            c.Width = If(_width > 0, _width, 100)
            SetEditorValue(c, _editValue)
            If TypeOf c Is DevExpress.XtraEditors.BaseEdit Then
                Dim be = DirectCast(c, DevExpress.XtraEditors.BaseEdit)
                AddHandler be.EditValueChanged, Sub(s, e)
                                                    If _syncing Then Return
                                                    _syncing = True
                                                    Try
                                                        EditValue = be.EditValue
                                                    Finally
                                                        _syncing = False
                                                    End Try
                                                End Sub
            Else
                AddHandler c.TextChanged, Sub(s, e)
                                              If _syncing Then Return
                                              _syncing = True
                                              Try
                                                  EditValue = c.Text
                                              Finally
                                                  _syncing = False
                                              End Try
                                          End Sub
            End If
            _editors.RemoveAll(Function(x) x.IsDisposed)
            _editors.Add(c)
            Return c
        End Function

        ''' <summary>The live editor controls currently shown for this item.</summary>
        Public ReadOnly Property Editors As IList(Of Control)
            Get
                _editors.RemoveAll(Function(x) x.IsDisposed)
                Return _editors
            End Get
        End Property

        Protected Friend Overrides Function CreateBarView(link As BarItemLink) As ToolStripItem
            Dim host As New ToolStripControlHost(MakeEditor())
            host.AutoSize = False
            host.Width = If(_width > 0, _width, 100)
            Return RegisterView(host, link)
        End Function

        Protected Friend Overrides Function CreateMenuView(link As BarItemLink, menu As PopupMenu) As ToolStripItem
            Dim host As New ToolStripControlHost(MakeEditor())
            Return RegisterView(host, link)
        End Function

        Protected Overrides Sub ApplyView(v As ToolStripItem)
            v.Enabled = Enabled
            v.Visible = IsShown
            Dim link = TryCast(v.Tag, BarItemLink)
            If link IsNot Nothing AndAlso link.Separator IsNot Nothing Then link.Separator.Visible = IsShown
            If Not TypeOf v.Owner Is ToolStripDropDown Then
                v.Alignment = If(Alignment = BarItemLinkAlignment.Far OrElse Alignment = BarItemLinkAlignment.Right, ToolStripItemAlignment.Right, ToolStripItemAlignment.Left)
            End If
            v.ToolTipText = Caption
            v.AutoToolTip = False
        End Sub
    End Class

    Public Class BarItemCollection
        Inherits DevExpress.Utils.ItemList(Of BarItem)
        Private ReadOnly _manager As BarManager

        Public Sub New(manager As BarManager)
            _manager = manager
        End Sub

        Public Overloads ReadOnly Property Item(name As String) As BarItem
            Get
                Return Me.FirstOrDefault(Function(i) i.Name = name)
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As BarItem)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing Then item.Manager = _manager
        End Sub
    End Class

    ' ---------------- Bar ----------------

    ''' <summary>A toolbar: its links (LinksPersistInfo) become a ToolStrip shown in the manager's dock control.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class Bar
        Inherits Component

        Private _visible As Boolean = True
        Private _strip As ToolStrip

        Public Sub New()
            AddHandler LinksPersistInfo.Changed, Sub(s, e) OnLinksChanged()
        End Sub
        Public Sub New(manager As BarManager)
            Me.New()
            If manager IsNot Nothing Then manager.Bars.Add(Me)
        End Sub
        Public Sub New(manager As BarManager, name As String)
            Me.New(manager)
            BarName = name
            Text = name
        End Sub

        Public Property BarName As String = ""
        Public Property Text As String = ""
        ''' <summary>
        ''' DockCol, DockRow and Offset are only stored, so bars on one side are laid out by their
        ''' order in Bars, whereas DevExpress places them by row and column.
        ''' </summary>
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle = BarDockStyle.Top
        Public Property Offset As Integer
        Public Property StandaloneBarDockControl As StandaloneBarDockControl
        Public Property Manager As BarManager
        Public Property Tag As Object
        Public ReadOnly Property OptionsBar As New BarOptions()
        Public ReadOnly Property LinksPersistInfo As New LinksPersistInfoCollection()
        Public ReadOnly Property BarAppearance As New BarItemAppearances()
        ''' <summary>
        ''' Bar.Appearance is never read: AddBar gives each strip the colours of its dock control,
        ''' while DevExpress paints a bar from its own appearance.
        ''' </summary>
        Public ReadOnly Property Appearance As AppearanceObject
            Get
                Return BarAppearance.Normal
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If _strip IsNot Nothing Then _strip.Visible = value
            End Set
        End Property

        ''' <summary>The ToolStrip showing the bar (Nothing before the manager has built it).</summary>
        Public ReadOnly Property ToolStrip As ToolStrip
            Get
                Return _strip
            End Get
        End Property

        Private Sub OnLinksChanged()
            If Manager IsNot Nothing AndAlso _strip IsNot Nothing Then Manager.UpdateLayout()
        End Sub

        ''' <summary>Builds the ToolStrip with one ToolStrip item per link (far-aligned links on the right, in order).</summary>
        Friend Function BuildStrip() As ToolStrip
            DisposeStrip()
            Dim ts As New ToolStrip()
            ts.Renderer = New BarRenderer()
            ts.GripStyle = ToolStripGripStyle.Hidden
            ' Every bar stretches over its whole row and overflows rather than wrapping, whatever
            ' OptionsBar holds; DevExpress sizes a bar to its links unless UseWholeRow is set, and
            ' wraps them when MultiLine is set.
            ts.Stretch = True
            ts.CanOverflow = True
            ts.Padding = New Padding(2, 1, 2, 1)
            ts.Text = Text
            ts.Name = BarName
            ts.Visible = _visible
            If DockStyle = BarDockStyle.Left OrElse DockStyle = BarDockStyle.Right Then
                ts.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
                ts.Dock = System.Windows.Forms.DockStyle.Left
            Else
                ts.Dock = System.Windows.Forms.DockStyle.Top
            End If
            Dim nearItems As New List(Of ToolStripItem)
            Dim farItems As New List(Of ToolStripItem)
            For Each lpi In LinksPersistInfo
                If lpi.Item Is Nothing Then Continue For
                Dim link = lpi.Item.NewLink(Me, lpi.BeginGroup)
                Dim far = lpi.Item.Alignment = BarItemLinkAlignment.Far OrElse lpi.Item.Alignment = BarItemLinkAlignment.Right
                Dim target = If(far, farItems, nearItems)
                If lpi.BeginGroup AndAlso target.Count > 0 Then
                    Dim sep As New ToolStripSeparator()
                    If far Then sep.Alignment = ToolStripItemAlignment.Right
                    sep.Visible = lpi.Item.IsShown
                    link.Separator = sep
                    target.Add(sep)
                End If
                Dim v = lpi.Item.CreateBarView(link)
                target.Add(v)
            Next
            ts.Items.AddRange(nearItems.ToArray())
            ' ToolStrip places the first right-aligned item at the far right: add them reversed to keep the bar's order.
            farItems.Reverse()
            ts.Items.AddRange(farItems.ToArray())
            _strip = ts
            Return ts
        End Function

        Friend Sub DisposeStrip()
            For Each lpi In LinksPersistInfo
                If lpi.Item IsNot Nothing Then lpi.Item.ForgetLinks(Me)
            Next
            If _strip IsNot Nothing Then
                If _strip.Parent IsNot Nothing Then _strip.Parent.Controls.Remove(_strip)
                _strip.Dispose()
                _strip = Nothing
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                DisposeStrip()
                If Manager IsNot Nothing Then Manager.Bars.Remove(Me)
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    Public Class BarCollection
        Inherits DevExpress.Utils.ItemList(Of Bar)
        Private ReadOnly _manager As BarManager

        Public Sub New(manager As BarManager)
            _manager = manager
        End Sub

        Public Overloads ReadOnly Property Item(name As String) As Bar
            Get
                Return Me.FirstOrDefault(Function(b) b.BarName = name)
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As Bar)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing Then item.Manager = _manager
            _manager.UpdateLayout()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim b = Me(index)
            MyBase.RemoveItem(index)
            If b IsNot Nothing Then b.DisposeStrip()
            _manager.UpdateLayout()
        End Sub
    End Class

    Public Class BarDockControlCollection
        Inherits DevExpress.Utils.ItemList(Of BarDockControl)
        Private ReadOnly _manager As BarManager

        Public Sub New(manager As BarManager)
            _manager = manager
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As BarDockControl)
            If item Is Nothing OrElse Contains(item) Then Return
            MyBase.InsertItem(index, item)
            If item.Manager IsNot _manager Then item.Manager = _manager
        End Sub
    End Class

    ''' <summary>Draws a bar's background in the bar's own BackColor (so bars follow a dark palette).</summary>
    Friend Class BarRenderer
        Inherits ToolStripSystemRenderer

        Protected Overrides Sub OnRenderToolStripBackground(e As ToolStripRenderEventArgs)
            If TypeOf e.ToolStrip Is ToolStripDropDown Then
                MyBase.OnRenderToolStripBackground(e)
                Return
            End If
            Using b As New SolidBrush(e.ToolStrip.BackColor)
                e.Graphics.FillRectangle(b, e.AffectedBounds)
            End Using
        End Sub

        Protected Overrides Sub OnRenderToolStripBorder(e As ToolStripRenderEventArgs)
            If TypeOf e.ToolStrip Is ToolStripDropDown Then
                MyBase.OnRenderToolStripBorder(e)
                Return
            End If
            Dim r = e.ToolStrip.ClientRectangle
            Using p As New Pen(Color.FromArgb(60, e.ToolStrip.ForeColor))
                e.Graphics.DrawLine(p, r.Left, r.Bottom - 1, r.Right, r.Bottom - 1)
            End Using
        End Sub
    End Class

    ' ---------------- Manager ----------------

    ''' <summary>Owns bars and items; builds each bar's ToolStrip into the dock control of the bar's side on
    ''' the Form (a form or user control). ItemClick is raised for every item click.</summary>
    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize

        Private _form As Control
        Private _initCount As Integer
        Private _built As Boolean
        Private _pressedLink As BarItemLink

        Public Event ItemClick As ItemClickEventHandler

        Public Sub New()
            Bars = New BarCollection(Me)
            Items = New BarItemCollection(Me)
            DockControls = New BarDockControlCollection(Me)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property Bars As BarCollection
        Public ReadOnly Property Items As BarItemCollection
        Public ReadOnly Property DockControls As BarDockControlCollection
        Public ReadOnly Property RepositoryItems As New DevExpress.XtraEditors.Repository.RepositoryItemCollection()
        Public Property MainMenu As Bar
        Public Property StatusBar As Bar
        Public Property MaxItemId As Integer
        ''' <summary>
        ''' UseF10KeyForMenu, AllowQuickCustomization and Images are only stored here: F10 does not
        ''' focus a main menu and bars offer no customization menu, unlike DevExpress.
        ''' </summary>
        Public Property UseF10KeyForMenu As Boolean = True
        Public Property AllowQuickCustomization As Boolean = True
        Public Property Images As Object
        Public Property DockManager As Object
        Public Property Tag As Object

        ''' <summary>The form or user control that shows the bars.</summary>
        Public Property Form As Control
            Get
                Return _form
            End Get
            Set(value As Control)
                _form = value
                UpdateLayout()
            End Set
        End Property

        Public ReadOnly Property PressedLink As BarItemLink
            Get
                Return _pressedLink
            End Get
        End Property

        ''' <summary>The link under keyboard navigation; the stand-in has none.</summary>
        Public ReadOnly Property HighlightedLink As BarItemLink
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property IsLoading As Boolean
            Get
                Return _initCount > 0
            End Get
        End Property

        Public Sub SelectLink(link As BarItemLink)
            If link Is Nothing Then Return
            link.Focus()
        End Sub

        Friend Sub SetPressedLink(link As BarItemLink)
            _pressedLink = link
        End Sub

        Friend Sub RaiseItemClick(e As ItemClickEventArgs)
            RaiseEvent ItemClick(Me, e)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            If _initCount = 0 Then Build()
        End Sub

        Public Sub BeginUpdate()
            _initCount += 1
        End Sub

        Public Sub EndUpdate()
            EndInit()
        End Sub

        ''' <summary>Rebuilds the bars when they are already shown (after links or bars change).</summary>
        Friend Sub UpdateLayout()
            If _built AndAlso _initCount = 0 Then Build()
        End Sub

        Friend Sub EnsureBuilt()
            If Not _built AndAlso _initCount = 0 Then Build()
        End Sub

        ''' <summary>Puts every visible bar's ToolStrip into the dock control of its side.</summary>
        Public Sub Build()
            _built = True
            Dim docks As New List(Of BarDockControl)(DockControls)
            For Each b In Bars
                If b.StandaloneBarDockControl IsNot Nothing AndAlso Not docks.Contains(b.StandaloneBarDockControl) Then docks.Add(b.StandaloneBarDockControl)
            Next
            For Each d In docks
                d.ClearBars()
            Next
            For Each b In Bars
                Dim target As BarDockControl = Nothing
                If b.StandaloneBarDockControl IsNot Nothing Then
                    target = b.StandaloneBarDockControl
                Else
                    target = docks.FirstOrDefault(Function(d) Not TypeOf d Is StandaloneBarDockControl AndAlso d.DockStyle = b.DockStyle)
                    If target Is Nothing AndAlso _form IsNot Nothing AndAlso b.DockStyle <> BarDockStyle.None AndAlso b.DockStyle <> BarDockStyle.Standalone Then
                        target = New BarDockControl() With {.Manager = Me}
                        target.Dock = If(b.DockStyle = BarDockStyle.Bottom, DockStyle.Bottom, If(b.DockStyle = BarDockStyle.Left, DockStyle.Left, If(b.DockStyle = BarDockStyle.Right, DockStyle.Right, DockStyle.Top)))
                        _form.Controls.Add(target)
                        docks.Add(target)
                    End If
                End If
                If target Is Nothing Then Continue For
                target.AddBar(b, b.BuildStrip())
            Next
            For Each d In docks
                d.FitToBars()
            Next
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each b In Bars.ToArray()
                    b.DisposeStrip()
                Next
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ' ---------------- Dock controls ----------------

    ''' <summary>The strip of a form edge that holds bars; sized to the bars it holds (0 when none).</summary>
    <ToolboxItem(False)>
    Public Class BarDockControl
        Inherits Panel

        Private _manager As BarManager
        Private ReadOnly _bars As New List(Of Bar)

        Public Sub New()
            SetStyle(ControlStyles.Selectable, False)
            TabStop = False
        End Sub

        Public Property Manager As BarManager
            Get
                Return _manager
            End Get
            Set(value As BarManager)
                _manager = value
                If value IsNot Nothing AndAlso Not TypeOf Me Is StandaloneBarDockControl AndAlso Not value.DockControls.Contains(Me) Then value.DockControls.Add(Me)
            End Set
        End Property

        Public Overridable ReadOnly Property DockStyle As BarDockStyle
            Get
                Select Case Dock
                    Case System.Windows.Forms.DockStyle.Top : Return BarDockStyle.Top
                    Case System.Windows.Forms.DockStyle.Bottom : Return BarDockStyle.Bottom
                    Case System.Windows.Forms.DockStyle.Left : Return BarDockStyle.Left
                    Case System.Windows.Forms.DockStyle.Right : Return BarDockStyle.Right
                    Case Else : Return BarDockStyle.None
                End Select
            End Get
        End Property

        Public ReadOnly Property ShownBars As IList(Of Bar)
            Get
                Return _bars
            End Get
        End Property

        Friend Sub ClearBars()
            For Each b In _bars
                b.DisposeStrip()
            Next
            _bars.Clear()
        End Sub

        Friend Sub AddBar(b As Bar, ts As ToolStrip)
            _bars.Add(b)
            ApplyColors(ts)
            Controls.Add(ts)
            ts.SendToBack()
            AddHandler ts.SizeChanged, Sub(s, e) FitToBars()
            AddHandler ts.VisibleChanged, Sub(s, e) FitToBars()
        End Sub

        Friend Overridable Sub FitToBars()
            Dim strips = _bars.Where(Function(b) b.ToolStrip IsNot Nothing AndAlso b.Visible).Select(Function(b) b.ToolStrip).ToList()
            Select Case Dock
                Case System.Windows.Forms.DockStyle.Left, System.Windows.Forms.DockStyle.Right
                    Width = strips.Sum(Function(t) t.Width)
                Case System.Windows.Forms.DockStyle.Top, System.Windows.Forms.DockStyle.Bottom
                    Height = strips.Sum(Function(t) t.Height)
                Case Else
                    If strips.Count > 0 Then Height = strips.Sum(Function(t) t.Height)
            End Select
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            If _manager IsNot Nothing Then _manager.EnsureBuilt()
        End Sub

        ''' <summary>Bars follow the colours of the form (a light or dark palette).</summary>
        Private Sub ApplyColors(ts As ToolStrip)
            If ts Is Nothing OrElse ts.IsDisposed Then Return
            ts.BackColor = BackColor
            ts.ForeColor = ForeColor
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            For Each b In _bars
                ApplyColors(b.ToolStrip)
            Next
        End Sub

        Protected Overrides Sub OnForeColorChanged(e As EventArgs)
            MyBase.OnForeColorChanged(e)
            For Each b In _bars
                ApplyColors(b.ToolStrip)
            Next
        End Sub
    End Class

    ''' <summary>A dock control placed anywhere on the form; bars name it in StandaloneBarDockControl.</summary>
    <ToolboxItem(False)>
    Public Class StandaloneBarDockControl
        Inherits BarDockControl

        Public Property AutoSizeInLayoutControl As Boolean

        Public Overrides ReadOnly Property DockStyle As BarDockStyle
            Get
                Return BarDockStyle.Standalone
            End Get
        End Property

        Friend Overrides Sub FitToBars()
            If ShownBars.Count = 0 Then Return
            Dim h = ShownBars.Where(Function(b) b.ToolStrip IsNot Nothing AndAlso b.Visible).Sum(Function(b) b.ToolStrip.Height)
            If h > 0 AndAlso Dock <> System.Windows.Forms.DockStyle.Fill Then Height = h
        End Sub
    End Class

    ' ---------------- Popup menu ----------------

    ''' <summary>A context menu of bar items, shown as a ContextMenuStrip at a screen point. CloseUp is raised after
    ''' the clicked item's ItemClick handlers have run.</summary>
    Public Class PopupMenu
        Inherits Component
        Implements ISupportInitialize

        Private _menu As ContextMenuStrip
        Private _closePending As Boolean
        Private _clickDone As Boolean
        Private ReadOnly _attached As New List(Of ToolStripDropDown)

        Public Event CloseUp As EventHandler
        Public Event Popup As EventHandler

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
        Public Sub New(manager As BarManager)
            Me.Manager = manager
        End Sub

        Public Property Manager As BarManager
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property DrawMenuSideStrip As DefaultBoolean
        ''' <summary>
        ''' MinWidth is only stored, so the menu is only as wide as its items, while DevExpress
        ''' keeps a popup menu at least this wide.
        ''' </summary>
        Public Property MinWidth As Integer
        Public Property Ribbon As Object
        Public ReadOnly Property LinksPersistInfo As New LinksPersistInfoCollection()

        Public ReadOnly Property Opened As Boolean
            Get
                Return _menu IsNot Nothing AndAlso _menu.Visible
            End Get
        End Property

        Public ReadOnly Property Visible As Boolean
            Get
                Return Opened
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>Fills a menu item list with one menu item per link (items hidden by Visibility stay hidden).</summary>
        Friend Sub FillItems(target As ToolStripItemCollection)
            For Each old In target.Cast(Of ToolStripItem)().ToArray()
                target.Remove(old)
                old.Dispose()
            Next
            For Each lpi In LinksPersistInfo
                If lpi.Item Is Nothing Then Continue For
                Dim link = lpi.Item.NewLink(Me, lpi.BeginGroup)
                If lpi.BeginGroup AndAlso target.Count > 0 Then
                    Dim sep As New ToolStripSeparator()
                    sep.Visible = lpi.Item.IsShown
                    link.Separator = sep
                    target.Add(sep)
                End If
                target.Add(lpi.Item.CreateMenuView(link, Me))
            Next
        End Sub

        Friend Sub AttachDropDown(dd As ToolStripDropDown)
            If dd Is Nothing OrElse _attached.Contains(dd) Then Return
            _attached.Add(dd)
            AddHandler dd.Opened, Sub(s, e) RaiseEvent Popup(Me, EventArgs.Empty)
            AddHandler dd.Closed, AddressOf DropDownClosed
        End Sub

        Private Sub DropDownClosed(sender As Object, e As ToolStripDropDownClosedEventArgs)
            If e.CloseReason = ToolStripDropDownCloseReason.ItemClicked AndAlso Not _clickDone Then
                ' The clicked item's Click comes after Closed: CloseUp is raised once its handlers have run.
                _closePending = True
                Return
            End If
            _clickDone = False
            RaiseEvent CloseUp(Me, EventArgs.Empty)
        End Sub

        Friend Sub OnMenuItemClick(item As BarItem, link As BarItemLink)
            _clickDone = False
            Try
                item.OnClick(link)
            Finally
                If _closePending Then
                    _closePending = False
                    RaiseEvent CloseUp(Me, EventArgs.Empty)
                Else
                    _clickDone = True
                End If
            End Try
        End Sub

        ''' <summary>Shows the menu at a screen point.</summary>
        Public Sub ShowPopup(screenPoint As Point)
            If _menu Is Nothing Then
                _menu = New ContextMenuStrip()
                _menu.ShowImageMargin = DrawMenuSideStrip <> DefaultBoolean.False
                AttachDropDown(_menu)
            End If
            FillItems(_menu.Items)
            _closePending = False
            _clickDone = False
            _menu.Show(screenPoint)
        End Sub

        Public Sub HidePopup()
            If _menu IsNot Nothing AndAlso _menu.Visible Then _menu.Close()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _menu IsNot Nothing Then
                _menu.Dispose()
                _menu = Nothing
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
