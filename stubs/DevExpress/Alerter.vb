' Stand-in for DevExpress XtraBars.Alerter (AlertControl, AlertInfo): Show opens a small non-modal toast window at the
' bottom right of the owner form (or the screen) for 7 seconds; clicking it raises AlertClick.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraBars.Alerter

    Public Enum AlertFormLocation
        TopLeft = 0
        TopRight = 1
        BottomLeft = 2
        BottomRight = 3
    End Enum

    Public Class AlertInfo
        Public Sub New()
        End Sub
        Public Sub New(caption As String, text As String)
            Me.Caption = caption
            Me.Text = text
        End Sub
        Public Sub New(caption As String, text As String, image As Image)
            Me.New(caption, text)
            Me.Image = image
        End Sub
        Public Sub New(caption As String, text As String, hotTrackedText As String)
            Me.New(caption, text)
            Me.HotTrackedText = hotTrackedText
        End Sub
        Public Property Caption As String = ""
        Public Property Text As String = ""
        Public Property HotTrackedText As String = ""
        Public Property Image As Image
        Public Property Tag As Object
        Public ReadOnly Property ImageOptions As New ImageOptions()
    End Class

    ''' <summary>The toast window of one alert.</summary>
    Public Class AlertForm
        Inherits Form

        Private ReadOnly _timer As New Timer()
        Friend Property Pinned As Boolean

        Public Sub New(info As AlertInfo, control As AlertControl)
            Me.Info = info
            Me.AlertControl = control
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            TopMost = True
            StartPosition = FormStartPosition.Manual
            Size = New Size(320, 86)
            BackColor = SystemColors.Info
            Padding = New Padding(1)
            Dim inner As New Panel() With {.Dock = DockStyle.Fill, .BackColor = SystemColors.Window, .Padding = New Padding(10, 6, 6, 6)}
            ' Only Caption and Text reach the window: the AlertInfo Image and HotTrackedText are
            ' never shown, while a DevExpress alert window shows the image and the hot-tracked
            ' text.
            Dim text As New Label() With {.Dock = DockStyle.Fill, .Text = info.Text, .AutoEllipsis = True}
            Dim cap As New Label() With {.Dock = DockStyle.Top, .Height = 22, .Text = info.Caption, .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold), .AutoEllipsis = True}
            Dim btnClose As New Label() With {.Dock = DockStyle.Right, .Width = 18, .Text = "x", .TextAlign = ContentAlignment.TopCenter, .Cursor = Cursors.Hand}
            AddHandler btnClose.Click, Sub(s, e) Me.Close()
            inner.Controls.Add(text)
            inner.Controls.Add(cap)
            inner.Controls.Add(btnClose)
            Controls.Add(inner)
            For Each c As Control In New Control() {inner, text, cap}
                AddHandler c.Click, Sub(s, e)
                                        If control IsNot Nothing Then control.RaiseAlertClick(Me)
                                    End Sub
                c.Cursor = Cursors.Hand
            Next
            ' The delay is fixed at seven seconds here, while DevExpress lets it be set through
            ' AutoFormDelay.
            _timer.Interval = 7000
            AddHandler _timer.Tick, Sub(s, e)
                                        If Pinned OrElse Bounds.Contains(Cursor.Position) Then Return
                                        _timer.Stop()
                                        Close()
                                    End Sub
        End Sub

        Public ReadOnly Property Info As AlertInfo
        Public ReadOnly Property AlertControl As AlertControl

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Sub OnShown(e As EventArgs)
            MyBase.OnShown(e)
            _timer.Start()
        End Sub

        Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
            _timer.Stop()
            _timer.Dispose()
            MyBase.OnFormClosed(e)
            If AlertControl IsNot Nothing Then AlertControl.OnFormClosed(Me)
        End Sub
    End Class

    Public Class AlertClickEventArgs
        Inherits EventArgs
        Public Sub New(info As AlertInfo, form As AlertForm)
            Me.Info = info
            Me.AlertForm = form
        End Sub
        Public ReadOnly Property Info As AlertInfo
        Public ReadOnly Property AlertForm As AlertForm
    End Class

    Public Delegate Sub AlertClickEventHandler(sender As Object, e As AlertClickEventArgs)

    Public Class AlertFormEventArgs
        Inherits EventArgs
        Public Sub New(form As AlertForm)
            Me.AlertForm = form
        End Sub
        Public ReadOnly Property AlertForm As AlertForm
    End Class

    Public Delegate Sub AlertFormEventHandler(sender As Object, e As AlertFormEventArgs)

    ''' <summary>Shows alerts as small toast windows stacked above each other.</summary>
    Public Class AlertControl
        Inherits Component

        Private ReadOnly _forms As New List(Of AlertForm)

        Public Event AlertClick As AlertClickEventHandler
        Public Event FormClosing As AlertFormEventHandler

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>
        ''' AutoHeight, AllowHotTrack, LookAndFeel and Buttons are only stored, so an alert never
        ''' grows to fit its text and shows no extra buttons, unlike in DevExpress.
        ''' </summary>
        Public Property AutoHeight As Boolean
        Public Property AllowHotTrack As Boolean = True
        Public Property FormLocation As AlertFormLocation = AlertFormLocation.BottomRight
        Public Property Tag As Object
        Public Property LookAndFeel As Object
        Public ReadOnly Property Buttons As New List(Of Object)

        Public Sub Show(owner As Form, info As AlertInfo)
            If info Is Nothing Then Return
            If owner IsNot Nothing AndAlso owner.InvokeRequired Then
                owner.BeginInvoke(New Action(Sub() Show(owner, info)))
                Return
            End If
            Dim f As New AlertForm(info, Me)
            Dim area = If(owner IsNot Nothing AndAlso owner.Visible AndAlso owner.WindowState <> FormWindowState.Minimized,
                          owner.RectangleToScreen(owner.ClientRectangle), Screen.PrimaryScreen.WorkingArea)
            Dim stack = _forms.Sum(Function(x) x.Height + 6)
            Dim x0 = If(FormLocation = AlertFormLocation.BottomLeft OrElse FormLocation = AlertFormLocation.TopLeft, area.Left + 10, area.Right - f.Width - 10)
            Dim y0 = If(FormLocation = AlertFormLocation.TopLeft OrElse FormLocation = AlertFormLocation.TopRight, area.Top + 10 + stack, area.Bottom - f.Height - 10 - stack)
            f.Location = New Point(x0, y0)
            _forms.Add(f)
            If owner IsNot Nothing AndAlso owner.Visible Then
                f.Show(owner)
            Else
                f.Show()
            End If
        End Sub

        Friend Sub RaiseAlertClick(f As AlertForm)
            RaiseEvent AlertClick(Me, New AlertClickEventArgs(f.Info, f))
        End Sub

        Friend Sub OnFormClosed(f As AlertForm)
            ' FormClosing is raised only after the window has closed, whereas DevExpress raises it
            ' before the alert window closes.
            RaiseEvent FormClosing(Me, New AlertFormEventArgs(f))
            _forms.Remove(f)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each f In _forms.ToArray()
                    If Not f.IsDisposed Then f.Close()
                Next
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
