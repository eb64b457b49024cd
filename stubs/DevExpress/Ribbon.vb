' Stand-in for DevExpress XtraBars.Ribbon "recent" controls (RecentItemControl with RecentStackPanel, RecentTabItem,
' RecentControlContainerItem, RecentLabelItem, RecentPinItem, RecentSeparatorItem): laid out as a title, a column of
' tabs on the left (MainPanel) and the selected tab's panel on the right, whose items stack top to bottom
' (hosted control containers, labels, pin items with description, separators).
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraBars.Ribbon

    Public Enum RecentPinButtonVisibility
        [Default] = 0
        Always = 1
        Never = 2
        OnMouseHover = 3
    End Enum

    Public Enum RecentLabelStyles
        [Default] = 0
        Title = 1
        Subtitle = 2
        OrdinaryText = 3
    End Enum

    Public Class RecentItemAppearances
        Public ReadOnly Property ItemNormal As New AppearanceObject()
        Public ReadOnly Property DescriptionNormal As New AppearanceObject()
        ''' <summary>
        ''' The hovered, pressed and selected description appearances are never read, and only the
        ''' ItemNormal and DescriptionNormal fonts of pin items are used; DevExpress applies these
        ''' appearances as the item's state changes.
        ''' </summary>
        Public ReadOnly Property DescriptionHovered As New AppearanceObject()
        Public ReadOnly Property DescriptionPressed As New AppearanceObject()
        Public ReadOnly Property DescriptionSelected As New AppearanceObject()
    End Class

    Public Class RecentItemImageOptions
        Public ReadOnly Property ItemNormal As New DevExpress.Utils.ImageOptions()
    End Class

    Public Class RecentItemEventArgs
        Inherits EventArgs
        Public Sub New(item As RecentItemBase)
            Me.Item = item
        End Sub
        Public ReadOnly Property Item As RecentItemBase
    End Class

    Public Delegate Sub RecentItemEventHandler(sender As Object, e As RecentItemEventArgs)

    ' ---------------- Items ----------------

    <DesignTimeVisible(False), ToolboxItem(False)>
    Public MustInherit Class RecentItemBase
        Inherits Component

        Private _caption As String = ""
        Private _visible As Boolean = True

        Public Event ItemClick As RecentItemEventHandler

        Public Property Name As String = ""
        Public Property Tag As Object
        ''' <summary>
        ''' Enabled is only stored: a disabled item looks the same and still raises ItemClick,
        ''' unlike DevExpress, which draws it disabled and ignores clicks on it.
        ''' </summary>
        Public Property Enabled As Boolean = True
        Public Property Margin As Padding
        Public Property Padding As Padding
        ''' <summary>
        ''' SuperTip is stored but no tooltip is ever shown, unlike DevExpress, which shows it when
        ''' the mouse rests on the item.
        ''' </summary>
        Public Property SuperTip As SuperToolTip
        Public ReadOnly Property Appearances As New RecentItemAppearances()
        ''' <summary>
        ''' Item images are never drawn in this stub; DevExpress shows a pin item's image beside its
        ''' caption.
        ''' </summary>
        Public ReadOnly Property ImageOptions As New RecentItemImageOptions()

        ''' <summary>The panel whose Items hold this item.</summary>
        Public Property OwnerPanel As RecentStackPanel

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
                If _visible = value Then Return
                _visible = value
                OnChanged()
            End Set
        End Property

        Protected Sub OnChanged()
            If OwnerPanel IsNot Nothing Then OwnerPanel.OnChanged()
        End Sub

        Friend Sub RaiseItemClick()
            RaiseEvent ItemClick(Me, New RecentItemEventArgs(Me))
        End Sub

        Public Overrides Function ToString() As String
            Return If(String.IsNullOrEmpty(_caption), Name, _caption)
        End Function
    End Class

    ''' <summary>A tab on the left column; selecting it shows its TabPanel on the right.</summary>
    Public Class RecentTabItem
        Inherits RecentItemBase

        Private _panel As RecentStackPanel

        Public Property TabPanel As RecentStackPanel
            Get
                Return _panel
            End Get
            Set(value As RecentStackPanel)
                _panel = value
                OnChanged()
            End Set
        End Property
    End Class

    ''' <summary>Hosts a control container (ClientHeight pixels high) in a panel.</summary>
    Public Class RecentControlContainerItem
        Inherits RecentItemBase

        Private _container As RecentControlItemControlContainer
        Private _height As Integer

        Public Property ClientHeight As Integer
            Get
                Return _height
            End Get
            Set(value As Integer)
                _height = value
                OnChanged()
            End Set
        End Property

        Public Property ControlContainer As RecentControlItemControlContainer
            Get
                Return _container
            End Get
            Set(value As RecentControlItemControlContainer)
                _container = value
                OnChanged()
            End Set
        End Property
    End Class

    Public Class RecentLabelItem
        Inherits RecentItemBase
        Public Property Style As RecentLabelStyles
    End Class

    ''' <summary>A line with a caption and an optional description (drawn italic when its appearance says so).</summary>
    Public Class RecentPinItem
        Inherits RecentItemBase

        Private _description As String

        ''' <summary>
        ''' PinButtonVisibility and Pinned are only stored: no pin button is drawn and clicking
        ''' never toggles Pinned, unlike DevExpress, which shows a pin button according to these
        ''' settings.
        ''' </summary>
        Public Property PinButtonVisibility As RecentPinButtonVisibility
        Public Property Pinned As Boolean
        Public Property ShowDescription As Boolean = True

        Public Property Description As String
            Get
                Return _description
            End Get
            Set(value As String)
                _description = value
                OnChanged()
            End Set
        End Property
    End Class

    Public Class RecentSeparatorItem
        Inherits RecentItemBase
    End Class

    Public Class RecentItemCollection
        Inherits DevExpress.Utils.ItemList(Of RecentItemBase)
        Private ReadOnly _owner As RecentStackPanel

        Friend Sub New(owner As RecentStackPanel)
            _owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As RecentItemBase)
            MyBase.InsertItem(index, item)
            If item IsNot Nothing Then item.OwnerPanel = _owner
            _owner.OnChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim it = Me(index)
            MyBase.RemoveItem(index)
            If it IsNot Nothing Then it.OwnerPanel = Nothing
            _owner.OnChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each it In Me.ToArray()
                it.OwnerPanel = Nothing
            Next
            MyBase.ClearItems()
            _owner.OnChanged()
        End Sub
    End Class

    ''' <summary>A list of recent items; the main panel holds tabs, a tab's panel holds its content.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class RecentStackPanel
        Inherits Component

        Private _caption As String = ""

        Public Sub New()
            Items = New RecentItemCollection(Me)
        End Sub

        Public ReadOnly Property Items As RecentItemCollection
        Public Property Name As String = ""
        Public Property PanelPadding As Padding
        Public Property ShowCaption As Boolean = True
        Public Property SelectedItem As RecentItemBase
        Public Property Tag As Object
        Public ReadOnly Property Appearances As New RecentItemAppearances()

        ''' <summary>The recent item control showing this panel.</summary>
        Public Property OwnerControl As RecentItemControl

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                OnChanged()
            End Set
        End Property

        Friend Sub OnChanged()
            If OwnerControl IsNot Nothing Then OwnerControl.RefreshView()
        End Sub
    End Class

    ''' <summary>A panel holding the controls of a RecentControlContainerItem.</summary>
    <ToolboxItem(False)>
    Public Class RecentControlItemControlContainer
        Inherits Panel

        Public Sub New()
            AddHandler Appearance.Changed, Sub(s, e) Appearance.ApplyTo(Me)
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject()
    End Class

    ' ---------------- Control ----------------

    ''' <summary>Title on top, tabs (MainPanel items) in a left column SplitterPosition wide, and the selected tab's
    ''' panel (or DefaultContentPanel) on the right.</summary>
    <ToolboxItem(False)>
    Public Class RecentItemControl
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly _title As New Label()
        Private ReadOnly _left As New Panel()
        Private ReadOnly _content As New Panel()
        Private _mainPanel As RecentStackPanel
        Private _defaultPanel As RecentStackPanel
        Private _selectedTab As RecentTabItem
        Private _splitter As Integer = 250
        Private _initCount As Integer
        Private _building As Boolean
        Private _shownPanel As RecentStackPanel

        Public Event ItemClick As RecentItemEventHandler

        Public Sub New()
            _title.Dock = DockStyle.Top
            _title.Height = 44
            _title.TextAlign = ContentAlignment.MiddleLeft
            _title.Padding = New Padding(16, 0, 0, 0)
            _title.Font = New Font(SystemFonts.DefaultFont.FontFamily, 14.0F, FontStyle.Regular)
            _left.Dock = DockStyle.Left
            _left.Width = _splitter
            _left.BackColor = Color.FromArgb(236, 236, 236)
            _content.Dock = DockStyle.Fill
            _content.AutoScroll = True
            _building = True
            Controls.Add(_content)
            Controls.Add(_left)
            Controls.Add(_title)
            _building = False
            AddHandler _content.Resize, Sub(s, e) LayoutContent(False)
        End Sub

        ''' <summary>
        ''' The control's own Appearances are never read here, so setting them changes nothing,
        ''' unlike DevExpress, where they style the control's items.
        ''' </summary>
        Public ReadOnly Property Appearances As New RecentItemAppearances()

        ''' <summary>
        ''' BorderStyle is only stored and never changes how the control's border is drawn, unlike
        ''' DevExpress.
        ''' </summary>
        Public Shadows Property BorderStyle As DevExpress.XtraEditors.Controls.BorderStyles

        Public Property Title As String
            Get
                Return _title.Text
            End Get
            Set(value As String)
                _title.Text = value
            End Set
        End Property

        Public Property SplitterPosition As Integer
            Get
                Return _splitter
            End Get
            Set(value As Integer)
                _splitter = value
                _left.Width = Math.Max(80, value)
            End Set
        End Property

        Public Property MainPanel As RecentStackPanel
            Get
                Return _mainPanel
            End Get
            Set(value As RecentStackPanel)
                _mainPanel = value
                If value IsNot Nothing Then value.OwnerControl = Me
                RefreshView()
            End Set
        End Property

        Public Property DefaultContentPanel As RecentStackPanel
            Get
                Return _defaultPanel
            End Get
            Set(value As RecentStackPanel)
                _defaultPanel = value
                If value IsNot Nothing Then value.OwnerControl = Me
                RefreshView()
            End Set
        End Property

        Public Property SelectedTab As RecentTabItem
            Get
                Return _selectedTab
            End Get
            Set(value As RecentTabItem)
                If value Is _selectedTab Then Return
                _selectedTab = value
                If _mainPanel IsNot Nothing Then _mainPanel.SelectedItem = value
                RefreshView()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            RefreshView()
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ' Containers added by the designer wait hidden until their panel is shown.
            If Not _building AndAlso TypeOf e.Control Is RecentControlItemControlContainer Then e.Control.Visible = False
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            RefreshView()
        End Sub

        ''' <summary>The panel shown on the right: the selected (visible) tab's panel, else the default panel.</summary>
        Private Function CurrentPanel() As RecentStackPanel
            If _selectedTab IsNot Nothing AndAlso _selectedTab.Visible AndAlso _selectedTab.TabPanel IsNot Nothing Then Return _selectedTab.TabPanel
            Return _defaultPanel
        End Function

        ''' <summary>Rebuilds the tab column and the content panel.</summary>
        Public Sub RefreshView()
            If _initCount > 0 OrElse _building Then Return
            _building = True
            Try
                SuspendLayout()
                BuildTabs()
                LayoutContent(True)
                ResumeLayout(True)
            Finally
                _building = False
            End Try
        End Sub

        Private Sub BuildTabs()
            For Each c In _left.Controls.Cast(Of Control)().ToArray()
                _left.Controls.Remove(c)
                c.Dispose()
            Next
            If _mainPanel Is Nothing Then Return
            Dim y = 12
            For Each it In _mainPanel.Items
                If Not it.Visible Then Continue For
                If TypeOf it Is RecentTabItem Then
                    Dim tab = DirectCast(it, RecentTabItem)
                    If tab.TabPanel IsNot Nothing Then tab.TabPanel.OwnerControl = Me
                    Dim selected = tab Is _selectedTab
                    Dim l As New Label() With {
                        .AutoSize = False, .Text = tab.Caption, .TextAlign = ContentAlignment.MiddleLeft,
                        .Padding = New Padding(20, 0, 0, 0), .Location = New Point(0, y), .Size = New Size(_left.Width, 40),
                        .Cursor = Cursors.Hand, .Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right,
                        .Font = New Font(Font.FontFamily, Font.Size + 1.5F, If(selected, FontStyle.Bold, FontStyle.Regular)),
                        .Tag = tab}
                    If selected Then
                        l.BackColor = Color.FromArgb(255, 255, 255)
                        l.ForeColor = SystemColors.Highlight
                    Else
                        l.BackColor = Color.Transparent
                    End If
                    AddHandler l.Click, Sub(s, e)
                                            tab.RaiseItemClick()
                                            RaiseEvent ItemClick(Me, New RecentItemEventArgs(tab))
                                            SelectedTab = tab
                                        End Sub
                    AddHandler l.MouseEnter, Sub(s, e)
                                                 If tab IsNot _selectedTab Then l.BackColor = Color.FromArgb(222, 222, 222)
                                             End Sub
                    AddHandler l.MouseLeave, Sub(s, e)
                                                 If tab IsNot _selectedTab Then l.BackColor = Color.Transparent
                                             End Sub
                    _left.Controls.Add(l)
                    y += 42
                ElseIf TypeOf it Is RecentSeparatorItem Then
                    _left.Controls.Add(New Panel() With {.Location = New Point(12, y + 4), .Size = New Size(_left.Width - 24, 1), .BackColor = SystemColors.ControlDark, .Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right})
                    y += 9
                Else
                    _left.Controls.Add(New Label() With {.AutoSize = False, .Text = it.Caption, .Location = New Point(20, y), .Size = New Size(_left.Width - 20, 24), .TextAlign = ContentAlignment.MiddleLeft})
                    y += 26
                End If
            Next
        End Sub

        ''' <summary>Stacks the shown panel's items in the content area (rebuild = recreate the generated controls).</summary>
        Private Sub LayoutContent(rebuild As Boolean)
            If _initCount > 0 Then Return
            Dim panel = CurrentPanel()
            If rebuild OrElse panel IsNot _shownPanel Then
                For Each c In _content.Controls.Cast(Of Control)().ToArray()
                    _content.Controls.Remove(c)
                    If TypeOf c Is RecentControlItemControlContainer Then
                        c.Visible = False
                        Dim old = _building
                        _building = True
                        Controls.Add(c)
                        _building = old
                    Else
                        c.Dispose()
                    End If
                Next
                If panel IsNot _shownPanel Then _content.AutoScrollPosition = Point.Empty
                _shownPanel = panel
                If panel Is Nothing Then Return
                If panel.OwnerControl Is Nothing Then panel.OwnerControl = Me
                If panel.ShowCaption AndAlso Not String.IsNullOrEmpty(panel.Caption) Then
                    _content.Controls.Add(New Label() With {.AutoSize = False, .Text = panel.Caption, .Tag = "caption",
                                          .Font = New Font(Font.FontFamily, Font.Size + 5.0F, FontStyle.Regular), .TextAlign = ContentAlignment.MiddleLeft})
                End If
                For Each it In panel.Items
                    If Not it.Visible Then Continue For
                    Dim c As Control = Nothing
                    If TypeOf it Is RecentControlContainerItem Then
                        Dim ci = DirectCast(it, RecentControlContainerItem)
                        If ci.ControlContainer Is Nothing Then Continue For
                        c = ci.ControlContainer
                        If c.Parent IsNot Nothing Then c.Parent.Controls.Remove(c)
                        c.Visible = True
                    ElseIf TypeOf it Is RecentSeparatorItem Then
                        c = New Panel() With {.BackColor = SystemColors.ControlDark, .Height = 1}
                    ElseIf TypeOf it Is RecentPinItem Then
                        c = MakePinItem(DirectCast(it, RecentPinItem))
                    ElseIf TypeOf it Is RecentLabelItem Then
                        Dim li = DirectCast(it, RecentLabelItem)
                        Dim f = Font
                        If li.Style = RecentLabelStyles.Title Then f = New Font(Font.FontFamily, Font.Size + 4.0F)
                        If li.Style = RecentLabelStyles.Subtitle Then f = New Font(Font.FontFamily, Font.Size + 2.0F)
                        c = New Label() With {.AutoSize = False, .Text = li.Caption, .Font = f, .TextAlign = ContentAlignment.MiddleLeft,
                                              .Height = Math.Max(22, f.Height + 8)}
                    ElseIf TypeOf it Is RecentTabItem Then
                        Continue For
                    Else
                        c = New Label() With {.AutoSize = False, .Text = it.Caption, .Height = 24, .TextAlign = ContentAlignment.MiddleLeft}
                    End If
                    c.Tag = it
                    _content.Controls.Add(c)
                Next
            End If
            If panel Is Nothing Then Return
            ' Stack the controls.
            Dim pad = panel.PanelPadding
            If pad = System.Windows.Forms.Padding.Empty Then pad = New Padding(20, 16, 8, 16)
            Dim y = pad.Top + _content.AutoScrollPosition.Y
            Dim x0 = pad.Left
            Dim w = Math.Max(100, _content.ClientSize.Width - pad.Left - Math.Max(pad.Right, 8))
            For Each c As Control In _content.Controls
                Dim it = TryCast(c.Tag, RecentItemBase)
                Dim m = If(it Is Nothing, System.Windows.Forms.Padding.Empty, it.Margin)
                If TypeOf c.Tag Is String Then
                    c.SetBounds(x0, y, w, 36)
                    y += 44
                ElseIf TypeOf it Is RecentControlContainerItem Then
                    Dim ci = DirectCast(it, RecentControlContainerItem)
                    Dim h = If(ci.ClientHeight > 0, ci.ClientHeight, c.Height)
                    c.SetBounds(x0 + m.Left, y + m.Top, w - m.Left, h)
                    y += h + m.Top + m.Bottom + 6
                ElseIf TypeOf it Is RecentSeparatorItem Then
                    c.SetBounds(x0 + m.Left, y + 6, w - m.Left, 1)
                    y += 13
                Else
                    c.SetBounds(x0 + m.Left, y + m.Top, w - m.Left, c.Height)
                    y += c.Height + m.Top + m.Bottom + 2
                End If
            Next
        End Sub

        Private Function MakePinItem(pi As RecentPinItem) As Control
            Dim p As New Panel()
            Dim cap As New Label() With {.AutoSize = False, .Text = pi.Caption, .Dock = DockStyle.Top, .Height = 20, .TextAlign = ContentAlignment.MiddleLeft}
            Dim capFont = pi.Appearances.ItemNormal.GetFont(Font)
            If capFont IsNot Nothing Then cap.Font = capFont
            Dim h = 22
            If pi.ShowDescription AndAlso Not String.IsNullOrEmpty(pi.Description) Then
                Dim desc As New Label() With {.AutoSize = False, .Text = pi.Description, .Dock = DockStyle.Top, .Height = 18, .TextAlign = ContentAlignment.TopLeft, .ForeColor = SystemColors.GrayText}
                Dim f = pi.Appearances.DescriptionNormal.GetFont(Font)
                If f IsNot Nothing Then desc.Font = f
                p.Controls.Add(desc)
                h += 18
            End If
            p.Controls.Add(cap)
            p.Height = h
            AddHandler cap.Click, Sub(s, e)
                                      pi.RaiseItemClick()
                                      RaiseEvent ItemClick(Me, New RecentItemEventArgs(pi))
                                  End Sub
            Return p
        End Function
    End Class

End Namespace
