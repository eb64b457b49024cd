' Stand-in for DevExpress.XtraEditors.Repository: repository items are the settings objects of editors
' (the Properties of an editor control, or the editor of a grid column / bar item). CreateEditor gives a
' live editor control that uses the item's settings (grid and bar stand-ins host it).
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize

        ''' <summary>Raised when a setting the owning editor shows changes (the editor re-applies them).</summary>
        Public Event PropertiesChanged As EventHandler
        Public Event EditValueChanged As EventHandler
        Public Event EditValueChanging As ChangingEventHandler

        Private _readOnly As Boolean
        Private _nullText As String = ""
        Private _enabled As Boolean = True

        Public Property Name As String = ""
        Public Property AutoHeight As Boolean = True
        Public Property Tag As Object
        Public Property BorderStyle As BorderStyles
        Public ReadOnly Property Appearance As New AppearanceObject()
        Public ReadOnly Property AppearanceFocused As New AppearanceObject()
        Public ReadOnly Property AppearanceDisabled As New AppearanceObject()
        Public ReadOnly Property DisplayFormat As New FormatInfo()
        Public ReadOnly Property EditFormat As New FormatInfo()
        Public Property ExportMode As Object

        ''' <summary>The editor control that owns these settings as its Properties (Nothing for a free item).</summary>
        Public Property OwnerEdit As BaseEdit

        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                _enabled = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property NullText As String
            Get
                Return _nullText
            End Get
            Set(value As String)
                _nullText = If(value, "")
                OnPropertiesChanged()
            End Set
        End Property

        Protected Sub OnPropertiesChanged()
            RaiseEvent PropertiesChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Text shown for a value (display format applied).</summary>
        Public Overridable Function GetDisplayText(value As Object) As String
            Return DisplayFormat.GetDisplayText(value)
        End Function

        ''' <summary>A new editor control using a copy of these settings; events raised by the editor are
        ''' forwarded to this item's events.</summary>
        Public Overridable Function CreateEditor() As BaseEdit
            Dim e As New TextEdit()
            ConnectEditor(e)
            Return e
        End Function

        ''' <summary>Copies the settings to the editor's Properties and forwards its events here.</summary>
        Protected Sub ConnectEditor(editor As BaseEdit)
            editor.PropertiesBase.Assign(Me)
            editor.SourceItem = Me
            editor.ApplyProperties()
        End Sub

        Public Overridable Sub Assign(item As RepositoryItem)
            If item Is Nothing Then Return
            _readOnly = item.ReadOnly
            _nullText = item.NullText
            _enabled = item.Enabled
            AutoHeight = item.AutoHeight
            BorderStyle = item.BorderStyle
            Appearance.Assign(item.Appearance)
            AppearanceFocused.Assign(item.AppearanceFocused)
            DisplayFormat.FormatType = item.DisplayFormat.FormatType
            DisplayFormat.FormatString = item.DisplayFormat.FormatString
            EditFormat.FormatType = item.EditFormat.FormatType
            EditFormat.FormatString = item.EditFormat.FormatString
        End Sub

        Friend Sub RaiseEditValueChanging(sender As Object, e As ChangingEventArgs)
            RaiseEvent EditValueChanging(sender, e)
        End Sub

        Friend Sub RaiseEditValueChanged(sender As Object, e As EventArgs)
            RaiseEvent EditValueChanged(sender, e)
        End Sub

        Private _initCount As Integer

        ''' <summary>True between BeginInit and EndInit (designer initialisation): editors raise no value events then.</summary>
        <Browsable(False)>
        Public ReadOnly Property IsLoading As Boolean
            Get
                Return _initCount > 0
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            _initCount += 1
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            If _initCount > 0 Then _initCount -= 1
            If _initCount = 0 Then OnPropertiesChanged()
        End Sub

        ''' <summary>
        ''' BeginUpdate has an empty body in this stub, so each setter called between BeginUpdate
        ''' and EndUpdate still raises PropertiesChanged at once, and EndUpdate raises it one more
        ''' time. In DevExpress, BeginUpdate holds change notifications back until the matching
        ''' EndUpdate.
        ''' </summary>
        Public Sub BeginUpdate()
        End Sub

        Public Sub EndUpdate()
            OnPropertiesChanged()
        End Sub
    End Class

    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Private _maxLength As Integer
        Private _textEditStyle As TextEditStyles
        Private _passwordChar As Char = ControlChars.NullChar
        Private _charCasing As CharacterCasing = CharacterCasing.Normal

        Public Sub New()
            AddHandler Mask.Changed, Sub(s, e) OnPropertiesChanged()
        End Sub

        Public ReadOnly Property Mask As New DevExpress.XtraEditors.Mask.MaskProperties()
        Public Property AllowNullInput As DefaultBoolean = DefaultBoolean.Default
        Public Property UseSystemPasswordChar As Boolean

        Public Property MaxLength As Integer
            Get
                Return _maxLength
            End Get
            Set(value As Integer)
                _maxLength = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property TextEditStyle As TextEditStyles
            Get
                Return _textEditStyle
            End Get
            Set(value As TextEditStyles)
                _textEditStyle = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property PasswordChar As Char
            Get
                Return _passwordChar
            End Get
            Set(value As Char)
                _passwordChar = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Property CharacterCasing As CharacterCasing
            Get
                Return _charCasing
            End Get
            Set(value As CharacterCasing)
                _charCasing = value
                OnPropertiesChanged()
            End Set
        End Property

        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim t = TryCast(item, RepositoryItemTextEdit)
            If t Is Nothing Then Return
            _maxLength = t.MaxLength
            _textEditStyle = t.TextEditStyle
            _passwordChar = t.PasswordChar
            _charCasing = t.CharacterCasing
            Mask.MaskType = t.Mask.MaskType
            Mask.EditMask = t.Mask.EditMask
            AllowNullInput = t.AllowNullInput
        End Sub

        Public Overrides Function GetDisplayText(value As Object) As String
            If Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric AndAlso Mask.EditMask <> "" AndAlso value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso String.IsNullOrEmpty(DisplayFormat.FormatString) Then
                Dim d As Decimal
                If Decimal.TryParse(value.ToString(), d) Then
                    Try
                        ' a percent mask ("P2") shows the typed number itself as the percentage
                        Return If(Mask.EditMask.StartsWith("p", StringComparison.OrdinalIgnoreCase), d / 100D, d).ToString(Mask.EditMask)
                    Catch
                    End Try
                End If
            End If
            Return MyBase.GetDisplayText(value)
        End Function

        Public Overrides Function CreateEditor() As BaseEdit
            Dim e As New TextEdit()
            ConnectEditor(e)
            Return e
        End Function
    End Class

    Public Class RepositoryItemButtonEdit
        Inherits RepositoryItemTextEdit

        Public Event ButtonClick As ButtonPressedEventHandler

        Public Sub New()
            AddHandler Buttons.CollectionChanged, Sub(s, e) OnPropertiesChanged()
        End Sub

        Public ReadOnly Property Buttons As New EditorButtonCollection()

        ''' <summary>Raises ButtonClick for the given button, as a click on it does.</summary>
        Public Sub RaiseButtonClick(sender As Object, button As EditorButton)
            Dim e As New ButtonPressedEventArgs(button)
            RaiseEvent ButtonClick(sender, e)
        End Sub

        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim b = TryCast(item, RepositoryItemButtonEdit)
            If b Is Nothing OrElse b Is Me Then Return
            Buttons.Clear()
            For Each btn In b.Buttons
                Buttons.Add(btn)
            Next
        End Sub

        Public Overrides Function CreateEditor() As BaseEdit
            Dim e As New ButtonEdit()
            ConnectEditor(e)
            Return e
        End Function
    End Class

    Public Class RepositoryItemPopupBase
        Inherits RepositoryItemButtonEdit
        Public Property AllowDropDownWhenReadOnly As DefaultBoolean = DefaultBoolean.Default
    End Class

    ''' <summary>Settings of the time part of a date editor's calendar.</summary>
    Public Class RepositoryItemTimeEdit
        Inherits RepositoryItemButtonEdit
    End Class

    ''' <summary>
    ''' This class has no Assign override, so MinValue and MaxValue are not copied to a DateEdit's
    ''' Properties by ConnectEditor. DevExpress's Assign copies them.
    ''' </summary>
    Public Class RepositoryItemDateEdit
        Inherits RepositoryItemPopupBase

        Public ReadOnly Property CalendarTimeProperties As New RepositoryItemTimeEdit()
        Public Property MinValue As DateTime = DateTime.MinValue
        Public Property MaxValue As DateTime = DateTime.MinValue

        Public Sub New()
            AllowNullInput = DefaultBoolean.True
        End Sub

        Public Overrides Function GetDisplayText(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If TypeOf value Is DateTime Then
                Dim d = CDate(value)
                If d = DateTime.MinValue Then Return ""
                Dim fmt = If(String.IsNullOrEmpty(DisplayFormat.FormatString), "d", DisplayFormat.FormatString)
                Return d.ToString(fmt)
            End If
            Return MyBase.GetDisplayText(value)
        End Function

        Public Overrides Function CreateEditor() As BaseEdit
            Dim e As New DateEdit()
            ConnectEditor(e)
            Return e
        End Function
    End Class

    Public Class RepositoryItemComboBox
        Inherits RepositoryItemPopupBase

        Public ReadOnly Property Items As New ComboBoxItemCollection()
        Public Property DropDownRows As Integer = 7
        Public Property Sorted As Boolean

        ''' <summary>
        ''' Sorted is not copied here, unlike DevExpress's Assign, which copies it along with the
        ''' items.
        ''' </summary>
        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim c = TryCast(item, RepositoryItemComboBox)
            If c Is Nothing OrElse c Is Me Then Return
            Items.Clear()
            For Each i In c.Items
                Items.Add(i)
            Next
            DropDownRows = c.DropDownRows
        End Sub

        Public Overrides Function CreateEditor() As BaseEdit
            Dim e As New ComboBoxEdit()
            ConnectEditor(e)
            Return e
        End Function
    End Class

    ''' <summary>
    ''' This class has no Assign override, so ScrollBars, WordWrap, AcceptsReturn and AcceptsTab
    ''' stay at their defaults on an editor made by CreateEditor. DevExpress's
    ''' RepositoryItemMemoEdit.Assign copies these settings.
    ''' </summary>
    Public Class RepositoryItemMemoEdit
        Inherits RepositoryItemTextEdit
        Public Property ScrollBars As ScrollBars = ScrollBars.Vertical
        Public Property WordWrap As Boolean = True
        Public Property AcceptsReturn As Boolean = True
        Public Property AcceptsTab As Boolean

        Public Overrides Function CreateEditor() As BaseEdit
            Dim e As New MemoEdit()
            ConnectEditor(e)
            Return e
        End Function
    End Class

    Public Class RepositoryItemCheckEdit
        Inherits RepositoryItem

        Private _caption As String = ""

        Public Property AllowGrayed As Boolean
        Public Property GlyphAlignment As HorzAlignment
        Public Property ValueChecked As Object = True

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "")
                OnPropertiesChanged()
            End Set
        End Property

        ''' <summary>
        ''' ValueChecked and GlyphAlignment are not copied in this stub, unlike DevExpress's Assign.
        ''' </summary>
        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim c = TryCast(item, RepositoryItemCheckEdit)
            If c Is Nothing Then Return
            _caption = c.Caption
            AllowGrayed = c.AllowGrayed
        End Sub

        Public Overrides Function CreateEditor() As BaseEdit
            Dim e As New CheckEdit()
            ConnectEditor(e)
            Return e
        End Function
    End Class

    Public Class RepositoryItemToggleSwitch
        Inherits RepositoryItem

        Private _onText As String = "On"
        Private _offText As String = "Off"
        Private _showText As Boolean = True

        Public Property GlyphAlignment As HorzAlignment
        Public Property ValueOn As Object = True

        Public Property OnText As String
            Get
                Return _onText
            End Get
            Set(value As String)
                _onText = If(value, "")
                OnPropertiesChanged()
            End Set
        End Property

        Public Property OffText As String
            Get
                Return _offText
            End Get
            Set(value As String)
                _offText = If(value, "")
                OnPropertiesChanged()
            End Set
        End Property

        Public Property ShowText As Boolean
            Get
                Return _showText
            End Get
            Set(value As Boolean)
                _showText = value
                OnPropertiesChanged()
            End Set
        End Property

        ''' <summary>
        ''' ValueOn and GlyphAlignment are not copied in this stub, unlike DevExpress's Assign.
        ''' </summary>
        Public Overrides Sub Assign(item As RepositoryItem)
            MyBase.Assign(item)
            Dim t = TryCast(item, RepositoryItemToggleSwitch)
            If t Is Nothing Then Return
            _onText = t.OnText
            _offText = t.OffText
            _showText = t.ShowText
        End Sub

        Public Overrides Function GetDisplayText(value As Object) As String
            Dim isOnValue = value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso Object.Equals(value, ValueOn)
            Return If(isOnValue, OnText, OffText)
        End Function

        Public Overrides Function CreateEditor() As BaseEdit
            Dim e As New ToggleSwitch()
            ConnectEditor(e)
            Return e
        End Function
    End Class

    ''' <summary>The repository of a grid / bar manager: the items its columns and bar items use.</summary>
    Public Class RepositoryItemCollection
        Inherits DevExpress.Utils.ItemList(Of RepositoryItem)

        Public Overloads ReadOnly Property Item(name As String) As RepositoryItem
            Get
                Return Me.FirstOrDefault(Function(i) i.Name = name)
            End Get
        End Property
    End Class

End Namespace
