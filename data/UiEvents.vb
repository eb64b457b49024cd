' The program's own UI event arguments (data layer, namespace AutoWOGeneration.UiEvents).
Namespace AutoWOGeneration.UiEvents

    ''' <summary>
    ''' A key and a value, e.g. a function link name and whether it is visible.
    ''' </summary>
    Public Class KeyValueEventArgs
        Inherits System.EventArgs

        Public Property Key As Object
        Public Property Value As Object

        Public Sub New()
        End Sub

        Public Sub New(key As Object, value As Object)
            Me.Key = key
            Me.Value = value
        End Sub
    End Class

End Namespace
