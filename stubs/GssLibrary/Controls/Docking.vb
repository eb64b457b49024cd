' Stand-in for GssLibrary.Controls.Docking (the maker's dock helpers): a dock manager helper that keeps the
' panel size limits, and a dock splitter that collapses and expands the controls docked on its side.
Imports System.ComponentModel
Imports GssLibrary.Controls.Content

Namespace GssLibrary.Controls.Docking

    Public Enum CollapseState
        Expanded = 0
        Collapsed = 1
    End Enum

    ''' <summary>Keeps the size limits of the form's dock panels.</summary>
    Public Class GssDockManagerHelper
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public Property DockManager As DevExpress.XtraBars.Docking.DockManager
        Public Property DocumentManager As DevExpress.XtraBars.Docking2010.DocumentManager
        Public Property MaxPanelHeightHorizontalDock As Integer = Integer.MaxValue
        Public Property MaxPanelHeightVerticalDock As Integer = Integer.MaxValue
        Public Property MaxPanelWidthHorizontalDock As Integer = Integer.MaxValue
        Public Property MaxPanelWidthVerticalDock As Integer = Integer.MaxValue
        Public Property MinPanelHeightHorizontalDock As Integer
        Public Property MinPanelHeightVerticalDock As Integer
        Public Property MinPanelWidthHorizontalDock As Integer
        Public Property MinPanelWidthVerticalDock As Integer
        Public Property UseAutoSize As Boolean

        ''' <summary>The dock manager's panels docked on the given side (an empty list when there are none).</summary>
        Friend Function GetPanels(side As DockStyle) As List(Of Control)
            Dim result As New List(Of Control)
            If DockManager Is Nothing Then Return result
            Try
                For Each p In CType(CObj(DockManager).Panels, IEnumerable)
                    Dim c = TryCast(p, Control)
                    If c IsNot Nothing AndAlso c.Dock = side Then result.Add(c)
                Next
            Catch
            End Try
            Return result
        End Function
    End Class

    ''' <summary>
    ''' A thin bar on a form edge; a click collapses the controls docked on that side (ControlsWhichDock) and a
    ''' second click expands them. An accordion there is minimized rather than hidden.
    ''' </summary>
    <DefaultEvent("CollapserStateChanged")>
    Public Class GssDockSplitter
        Inherits Control

        Private _state As CollapseState = CollapseState.Expanded
        Private _hover As Boolean

        Public Event CollapserStateChanged(sender As Object, e As CollapserStateChangedEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
            Cursor = Cursors.Hand
            Size = New Size(10, 10)
        End Sub

        Public Property ControlsWhichDock As DockStyle = DockStyle.Left
        Public Property DockManagerHelper As GssDockManagerHelper

        Public Property CollapserState As CollapseState
            Get
                Return _state
            End Get
            Set(value As CollapseState)
                If value = _state Then Return
                _state = value
                If Not DesignMode AndAlso Parent IsNot Nothing Then ApplyState()
                Invalidate()
                RaiseEvent CollapserStateChanged(Me, New CollapserStateChangedEventArgs(value))
            End Set
        End Property

        Public Sub Toggle()
            CollapserState = If(_state = CollapseState.Expanded, CollapseState.Collapsed, CollapseState.Expanded)
        End Sub

        ''' <summary>The controls this splitter collapses: the siblings docked on its side and the dock panels there.</summary>
        Private Function GetTargets() As List(Of Control)
            Dim result As New List(Of Control)
            If Parent IsNot Nothing Then
                For Each c As Control In Parent.Controls
                    If c Is Me OrElse TypeOf c Is GssDockSplitter Then Continue For
                    If c.Dock <> ControlsWhichDock Then Continue For
                    Dim ns = c.GetType().Namespace
                    If ns IsNot Nothing AndAlso ns.StartsWith("DevExpress.XtraBars") AndAlso c.GetType().Name.Contains("BarDockControl") Then Continue For
                    result.Add(c)
                Next
            End If
            If DockManagerHelper IsNot Nothing Then
                For Each p In DockManagerHelper.GetPanels(ControlsWhichDock)
                    If Not result.Contains(p) Then result.Add(p)
                Next
            End If
            Return result
        End Function

        Private Sub ApplyState()
            Dim collapse = (_state = CollapseState.Collapsed)
            For Each c In GetTargets()
                Dim acc = TryCast(c, DevExpress.XtraBars.Navigation.AccordionControl)
                If acc IsNot Nothing Then
                    acc.OptionsMinimizing.State = If(collapse, DevExpress.XtraBars.Navigation.AccordionControlState.Minimized,
                                                     DevExpress.XtraBars.Navigation.AccordionControlState.Normal)
                Else
                    c.Visible = Not collapse
                End If
            Next
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Toggle()
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            MyBase.OnMouseEnter(e)
            _hover = True
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            _hover = False
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g = e.Graphics
            g.Clear(If(_hover, SystemColors.ControlDark, SystemColors.Control))
            ' a small arrow in the middle pointing where the click moves the edge
            Dim cx = Width \ 2, cy = Height \ 2
            Dim pts As Point()
            Dim outward = (_state = CollapseState.Collapsed)
            Select Case ControlsWhichDock
                Case DockStyle.Left
                    pts = If(outward, {New Point(cx - 2, cy - 4), New Point(cx + 2, cy), New Point(cx - 2, cy + 4)}, {New Point(cx + 2, cy - 4), New Point(cx - 2, cy), New Point(cx + 2, cy + 4)})
                Case DockStyle.Right
                    pts = If(outward, {New Point(cx + 2, cy - 4), New Point(cx - 2, cy), New Point(cx + 2, cy + 4)}, {New Point(cx - 2, cy - 4), New Point(cx + 2, cy), New Point(cx - 2, cy + 4)})
                Case DockStyle.Top
                    pts = If(outward, {New Point(cx - 4, cy - 2), New Point(cx, cy + 2), New Point(cx + 4, cy - 2)}, {New Point(cx - 4, cy + 2), New Point(cx, cy - 2), New Point(cx + 4, cy + 2)})
                Case Else
                    pts = If(outward, {New Point(cx - 4, cy + 2), New Point(cx, cy - 2), New Point(cx + 4, cy + 2)}, {New Point(cx - 4, cy - 2), New Point(cx, cy + 2), New Point(cx + 4, cy - 2)})
            End Select
            Using b As New SolidBrush(SystemColors.ControlText)
                g.FillPolygon(b, pts)
            End Using
        End Sub
    End Class

End Namespace
