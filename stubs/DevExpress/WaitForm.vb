' Stand-in for DevExpress.XtraWaitForm.ProgressPanel: a panel showing a caption, a description and a moving
' (marquee) progress bar.
Imports DevExpress.Utils

Namespace DevExpress.XtraWaitForm

    Public Class ProgressPanel
        Inherits Panel

        Private ReadOnly _caption As New Label With {.AutoSize = True, .Font = New Font(SystemFonts.DefaultFont.FontFamily, 11.0F, FontStyle.Bold)}
        Private ReadOnly _description As New Label With {.AutoSize = True}
        Private ReadOnly _bar As New ProgressBar With {.Style = ProgressBarStyle.Marquee, .MarqueeAnimationSpeed = 30, .Height = 6, .Width = 160}

        Public Sub New()
            MyBase.New()
            Controls.Add(_caption)
            Controls.Add(_description)
            Controls.Add(_bar)
            _caption.Text = "Please Wait"
            _description.Text = "Loading ..."
            AddHandler Appearance.Changed, Sub(s, e) Appearance.ApplyTo(Me)
        End Sub

        Public ReadOnly Property Appearance As New AppearanceObject()
        Public Property BarAnimationElementThickness As Integer = 2
        Public Property ImageHorzOffset As Integer
        Public Property ContentAlignment As HorzAlignment
        Public Property AutoHeight As Boolean

        Public Property Caption As String
            Get
                Return _caption.Text
            End Get
            Set(value As String)
                _caption.Text = value
                PerformLayout()
            End Set
        End Property

        Public Property Description As String
            Get
                Return _description.Text
            End Get
            Set(value As String)
                _description.Text = value
                PerformLayout()
            End Set
        End Property

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim r = DisplayRectangle
            Dim h = _caption.PreferredHeight + _description.PreferredHeight + _bar.Height + 8
            Dim top = r.Top + Math.Max(0, (r.Height - h) \ 2)
            ' ImageHorzOffset has no effect here, because the next line replaces left and the
            ' block is always centred. ContentAlignment is never read either, while the DevExpress
            ' panel uses both to place its content.
            Dim left = r.Left + ImageHorzOffset
            Dim w = Math.Max(_bar.Width, Math.Max(_caption.PreferredWidth, _description.PreferredWidth))
            left = Math.Max(r.Left, r.Left + (r.Width - w) \ 2)
            _caption.Location = New Point(left, top)
            _description.Location = New Point(left, _caption.Bottom + 2)
            _bar.Location = New Point(left, _description.Bottom + 6)
        End Sub
    End Class

End Namespace
