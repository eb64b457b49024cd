' Stand-in for DevExpress.Utils FlyoutPanel, DevExpress.Utils.Win (popup enums), DevExpress.Utils.Taskbar and
' DevExpress.Utils.Controls: a FlyoutPanel shows its controls in a borderless popup window near its owner.
Imports System.ComponentModel

Namespace DevExpress.Utils.Win

    Public Enum PopupToolWindowAnchor
        Manual = 0
        Left = 1
        Top = 2
        Right = 3
        Bottom = 4
        TopLeft = 5
        TopRight = 6
        Center = 7
    End Enum

    Public Enum PopupToolWindowAnimation
        None = 0
    End Enum

End Namespace

Namespace DevExpress.Utils.Controls

    <Flags>
    Public Enum SnapMode
        None = 0
        OwnerControl = 1
        OwnerForm = 2
        Screen = 8
        All = 15
    End Enum

End Namespace

Namespace DevExpress.Utils.Taskbar

    ''' <summary>Windows taskbar integration (progress, overlay); accepted and kept.</summary>
    Public Class TaskbarAssistant
        Inherits Component
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub
        Public Property ParentControl As Control
    End Class

End Namespace

Namespace DevExpress.Utils

    Public Class FlyoutPanelOptions
        Public Property AnchorType As DevExpress.Utils.Win.PopupToolWindowAnchor = DevExpress.Utils.Win.PopupToolWindowAnchor.Top
        ''' <summary>
        ''' AnimationType is never read here, so the popup always appears at once, whereas
        ''' DevExpress can slide or fade it in.
        ''' </summary>
        Public Property AnimationType As DevExpress.Utils.Win.PopupToolWindowAnimation
        Public Property CloseOnOuterClick As Boolean = True
        Public Property HorzIndent As Integer
        Public Property VertIndent As Integer
        Public Property Location As Point
    End Class

    Public Class FlyoutPanelBeakPanelOptions
        Public Property BeakLocation As BeakPanelBeakLocation
        Public Property BackColor As Color = Color.Empty
        Public Property BorderColor As Color = Color.Empty
        Public Property CloseOnOuterClick As Boolean = True
    End Class

    Public Class FlyoutPanelButtonOptions
        Public Property ButtonPanelHeight As Integer = 30
        Public ReadOnly Property Buttons As New List(Of DevExpress.XtraEditors.ButtonPanel.IBaseButton)
    End Class

    ''' <summary>A panel whose controls show in a popup window near OwnerControl (ShowPopup), or next to a screen
    ''' rectangle (ShowBeakForm). It stays hidden in its designer parent until shown.</summary>
    Public Class FlyoutPanel
        Inherits DevExpress.XtraEditors.XtraUserControl
        Implements ISupportInitialize

        Private _popup As Form
        Private _homeParent As Control
        Private _homeBounds As Rectangle
        Private _homeDock As DockStyle
        Private _parentForm As Form
        Private _ambientBack As Boolean
        Private _filter As OuterClickFilter

        ''' <summary>Closes the popup when a mouse button goes down on a window outside it.</summary>
        Private Class OuterClickFilter
            Implements IMessageFilter
            Private ReadOnly _owner As FlyoutPanel
            Private ReadOnly _popup As Form
            Public Sub New(owner As FlyoutPanel, popup As Form)
                _owner = owner
                _popup = popup
            End Sub
            Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
                Select Case m.Msg
                    Case &H201, &H204, &H207, &HA1, &HA4, &HA7
                        Dim c = Control.FromChildHandle(m.HWnd)
                        Dim inside = c IsNot Nothing AndAlso (c Is _popup OrElse c.FindForm() Is _popup)
                        If Not inside AndAlso Not _popup.IsDisposed Then
                            _popup.BeginInvoke(New MethodInvoker(Sub() If _owner._popup Is _popup Then _owner.HidePopup()))
                        End If
                End Select
                Return False
            End Function
        End Class

        Public Event Shown As EventHandler
        Public Event Hidden As EventHandler
        Public Event Showing As EventHandler
        Public Event Hiding As EventHandler

        Public Sub New()
            MyBase.New()
            MyBase.Visible = False
        End Sub

        Public Property OwnerControl As Control
        Public ReadOnly Property Options As New FlyoutPanelOptions()
        Public ReadOnly Property OptionsBeakPanel As New FlyoutPanelBeakPanelOptions()
        Public ReadOnly Property OptionsButtonPanel As New FlyoutPanelButtonOptions()

        ''' <summary>The form that owns the popup (defaults to the owner control's form).</summary>
        Public Shadows Property ParentForm As Form
            Get
                If _parentForm IsNot Nothing Then Return _parentForm
                If OwnerControl IsNot Nothing Then Return OwnerControl.FindForm()
                Return MyBase.ParentForm
            End Get
            Set(value As Form)
                _parentForm = value
            End Set
        End Property

        ''' <summary>
        ''' The immediate argument is ignored, because this stub never animates the popup.
        ''' </summary>
        Public Sub ShowPopup(immediate As Boolean)
            Dim owner = If(OwnerControl, CType(ParentForm, Control))
            Dim r As Rectangle
            If owner IsNot Nothing AndAlso owner.IsHandleCreated Then
                r = owner.RectangleToScreen(owner.ClientRectangle)
            Else
                r = Screen.PrimaryScreen.WorkingArea
            End If
            Dim loc As Point
            Select Case Options.AnchorType
                Case DevExpress.Utils.Win.PopupToolWindowAnchor.Manual
                    loc = If(owner IsNot Nothing AndAlso owner.IsHandleCreated, owner.PointToScreen(Options.Location), Options.Location)
                Case DevExpress.Utils.Win.PopupToolWindowAnchor.Left
                    loc = New Point(r.Left, r.Top + (r.Height - Height) \ 2)
                Case DevExpress.Utils.Win.PopupToolWindowAnchor.Right
                    loc = New Point(r.Right - Width, r.Top + (r.Height - Height) \ 2)
                Case DevExpress.Utils.Win.PopupToolWindowAnchor.Bottom
                    loc = New Point(r.Left + (r.Width - Width) \ 2, r.Bottom - Height)
                Case DevExpress.Utils.Win.PopupToolWindowAnchor.TopLeft
                    loc = New Point(r.Left, r.Top)
                Case DevExpress.Utils.Win.PopupToolWindowAnchor.TopRight
                    loc = New Point(r.Right - Width, r.Top)
                Case DevExpress.Utils.Win.PopupToolWindowAnchor.Center
                    loc = New Point(r.Left + (r.Width - Width) \ 2, r.Top + (r.Height - Height) \ 2)
                Case Else
                    loc = New Point(r.Left + (r.Width - Width) \ 2, r.Top)
            End Select
            loc.Offset(Options.HorzIndent, Options.VertIndent)
            ShowAt(loc)
        End Sub

        ''' <summary>Shows the popup beside the given screen rectangle; the beak location tells which side of the
        ''' popup points at it (Top: popup below, Bottom: above, Left: to the right, Right: to the left).</summary>
        Public Sub ShowBeakForm(screenBounds As Rectangle)
            ' No beak is drawn: the popup is a plain rectangle with a one-pixel grey frame, placed
            ' beside the target. DevExpress draws a pointer on the BeakLocation side.
            Dim loc As Point
            Select Case OptionsBeakPanel.BeakLocation
                Case BeakPanelBeakLocation.Bottom
                    loc = New Point(screenBounds.Left + screenBounds.Width \ 2 - Width \ 2, screenBounds.Top - Height)
                Case BeakPanelBeakLocation.Left
                    loc = New Point(screenBounds.Right, screenBounds.Top + screenBounds.Height \ 2 - Height \ 2)
                Case BeakPanelBeakLocation.Right
                    loc = New Point(screenBounds.Left - Width, screenBounds.Top + screenBounds.Height \ 2 - Height \ 2)
                Case Else
                    loc = New Point(screenBounds.Left + screenBounds.Width \ 2 - Width \ 2, screenBounds.Bottom)
            End Select
            ShowAt(loc)
        End Sub

        Private Sub ShowAt(screenLocation As Point)
            HidePopup()
            RaiseEvent Showing(Me, EventArgs.Empty)
            ' Keep the popup on the screen.
            Dim wa = Screen.FromPoint(screenLocation).WorkingArea
            screenLocation.X = Math.Max(wa.Left, Math.Min(screenLocation.X, wa.Right - Width))
            screenLocation.Y = Math.Max(wa.Top, Math.Min(screenLocation.Y, wa.Bottom - Height))

            _homeParent = Parent
            _homeBounds = Bounds
            _homeDock = Dock
            Dim back = If(OptionsBeakPanel.BackColor.IsEmpty, BackColor, OptionsBeakPanel.BackColor)
            _ambientBack = _homeParent IsNot Nothing AndAlso BackColor = _homeParent.BackColor
            ' A borderless window with a thin grey frame (its padding) around the panel.
            Dim f As New Form With {
                .FormBorderStyle = FormBorderStyle.None,
                .ShowInTaskbar = False,
                .StartPosition = FormStartPosition.Manual,
                .ClientSize = New Size(Width + 2, Height + 2),
                .Padding = New Padding(1),
                .BackColor = SystemColors.ControlDark,
                .Location = screenLocation,
                .KeyPreview = True}
            _popup = f
            Parent = f
            BackColor = back
            Dock = DockStyle.Fill
            MyBase.Visible = True
            AddHandler f.Deactivate, Sub(s, e)
                                         If Options.CloseOnOuterClick AndAlso OptionsBeakPanel.CloseOnOuterClick Then HidePopup()
                                     End Sub
            ' Without a window manager (Xvfb) Deactivate may never come: a mouse press outside the popup closes it too.
            If Options.CloseOnOuterClick AndAlso OptionsBeakPanel.CloseOnOuterClick Then
                _filter = New OuterClickFilter(Me, f)
                Application.AddMessageFilter(_filter)
            End If
            AddHandler f.KeyDown, Sub(s, e)
                                      If e.KeyCode = Keys.Escape Then HidePopup()
                                  End Sub
            Dim owner = ParentForm
            If owner IsNot Nothing AndAlso Not owner.IsDisposed Then f.Show(owner) Else f.Show()
            f.Location = screenLocation
            RaiseEvent Shown(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Closes the popup; the panel goes back (hidden) to where it was.</summary>
        Public Sub HidePopup()
            If _popup Is Nothing Then Return
            RaiseEvent Hiding(Me, EventArgs.Empty)
            If _filter IsNot Nothing Then
                Application.RemoveMessageFilter(_filter)
                _filter = Nothing
            End If
            Dim f = _popup
            _popup = Nothing
            MyBase.Visible = False
            Dock = _homeDock
            Parent = _homeParent
            If _ambientBack Then ResetBackColor()
            Bounds = _homeBounds
            Try
                f.Close()
                f.Dispose()
            Catch
            End Try
            ' Give the keyboard back to the owner form (Mono without a window manager leaves it nowhere).
            Dim owner = ParentForm
            If owner IsNot Nothing AndAlso Not owner.IsDisposed AndAlso owner.Visible Then
                Try
                    owner.Activate()
                    If owner.ActiveControl IsNot Nothing AndAlso owner.ActiveControl.CanFocus Then owner.ActiveControl.Focus() Else owner.Focus()
                Catch
                End Try
            End If
            RaiseEvent Hidden(Me, EventArgs.Empty)
        End Sub

        Public Sub HideBeakForm()
            HidePopup()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
