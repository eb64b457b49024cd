' Stand-in for DevExpress XtraLayout's LayoutControl: a scrollable panel that arranges its Root group's items.
' Arrangement honours the designer's Location/Size hints: items are cut into rows (overlapping Y ranges) and,
' inside a row, into columns (overlapping X ranges); rows stack, columns share the width in proportion to
' their designer widths (fixed-size items keep theirs). Hidden items (Visibility Never/OnlyInCustomization)
' and collapsed groups take no space. Labels, group frames and headers are drawn; group headers get an
' expand button (ExpandButtonVisible) and their custom header buttons as check boxes.
' SaveLayoutToStream writes (and RestoreLayoutFromStream reads back) an XML list of the items:
'   <LayoutControlLayout Version="1" Name="layCtrlHeader">
'     <Item Name="layGrpItemInfo" Type="LayoutControlGroup" Visibility="Always" Enabled="true" Expanded="true" Text="Part Range" />
'   </LayoutControlLayout>
' Restore applies Expanded of groups (the only layout change a user can make here); the rest is informative.
Imports System.ComponentModel
Imports System.Xml
Imports DevExpress.XtraLayout.Utils

Namespace DevExpress.XtraLayout

    Public Class OptionsCustomizationForm
        Public Property DesignTimeCustomizationFormPositionAndSize As Rectangle?
    End Class

    Public Class OptionsFocus
        Public Property MoveFocusRightToLeft As Boolean
    End Class

    ''' <summary>
    ''' OptionsView has no members in this stub, while the DevExpress class exposes many view
    ''' settings that change how the layout is shown.
    ''' </summary>
    Public Class OptionsView
    End Class

    Public Class LayoutControl
        Inherits Panel
        Implements ISupportInitialize

        Private Const HeaderHeight As Integer = 24
        Private _root As LayoutControlGroup
        Private _initializing As Integer
        Private _updating As Integer
        Private _laidOut As Boolean
        Private _inLayout As Boolean
        Private _layoutPending As Boolean
        Private _syncingButton As Boolean
        Private ReadOnly _buttonBoxes As New Dictionary(Of DevExpress.XtraEditors.ButtonPanel.IBaseButton, CheckBox)
        Private ReadOnly _buttonGroups As New Dictionary(Of DevExpress.XtraEditors.ButtonPanel.IBaseButton, LayoutControlGroup)
        Private ReadOnly _headerTextRight As New Dictionary(Of LayoutControlGroup, Integer)
        Private ReadOnly _appliedVisible As New Dictionary(Of Control, Boolean)
        Private ReadOnly _appliedEnabled As New Dictionary(Of Control, Boolean)
        Private ReadOnly _labels As New List(Of Tuple(Of String, Rectangle, Object))
        Private ReadOnly _frames As New List(Of Tuple(Of LayoutControlGroup, Rectangle, Rectangle))

        Public Event ItemAdded As EventHandler

        Public Sub New()
            AutoScroll = True
            DoubleBuffered = True
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property OptionsCustomizationForm As New OptionsCustomizationForm()
        Public ReadOnly Property OptionsFocus As New OptionsFocus()
        Public ReadOnly Property OptionsView As New OptionsView()
        Public ReadOnly Property OptionsItemText As New OptionsItemText()
        ''' <summary>
        ''' Appearance is a bare Object here and nothing reads it, whereas the DevExpress control's
        ''' Appearance holds styling options that affect how items and groups are drawn.
        ''' </summary>
        Public ReadOnly Property Appearance As New Object()
        ''' <summary>
        ''' MenuManager and LookAndFeel are only stored and never read in this stub; in DevExpress,
        ''' LookAndFeel decides the skin the control paints with.
        ''' </summary>
        Public Property MenuManager As Object
        Public Property LookAndFeel As Object

        ''' <summary>The top group; a borderless group is made when none is set.</summary>
        Public Property Root As LayoutControlGroup
            Get
                If _root Is Nothing Then
                    _root = New LayoutControlGroup() With {.Name = "Root", .GroupBordersVisible = False, .TextVisible = False}
                    _root.Owner = Me
                End If
                Return _root
            End Get
            Set(value As LayoutControlGroup)
                If _root IsNot Nothing AndAlso _root IsNot value Then _root.Owner = Nothing
                _root = value
                If value IsNot Nothing Then
                    value.Owner = Me
                    OnItemAttached(value)
                End If
                RequestLayout()
            End Set
        End Property

        ''' <summary>Every item of the layout (depth first, groups included).</summary>
        Public ReadOnly Property Items As List(Of BaseLayoutItem)
            Get
                Dim lst As New List(Of BaseLayoutItem)
                If _root IsNot Nothing Then
                    lst.Add(_root)
                    lst.AddRange(_root.Descendants())
                End If
                Return lst
            End Get
        End Property

        Friend ReadOnly Property IsLaidOut As Boolean
            Get
                Return _laidOut
            End Get
        End Property

#Region "Init / update"
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initializing += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            _initializing = Math.Max(0, _initializing - 1)
            If _initializing = 0 Then RequestLayout()
        End Sub

        Public Sub BeginUpdate()
            _updating += 1
        End Sub

        Public Sub EndUpdate()
            _updating = Math.Max(0, _updating - 1)
            If _updating = 0 Then RequestLayout()
        End Sub

        Friend Sub OnItemAttached(item As BaseLayoutItem)
            Dim g = TryCast(item, LayoutControlGroup)
            Dim all As New List(Of BaseLayoutItem) From {item}
            If g IsNot Nothing Then all.AddRange(g.Descendants())
            For Each it In all
                Dim lci = TryCast(it, LayoutControlItem)
                If lci IsNot Nothing AndAlso lci.Control IsNot Nothing AndAlso lci.Control.Parent Is Nothing Then Controls.Add(lci.Control)
                Dim grp = TryCast(it, LayoutControlGroup)
                If grp IsNot Nothing Then
                    For Each b In grp.CustomHeaderButtons
                        EnsureButtonBox(grp, b)
                    Next
                End If
            Next
            RaiseEvent ItemAdded(Me, EventArgs.Empty)
        End Sub

        Friend Sub OnItemChanged(relayout As Boolean)
            If relayout Then
                RequestLayout()
            Else
                ApplyStates()
                Invalidate()
            End If
        End Sub

        Private Sub RequestLayout()
            If _initializing > 0 OrElse _updating > 0 Then
                _layoutPending = True
                Return
            End If
            DoArrange()
        End Sub

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            If Not _inLayout AndAlso _initializing = 0 AndAlso _updating = 0 Then DoArrange()
        End Sub

        ''' <summary>Items bind through this control's BindingContext: when it changes (the control is put on a
        ''' form), the items' bindings are (re)attached and push their values.</summary>
        Protected Overrides Sub OnBindingContextChanged(e As EventArgs)
            MyBase.OnBindingContextChanged(e)
            UpdateItemBindings()
        End Sub

        Protected Overrides Sub OnParentChanged(e As EventArgs)
            MyBase.OnParentChanged(e)
            UpdateItemBindings()
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            UpdateItemBindings()
        End Sub

        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            UpdateItemBindings()
        End Sub

        Private Sub UpdateItemBindings()
            If _root Is Nothing OrElse BindingContext Is Nothing Then Return
            For Each it In Items
                it.OnOwnerBindingContextChanged()
            Next
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            DoArrange()
        End Sub
#End Region

#Region "Arrangement"
        ''' <summary>Places every item (see the file header).</summary>
        Private Sub DoArrange()
            If _inLayout OrElse _root Is Nothing Then Return
            _inLayout = True
            _layoutPending = False
            Try
                For Each it In Items
                    it.LaidOutBounds = Rectangle.Empty
                Next
                _labels.Clear()
                _frames.Clear()
                Dim w = ClientSize.Width
                If w <= 0 Then w = Math.Max(Width, 100)
                Dim h = Measure(w)
                If h > ClientSize.Height AndAlso ClientSize.Height > 0 Then
                    w = Math.Max(50, w - SystemInformation.VerticalScrollBarWidth)
                End If
                Dim origin = AutoScrollPosition
                h = PlaceItem(_root, origin.X, origin.Y, w, True)
                If AutoScrollMinSize.Height <> h Then AutoScrollMinSize = New Size(0, h)
                _laidOut = True
                ApplyStates()
            Finally
                _inLayout = False
            End Try
            Invalidate()
        End Sub

        Private Function Measure(width As Integer) As Integer
            Return PlaceItem(_root, 0, 0, width, False)
        End Function

        Private Shared Function Cluster(items As List(Of BaseLayoutItem), lo As Func(Of BaseLayoutItem, Integer), hi As Func(Of BaseLayoutItem, Integer)) As List(Of List(Of BaseLayoutItem))
            Dim sorted = items.OrderBy(lo).ThenBy(Function(i) items.IndexOf(i)).ToList()
            Dim res As New List(Of List(Of BaseLayoutItem))
            Dim curHi = Integer.MinValue
            For Each it In sorted
                If res.Count = 0 OrElse lo(it) >= curHi Then
                    res.Add(New List(Of BaseLayoutItem) From {it})
                    curHi = hi(it)
                Else
                    res(res.Count - 1).Add(it)
                    curHi = Math.Max(curHi, hi(it))
                End If
            Next
            Return res
        End Function

        Private Function Arrange(items As IEnumerable(Of BaseLayoutItem), x As Integer, y As Integer, w As Integer, place As Boolean) As Integer
            Dim vis = items.Where(Function(i) i.IsShown).ToList()
            If vis.Count = 0 Then Return 0
            Dim bands = Cluster(vis, Function(i) i.Location.Y, Function(i) i.Location.Y + Math.Max(1, i.Size.Height))
            If bands.Count > 1 Then
                Dim cy = y
                For Each band In bands
                    cy += Arrange(band, x, cy, w, place)
                Next
                Return cy - y
            End If
            Dim cols = Cluster(vis, Function(i) i.Location.X, Function(i) i.Location.X + Math.Max(1, i.Size.Width))
            If cols.Count > 1 Then
                Dim widths = DistributeWidths(cols, w)
                Dim cx = x
                Dim maxH = 0
                For i = 0 To cols.Count - 1
                    maxH = Math.Max(maxH, Arrange(cols(i), cx, y, widths(i), place))
                    cx += widths(i)
                Next
                Return maxH
            End If
            If vis.Count = 1 Then Return PlaceItem(vis(0), x, y, w, place)
            ' Not separable into rows or columns: stack them.
            Dim sy = y
            For Each it In vis.OrderBy(Function(i) i.Location.Y).ThenBy(Function(i) i.Location.X)
                sy += PlaceItem(it, x, sy, w, place)
            Next
            Return sy - y
        End Function

        Private Shared Function FixedWidth(col As List(Of BaseLayoutItem)) As Integer
            If col.Count <> 1 OrElse TypeOf col(0) Is LayoutControlGroup Then Return -1
            Dim it = col(0)
            If it.SizeConstraintsType = SizeConstraintsType.Custom AndAlso it.MaxSize.Width > 0 Then Return it.MaxSize.Width
            Return -1
        End Function

        ''' <summary>The narrowest an item can be laid out: labels whole, each editor at least a small width (at most its
        ''' designer width), empty space nothing. Narrower than the sum, the content overflows and scrolls.</summary>
        Private Function MinWidth(item As BaseLayoutItem) As Integer
            Dim g = TryCast(item, LayoutControlGroup)
            If g IsNot Nothing Then
                Dim ins = g.Spacing.Width + If(g.GroupBordersVisible, 2 + g.Padding.Width, If(g.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True, g.Padding.Width, 0))
                Return ins + If(g.Expanded, MinArrange(g.Items.Where(Function(i) i.IsShown).ToList()), 0)
            End If
            Dim custom = If(item.SizeConstraintsType = SizeConstraintsType.Custom, item.MinSize.Width, 0)
            Dim lci = TryCast(item, LayoutControlItem)
            If lci Is Nothing OrElse lci.Control Is Nothing Then Return custom
            Dim label = 0
            If lci.TextVisible AndAlso lci.Text <> "" AndAlso lci.TextLocation <> DevExpress.Utils.Locations.Top Then label = AlignedLabelWidth(lci) + Math.Max(0, lci.TextToControlDistance)
            Dim designCtrl = Math.Max(1, lci.Size.Width - lci.Padding.Width - If(label > 0, lci.TextSize.Width + lci.TextToControlDistance, 0))
            Dim ctrlMin = Math.Min(designCtrl, 60)
            If TypeOf lci.Control Is DevExpress.XtraEditors.CheckEdit AndAlso lci.Control.Text <> "" Then ctrlMin = Math.Min(designCtrl, TextRenderer.MeasureText(lci.Control.Text, Font).Width + 20)
            Return Math.Max(custom, lci.Padding.Width + label + ctrlMin)
        End Function

        Private Function MinArrange(vis As List(Of BaseLayoutItem)) As Integer
            If vis.Count = 0 Then Return 0
            Dim bands = Cluster(vis, Function(i) i.Location.Y, Function(i) i.Location.Y + Math.Max(1, i.Size.Height))
            If bands.Count > 1 Then Return bands.Max(Function(b) MinArrange(b))
            Dim cols = Cluster(vis, Function(i) i.Location.X, Function(i) i.Location.X + Math.Max(1, i.Size.Width))
            If cols.Count > 1 Then Return cols.Sum(Function(c) If(FixedWidth(c) > 0, FixedWidth(c), MinArrange(c)))
            Return vis.Max(Function(i) MinWidth(i))
        End Function

        Private Function DistributeWidths(cols As List(Of List(Of BaseLayoutItem)), w As Integer) As Integer()
            Dim n = cols.Count
            Dim res(n - 1) As Integer
            Dim design(n - 1) As Integer
            Dim mins(n - 1) As Integer
            Dim fixedTotal = 0
            Dim flexDesign = 0
            For i = 0 To n - 1
                Dim f = FixedWidth(cols(i))
                If f > 0 Then
                    res(i) = f
                    fixedTotal += f
                    design(i) = -1
                Else
                    design(i) = Math.Max(1, cols(i).Max(Function(c) c.Location.X + c.Size.Width) - cols(i).Min(Function(c) c.Location.X))
                    flexDesign += design(i)
                    mins(i) = MinArrange(cols(i))
                End If
            Next
            Dim avail = Math.Max(0, w - fixedTotal)
            Dim given = 0
            Dim lastFlex = -1
            For i = 0 To n - 1
                If design(i) < 0 Then Continue For
                res(i) = CInt(Math.Floor(avail * design(i) / CDbl(Math.Max(1, flexDesign))))
                given += res(i)
                lastFlex = i
            Next
            If lastFlex >= 0 Then res(lastFlex) = Math.Max(1, res(lastFlex) + (avail - given))
            ' Columns below their minimum take the width from the others' room above theirs.
            Dim deficit = 0, slack = 0
            For i = 0 To n - 1
                If design(i) < 0 Then Continue For
                deficit += Math.Max(0, mins(i) - res(i))
                slack += Math.Max(0, res(i) - mins(i))
            Next
            If deficit > 0 Then
                Dim take = Math.Min(deficit, slack)
                For i = 0 To n - 1
                    If design(i) < 0 Then Continue For
                    If res(i) < mins(i) Then
                        res(i) = mins(i)
                    ElseIf slack > 0 Then
                        res(i) -= CInt(Math.Ceiling((res(i) - mins(i)) * take / CDbl(slack)))
                    End If
                Next
            End If
            Return res
        End Function

        Private Function PlaceItem(item As BaseLayoutItem, x As Integer, y As Integer, w As Integer, place As Boolean) As Integer
            Dim g = TryCast(item, LayoutControlGroup)
            If g IsNot Nothing Then Return PlaceGroup(g, x, y, w, place)
            Dim h = item.Size.Height
            Dim lci = TryCast(item, LayoutControlItem)
            If lci IsNot Nothing AndAlso lci.Control IsNot Nothing Then
                h = Math.Max(h, lci.Control.MinimumSize.Height + lci.Padding.Height)
                If lci.SizeConstraintsType = SizeConstraintsType.Custom AndAlso lci.MinSize.Height > 0 Then h = Math.Max(h, lci.MinSize.Height)
            End If
            If place Then
                item.LaidOutBounds = New Rectangle(x - AutoScrollPosition.X, y - AutoScrollPosition.Y, w, h)
                If lci IsNot Nothing Then PlaceControlItem(lci, New Rectangle(x, y, w, h))
            End If
            Return h
        End Function

        Private Function LabelWidth(lci As LayoutControlItem) As Integer
            ' The designer's TextSize was measured with the designer's font; never cut the text shorter than it needs.
            Dim measured = TextRenderer.MeasureText(lci.Text, Font).Width
            If lci.TextAlignMode <> TextAlignModeItem.AutoSize AndAlso lci.TextSize.Width > 0 Then Return Math.Max(lci.TextSize.Width, measured)
            Return measured
        End Function

        ''' <summary>Labels of sibling items that start at the same designer X share one width (as the real
        ''' control aligns the labels in a group).</summary>
        Private Function AlignedLabelWidth(lci As LayoutControlItem) As Integer
            Dim own = LabelWidth(lci)
            If lci.TextAlignMode <> TextAlignModeItem.UseParentOptions OrElse lci.Parent Is Nothing Then Return own
            Dim w = own
            For Each sib In lci.Parent.Items
                Dim s2 = TryCast(sib, LayoutControlItem)
                If s2 Is Nothing OrElse s2 Is lci OrElse Not s2.IsShown OrElse Not s2.TextVisible OrElse s2.Text = "" Then Continue For
                If s2.TextAlignMode <> TextAlignModeItem.UseParentOptions OrElse s2.TextLocation = DevExpress.Utils.Locations.Top Then Continue For
                If s2.Location.X <> lci.Location.X Then Continue For
                w = Math.Max(w, LabelWidth(s2))
            Next
            Return w
        End Function

        Private Sub PlaceControlItem(lci As LayoutControlItem, r As Rectangle)
            Dim inner As New Rectangle(r.X + lci.Padding.Left, r.Y + lci.Padding.Top, Math.Max(1, r.Width - lci.Padding.Width), Math.Max(1, r.Height - lci.Padding.Height))
            Dim ctrlRect = inner
            If lci.TextVisible AndAlso lci.Text <> "" Then
                If lci.TextLocation = DevExpress.Utils.Locations.Top Then
                    Dim th = Font.Height + 2
                    _labels.Add(Tuple.Create(lci.Text, New Rectangle(inner.X, inner.Y, inner.Width, th), CObj(lci)))
                    ctrlRect = New Rectangle(inner.X, inner.Y + th + 2, inner.Width, Math.Max(1, inner.Height - th - 2))
                Else
                    Dim lw = AlignedLabelWidth(lci)
                    Dim dist = Math.Max(0, lci.TextToControlDistance)
                    _labels.Add(Tuple.Create(lci.Text, New Rectangle(inner.X, inner.Y, lw + 2, inner.Height), CObj(lci)))
                    ctrlRect = New Rectangle(inner.X + lw + dist, inner.Y, Math.Max(1, inner.Width - lw - dist), inner.Height)
                End If
            End If
            Dim c = lci.Control
            If c Is Nothing Then Return
            If c.Parent Is Nothing Then Controls.Add(c)
            If lci.ControlAlignmentSet Then
                Dim sz As New Size(Math.Min(c.Width, ctrlRect.Width), Math.Min(c.Height, ctrlRect.Height))
                Dim px = ctrlRect.X, py = ctrlRect.Y
                Select Case lci.ControlAlignment
                    Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                        px = ctrlRect.X + (ctrlRect.Width - sz.Width) \ 2
                    Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                        px = ctrlRect.Right - sz.Width
                End Select
                Select Case lci.ControlAlignment
                    Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                        py = ctrlRect.Y + (ctrlRect.Height - sz.Height) \ 2
                    Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                        py = ctrlRect.Bottom - sz.Height
                End Select
                c.Bounds = New Rectangle(px, py, sz.Width, sz.Height)
            Else
                c.Bounds = ctrlRect
                If c.Height < ctrlRect.Height Then c.Top = ctrlRect.Y + (ctrlRect.Height - c.Height) \ 2
            End If
        End Sub

        Private Function PlaceGroup(g As LayoutControlGroup, x As Integer, y As Integer, w As Integer, place As Boolean) As Integer
            Dim sp = g.Spacing
            Dim gx = x + sp.Left, gy = y + sp.Top, gw = Math.Max(1, w - sp.Width)
            Dim insL, insR, insT, insB As Integer
            Dim hasHeader = g.ShowsHeader
            If g.GroupBordersVisible Then
                insL = 1 + g.Padding.Left : insR = 1 + g.Padding.Right : insB = 1 + g.Padding.Bottom
                insT = If(hasHeader, HeaderHeight, 1) + g.Padding.Top
            ElseIf g.EnableIndentsWithoutBorders = DevExpress.Utils.DefaultBoolean.True Then
                insL = g.Padding.Left : insR = g.Padding.Right : insT = g.Padding.Top : insB = g.Padding.Bottom
            End If
            Dim contentH = 0
            If g.Expanded Then contentH = Arrange(g.Items, gx + insL, gy + insT, Math.Max(1, gw - insL - insR), place)
            Dim gh = If(g.Expanded, insT + contentH + insB, If(hasHeader, HeaderHeight, 0))
            If place Then
                g.LaidOutBounds = New Rectangle(gx - AutoScrollPosition.X, gy - AutoScrollPosition.Y, gw, gh)
                If g.GroupBordersVisible Then
                    _frames.Add(Tuple.Create(g, New Rectangle(gx, gy, gw, gh), If(hasHeader, New Rectangle(gx, gy, gw, HeaderHeight), Rectangle.Empty)))
                    If hasHeader Then PlaceHeaderButtons(g, New Rectangle(gx, gy, gw, HeaderHeight))
                End If
            End If
            Return gh + sp.Height
        End Function

        Private Function HeaderTextLeft(g As LayoutControlGroup, header As Rectangle) As Integer
            Return header.X + If(g.ExpandButtonVisible, 24, 6)
        End Function

        Private Sub PlaceHeaderButtons(g As LayoutControlGroup, header As Rectangle)
            Dim tx = HeaderTextLeft(g, header)
            If g.TextVisible AndAlso g.Text <> "" Then
                Using f As New Font(Font, FontStyle.Bold)
                    tx += TextRenderer.MeasureText(g.Text, f).Width + 6
                End Using
            End If
            Dim rightX = header.Right - 4
            Dim widths = g.CustomHeaderButtons.Cast(Of DevExpress.XtraEditors.ButtonPanel.IBaseButton).Select(Function(b) If(b.Properties.UseCaption AndAlso b.Properties.Caption <> "", TextRenderer.MeasureText(b.Properties.Caption, Font).Width + 24, 18)).ToList()
            ' A long title is cut short so the buttons after it stay inside the header.
            Dim afterText = g.HeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
            If afterText Then tx = Math.Max(HeaderTextLeft(g, header), Math.Min(tx, rightX - widths.Sum(Function(x) x + 4)))
            _headerTextRight(g) = If(afterText AndAlso widths.Count > 0, tx - 6, header.Right)
            For i = 0 To widths.Count - 1
                Dim cb = EnsureButtonBox(g, g.CustomHeaderButtons(i))
                Dim bw = widths(i)
                If afterText Then
                    cb.Bounds = New Rectangle(tx, header.Y + (header.Height - 18) \ 2, bw, 18)
                    tx += bw + 4
                Else
                    rightX -= bw
                    cb.Bounds = New Rectangle(rightX, header.Y + (header.Height - 18) \ 2, bw, 18)
                    rightX -= 4
                End If
            Next
        End Sub

        ''' <summary>Shows each item's control only when the item is shown, and disables it with its item.</summary>
        Private Sub ApplyStates()
            If _root Is Nothing Then Return
            For Each it In Items
                Dim lci = TryCast(it, LayoutControlItem)
                If lci IsNot Nothing AndAlso lci.Control IsNot Nothing Then
                    Dim c = lci.Control
                    Dim vis = lci.Visible AndAlso _laidOut
                    Dim prevVis As Boolean
                    If Not _appliedVisible.TryGetValue(c, prevVis) OrElse prevVis <> vis Then
                        _appliedVisible(c) = vis
                        c.Visible = vis
                    End If
                    Dim en = lci.EffectiveEnabled
                    Dim prevEn As Boolean
                    If Not _appliedEnabled.TryGetValue(c, prevEn) Then
                        _appliedEnabled(c) = en
                        If Not en Then c.Enabled = False
                    ElseIf prevEn <> en Then
                        _appliedEnabled(c) = en
                        c.Enabled = en
                    End If
                End If
                Dim g = TryCast(it, LayoutControlGroup)
                If g IsNot Nothing Then
                    For Each b In g.CustomHeaderButtons
                        SyncHeaderButton(g, b)
                    Next
                End If
            Next
        End Sub
#End Region

#Region "Header buttons"
        Private Function EnsureButtonBox(g As LayoutControlGroup, b As DevExpress.XtraEditors.ButtonPanel.IBaseButton) As CheckBox
            Dim cb As CheckBox = Nothing
            If _buttonBoxes.TryGetValue(b, cb) Then Return cb
            cb = New CheckBox() With {.AutoSize = False, .Size = New Size(18, 18), .TabStop = True, .BackColor = Color.Transparent}
            If b.Properties.UseCaption Then cb.Text = b.Properties.Caption
            If Not String.IsNullOrEmpty(b.Properties.ToolTip) Then
                Dim tt As New ToolTip()
                tt.SetToolTip(cb, b.Properties.ToolTip)
            End If
            cb.Checked = b.Properties.Checked
            AddHandler cb.CheckedChanged, Sub(s, e)
                                              If _syncingButton Then Return
                                              b.Properties.Checked = cb.Checked
                                          End Sub
            _buttonBoxes(b) = cb
            _buttonGroups(b) = g
            Controls.Add(cb)
            cb.BringToFront()
            SyncHeaderButton(g, b)
            Return cb
        End Function

        ''' <summary>The header check box follows the button's Checked, Enabled and Visible.</summary>
        Friend Sub SyncHeaderButton(g As LayoutControlGroup, b As DevExpress.XtraEditors.ButtonPanel.IBaseButton)
            Dim cb As CheckBox = Nothing
            If Not _buttonBoxes.TryGetValue(b, cb) Then
                If g.Owner Is Me Then cb = EnsureButtonBox(g, b) Else Return
            End If
            _syncingButton = True
            Try
                If cb.Checked <> b.Properties.Checked Then cb.Checked = b.Properties.Checked
                cb.Enabled = b.Properties.Enabled AndAlso g.EffectiveEnabled
                cb.Visible = b.Properties.Visible AndAlso g.Visible AndAlso g.ShowsHeader AndAlso _laidOut
            Finally
                _syncingButton = False
            End Try
        End Sub
#End Region

#Region "Painting and mouse"
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim gfx = e.Graphics
            For Each fr In _frames
                Dim g = fr.Item1
                Dim r = fr.Item2
                If r.Width <= 1 OrElse r.Height <= 1 Then Continue For
                Dim borderColor = If(g.AppearanceGroup.Options.UseBorderColor AndAlso Not g.AppearanceGroup.BorderColor.IsEmpty,
                                     g.AppearanceGroup.BorderColor, SystemColors.ControlDark)
                If borderColor.A > 0 Then
                    Using p As New Pen(borderColor)
                        gfx.DrawRectangle(p, r.X, r.Y, r.Width - 1, r.Height - 1)
                    End Using
                End If
                Dim hr = fr.Item3
                If hr.IsEmpty Then Continue For
                Using bg As New SolidBrush(If(DevExpress.LookAndFeel.PaletteColors.IsDark, Color.FromArgb(62, 62, 66), Color.FromArgb(235, 238, 243)))
                    gfx.FillRectangle(bg, hr.X + 1, hr.Y + 1, hr.Width - 2, hr.Height - 2)
                End Using
                If g.ExpandButtonVisible Then
                    Dim er = ExpandButtonRect(hr)
                    gfx.DrawRectangle(SystemPens.ControlDarkDark, er)
                    gfx.DrawLine(SystemPens.ControlText, er.X + 3, er.Y + er.Height \ 2, er.Right - 3, er.Y + er.Height \ 2)
                    If Not g.Expanded Then gfx.DrawLine(SystemPens.ControlText, er.X + er.Width \ 2, er.Y + 3, er.X + er.Width \ 2, er.Bottom - 3)
                End If
                If g.TextVisible AndAlso g.Text <> "" Then
                    Using f As New Font(Font, FontStyle.Bold)
                        Dim tx = HeaderTextLeft(g, hr)
                        Dim textRight = If(_headerTextRight.ContainsKey(g), _headerTextRight(g), hr.Right)
                        TextRenderer.DrawText(gfx, g.Text, f, New Rectangle(tx, hr.Y, Math.Max(1, textRight - tx), hr.Height),
                                              If(g.EffectiveEnabled, ForeColor, SystemColors.GrayText),
                                              TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
                    End Using
                End If
            Next
            For Each lb In _labels
                Dim item = DirectCast(lb.Item3, BaseLayoutItem)
                If Not item.Visible Then Continue For
                Dim fc = If(item.EffectiveEnabled, ForeColor, SystemColors.GrayText)
                If item.AppearanceItemCaption.Options.UseForeColor AndAlso item.EffectiveEnabled Then fc = item.AppearanceItemCaption.ForeColor
                Dim f = item.AppearanceItemCaption.GetFont(Font)
                TextRenderer.DrawText(gfx, lb.Item1, If(f, Font), lb.Item2, fc,
                                      TextFormatFlags.VerticalCenter Or TextFormatFlags.Left Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
            Next
        End Sub

        Private Shared Function ExpandButtonRect(header As Rectangle) As Rectangle
            Return New Rectangle(header.X + 5, header.Y + (header.Height - 13) \ 2, 13, 13)
        End Function

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Button <> MouseButtons.Left Then Return
            For Each fr In _frames
                Dim g = fr.Item1
                If fr.Item3.IsEmpty OrElse Not g.ExpandButtonVisible Then Continue For
                If ExpandButtonRect(fr.Item3).Contains(e.Location) Then
                    g.Expanded = Not g.Expanded
                    Return
                End If
            Next
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            For Each fr In _frames
                Dim g = fr.Item1
                If Not fr.Item3.IsEmpty AndAlso g.ExpandButtonVisible AndAlso g.ExpandOnDoubleClick AndAlso fr.Item3.Contains(e.Location) Then
                    g.Expanded = Not g.Expanded
                    Return
                End If
            Next
        End Sub

        Protected Overrides Sub OnScroll(se As ScrollEventArgs)
            MyBase.OnScroll(se)
            DoArrange()
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            DoArrange()
        End Sub
#End Region

#Region "Layout XML"
        ''' <summary>
        ''' The XML is this stub's own short list of items. The DevExpress method writes its own
        ''' serialization format, which also stores each item's position and size. A layout saved by
        ''' the DevExpress control therefore has no Item elements under its root, and restoring it
        ''' here changes nothing.
        ''' </summary>
        Public Sub SaveLayoutToStream(stream As IO.Stream)
            Dim settings As New XmlWriterSettings() With {.Indent = True, .Encoding = New Text.UTF8Encoding(False), .CloseOutput = False}
            Using w = XmlWriter.Create(stream, settings)
                w.WriteStartDocument()
                w.WriteStartElement("LayoutControlLayout")
                w.WriteAttributeString("Version", "1")
                w.WriteAttributeString("Name", Name)
                For Each it In Items
                    w.WriteStartElement("Item")
                    w.WriteAttributeString("Name", it.Name)
                    w.WriteAttributeString("Type", it.GetType().Name)
                    w.WriteAttributeString("Visibility", it.Visibility.ToString())
                    w.WriteAttributeString("Enabled", If(it.Enabled, "true", "false"))
                    Dim g = TryCast(it, LayoutControlGroup)
                    If g IsNot Nothing Then w.WriteAttributeString("Expanded", If(g.Expanded, "true", "false"))
                    w.WriteAttributeString("Text", it.Text)
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
                w.WriteEndDocument()
            End Using
            stream.Flush()
        End Sub

        ''' <summary>
        ''' Positions, sizes, visibility and enabled state in the stream are not applied here, while
        ''' the DevExpress method restores the saved arrangement of items. Unreadable XML is only
        ''' traced and skipped.
        ''' </summary>
        Public Sub RestoreLayoutFromStream(stream As IO.Stream)
            Dim doc As New XmlDocument()
            Try
                doc.Load(stream)
            Catch ex As XmlException
                Trace.WriteLine("Layout stand-in: layout XML not readable: " & ex.Message)
                Return
            End Try
            If doc.DocumentElement Is Nothing Then Return
            Dim all = Items
            BeginUpdate()
            Try
                For Each el As XmlElement In doc.DocumentElement.SelectNodes("Item")
                    Dim g = TryCast(all.FirstOrDefault(Function(i) i.Name = el.GetAttribute("Name")), LayoutControlGroup)
                    If g IsNot Nothing AndAlso el.HasAttribute("Expanded") Then
                        g.Expanded = String.Equals(el.GetAttribute("Expanded"), "true", StringComparison.OrdinalIgnoreCase)
                    End If
                Next
            Finally
                EndUpdate()
            End Try
        End Sub

#End Region

    End Class

End Namespace
