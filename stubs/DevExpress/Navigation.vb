' Stand-in for DevExpress XtraBars.Navigation NavigationFrame / NavigationPage: a panel holding pages of which only
' the SelectedPage is shown (filling the frame).
Imports System.ComponentModel
Imports DevExpress.Utils

Namespace DevExpress.XtraBars.Navigation

    Public Class TransitionAnimationProperties
        Public Property FrameCount As Integer
    End Class

    ''' <summary>A page of a navigation frame: a plain panel.</summary>
    <ToolboxItem(False)>
    Public Class NavigationPageBase
        Inherits Panel

        Public Property Caption As String = ""
        Public ReadOnly Property ImageOptions As New ImageOptions()
        Public ReadOnly Property Appearance As New AppearanceObject()
    End Class

    <ToolboxItem(False)>
    Public Class NavigationPage
        Inherits NavigationPageBase

        Public Property CustomHeaderButtons As New List(Of Object)
    End Class

    Public Class NavigationPageCollection
        Inherits DevExpress.Utils.ItemList(Of NavigationPageBase)
        Private ReadOnly _frame As NavigationFrame

        Public Sub New(frame As NavigationFrame)
            _frame = frame
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As NavigationPageBase)
            MyBase.InsertItem(index, item)
            _frame.OnPageAdded(item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim p = Me(index)
            MyBase.RemoveItem(index)
            _frame.OnPageRemoved(p)
        End Sub
    End Class

    ''' <summary>Holds pages and shows only the selected one.</summary>
    <ToolboxItem(False)>
    Public Class NavigationFrame
        Inherits Panel
        Implements ISupportInitialize

        Private _selected As NavigationPageBase

        Public Sub New()
            Pages = New NavigationPageCollection(Me)
        End Sub

        Public ReadOnly Property Pages As NavigationPageCollection
        ''' <summary>
        ''' AllowTransitionAnimation and TransitionAnimationProperties are only stored here: pages
        ''' switch at once, unlike DevExpress, whose NavigationFrame can animate the change from one
        ''' page to the next.
        ''' </summary>
        Public Property AllowTransitionAnimation As DefaultBoolean
        Public ReadOnly Property TransitionAnimationProperties As New TransitionAnimationProperties()

        Public Property SelectedPage As NavigationPageBase
            Get
                Return _selected
            End Get
            Set(value As NavigationPageBase)
                If value Is _selected Then
                    ShowSelected()
                    Return
                End If
                _selected = value
                If value IsNot Nothing AndAlso Not Pages.Contains(value) Then Pages.Add(value)
                ShowSelected()
            End Set
        End Property

        Friend Sub OnPageAdded(p As NavigationPageBase)
            If p Is Nothing Then Return
            If p.Parent IsNot Me Then Controls.Add(p)
            If _selected Is Nothing Then _selected = p
            ShowSelected()
        End Sub

        Friend Sub OnPageRemoved(p As NavigationPageBase)
            If p Is Nothing Then Return
            If p.Parent Is Me Then Controls.Remove(p)
            If p Is _selected Then _selected = Pages.FirstOrDefault()
            ShowSelected()
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is NavigationPageBase Then
                Dim p = DirectCast(e.Control, NavigationPageBase)
                If Not Pages.Contains(p) Then Pages.Add(p)
                ShowSelected()
            End If
        End Sub

        Private Sub ShowSelected()
            For Each p In Pages
                If p Is _selected Then
                    p.Dock = DockStyle.Fill
                    p.Visible = True
                    p.BringToFront()
                Else
                    p.Visible = False
                End If
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ShowSelected()
        End Sub
    End Class

End Namespace
