' Stand-in for DevExpress.Skins, DevExpress.LookAndFeel and DevExpress.UserSkins: skins and SVG palettes
' accept their calls; choosing a palette whose name ends in "Dark" (or a light one) recolours the open forms.
Imports System.Reflection

Namespace DevExpress.LookAndFeel

    Public Enum LookAndFeelStyle
        Flat = 0
        Skin = 4
    End Enum

    ''' <summary>Look-and-feel settings of a control (or the application default).</summary>
    Public Class UserLookAndFeel
        Private Shared ReadOnly _default As New UserLookAndFeel(Nothing)

        Public Sub New(owner As Object)
            Me.Owner = owner
        End Sub

        Public Shared ReadOnly Property [Default] As UserLookAndFeel
            Get
                Return _default
            End Get
        End Property

        Public ReadOnly Property Owner As Object
        Public Property SkinName As String = "Basic"
        Public Property Style As LookAndFeelStyle = LookAndFeelStyle.Skin
        Public Property UseDefaultLookAndFeel As Boolean = True

        Public ReadOnly Property ActiveLookAndFeel As UserLookAndFeel
            Get
                Return If(UseDefaultLookAndFeel, _default, Me)
            End Get
        End Property

        Public ReadOnly Property ActiveSkinName As String
            Get
                Return ActiveLookAndFeel.SkinName
            End Get
        End Property

    End Class

    Public NotInheritable Class LookAndFeelHelper
        Private Sub New()
        End Sub

        ''' <summary>Tells everyone the default look and feel changed: re-applies the palette colours to open forms.</summary>
        Public Shared Sub ForceDefaultLookAndFeelChanged()
            PaletteColors.ApplyToOpenForms()
        End Sub
    End Class

    ''' <summary>The colours of the current palette (light or dark) and their application to forms.</summary>
    Public NotInheritable Class PaletteColors
        Private Sub New()
        End Sub

        Private Shared _isSet As Boolean

        Public Shared Property IsDark As Boolean
        Public Shared Property AccentColor As Color = Color.FromArgb(0, 120, 215)

        Public Shared ReadOnly Property BackColor As Color
            Get
                Return If(IsDark, Color.FromArgb(45, 45, 48), SystemColors.Control)
            End Get
        End Property

        Public Shared ReadOnly Property ForeColor As Color
            Get
                Return If(IsDark, Color.FromArgb(241, 241, 241), SystemColors.ControlText)
            End Get
        End Property

        Public Shared ReadOnly Property WindowColor As Color
            Get
                Return If(IsDark, Color.FromArgb(30, 30, 30), SystemColors.Window)
            End Get
        End Property

        ''' <summary>Raised after a palette was chosen (other stand-ins recolour what they draw themselves).</summary>

        Public Shared Sub SetPalette(dark As Boolean, accent As Color)
            IsDark = dark
            If Not accent.IsEmpty Then AccentColor = accent
            _isSet = True
            ApplyToOpenForms()
        End Sub

        ''' <summary>A new form takes the palette colours once one was chosen.</summary>
        Public Shared Sub Register(f As Form)
            If _isSet AndAlso f IsNot Nothing Then ApplyTo(f)
        End Sub

        Public Shared Sub ApplyToOpenForms()
            If Not _isSet Then Return
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                ApplyTo(f)
            Next
        End Sub

        ''' <summary>Form back and fore colours; children that keep the ambient colours follow. Text boxes get
        ''' the window colour so they stay readable.</summary>
        Public Shared Sub ApplyTo(f As Form)
            Try
                f.BackColor = BackColor
                f.ForeColor = ForeColor
                ApplyToChildren(f)
                f.Invalidate(True)
            Catch
            End Try
        End Sub

        Private Shared Sub ApplyToChildren(parent As Control)
            For Each c As Control In parent.Controls
                If TypeOf c Is TextBoxBase OrElse TypeOf c Is ListBox OrElse TypeOf c Is ComboBox Then
                    c.BackColor = WindowColor
                    c.ForeColor = ForeColor
                End If
                ApplyToChildren(c)
            Next
        End Sub
    End Class

End Namespace

Namespace DevExpress.Skins

    ''' <summary>An SVG colour palette. Palettes named "...Dark" are dark.</summary>
    Public Class SvgPalette
        Public Sub New()
        End Sub
        Public Sub New(name As String)
            Me.Name = name
            IsDark = name IsNot Nothing AndAlso name.EndsWith("Dark", StringComparison.OrdinalIgnoreCase)
            Dim accentName = If(name, "")
            If IsDark Then accentName = accentName.Substring(0, accentName.Length - 4)
            Dim c = Color.FromName(accentName)
            If c.IsKnownColor Then Accent = c
        End Sub

        Public Property Name As String = ""
        Public Property IsDark As Boolean
        Public Property Accent As Color = Color.Empty
        Public ReadOnly Property Colors As New Dictionary(Of String, Color)
        Private _custom As SvgPalette

        ''' <summary>Uses the given palette's colours: the open forms are recoloured light or dark.</summary>
        Public Sub SetCustomPalette(palette As SvgPalette)
            _custom = palette
            If palette IsNot Nothing Then DevExpress.LookAndFeel.PaletteColors.SetPalette(palette.IsDark, palette.Accent)
        End Sub

        Default Public Property Item(colorName As String) As Color
            Get
                Dim c As Color
                Return If(Colors.TryGetValue(colorName, c), c, Color.Empty)
            End Get
            Set(value As Color)
                Colors(colorName) = value
            End Set
        End Property
    End Class

    ''' <summary>Palettes by name; an unknown name gives a new palette of that name (light, or dark for "...Dark").</summary>
    Public Class SvgPaletteDictionary
        Private ReadOnly _items As New Dictionary(Of String, SvgPalette)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(name As String) As SvgPalette
            Get
                Dim key = If(name, "")
                Dim p As SvgPalette = Nothing
                If Not _items.TryGetValue(key, p) Then
                    p = New SvgPalette(key)
                    _items(key) = p
                End If
                Return p
            End Get
        End Property

        Public Sub Add(name As String, palette As SvgPalette)
            _items(name) = palette
        End Sub

        Public Function ContainsKey(name As String) As Boolean
            Return _items.ContainsKey(name)
        End Function

        Public ReadOnly Property Keys As IEnumerable(Of String)
            Get
                Return _items.Keys
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property
    End Class

    Public Class Skin
        Public Sub New(name As String)
            Me.Name = name
        End Sub
        Public ReadOnly Property Name As String
        Public ReadOnly Property SvgPalettes As New SvgPaletteDictionary()
        Public ReadOnly Property CustomSvgPalettes As New SvgPaletteDictionary()
        Public ReadOnly Property DefaultSkinPaletteName As String = "DefaultSkinPalette"
        Public ReadOnly Property Colors As New Dictionary(Of String, Color)
        Public ReadOnly Property Properties As New Dictionary(Of String, Object)

    End Class

    Public NotInheritable Class CommonSkins
        Private Sub New()
        End Sub

        Private Shared ReadOnly _skins As New Dictionary(Of String, Skin)(StringComparer.OrdinalIgnoreCase)

        Public Shared Function GetSkin(provider As Object) As Skin
            Dim name = "Basic"
            Dim lf = TryCast(provider, DevExpress.LookAndFeel.UserLookAndFeel)
            If lf IsNot Nothing Then name = lf.ActiveSkinName
            SyncLock _skins
                Dim s As Skin = Nothing
                If Not _skins.TryGetValue(name, s) Then
                    s = New Skin(name)
                    _skins(name) = s
                End If
                Return s
            End SyncLock
        End Function
    End Class

    Public Class SkinManager
        Public Shared ReadOnly Property [Default] As New SkinManager()
        Private ReadOnly _assemblies As New List(Of Assembly)

        Public Sub RegisterAssembly(asm As Assembly)
            If asm IsNot Nothing AndAlso Not _assemblies.Contains(asm) Then _assemblies.Add(asm)
        End Sub

        Public ReadOnly Property Skins As IEnumerable(Of String)
            Get
                Return {"Basic"}
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.UserSkins

    ''' <summary>Bonus skins registration; accepted.</summary>
    Public NotInheritable Class BonusSkins
        Private Sub New()
        End Sub
        Public Shared Sub Register()
        End Sub
    End Class

    ''' <summary>The maker's custom light vector skin (its assembly is registered with the skin manager).</summary>
    Public Class GssVectorSkinLight
        Public Shared Sub Register()
        End Sub
    End Class

End Namespace
