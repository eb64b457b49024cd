' Stand-in for GssLibrary.Controls.Content (the maker's content base types): a content control built with
' the form, a header and lines in a splitter; the header and lines bases; the lines pop-out window.
Imports System.ComponentModel
Imports System.Reflection

Namespace GssLibrary.Controls.Content.ContentBaseTypes

    ''' <summary>Marks the program's main form (the form that hosts content).</summary>
    Public Interface IGssForm
    End Interface

    ''' <summary>Base of every content control.</summary>
    Public Class GssContentBase
        Inherits DevExpress.XtraEditors.XtraUserControl
    End Class

    ''' <summary>The splitter of a content: the header above, the lines below; SplitterPosition is the header's height.</summary>
    Public Class GssContentSplitContainer
        Inherits SplitContainer

        Public Sub New()
            Orientation = Orientation.Horizontal
            Panel1.AutoScroll = True
        End Sub

        Public Property SplitterPosition As Integer
            Get
                Return SplitterDistance
            End Get
            Set(value As Integer)
                _wanted = value
                ApplyPosition()
            End Set
        End Property
        Private _wanted As Integer = -1

        Private Sub ApplyPosition()
            If _wanted < 0 Then Return
            Dim max = Height - Panel2MinSize - SplitterWidth
            Dim v = Math.Max(Panel1MinSize, Math.Min(_wanted, If(max > Panel1MinSize, max, _wanted)))
            Try
                If v > 0 AndAlso v <> SplitterDistance Then SplitterDistance = v
            Catch
            End Try
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            ApplyPosition()
        End Sub
    End Class

    ''' <summary>
    ''' Content built with the form, a header and lines: the header sits in the upper panel of splitContainerMain,
    ''' the lines in the lower one.
    ''' </summary>
    Public Class GssContentBaseOld
        Inherits GssContentBase

        Protected WithEvents splitContainerMain As GssContentSplitContainer
        Private ReadOnly _lblHeaderText As Label
        Private ReadOnly _header As GssHeaderBase
        Private ReadOnly _lines As GssLinesBase

        Public Event ShowMessage(sender As Object, e As GssLibrary.Controls.Alerts.GssAlertInfoEventArgs)
        Public Event ShowContextMenu(sender As Object, e As GssLibrary.Shared.EventArgs.StringEventArgs)
        Public Event HideContextMenu(sender As Object, e As GssLibrary.Shared.EventArgs.StringEventArgs)

        Public Sub New()
            Me.New(Nothing, Nothing, Nothing)
        End Sub

        Public Sub New(form As IGssForm, header As GssHeaderBase, lines As GssLinesBase)
            MyBase.New()
            Me.Form = form
            _header = header
            _lines = lines
            SuspendLayout()
            splitContainerMain = New GssContentSplitContainer With {.Name = "splitContainerMain", .Dock = DockStyle.Fill}
            _lblHeaderText = New Label With {.Dock = DockStyle.Top, .Height = 22, .TextAlign = ContentAlignment.MiddleLeft,
                                             .Font = New Font(SystemFonts.DefaultFont, FontStyle.Bold), .Visible = False}
            If header IsNot Nothing Then
                header.Dock = DockStyle.Fill
                header.Content = Me
                splitContainerMain.Panel1.Controls.Add(header)
            End If
            splitContainerMain.Panel1.Controls.Add(_lblHeaderText)
            If lines IsNot Nothing Then
                lines.Dock = DockStyle.Fill
                lines.Content = Me
                splitContainerMain.Panel2.Controls.Add(lines)
            End If
            Controls.Add(splitContainerMain)
            Name = "GssContent"
            ResumeLayout(False)
        End Sub

        Public ReadOnly Property Form As IGssForm

        Public ReadOnly Property Header As GssHeaderBase
            Get
                Return _header
            End Get
        End Property

        Public ReadOnly Property Lines As GssLinesBase
            Get
                Return _lines
            End Get
        End Property

        ''' <summary>The caption shown above the header.</summary>
        Public Property HeaderText As String
            Get
                Return _lblHeaderText.Text
            End Get
            Set(value As String)
                _lblHeaderText.Text = value
                _lblHeaderText.Visible = Not String.IsNullOrEmpty(value)
            End Set
        End Property

        ''' <summary>Scrolls the header so the given layout group (or control) is in view.</summary>
        Public Sub ScrollTo(target As Object)
            Try
                Dim ctrl As Control = TryCast(target, Control)
                If ctrl Is Nothing AndAlso target IsNot Nothing Then
                    ' a layout item: its control; a layout group: the control of its first item that has one
                    Dim controlOf = Function(o As Object) TryCast(o?.GetType().GetProperty("Control")?.GetValue(o, Nothing), Control)
                    ctrl = controlOf(target)
                    If ctrl Is Nothing Then
                        Dim items = TryCast(target.GetType().GetMethod("GetAllVisibleLayoutItems")?.Invoke(target, Nothing), IEnumerable)
                        If items Is Nothing Then items = TryCast(target.GetType().GetProperty("Items")?.GetValue(target, Nothing), IEnumerable)
                        If items IsNot Nothing Then
                            For Each it In items
                                ctrl = controlOf(it)
                                If ctrl IsNot Nothing Then Exit For
                            Next
                        End If
                    End If
                End If
                If ctrl Is Nothing Then Return
                Dim p As Control = ctrl.Parent
                While p IsNot Nothing
                    Dim sc = TryCast(p, ScrollableControl)
                    If sc IsNot Nothing AndAlso sc.AutoScroll Then sc.ScrollControlIntoView(ctrl)
                    If p Is Me Then Exit While
                    p = p.Parent
                End While
            Catch ex As Exception
                GssLibrary.ProjectTools.Logging.M_GssLog.LibDL("GssContentBaseOld.ScrollTo failed", ProjectTools.Logging.DebugLevelType.Debug, ex)
            End Try
        End Sub
    End Class

    ''' <summary>Base of a content's header: a user control holding the main layout control.</summary>
    Public Class GssHeaderBase
        Inherits DevExpress.XtraEditors.XtraUserControl

        Private _firstLoadDone As Boolean

        Public Sub New()
            MyBase.New()
            AutoScroll = True
        End Sub

        ''' <summary>The content holding this header (set by the content).</summary>
        <Browsable(False)>
        Public Property Content As GssContentBaseOld

        Public Property MainLayoutControl As DevExpress.XtraLayout.LayoutControl
        Public Property MainContainerGroup As DevExpress.XtraLayout.LayoutControlGroup
        Public Property InitialHeight As Integer = 200

        ''' <summary>The groups directly under MainContainerGroup (only the visible ones unless includeHidden).</summary>
        Public Overridable Function GetGroups(includeHidden As Boolean) As List(Of DevExpress.XtraLayout.LayoutControlGroup)
            Dim result As New List(Of DevExpress.XtraLayout.LayoutControlGroup)
            If MainContainerGroup Is Nothing Then Return result
            Dim items As IEnumerable = Nothing
            Try
                items = CType(CObj(MainContainerGroup).Items, IEnumerable)
            Catch
            End Try
            If items Is Nothing Then Return result
            For Each it In items
                Dim g = TryCast(it, DevExpress.XtraLayout.LayoutControlGroup)
                If g Is Nothing Then Continue For
                If Not includeHidden Then
                    Dim vis As Object = Nothing
                    Try
                        vis = CObj(g).Visibility
                    Catch
                    End Try
                    If vis IsNot Nothing AndAlso vis.ToString() <> "Always" Then Continue For
                End If
                result.Add(g)
            Next
            Return result
        End Function

        ''' <summary>Runs once, the first time the control loads.</summary>
        Protected Overridable Sub OnFirstLoad()
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If Not _firstLoadDone Then
                _firstLoadDone = True
                OnFirstLoad()
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Base of a content's lines: a user control with a main menu bar whose pop-out button moves the lines into
    ''' their own window and back.
    ''' </summary>
    Public Class GssLinesBase
        Inherits DevExpress.XtraEditors.XtraUserControl

        Private _firstLoadDone As Boolean
        Private _popoutButton As DevExpress.XtraBars.BarButtonItem
        Private _mainMenuBar As DevExpress.XtraBars.Bar
        Private _popForm As Form
        Private _dockParent As Control
        Private _dockIndex As Integer
        Private _dockCaption As String

        <Browsable(False)>
        Public Property Content As GssContentBaseOld

        Public Property MainMenuHeaderText As DevExpress.XtraBars.BarItem

        ''' <summary>The bar holding the lines' menu (the bar of the pop-out button when not set).</summary>
        Public Property MainMenuBar As DevExpress.XtraBars.Bar
            Get
                If _mainMenuBar Is Nothing AndAlso _popoutButton IsNot Nothing Then
                    Try
                        Dim mgr As Object = CObj(_popoutButton).Manager
                        If mgr IsNot Nothing Then
                            For Each b In CType(mgr.Bars, IEnumerable)
                                Dim bar = TryCast(b, DevExpress.XtraBars.Bar)
                                If bar Is Nothing Then Continue For
                                For Each lp In CType(CObj(bar).LinksPersistInfo, IEnumerable)
                                    If CObj(lp).Item Is _popoutButton Then Return bar
                                Next
                            Next
                        End If
                    Catch
                    End Try
                End If
                Return _mainMenuBar
            End Get
            Set(value As DevExpress.XtraBars.Bar)
                _mainMenuBar = value
            End Set
        End Property

        ''' <summary>The button that pops the lines out into their own window and docks them back.</summary>
        Public Property MainMenuPopoutButton As DevExpress.XtraBars.BarButtonItem
            Get
                Return _popoutButton
            End Get
            Set(value As DevExpress.XtraBars.BarButtonItem)
                If _popoutButton IsNot Nothing Then RemoveHandler _popoutButton.ItemClick, AddressOf PopoutClickHandler
                _popoutButton = value
                If _popoutButton IsNot Nothing Then
                    _dockCaption = _popoutButton.Caption
                    AddHandler _popoutButton.ItemClick, AddressOf PopoutClickHandler
                End If
            End Set
        End Property

        ''' <summary>True while the lines sit in the content; False while popped out.</summary>
        Public ReadOnly Property IsDocked As Boolean
            Get
                Return _popForm Is Nothing
            End Get
        End Property

        ''' <summary>Called when the lines are docked back (True) or popped out (False).</summary>
        Public Overridable Sub SetDockedUI(IsDocked As Boolean)
            If _popoutButton IsNot Nothing Then
                _popoutButton.Caption = If(IsDocked, If(String.IsNullOrEmpty(_dockCaption), "Pop-Out", _dockCaption), "Dock")
            End If
        End Sub

        Protected Overridable Sub OnFirstLoad()
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If Not _firstLoadDone Then
                _firstLoadDone = True
                OnFirstLoad()
            End If
        End Sub

        Private Sub PopoutClickHandler(sender As Object, e As EventArgs)
            If IsDocked Then PopOut() Else DockBack()
        End Sub

        ''' <summary>Moves the lines into their own window.</summary>
        Public Sub PopOut()
            If Not IsDocked OrElse Parent Is Nothing Then Return
            _dockParent = Parent
            _dockIndex = _dockParent.Controls.GetChildIndex(Me)
            Dim owner = _dockParent.FindForm()
            Dim title As String = ""
            If MainMenuHeaderText IsNot Nothing Then title = MainMenuHeaderText.Caption
            If String.IsNullOrEmpty(title) AndAlso owner IsNot Nothing Then title = owner.Text
            _popForm = New DevExpress.XtraEditors.XtraForm With {
                .Text = If(String.IsNullOrEmpty(title), "Lines", title),
                .StartPosition = FormStartPosition.Manual,
                .ShowInTaskbar = True,
                .Size = New Size(Math.Max(Width, 600), Math.Max(Height, 400))}
            Dim scr = PointToScreen(Point.Empty)
            _popForm.Location = New Point(scr.X + 30, scr.Y + 30)
            AddHandler _popForm.FormClosing, AddressOf PopFormClosingHandler
            If owner IsNot Nothing Then _popForm.Show(owner) Else _popForm.Show()
            ' Moved once the window is shown, so the grids lay out at the window's size.
            _dockParent.Controls.Remove(Me)
            Dock = DockStyle.Fill
            _popForm.Controls.Add(Me)
            SetDockedUI(False)
        End Sub

        ''' <summary>Moves the lines back into the content.</summary>
        Public Sub DockBack()
            If IsDocked Then Return
            Dim f = _popForm
            _popForm = Nothing
            RemoveHandler f.FormClosing, AddressOf PopFormClosingHandler
            f.Controls.Remove(Me)
            Dock = DockStyle.Fill
            If _dockParent IsNot Nothing AndAlso Not _dockParent.IsDisposed Then
                _dockParent.Controls.Add(Me)
                _dockParent.Controls.SetChildIndex(Me, _dockIndex)
            End If
            f.Close()
            f.Dispose()
            SetDockedUI(True)
        End Sub

        Private Sub PopFormClosingHandler(sender As Object, e As FormClosingEventArgs)
            ' The user closing the pop-out window docks the lines back instead of destroying them; when the
            ' program closes, the window closes with it.
            If e.CloseReason <> CloseReason.UserClosing Then Return
            e.Cancel = True
            BeginInvoke(New MethodInvoker(AddressOf DockBack))
        End Sub
    End Class

End Namespace

Namespace GssLibrary.Controls.Content

    ''' <summary>State of a dock splitter's collapser.</summary>
    Public Class CollapserStateChangedEventArgs
        Inherits EventArgs
        Public Sub New(state As GssLibrary.Controls.Docking.CollapseState)
            Me.State = state
        End Sub
        Public ReadOnly Property State As GssLibrary.Controls.Docking.CollapseState
    End Class

End Namespace
