' Stand-in for DevExpress.XtraEditors editors (BaseEdit, TextEdit, ButtonEdit, DateEdit, ComboBoxEdit, MemoEdit,
' CheckEdit, ToggleSwitch): Windows Forms controls hosting a TextBox / CheckBox, with EditValue, the
' cancellable EditValueChanging, EditValueChanged, Properties (a repository item) and button clicks.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    ''' <summary>Base of every editor: a control hosting an inner Windows Forms control, with EditValue.</summary>
    Public Class BaseEdit
        Inherits Control
        Implements INotifyPropertyChanged, ISupportInitialize

        Private _editValue As Object
        Private _properties As RepositoryItem
        Protected Updating As Boolean
        Protected InnerControl As Control

        Public Event EditValueChanged As EventHandler
        Public Event EditValueChanging As ChangingEventHandler
        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
        Public Event Modified As EventHandler

        Public Sub New()
            _properties = CreateProperties()
            _properties.OwnerEdit = Me
            AddHandler _properties.PropertiesChanged, Sub(s, e) ApplyProperties()
            InnerControl = CreateInnerControl()
            If InnerControl IsNot Nothing Then
                Controls.Add(InnerControl)
                AddHandler InnerControl.GotFocus, Sub(s, e) OnGotFocus(e)
                AddHandler InnerControl.LostFocus, Sub(s, e) OnLostFocus(e)
                AddHandler InnerControl.KeyDown, Sub(s, e) OnKeyDown(e)
                AddHandler InnerControl.KeyUp, Sub(s, e) OnKeyUp(e)
                AddHandler InnerControl.KeyPress, Sub(s, e) OnKeyPress(e)
                AddHandler InnerControl.Click, Sub(s, e) OnClick(e)
                AddHandler InnerControl.DoubleClick, Sub(s, e) OnDoubleClick(e)
                AddHandler InnerControl.MouseUp, Sub(s, e) OnMouseUp(e)
                AddHandler InnerControl.MouseDown, Sub(s, e) OnMouseDown(e)
            End If
            Size = New Size(100, 20)
            ' Tab goes straight to the inner control; Focus() on the editor forwards to it.
            TabStop = False
        End Sub

        ''' <summary>The settings object behind Properties (typed Properties live on each editor).</summary>
        <Browsable(False)>
        Public ReadOnly Property PropertiesBase As RepositoryItem
            Get
                Return _properties
            End Get
        End Property

        ''' <summary>When the editor was made by a repository item's CreateEditor: that item (its events are raised too).</summary>
        <Browsable(False)>
        Public Property SourceItem As RepositoryItem

        Protected Overridable Function CreateProperties() As RepositoryItem
            Return New RepositoryItem()
        End Function

        Protected Overridable Function CreateInnerControl() As Control
            Return Nothing
        End Function

        Public Property StyleController As Object
        Public Property MenuManager As Object
        ''' <summary>
        ''' Setting ToolTip or SuperTip on an editor shows nothing in this stub. DevExpress editors
        ''' show that text as a tooltip when the mouse rests over them.
        ''' </summary>
        Public Property ToolTip As String
        Public Property SuperTip As SuperToolTip
        Public Property AutoSizeInLayoutControl As Boolean
        Public Property IsModified As Boolean
        ''' <summary>
        ''' Setting ErrorText has no visible effect in this stub, unlike DevExpress, where a
        ''' non-empty ErrorText shows an error icon beside the editor with the text as its hint.
        ''' </summary>
        Public Property ErrorText As String

        Public Property EditValue As Object
            Get
                Return _editValue
            End Get
            Set(value As Object)
                SetEditValue(value)
            End Set
        End Property

        Public Property OldEditValue As Object

        ''' <summary>Sets the value: raises EditValueChanging (a Cancel keeps the old value and returns False),
        ''' then shows the value and raises EditValueChanged.</summary>
        Protected Function SetEditValue(value As Object) As Boolean
            ' DBNull is turned into Nothing here, so EditValue never holds DBNull.Value in this
            ' stub. DevExpress editors keep DBNull.Value as the value they were given.
            If IsDBNull(value) Then value = Nothing
            If Object.Equals(_editValue, value) Then Return True
            If _properties.IsLoading Then
                ' Designer initialisation: take the value without raising events.
                _editValue = value
                UpdateInnerFromValue()
                SyncValueState()
                Return True
            End If
            Dim args As New ChangingEventArgs(_editValue, value)
            RaiseEvent EditValueChanging(Me, args)
            If SourceItem IsNot Nothing Then SourceItem.RaiseEditValueChanging(Me, args)
            If args.Cancel Then
                UpdateInnerFromValue()
                Return False
            End If
            OldEditValue = _editValue
            _editValue = args.NewValue
            UpdateInnerFromValue()
            IsModified = True
            OnEditValueChanged()
            Return True
        End Function

        Protected Overridable Sub OnEditValueChanged()
            RaiseEvent EditValueChanged(Me, EventArgs.Empty)
            If SourceItem IsNot Nothing Then SourceItem.RaiseEditValueChanged(Me, EventArgs.Empty)
            RaiseEvent Modified(Me, EventArgs.Empty)
            RaisePropertyChanged("EditValue")
        End Sub

        ''' <summary>Brings value-derived state (selected index, checked state ...) up to date without raising events.</summary>
        Protected Overridable Sub SyncValueState()
        End Sub

        Protected Sub RaisePropertyChanged(name As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(name))
        End Sub

        ''' <summary>Shows EditValue in the inner control.</summary>
        Protected Overridable Sub UpdateInnerFromValue()
        End Sub

        ''' <summary>Applies Properties (read-only, caption ...) to the inner control.</summary>
        Public Overridable Sub ApplyProperties()
            If InnerControl IsNot Nothing Then
                _properties.Appearance.ApplyTo(InnerControl)
            End If
        End Sub

        Public Shadows Function Focus() As Boolean
            If InnerControl IsNot Nothing AndAlso InnerControl.CanFocus Then Return InnerControl.Focus()
            Return MyBase.Focus()
        End Function

        Public Shadows Sub [Select]()
            If InnerControl IsNot Nothing Then InnerControl.Select() Else MyBase.Select()
        End Sub

        Public Overrides ReadOnly Property Focused As Boolean
            Get
                Return MyBase.Focused OrElse (InnerControl IsNot Nothing AndAlso InnerControl.Focused)
            End Get
        End Property

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If InnerControl IsNot Nothing AndAlso Not InnerControl.Focused AndAlso InnerControl.CanFocus Then InnerControl.Focus()
        End Sub

        Public Sub Reset()
            EditValue = Nothing
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            MyBase.OnBackColorChanged(e)
            If InnerControl IsNot Nothing Then InnerControl.BackColor = BackColor
        End Sub
    End Class

    ''' <summary>A single-line text editor hosting a TextBox. EditValue follows what is typed.</summary>
    Public Class TextEdit
        Inherits BaseEdit

        Public Sub New()
            MyBase.New()
            AddHandler TextBox.TextChanged, AddressOf InnerTextChanged
            AddHandler TextBox.KeyPress, AddressOf InnerKeyPress
            AddHandler TextBox.LostFocus, AddressOf InnerLostFocus
            ApplyProperties()
        End Sub

        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemTextEdit()
        End Function

        Protected Overrides Function CreateInnerControl() As Control
            Return New System.Windows.Forms.TextBox() With {.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle}
        End Function

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Properties As RepositoryItemTextEdit
            Get
                Return DirectCast(PropertiesBase, RepositoryItemTextEdit)
            End Get
        End Property

        ''' <summary>The hosted TextBox.</summary>
        <Browsable(False)>
        Public ReadOnly Property TextBox As System.Windows.Forms.TextBox
            Get
                Return DirectCast(InnerControl, System.Windows.Forms.TextBox)
            End Get
        End Property

        Public Overrides Property Text As String
            Get
                Return TextBox.Text
            End Get
            Set(value As String)
                EditValue = ParseText(If(value, ""))
                ' Show the text as given even if the value formats differently.
                If TextBox.Text <> If(value, "") AndAlso Object.Equals(EditValue, ParseText(If(value, ""))) AndAlso Not (TypeOf Me Is DateEdit) Then
                    Updating = True
                    TextBox.Text = If(value, "")
                    Updating = False
                End If
            End Set
        End Property

        Public Property SelectionStart As Integer
            Get
                Return TextBox.SelectionStart
            End Get
            Set(value As Integer)
                TextBox.SelectionStart = value
            End Set
        End Property

        Public Property SelectionLength As Integer
            Get
                Return TextBox.SelectionLength
            End Get
            Set(value As Integer)
                TextBox.SelectionLength = value
            End Set
        End Property

        Public Property SelectedText As String
            Get
                Return TextBox.SelectedText
            End Get
            Set(value As String)
                TextBox.SelectedText = value
            End Set
        End Property

        Public Sub SelectAll()
            TextBox.SelectAll()
        End Sub

        ''' <summary>The value for a typed text; False when the text is not (yet) a value (EditValue stays).</summary>
        Protected Overridable Function TryParseText(text As String, ByRef value As Object) As Boolean
            ' Only a numeric mask changes parsing in this stub. With any other mask type, the
            ' typed text itself becomes EditValue, whereas DevExpress masks such as date-time
            ' masks turn the text into a typed value. A numeric value is always stored as a
            ' Decimal, parsed with the current culture after every "%" is removed.
            If Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric Then
                If text.Trim() = "" Then
                    value = Nothing
                    Return True
                End If
                ' A percent mask ("P2") shows the typed number with "%".
                Dim d As Decimal
                If Decimal.TryParse(text.Replace("%", ""), d) Then
                    value = d
                    Return True
                End If
                Return False
            End If
            value = text
            Return True
        End Function

        Private Function ParseText(text As String) As Object
            Dim v As Object = Nothing
            If TryParseText(text, v) Then Return v
            Return text
        End Function

        Protected Overridable Function GetDisplayText(value As Object) As String
            If value Is Nothing Then Return ""
            If TypeOf value Is String Then Return CStr(value)
            If TextBox.Focused Then Return Properties.EditFormat.GetDisplayText(value)
            Return Properties.GetDisplayText(value)
        End Function

        Protected Overrides Sub UpdateInnerFromValue()
            Dim t = GetDisplayText(EditValue)
            If TextBox.Text <> t Then
                Updating = True
                Try
                    TextBox.Text = t
                Finally
                    Updating = False
                End Try
                OnTextChanged(EventArgs.Empty)
            End If
        End Sub

        Private Sub InnerTextChanged(sender As Object, e As EventArgs)
            If Updating Then Return
            Dim v As Object = Nothing
            If TryParseText(TextBox.Text, v) Then
                Dim pos = TextBox.SelectionStart
                Updating = True
                Try
                    If Not SetEditValue(v) Then
                        ' Cancelled: the old value's text is back; keep the caret near where it was.
                        TextBox.SelectionStart = Math.Max(0, Math.Min(TextBox.Text.Length, pos - 1))
                    End If
                Finally
                    Updating = False
                End Try
            End If
            OnTextChanged(EventArgs.Empty)
        End Sub

        Private Sub InnerKeyPress(sender As Object, e As KeyPressEventArgs)
            If Not Properties.Mask.AcceptsChar(e.KeyChar) Then e.Handled = True
        End Sub

        Private Sub InnerLostFocus(sender As Object, e As EventArgs)
            ' Leaving the editor shows the value formatted (or the last good value if the text did not parse).
            UpdateInnerFromValue()
        End Sub

        Public Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            Dim p = Properties
            ' A MaxLength of 0 means no limit in DevExpress. Here it becomes the TextBox default
            ' of 32767 characters, so longer text is cut off.
            TextBox.MaxLength = If(p.MaxLength > 0, p.MaxLength, 32767)
            TextBox.ReadOnly = p.ReadOnly OrElse p.TextEditStyle = TextEditStyles.DisableTextEditor
            TextBox.Visible = p.TextEditStyle <> TextEditStyles.HideTextEditor
            TextBox.CharacterCasing = p.CharacterCasing
            TextBox.PasswordChar = p.PasswordChar
            TextBox.UseSystemPasswordChar = p.UseSystemPasswordChar
            TextBox.BorderStyle = If(p.BorderStyle = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            PerformLayout()
        End Sub

        ''' <summary>Width kept free at the right (and left) of the text box, for buttons.</summary>
        Protected Overridable Function ReservedRight() As Integer
            Return 0
        End Function

        Protected Overridable Function ReservedLeft() As Integer
            Return 0
        End Function

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            LayoutTextBox()
        End Sub

        Protected Overridable Sub LayoutTextBox()
            If TextBox Is Nothing Then Return
            Dim l = ReservedLeft()
            Dim w = Math.Max(1, ClientSize.Width - l - ReservedRight())
            If TextBox.Multiline Then
                TextBox.SetBounds(l, 0, w, ClientSize.Height)
            Else
                TextBox.SetBounds(l, Math.Max(0, (ClientSize.Height - TextBox.PreferredHeight) \ 2), w, TextBox.PreferredHeight)
            End If
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            PerformLayout()
        End Sub
    End Class

    ''' <summary>A text editor with buttons at its side; a click raises ButtonClick with the pressed button.</summary>
    Public Class ButtonEdit
        Inherits TextEdit

        Private ReadOnly _buttons As New List(Of EditorButtonControl)

        Public Event ButtonClick As ButtonPressedEventHandler

        Public Sub New()
            MyBase.New()
            AddHandler Properties.Buttons.CollectionChanged, Sub(s, e) RebuildButtons()
        End Sub

        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemButtonEdit()
        End Function

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemButtonEdit
            Get
                Return DirectCast(PropertiesBase, RepositoryItemButtonEdit)
            End Get
        End Property

        Private Sub RebuildButtons()
            For Each b In _buttons
                Controls.Remove(b)
                b.Dispose()
            Next
            _buttons.Clear()
            For Each eb In Properties.Buttons
                If Not eb.Visible Then Continue For
                Dim btn As New EditorButtonControl With {.FlatStyle = FlatStyle.Flat, .TabStop = False, .Tag = eb, .Enabled = eb.Enabled,
                                            .Margin = Padding.Empty, .Padding = Padding.Empty, .Glyph = eb.GetDisplayText()}
                btn.FlatAppearance.BorderSize = 1
                Dim img = eb.ImageOptions.Image
                If img IsNot Nothing Then btn.Image = img
                AddHandler btn.Click, AddressOf InnerButtonClick
                _buttons.Add(btn)
                Controls.Add(btn)
            Next
            PerformLayout()
        End Sub

        Public Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            If _buttons IsNot Nothing AndAlso _buttons.Count <> Properties.Buttons.VisibleCount() Then RebuildButtons()
        End Sub

        Private Sub InnerButtonClick(sender As Object, e As EventArgs)
            Dim eb = TryCast(DirectCast(sender, Control).Tag, EditorButton)
            If eb Is Nothing OrElse Not eb.Enabled Then Return
            PerformClick(eb)
        End Sub

        ''' <summary>Acts as if the given button was clicked.</summary>
        Public Overridable Sub PerformClick(button As EditorButton)
            Dim args As New ButtonPressedEventArgs(button)
            RaiseEvent ButtonClick(Me, args)
            Properties.RaiseButtonClick(Me, button)
            Dim src = TryCast(SourceItem, RepositoryItemButtonEdit)
            If src IsNot Nothing AndAlso src IsNot Properties Then src.RaiseButtonClick(Me, button)
            OnButtonDefaultAction(button)
        End Sub

        ''' <summary>What a button does beyond the event (drop-down editors open their popup).</summary>
        Protected Overridable Sub OnButtonDefaultAction(button As EditorButton)
        End Sub

        Protected Overrides Function ReservedRight() As Integer
            If Properties.TextEditStyle = TextEditStyles.HideTextEditor Then Return 0
            Return Properties.Buttons.Where(Function(b) b.Visible AndAlso Not b.IsLeft).Sum(Function(b) If(b.Width > 0, b.Width, DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo.ButtonWidth))
        End Function

        Protected Overrides Function ReservedLeft() As Integer
            If Properties.TextEditStyle = TextEditStyles.HideTextEditor Then Return 0
            Return Properties.Buttons.Where(Function(b) b.Visible AndAlso b.IsLeft).Sum(Function(b) If(b.Width > 0, b.Width, DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo.ButtonWidth))
        End Function

        Protected Overrides Sub LayoutTextBox()
            MyBase.LayoutTextBox()
            If _buttons Is Nothing Then Return
            Dim vi As New DevExpress.XtraEditors.ViewInfo.ButtonEditViewInfo(Properties, New Rectangle(Point.Empty, ClientSize))
            For Each bi In vi.GetButtonInfos()
                Dim btn = _buttons.FirstOrDefault(Function(b) b.Tag Is bi.Button)
                If btn IsNot Nothing Then btn.Bounds = bi.Bounds
            Next
        End Sub
    End Class

    ''' <summary>The small button drawn for an EditorButton: its caption or sign centred without padding.</summary>
    Friend Class EditorButtonControl
        Inherits Button

        ''' <summary>Caption or sign drawn centred (the Button's own Text stays empty: too little room for its padding).</summary>
        Public Property Glyph As String = ""

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Image Is Nothing AndAlso Glyph <> "" Then
                TextRenderer.DrawText(e.Graphics, Glyph, Font, ClientRectangle, If(Enabled, ForeColor, SystemColors.GrayText),
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPadding Or TextFormatFlags.SingleLine)
            End If
        End Sub
    End Class

    ''' <summary>A borderless window under an editor holding its drop-down content; a mouse press outside it, Escape
    ''' or Close() closes it. (A plain Form: under Mono it sizes and draws hosted controls such as MonthCalendar best.)</summary>
    Friend Class PopupWindow
        Inherits Form
        Implements IMessageFilter

        Public Sub New(content As Control)
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            KeyPreview = True
            Padding = New Padding(1)
            BackColor = SystemColors.ControlDark
            Dim sz = content.Size
            content.Dock = DockStyle.Fill
            ClientSize = New Size(sz.Width + 2, sz.Height + 2)
            Controls.Add(content)
        End Sub

        Public Sub ShowUnder(owner As Control)
            Dim p = owner.PointToScreen(New Point(0, owner.Height))
            Dim wa = Screen.FromPoint(p).WorkingArea
            If p.Y + Height > wa.Bottom Then p.Y = owner.PointToScreen(Point.Empty).Y - Height
            p.X = Math.Max(wa.Left, Math.Min(p.X, wa.Right - Width))
            Location = p
            Application.AddMessageFilter(Me)
            Dim f = owner.FindForm()
            If f IsNot Nothing Then Show(f) Else Show()
            Location = p
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Escape Then Close()
        End Sub

        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            Application.RemoveMessageFilter(Me)
            MyBase.OnFormClosed(e)
        End Sub

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            Select Case m.Msg
                Case &H201, &H204, &H207, &HA1, &HA4, &HA7
                    Dim c = Control.FromChildHandle(m.HWnd)
                    Dim inside = c IsNot Nothing AndAlso (c Is Me OrElse c.FindForm() Is Me)
                    If Not inside AndAlso Not IsDisposed Then BeginInvoke(New MethodInvoker(AddressOf Close))
            End Select
            Return False
        End Function
    End Class

    ''' <summary>Base of editors with a drop-down popup (combo, date).</summary>
    Public Class PopupBaseEdit
        Inherits ButtonEdit

        Private _popup As PopupWindow

        Public Event Popup As EventHandler
        Public Event Closed As EventHandler

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            If Properties.Buttons.Count = 0 Then Properties.Buttons.Add(New EditorButton(ButtonPredefines.Combo))
        End Sub

        Protected Overrides Sub OnButtonDefaultAction(button As EditorButton)
            Select Case button.Kind
                Case ButtonPredefines.Combo, ButtonPredefines.DropDown, ButtonPredefines.Down
                    ShowPopup()
            End Select
        End Sub

        Protected Overridable Function CreatePopupContent() As Control
            Return Nothing
        End Function

        Public Sub ShowPopup()
            If Properties.ReadOnly OrElse Not IsHandleCreated Then Return
            ClosePopup()
            Dim content = CreatePopupContent()
            If content Is Nothing Then Return
            Dim w As New PopupWindow(content)
            _popup = w
            AddHandler w.FormClosed, Sub(s, e)
                                         If _popup Is w Then _popup = Nothing
                                         ' Keyboard back to the editor (Mono without a window manager leaves it nowhere).
                                         Dim f = FindForm()
                                         If f IsNot Nothing AndAlso Not f.IsDisposed Then
                                             Try
                                                 f.Activate()
                                                 Focus()
                                             Catch
                                             End Try
                                         End If
                                         RaiseEvent Closed(Me, EventArgs.Empty)
                                     End Sub
            RaiseEvent Popup(Me, EventArgs.Empty)
            w.ShowUnder(Me)
            content.Focus()
        End Sub

        Public Sub ClosePopup()
            Dim w = _popup
            _popup = Nothing
            If w IsNot Nothing AndAlso Not w.IsDisposed Then
                w.Close()
                w.Dispose()
            End If
        End Sub

    End Class

    ''' <summary>A date editor: type a date or pick one from the calendar; blank is allowed (EditValue Nothing).</summary>
    Public Class DateEdit
        Inherits PopupBaseEdit

        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemDateEdit()
        End Function

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemDateEdit
            Get
                Return DirectCast(PropertiesBase, RepositoryItemDateEdit)
            End Get
        End Property

        ''' <summary>The date, or DateTime.MinValue when blank.</summary>
        Public Property DateTime As DateTime
            Get
                If TypeOf EditValue Is DateTime Then Return CDate(EditValue)
                Return DateTime.MinValue
            End Get
            Set(value As DateTime)
                If value = DateTime.MinValue Then EditValue = Nothing Else EditValue = value
            End Set
        End Property

        Protected Overrides Function TryParseText(text As String, ByRef value As Object) As Boolean
            If text.Trim() = "" Then
                value = Nothing
                Return True
            End If
            Dim d As DateTime
            If DateTime.TryParse(text, d) Then
                value = d
                Return True
            End If
            Return False
        End Function

        Protected Overrides Function GetDisplayText(value As Object) As String
            If value Is Nothing Then Return ""
            If TypeOf value Is String Then
                Dim d As DateTime
                If DateTime.TryParse(CStr(value), d) Then Return Properties.GetDisplayText(d)
                Return CStr(value)
            End If
            Return Properties.GetDisplayText(value)
        End Function

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                Dim v As Object = Nothing
                If TryParseText(If(value, ""), v) Then EditValue = v
            End Set
        End Property

        Protected Overrides Sub OnButtonDefaultAction(button As EditorButton)
            Select Case button.Kind
                Case ButtonPredefines.Delete, ButtonPredefines.Clear
                    If Not Properties.ReadOnly Then EditValue = Nothing
                Case Else
                    MyBase.OnButtonDefaultAction(button)
            End Select
        End Sub

        Protected Overrides Function CreatePopupContent() As Control
            ' Mono's MonthCalendar draws no day numbers with fractional font sizes (8.25): use a whole size.
            Dim cal As New MonthCalendar With {.MaxSelectionCount = 1, .Font = New Font(Font.FontFamily, 8.0F)}
            If TypeOf EditValue Is DateTime Then cal.SetDate(CDate(EditValue))
            AddHandler cal.DateSelected, Sub(s, e)
                                             Dim old = Me.DateTime
                                             Me.DateTime = e.Start.Date + If(old = DateTime.MinValue, TimeSpan.Zero, old.TimeOfDay)
                                             BeginInvoke(New MethodInvoker(AddressOf ClosePopup))
                                         End Sub
            Return cal
        End Function
    End Class

    ''' <summary>A combo box editor: Properties.Items in a drop-down list; SelectedIndex follows EditValue.</summary>
    Public Class ComboBoxEdit
        Inherits PopupBaseEdit

        Private _lastIndex As Integer = -1

        Public Event SelectedIndexChanged As EventHandler

        Public Sub New()
            MyBase.New()
            AddHandler TextBox.Click, Sub(s, e)
                                          If Properties.TextEditStyle = TextEditStyles.DisableTextEditor Then ShowPopup()
                                      End Sub
            AddHandler TextBox.KeyDown, AddressOf InnerKeyDown
        End Sub

        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemComboBox()
        End Function

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemComboBox
            Get
                Return DirectCast(PropertiesBase, RepositoryItemComboBox)
            End Get
        End Property

        Private Function IndexOfValue(v As Object) As Integer
            If v Is Nothing Then Return -1
            Dim i = Properties.Items.IndexOf(v)
            If i >= 0 Then Return i
            For j = 0 To Properties.Items.Count - 1
                If Properties.Items(j) IsNot Nothing AndAlso Properties.Items(j).ToString() = v.ToString() Then Return j
            Next
            Return -1
        End Function

        Public Property SelectedIndex As Integer
            Get
                Return IndexOfValue(EditValue)
            End Get
            Set(value As Integer)
                If value < 0 OrElse value >= Properties.Items.Count Then
                    EditValue = Nothing
                Else
                    EditValue = Properties.Items(value)
                End If
            End Set
        End Property

        Public Property SelectedItem As Object
            Get
                Dim i = SelectedIndex
                Return If(i >= 0, Properties.Items(i), Nothing)
            End Get
            Set(value As Object)
                EditValue = value
            End Set
        End Property

        Protected Overrides Sub SyncValueState()
            _lastIndex = SelectedIndex
        End Sub

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            Dim i = SelectedIndex
            If i <> _lastIndex Then
                _lastIndex = i
                RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
                RaisePropertyChanged("SelectedIndex")
            End If
        End Sub

        Private Sub InnerKeyDown(sender As Object, e As KeyEventArgs)
            If Properties.ReadOnly OrElse Properties.Items.Count = 0 Then Return
            If e.KeyCode = Keys.Down AndAlso e.Alt Then
                ShowPopup() : e.Handled = True
            ElseIf e.KeyCode = Keys.Down Then
                SelectedIndex = Math.Min(Properties.Items.Count - 1, SelectedIndex + 1) : e.Handled = True
            ElseIf e.KeyCode = Keys.Up Then
                SelectedIndex = Math.Max(0, SelectedIndex - 1) : e.Handled = True
            End If
        End Sub

        Protected Overrides Function CreatePopupContent() As Control
            If Properties.Items.Count = 0 Then Return Nothing
            Dim lb As New ListBox With {.IntegralHeight = False, .BorderStyle = System.Windows.Forms.BorderStyle.None,
                                        .BackColor = DevExpress.LookAndFeel.PaletteColors.WindowColor, .ForeColor = DevExpress.LookAndFeel.PaletteColors.ForeColor}
            For Each it In Properties.Items
                lb.Items.Add(it)
            Next
            ' as wide as the editor, or the widest item where that is wider
            Dim widest = Properties.Items.Cast(Of Object)().Max(Function(x) TextRenderer.MeasureText(If(x, "").ToString(), lb.Font).Width)
            lb.Width = Math.Max(Math.Max(Width, 60), widest + 8)
            lb.Height = Math.Min(Properties.Items.Count, Math.Max(1, Properties.DropDownRows)) * lb.ItemHeight + 4
            lb.SelectedIndex = SelectedIndex
            Dim commit = Sub()
                             If lb.SelectedIndex >= 0 Then SelectedIndex = lb.SelectedIndex
                             BeginInvoke(New MethodInvoker(AddressOf ClosePopup))
                         End Sub
            AddHandler lb.MouseClick, Sub(s, e) commit()
            AddHandler lb.KeyDown, Sub(s, e)
                                       If e.KeyCode = Keys.Enter Then commit()
                                       If e.KeyCode = Keys.Escape Then BeginInvoke(New MethodInvoker(AddressOf ClosePopup))
                                   End Sub
            Return lb
        End Function
    End Class

    ''' <summary>A multi-line text editor.</summary>
    Public Class MemoEdit
        Inherits TextEdit

        Public Sub New()
            MyBase.New()
            TextBox.Multiline = True
            TextBox.AcceptsReturn = True
            TextBox.ScrollBars = ScrollBars.Vertical
            TextBox.WordWrap = True
            PerformLayout()
        End Sub

        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemMemoEdit()
        End Function

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public Shadows ReadOnly Property Properties As RepositoryItemMemoEdit
            Get
                Return DirectCast(PropertiesBase, RepositoryItemMemoEdit)
            End Get
        End Property

        Public Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            If TextBox Is Nothing OrElse Not TypeOf PropertiesBase Is RepositoryItemMemoEdit Then Return
            TextBox.Multiline = True
            TextBox.ScrollBars = Properties.ScrollBars
            TextBox.WordWrap = Properties.WordWrap
            TextBox.AcceptsReturn = Properties.AcceptsReturn
            TextBox.AcceptsTab = Properties.AcceptsTab
        End Sub

        ''' <summary>
        ''' Lines can only be read in this stub; DevExpress MemoEdit also lets Lines be set.
        ''' </summary>
        Public ReadOnly Property Lines As String()
            Get
                Return TextBox.Lines
            End Get
        End Property
    End Class

    ''' <summary>Base of the editors shown as a Windows Forms check box (CheckEdit, ToggleSwitch).</summary>
    Public MustInherit Class CheckBoxEditBase
        Inherits BaseEdit

        Protected Overrides Function CreateInnerControl() As Control
            Return New CheckBox() With {.Dock = DockStyle.Fill, .AutoSize = False}
        End Function

        <Browsable(False)>
        Public ReadOnly Property CheckBox As CheckBox
            Get
                Return DirectCast(InnerControl, CheckBox)
            End Get
        End Property

        Protected Sub SetEditValueSilently(v As Object)
            Updating = True
            EditValue = v
            Updating = False
        End Sub

        ''' <summary>The box was clicked: a read-only editor shows its value again, else the box's value becomes EditValue.</summary>
        Protected Sub InnerCheckChanged(sender As Object, e As EventArgs)
            If Updating Then Return
            If PropertiesBase.ReadOnly Then
                UpdateInnerFromValue()
                Return
            End If
            SetEditValue(CheckBoxValue())
        End Sub

        Protected MustOverride Function CheckBoxValue() As Object
    End Class

    ''' <summary>A check box editor: Checked / CheckState follow EditValue (Boolean).</summary>
    Public Class CheckEdit
        Inherits CheckBoxEditBase

        Private _lastState As CheckState = CheckState.Unchecked

        Public Event CheckedChanged As EventHandler

        Public Sub New()
            MyBase.New()
            SetEditValueSilently(False)
            ' Mono raises only CheckedChanged when Checked is set, so listen to both.
            AddHandler CheckBox.CheckStateChanged, AddressOf InnerCheckChanged
            AddHandler CheckBox.CheckedChanged, AddressOf InnerCheckChanged
            ApplyProperties()
        End Sub

        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemCheckEdit()
        End Function

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Properties As RepositoryItemCheckEdit
            Get
                Return DirectCast(PropertiesBase, RepositoryItemCheckEdit)
            End Get
        End Property

        Public Property Checked As Boolean
            Get
                Return CheckState = CheckState.Checked
            End Get
            Set(value As Boolean)
                EditValue = value
            End Set
        End Property

        Public Property CheckState As CheckState
            Get
                Dim v = EditValue
                If v Is Nothing Then Return If(Properties.AllowGrayed, CheckState.Indeterminate, CheckState.Unchecked)
                If Object.Equals(v, Properties.ValueChecked) Then Return CheckState.Checked
                If TypeOf v Is Boolean Then Return If(CBool(v), CheckState.Checked, CheckState.Unchecked)
                Return CheckState.Unchecked
            End Get
            Set(value As CheckState)
                Select Case value
                    ' Setting CheckState or Checked writes True or False in this stub, even when
                    ' Properties.ValueChecked is some other value. The getter then reports Checked
                    ' only through its Boolean test. DevExpress writes ValueChecked,
                    ' ValueUnchecked or ValueGrayed instead.
                    Case CheckState.Checked : EditValue = True
                    Case CheckState.Unchecked : EditValue = False
                    Case Else : EditValue = If(Properties.AllowGrayed, Nothing, CObj(False))
                End Select
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return Properties.Caption
            End Get
            Set(value As String)
                Properties.Caption = value
            End Set
        End Property

        Protected Overrides Sub UpdateInnerFromValue()
            If CheckBox Is Nothing Then Return
            Updating = True
            Try
                CheckBox.ThreeState = Properties.AllowGrayed
                CheckBox.CheckState = CheckState
            Finally
                Updating = False
            End Try
        End Sub

        Protected Overrides Sub SyncValueState()
            _lastState = CheckState
        End Sub

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            Dim s = CheckState
            If s <> _lastState Then
                _lastState = s
                RaiseEvent CheckedChanged(Me, EventArgs.Empty)
                RaisePropertyChanged("Checked")
                RaisePropertyChanged("CheckState")
            End If
        End Sub

        Protected Overrides Function CheckBoxValue() As Object
            Select Case CheckBox.CheckState
                ' A click on the box likewise stores True, False or Nothing in this stub, not the
                ' item's ValueChecked, ValueUnchecked or ValueGrayed as DevExpress does.
                Case CheckState.Checked : Return True
                Case CheckState.Unchecked : Return False
                Case Else : Return Nothing
            End Select
        End Function

        Public Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            If CheckBox Is Nothing Then Return
            CheckBox.Text = Properties.Caption
            CheckBox.AutoCheck = Not Properties.ReadOnly
        End Sub

        Public Sub Toggle()
            Checked = Not Checked
        End Sub
    End Class

    ''' <summary>An on/off switch: IsOn follows EditValue (Boolean); Toggled is raised when it changes.</summary>
    Public Class ToggleSwitch
        Inherits CheckBoxEditBase

        Private _lastOn As Boolean

        Public Event Toggled As EventHandler

        Public Sub New()
            MyBase.New()
            SetEditValueSilently(False)
            AddHandler CheckBox.CheckedChanged, AddressOf InnerCheckChanged
            ApplyProperties()
        End Sub

        Protected Overrides Function CreateProperties() As RepositoryItem
            Return New RepositoryItemToggleSwitch()
        End Function

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Properties As RepositoryItemToggleSwitch
            Get
                Return DirectCast(PropertiesBase, RepositoryItemToggleSwitch)
            End Get
        End Property

        Public Property IsOn As Boolean
            Get
                Dim v = EditValue
                If v Is Nothing Then Return False
                If Object.Equals(v, Properties.ValueOn) Then Return True
                If TypeOf v Is Boolean Then Return CBool(v)
                Return False
            End Get
            Set(value As Boolean)
                ' IsOn always stores a Boolean in this stub, even when Properties.ValueOn is some
                ' other value, unlike DevExpress, where switching writes ValueOn or ValueOff.
                EditValue = value
            End Set
        End Property

        Public Sub Toggle()
            IsOn = Not IsOn
        End Sub

        Protected Overrides Sub UpdateInnerFromValue()
            If CheckBox Is Nothing Then Return
            Updating = True
            Try
                CheckBox.Checked = IsOn
                CheckBox.Text = If(Properties.ShowText, If(IsOn, Properties.OnText, Properties.OffText), "")
            Finally
                Updating = False
            End Try
        End Sub

        Protected Overrides Sub SyncValueState()
            _lastOn = IsOn
        End Sub

        Protected Overrides Sub OnEditValueChanged()
            MyBase.OnEditValueChanged()
            Dim o = IsOn
            If o <> _lastOn Then
                _lastOn = o
                RaiseEvent Toggled(Me, EventArgs.Empty)
                RaisePropertyChanged("IsOn")
            End If
        End Sub

        Protected Overrides Function CheckBoxValue() As Object
            Return CheckBox.Checked
        End Function

        Public Overrides Sub ApplyProperties()
            MyBase.ApplyProperties()
            UpdateInnerFromValue()
        End Sub
    End Class

End Namespace
