' Stand-in for DevExpress.XtraEditors forms and simple controls: XtraForm, XtraUserControl, PanelControl,
' LabelControl, SimpleButton, StyleController, XtraMessageBox, WindowsFormsSettings, enums and
' format-condition rules. Each derives from the nearest Windows Forms control.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors

    Public Enum ImageLocation
        [Default] = 0
        TopCenter = 1
        TopLeft = 2
        TopRight = 3
        MiddleCenter = 4
        MiddleLeft = 5
        MiddleRight = 6
        BottomCenter = 7
        BottomLeft = 8
        BottomRight = 9
    End Enum

    Public Enum PopupAnimation
        [Default] = 0
        System = 1
        None = 2
    End Enum

    Public Enum AnimationMode
        [Default] = 0
        Auto = 1
        Disabled = 2
    End Enum

    Public Enum LabelAutoSizeMode
        [Default] = 0
        None = 1
        Horizontal = 2
        Vertical = 3
    End Enum

    ''' <summary>Application-wide editor settings; accepted and kept.</summary>
    Public NotInheritable Class WindowsFormsSettings
        Private Sub New()
        End Sub
        Public Shared Property AllowAutoScale As DefaultBoolean = DefaultBoolean.Default
        Public Shared Property AllowDpiScale As Boolean = True
        Public Shared Property AnimationMode As AnimationMode = AnimationMode.Default
        Public Shared Property AllowHoverAnimation As DefaultBoolean = DefaultBoolean.Default
        Public Shared Property PopupAnimation As PopupAnimation = PopupAnimation.Default
        Public Shared Property DefaultFont As Font
        ''' <summary>
        ''' In this stub SetDPIAware does nothing, unlike DevExpress, where it makes the process
        ''' DPI-aware.
        ''' </summary>
        Public Shared Sub SetDPIAware()
        End Sub
    End Class

    ''' <summary>A form (Windows Forms Form). Takes the current skin palette's colours when it is created and
    ''' whenever the palette changes.</summary>
    Public Class XtraForm
        Inherits Form

        Public Sub New()
            MyBase.New()
            DevExpress.LookAndFeel.PaletteColors.Register(Me)
        End Sub

        Public ReadOnly Property LookAndFeel As DevExpress.LookAndFeel.UserLookAndFeel = New DevExpress.LookAndFeel.UserLookAndFeel(Me)
        Public ReadOnly Property Appearance As New AppearanceObject()

        Protected Overrides Sub OnLoad(e As EventArgs)
            Appearance.ApplyTo(Me)
            MyBase.OnLoad(e)
        End Sub

        ' A palette chosen while the form was being built (before it was open) reaches it when shown.
        Protected Overrides Sub OnShown(e As EventArgs)
            DevExpress.LookAndFeel.PaletteColors.Register(Me)
            MyBase.OnShown(e)
        End Sub
    End Class

    ''' <summary>A user control (Windows Forms UserControl).</summary>
    Public Class XtraUserControl
        Inherits UserControl

        Public Sub New()
            MyBase.New()
            AddHandler Appearance.Changed, Sub(s, e) Appearance.ApplyTo(Me)
        End Sub

        Public ReadOnly Property LookAndFeel As DevExpress.LookAndFeel.UserLookAndFeel = New DevExpress.LookAndFeel.UserLookAndFeel(Me)
        Public ReadOnly Property Appearance As New AppearanceObject()
    End Class

    ''' <summary>A panel (Windows Forms Panel) with a DevExpress border style.</summary>
    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Private _borderStyle As BorderStyles

        Public Sub New()
            MyBase.New()
            AddHandler Appearance.Changed, Sub(s, e) Appearance.ApplyTo(Me)
        End Sub

        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return _borderStyle
            End Get
            Set(value As BorderStyles)
                _borderStyle = value
                ' Every style other than NoBorder gives the same single-line Windows Forms border
                ' in this stub, whereas DevExpress draws each BorderStyles value in its own way.
                MyBase.BorderStyle = If(value = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        Public ReadOnly Property Appearance As New AppearanceObject()
        Public ReadOnly Property LookAndFeel As DevExpress.LookAndFeel.UserLookAndFeel = New DevExpress.LookAndFeel.UserLookAndFeel(Me)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A label (Windows Forms Label); Appearance font deltas and colours apply.</summary>
    Public Class LabelControl
        Inherits Label

        Private _autoSizeMode As LabelAutoSizeMode

        Public Sub New()
            MyBase.New()
            AutoSize = True
            AddHandler Appearance.Changed, Sub(s, e) ApplyAppearance()
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject()
        Public ReadOnly Property AppearanceHovered As New AppearanceObject()
        Public ReadOnly Property AppearanceDisabled As New AppearanceObject()
        Public Property StyleController As Object
        Public Property SuperTip As SuperToolTip
        Public Property ImageOptions As New ImageOptions()

        Public Shadows Property AutoSizeMode As LabelAutoSizeMode
            Get
                Return _autoSizeMode
            End Get
            Set(value As LabelAutoSizeMode)
                _autoSizeMode = value
                ' Vertical turns AutoSize off in this stub, so the label keeps its size. In
                ' DevExpress, Vertical keeps the width, wraps the text and grows the height to fit
                ' it.
                AutoSize = value <> LabelAutoSizeMode.None AndAlso value <> LabelAutoSizeMode.Vertical
            End Set
        End Property

        Private _baseFont As Font

        Private Sub ApplyAppearance()
            If _baseFont Is Nothing Then _baseFont = MyBase.Font
            If Not Appearance.BackColor.IsEmpty Then BackColor = Appearance.BackColor
            If Not Appearance.ForeColor.IsEmpty Then ForeColor = Appearance.ForeColor
            If Appearance.Font IsNot Nothing OrElse Appearance.FontSizeDelta <> 0 OrElse Appearance.FontStyleDelta <> FontStyle.Regular Then
                MyBase.Font = Appearance.GetFont(_baseFont)
            End If
            Select Case Appearance.TextOptions.HAlignment
                Case HorzAlignment.Center : TextAlign = ContentAlignment.MiddleCenter
                Case HorzAlignment.Far : TextAlign = ContentAlignment.MiddleRight
                Case HorzAlignment.Near : TextAlign = ContentAlignment.MiddleLeft
            End Select
        End Sub
    End Class

    Public Class SimpleButtonImageOptions
        Inherits ImageOptions
        Public Property Location As ImageLocation
    End Class

    ''' <summary>A push button (Windows Forms Button).</summary>
    Public Class SimpleButton
        Inherits Button

        Private _normalFore As Color = Color.Empty
        Private _hover As Boolean
        Private Shared ReadOnly SharedToolTip As New System.Windows.Forms.ToolTip()

        Public Sub New()
            MyBase.New()
            AddHandler Appearance.Changed, Sub(s, e) Appearance.ApplyTo(Me)
        End Sub

        Public ReadOnly Property ImageOptions As New SimpleButtonImageOptions()
        Public ReadOnly Property Appearance As New AppearanceObject()
        Public ReadOnly Property AppearanceHovered As New AppearanceObject()
        Public ReadOnly Property AppearancePressed As New AppearanceObject()
        Public ReadOnly Property AppearanceDisabled As New AppearanceObject()
        Public ReadOnly Property LookAndFeel As DevExpress.LookAndFeel.UserLookAndFeel = New DevExpress.LookAndFeel.UserLookAndFeel(Me)
        Public Property PaintStyle As PaintStyles
        Public Property ButtonStyle As BorderStyles
        Public Property SuperTip As SuperToolTip
        Public Property StyleController As Object
        Public Property AllowFocus As Boolean = True
        Public Property ShowFocusRectangle As DefaultBoolean = DefaultBoolean.Default
        Public Property AutoWidthInLayoutControl As Boolean
        Public Property AllowGlyphSkinning As DefaultBoolean
        Public Property ToolTip As String

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            If ImageOptions.Image IsNot Nothing AndAlso Image Is Nothing Then
                Image = ImageOptions.Image
                TextImageRelation = TextImageRelation.ImageBeforeText
            End If
            If Not AllowFocus Then SetStyle(ControlStyles.Selectable, False)
            Dim tip = If(SuperTip?.ToText(), ToolTip)
            If Not String.IsNullOrEmpty(tip) Then SharedToolTip.SetToolTip(Me, tip)
            If PaintStyle = PaintStyles.Light Then
                FlatStyle = FlatStyle.Flat
                FlatAppearance.BorderSize = 0
            End If
        End Sub

        ''' <summary>A button with neither text nor a picture (its SVG art is missing) draws a small placeholder
        ''' square so it can still be seen and clicked.</summary>
        Protected Overrides Sub OnPaint(pevent As PaintEventArgs)
            MyBase.OnPaint(pevent)
            If String.IsNullOrEmpty(Text) AndAlso Image Is Nothing Then
                Dim n = Math.Max(4, Math.Min(14, Math.Min(Width, Height) - 6))
                Dim r As New Rectangle((Width - n) \ 2, (Height - n) \ 2, n - 1, n - 1)
                Using pen As New Pen(If(Enabled, ForeColor, SystemColors.GrayText))
                    pevent.Graphics.DrawRectangle(pen, r)
                    If n >= 8 Then pevent.Graphics.DrawRectangle(pen, Rectangle.Inflate(r, -3, -3))
                End Using
            End If
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            MyBase.OnMouseEnter(e)
            ' Only the hovered fore colour takes effect in this stub. DevExpress also applies the
            ' back colour and font of AppearanceHovered, and applies AppearancePressed and
            ' AppearanceDisabled; this stub never reads those last two.
            If Not AppearanceHovered.ForeColor.IsEmpty AndAlso Not _hover Then
                _hover = True
                _normalFore = ForeColor
                ForeColor = AppearanceHovered.ForeColor
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            If _hover Then
                _hover = False
                ForeColor = _normalFore
            End If
        End Sub
    End Class

    ''' <summary>Shared look for editors; kept.</summary>
    Public Class StyleController
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property BorderStyle As BorderStyles
        Public ReadOnly Property Appearance As New AppearanceObject()
        Public ReadOnly Property AppearanceFocused As New AppearanceObject()
        Public ReadOnly Property AppearanceDisabled As New AppearanceObject()
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel(Nothing)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Message box: shows a Windows Forms MessageBox and returns the user's answer.</summary>
    Public NotInheritable Class XtraMessageBox
        Private Sub New()
        End Sub

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return MessageBox.Show(text, caption, buttons)
        End Function
    End Class

    ' ---------------- Format-condition rules (used by the grid's FormatRules) ----------------

    Public Enum FormatCondition
        None = 0
        Equal = 1
        NotEqual = 2
        Between = 3
        Less = 5
        Greater = 6
    End Enum

    Public MustInherit Class FormatConditionRuleBase
        Public Property Tag As Object
    End Class

    Public MustInherit Class FormatConditionRuleAppearanceBase
        Inherits FormatConditionRuleBase
        Public ReadOnly Property Appearance As New AppearanceObjectEx()
    End Class

    ''' <summary>Rule "value compared with Value1 (and Value2)".</summary>
    Public Class FormatConditionRuleValue
        Inherits FormatConditionRuleAppearanceBase

        Public Property Condition As FormatCondition
        Public Property Value1 As Object
        Public Property Value2 As Object

    End Class

End Namespace
