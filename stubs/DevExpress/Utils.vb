' Stand-in for DevExpress.Utils (appearance, image options, tool tips, enums, SVG images, context items):
' plain objects that accept and keep the values the designer code and the callers set.
Imports System.ComponentModel

Namespace DevExpress.Utils

    ''' <summary>The list behind the stand-ins' collections: AddRange (how the designer code fills them)
    ''' adds each item once, skipping Nothing.</summary>
    Public Class ItemList(Of T)
        Inherits System.Collections.ObjectModel.Collection(Of T)

        Public Sub AddRange(items As IEnumerable(Of T))
            If items Is Nothing Then Return
            For Each i In items.ToArray()
                If i IsNot Nothing AndAlso Not Contains(i) Then Add(i)
            Next
        End Sub
    End Class

    Public Enum DefaultBoolean
        [True] = 0
        [False] = 1
        [Default] = 2
    End Enum

    Public Enum HorzAlignment
        [Default] = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum

    Public Enum WordWrap
        [Default] = 0
    End Enum

    Public Enum Trimming
        [Default] = 0
        None = 1
        Character = 2
        Word = 3
        EllipsisCharacter = 4
    End Enum

    Public Enum ToolTipAnchor
        [Default] = 0
        Cursor = 1
        [Object] = 2
    End Enum

    Public Enum FormatType
        None = 0
        Numeric = 1
        DateTime = 2
        Custom = 3
    End Enum

    Public Enum Locations
        [Default] = 0
        Left = 1
        Top = 2
        Right = 3
        Bottom = 4
    End Enum

    Public Enum GroupStyle
        [Default] = 0
        Title = 1
        Light = 3
        Inherited = 4
    End Enum

    Public Enum GroupElementLocation
        [Default] = 0
        AfterText = 2
    End Enum

    Public Enum SvgImageColorizationMode
        [Default] = 0
        None = 1
        CommonPalette = 2
        Full = 3
        CurrentSkin = 4
        Colorful = 5
    End Enum

    Public Enum BeakPanelBeakLocation
        [Default] = 0
        Left = 1
        Top = 2
        Right = 3
        Bottom = 4
    End Enum

    Public Enum ContextItemVisibility
        [Auto] = 0
        Visible = 1
        Hidden = 2
    End Enum

    Public Enum ContextItemPosition
        [Default] = 0
        Near = 1
        Center = 2
        Far = 3
    End Enum

    Public Enum ContextItemPanel
        Center = 0
        Top = 1
        Bottom = 2
        Left = 3
        Right = 4
        OppositeCenter = 5
    End Enum

    ''' <summary>Keyboard shortcut of an editor button; kept only.</summary>
    Public Class KeyShortcut
        Public Sub New()
        End Sub
        Public Sub New(key As Keys)
            Me.Key = key
        End Sub
        Public Property Key As Keys
        Public Shared ReadOnly Property Empty As KeyShortcut
            Get
                Return New KeyShortcut(Keys.None)
            End Get
        End Property
    End Class

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseBorderColor As Boolean
        Public Property UseTextOptions As Boolean
        Public Property UseImage As Boolean
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
        Public Property WordWrap As WordWrap
        Public Property Trimming As Trimming
    End Class

    ''' <summary>Colours, font and text options of an element. Changed raises when a value changes so
    ''' controls that own the appearance can repaint.</summary>
    Public Class AppearanceObject
        Private _backColor As Color = Color.Empty
        Private _foreColor As Color = Color.Empty
        Private _font As Font
        Private _fontSizeDelta As Integer
        Private _fontStyleDelta As FontStyle

        Public Event Changed As EventHandler

        Public ReadOnly Property Options As New AppearanceOptions()
        Public ReadOnly Property TextOptions As New TextOptions()

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(value As Color)
                _backColor = value
                Options.UseBackColor = Not value.IsEmpty
                OnChanged()
            End Set
        End Property
        Public Property BackColor2 As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
                Options.UseForeColor = Not value.IsEmpty
                OnChanged()
            End Set
        End Property
        Public Property Font As Font
            Get
                Return _font
            End Get
            Set(value As Font)
                _font = value
                Options.UseFont = value IsNot Nothing
                OnChanged()
            End Set
        End Property
        Public Property FontSizeDelta As Integer
            Get
                Return _fontSizeDelta
            End Get
            Set(value As Integer)
                _fontSizeDelta = value
                OnChanged()
            End Set
        End Property
        Public Property FontStyleDelta As FontStyle
            Get
                Return _fontStyleDelta
            End Get
            Set(value As FontStyle)
                _fontStyleDelta = value
                OnChanged()
            End Set
        End Property
        Public Property Image As Image

        ''' <summary>The font to draw with: Font (or the given base font) with the deltas applied.</summary>
        Public Function GetFont(baseFont As Font) As Font
            Dim f = If(_font, baseFont)
            If f Is Nothing Then Return Nothing
            If _fontSizeDelta = 0 AndAlso _fontStyleDelta = FontStyle.Regular Then Return f
            Return New Font(f.FontFamily, Math.Max(1.0F, f.Size + _fontSizeDelta), f.Style Or _fontStyleDelta)
        End Function

        Public Sub Assign(source As AppearanceObject)
            If source Is Nothing Then Return
            _backColor = source.BackColor : _foreColor = source.ForeColor : _font = source.Font
            _fontSizeDelta = source.FontSizeDelta : _fontStyleDelta = source.FontStyleDelta
            BorderColor = source.BorderColor : BackColor2 = source.BackColor2
            OnChanged()
        End Sub

        Public Sub Reset()
            _backColor = Color.Empty : _foreColor = Color.Empty : _font = Nothing
            _fontSizeDelta = 0 : _fontStyleDelta = FontStyle.Regular
            OnChanged()
        End Sub

        Protected Sub OnChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Applies the set colours and font to a Windows Forms control.</summary>
        Public Sub ApplyTo(c As Control)
            If c Is Nothing Then Return
            If Not _backColor.IsEmpty Then c.BackColor = _backColor
            If Not _foreColor.IsEmpty Then c.ForeColor = _foreColor
            Dim f = GetFont(c.Font)
            If f IsNot Nothing AndAlso (_font IsNot Nothing OrElse _fontSizeDelta <> 0 OrElse _fontStyleDelta <> FontStyle.Regular) Then c.Font = f
        End Sub
    End Class

    Public Class SerializableAppearanceObject
        Inherits AppearanceObject
    End Class

    Public Class AppearanceObjectEx
        Inherits AppearanceObject
    End Class

    ''' <summary>Display or edit format of a value.</summary>
    Public Class FormatInfo
        Public Property FormatType As FormatType
        Public Property FormatString As String = ""

        Public Function GetDisplayText(value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            If Not String.IsNullOrEmpty(FormatString) AndAlso TypeOf value Is IFormattable Then
                Try
                    Return DirectCast(value, IFormattable).ToString(FormatString, Nothing)
                Catch
                End Try
            End If
            Return value.ToString()
        End Function
    End Class

    ''' <summary>Image options of buttons and items: the image (or SVG image) and how it is drawn.</summary>
    Public Class ImageOptions
        Public Property Image As Image
        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
        Public Property SvgImageSize As Size
        Public Property SvgImageColorizationMode As SvgImageColorizationMode
        Public Property ImageIndex As Integer = -1
        Public Property Images As Object
        Public Property AllowGlyphSkinning As DefaultBoolean = DefaultBoolean.Default

        ''' <summary>The picture to draw: Image, else the SVG image rendered at SvgImageSize (16x16 if unset).</summary>
        Public Function GetImage() As Image
            If Image IsNot Nothing Then Return Image
            If SvgImage IsNot Nothing Then
                Dim sz = If(SvgImageSize.IsEmpty, New Size(16, 16), SvgImageSize)
                Return SvgImage.Render(sz)
            End If
            Return Nothing
        End Function
    End Class

    Public Class ImageCollectionImageOptions
        Inherits ImageOptions
    End Class

    ' ---------------- Tool tips ----------------

    Public MustInherit Class BaseToolTipItem
        Public Property Text As String = ""
        Public Property Appearance As New AppearanceObject()
        Public Property Image As Image
        Public Property ImageOptions As New ImageOptions()
    End Class

    Public Class ToolTipItem
        Inherits BaseToolTipItem
    End Class

    Public Class ToolTipItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of BaseToolTipItem)

        Public Overloads Function Add(text As String) As ToolTipItem
            Dim it As New ToolTipItem With {.Text = text}
            MyBase.Add(it)
            Return it
        End Function
    End Class

    ''' <summary>A rich tool tip: a list of items; shown as plain tool-tip text (items joined by new lines).</summary>
    Public Class SuperToolTip
        Public ReadOnly Property Items As New ToolTipItemCollection()

        Public Function ToText() As String
            Return String.Join(vbCrLf, Items.Where(Function(i) Not String.IsNullOrEmpty(i.Text)).Select(Function(i) i.Text))
        End Function

        ''' <summary>
        ''' Setup ignores its argument and leaves Items unchanged here, whereas the library's
        ''' SuperToolTip builds its title and content items from the setup arguments it is given.
        ''' </summary>
        Public Sub Setup(args As Object)
        End Sub
    End Class

    ' ---------------- Context items (buttons drawn on items, e.g. accordion elements) ----------------

    Public Class ContextItemAlignmentOptions
        Public Property Panel As ContextItemPanel
        Public Property Position As ContextItemPosition
    End Class

    Public Class ContextItemImageOptions
        Inherits ImageOptions
    End Class

    Public Class ContextItemImageOptionsCollection
        Public ReadOnly Property ItemNormal As New ContextItemImageOptions()
    End Class

    Public MustInherit Class ContextItem
        Public Property Name As String = ""
        Public Property Id As Guid = Guid.NewGuid()
        Public Property Visibility As ContextItemVisibility
        Public Property Enabled As Boolean = True
        Public Property ToolTip As String = ""
        Public Property SuperTip As SuperToolTip
        Public Property Tag As Object
        Public Property AllowGlyphSkinning As DefaultBoolean = DefaultBoolean.Default
        Public ReadOnly Property AlignmentOptions As New ContextItemAlignmentOptions()
        Public ReadOnly Property ImageOptionsCollection As New ContextItemImageOptionsCollection()
        Public Property Size As Size
        Public Property Visible As Boolean
            Get
                Return Visibility <> ContextItemVisibility.Hidden
            End Get
            Set(value As Boolean)
                Visibility = If(value, ContextItemVisibility.Visible, ContextItemVisibility.Hidden)
            End Set
        End Property
    End Class

    Public Class ContextButton
        Inherits ContextItem
        Public Property Caption As String = ""
        Public Property Glyph As Image
    End Class

    Public Class ContextItemCollection
        Inherits System.Collections.ObjectModel.Collection(Of ContextItem)
        Public Overloads ReadOnly Property Item(name As String) As ContextItem
            Get
                Return Me.FirstOrDefault(Function(i) i.Name = name)
            End Get
        End Property
    End Class

    Public Class ContextItemClickEventArgs
        Inherits EventArgs
        Public Sub New(item As ContextItem, dataItem As Object, screenBounds As Rectangle)
            Me.Item = item
            Me.DataItem = dataItem
            Me.ScreenBounds = screenBounds
        End Sub
        Public ReadOnly Property Item As ContextItem
        Public ReadOnly Property DataItem As Object
        Public ReadOnly Property ScreenBounds As Rectangle
    End Class

    Public Delegate Sub ContextItemClickEventHandler(sender As Object, e As ContextItemClickEventArgs)

End Namespace

Namespace DevExpress.Utils.Svg

    ''' <summary>An SVG picture. The stand-in does not parse SVG: every image renders as a blank placeholder
    ''' of the requested size (missing art is a blank placeholder).</summary>
    <Serializable>
    Public Class SvgImage
        Public Sub New()
        End Sub
        Public Sub New(stream As IO.Stream)
            If stream IsNot Nothing Then
                Using r As New IO.StreamReader(stream)
                    ' Only the raw text is kept as Source. Nothing is read from the markup, so
                    ' Width and Height stay at 16 whatever size the SVG declares, unlike the
                    ' library's SvgImage, which loads the SVG document and takes its size from it.
                    Source = r.ReadToEnd()
                End Using
            End If
        End Sub
        Public Property Name As String = ""
        Public Property Source As String
        Public Property Width As Double = 16
        Public Property Height As Double = 16
        Public Property Tag As Object

        ''' <summary>A transparent bitmap of the given size (placeholder art).</summary>
        Public Function Render(size As Size) As Image
            Dim w = Math.Max(1, If(size.Width > 0, size.Width, CInt(Width)))
            Dim h = Math.Max(1, If(size.Height > 0, size.Height, CInt(Height)))
            Return New Bitmap(w, h)
        End Function

    End Class

End Namespace

Namespace DevExpress.Utils

    ''' <summary>Named SVG images, reachable by name or index.</summary>
    Public Class SvgImageCollection
        Inherits Component
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Private ReadOnly _names As New List(Of String)
        Private ReadOnly _images As New List(Of DevExpress.Utils.Svg.SvgImage)

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Sub Add(name As String, image As DevExpress.Utils.Svg.SvgImage)
            Dim i = _names.IndexOf(name)
            If i >= 0 Then
                _images(i) = image
            Else
                _names.Add(name)
                _images.Add(image)
            End If
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _images.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As DevExpress.Utils.Svg.SvgImage
            Get
                If index < 0 OrElse index >= _images.Count Then Return Nothing
                Return _images(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As DevExpress.Utils.Svg.SvgImage
            Get
                Dim i = _names.IndexOf(name)
                Return If(i >= 0, _images(i), Nothing)
            End Get
        End Property

        Public Function ContainsKey(name As String) As Boolean
            Return _names.Contains(name)
        End Function

        Public Function IndexOf(name As String) As Integer
            Return _names.IndexOf(name)
        End Function

        Public ReadOnly Property Keys As IList(Of String)
            Get
                Return _names.AsReadOnly()
            End Get
        End Property

        Public Sub Clear()
            _names.Clear()
            _images.Clear()
        End Sub

        Public Function GetImage(index As Integer, size As Size) As Image
            Dim s = Item(index)
            Return If(s Is Nothing, Nothing, s.Render(size))
        End Function
    End Class

End Namespace
