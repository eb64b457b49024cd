' Describes a saved view tied to an accordion element, keeping its grid, option and header-range
' settings as strings for XML persistence.
Imports System.Xml.Serialization
Imports DevExpress.XtraBars.Navigation
Imports GssLibrary.ProjectTools.Persistence
Imports GssLibrary.Controls.Editors

Namespace Descriptors
    Public Class ViewInfo
        Inherits GssAccordionElementInfo

#Region "Properties & Variables"
        Public Property GridSettingsSerialized As String
        Public Property ViewOptionsControlSettings As String
        Public Property HeaderRangeControlSettings As String
        Public Property AssociatedNavigation As String
        ''' <summary>
        ''' Excluded from XML, so only the string settings and the base identifiers are serialized.
        ''' </summary>
        <XmlIgnore()>
        Public Property Element As GssAccordionControlElement

#End Region

#Region "Constructor"

        ''' <summary>
        ''' XmlSerializer needs a parameterless constructor to create instances when it reads saved
        ''' views.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Sub New(element As AccordionControlElement, Optional gridXML As String = Nothing)
            Me.Element = element
            element.Tag = Me
            Me.Caption = element.Text
            ElementID = element.Name
            Me.GridSettingsSerialized = gridXML

            ' ParentID stays unset when the owner is missing or is not an accordion element.
            If element.OwnerElement IsNot Nothing AndAlso TypeOf element.OwnerElement Is AccordionControlElement Then
                ParentID = DirectCast(element.OwnerElement, AccordionControlElement).Name
            End If
        End Sub


#End Region

    End Class


End Namespace
