' Stand-in for DevExpress XtraBars.Navigation AccordionControl: a control that draws a tree of groups, items and
' separators (one row each), with context buttons on rows, bold text from Appearance.Normal.FontStyleDelta, mouse and
' keyboard clicks (ElementClick, ContextButtonClick, element Click), a hamburger button and a minimized state that
' narrows the control, and a resize zone on its inner edge.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraBars.Navigation

    Public Enum ElementStyle
        Group = 0
        Item = 1
    End Enum

    Public Enum AccordionControlViewType
        Standard = 0
        HamburgerMenu = 1
    End Enum

    Public Enum AccordionControlResizeMode
        None = 0
        InnerResizeZone = 1
        OuterResizeZone = 2
    End Enum

    Public Enum ScrollBarMode
        [Default] = 0
        Auto = 1
        Hidden = 2
        Touch = 3
    End Enum

    Public Enum AccordionControlState
        Normal = 0
        Minimized = 1
    End Enum

    ' ---------------- Event arguments ----------------

    Public Class AccordionControlElementEventArgs
        Inherits EventArgs
        Public Sub New(element As AccordionControlElement)
            Me.Element = element
        End Sub
        Public ReadOnly Property Element As AccordionControlElement
        Public Property Handled As Boolean
    End Class

    ''' <summary>A click on an element (keyboard and code clicks carry mouse arguments at the row's centre).</summary>
    Public Class ElementClickEventArgs
        Inherits AccordionControlElementEventArgs
        Public Sub New(element As AccordionControlElement, button As MouseButtons, mouseArgs As MouseEventArgs)
            MyBase.New(element)
            Me.MouseButton = button
            Me.MouseArgs = mouseArgs
        End Sub
        Public ReadOnly Property MouseButton As MouseButtons
        Public ReadOnly Property MouseArgs As MouseEventArgs
    End Class

    ' ---------------- Options ----------------

    Public Class AccordionControlElementAppearances
        Public ReadOnly Property Normal As New AppearanceObject()
        Public ReadOnly Property Pressed As New AppearanceObject()
        Public ReadOnly Property Disabled As New AppearanceObject()
    End Class

    Public Class AccordionControlAppearances
        Public ReadOnly Property AccordionControl As New AppearanceObject()
        Public ReadOnly Property Group As New AccordionControlElementAppearances()
        Public ReadOnly Property Item As New AccordionControlElementAppearances()
    End Class

    Public Class AccordionElementImageOptions
        Inherits DevExpress.Utils.ImageOptions
    End Class

    Public Class AccordionContextButton
        Inherits DevExpress.Utils.ContextButton
    End Class

    Public Class AccordionOptionsMinimizing
        Private ReadOnly _owner As AccordionControl
        Friend Sub New(owner As AccordionControl)
            _owner = owner
        End Sub
        Public Property State As AccordionControlState
            Get
                Return _owner.MinimizeState
            End Get
            Set(value As AccordionControlState)
                _owner.MinimizeState = value
            End Set
        End Property
    End Class

    ' ---------------- Elements ----------------

    Public Class AccordionControlElementCollection
        Inherits DevExpress.Utils.ItemList(Of AccordionControlElement)

        Private ReadOnly _ownerElement As AccordionControlElement
        Private ReadOnly _ownerControl As AccordionControl

        Friend Sub New(ownerElement As AccordionControlElement, ownerControl As AccordionControl)
            _ownerElement = ownerElement
            _ownerControl = ownerControl
        End Sub

        Public Overloads ReadOnly Property Item(name As String) As AccordionControlElement
            Get
                Return Me.FirstOrDefault(Function(e) e.Name = name)
            End Get
        End Property

        Private Function Control() As AccordionControl
            If _ownerControl IsNot Nothing Then Return _ownerControl
            Return If(_ownerElement Is Nothing, Nothing, _ownerElement.AccordionControl)
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As AccordionControlElement)
            If item Is Nothing OrElse Contains(item) Then Return
            If item.OwnerCollection IsNot Nothing Then item.OwnerCollection.Remove(item)
            index = Math.Min(index, Count)
            MyBase.InsertItem(index, item)
            item.OwnerCollection = Me
            item.SetOwner(_ownerElement, _ownerControl)
            Dim c = Control()
            If c IsNot Nothing Then c.OnStructureChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim item = Me(index)
            Dim c = Control()
            MyBase.RemoveItem(index)
            If item IsNot Nothing Then
                item.OwnerCollection = Nothing
                item.SetOwner(Nothing, Nothing)
            End If
            If c IsNot Nothing Then c.OnElementRemoved(item)
        End Sub

        Protected Overrides Sub ClearItems()
            Dim c = Control()
            For Each el In Me.ToArray()
                el.OwnerCollection = Nothing
                el.SetOwner(Nothing, Nothing)
            Next
            MyBase.ClearItems()
            If c IsNot Nothing Then c.OnStructureChanged()
        End Sub

        Protected Overrides Sub SetItem(index As Integer, item As AccordionControlElement)
            RemoveAt(index)
            Insert(index, item)
        End Sub
    End Class

    ''' <summary>A group or item of an accordion control. Disposing it takes it out of its owner.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class AccordionControlElement
        Inherits Component

        Private _text As String = ""
        Private _style As ElementStyle = ElementStyle.Group
        Private _visible As Boolean = True
        Private _enabled As Boolean = True
        Private _expanded As Boolean
        Private _ownerElement As AccordionControlElement
        Private _control As AccordionControl

        Public Event Click As EventHandler

        Public Sub New()
            Elements = New AccordionControlElementCollection(Me, Nothing)
            AddHandler Appearance.Normal.Changed, Sub(s, e) Changed()
            AddHandler Appearance.Disabled.Changed, Sub(s, e) Changed()
        End Sub

        Public Sub New(style As ElementStyle)
            Me.New()
            _style = style
        End Sub

        Public ReadOnly Property Elements As AccordionControlElementCollection
        Public ReadOnly Property Appearance As New AccordionControlElementAppearances()
        Public ReadOnly Property ImageOptions As New AccordionElementImageOptions()
        Public ReadOnly Property ContextButtons As New ContextItemCollection()
        Public Property Name As String = ""
        Public Property Tag As Object
        Public Property Height As Integer
        Public Property ImageIndex As Integer = -1
        Public Property SuperTip As SuperToolTip
        Public Property AllowGlyphSkinning As DefaultBoolean

        Friend Property OwnerCollection As AccordionControlElementCollection

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Style As ElementStyle
            Get
                Return _style
            End Get
            Set(value As ElementStyle)
                _style = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If _visible = value Then Return
                _visible = value
                Changed()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                If _enabled = value Then Return
                _enabled = value
                Changed()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                If _expanded = value Then Return
                _expanded = value
                Changed()
            End Set
        End Property

        Public Property Image As Image
            Get
                Return ImageOptions.Image
            End Get
            Set(value As Image)
                ImageOptions.Image = value
            End Set
        End Property

        ''' <summary>The group holding this element (Nothing at the top level).</summary>
        Public ReadOnly Property OwnerElement As AccordionControlElement
            Get
                Return _ownerElement
            End Get
        End Property

        ''' <summary>The accordion control showing this element (Nothing when not placed in one).</summary>
        Public ReadOnly Property AccordionControl As AccordionControl
            Get
                Dim e As AccordionControlElement = Me
                While e IsNot Nothing
                    If e._control IsNot Nothing Then Return e._control
                    e = e._ownerElement
                End While
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property Level As Integer
            Get
                Dim n = 0
                Dim e = _ownerElement
                While e IsNot Nothing
                    n += 1
                    e = e._ownerElement
                End While
                Return n
            End Get
        End Property

        Public ReadOnly Property IsVisible As Boolean
            Get
                Dim e As AccordionControlElement = Me
                While e IsNot Nothing
                    If Not e._visible Then Return False
                    e = e._ownerElement
                End While
                Return True
            End Get
        End Property

        Friend Sub SetOwner(ownerElement As AccordionControlElement, control As AccordionControl)
            _ownerElement = ownerElement
            _control = control
        End Sub

        Protected Sub Changed()
            Dim c = AccordionControl
            If c IsNot Nothing Then c.OnStructureChanged()
        End Sub

        Protected Overridable Sub OnClick(e As EventArgs)
            RaiseEvent Click(Me, e)
        End Sub

        Friend Sub RaiseClick()
            OnClick(EventArgs.Empty)
        End Sub

        Public Sub PerformClick()
            Dim c = AccordionControl
            If c IsNot Nothing Then
                c.PerformElementClick(Me, MouseButtons.Left, Nothing)
            Else
                OnClick(EventArgs.Empty)
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso OwnerCollection IsNot Nothing Then OwnerCollection.Remove(Me)
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Function ToString() As String
            Return If(String.IsNullOrEmpty(_text), Name, _text)
        End Function
    End Class

    ''' <summary>A horizontal line between elements.</summary>
    <DesignTimeVisible(False), ToolboxItem(False)>
    Public Class AccordionControlSeparator
        Inherits AccordionControlElement

        Public Sub New()
            Style = ElementStyle.Item
        End Sub
    End Class

    ' ---------------- Control ----------------

    ''' <summary>Draws the element tree: groups (with an expand arrow and context buttons), items (indented,
    ''' bold when the appearance says so) and separators, one row each.</summary>
    <ToolboxItem(False)>
    Public Class AccordionControl
        Inherits Control
        Implements ISupportInitialize

        Private Enum RowKind
            Hamburger
            Group
            Item
            Separator
        End Enum

        Private Class Row
            Public Kind As RowKind
            Public Element As AccordionControlElement
            Public Level As Integer
            Public Top As Integer
            Public Height As Integer
        End Class

        Private Const HamburgerHeight As Integer = 32
        Private Const GroupHeight As Integer = 32
        Private Const SubGroupHeight As Integer = 28
        Private Const ItemHeight As Integer = 26
        Private Const SeparatorHeight As Integer = 9
        Private Const ButtonSize As Integer = 18
        Private Const MinimizedWidth As Integer = 48
        Private Const ResizeZone As Integer = 5

        Private ReadOnly _rows As New List(Of Row)
        Private ReadOnly _scroll As New VScrollBar()
        Private ReadOnly _tip As New ToolTip()
        Private _updateCount As Integer
        Private _selected As AccordionControlElement
        Private _hotRow As Row
        Private _hotButton As ContextItem
        Private _downRow As Row
        Private _downButton As ContextItem
        Private _state As AccordionControlState = AccordionControlState.Normal
        Private _normalWidth As Integer
        Private _normalMinSize As Size
        Private _resizing As Boolean
        Private _resizeStartX As Integer
        Private _resizeStartWidth As Integer
        Private _viewType As AccordionControlViewType = AccordionControlViewType.Standard
        Private _tipText As String = ""

        Public Event ContextButtonClick As ContextItemClickEventHandler

        Public Sub New()
            Elements = New AccordionControlElementCollection(Nothing, Me)
            OptionsMinimizing = New AccordionOptionsMinimizing(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            TabStop = True
            _scroll.Dock = DockStyle.Right
            _scroll.Visible = False
            AddHandler _scroll.ValueChanged, Sub(s, e) Invalidate()
            Controls.Add(_scroll)
            Size = New Size(250, 400)
        End Sub

        Public ReadOnly Property Elements As AccordionControlElementCollection
        Public ReadOnly Property OptionsMinimizing As AccordionOptionsMinimizing
        Public ReadOnly Property ImageOptions As New DevExpress.Utils.ImageOptions()
        Public ReadOnly Property Appearance As New AccordionControlAppearances()
        Public Property ResizeMode As AccordionControlResizeMode
        Public Property ScrollBarMode As ScrollBarMode
        ''' <summary>
        ''' AllowGlyphSkinning, ScaleImages, UseDirectXPaint, AnimationType, LookAndFeel,
        ''' MenuManager and Images are only stored in this stub, and nothing here reads them. In
        ''' DevExpress these properties change how glyphs are tinted and scaled, the rendering
        ''' engine, the expand animation, the skin, the menus and the image list used by ImageIndex.
        ''' </summary>
        Public Property AllowGlyphSkinning As DefaultBoolean
        Public Property ScaleImages As DefaultBoolean
        Public Property UseDirectXPaint As DefaultBoolean
        Public Property AnimationType As Object
        Public Property LookAndFeel As Object
        Public Property MenuManager As Object
        Public Property Images As Object

        Public Property ViewType As AccordionControlViewType
            Get
                Return _viewType
            End Get
            Set(value As AccordionControlViewType)
                _viewType = value
                OnStructureChanged()
            End Set
        End Property

        Public Property SelectedElement As AccordionControlElement
            Get
                Return _selected
            End Get
            Set(value As AccordionControlElement)
                If value Is _selected Then Return
                _selected = value
                EnsureVisible(value)
                Invalidate()
            End Set
        End Property

        ' ---- minimize ----

        Friend Property MinimizeState As AccordionControlState
            Get
                Return _state
            End Get
            Set(value As AccordionControlState)
                If value = _state Then Return
                If value = AccordionControlState.Minimized Then
                    _normalWidth = Width
                    _normalMinSize = MinimumSize
                    MinimumSize = New Size(0, MinimumSize.Height)
                    _state = value
                    Width = MinimizedWidth
                Else
                    _state = value
                    MinimumSize = _normalMinSize
                    Width = Math.Max(If(_normalWidth > MinimizedWidth, _normalWidth, 250), _normalMinSize.Width)
                End If
                OnStructureChanged()
            End Set
        End Property

        ''' <summary>The narrowest width of the normal (expanded) state.</summary>
        Public Function GetMinimumExpandedWidth() As Integer
            Dim minW = If(_state = AccordionControlState.Minimized, _normalMinSize.Width, MinimumSize.Width)
            Return Math.Max(minW, 160)
        End Function

        ' ---- elements ----

        ''' <summary>Every element, depth first, in display order (separators and hidden elements included).</summary>
        Public Function GetElements() As List(Of AccordionControlElement)
            Dim result As New List(Of AccordionControlElement)
            Collect(Elements, result, False)
            Return result
        End Function

        ''' <summary>The elements whose Visible (and their groups' Visible) is True, depth first.</summary>
        Public Function GetVisibleElements() As List(Of AccordionControlElement)
            Dim result As New List(Of AccordionControlElement)
            Collect(Elements, result, True)
            Return result
        End Function

        Private Shared Sub Collect(col As AccordionControlElementCollection, result As List(Of AccordionControlElement), onlyVisible As Boolean)
            For Each e In col
                If onlyVisible AndAlso Not e.Visible Then Continue For
                result.Add(e)
                Collect(e.Elements, result, onlyVisible)
            Next
        End Sub

        Public Sub BeginUpdate()
            _updateCount += 1
        End Sub

        Public Sub EndUpdate()
            If _updateCount > 0 Then _updateCount -= 1
            If _updateCount = 0 Then OnStructureChanged()
        End Sub

        Public Sub ForceRefresh()
            Relayout()
            Invalidate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _updateCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub

        Friend Sub OnStructureChanged()
            If _updateCount > 0 Then Return
            Relayout()
            Invalidate()
        End Sub

        Friend Sub OnElementRemoved(e As AccordionControlElement)
            If e IsNot Nothing AndAlso _selected IsNot Nothing Then
                Dim s = _selected
                While s IsNot Nothing
                    If s Is e Then
                        _selected = Nothing
                        Exit While
                    End If
                    s = s.OwnerElement
                End While
            End If
            _hotRow = Nothing
            _downRow = Nothing
            OnStructureChanged()
        End Sub

        ' ---- layout ----

        Private Sub Relayout()
            _rows.Clear()
            Dim y = 0
            If _viewType = AccordionControlViewType.HamburgerMenu Then
                _rows.Add(New Row With {.Kind = RowKind.Hamburger, .Top = y, .Height = HamburgerHeight})
                y += HamburgerHeight
            End If
            If _state = AccordionControlState.Minimized Then
                For Each e In Elements
                    If Not e.Visible OrElse TypeOf e Is AccordionControlSeparator Then Continue For
                    _rows.Add(New Row With {.Kind = If(e.Style = ElementStyle.Group, RowKind.Group, RowKind.Item), .Element = e, .Level = 0, .Top = y, .Height = GroupHeight})
                    y += GroupHeight
                Next
            Else
                AddRows(Elements, 0, y)
            End If
            Dim total = If(_rows.Count = 0, 0, _rows(_rows.Count - 1).Top + _rows(_rows.Count - 1).Height)
            ' Only Hidden is treated differently here. Default, Auto and Touch all show the same
            ' docked VScrollBar when the rows overflow, whereas DevExpress shows a touch-style
            ' scroll bar for Touch.
            Dim need = total > ClientSize.Height AndAlso ClientSize.Height > 0 AndAlso ScrollBarMode <> ScrollBarMode.Hidden
            _scroll.Visible = need
            If need Then
                _scroll.Minimum = 0
                _scroll.LargeChange = Math.Max(1, ClientSize.Height)
                _scroll.SmallChange = ItemHeight
                _scroll.Maximum = total
                If _scroll.Value > total - ClientSize.Height Then _scroll.Value = Math.Max(0, total - ClientSize.Height)
            Else
                _scroll.Value = 0
            End If
        End Sub

        Private Sub AddRows(col As AccordionControlElementCollection, level As Integer, ByRef y As Integer)
            For Each e In col
                If Not e.Visible Then Continue For
                Dim r As New Row With {.Element = e, .Level = level, .Top = y}
                If TypeOf e Is AccordionControlSeparator Then
                    r.Kind = RowKind.Separator
                    r.Height = SeparatorHeight
                ElseIf e.Style = ElementStyle.Group Then
                    r.Kind = RowKind.Group
                    r.Height = If(level = 0, GroupHeight, SubGroupHeight)
                Else
                    r.Kind = RowKind.Item
                    r.Height = If(e.Height > 0, e.Height, ItemHeight)
                End If
                If r.Height > 0 Then _rows.Add(r)
                y += r.Height
                If r.Kind = RowKind.Group AndAlso e.Expanded Then AddRows(e.Elements, level + 1, y)
            Next
        End Sub

        Private ReadOnly Property ContentWidth As Integer
            Get
                Return ClientSize.Width - If(_scroll.Visible, _scroll.Width, 0)
            End Get
        End Property

        Private ReadOnly Property Offset As Integer
            Get
                Return If(_scroll.Visible, _scroll.Value, 0)
            End Get
        End Property

        Private Function RowRect(r As Row) As Rectangle
            Return New Rectangle(0, r.Top - Offset, ContentWidth, r.Height)
        End Function

        Private Function ShownButtons(r As Row) As List(Of ContextItem)
            Dim list As New List(Of ContextItem)
            If r Is Nothing OrElse r.Element Is Nothing OrElse _state = AccordionControlState.Minimized Then Return list
            For Each b In r.Element.ContextButtons
                If b.Visibility = ContextItemVisibility.Visible OrElse (b.Visibility <> ContextItemVisibility.Hidden AndAlso r Is _hotRow) Then list.Add(b)
            Next
            Return list
        End Function

        Private Function ButtonRects(r As Row) As List(Of KeyValuePair(Of ContextItem, Rectangle))
            Dim result As New List(Of KeyValuePair(Of ContextItem, Rectangle))
            Dim rr = RowRect(r)
            Dim x = rr.Right - 6 - If(r.Kind = RowKind.Group, 16, 0)
            For Each b In ShownButtons(r)
                x -= ButtonSize
                result.Add(New KeyValuePair(Of ContextItem, Rectangle)(b, New Rectangle(x, rr.Top + (rr.Height - ButtonSize) \ 2, ButtonSize, ButtonSize)))
                x -= 4
            Next
            Return result
        End Function

        Private Function HitRow(pt As Point) As Row
            For Each r In _rows
                If RowRect(r).Contains(pt) Then Return r
            Next
            Return Nothing
        End Function

        Private Function HitButton(r As Row, pt As Point) As ContextItem
            If r Is Nothing Then Return Nothing
            For Each kv In ButtonRects(r)
                If kv.Value.Contains(pt) Then Return kv.Key
            Next
            Return Nothing
        End Function

        Private Function InResizeZone(pt As Point) As Boolean
            If ResizeMode = AccordionControlResizeMode.None OrElse _state = AccordionControlState.Minimized Then Return False
            If Dock = DockStyle.Right Then Return pt.X < ResizeZone
            Return pt.X >= ClientSize.Width - ResizeZone - If(_scroll.Visible, _scroll.Width, 0) AndAlso pt.X < ClientSize.Width - If(_scroll.Visible, _scroll.Width, 0)
        End Function

        Private Sub EnsureVisible(e As AccordionControlElement)
            If e Is Nothing OrElse Not _scroll.Visible Then Return
            Dim r = _rows.FirstOrDefault(Function(x) x.Element Is e)
            If r Is Nothing Then Return
            If r.Top < _scroll.Value Then
                _scroll.Value = Math.Max(0, r.Top)
            ElseIf r.Top + r.Height > _scroll.Value + ClientSize.Height Then
                _scroll.Value = Math.Min(Math.Max(0, _scroll.Maximum - _scroll.LargeChange + 1), r.Top + r.Height - ClientSize.Height)
            End If
        End Sub

        ' ---- painting ----

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            Dim back = If(Appearance.AccordionControl.BackColor.IsEmpty, BackColor, Appearance.AccordionControl.BackColor)
            Using bb As New SolidBrush(back)
                g.FillRectangle(bb, ClientRectangle)
            End Using
            Dim fore = If(Appearance.AccordionControl.ForeColor.IsEmpty, ForeColor, Appearance.AccordionControl.ForeColor)
            For Each r In _rows
                Dim rr = RowRect(r)
                If rr.Bottom < 0 OrElse rr.Top > ClientSize.Height Then Continue For
                Select Case r.Kind
                    Case RowKind.Hamburger
                        DrawHamburger(g, rr, fore)
                    Case RowKind.Separator
                        Dim x0 = 8 + r.Level * 14
                        Using p As New Pen(Color.FromArgb(90, fore))
                            g.DrawLine(p, x0, rr.Top + rr.Height \ 2, rr.Right - 8, rr.Top + rr.Height \ 2)
                        End Using
                    Case Else
                        DrawElementRow(g, r, rr, fore)
                End Select
            Next
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawHamburger(g As Graphics, rr As Rectangle, fore As Color)
            If _hotRow IsNot Nothing AndAlso _hotRow.Kind = RowKind.Hamburger Then
                Using hb As New SolidBrush(Color.FromArgb(35, SystemColors.Highlight))
                    g.FillRectangle(hb, rr)
                End Using
            End If
            Dim x = 14
            Dim y = rr.Top + rr.Height \ 2 - 6
            Using p As New Pen(fore, 2)
                For i = 0 To 2
                    g.DrawLine(p, x, y + i * 6, x + 18, y + i * 6)
                Next
            End Using
        End Sub

        Private Sub DrawElementRow(g As Graphics, r As Row, rr As Rectangle, fore As Color)
            Dim el = r.Element
            If el Is _selected AndAlso Focused Then
                Using sb As New SolidBrush(Color.FromArgb(70, SystemColors.Highlight))
                    g.FillRectangle(sb, rr)
                End Using
            ElseIf r Is _hotRow AndAlso el.Enabled Then
                Using hb As New SolidBrush(Color.FromArgb(35, SystemColors.Highlight))
                    g.FillRectangle(hb, rr)
                End Using
            End If
            If el Is _selected AndAlso Focused Then
                ControlPaint.DrawFocusRectangle(g, New Rectangle(rr.X + 1, rr.Y + 1, rr.Width - 2, rr.Height - 2))
            End If

            Dim baseFont As Font = Font
            Dim ownFont As Font = Nothing
            Dim f As Font = baseFont
            Try
                Dim af = el.Appearance.Normal.GetFont(baseFont)
                If af IsNot Nothing Then f = af
            Catch
            End Try
            If r.Kind = RowKind.Group AndAlso r.Level = 0 AndAlso f Is baseFont Then
                ownFont = New Font(baseFont.FontFamily, baseFont.Size + 1.0F, baseFont.Style)
                f = ownFont
            End If
            Dim txtColor As Color = If(el.Enabled AndAlso Enabled, If(el.Appearance.Normal.ForeColor.IsEmpty, fore, el.Appearance.Normal.ForeColor), SystemColors.GrayText)

            ' When minimized, this stub draws the upper-cased first letter of the text, or "?"
            ' when the text is empty. DevExpress shows the element's image in that narrow column
            ' instead.
            If _state = AccordionControlState.Minimized Then
                Dim letter = If(String.IsNullOrEmpty(el.Text), "?", el.Text.Substring(0, 1).ToUpperInvariant())
                TextRenderer.DrawText(g, letter, f, rr, txtColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix)
                If ownFont IsNot Nothing Then ownFont.Dispose()
                Return
            End If

            ' This stub never draws an element's Image, ImageOptions or ImageIndex picture, so
            ' each row holds only text, the arrow and the context buttons. DevExpress draws the
            ' element's glyph at the start of the row.
            Dim indent = 12 + r.Level * 14
            Dim buttons = ButtonRects(r)
            Dim right = rr.Right - 6 - If(r.Kind = RowKind.Group, 18, 0)
            If buttons.Count > 0 Then right = buttons.Min(Function(kv) kv.Value.Left) - 4
            Dim textRect As New Rectangle(rr.Left + indent, rr.Top, Math.Max(0, right - rr.Left - indent), rr.Height)
            TextRenderer.DrawText(g, el.Text, f, textRect, txtColor, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix Or TextFormatFlags.SingleLine)
            If ownFont IsNot Nothing Then ownFont.Dispose()

            ' Expand arrow of groups.
            If r.Kind = RowKind.Group Then
                Dim cx = rr.Right - 14
                Dim cy = rr.Top + rr.Height \ 2
                Dim pts As Point()
                If el.Expanded Then
                    pts = {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 3)}
                Else
                    pts = {New Point(cx - 2, cy - 4), New Point(cx - 2, cy + 4), New Point(cx + 3, cy)}
                End If
                Using ab As New SolidBrush(txtColor)
                    g.FillPolygon(ab, pts)
                End Using
            End If

            ' Context buttons: a framed box with the picture (the SVG stand-in is blank) and a "+" mark.
            For Each kv In buttons
                Dim br = kv.Value
                If kv.Key Is _hotButton Then
                    Using hb As New SolidBrush(Color.FromArgb(60, SystemColors.Highlight))
                        g.FillRectangle(hb, br)
                    End Using
                End If
                Using p As New Pen(Color.FromArgb(140, txtColor))
                    g.DrawRectangle(p, br.X, br.Y, br.Width - 1, br.Height - 1)
                End Using
                Dim img As Image = Nothing
                Try
                    img = kv.Key.ImageOptionsCollection.ItemNormal.GetImage()
                Catch
                End Try
                If img IsNot Nothing Then
                    Try
                        g.DrawImage(img, New Rectangle(br.X + 1, br.Y + 1, br.Width - 2, br.Height - 2))
                    Catch
                    End Try
                End If
                Using p As New Pen(txtColor, 2)
                    Dim mx = br.X + br.Width \ 2
                    Dim my = br.Y + br.Height \ 2
                    g.DrawLine(p, mx - 4, my, mx + 4, my)
                    g.DrawLine(p, mx, my - 4, mx, my + 4)
                End Using
            Next
        End Sub

        ' ---- mouse ----

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If _resizing Then
                Dim dx = e.X - _resizeStartX
                Dim w = If(Dock = DockStyle.Right, _resizeStartWidth - (PointToScreen(e.Location).X - _resizeStartX), _resizeStartWidth + (PointToScreen(e.Location).X - _resizeStartX))
                w = Math.Max(w, Math.Max(MinimumSize.Width, 60))
                Dim maxW = MaximumSize.Width
                If maxW > 0 Then w = Math.Min(w, maxW)
                Width = w
                Return
            End If
            Cursor = If(InResizeZone(e.Location), Cursors.SizeWE, Cursors.Default)
            Dim r = HitRow(e.Location)
            Dim b = HitButton(r, e.Location)
            If r IsNot _hotRow OrElse b IsNot _hotButton Then
                _hotRow = r
                _hotButton = b
                Invalidate()
                UpdateTip(r, b)
            End If
        End Sub

        Private Sub UpdateTip(r As Row, b As ContextItem)
            Dim text = ""
            If b IsNot Nothing Then
                If b.SuperTip IsNot Nothing Then text = b.SuperTip.ToText()
                If String.IsNullOrEmpty(text) Then text = b.ToolTip
            ElseIf r IsNot Nothing AndAlso r.Element IsNot Nothing Then
                If r.Element.SuperTip IsNot Nothing Then text = r.Element.SuperTip.ToText()
                If String.IsNullOrEmpty(text) AndAlso _state = AccordionControlState.Minimized Then text = r.Element.Text
            ElseIf r IsNot Nothing AndAlso r.Kind = RowKind.Hamburger Then
                text = If(_state = AccordionControlState.Minimized, "Expand", "Collapse")
            End If
            If text <> _tipText Then
                _tipText = If(text, "")
                _tip.SetToolTip(Me, _tipText)
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            If Not _resizing Then Cursor = Cursors.Default
            If _hotRow IsNot Nothing OrElse _hotButton IsNot Nothing Then
                _hotRow = Nothing
                _hotButton = Nothing
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If Not Focused AndAlso CanFocus Then Focus()
            If e.Button = MouseButtons.Left AndAlso InResizeZone(e.Location) Then
                _resizing = True
                _resizeStartX = PointToScreen(e.Location).X
                _resizeStartWidth = Width
                Capture = True
                Return
            End If
            _downRow = HitRow(e.Location)
            _downButton = HitButton(_downRow, e.Location)
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If _resizing Then
                _resizing = False
                Capture = False
                Relayout()
                Invalidate()
                Return
            End If
            MyBase.OnMouseUp(e)
            Dim r = HitRow(e.Location)
            Dim b = HitButton(r, e.Location)
            Dim downRow = _downRow
            Dim downButton = _downButton
            _downRow = Nothing
            _downButton = Nothing
            If r Is Nothing OrElse r IsNot downRow Then Return
            If b IsNot Nothing AndAlso b Is downButton Then
                If e.Button = MouseButtons.Left AndAlso b.Enabled Then
                    Dim br = ButtonRects(r).First(Function(kv) kv.Key Is b).Value
                    RaiseEvent ContextButtonClick(Me, New ContextItemClickEventArgs(b, r.Element, RectangleToScreen(br)))
                End If
                Return
            End If
            If r.Kind = RowKind.Hamburger Then
                If e.Button = MouseButtons.Left Then
                    OptionsMinimizing.State = If(_state = AccordionControlState.Minimized, AccordionControlState.Normal, AccordionControlState.Minimized)
                End If
                Return
            End If
            If r.Element Is Nothing Then Return
            If _state = AccordionControlState.Minimized AndAlso e.Button = MouseButtons.Left Then
                OptionsMinimizing.State = AccordionControlState.Normal
                If r.Element.Style = ElementStyle.Group Then r.Element.Expanded = True
                Return
            End If
            PerformElementClick(r.Element, e.Button, e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If Not _scroll.Visible Then Return
            Dim v = _scroll.Value - Math.Sign(e.Delta) * ItemHeight * 3
            _scroll.Value = Math.Max(0, Math.Min(v, Math.Max(0, _scroll.Maximum - _scroll.LargeChange + 1)))
        End Sub

        ''' <summary>As a left click on a context button of the element's row: raises ContextButtonClick.</summary>
        Public Sub PerformContextButtonClick(el As AccordionControlElement, button As ContextItem)
            If button Is Nothing OrElse Not button.Enabled Then Return
            Dim r = _rows.FirstOrDefault(Function(x) x.Element Is el)
            Dim br = If(r Is Nothing, Nothing, ButtonRects(r).FirstOrDefault(Function(kv) kv.Key Is button).Value)
            RaiseEvent ContextButtonClick(Me, New ContextItemClickEventArgs(button, el, RectangleToScreen(br)))
        End Sub

        ''' <summary>Raises ElementClick; unless handled, a left click expands/collapses a group or selects an
        ''' item, and raises the element's Click.</summary>
        Public Sub PerformElementClick(el As AccordionControlElement, Optional button As MouseButtons = MouseButtons.Left)
            PerformElementClick(el, button, Nothing)
        End Sub

        ''' <summary>As a mouse click on the element's row; a keyboard or code click gets mouse arguments at the row's centre.</summary>
        Public Sub PerformElementClick(el As AccordionControlElement, button As MouseButtons, mouseArgs As MouseEventArgs)
            If el Is Nothing OrElse Not el.Enabled OrElse TypeOf el Is AccordionControlSeparator Then Return
            If mouseArgs Is Nothing Then
                Dim r = _rows.FirstOrDefault(Function(x) x.Element Is el)
                Dim pt = If(r Is Nothing, Point.Empty, New Point(ContentWidth \ 2, r.Top - Offset + r.Height \ 2))
                mouseArgs = New MouseEventArgs(button, 1, pt.X, pt.Y, 0)
            End If
            Dim args As New ElementClickEventArgs(el, button, mouseArgs)
            OnElementClick(args)
            If args.Handled Then Return
            If button <> MouseButtons.Left Then Return
            If el.Style = ElementStyle.Group Then
                el.Expanded = Not el.Expanded
            Else
                SelectedElement = el
            End If
            el.RaiseClick()
        End Sub

        ''' <summary>
        ''' This is an empty hook in this stub. No ElementClick event is declared, so outside code
        ''' only hears about clicks through the element's own Click event or by overriding this
        ''' method. The DevExpress AccordionControl raises a public ElementClick event, and a
        ''' handler that sets Handled suppresses the default expand or select.
        ''' </summary>
        Protected Overridable Sub OnElementClick(e As ElementClickEventArgs)
        End Sub

        ' ---- keyboard ----

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.Enter, Keys.Space, Keys.Home, Keys.End
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            Dim rows = _rows.Where(Function(r) r.Element IsNot Nothing AndAlso (r.Kind = RowKind.Group OrElse r.Kind = RowKind.Item)).ToList()
            If rows.Count = 0 Then Return
            Dim idx = rows.FindIndex(Function(r) r.Element Is _selected)
            Select Case e.KeyCode
                Case Keys.Down
                    SelectedElement = rows(Math.Min(rows.Count - 1, idx + 1)).Element
                    e.Handled = True
                Case Keys.Up
                    SelectedElement = rows(Math.Max(0, If(idx < 0, 0, idx - 1))).Element
                    e.Handled = True
                Case Keys.Home
                    SelectedElement = rows(0).Element
                    e.Handled = True
                Case Keys.End
                    SelectedElement = rows(rows.Count - 1).Element
                    e.Handled = True
                Case Keys.Right
                    If _selected IsNot Nothing AndAlso _selected.Style = ElementStyle.Group Then _selected.Expanded = True
                    e.Handled = True
                Case Keys.Left
                    If _selected IsNot Nothing AndAlso _selected.Style = ElementStyle.Group Then _selected.Expanded = False
                    e.Handled = True
                Case Keys.Enter, Keys.Space
                    If _selected IsNot Nothing Then
                        Dim el = _selected
                        PerformElementClick(el, MouseButtons.Left, Nothing)
                    End If
                    e.Handled = True
            End Select
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            If _updateCount = 0 Then Relayout()
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            MyBase.OnEnabledChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _tip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
