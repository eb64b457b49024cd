' Stand-in for GssLibrary.Controls.Editors (the maker's accordion control): an AccordionControl (on the
' DevExpress stand-in) that raises ElementMouseClick with the mouse and element arguments, finds elements by
' name and focuses its first item; its elements; and the XML-serializable element description.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports DevExpress.XtraBars.Navigation

Namespace GssLibrary.Controls.Editors

    ''' <summary>A click on an accordion element: the mouse arguments (Nothing for the keyboard) and the element arguments.</summary>
    Public Class ElementMouseClickEventArgs
        Inherits EventArgs

        Public Sub New(mouseArgs As MouseEventArgs, elementArgs As ElementClickEventArgs)
            Me.MouseArgs = mouseArgs
            Me.ElementArgs = elementArgs
        End Sub

        Public ReadOnly Property MouseArgs As MouseEventArgs
        ''' <summary>Element and Handled; setting Handled stops the default action and the element's Click.</summary>
        Public ReadOnly Property ElementArgs As ElementClickEventArgs
    End Class

    Public Delegate Sub ElementMouseClickEventHandler(sender As Object, e As ElementMouseClickEventArgs)

    <ToolboxItem(True)>
    Public Class GssAccordionControl
        Inherits AccordionControl

        Public Event ElementMouseClick As ElementMouseClickEventHandler

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property SuppressChildControlDisposeFriend As Boolean

        Protected Overrides Sub OnElementClick(e As ElementClickEventArgs)
            RaiseEvent ElementMouseClick(Me, New ElementMouseClickEventArgs(e.MouseArgs, e))
            MyBase.OnElementClick(e)
        End Sub

        ''' <summary>The element (item, group or separator) with this name anywhere in the tree, or Nothing.</summary>
        Public Function GetItemByName(name As String) As AccordionControlElement
            If String.IsNullOrEmpty(name) Then Return Nothing
            For Each el As AccordionControlElement In GetElements()
                If el IsNot Nothing AndAlso el.Name = name Then Return el
            Next
            Return Nothing
        End Function

        ''' <summary>Focuses the control and selects its first visible item.</summary>
        Public Sub FocusFirstItem()
            Focus()
            For Each el As AccordionControlElement In GetVisibleElements()
                If el IsNot Nothing AndAlso el.Style = ElementStyle.Item AndAlso el.Enabled AndAlso Not TypeOf el Is AccordionControlSeparator Then
                    SelectedElement = el
                    Exit For
                End If
            Next
        End Sub
    End Class

    Public Class GssAccordionControlElement
        Inherits AccordionControlElement

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(style As ElementStyle)
            MyBase.New()
            Me.Style = style
        End Sub

        ''' <summary>A separator is drawn above the element.</summary>
        Public Property BeginsGroup As Boolean
        Public Property GroupID As Integer = -1

        Public Property SvgImage As DevExpress.Utils.Svg.SvgImage
            Get
                Return ImageOptions.SvgImage
            End Get
            Set(value As DevExpress.Utils.Svg.SvgImage)
                ImageOptions.SvgImage = value
            End Set
        End Property

        Public Property SvgImageSize As Size
            Get
                Return ImageOptions.SvgImageSize
            End Get
            Set(value As Size)
                ImageOptions.SvgImageSize = value
            End Set
        End Property
    End Class

    ''' <summary>Describes an accordion element (saved as XML).</summary>
    <Serializable>
    Public Class GssAccordionElementInfo
        Public Sub New()
        End Sub

        Public Property ElementID As String
        Public Property ParentID As String
        Public Property Caption As String
        Public Property Visible As Boolean = True
        Public Property BeginsGroup As Boolean
    End Class

End Namespace
