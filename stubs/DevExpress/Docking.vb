' Stand-in for DevExpress XtraBars.Docking (DockManager, DockPanel, ControlContainer) and XtraBars.Docking2010
' (DocumentManager with its views, group header button arguments, FlyoutDialog): dock panels are plain panels docked
' on the form's edges, the document manager is a plain container, FlyoutDialog.Show is a modal dialog.
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraBars.Docking

    ''' <summary>
    ''' DevExpress's DockVisibility also has an AutoHide state, but this stub has only Visible and
    ''' Hidden, and Visibility just maps Hidden onto the WinForms Visible flag.
    ''' </summary>
    Public Enum DockVisibility
        Visible = 0
        Hidden = 1
    End Enum

    Public Class DockingOptions
        Public Property AllowRestoreToAutoHideContainer As Boolean
        Public Property FloatOnDblClick As Boolean = True
        Public Property HideImmediatelyOnAutoHide As Boolean
        Public Property ShowCaptionImage As Boolean
        Public Property ShowMaximizeButton As Boolean = True
        Public Property SnapMode As Object
    End Class

    Public Class DockPanelOptions
        Public Property ShowMaximizeButton As Boolean = True
        Public Property FloatOnDblClick As Boolean = True
    End Class

    ''' <summary>The client area of a dock panel.</summary>
    <ToolboxItem(False)>
    Public Class ControlContainer
        Inherits Panel
    End Class

    ''' <summary>A panel docked on an edge of the manager's form, with a caption strip on top.</summary>
    <ToolboxItem(False)>
    Public Class DockPanel
        Inherits Panel

        Private _visibility As DockVisibility = DockVisibility.Visible
        Private ReadOnly _caption As New Label()


        Public Sub New()
            _caption.Dock = DockStyle.Top
            _caption.Height = 22
            _caption.TextAlign = ContentAlignment.MiddleLeft
            _caption.Padding = New Padding(4, 0, 0, 0)
            _caption.Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold)
            ControlContainer = New ControlContainer() With {.Dock = DockStyle.Fill}
            Controls.Add(ControlContainer)
            Controls.Add(_caption)
            Width = 200
            Height = 200
        End Sub

        Public Property DockManager As DockManager
        Public ReadOnly Property ControlContainer As ControlContainer
        Public ReadOnly Property Options As New DockPanelOptions()
        Public Property ID As Guid = Guid.NewGuid()
        Public Property ImageOptions As New ImageOptions()
        Public ReadOnly Property Appearance As New AppearanceObject()

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                _caption.Text = value
            End Set
        End Property

        Public Property Visibility As DockVisibility
            Get
                Return _visibility
            End Get
            Set(value As DockVisibility)
                _visibility = value
                Visible = value <> DockVisibility.Hidden
            End Set
        End Property

        Public Sub Show()
            Visibility = DockVisibility.Visible
        End Sub

        ''' <summary>
        ''' In this stub, Close only hides the panel, whereas DevExpress's DockManager raises its
        ''' ClosingPanel and ClosedPanel events around a close.
        ''' </summary>
        Public Sub Close()
            Visibility = DockVisibility.Hidden
        End Sub
    End Class

    ''' <summary>Keeps the dock panels of a form.</summary>
    Public Class DockManager
        Inherits Component
        Implements ISupportInitialize

        Private _form As Control


        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property DockingOptions As New DockingOptions()
        Public ReadOnly Property TopZIndexControls As New System.Collections.Specialized.StringCollection()
        Public ReadOnly Property Panels As New List(Of DockPanel)
        Public Property MenuManager As Object
        Public Property Style As DevExpress.XtraBars.Docking2010.Views.DockingViewStyle
        Public Property Images As Object
        Public Property Tag As Object

        ''' <summary>
        ''' Setting Form here only stores the control and places no panel on it, whereas
        ''' DevExpress's DockManager hosts its docked panels on that form.
        ''' </summary>
        Public Property Form As Control
            Get
                Return _form
            End Get
            Set(value As Control)
                _form = value
            End Set
        End Property

        ''' <summary>
        ''' BeginInit, EndInit, BeginUpdate and EndUpdate have empty bodies in this stub, whereas in
        ''' DevExpress the update pair defers layout until EndUpdate.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Public Sub BeginUpdate()
        End Sub
        Public Sub EndUpdate()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking2010

    Public Enum ButtonStyle
        PushButton = 0
        CheckButton = 1
    End Enum

    ''' <summary>Arguments of a group header button event (checked / unchecked / click).</summary>
    Public Class BaseButtonEventArgs
        Inherits DevExpress.XtraEditors.ButtonPanel.BaseButtonEventArgs
        Public Sub New(button As DevExpress.XtraEditors.ButtonPanel.IBaseButton)
            MyBase.New(button)
        End Sub
    End Class

    ''' <summary>Shows documents in the client control; here a plain holder of the client control and views.</summary>
    Public Class DocumentManager
        Inherits Component
        Implements ISupportInitialize

        Private _view As DevExpress.XtraBars.Docking2010.Views.BaseView

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>
        ''' ClientControl and ContainerControl are only stored and nothing is hosted in them, unlike
        ''' DevExpress, where the view shows its documents inside the client control.
        ''' </summary>
        Public Property ClientControl As Control
        Public Property ContainerControl As Control
        Public Property MenuManager As Object
        Public Property Tag As Object
        Public ReadOnly Property ViewCollection As New ViewCollection()

        Public Property View As DevExpress.XtraBars.Docking2010.Views.BaseView
            Get
                Return _view
            End Get
            Set(value As DevExpress.XtraBars.Docking2010.Views.BaseView)
                _view = value
                If value IsNot Nothing Then
                    value.Manager = Me
                    If Not ViewCollection.Contains(value) Then ViewCollection.Add(value)
                End If
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Public Sub BeginUpdate()
        End Sub
        Public Sub EndUpdate()
        End Sub
    End Class

    Public Class ViewCollection
        Inherits DevExpress.Utils.ItemList(Of DevExpress.XtraBars.Docking2010.Views.BaseView)
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views

    Public Enum DockingViewStyle
        [Default] = 0
        Light = 2
    End Enum

    Public Enum ViewType
        Tabbed = 0
        WindowsUI = 2
        Widget = 3
        NoDocuments = 4
    End Enum

    ''' <summary>A view of a document manager; the stand-in keeps its settings only.</summary>
    Public MustInherit Class BaseView
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property Manager As DocumentManager
        Public Property Caption As String = ""
        Public Property Tag As Object
        Public MustOverride ReadOnly Property Type As ViewType

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Public Sub BeginUpdate()
        End Sub
        Public Sub EndUpdate()
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views.NoDocuments

    Public Class NoDocumentsView
        Inherits DevExpress.XtraBars.Docking2010.Views.BaseView

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub

        Public Overrides ReadOnly Property Type As DevExpress.XtraBars.Docking2010.Views.ViewType
            Get
                Return DevExpress.XtraBars.Docking2010.Views.ViewType.NoDocuments
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views.Widget

End Namespace

Namespace DevExpress.XtraBars.Docking2010.Views.WindowsUI

    Public Enum FlyoutStyle
        MessageBox = 0
        Popup = 1
    End Enum

    ''' <summary>
    ''' Show in this stub reads only Caption, as the text of a borderless window, and
    ''' Appearance.BackColor. It ignores Alignment, Style, Description and ButtonSize, which
    ''' DevExpress uses to place and draw the flyout.
    ''' </summary>
    Public Class FlyoutProperties
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property Style As FlyoutStyle
        Public Property Caption As String = ""
        Public Property Description As String = ""
        Public Property ButtonSize As Size
        Public ReadOnly Property Appearance As New AppearanceObject()
    End Class

    Public Class FlyoutAction
        Public Property Caption As String = ""
        Public Property Description As String = ""
        Public Property Image As Image
    End Class

End Namespace

Namespace DevExpress.XtraBars.Docking2010.Customization

    ''' <summary>Shows a control in a modal borderless window centred on the owner; returns when it closes.
    ''' The control goes back to its former parent afterwards.</summary>
    ''' <summary>Under Mono on X11 with no window manager nothing marks a window active, so Form.ActiveForm is
    ''' Nothing (it falls back to the X input focus). Giving the dialog the X input focus makes it the active form,
    ''' as callers that close Form.ActiveForm expect. Does nothing elsewhere.</summary>
    Friend NotInheritable Class MonoX11Focus
        Private Sub New()
        End Sub

        <System.Runtime.InteropServices.DllImport("libX11")>
        Private Shared Function XSetInputFocus(display As IntPtr, window As IntPtr, revertTo As Integer, time As IntPtr) As Integer
        End Function

        <System.Runtime.InteropServices.DllImport("libX11")>
        Private Shared Function XGetInputFocus(display As IntPtr, ByRef window As IntPtr, ByRef revertTo As Integer) As Integer
        End Function

        <System.Runtime.InteropServices.DllImport("libX11")>
        Private Shared Function XFlush(display As IntPtr) As Integer
        End Function

        Private Shared _changed As Boolean
        Private Shared _savedWindow As IntPtr
        Private Shared _savedRevert As Integer

        Private Shared Function Display() As IntPtr
            Dim x11 = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11")
            If x11 Is Nothing Then Return IntPtr.Zero
            Dim fld = x11.GetField("DisplayHandle", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
            Return If(fld Is Nothing, IntPtr.Zero, CType(fld.GetValue(Nothing), IntPtr))
        End Function

        ''' <summary>Gives the keyboard back to the window under the pointer (the X default without a window manager).</summary>
        Friend Shared Sub Restore()
            If Not _changed Then Return
            _changed = False
            Try
                Dim d = Display()
                If d = IntPtr.Zero Then Return
                XSetInputFocus(d, _savedWindow, _savedRevert, IntPtr.Zero)
                XFlush(d)
            Catch
            End Try
        End Sub

        Friend Shared Sub Focus(f As Form)
            Try
                If Form.ActiveForm Is f Then Return
                Dim asm = GetType(Form).Assembly
                Dim x11 = asm.GetType("System.Windows.Forms.XplatUIX11")
                Dim hwndType = asm.GetType("System.Windows.Forms.Hwnd")
                If x11 Is Nothing OrElse hwndType Is Nothing Then Return
                Dim sf = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static
                Dim dispField = x11.GetField("DisplayHandle", sf)
                Dim fromHandle = hwndType.GetMethod("ObjectFromHandle", sf)
                If dispField Is Nothing OrElse fromHandle Is Nothing Then Return
                Dim display = CType(dispField.GetValue(Nothing), IntPtr)
                Dim hwnd = fromHandle.Invoke(Nothing, New Object() {f.Handle})
                If display = IntPtr.Zero OrElse hwnd Is Nothing Then Return
                Dim whole = CType(hwndType.GetProperty("WholeWindow").GetValue(hwnd, Nothing), IntPtr)
                If whole = IntPtr.Zero Then Return
                XGetInputFocus(display, _savedWindow, _savedRevert)
                XSetInputFocus(display, whole, 1, IntPtr.Zero)
                XFlush(display)
                _changed = True
            Catch
            End Try
        End Sub
    End Class

    Public NotInheritable Class FlyoutDialog
        Private Sub New()
        End Sub

        Public Shared Function Show(owner As Control, content As Control) As DialogResult
            Return Show(owner, content, Nothing)
        End Function

        ''' <summary>
        ''' The action is shown as a plain message box with a single OK button, so the result is OK
        ''' however it closes. DevExpress shows the action as a flyout with its own command buttons.
        ''' </summary>
        Public Shared Function Show(owner As Control, action As DevExpress.XtraBars.Docking2010.Views.WindowsUI.FlyoutAction) As DialogResult
            Dim text = If(action Is Nothing, "", action.Caption & If(String.IsNullOrEmpty(action.Description), "", vbCrLf & vbCrLf & action.Description))
            Return MessageBox.Show(If(owner IsNot Nothing, owner.FindForm(), Nothing), text, If(action Is Nothing, "", action.Caption))
        End Function

        ''' <summary>
        ''' This stub moves content into a separate modal form rather than an overlay and puts it
        ''' back afterwards. Closing with Escape calls Close, which gives DialogResult.Cancel for a
        ''' form shown by ShowDialog. A null content returns None without showing anything.
        ''' </summary>
        Public Shared Function Show(owner As Control, content As Control, props As DevExpress.XtraBars.Docking2010.Views.WindowsUI.FlyoutProperties) As DialogResult
            If content Is Nothing Then Return DialogResult.None
            Dim ownerForm As Form = If(TryCast(owner, Form), If(owner IsNot Nothing, owner.FindForm(), Nothing))
            Dim oldParent = content.Parent
            Dim oldIndex = If(oldParent IsNot Nothing, oldParent.Controls.GetChildIndex(content), -1)
            Dim oldDock = content.Dock
            Dim oldBounds = content.Bounds
            Dim oldVisible = content.Visible

            Using dlg As New Form()
                dlg.FormBorderStyle = FormBorderStyle.None
                dlg.ShowInTaskbar = False
                dlg.StartPosition = FormStartPosition.Manual
                dlg.KeyPreview = True
                dlg.Text = If(props IsNot Nothing, props.Caption, "")
                dlg.Padding = New Padding(1)
                dlg.BackColor = SystemColors.ControlDark
                Dim inner As New Panel() With {.Dock = DockStyle.Fill}
                If props IsNot Nothing AndAlso Not props.Appearance.BackColor.IsEmpty Then inner.BackColor = props.Appearance.BackColor Else inner.BackColor = SystemColors.Control
                dlg.Controls.Add(inner)
                Dim sz = content.Size
                If sz.Width < 50 Then sz.Width = 400
                If sz.Height < 50 Then sz.Height = 300
                If ownerForm IsNot Nothing Then
                    sz.Width = Math.Min(sz.Width, Math.Max(200, ownerForm.ClientSize.Width))
                    sz.Height = Math.Min(sz.Height, Math.Max(150, ownerForm.ClientSize.Height))
                End If
                dlg.ClientSize = New Size(sz.Width + 2, sz.Height + 2)
                If ownerForm IsNot Nothing Then
                    Dim r = ownerForm.Bounds
                    dlg.Location = New Point(r.X + Math.Max(0, (r.Width - dlg.Width) \ 2), r.Y + Math.Max(0, (r.Height - dlg.Height) \ 2))
                Else
                    dlg.StartPosition = FormStartPosition.CenterScreen
                End If
                AddHandler dlg.Shown, Sub(s, e)
                                          dlg.Activate()
                                          MonoX11Focus.Focus(dlg)
                                      End Sub
                AddHandler dlg.KeyDown, Sub(s, e)
                                            If e.KeyCode = Keys.Escape Then dlg.Close()
                                        End Sub
                If oldParent IsNot Nothing Then oldParent.Controls.Remove(content)
                content.Dock = DockStyle.Fill
                content.Visible = True
                inner.Controls.Add(content)
                Dim result As DialogResult
                Try
                    result = If(ownerForm IsNot Nothing AndAlso ownerForm.Visible, dlg.ShowDialog(ownerForm), dlg.ShowDialog())
                Finally
                    MonoX11Focus.Restore()
                    inner.Controls.Remove(content)
                    content.Dock = oldDock
                    If oldParent IsNot Nothing AndAlso Not oldParent.IsDisposed Then
                        oldParent.Controls.Add(content)
                        If oldIndex >= 0 Then oldParent.Controls.SetChildIndex(content, oldIndex)
                        If oldDock = DockStyle.None Then content.Bounds = oldBounds
                    End If
                    content.Visible = oldVisible
                    ' Give the keyboard back to the owner (Mono without a window manager leaves it nowhere).
                    If ownerForm IsNot Nothing AndAlso Not ownerForm.IsDisposed Then
                        Try
                            ownerForm.Activate()
                            If ownerForm.ActiveControl IsNot Nothing AndAlso ownerForm.ActiveControl.CanFocus Then
                                ownerForm.ActiveControl.Focus()
                            Else
                                ownerForm.Focus()
                            End If
                        Catch
                        End Try
                    End If
                End Try
                Return result
            End Using
        End Function
    End Class

End Namespace
