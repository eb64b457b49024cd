' A bindable list of NavigationInfo entries that adds nothing to BindingList.
Imports System.ComponentModel
Imports DevExpress.XtraBars.Navigation

Namespace Descriptors
    Public Class NavigationInfoCollection
        Inherits BindingList(Of NavigationInfo)

        Public Sub New()

        End Sub

    End Class
End Namespace
