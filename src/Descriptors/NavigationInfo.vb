' Links an accordion menu element to a page of a NavigationFrame. Assigning AccordionElement hooks
' MouseDown on the element's whole accordion control, and that handler records whether the left
' button was pressed. The element's Click then switches the frame to NavPage only when that flag
' is set and the page's parent is a NavigationFrame.
Imports DevExpress.XtraBars.Navigation
Imports GssLibrary.Controls.Editors
Imports GssLibrary.ProjectTools.Logging
Imports AutoWOGeneration.UI.Logging

Namespace Descriptors
    Public Class NavigationInfo

#Region "Properties & Variables"
        ''' <summary>
        ''' Set on each mouse-down anywhere on the accordion control, not only on this element, and
        ''' read by the next Click. Navigating does not reset it.
        ''' </summary>
        Private _shouldNavigate As Boolean = False

        Public Event NavigationViewChanged(ByVal sender As Object, ByVal e As EventArgs)

        Public Property Name As String
        Public Property NavPage As NavigationPage
        ''' <summary>
        ''' WithEvents lets the Handles clause on ChangePage follow whichever element is currently
        ''' assigned.
        ''' </summary>
        Private WithEvents _AccordionElement As AccordionControlElement
        Public Property AccordionElement As AccordionControlElement
            Get
                Return _AccordionElement
            End Get
            Set(value As AccordionControlElement)
                If value IsNot Nothing Then
                    AddHandler value.AccordionControl.MouseDown, AddressOf MouseDownHandler
                End If
                _AccordionElement = value
            End Set
        End Property


#End Region

#Region "Constructor"
        Public Sub New(name As String)
            Me.Name = name
        End Sub
#End Region

        Private Sub MouseDownHandler(sender As Object, e As MouseEventArgs)
            If e.Button = MouseButtons.Left Then
                _shouldNavigate = True
            Else
                _shouldNavigate = False
            End If
        End Sub

#Region "Handlers"
        Private Sub ChangePage(ByVal sender As Object, e As EventArgs) Handles _AccordionElement.Click
            DL("NavigationInfo.ChangePage- Navigation Link Clicked.", DebugLevelType.Debug, Nothing)

            If _shouldNavigate AndAlso NavPage IsNot Nothing AndAlso NavPage.Parent IsNot Nothing AndAlso TypeOf NavPage.Parent Is NavigationFrame Then
                DL($"NavigationInfo.ChangePage- Navigating to Page '{NavPage.Name}'.", DebugLevelType.Debug, Nothing)
                CType(NavPage.Parent, NavigationFrame).SelectedPage = NavPage
                ' Raised only after a page switch, never when a click is ignored.
                RaiseEvent NavigationViewChanged(Me, New EventArgs)
            End If
        End Sub


#End Region
    End Class
End Namespace
